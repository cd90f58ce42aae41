<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrEnvioSMS
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrEnvioSMS))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkAcuse = New System.Windows.Forms.CheckBox
        Me.btnEnviar = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtRemitente = New System.Windows.Forms.TextBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.cmbRemitenteMelbeto = New System.Windows.Forms.ComboBox
        Me.rbRemitenteMelbetoSMS = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.rbRemitentePersonal = New System.Windows.Forms.RadioButton
        Me.rbRemitenteMovil = New System.Windows.Forms.RadioButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.CtrAutoCompleteTextBox1 = New garverix.ctrAutoCompleteTextBox
        Me.CtrEnvioTexto1 = New garverix.ctrEnvioTexto
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.CtrEnvioMultimedia1 = New garverix.ctrEnvioMultimedia
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.CtrEnvioUrlWAP1 = New garverix.ctrEnvioUrlWAP
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.btnNuevoSMSProgramado = New System.Windows.Forms.Button
        Me.btnEditTareas = New System.Windows.Forms.Button
        Me.CtrEnviarProgramado1 = New garverix.ctrEnviarProgramado
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.CtrEnviarEvento1 = New garverix.ctrEnviarEvento
        Me.PanelNoActiva = New System.Windows.Forms.Panel
        Me.Button5 = New System.Windows.Forms.Button
        Me.LblInfoNoactiva = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CtrEnviarMensajesProgramados1 = New garverix.ctrEnviarMensajesProgramados
        Me.CtrImportarMensajesAutomaticos1 = New garverix.ctrImportarMensajesAutomaticos
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelNoActiva.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 147)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(590, 33)
        Me.Panel1.TabIndex = 8
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.chkAcuse)
        Me.Panel2.Controls.Add(Me.btnEnviar)
        Me.Panel2.Controls.Add(Me.txtRemitente)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.cmbRemitenteMelbeto)
        Me.Panel2.Controls.Add(Me.rbRemitenteMelbetoSMS)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.rbRemitentePersonal)
        Me.Panel2.Controls.Add(Me.rbRemitenteMovil)
        Me.Panel2.Location = New System.Drawing.Point(3, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(585, 27)
        Me.Panel2.TabIndex = 3
        '
        'chkAcuse
        '
        Me.chkAcuse.AutoSize = True
        Me.chkAcuse.Location = New System.Drawing.Point(241, 3)
        Me.chkAcuse.Name = "chkAcuse"
        Me.chkAcuse.Size = New System.Drawing.Size(109, 18)
        Me.chkAcuse.TabIndex = 9
        Me.chkAcuse.Text = "Acuse de Recibo"
        Me.chkAcuse.UseVisualStyleBackColor = True
        '
        'btnEnviar
        '
        Me.btnEnviar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEnviar.ImageList = Me.ImageList1
        Me.btnEnviar.Location = New System.Drawing.Point(400, 0)
        Me.btnEnviar.Name = "btnEnviar"
        Me.btnEnviar.Size = New System.Drawing.Size(118, 24)
        Me.btnEnviar.TabIndex = 8
        Me.btnEnviar.Text = "Enviar Mensajes"
        Me.btnEnviar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEnviar.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'txtRemitente
        '
        Me.txtRemitente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRemitente.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemitente.Location = New System.Drawing.Point(97, 5)
        Me.txtRemitente.MaxLength = 11
        Me.txtRemitente.Name = "txtRemitente"
        Me.txtRemitente.Size = New System.Drawing.Size(95, 13)
        Me.txtRemitente.TabIndex = 6
        Me.txtRemitente.TabStop = False
        Me.txtRemitente.Visible = False
        '
        'Button3
        '
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.ForeColor = System.Drawing.SystemColors.Control
        Me.Button3.Image = My.Resources.Resources.action_refresh
        Me.Button3.Location = New System.Drawing.Point(216, 1)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(19, 20)
        Me.Button3.TabIndex = 7
        Me.Button3.TabStop = False
        Me.ToolTip2.SetToolTip(Me.Button3, "Actualizar remitentes")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.ForeColor = System.Drawing.SystemColors.Control
        Me.Button2.Image = My.Resources.Resources.icon_info
        Me.Button2.Location = New System.Drawing.Point(0, 1)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(19, 20)
        Me.Button2.TabIndex = 4
        Me.Button2.TabStop = False
        Me.ToolTip2.SetToolTip(Me.Button2, "Como personalizar mis remitentes")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmbRemitenteMelbeto
        '
        Me.cmbRemitenteMelbeto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbRemitenteMelbeto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRemitenteMelbeto.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRemitenteMelbeto.FormattingEnabled = True
        Me.cmbRemitenteMelbeto.Location = New System.Drawing.Point(92, 0)
        Me.cmbRemitenteMelbeto.MaxLength = 11
        Me.cmbRemitenteMelbeto.Name = "cmbRemitenteMelbeto"
        Me.cmbRemitenteMelbeto.Size = New System.Drawing.Size(122, 22)
        Me.cmbRemitenteMelbeto.TabIndex = 5
        Me.cmbRemitenteMelbeto.TabStop = False
        '
        'rbRemitenteMelbetoSMS
        '
        Me.rbRemitenteMelbetoSMS.AutoSize = True
        Me.rbRemitenteMelbetoSMS.Checked = True
        Me.rbRemitenteMelbetoSMS.Location = New System.Drawing.Point(656, 5)
        Me.rbRemitenteMelbetoSMS.Name = "rbRemitenteMelbetoSMS"
        Me.rbRemitenteMelbetoSMS.Size = New System.Drawing.Size(67, 18)
        Me.rbRemitenteMelbetoSMS.TabIndex = 0
        Me.rbRemitenteMelbetoSMS.TabStop = True
        Me.rbRemitenteMelbetoSMS.Text = "Melbeto:"
        Me.rbRemitenteMelbetoSMS.UseVisualStyleBackColor = True
        Me.rbRemitenteMelbetoSMS.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Remitente:"
        '
        'rbRemitentePersonal
        '
        Me.rbRemitentePersonal.AutoSize = True
        Me.rbRemitentePersonal.Location = New System.Drawing.Point(620, 4)
        Me.rbRemitentePersonal.Name = "rbRemitentePersonal"
        Me.rbRemitentePersonal.Size = New System.Drawing.Size(128, 18)
        Me.rbRemitentePersonal.TabIndex = 2
        Me.rbRemitentePersonal.Text = "Personal: No Definido"
        Me.rbRemitentePersonal.UseVisualStyleBackColor = True
        Me.rbRemitentePersonal.Visible = False
        '
        'rbRemitenteMovil
        '
        Me.rbRemitenteMovil.Location = New System.Drawing.Point(560, 6)
        Me.rbRemitenteMovil.Name = "rbRemitenteMovil"
        Me.rbRemitenteMovil.Size = New System.Drawing.Size(163, 18)
        Me.rbRemitenteMovil.TabIndex = 1
        Me.rbRemitenteMovil.Text = "Mi Móvil: No Definido"
        Me.rbRemitenteMovil.UseVisualStyleBackColor = True
        Me.rbRemitenteMovil.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.ItemSize = New System.Drawing.Size(64, 22)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.ShowToolTips = True
        Me.TabControl1.Size = New System.Drawing.Size(604, 213)
        Me.TabControl1.TabIndex = 2
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CtrAutoCompleteTextBox1)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.CtrEnvioTexto1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(596, 183)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "SMS Texto"
        Me.TabPage1.ToolTipText = "Enviar Mensajes SMS de Texto"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CtrAutoCompleteTextBox1
        '
        Me.CtrAutoCompleteTextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrAutoCompleteTextBox1.Location = New System.Drawing.Point(49, 6)
        Me.CtrAutoCompleteTextBox1.Name = "CtrAutoCompleteTextBox1"
        Me.CtrAutoCompleteTextBox1.Size = New System.Drawing.Size(547, 48)
        Me.CtrAutoCompleteTextBox1.TabIndex = 1
        Me.CtrAutoCompleteTextBox1.TieneAgenda = True
        '
        'CtrEnvioTexto1
        '
        Me.CtrEnvioTexto1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrEnvioTexto1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrEnvioTexto1.Location = New System.Drawing.Point(0, 60)
        Me.CtrEnvioTexto1.Name = "CtrEnvioTexto1"
        Me.CtrEnvioTexto1.Size = New System.Drawing.Size(596, 84)
        Me.CtrEnvioTexto1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Para:"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CtrEnvioMultimedia1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(596, 183)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Multimedia"
        Me.TabPage3.ToolTipText = "Enviar Mensaje MultiMedia (fotos, audios, videos, ...)"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CtrEnvioMultimedia1
        '
        Me.CtrEnvioMultimedia1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrEnvioMultimedia1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrEnvioMultimedia1.Location = New System.Drawing.Point(0, 27)
        Me.CtrEnvioMultimedia1.Name = "CtrEnvioMultimedia1"
        Me.CtrEnvioMultimedia1.Size = New System.Drawing.Size(0, 0)
        Me.CtrEnvioMultimedia1.TabIndex = 2
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.CtrEnvioUrlWAP1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(596, 183)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "SMS Wap"
        Me.TabPage4.ToolTipText = "Enviar Mensaje con una URL."
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'CtrEnvioUrlWAP1
        '
        Me.CtrEnvioUrlWAP1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrEnvioUrlWAP1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrEnvioUrlWAP1.Location = New System.Drawing.Point(3, 34)
        Me.CtrEnvioUrlWAP1.Name = "CtrEnvioUrlWAP1"
        Me.CtrEnvioUrlWAP1.Size = New System.Drawing.Size(0, 0)
        Me.CtrEnvioUrlWAP1.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnNuevoSMSProgramado)
        Me.TabPage2.Controls.Add(Me.btnEditTareas)
        Me.TabPage2.Controls.Add(Me.CtrEnviarProgramado1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(596, 183)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Programado"
        Me.TabPage2.ToolTipText = "Editar SMS Programados."
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnNuevoSMSProgramado
        '
        Me.btnNuevoSMSProgramado.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNuevoSMSProgramado.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNuevoSMSProgramado.ImageList = Me.ImageList1
        Me.btnNuevoSMSProgramado.Location = New System.Drawing.Point(0, 153)
        Me.btnNuevoSMSProgramado.Name = "btnNuevoSMSProgramado"
        Me.btnNuevoSMSProgramado.Size = New System.Drawing.Size(152, 27)
        Me.btnNuevoSMSProgramado.TabIndex = 3
        Me.btnNuevoSMSProgramado.Text = "Nuevo SMS Programado"
        Me.btnNuevoSMSProgramado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNuevoSMSProgramado.UseVisualStyleBackColor = True
        '
        'btnEditTareas
        '
        Me.btnEditTareas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditTareas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEditTareas.ImageList = Me.ImageList1
        Me.btnEditTareas.Location = New System.Drawing.Point(157, 153)
        Me.btnEditTareas.Name = "btnEditTareas"
        Me.btnEditTareas.Size = New System.Drawing.Size(153, 27)
        Me.btnEditTareas.TabIndex = 1
        Me.btnEditTareas.Text = "Editar SMS Programados"
        Me.btnEditTareas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEditTareas.UseVisualStyleBackColor = True
        '
        'CtrEnviarProgramado1
        '
        Me.CtrEnviarProgramado1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrEnviarProgramado1.Location = New System.Drawing.Point(3, 3)
        Me.CtrEnviarProgramado1.Name = "CtrEnviarProgramado1"
        Me.CtrEnviarProgramado1.Size = New System.Drawing.Size(587, 144)
        Me.CtrEnviarProgramado1.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Button4)
        Me.TabPage5.Controls.Add(Me.Button1)
        Me.TabPage5.Controls.Add(Me.GroupBox1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 26)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(596, 183)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "SMS Evento"
        Me.TabPage5.ToolTipText = "SMS Eventos, envíe sus mensajes habituales con un solo Click."
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.ImageList = Me.ImageList1
        Me.Button4.Location = New System.Drawing.Point(140, 157)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(130, 24)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "Nuevo SMS Evento"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImageList = Me.ImageList1
        Me.Button1.Location = New System.Drawing.Point(6, 157)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(128, 24)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Editar SMS Evento"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.CtrEnviarEvento1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(584, 145)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Enviar SMS Eventos "
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Location = New System.Drawing.Point(6, 65)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(572, 74)
        Me.Panel3.TabIndex = 1
        '
        'CtrEnviarEvento1
        '
        Me.CtrEnviarEvento1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrEnviarEvento1.Location = New System.Drawing.Point(6, 22)
        Me.CtrEnviarEvento1.Name = "CtrEnviarEvento1"
        Me.CtrEnviarEvento1.Size = New System.Drawing.Size(572, 37)
        Me.CtrEnviarEvento1.TabIndex = 0
        '
        'PanelNoActiva
        '
        Me.PanelNoActiva.Controls.Add(Me.Button5)
        Me.PanelNoActiva.Controls.Add(Me.LblInfoNoactiva)
        Me.PanelNoActiva.Location = New System.Drawing.Point(662, -36)
        Me.PanelNoActiva.Name = "PanelNoActiva"
        Me.PanelNoActiva.Size = New System.Drawing.Size(605, 586)
        Me.PanelNoActiva.TabIndex = 9
        Me.PanelNoActiva.Visible = False
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Location = New System.Drawing.Point(474, 63)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(128, 25)
        Me.Button5.TabIndex = 1
        Me.Button5.Text = "Solicitar Activación"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'LblInfoNoactiva
        '
        Me.LblInfoNoactiva.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblInfoNoactiva.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblInfoNoactiva.ForeColor = System.Drawing.Color.Maroon
        Me.LblInfoNoactiva.Location = New System.Drawing.Point(8, 11)
        Me.LblInfoNoactiva.Name = "LblInfoNoactiva"
        Me.LblInfoNoactiva.Size = New System.Drawing.Size(594, 105)
        Me.LblInfoNoactiva.TabIndex = 0
        Me.LblInfoNoactiva.Text = resources.GetString("LblInfoNoactiva.Text")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 50000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "¿Como personalizar el remitente de mis mensajes?"
        '
        'CtrEnviarMensajesProgramados1
        '
        Me.CtrEnviarMensajesProgramados1.IdCuentaUsada = 0
        Me.CtrEnviarMensajesProgramados1.Interval = 60000
        Me.CtrEnviarMensajesProgramados1.remitente = ""
        '
        'CtrImportarMensajesAutomaticos1
        '
        Me.CtrImportarMensajesAutomaticos1.IdCuentaUsada = 0
        Me.CtrImportarMensajesAutomaticos1.Interval = 10000
        Me.CtrImportarMensajesAutomaticos1.remitente = ""
        '
        'ctrEnvioSMS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.PanelNoActiva)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrEnvioSMS"
        Me.Size = New System.Drawing.Size(604, 213)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.PanelNoActiva.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents CtrEnvioTexto1 As ctrEnvioTexto
    Friend WithEvents CtrEnvioMultimedia1 As ctrEnvioMultimedia
    Friend WithEvents CtrEnvioUrlWAP1 As ctrEnvioUrlWAP
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CtrAutoCompleteTextBox1 As ctrAutoCompleteTextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbRemitentePersonal As System.Windows.Forms.RadioButton
    Friend WithEvents rbRemitenteMovil As System.Windows.Forms.RadioButton
    Friend WithEvents rbRemitenteMelbetoSMS As System.Windows.Forms.RadioButton
    Friend WithEvents btnEnviar As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtRemitente As System.Windows.Forms.TextBox
    Friend WithEvents CtrEnviarMensajesProgramados1 As ctrEnviarMensajesProgramados
    Friend WithEvents CtrEnviarProgramado1 As ctrEnviarProgramado
    Friend WithEvents CtrImportarMensajesAutomaticos1 As ctrImportarMensajesAutomaticos
    Friend WithEvents cmbRemitenteMelbeto As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents btnEditTareas As System.Windows.Forms.Button
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents CtrEnviarEvento1 As ctrEnviarEvento
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnNuevoSMSProgramado As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents PanelNoActiva As System.Windows.Forms.Panel
    Friend WithEvents LblInfoNoactiva As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents chkAcuse As System.Windows.Forms.CheckBox

End Class
