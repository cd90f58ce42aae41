<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrViewCuenta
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

    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuEditar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuActualizar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRecargar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCuenta As System.Windows.Forms.MenuItem
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents cmbCuentas As ComboBox
    Friend WithEvents btnActualizar As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label1 As Label
    Friend WithEvents btnRecargar As Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.cmbCuentas = New System.Windows.Forms.ComboBox()
    Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
    Me.MenuCuenta = New System.Windows.Forms.MenuItem()
    Me.MenuItem4 = New System.Windows.Forms.MenuItem()
    Me.MenuEditar = New System.Windows.Forms.MenuItem()
    Me.MenuActualizar = New System.Windows.Forms.MenuItem()
    Me.MenuRecargar = New System.Windows.Forms.MenuItem()
    Me.btnRecargar = New System.Windows.Forms.Button()
    Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
    Me.btnActualizar = New System.Windows.Forms.Button()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.Label1 = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'cmbCuentas
    '
    Me.cmbCuentas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmbCuentas.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
    Me.cmbCuentas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbCuentas.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmbCuentas.FormattingEnabled = True
    Me.cmbCuentas.Location = New System.Drawing.Point(61, 6)
    Me.cmbCuentas.Name = "cmbCuentas"
    Me.cmbCuentas.Size = New System.Drawing.Size(132, 22)
    Me.cmbCuentas.TabIndex = 0
    '
    'ContextMenu1
    '
    Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuCuenta, Me.MenuItem4, Me.MenuEditar, Me.MenuActualizar, Me.MenuRecargar})
    '
    'MenuCuenta
    '
    Me.MenuCuenta.Enabled = False
    Me.MenuCuenta.Index = 0
    Me.MenuCuenta.Text = "Cambiar Cuenta"
    '
    'MenuItem4
    '
    Me.MenuItem4.Index = 1
    Me.MenuItem4.Text = "-"
    '
    'MenuEditar
    '
    Me.MenuEditar.Enabled = False
    Me.MenuEditar.Index = 2
    Me.MenuEditar.Text = "Editar Cuenta"
    '
    'MenuActualizar
    '
    Me.MenuActualizar.Enabled = False
    Me.MenuActualizar.Index = 3
    Me.MenuActualizar.Text = "Actualizar Saldo"
    '
    'MenuRecargar
    '
    Me.MenuRecargar.Enabled = False
    Me.MenuRecargar.Index = 4
    Me.MenuRecargar.Text = "Recargar Saldo"
    '
    'btnRecargar
    '
    Me.btnRecargar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnRecargar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnRecargar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnRecargar.ImageList = Me.ImageList1
    Me.btnRecargar.Location = New System.Drawing.Point(271, 3)
    Me.btnRecargar.Name = "btnRecargar"
    Me.btnRecargar.Size = New System.Drawing.Size(104, 26)
    Me.btnRecargar.TabIndex = 2
    Me.btnRecargar.Text = "Recargar Saldo"
    Me.btnRecargar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'ImageList1
    '
    Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
    Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
    Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
    '
    'btnActualizar
    '
    Me.btnActualizar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnActualizar.FlatAppearance.BorderSize = 0
    Me.btnActualizar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnActualizar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnActualizar.Image = My.Resources.Resources.action_refresh
    Me.btnActualizar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnActualizar.Location = New System.Drawing.Point(189, 3)
    Me.btnActualizar.Name = "btnActualizar"
    Me.btnActualizar.Size = New System.Drawing.Size(25, 25)
    Me.btnActualizar.TabIndex = 1
    Me.btnActualizar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.ToolTip1.SetToolTip(Me.btnActualizar, "Actualizar Saldo")
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(9, 11)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(51, 13)
    Me.Label1.TabIndex = 3
    Me.Label1.Text = "Cuenta:"
    '
    'ctrViewCuenta
    '
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.btnRecargar)
    Me.Controls.Add(Me.cmbCuentas)
    Me.Controls.Add(Me.btnActualizar)
    Me.Name = "ctrViewCuenta"
    Me.Size = New System.Drawing.Size(375, 34)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
