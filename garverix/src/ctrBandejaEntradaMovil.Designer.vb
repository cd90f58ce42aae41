<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrBandejaEntradaMovil
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnLeerMensajes = New System.Windows.Forms.Button
        Me.btnImportar = New System.Windows.Forms.Button
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnEditar = New System.Windows.Forms.Button
        Me.btnResponder = New System.Windows.Forms.Button
        Me.btnEliminar = New System.Windows.Forms.Button
        Me.ContextListView = New System.Windows.Forms.ContextMenu
        Me.MenuListViewEditar = New System.Windows.Forms.MenuItem
        Me.MenuListViewResponder = New System.Windows.Forms.MenuItem
        Me.MenuListViewMarcar = New System.Windows.Forms.MenuItem
        Me.MenuListViewLeido = New System.Windows.Forms.MenuItem
        Me.MenuListViewNoLeido = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuSelectAll = New System.Windows.Forms.MenuItem
        Me.MenuSelectNone = New System.Windows.Forms.MenuItem
        Me.MenuListViewRemove = New System.Windows.Forms.MenuItem
        Me.MenuAddContactos = New System.Windows.Forms.MenuItem
        Me.MenuExportar = New System.Windows.Forms.MenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton
        Me.UsrListView1 = New garverix.usrListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.CtrFiltersMensajes1 = New garverix.ctrFiltersMensajes
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CtrFiltersMensajes1)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(641, 50)
        Me.Panel1.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnLeerMensajes)
        Me.Panel2.Controls.Add(Me.btnImportar)
        Me.Panel2.Controls.Add(Me.btnExport)
        Me.Panel2.Controls.Add(Me.btnEditar)
        Me.Panel2.Controls.Add(Me.btnResponder)
        Me.Panel2.Controls.Add(Me.btnEliminar)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 298)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(641, 35)
        Me.Panel2.TabIndex = 3
        '
        'btnLeerMensajes
        '
        Me.btnLeerMensajes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLeerMensajes.BackColor = System.Drawing.SystemColors.Control
        Me.btnLeerMensajes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLeerMensajes.Enabled = False
        Me.btnLeerMensajes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLeerMensajes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLeerMensajes.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnLeerMensajes.ImageList = Me.ImageList1
        Me.btnLeerMensajes.Location = New System.Drawing.Point(468, 5)
        Me.btnLeerMensajes.Name = "btnLeerMensajes"
        Me.btnLeerMensajes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLeerMensajes.Size = New System.Drawing.Size(147, 24)
        Me.btnLeerMensajes.TabIndex = 5
        Me.btnLeerMensajes.Text = "Leer Mensajes del Móvil"
        Me.btnLeerMensajes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnLeerMensajes, "Leer todos los mensajes de su Móvil")
        Me.btnLeerMensajes.UseVisualStyleBackColor = False
        '
        'btnImportar
        '
        Me.btnImportar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImportar.BackColor = System.Drawing.SystemColors.Control
        Me.btnImportar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnImportar.Enabled = False
        Me.btnImportar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnImportar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImportar.ImageList = Me.ImageList1
        Me.btnImportar.Location = New System.Drawing.Point(341, 5)
        Me.btnImportar.Name = "btnImportar"
        Me.btnImportar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImportar.Size = New System.Drawing.Size(121, 24)
        Me.btnImportar.TabIndex = 4
        Me.btnImportar.Text = "Agregar a Agenda"
        Me.btnImportar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnImportar, "Agregar los contactos  seleccionados del móvil a la Agenda Melbeto Mensajes SMS")
        Me.btnImportar.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExport.Enabled = False
        Me.btnExport.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.ImageList = Me.ImageList1
        Me.btnExport.Location = New System.Drawing.Point(265, 5)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExport.Size = New System.Drawing.Size(70, 24)
        Me.btnExport.TabIndex = 3
        Me.btnExport.Text = "Expotar"
        Me.btnExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnExport, "Exportar Contactos del móvil a un fichero")
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnEditar
        '
        Me.btnEditar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditar.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEditar.Enabled = False
        Me.btnEditar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEditar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEditar.ImageList = Me.ImageList1
        Me.btnEditar.Location = New System.Drawing.Point(89, 5)
        Me.btnEditar.Name = "btnEditar"
        Me.btnEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEditar.Size = New System.Drawing.Size(71, 24)
        Me.btnEditar.TabIndex = 1
        Me.btnEditar.TabStop = False
        Me.btnEditar.Text = "Mostrar"
        Me.btnEditar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnEditar, "Editar mensaje seleccionado")
        Me.btnEditar.UseVisualStyleBackColor = False
        '
        'btnResponder
        '
        Me.btnResponder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnResponder.BackColor = System.Drawing.SystemColors.Control
        Me.btnResponder.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnResponder.Enabled = False
        Me.btnResponder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResponder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnResponder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnResponder.ImageList = Me.ImageList1
        Me.btnResponder.Location = New System.Drawing.Point(166, 5)
        Me.btnResponder.Name = "btnResponder"
        Me.btnResponder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnResponder.Size = New System.Drawing.Size(89, 24)
        Me.btnResponder.TabIndex = 2
        Me.btnResponder.TabStop = False
        Me.btnResponder.Text = "Responder"
        Me.btnResponder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnResponder, "Responder al remitente del mensaje seleccionado")
        Me.btnResponder.UseVisualStyleBackColor = False
        '
        'btnEliminar
        '
        Me.btnEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEliminar.BackColor = System.Drawing.SystemColors.Control
        Me.btnEliminar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEliminar.Enabled = False
        Me.btnEliminar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEliminar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEliminar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEliminar.ImageList = Me.ImageList1
        Me.btnEliminar.Location = New System.Drawing.Point(12, 5)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEliminar.Size = New System.Drawing.Size(71, 24)
        Me.btnEliminar.TabIndex = 0
        Me.btnEliminar.TabStop = False
        Me.btnEliminar.Text = "Eliminar"
        Me.btnEliminar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnEliminar, "Eliminar mensajes seleccionados")
        Me.btnEliminar.UseVisualStyleBackColor = False
        '
        'ContextListView
        '
        Me.ContextListView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuListViewEditar, Me.MenuListViewResponder, Me.MenuListViewMarcar, Me.MenuItem1, Me.MenuListViewRemove, Me.MenuAddContactos, Me.MenuExportar})
        '
        'MenuListViewEditar
        '
        Me.MenuListViewEditar.DefaultItem = True
        Me.MenuListViewEditar.Enabled = False
        Me.MenuListViewEditar.Index = 0
        Me.MenuListViewEditar.Text = "Editar"
        '
        'MenuListViewResponder
        '
        Me.MenuListViewResponder.Enabled = False
        Me.MenuListViewResponder.Index = 1
        Me.MenuListViewResponder.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Me.MenuListViewResponder.Text = "Responder"
        '
        'MenuListViewMarcar
        '
        Me.MenuListViewMarcar.Enabled = False
        Me.MenuListViewMarcar.Index = 2
        Me.MenuListViewMarcar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuListViewLeido, Me.MenuListViewNoLeido})
        Me.MenuListViewMarcar.Text = "Marcar Como"
        '
        'MenuListViewLeido
        '
        Me.MenuListViewLeido.Index = 0
        Me.MenuListViewLeido.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Me.MenuListViewLeido.Text = "Leído"
        '
        'MenuListViewNoLeido
        '
        Me.MenuListViewNoLeido.Index = 1
        Me.MenuListViewNoLeido.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftL
        Me.MenuListViewNoLeido.Text = "No Leído"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuSelectAll, Me.MenuSelectNone})
        Me.MenuItem1.Text = "Seleccionar"
        '
        'MenuSelectAll
        '
        Me.MenuSelectAll.Index = 0
        Me.MenuSelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.MenuSelectAll.Text = "Todos"
        '
        'MenuSelectNone
        '
        Me.MenuSelectNone.Index = 1
        Me.MenuSelectNone.Text = "Niguno"
        '
        'MenuListViewRemove
        '
        Me.MenuListViewRemove.Enabled = False
        Me.MenuListViewRemove.Index = 4
        Me.MenuListViewRemove.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.MenuListViewRemove.Text = "Eliminar"
        '
        'MenuAddContactos
        '
        Me.MenuAddContactos.Enabled = False
        Me.MenuAddContactos.Index = 5
        Me.MenuAddContactos.Text = "Agregar a la Agenda de Contactos"
        '
        'MenuExportar
        '
        Me.MenuExportar.Enabled = False
        Me.MenuExportar.Index = 6
        Me.MenuExportar.Text = "Exportar Mensajes"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "txt"
        Me.SaveFileDialog1.FileName = "mensajesMovil"
        Me.SaveFileDialog1.Filter = "Fichero de Texto|*.txt"
        Me.SaveFileDialog1.RestoreDirectory = True
        Me.SaveFileDialog1.Title = "Exportar Mensajes"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 333)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(641, 24)
        Me.StatusBar1.TabIndex = 13
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 120
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        Me.StatusBarPanel2.Width = 505
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton8})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(641, 52)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton8.Image = My.Resources.Resources.mobileconnect
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(55, 49)
        Me.ToolStripButton8.Text = "Conectar"
        Me.ToolStripButton8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'UsrListView1
        '
        Me.UsrListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.UsrListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrListView1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UsrListView1.ForeColor = System.Drawing.Color.Black
        Me.UsrListView1.FullRowSelect = True
        Me.UsrListView1.HideSelection = False
        Me.UsrListView1.Location = New System.Drawing.Point(0, 50)
        Me.UsrListView1.Name = "UsrListView1"
        Me.UsrListView1.OwnerDraw = True
        Me.UsrListView1.Size = New System.Drawing.Size(641, 248)
        Me.UsrListView1.SmallImageList = Me.ImageList1
        Me.UsrListView1.Sorting = System.Windows.Forms.SortOrder.Descending
        Me.UsrListView1.TabIndex = 1
        Me.UsrListView1.UseCompatibleStateImageBehavior = False
        Me.UsrListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Fecha"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Móvil"
        Me.ColumnHeader2.Width = 120
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Mensaje"
        Me.ColumnHeader3.Width = 120
        '
        'CtrFiltersMensajes1
        '
        Me.CtrFiltersMensajes1.BackColor = System.Drawing.Color.Transparent
        Me.CtrFiltersMensajes1.FiltrarPor = garverix.ctrFiltersMensajes.TipoFiltro.All
        Me.CtrFiltersMensajes1.Location = New System.Drawing.Point(3, 15)
        Me.CtrFiltersMensajes1.Name = "CtrFiltersMensajes1"
        Me.CtrFiltersMensajes1.Size = New System.Drawing.Size(427, 24)
        Me.CtrFiltersMensajes1.TabIndex = 0
        '
        'ctrBandejaEntradaMovil
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UsrListView1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrBandejaEntradaMovil"
        Me.Size = New System.Drawing.Size(641, 357)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UsrListView1 As garverix.usrListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnResponder As System.Windows.Forms.Button
    Friend WithEvents btnEliminar As System.Windows.Forms.Button
    Friend WithEvents btnEditar As System.Windows.Forms.Button
    Friend WithEvents CtrFiltersMensajes1 As garverix.ctrFiltersMensajes
    Friend WithEvents ContextListView As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuListViewEditar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListViewResponder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListViewMarcar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListViewLeido As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListViewNoLeido As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectNone As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListViewRemove As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAddContactos As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportar As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnImportar As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnLeerMensajes As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton

End Class
