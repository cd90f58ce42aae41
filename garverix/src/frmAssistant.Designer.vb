<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAssistant
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnAtras As System.Windows.Forms.Button
    Friend WithEvents btnSiguiente As System.Windows.Forms.Button
    Friend WithEvents pnBienvenida As System.Windows.Forms.Panel
    Friend WithEvents UsrLabel1 As usrLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCambiarBBDD As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pnTipoCuenta As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents pnCuenta As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtUsuario As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPrefijoInternacional As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pnOtro As System.Windows.Forms.Panel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAssistant))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnAtras = New System.Windows.Forms.Button
        Me.btnSiguiente = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.pnOtro = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPrefijoInternacional = New System.Windows.Forms.TextBox
        Me.pnTipoCuenta = New System.Windows.Forms.Panel
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.pnBienvenida = New System.Windows.Forms.Panel
        Me.btnCambiarBBDD = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.UsrLabel1 = New usrLabel
        Me.pnCuenta = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtUsuario = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnOtro.SuspendLayout()
        Me.pnTipoCuenta.SuspendLayout()
        Me.pnBienvenida.SuspendLayout()
        Me.pnCuenta.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(434, 56)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnAtras)
        Me.Panel1.Controls.Add(Me.btnSiguiente)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 310)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(434, 32)
        Me.Panel1.TabIndex = 0
        '
        'btnAtras
        '
        Me.btnAtras.Location = New System.Drawing.Point(264, 4)
        Me.btnAtras.Name = "btnAtras"
        Me.btnAtras.Size = New System.Drawing.Size(72, 24)
        Me.btnAtras.TabIndex = 1
        Me.btnAtras.Text = "Cancelar"
        '
        'btnSiguiente
        '
        Me.btnSiguiente.Location = New System.Drawing.Point(344, 4)
        Me.btnSiguiente.Name = "btnSiguiente"
        Me.btnSiguiente.Size = New System.Drawing.Size(80, 24)
        Me.btnSiguiente.TabIndex = 0
        Me.btnSiguiente.Text = "Siguiente"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.pnOtro)
        Me.Panel2.Controls.Add(Me.pnTipoCuenta)
        Me.Panel2.Controls.Add(Me.pnBienvenida)
        Me.Panel2.Controls.Add(Me.pnCuenta)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 56)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(434, 254)
        Me.Panel2.TabIndex = 3
        '
        'pnOtro
        '
        Me.pnOtro.Controls.Add(Me.Label8)
        Me.pnOtro.Controls.Add(Me.Label7)
        Me.pnOtro.Controls.Add(Me.txtPrefijoInternacional)
        Me.pnOtro.Location = New System.Drawing.Point(24, 0)
        Me.pnOtro.Name = "pnOtro"
        Me.pnOtro.Size = New System.Drawing.Size(384, 232)
        Me.pnOtro.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(368, 56)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "El asistente ha finalizado la configuración del programa. Pulse FINALIZAR para co" & _
            "ntinuar."
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(184, 16)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Prefijo Internacional por defecto:"
        Me.Label7.Visible = False
        '
        'txtPrefijoInternacional
        '
        Me.txtPrefijoInternacional.Location = New System.Drawing.Point(216, 80)
        Me.txtPrefijoInternacional.MaxLength = 4
        Me.txtPrefijoInternacional.Name = "txtPrefijoInternacional"
        Me.txtPrefijoInternacional.Size = New System.Drawing.Size(64, 20)
        Me.txtPrefijoInternacional.TabIndex = 0
        Me.txtPrefijoInternacional.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPrefijoInternacional.Visible = False
        '
        'pnTipoCuenta
        '
        Me.pnTipoCuenta.Controls.Add(Me.RadioButton1)
        Me.pnTipoCuenta.Controls.Add(Me.Label3)
        Me.pnTipoCuenta.Controls.Add(Me.RadioButton2)
        Me.pnTipoCuenta.Controls.Add(Me.RadioButton3)
        Me.pnTipoCuenta.Location = New System.Drawing.Point(8, 8)
        Me.pnTipoCuenta.Name = "pnTipoCuenta"
        Me.pnTipoCuenta.Size = New System.Drawing.Size(312, 224)
        Me.pnTipoCuenta.TabIndex = 3
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(8, 72)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(288, 24)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "No tengo una cuenta, deseo registrar una nueva."
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(296, 48)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Configure la cuenta de Melbeto Mensajes SMS, para enviar mensajes a móviles."
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(8, 96)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(288, 24)
        Me.RadioButton2.TabIndex = 0
        Me.RadioButton2.Text = "Ya dispongo de una cuenta y deseo usarla."
        '
        'RadioButton3
        '
        Me.RadioButton3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton3.Location = New System.Drawing.Point(8, 120)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(288, 32)
        Me.RadioButton3.TabIndex = 1
        Me.RadioButton3.Text = "Ya dispongo de una versión anterior del programa, deseo importar todos sus datos." & _
            ""
        Me.RadioButton3.Visible = False
        '
        'pnBienvenida
        '
        Me.pnBienvenida.Controls.Add(Me.btnCambiarBBDD)
        Me.pnBienvenida.Controls.Add(Me.Label2)
        Me.pnBienvenida.Controls.Add(Me.Label1)
        Me.pnBienvenida.Controls.Add(Me.UsrLabel1)
        Me.pnBienvenida.Location = New System.Drawing.Point(24, 8)
        Me.pnBienvenida.Name = "pnBienvenida"
        Me.pnBienvenida.Size = New System.Drawing.Size(392, 208)
        Me.pnBienvenida.TabIndex = 3
        '
        'btnCambiarBBDD
        '
        Me.btnCambiarBBDD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCambiarBBDD.Location = New System.Drawing.Point(304, 160)
        Me.btnCambiarBBDD.Name = "btnCambiarBBDD"
        Me.btnCambiarBBDD.Size = New System.Drawing.Size(80, 24)
        Me.btnCambiarBBDD.TabIndex = 0
        Me.btnCambiarBBDD.Text = "Cambiar"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(16, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(368, 56)
        Me.Label2.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(16, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(368, 32)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "El siguiente asistente le guiará para realizar la configuración inicial de este p" & _
            "rograma."
        '
        'UsrLabel1
        '
        Me.UsrLabel1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UsrLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.UsrLabel1.Location = New System.Drawing.Point(8, 8)
        Me.UsrLabel1.Name = "UsrLabel1"
        Me.UsrLabel1.Size = New System.Drawing.Size(368, 24)
        Me.UsrLabel1.TabIndex = 0
        Me.UsrLabel1.Texto = "Gracias, por confiar en Melbeto SMS"
        '
        'pnCuenta
        '
        Me.pnCuenta.Controls.Add(Me.Label9)
        Me.pnCuenta.Controls.Add(Me.Label6)
        Me.pnCuenta.Controls.Add(Me.Label4)
        Me.pnCuenta.Controls.Add(Me.txtUsuario)
        Me.pnCuenta.Controls.Add(Me.txtPassword)
        Me.pnCuenta.Controls.Add(Me.Label5)
        Me.pnCuenta.Location = New System.Drawing.Point(16, 0)
        Me.pnCuenta.Name = "pnCuenta"
        Me.pnCuenta.Size = New System.Drawing.Size(344, 232)
        Me.pnCuenta.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.Location = New System.Drawing.Point(17, 103)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(320, 37)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Acceda a su cuenta de correo, en breve recibirá las intrucciones para activar su " & _
            "cuenta." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(320, 24)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Cuenta registrada satisfactoriamente."
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Usuario:"
        '
        'txtUsuario
        '
        Me.txtUsuario.Location = New System.Drawing.Point(160, 16)
        Me.txtUsuario.MaxLength = 50
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(176, 20)
        Me.txtUsuario.TabIndex = 0
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(160, 40)
        Me.txtPassword.MaxLength = 50
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(176, 20)
        Me.txtPassword.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Contraseña:"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Melbeto Data Base|*.mdb"
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Seleccione la Base de Datos"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "Melbeto Mensajes.chm"
        '
        'frmAssistant
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(434, 342)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, "Asistente")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.MinimumSize = New System.Drawing.Size(440, 367)
        Me.Name = "frmAssistant"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Asistente de Configuración"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.pnOtro.ResumeLayout(False)
        Me.pnOtro.PerformLayout()
        Me.pnTipoCuenta.ResumeLayout(False)
        Me.pnBienvenida.ResumeLayout(False)
        Me.pnCuenta.ResumeLayout(False)
        Me.pnCuenta.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
