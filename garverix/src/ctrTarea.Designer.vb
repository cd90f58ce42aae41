<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTarea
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dpHora As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents mvFecha As System.Windows.Forms.MonthCalendar
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudCadaSemana As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkDayLunes As System.Windows.Forms.CheckBox
    Friend WithEvents chkDayMartes As System.Windows.Forms.CheckBox
    Friend WithEvents chkDayMiercoles As System.Windows.Forms.CheckBox
    Friend WithEvents chkDayJueves As System.Windows.Forms.CheckBox
    Friend WithEvents chkDayViernes As System.Windows.Forms.CheckBox
    Friend WithEvents chkDaySabado As System.Windows.Forms.CheckBox
    Friend WithEvents chkDayDomingo As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTipoTask As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbMesSemana As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMesDia As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbAnualMes As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents dpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents frameFechaIniFechaFin As System.Windows.Forms.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbTipoTask = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.dpHora = New System.Windows.Forms.DateTimePicker
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.mvFecha = New System.Windows.Forms.MonthCalendar
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkDayDomingo = New System.Windows.Forms.CheckBox
        Me.chkDaySabado = New System.Windows.Forms.CheckBox
        Me.chkDayViernes = New System.Windows.Forms.CheckBox
        Me.chkDayJueves = New System.Windows.Forms.CheckBox
        Me.chkDayMiercoles = New System.Windows.Forms.CheckBox
        Me.chkDayMartes = New System.Windows.Forms.CheckBox
        Me.chkDayLunes = New System.Windows.Forms.CheckBox
        Me.nudCadaSemana = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbMesDia = New System.Windows.Forms.ComboBox
        Me.cmbMesSemana = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cmbAnualMes = New System.Windows.Forms.ComboBox
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.frameFechaIniFechaFin = New System.Windows.Forms.Panel
        Me.dpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.dpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudCadaSemana, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameFechaIniFechaFin.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tarea Programada:"
        '
        'cmbTipoTask
        '
        Me.cmbTipoTask.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoTask.Location = New System.Drawing.Point(120, 8)
        Me.cmbTipoTask.Name = "cmbTipoTask"
        Me.cmbTipoTask.Size = New System.Drawing.Size(104, 21)
        Me.cmbTipoTask.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(232, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Hora Comienzo:"
        '
        'dpHora
        '
        Me.dpHora.CustomFormat = "HH:mm"
        Me.dpHora.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpHora.Location = New System.Drawing.Point(328, 8)
        Me.dpHora.Name = "dpHora"
        Me.dpHora.ShowUpDown = True
        Me.dpHora.Size = New System.Drawing.Size(56, 20)
        Me.dpHora.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.mvFecha)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(32, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(368, 200)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tarea - Una sola vez"
        '
        'mvFecha
        '
        Me.mvFecha.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mvFecha.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.mvFecha.Location = New System.Drawing.Point(192, 32)
        Me.mvFecha.MaxSelectionCount = 1
        Me.mvFecha.Name = "mvFecha"
        Me.mvFecha.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(72, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Fecha Tarea:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkDayDomingo)
        Me.GroupBox3.Controls.Add(Me.chkDaySabado)
        Me.GroupBox3.Controls.Add(Me.chkDayViernes)
        Me.GroupBox3.Controls.Add(Me.chkDayJueves)
        Me.GroupBox3.Controls.Add(Me.chkDayMiercoles)
        Me.GroupBox3.Controls.Add(Me.chkDayMartes)
        Me.GroupBox3.Controls.Add(Me.chkDayLunes)
        Me.GroupBox3.Controls.Add(Me.nudCadaSemana)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Location = New System.Drawing.Point(176, 240)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(368, 200)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Tarea - Semanal"
        '
        'chkDayDomingo
        '
        Me.chkDayDomingo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDayDomingo.Location = New System.Drawing.Point(288, 56)
        Me.chkDayDomingo.Name = "chkDayDomingo"
        Me.chkDayDomingo.Size = New System.Drawing.Size(72, 16)
        Me.chkDayDomingo.TabIndex = 7
        Me.chkDayDomingo.Text = "Domingo"
        '
        'chkDaySabado
        '
        Me.chkDaySabado.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDaySabado.Location = New System.Drawing.Point(288, 32)
        Me.chkDaySabado.Name = "chkDaySabado"
        Me.chkDaySabado.Size = New System.Drawing.Size(64, 16)
        Me.chkDaySabado.TabIndex = 6
        Me.chkDaySabado.Text = "Sabado"
        '
        'chkDayViernes
        '
        Me.chkDayViernes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDayViernes.Location = New System.Drawing.Point(200, 128)
        Me.chkDayViernes.Name = "chkDayViernes"
        Me.chkDayViernes.Size = New System.Drawing.Size(80, 16)
        Me.chkDayViernes.TabIndex = 5
        Me.chkDayViernes.Text = "Viernes"
        '
        'chkDayJueves
        '
        Me.chkDayJueves.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDayJueves.Location = New System.Drawing.Point(200, 104)
        Me.chkDayJueves.Name = "chkDayJueves"
        Me.chkDayJueves.Size = New System.Drawing.Size(80, 16)
        Me.chkDayJueves.TabIndex = 4
        Me.chkDayJueves.Text = "Jueves"
        '
        'chkDayMiercoles
        '
        Me.chkDayMiercoles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDayMiercoles.Location = New System.Drawing.Point(200, 80)
        Me.chkDayMiercoles.Name = "chkDayMiercoles"
        Me.chkDayMiercoles.Size = New System.Drawing.Size(80, 16)
        Me.chkDayMiercoles.TabIndex = 3
        Me.chkDayMiercoles.Text = "Miercoles"
        '
        'chkDayMartes
        '
        Me.chkDayMartes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDayMartes.Location = New System.Drawing.Point(200, 56)
        Me.chkDayMartes.Name = "chkDayMartes"
        Me.chkDayMartes.Size = New System.Drawing.Size(80, 16)
        Me.chkDayMartes.TabIndex = 2
        Me.chkDayMartes.Text = "Martes"
        '
        'chkDayLunes
        '
        Me.chkDayLunes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDayLunes.Checked = True
        Me.chkDayLunes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDayLunes.Location = New System.Drawing.Point(200, 32)
        Me.chkDayLunes.Name = "chkDayLunes"
        Me.chkDayLunes.Size = New System.Drawing.Size(80, 16)
        Me.chkDayLunes.TabIndex = 1
        Me.chkDayLunes.Text = "Lunes"
        '
        'nudCadaSemana
        '
        Me.nudCadaSemana.Location = New System.Drawing.Point(56, 32)
        Me.nudCadaSemana.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCadaSemana.Name = "nudCadaSemana"
        Me.nudCadaSemana.Size = New System.Drawing.Size(40, 20)
        Me.nudCadaSemana.TabIndex = 0
        Me.nudCadaSemana.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCadaSemana.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Cada"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(104, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "semana(s)"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.cmbMesDia)
        Me.GroupBox4.Controls.Add(Me.cmbMesSemana)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox4.Controls.Add(Me.RadioButton2)
        Me.GroupBox4.Controls.Add(Me.RadioButton1)
        Me.GroupBox4.Location = New System.Drawing.Point(0, 272)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(368, 200)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Tarea -Mensual"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(248, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "del mes(es)"
        '
        'cmbMesDia
        '
        Me.cmbMesDia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMesDia.Enabled = False
        Me.cmbMesDia.Location = New System.Drawing.Point(168, 56)
        Me.cmbMesDia.Name = "cmbMesDia"
        Me.cmbMesDia.Size = New System.Drawing.Size(72, 21)
        Me.cmbMesDia.TabIndex = 4
        '
        'cmbMesSemana
        '
        Me.cmbMesSemana.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMesSemana.Enabled = False
        Me.cmbMesSemana.Location = New System.Drawing.Point(72, 56)
        Me.cmbMesSemana.Name = "cmbMesSemana"
        Me.cmbMesSemana.Size = New System.Drawing.Size(88, 21)
        Me.cmbMesSemana.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(120, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "del mes(es)"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(72, 30)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(40, 20)
        Me.NumericUpDown1.TabIndex = 1
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(16, 56)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(56, 24)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.Text = "el"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(16, 24)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(56, 24)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Dia"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown2)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(176, 64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(368, 200)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Tarea - Diaria"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(104, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 16)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "día(s)"
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(56, 24)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(40, 20)
        Me.NumericUpDown2.TabIndex = 3
        Me.NumericUpDown2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Cada"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbAnualMes)
        Me.GroupBox5.Controls.Add(Me.NumericUpDown3)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Location = New System.Drawing.Point(184, 256)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(360, 200)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Tarea - Anual"
        '
        'cmbAnualMes
        '
        Me.cmbAnualMes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnualMes.Location = New System.Drawing.Point(72, 48)
        Me.cmbAnualMes.Name = "cmbAnualMes"
        Me.cmbAnualMes.Size = New System.Drawing.Size(104, 21)
        Me.cmbAnualMes.TabIndex = 5
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Location = New System.Drawing.Point(72, 24)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.NumericUpDown3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(40, 20)
        Me.NumericUpDown3.TabIndex = 0
        Me.NumericUpDown3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown3.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Día:"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Mes:"
        '
        'frameFechaIniFechaFin
        '
        Me.frameFechaIniFechaFin.Controls.Add(Me.dpFechaIni)
        Me.frameFechaIniFechaFin.Controls.Add(Me.Label12)
        Me.frameFechaIniFechaFin.Controls.Add(Me.dpFechaFin)
        Me.frameFechaIniFechaFin.Controls.Add(Me.CheckBox1)
        Me.frameFechaIniFechaFin.Location = New System.Drawing.Point(16, 168)
        Me.frameFechaIniFechaFin.Name = "frameFechaIniFechaFin"
        Me.frameFechaIniFechaFin.Size = New System.Drawing.Size(184, 64)
        Me.frameFechaIniFechaFin.TabIndex = 8
        Me.frameFechaIniFechaFin.Visible = False
        '
        'dpFechaIni
        '
        Me.dpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dpFechaIni.Location = New System.Drawing.Point(96, 8)
        Me.dpFechaIni.Name = "dpFechaIni"
        Me.dpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dpFechaIni.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(0, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Fecha Inicio:"
        '
        'dpFechaFin
        '
        Me.dpFechaFin.Enabled = False
        Me.dpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dpFechaFin.Location = New System.Drawing.Point(96, 40)
        Me.dpFechaFin.Name = "dpFechaFin"
        Me.dpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dpFechaFin.TabIndex = 0
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(0, 40)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(112, 16)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "Fecha Fin:"
        '
        'ctrTarea
        '
        Me.Controls.Add(Me.frameFechaIniFechaFin)
        Me.Controls.Add(Me.dpHora)
        Me.Controls.Add(Me.cmbTipoTask)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Name = "ctrTarea"
        Me.Size = New System.Drawing.Size(568, 464)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.nudCadaSemana, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameFechaIniFechaFin.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
