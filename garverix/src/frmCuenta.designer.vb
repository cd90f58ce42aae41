<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCuenta
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNombreCuenta = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtUsuario = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.txtMensajeInicial = New System.Windows.Forms.TextBox
        Me.txtMensajeFinal = New System.Windows.Forms.TextBox
        Me.txtEmailAcuse = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblEstado = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtIdClient = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.btnHelpText3 = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnComprobar = New System.Windows.Forms.Button
        Me.btnHelpText2 = New System.Windows.Forms.Button
        Me.btnHelpText1 = New System.Windows.Forms.Button
        Me.lblMovil = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbRemitentes = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.ImageList = Me.ImageList1
        Me.btnCancelar.Location = New System.Drawing.Point(330, 381)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelar.Size = New System.Drawing.Size(75, 26)
        Me.btnCancelar.TabIndex = 56
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.BackColor = System.Drawing.SystemColors.Control
        Me.btnAceptar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAceptar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.ImageList = Me.ImageList1
        Me.btnAceptar.Location = New System.Drawing.Point(249, 381)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAceptar.Size = New System.Drawing.Size(75, 26)
        Me.btnAceptar.TabIndex = 55
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAceptar.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Nombre de la Cuenta:"
        '
        'txtNombreCuenta
        '
        Me.txtNombreCuenta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombreCuenta.Location = New System.Drawing.Point(123, 16)
        Me.txtNombreCuenta.MaxLength = 50
        Me.txtNombreCuenta.Name = "txtNombreCuenta"
        Me.txtNombreCuenta.Size = New System.Drawing.Size(242, 20)
        Me.txtNombreCuenta.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombreCuenta, "Descripción de la Cuenta")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 20)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Usuario:"
        '
        'txtUsuario
        '
        Me.txtUsuario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txtUsuario, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtUsuario.Location = New System.Drawing.Point(123, 56)
        Me.txtUsuario.MaxLength = 50
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(242, 20)
        Me.txtUsuario.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtUsuario, "Nombre de usuario de acceso a la plataforma")
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrorProvider1.SetIconAlignment(Me.txtPassword, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtPassword.Location = New System.Drawing.Point(123, 80)
        Me.txtPassword.MaxLength = 50
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(242, 20)
        Me.txtPassword.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtPassword, "Contraseña de usuario de acceso a la plataforma")
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 20)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Contraseña:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 143)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 19)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Mis Remitentes:"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.DataMember = ""
        '
        'txtMensajeInicial
        '
        Me.txtMensajeInicial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txtMensajeInicial, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtMensajeInicial.Location = New System.Drawing.Point(123, 216)
        Me.txtMensajeInicial.MaxLength = 50
        Me.txtMensajeInicial.Name = "txtMensajeInicial"
        Me.txtMensajeInicial.Size = New System.Drawing.Size(242, 20)
        Me.txtMensajeInicial.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtMensajeInicial, "Texto inicial de los mensajes enviados a través de esta cuenta")
        '
        'txtMensajeFinal
        '
        Me.txtMensajeFinal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txtMensajeFinal, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtMensajeFinal.Location = New System.Drawing.Point(123, 242)
        Me.txtMensajeFinal.MaxLength = 50
        Me.txtMensajeFinal.Name = "txtMensajeFinal"
        Me.txtMensajeFinal.Size = New System.Drawing.Size(242, 20)
        Me.txtMensajeFinal.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtMensajeFinal, "Texto final de los mensajes enviados a través de esta cuenta")
        '
        'txtEmailAcuse
        '
        Me.txtEmailAcuse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailAcuse.BackColor = System.Drawing.SystemColors.Control
        Me.txtEmailAcuse.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ErrorProvider1.SetIconAlignment(Me.txtEmailAcuse, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtEmailAcuse.Location = New System.Drawing.Point(123, 269)
        Me.txtEmailAcuse.MaxLength = 100
        Me.txtEmailAcuse.Name = "txtEmailAcuse"
        Me.txtEmailAcuse.ReadOnly = True
        Me.txtEmailAcuse.Size = New System.Drawing.Size(241, 13)
        Me.txtEmailAcuse.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.txtEmailAcuse, "Texto final de los mensajes enviados a través de esta cuenta")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 218)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(109, 20)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Texto Inicial:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 244)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 14)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Texto Final:"
        '
        'lblEstado
        '
        Me.lblEstado.Location = New System.Drawing.Point(8, 295)
        Me.lblEstado.Name = "lblEstado"
        Me.lblEstado.Size = New System.Drawing.Size(364, 20)
        Me.lblEstado.TabIndex = 17
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(397, 349)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtIdClient)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.btnHelpText3)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.txtEmailAcuse)
        Me.TabPage1.Controls.Add(Me.btnComprobar)
        Me.TabPage1.Controls.Add(Me.btnHelpText2)
        Me.TabPage1.Controls.Add(Me.lblEstado)
        Me.TabPage1.Controls.Add(Me.btnHelpText1)
        Me.TabPage1.Controls.Add(Me.lblMovil)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.cmbRemitentes)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtMensajeInicial)
        Me.TabPage1.Controls.Add(Me.txtNombreCuenta)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtMensajeFinal)
        Me.TabPage1.Controls.Add(Me.txtPassword)
        Me.TabPage1.Controls.Add(Me.txtUsuario)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(389, 322)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'txtIdClient
        '
        Me.txtIdClient.Location = New System.Drawing.Point(125, 111)
        Me.txtIdClient.Name = "txtIdClient"
        Me.txtIdClient.Size = New System.Drawing.Size(95, 20)
        Me.txtIdClient.TabIndex = 61
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 111)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(95, 20)
        Me.Label16.TabIndex = 60
        Me.Label16.Text = "Código de cliente:"
        '
        'btnHelpText3
        '
        Me.btnHelpText3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpText3.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpText3.FlatAppearance.BorderSize = 0
        Me.btnHelpText3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpText3.Image = My.Resources.Resources.icon_info
        Me.btnHelpText3.Location = New System.Drawing.Point(368, 267)
        Me.btnHelpText3.Name = "btnHelpText3"
        Me.btnHelpText3.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpText3.TabIndex = 59
        Me.btnHelpText3.TabStop = False
        Me.btnHelpText3.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 271)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(109, 14)
        Me.Label12.TabIndex = 58
        Me.Label12.Text = "Email Acuse Recibo:"
        '
        'btnComprobar
        '
        Me.btnComprobar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComprobar.BackColor = System.Drawing.SystemColors.Control
        Me.btnComprobar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnComprobar.Enabled = False
        Me.btnComprobar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComprobar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnComprobar.Image = My.Resources.Resources.action_refresh
        Me.btnComprobar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnComprobar.Location = New System.Drawing.Point(237, 106)
        Me.btnComprobar.Name = "btnComprobar"
        Me.btnComprobar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnComprobar.Size = New System.Drawing.Size(127, 25)
        Me.btnComprobar.TabIndex = 56
        Me.btnComprobar.Text = "Comprobar Cuenta"
        Me.btnComprobar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnComprobar.UseVisualStyleBackColor = False
        '
        'btnHelpText2
        '
        Me.btnHelpText2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpText2.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpText2.Enabled = False
        Me.btnHelpText2.FlatAppearance.BorderSize = 0
        Me.btnHelpText2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpText2.Image = My.Resources.Resources.icon_info
        Me.btnHelpText2.Location = New System.Drawing.Point(203, 167)
        Me.btnHelpText2.Name = "btnHelpText2"
        Me.btnHelpText2.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpText2.TabIndex = 22
        Me.btnHelpText2.TabStop = False
        Me.btnHelpText2.UseVisualStyleBackColor = False
        '
        'btnHelpText1
        '
        Me.btnHelpText1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpText1.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpText1.Enabled = False
        Me.btnHelpText1.FlatAppearance.BorderSize = 0
        Me.btnHelpText1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpText1.Image = My.Resources.Resources.icon_info
        Me.btnHelpText1.Location = New System.Drawing.Point(367, 140)
        Me.btnHelpText1.Name = "btnHelpText1"
        Me.btnHelpText1.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpText1.TabIndex = 21
        Me.btnHelpText1.TabStop = False
        Me.btnHelpText1.UseVisualStyleBackColor = False
        '
        'lblMovil
        '
        Me.lblMovil.Location = New System.Drawing.Point(120, 169)
        Me.lblMovil.Name = "lblMovil"
        Me.lblMovil.Size = New System.Drawing.Size(87, 19)
        Me.lblMovil.TabIndex = 20
        Me.lblMovil.Text = "Registrar Móvil"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 169)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(109, 19)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Mi Móvil:"
        '
        'cmbRemitentes
        '
        Me.cmbRemitentes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRemitentes.FormattingEnabled = True
        Me.cmbRemitentes.Items.AddRange(New Object() {"Ningún remitente registrado"})
        Me.cmbRemitentes.Location = New System.Drawing.Point(123, 140)
        Me.cmbRemitentes.Name = "cmbRemitentes"
        Me.cmbRemitentes.Size = New System.Drawing.Size(241, 22)
        Me.cmbRemitentes.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 195)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(223, 20)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Texto fijo en todos los mensajes que envío:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(389, 323)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Avanzada"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(11, 177)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(144, 14)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Email de acuse de recibo"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(10, 263)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(344, 23)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Para su acceso, se requiere que antes guarde la Cuenta."
        Me.Label14.Visible = False
        '
        'Button2
        '
        Me.Button2.Enabled = False
        Me.Button2.Location = New System.Drawing.Point(12, 228)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(130, 24)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "Melbeto SMS Web"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(11, 204)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(344, 50)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Configure los datos de su cuenta en la plataforma Melbeto SMS."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(9, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 14)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Mi Saldo"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 130)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(344, 23)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Para su acceso, se requiere que antes guarde la Cuenta."
        Me.Label8.Visible = False
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(11, 96)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(130, 24)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Melbeto SMS Web"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(9, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(344, 50)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Avisarme por email y/o por SMS cuando mi saldo en MelbetoSMS baje de cierto nivel." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Para co" & _
            "nfigurar esta opción, acceder a Melbeto SMS Web."
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(11, 363)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(221, 18)
        Me.CheckBox1.TabIndex = 57
        Me.CheckBox1.Text = "Establecer como Cuenta Predeterminada"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "Melbeto Mensajes.chm"
        '
        'ToolTip2
        '
        Me.ToolTip2.IsBalloon = True
        Me.ToolTip2.ToolTipTitle = "Ayuda"
        '
        'frmCuenta
        '
        Me.AcceptButton = Me.btnAceptar
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(413, 417)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, "Cuenta")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(419, 442)
        Me.Name = "frmCuenta"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cuenta Nueva"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNombreCuenta As System.Windows.Forms.TextBox
    Friend WithEvents txtUsuario As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMensajeInicial As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMensajeFinal As System.Windows.Forms.TextBox
    Friend WithEvents lblEstado As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblMovil As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbRemitentes As System.Windows.Forms.ComboBox
    Friend WithEvents btnHelpText2 As System.Windows.Forms.Button
    Friend WithEvents btnHelpText1 As System.Windows.Forms.Button
    Friend WithEvents btnComprobar As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtEmailAcuse As System.Windows.Forms.TextBox
    Friend WithEvents btnHelpText3 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtIdClient As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
