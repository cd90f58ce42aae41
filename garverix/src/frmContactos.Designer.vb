Partial Class frmContactos
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    Friend WithEvents UsrListView1 As garverix.usrListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtBuscarAgenda As System.Windows.Forms.TextBox
    Friend WithEvents timeBusqueda As System.Windows.Forms.Timer
    Friend WithEvents lblNumContactos As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuNewContact As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDeleteContact As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEditarContact As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectNone As System.Windows.Forms.MenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents MenuSendToMovil As System.Windows.Forms.MenuItem
    Friend WithEvents btnContactosMovil As System.Windows.Forms.Button
    Friend WithEvents MenuSendToMovilSM As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSendToMovilME As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSendToMovilSMME As System.Windows.Forms.MenuItem
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuNewContact = New System.Windows.Forms.MenuItem
        Me.MenuDeleteContact = New System.Windows.Forms.MenuItem
        Me.MenuEditarContact = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuSelectAll = New System.Windows.Forms.MenuItem
        Me.MenuSelectNone = New System.Windows.Forms.MenuItem
        Me.MenuSendToMovil = New System.Windows.Forms.MenuItem
        Me.MenuSendToMovilSM = New System.Windows.Forms.MenuItem
        Me.MenuSendToMovilME = New System.Windows.Forms.MenuItem
        Me.MenuSendToMovilSMME = New System.Windows.Forms.MenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtBuscarAgenda = New System.Windows.Forms.TextBox
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnContactosMovil = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.timeBusqueda = New System.Windows.Forms.Timer(Me.components)
        Me.lblNumContactos = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.UsrListView1 = New garverix.usrListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuNewContact, Me.MenuDeleteContact, Me.MenuEditarContact, Me.MenuItem4, Me.MenuSendToMovil})
        '
        'MenuNewContact
        '
        Me.MenuNewContact.Index = 0
        Me.MenuNewContact.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.MenuNewContact.Text = "Nuevo Contacto"
        '
        'MenuDeleteContact
        '
        Me.MenuDeleteContact.Enabled = False
        Me.MenuDeleteContact.Index = 1
        Me.MenuDeleteContact.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.MenuDeleteContact.Text = "Eliminar Contacto"
        '
        'MenuEditarContact
        '
        Me.MenuEditarContact.DefaultItem = True
        Me.MenuEditarContact.Enabled = False
        Me.MenuEditarContact.Index = 2
        Me.MenuEditarContact.Text = "Editar Contacto"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuSelectAll, Me.MenuSelectNone})
        Me.MenuItem4.Text = "Seleccionar"
        '
        'MenuSelectAll
        '
        Me.MenuSelectAll.Index = 0
        Me.MenuSelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.MenuSelectAll.Text = "Todo"
        '
        'MenuSelectNone
        '
        Me.MenuSelectNone.Index = 1
        Me.MenuSelectNone.Text = "Ninguno"
        '
        'MenuSendToMovil
        '
        Me.MenuSendToMovil.Enabled = False
        Me.MenuSendToMovil.Index = 4
        Me.MenuSendToMovil.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuSendToMovilSM, Me.MenuSendToMovilME, Me.MenuSendToMovilSMME})
        Me.MenuSendToMovil.Text = "Enviar a Dispositivo Móvil"
        '
        'MenuSendToMovilSM
        '
        Me.MenuSendToMovilSM.Index = 0
        Me.MenuSendToMovilSM.Text = "Tarjeta SIM"
        '
        'MenuSendToMovilME
        '
        Me.MenuSendToMovilME.Index = 1
        Me.MenuSendToMovilME.Text = "Memoria del Móvil"
        '
        'MenuSendToMovilSMME
        '
        Me.MenuSendToMovilSMME.Index = 2
        Me.MenuSendToMovilSMME.Text = "Tarjeta SIM y Memoria Móvil"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnCancelar.ImageList = Me.ImageList1
        Me.btnCancelar.Location = New System.Drawing.Point(400, 246)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelar.Size = New System.Drawing.Size(66, 26)
        Me.btnCancelar.TabIndex = 5
        Me.btnCancelar.Text = "Cerrar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cerrar formulario")
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.BackColor = System.Drawing.SystemColors.Control
        Me.btnRemove.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRemove.Enabled = False
        Me.btnRemove.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRemove.ImageList = Me.ImageList1
        Me.btnRemove.Location = New System.Drawing.Point(84, 248)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRemove.Size = New System.Drawing.Size(70, 24)
        Me.btnRemove.TabIndex = 3
        Me.btnRemove.Text = "Eliminar"
        Me.btnRemove.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnRemove, "Eliminar contactos Seleccionados")
        Me.btnRemove.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.ImageList = Me.ImageList1
        Me.btnAdd.Location = New System.Drawing.Point(8, 248)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAdd.Size = New System.Drawing.Size(70, 24)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Nuevo"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Agregar nuevo contacto")
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'txtBuscarAgenda
        '
        Me.txtBuscarAgenda.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscarAgenda.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscarAgenda.Location = New System.Drawing.Point(24, 8)
        Me.txtBuscarAgenda.Name = "txtBuscarAgenda"
        Me.txtBuscarAgenda.Size = New System.Drawing.Size(168, 14)
        Me.txtBuscarAgenda.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtBuscarAgenda, "Buscar coincidencias")
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.BackColor = System.Drawing.SystemColors.Control
        Me.btnEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEdit.Enabled = False
        Me.btnEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.ImageList = Me.ImageList1
        Me.btnEdit.Location = New System.Drawing.Point(160, 248)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEdit.Size = New System.Drawing.Size(70, 24)
        Me.btnEdit.TabIndex = 3
        Me.btnEdit.Text = "Editar"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnEdit, "Editar contacto seleccionado")
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnContactosMovil
        '
        Me.btnContactosMovil.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnContactosMovil.BackColor = System.Drawing.SystemColors.Control
        Me.btnContactosMovil.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnContactosMovil.Enabled = False
        Me.btnContactosMovil.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContactosMovil.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnContactosMovil.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnContactosMovil.ImageList = Me.ImageList1
        Me.btnContactosMovil.Location = New System.Drawing.Point(236, 248)
        Me.btnContactosMovil.Name = "btnContactosMovil"
        Me.btnContactosMovil.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnContactosMovil.Size = New System.Drawing.Size(103, 24)
        Me.btnContactosMovil.TabIndex = 16
        Me.btnContactosMovil.Text = "Contactos Móvil"
        Me.btnContactosMovil.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnContactosMovil, "Acceder a los Contactos de Mi Móvil")
        Me.btnContactosMovil.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Location = New System.Drawing.Point(8, 8)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 14)
        Me.Panel3.TabIndex = 14
        '
        'timeBusqueda
        '
        Me.timeBusqueda.Interval = 500
        '
        'lblNumContactos
        '
        Me.lblNumContactos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNumContactos.BackColor = System.Drawing.Color.Transparent
        Me.lblNumContactos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumContactos.Location = New System.Drawing.Point(110, 230)
        Me.lblNumContactos.Name = "lblNumContactos"
        Me.lblNumContactos.Size = New System.Drawing.Size(354, 13)
        Me.lblNumContactos.TabIndex = 15
        Me.lblNumContactos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "Melbeto Mensajes.chm"
        '
        'UsrListView1
        '
        Me.UsrListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UsrListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.UsrListView1.ContextMenu = Me.ContextMenu1
        Me.UsrListView1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UsrListView1.FullRowSelect = True
        Me.UsrListView1.HideSelection = False
        Me.UsrListView1.Location = New System.Drawing.Point(8, 32)
        Me.UsrListView1.Name = "UsrListView1"
        Me.UsrListView1.OwnerDraw = True
        Me.UsrListView1.Size = New System.Drawing.Size(458, 198)
        Me.UsrListView1.SmallImageList = Me.ImageList1
        Me.UsrListView1.TabIndex = 1
        Me.UsrListView1.UseCompatibleStateImageBehavior = False
        Me.UsrListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nombre"
        Me.ColumnHeader1.Width = 250
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Móvil"
        Me.ColumnHeader2.Width = 150
        '
        'frmContactos
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(472, 277)
        Me.Controls.Add(Me.btnContactosMovil)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.lblNumContactos)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.txtBuscarAgenda)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.UsrListView1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpKeyword(Me, "Contactos")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(427, 189)
        Me.Name = "frmContactos"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mis Contactos"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
