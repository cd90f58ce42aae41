<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCuentas
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents UsrListView1 As garverix.usrListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectNone As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNewCuenta As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDeleteCuenta As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEditarCuenta As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRecargarCuenta As System.Windows.Forms.MenuItem
    Friend WithEvents MenuActualizarSaldo As System.Windows.Forms.MenuItem
    Friend WithEvents btnActualizar As System.Windows.Forms.Button
    Friend WithEvents btnRecarga As System.Windows.Forms.Button
    Friend WithEvents MenuPredeterminada As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents btnRegistrar As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents btnCancelar As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnEdit = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuNewCuenta = New System.Windows.Forms.MenuItem
        Me.MenuDeleteCuenta = New System.Windows.Forms.MenuItem
        Me.MenuEditarCuenta = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuPredeterminada = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuActualizarSaldo = New System.Windows.Forms.MenuItem
        Me.MenuRecargarCuenta = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuSelectAll = New System.Windows.Forms.MenuItem
        Me.MenuSelectNone = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnActualizar = New System.Windows.Forms.Button
        Me.btnRecarga = New System.Windows.Forms.Button
        Me.btnRegistrar = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.UsrListView1 = New garverix.usrListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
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
        Me.btnEdit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnEdit.Location = New System.Drawing.Point(170, 223)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEdit.Size = New System.Drawing.Size(75, 24)
        Me.btnEdit.TabIndex = 3
        Me.btnEdit.Text = "Editar"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnEdit, "Editar Cuenta Seleccionada")
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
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
        Me.btnRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemove.Location = New System.Drawing.Point(89, 223)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRemove.Size = New System.Drawing.Size(75, 24)
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.Text = "Eliminar"
        Me.btnRemove.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnRemove, "Eliminar Cuentas Seleccionadas")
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
        Me.btnAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAdd.Location = New System.Drawing.Point(8, 223)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAdd.Size = New System.Drawing.Size(75, 24)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "Nueva"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Agregar Nueva Cuenta")
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuNewCuenta, Me.MenuDeleteCuenta, Me.MenuEditarCuenta, Me.MenuItem5, Me.MenuPredeterminada, Me.MenuItem2, Me.MenuActualizarSaldo, Me.MenuRecargarCuenta, Me.MenuItem1, Me.MenuItem4})
        '
        'MenuNewCuenta
        '
        Me.MenuNewCuenta.Index = 0
        Me.MenuNewCuenta.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.MenuNewCuenta.Text = "Nueva Cuenta"
        '
        'MenuDeleteCuenta
        '
        Me.MenuDeleteCuenta.Enabled = False
        Me.MenuDeleteCuenta.Index = 1
        Me.MenuDeleteCuenta.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.MenuDeleteCuenta.Text = "Eliminar Cuentas Seleccionadas"
        '
        'MenuEditarCuenta
        '
        Me.MenuEditarCuenta.DefaultItem = True
        Me.MenuEditarCuenta.Enabled = False
        Me.MenuEditarCuenta.Index = 2
        Me.MenuEditarCuenta.Text = "Editar Cuenta"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'MenuPredeterminada
        '
        Me.MenuPredeterminada.Enabled = False
        Me.MenuPredeterminada.Index = 4
        Me.MenuPredeterminada.Text = "Establecer como predeterminada"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 5
        Me.MenuItem2.Text = "-"
        '
        'MenuActualizarSaldo
        '
        Me.MenuActualizarSaldo.Index = 6
        Me.MenuActualizarSaldo.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.MenuActualizarSaldo.Text = "Actualizar Saldo"
        '
        'MenuRecargarCuenta
        '
        Me.MenuRecargarCuenta.Enabled = False
        Me.MenuRecargarCuenta.Index = 7
        Me.MenuRecargarCuenta.Text = "Recargar Cuenta"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 8
        Me.MenuItem1.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 9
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
        'btnActualizar
        '
        Me.btnActualizar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnActualizar.BackColor = System.Drawing.SystemColors.Control
        Me.btnActualizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnActualizar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActualizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnActualizar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnActualizar.ImageList = Me.ImageList1
        Me.btnActualizar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnActualizar.Location = New System.Drawing.Point(8, 253)
        Me.btnActualizar.Name = "btnActualizar"
        Me.btnActualizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnActualizar.Size = New System.Drawing.Size(125, 24)
        Me.btnActualizar.TabIndex = 5
        Me.btnActualizar.Text = "Actualizar Saldos"
        Me.btnActualizar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnActualizar, "Actualizar Saldos")
        Me.btnActualizar.UseVisualStyleBackColor = False
        '
        'btnRecarga
        '
        Me.btnRecarga.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRecarga.BackColor = System.Drawing.SystemColors.Control
        Me.btnRecarga.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRecarga.Enabled = False
        Me.btnRecarga.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRecarga.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRecarga.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRecarga.ImageList = Me.ImageList1
        Me.btnRecarga.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRecarga.Location = New System.Drawing.Point(251, 223)
        Me.btnRecarga.Name = "btnRecarga"
        Me.btnRecarga.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRecarga.Size = New System.Drawing.Size(108, 24)
        Me.btnRecarga.TabIndex = 4
        Me.btnRecarga.Text = "Recargar Saldo"
        Me.btnRecarga.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnRecarga, "Recargar Cuenta")
        Me.btnRecarga.UseVisualStyleBackColor = False
        '
        'btnRegistrar
        '
        Me.btnRegistrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRegistrar.Location = New System.Drawing.Point(139, 253)
        Me.btnRegistrar.Name = "btnRegistrar"
        Me.btnRegistrar.Size = New System.Drawing.Size(148, 24)
        Me.btnRegistrar.TabIndex = 6
        Me.btnRegistrar.Text = "Registrar  Nueva Cuenta"
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.ImageList = Me.ImageList1
        Me.btnCancelar.Location = New System.Drawing.Point(407, 251)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 26)
        Me.btnCancelar.TabIndex = 7
        Me.btnCancelar.Text = "Cerrar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "Melbeto Mensajes.chm"
        '
        'UsrListView1
        '
        Me.UsrListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.UsrListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader5})
        Me.UsrListView1.ContextMenu = Me.ContextMenu1
        Me.UsrListView1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UsrListView1.FullRowSelect = True
        Me.UsrListView1.HideSelection = False
        Me.UsrListView1.Location = New System.Drawing.Point(8, 8)
        Me.UsrListView1.Name = "UsrListView1"
        Me.UsrListView1.OwnerDraw = True
        Me.UsrListView1.Size = New System.Drawing.Size(474, 209)
        Me.UsrListView1.SmallImageList = Me.ImageList1
        Me.UsrListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.UsrListView1.TabIndex = 0
        Me.UsrListView1.UseCompatibleStateImageBehavior = False
        Me.UsrListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Cuenta"
        Me.ColumnHeader1.Width = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Usuario"
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Saldo"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 70
        '
        'frmCuentas
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(490, 282)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnRegistrar)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.UsrListView1)
        Me.Controls.Add(Me.btnActualizar)
        Me.Controls.Add(Me.btnRecarga)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpKeyword(Me, "Cuentas")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.MinimumSize = New System.Drawing.Size(457, 170)
        Me.Name = "frmCuentas"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mis Cuentas"
        Me.ResumeLayout(False)

    End Sub

End Class
