<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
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

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtPrefijoInternacional As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkSoloMisContactos As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPassAdmin As System.Windows.Forms.TextBox
    Friend WithEvents txtPassAdmin2 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents chkRunStart As System.Windows.Forms.CheckBox
    Friend WithEvents chkRunMinimized As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoReintetarMensajesFallidos As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents chkLog As System.Windows.Forms.CheckBox
    Friend WithEvents chkControl As System.Windows.Forms.CheckBox
    Friend WithEvents chkAvisarMensajesLargos As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents cmbAgentaMostrar As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkDeshabilitarSSL As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtPassAdmin = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPrefijoInternacional = New System.Windows.Forms.TextBox
        Me.txtPassAdmin2 = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.chkDeshabilitarSSL = New System.Windows.Forms.CheckBox
        Me.chkAvisarMensajesLargos = New System.Windows.Forms.CheckBox
        Me.chkNoReintetarMensajesFallidos = New System.Windows.Forms.CheckBox
        Me.chkSoloMisContactos = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.cmbAgentaMostrar = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.chkControl = New System.Windows.Forms.CheckBox
        Me.chkLog = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkRunMinimized = New System.Windows.Forms.CheckBox
        Me.chkRunStart = New System.Windows.Forms.CheckBox
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.ImageList = Me.ImageList1
        Me.btnCancelar.Location = New System.Drawing.Point(318, 225)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelar.Size = New System.Drawing.Size(75, 26)
        Me.btnCancelar.TabIndex = 8
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.UseVisualStyleBackColor = False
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
        Me.btnAceptar.Location = New System.Drawing.Point(237, 225)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAceptar.Size = New System.Drawing.Size(75, 26)
        Me.btnAceptar.TabIndex = 7
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAceptar.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(382, 203)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtPassAdmin)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtPrefijoInternacional)
        Me.TabPage1.Controls.Add(Me.txtPassAdmin2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(374, 176)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(232, 16)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Confirmar contraseña:"
        '
        'txtPassAdmin
        '
        Me.txtPassAdmin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassAdmin.Location = New System.Drawing.Point(286, 64)
        Me.txtPassAdmin.MaxLength = 25
        Me.txtPassAdmin.Name = "txtPassAdmin"
        Me.txtPassAdmin.PasswordChar = "*"c
        Me.txtPassAdmin.Size = New System.Drawing.Size(80, 20)
        Me.txtPassAdmin.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(8, 86)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(232, 16)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Déjela en blanco si no desea contraseña"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(280, 15)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Contraseña de acceso a opciones de configuración::"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(184, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Prefijo Internacional por defecto:"
        '
        'txtPrefijoInternacional
        '
        Me.txtPrefijoInternacional.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPrefijoInternacional.Location = New System.Drawing.Point(302, 16)
        Me.txtPrefijoInternacional.MaxLength = 4
        Me.txtPrefijoInternacional.Name = "txtPrefijoInternacional"
        Me.txtPrefijoInternacional.Size = New System.Drawing.Size(64, 20)
        Me.txtPrefijoInternacional.TabIndex = 1
        Me.txtPrefijoInternacional.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPassAdmin2
        '
        Me.txtPassAdmin2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassAdmin2.Location = New System.Drawing.Point(286, 112)
        Me.txtPassAdmin2.MaxLength = 25
        Me.txtPassAdmin2.Name = "txtPassAdmin2"
        Me.txtPassAdmin2.PasswordChar = "*"c
        Me.txtPassAdmin2.Size = New System.Drawing.Size(80, 20)
        Me.txtPassAdmin2.TabIndex = 3
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chkDeshabilitarSSL)
        Me.TabPage2.Controls.Add(Me.chkAvisarMensajesLargos)
        Me.TabPage2.Controls.Add(Me.chkNoReintetarMensajesFallidos)
        Me.TabPage2.Controls.Add(Me.chkSoloMisContactos)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.NumericUpDown1)
        Me.TabPage2.Controls.Add(Me.NumericUpDown2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(374, 177)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Envíos SMS"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chkDeshabilitarSSL
        '
        Me.chkDeshabilitarSSL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDeshabilitarSSL.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDeshabilitarSSL.Location = New System.Drawing.Point(8, 150)
        Me.chkDeshabilitarSSL.Name = "chkDeshabilitarSSL"
        Me.chkDeshabilitarSSL.Size = New System.Drawing.Size(358, 16)
        Me.chkDeshabilitarSSL.TabIndex = 17
        Me.chkDeshabilitarSSL.Text = "Deshabilitar envio SSL:"
        '
        'chkAvisarMensajesLargos
        '
        Me.chkAvisarMensajesLargos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAvisarMensajesLargos.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAvisarMensajesLargos.Location = New System.Drawing.Point(8, 128)
        Me.chkAvisarMensajesLargos.Name = "chkAvisarMensajesLargos"
        Me.chkAvisarMensajesLargos.Size = New System.Drawing.Size(358, 16)
        Me.chkAvisarMensajesLargos.TabIndex = 16
        Me.chkAvisarMensajesLargos.Text = "Avisarme cuando tenga un mensaje con más de 1 SMS:"
        '
        'chkNoReintetarMensajesFallidos
        '
        Me.chkNoReintetarMensajesFallidos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkNoReintetarMensajesFallidos.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNoReintetarMensajesFallidos.Location = New System.Drawing.Point(8, 106)
        Me.chkNoReintetarMensajesFallidos.Name = "chkNoReintetarMensajesFallidos"
        Me.chkNoReintetarMensajesFallidos.Size = New System.Drawing.Size(358, 16)
        Me.chkNoReintetarMensajesFallidos.TabIndex = 4
        Me.chkNoReintetarMensajesFallidos.Text = "Reintentar enviar mensajes fallidos:"
        '
        'chkSoloMisContactos
        '
        Me.chkSoloMisContactos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSoloMisContactos.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSoloMisContactos.Location = New System.Drawing.Point(8, 74)
        Me.chkSoloMisContactos.Name = "chkSoloMisContactos"
        Me.chkSoloMisContactos.Size = New System.Drawing.Size(358, 16)
        Me.chkSoloMisContactos.TabIndex = 3
        Me.chkSoloMisContactos.Text = "Enviar mensajes sólo a Mis Contactos:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(280, 16)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Número máximo de mensajes enviados por lote:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Enviar mensajes en bandeja de Salida cada (segundos):"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown1.Location = New System.Drawing.Point(302, 10)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(64, 20)
        Me.NumericUpDown1.TabIndex = 1
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown1.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown2.Location = New System.Drawing.Point(302, 42)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {900000, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(64, 20)
        Me.NumericUpDown2.TabIndex = 2
        Me.NumericUpDown2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown2.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.cmbAgentaMostrar)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(374, 176)
        Me.TabPage3.TabIndex = 4
        Me.TabPage3.Text = "Mis Contactos"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'cmbAgentaMostrar
        '
        Me.cmbAgentaMostrar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAgentaMostrar.FormattingEnabled = True
        Me.cmbAgentaMostrar.Items.AddRange(New Object() {"Nombre Apellidos", "Apellidos, Nombre"})
        Me.cmbAgentaMostrar.Location = New System.Drawing.Point(7, 24)
        Me.cmbAgentaMostrar.Name = "cmbAgentaMostrar"
        Me.cmbAgentaMostrar.Size = New System.Drawing.Size(364, 22)
        Me.cmbAgentaMostrar.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(218, 14)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Mostrar los contactos de la siguiente forma:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.chkControl)
        Me.TabPage4.Controls.Add(Me.chkLog)
        Me.TabPage4.Controls.Add(Me.GroupBox1)
        Me.TabPage4.Controls.Add(Me.chkRunMinimized)
        Me.TabPage4.Controls.Add(Me.chkRunStart)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(374, 177)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Avanzada"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'chkControl
        '
        Me.chkControl.Location = New System.Drawing.Point(6, 89)
        Me.chkControl.Name = "chkControl"
        Me.chkControl.Size = New System.Drawing.Size(368, 20)
        Me.chkControl.TabIndex = 4
        Me.chkControl.Text = "Enviar todos los mensajes (Modo servidor)"
        '
        'chkLog
        '
        Me.chkLog.Location = New System.Drawing.Point(6, 63)
        Me.chkLog.Name = "chkLog"
        Me.chkLog.Size = New System.Drawing.Size(368, 20)
        Me.chkLog.TabIndex = 3
        Me.chkLog.Text = "Activar Logs de depuración."
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Location = New System.Drawing.Point(73, 125)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(293, 35)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Multimedia"
        Me.GroupBox1.Visible = False
        '
        'RadioButton2
        '
        Me.RadioButton2.Enabled = False
        Me.RadioButton2.Location = New System.Drawing.Point(8, 64)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(352, 16)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.Text = "QuickTime"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(8, 40)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(352, 16)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Windows Media Player"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(352, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Seleccione el reproductor multimedia que desea utilizar"
        '
        'chkRunMinimized
        '
        Me.chkRunMinimized.Location = New System.Drawing.Point(8, 40)
        Me.chkRunMinimized.Name = "chkRunMinimized"
        Me.chkRunMinimized.Size = New System.Drawing.Size(368, 17)
        Me.chkRunMinimized.TabIndex = 1
        Me.chkRunMinimized.Text = "Arrancar la aplicación minimizada."
        '
        'chkRunStart
        '
        Me.chkRunStart.Location = New System.Drawing.Point(8, 16)
        Me.chkRunStart.Name = "chkRunStart"
        Me.chkRunStart.Size = New System.Drawing.Size(368, 16)
        Me.chkRunStart.TabIndex = 0
        Me.chkRunStart.Text = "Arrancar la aplicación al inicio de Windows"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.DataMember = ""
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Melbeto Data Base|*.mdb"
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Seleccione la Base de Datos"
        '
        'frmConfig
        '
        Me.AcceptButton = Me.btnAceptar
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(400, 265)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnAceptar)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(406, 260)
        Me.Name = "frmConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Opciones"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
