Partial Class ctrBandejaSalida
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents UsrListView1 As garverix.usrListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuModifyMessage As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDeleteMessage As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectNone As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents tmOut As System.Windows.Forms.Timer
    Friend WithEvents lblEstadoEnvio As System.Windows.Forms.Label
    Friend WithEvents btnEstadoEnvio As System.Windows.Forms.Button
    Friend WithEvents timerLoad As System.Windows.Forms.Timer
    Friend WithEvents MenuDeleteAllMessage As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuEnviarTodoIncluso As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuModifyMessage = New System.Windows.Forms.MenuItem()
        Me.MenuDeleteMessage = New System.Windows.Forms.MenuItem()
        Me.MenuDeleteAllMessage = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuSelectAll = New System.Windows.Forms.MenuItem()
        Me.MenuSelectNone = New System.Windows.Forms.MenuItem()
        Me.MenuEnviarTodoIncluso = New System.Windows.Forms.MenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCount = New System.Windows.Forms.Label()
        Me.tmOut = New System.Windows.Forms.Timer(Me.components)
        Me.lblEstadoEnvio = New System.Windows.Forms.Label()
        Me.btnEstadoEnvio = New System.Windows.Forms.Button()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.timerLoad = New System.Windows.Forms.Timer(Me.components)
        Me.UsrListView1 = New garverix.usrListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuModifyMessage, Me.MenuDeleteMessage, Me.MenuDeleteAllMessage, Me.MenuItem4, Me.MenuEnviarTodoIncluso})
        '
        'MenuModifyMessage
        '
        Me.MenuModifyMessage.DefaultItem = True
        Me.MenuModifyMessage.Enabled = False
        Me.MenuModifyMessage.Index = 0
        Me.MenuModifyMessage.Text = "Modificar Mensaje"
        '
        'MenuDeleteMessage
        '
        Me.MenuDeleteMessage.Enabled = False
        Me.MenuDeleteMessage.Index = 1
        Me.MenuDeleteMessage.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.MenuDeleteMessage.Text = "Eliminar Mensaje Seleccionados"
        '
        'MenuDeleteAllMessage
        '
        Me.MenuDeleteAllMessage.Enabled = False
        Me.MenuDeleteAllMessage.Index = 2
        Me.MenuDeleteAllMessage.Text = "Eliminar Todos Los Mensajes"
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
        'MenuEnviarTodoIncluso
        '
        Me.MenuEnviarTodoIncluso.Index = 4
        Me.MenuEnviarTodoIncluso.Text = "Enviar Todo Incluido Mensajes Fallidos"
        Me.MenuEnviarTodoIncluso.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.BackColor = System.Drawing.SystemColors.Control
        Me.btnEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEdit.Enabled = False
        Me.btnEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnEdit.ImageList = Me.ImageList1
        Me.btnEdit.Location = New System.Drawing.Point(79, 179)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEdit.Size = New System.Drawing.Size(66, 24)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.TabStop = False
        Me.btnEdit.Text = "Editar"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnEdit, "Modificar Mensaje Seleccionado")
        Me.btnEdit.UseVisualStyleBackColor = False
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
        Me.btnRemove.Location = New System.Drawing.Point(1, 179)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRemove.Size = New System.Drawing.Size(71, 24)
        Me.btnRemove.TabIndex = 1
        Me.btnRemove.TabStop = False
        Me.btnRemove.Text = "Eliminar"
        Me.btnRemove.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnRemove, "Eliminar Mensajes Seleccionados")
        Me.btnRemove.UseVisualStyleBackColor = False
        '
        'btnSend
        '
        Me.btnSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSend.BackColor = System.Drawing.SystemColors.Control
        Me.btnSend.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSend.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSend.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnSend.ImageList = Me.ImageList1
        Me.btnSend.Location = New System.Drawing.Point(151, 179)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSend.Size = New System.Drawing.Size(88, 24)
        Me.btnSend.TabIndex = 3
        Me.btnSend.Text = "Enviar Todo"
        Me.btnSend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnSend, "Enviar Mensajes")
        Me.btnSend.UseVisualStyleBackColor = False
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.BackColor = System.Drawing.SystemColors.Control
        Me.lblCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.Location = New System.Drawing.Point(267, 173)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(233, 13)
        Me.lblCount.TabIndex = 19
        Me.lblCount.Tag = "0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCount.UseMnemonic = False
        '
        'tmOut
        '
        Me.tmOut.Interval = 60000
        '
        'lblEstadoEnvio
        '
        Me.lblEstadoEnvio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEstadoEnvio.BackColor = System.Drawing.SystemColors.Control
        Me.lblEstadoEnvio.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstadoEnvio.Location = New System.Drawing.Point(287, 183)
        Me.lblEstadoEnvio.Name = "lblEstadoEnvio"
        Me.lblEstadoEnvio.Size = New System.Drawing.Size(116, 20)
        Me.lblEstadoEnvio.TabIndex = 20
        Me.lblEstadoEnvio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEstadoEnvio.UseMnemonic = False
        '
        'btnEstadoEnvio
        '
        Me.btnEstadoEnvio.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEstadoEnvio.BackColor = System.Drawing.SystemColors.Control
        Me.btnEstadoEnvio.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEstadoEnvio.FlatAppearance.BorderSize = 0
        Me.btnEstadoEnvio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEstadoEnvio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEstadoEnvio.ForeColor = System.Drawing.SystemColors.Control
        Me.btnEstadoEnvio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstadoEnvio.ImageList = Me.ImageList2
        Me.btnEstadoEnvio.Location = New System.Drawing.Point(255, 177)
        Me.btnEstadoEnvio.Name = "btnEstadoEnvio"
        Me.btnEstadoEnvio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEstadoEnvio.Size = New System.Drawing.Size(31, 30)
        Me.btnEstadoEnvio.TabIndex = 4
        Me.btnEstadoEnvio.TabStop = False
        Me.btnEstadoEnvio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEstadoEnvio.UseVisualStyleBackColor = False
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(24, 24)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'timerLoad
        '
        Me.timerLoad.Interval = 500
        '
        'UsrListView1
        '
        Me.UsrListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UsrListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader5, Me.ColumnHeader4})
        Me.UsrListView1.ContextMenu = Me.ContextMenu1
        Me.UsrListView1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UsrListView1.ForeColor = System.Drawing.Color.FromArgb(41, 77, 115)
        Me.UsrListView1.FullRowSelect = True
        Me.UsrListView1.HideSelection = False
        Me.UsrListView1.Location = New System.Drawing.Point(0, 0)
        Me.UsrListView1.Name = "UsrListView1"
        Me.UsrListView1.OwnerDraw = True
        Me.UsrListView1.Size = New System.Drawing.Size(500, 171)
        Me.UsrListView1.SmallImageList = Me.ImageList1
        Me.UsrListView1.TabIndex = 0
        Me.UsrListView1.TabStop = False
        Me.UsrListView1.UseCompatibleStateImageBehavior = False
        Me.UsrListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Fecha"
        Me.ColumnHeader1.Width = 90
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Destinatario"
        Me.ColumnHeader2.Width = 120
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Cuenta (Remitente)"
        Me.ColumnHeader3.Width = 120
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Nº Msg"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 50
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Mensaje"
        Me.ColumnHeader4.Width = 120
        '
        'ctrBandejaSalida
        '
        Me.Controls.Add(Me.btnEstadoEnvio)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.UsrListView1)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.lblEstadoEnvio)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrBandejaSalida"
        Me.Size = New System.Drawing.Size(500, 211)
        Me.ResumeLayout(False)

    End Sub
End Class
