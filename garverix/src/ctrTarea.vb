''' <summary>
''' A user control for editing a task's schedule. A combo chooses the recurrence kind (once, daily,
''' weekly, monthly or yearly), and each kind shows its own group box of settings; every kind except
''' once also shows a start/end date frame. The public properties read and write the schedule
''' directly from the child controls: they convert between zero-based combo indexes and the
''' one-based enums, and pack the weekday checkboxes into a bit mask. Each control handler raises
''' Change so the host can re-read the properties, and the date handlers also clamp values. The
''' properties rely on the item order that the constructor puts into the combos.
''' </summary>
Public Class ctrTarea

    ''' <summary>
    ''' Values 0 to 4 follow the item order of cmbTipoTask, so Periodicidad casts SelectedIndex
    ''' directly.
    ''' </summary>
    Public Enum tPeriodicidad
        UnaSolaVez
        diaria
        semanal
        mensual
        anual
    End Enum

    ''' <summary>
    ''' Months number from 1, one more than their index in cmbAnualMes.
    ''' </summary>
    Public Enum tMeses
        Enero = 1
        Febrero
        Marzo
        Abril
        Mayo
        Junio
        Julio
        Agosto
        Septiembre
        Octubre
        Noviembre
        Diciembre
    End Enum

    ''' <summary>
    ''' Numbered from 1, which is one more than the index of the same word in cmbMesSemana; ultimo
    ''' is 5.
    ''' </summary>
    Public Enum tNumSemana
        primer = 1
        segundo
        tercer
        cuarto
        ultimo
    End Enum

    ''' <summary>
    ''' Monday is 1 here and Sunday is 7, matching cmbMesDia's order plus one, unlike DayOfWeek
    ''' where Sunday is 0.
    ''' </summary>
    Public Enum tDiasSemana
        Lunes = 1
        Martes
        Miercoles
        Jueves
        Viernes
        Sabado
        Domingo
    End Enum

    Const ErrNoDiasSemana As String = "Debe de seleccionar al menos un día de la semana"

    ''' <summary>
    ''' Raised after any edit in the child controls, so the host can refresh from the properties.
    ''' </summary>
    Public Event Change()

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The order of the items added below defines the index-to-enum mapping used by the
        ' properties, so reordering them changes stored values.
        Dim t As ComboBox
        t = cmbTipoTask
        t.Items.Clear()
        t.Items.Add("Una vez")
        t.Items.Add("Diariamente")
        t.Items.Add("Semanalmente")
        t.Items.Add("Mesualmente")
        t.Items.Add("Anualmente")
        t.Text = t.Items.Item(0)
        t = Nothing

        t = cmbMesSemana
        t.Items.Add("primer")
        t.Items.Add("segundo")
        t.Items.Add("tercer")
        t.Items.Add("cuarto")
        t.Items.Add("ultimo")
        t.Text = t.Items.Item(0)
        t = Nothing

        t = cmbMesDia
        t.Items.Add("Lunes")
        t.Items.Add("Martes")
        t.Items.Add("Miercoles")
        t.Items.Add("Jueves")
        t.Items.Add("Viernes")
        t.Items.Add("Sabado")
        t.Items.Add("Domingo")
        t.Text = t.Items.Item(0)
        t = Nothing

        t = cmbAnualMes
        t.Items.Add("Enero")
        t.Items.Add("Febrero")
        t.Items.Add("Marzo")
        t.Items.Add("Abril")
        t.Items.Add("Mayo")
        t.Items.Add("Junio")
        t.Items.Add("Julio")
        t.Items.Add("Agosto")
        t.Items.Add("Septiembre")
        t.Items.Add("Octubre")
        t.Items.Add("Noviembre")
        t.Items.Add("Diciembre")
        ' Format yields a two-digit string such as "03", which VB coerces to a number before
        ' subtracting, so March preselects index 2, "Marzo".
        t.Text = t.Items.Item(Format(Now(), "MM") - 1)
        t = Nothing

        ' The time picker and the calendar both start at the current moment.
        Me.dpHora.Value = Now()
        mvFecha.SetDate(Now())

    End Sub

    Public Property Periodicidad() As tPeriodicidad
        Get
            ' With nothing selected, SelectedIndex is -1, which is not a named tPeriodicidad
            ' value.
            Periodicidad = Me.cmbTipoTask.SelectedIndex
        End Get
        Set(ByVal Value As tPeriodicidad)
            cmbTipoTask.SelectedIndex = Value
        End Set
    End Property

    Public Property Hora() As String
        Get
            ' Returns a 24-hour time only, for example "14:05"; the date part of the picker is
            ' ignored.
            Hora = Format(dpHora.Value, "HH:mm")
        End Get
        Set(ByVal Value As String)
            On Error Resume Next
            ' A fixed date is prefixed so the string converts to a Date and only its time counts.
            ' On Error Resume Next leaves the picker unchanged if Value cannot be parsed or is
            ' rejected.
            dpHora.Value = "01/01/2000 " & Value
        End Set
    End Property

    ''' <summary>
    ''' Only the date part is kept; the time of day is dropped.
    ''' </summary>
    Public Property p_UnaSolaVez_Fecha() As Date
        Get
            p_UnaSolaVez_Fecha = mvFecha.SelectionStart.Date
        End Get
        Set(ByVal Value As Date)
            mvFecha.SelectionStart = Value.Date
        End Set
    End Property

    Public Property p_Diaria_Cada() As Integer
        Get
            ' NumericUpDown.Value is Decimal and is narrowed to Integer here.
            p_Diaria_Cada = NumericUpDown2.Value
        End Get
        Set(ByVal Value As Integer)
            ' A value outside the control's Minimum..Maximum makes NumericUpDown throw
            ' ArgumentOutOfRangeException.
            NumericUpDown2.Value = Value
        End Set
    End Property

    Public Property p_Semanal_Cada() As Integer
        Get
            p_Semanal_Cada = nudCadaSemana.Value
        End Get
        Set(ByVal Value As Integer)
            nudCadaSemana.Value = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds a bit mask with Monday as 1 through Sunday as 64. For example, Monday, Wednesday and
    ''' Friday give 1+4+16 = 21; no boxes checked gives 0.
    ''' </summary>
    Public Property p_Semanal_Dias() As Integer
        Get
            Dim r As Integer
            r = r + IIf(chkDayLunes.Checked, 1, 0)
            r = r + IIf(chkDayMartes.Checked, 2, 0)
            r = r + IIf(chkDayMiercoles.Checked, 4, 0)
            r = r + IIf(chkDayJueves.Checked, 8, 0)
            r = r + IIf(chkDayViernes.Checked, 16, 0)
            r = r + IIf(chkDaySabado.Checked, 32, 0)
            r = r + IIf(chkDayDomingo.Checked, 64, 0)
            p_Semanal_Dias = r
        End Get
        Set(ByVal Value As Integer)
            ' Each And keeps one bit, and any non-zero result converts to True. With 21, 21 And 4
            ' = 4 checks Wednesday, while 21 And 2 = 0 clears Tuesday. Bits above 64 are ignored.
            chkDayLunes.Checked = Value And 1
            chkDayMartes.Checked = Value And 2
            chkDayMiercoles.Checked = Value And 4
            chkDayJueves.Checked = Value And 8
            chkDayViernes.Checked = Value And 16
            chkDaySabado.Checked = Value And 32
            chkDayDomingo.Checked = Value And 64
        End Set
    End Property

    Public Property p_Mensual_Es_Dia() As Boolean
        Get
            ' True means "day N of the month" (NumericUpDown1); False means the Nth weekday,
            ' chosen with cmbMesSemana and cmbMesDia.
            p_Mensual_Es_Dia = RadioButton1.Checked
        End Get
        Set(ByVal Value As Boolean)
            ' Checking either radio fires its CheckedChanged handler, which switches which inputs
            ' are enabled.
            If Value Then
                RadioButton1.Checked = True
            Else
                RadioButton2.Checked = True
            End If
        End Set
    End Property

    Public Property p_Mensual_Dia_Mes() As Integer
        Get
            p_Mensual_Dia_Mes = NumericUpDown1.Value
        End Get
        Set(ByVal Value As Integer)
            NumericUpDown1.Value = Value
        End Set
    End Property

    Public Property p_Mensual_Num_Semana() As tNumSemana
        Get
            p_Mensual_Num_Semana = cmbMesSemana.SelectedIndex + 1
        End Get
        Set(ByVal Value As tNumSemana)

            ' Value 1 selects index 0 ("primer"); a value outside 1..5 gives an out-of-range
            ' index, which the ComboBox rejects.
            cmbMesSemana.SelectedIndex = Value - 1
        End Set
    End Property
    Public Property p_Mensual_dia_Semana() As tDiasSemana
        Get
            p_Mensual_dia_Semana = cmbMesDia.SelectedIndex + 1
        End Get
        Set(ByVal Value As tDiasSemana)

            cmbMesDia.SelectedIndex = Value - 1
        End Set
    End Property

    Public Property p_Anual_Dia() As Integer
        Get
            p_Anual_Dia = NumericUpDown3.Value
        End Get
        Set(ByVal Value As Integer)
            NumericUpDown3.Value = Value
        End Set
    End Property

    Public Property p_Anual_Mes() As Integer
        Get
            ' Index 0 (Enero) is reported as 1, so the result is a month number from 1 to 12.
            p_Anual_Mes = cmbAnualMes.SelectedIndex + 1
        End Get
        Set(ByVal Value As Integer)
            cmbAnualMes.SelectedIndex = Value - 1
        End Set
    End Property

    Public Property p_Fecha_Ini() As Date
        Get
            Dim r As Date
            ' Only the date is returned; the picker's time of day is dropped.
            r = dpFechaIni.Value.Date
            p_Fecha_Ini = r
        End Get
        Set(ByVal Value As Date)
            dpFechaIni.Value = Value.Date
        End Set
    End Property


    Public Property p_Fecha_Es_Fin() As Boolean
        Get
            p_Fecha_Es_Fin = CheckBox1.Checked
        End Get
        Set(ByVal Value As Boolean)
            CheckBox1.Checked = Value
        End Set
    End Property


    ''' <summary>
    ''' "No end date" is represented by dpFechaFin.MaxDate. The getter returns that value whenever
    ''' CheckBox1 is unchecked.
    ''' </summary>
    Public Property p_Fecha_Fin() As Date
        Get
            Dim r As Date
            If CheckBox1.Checked Then
                r = dpFechaFin.Value.Date
            Else
                r = dpFechaFin.MaxDate.Date
            End If
            p_Fecha_Fin = r
        End Get
        Set(ByVal Value As Date)
            ' Dates are compared as yyyyMMdd strings so that a MaxDate carrying any time of day is
            ' still recognised as "no end date". Writing back what the getter returned therefore
            ' round-trips the checkbox state.
            If (Format(Value, "yyyyMMdd") = Format(dpFechaFin.MaxDate, "yyyyMMdd")) Then
                ' Today is placed in the disabled picker as a placeholder; assigning Value runs
                ' dpFechaFin_ValueChanged, which may clamp it.
                dpFechaFin.Value = Now()
                CheckBox1.Checked = False
            Else
                CheckBox1.Checked = True
                dpFechaFin.Value = Value.Date
            End If
        End Set
    End Property


    ''' <summary>
    ''' All five group boxes are stacked at the same spot, so whichever one is visible occupies the
    ''' area; the date-range frame sits below at top 160.
    ''' </summary>
    Private Sub ctrTarea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frameFechaIniFechaFin.Left = 16
        frameFechaIniFechaFin.Top = 160

        GroupBox1.Top = 32
        GroupBox1.Left = 12
        GroupBox2.Top = 32
        GroupBox2.Left = 12
        GroupBox3.Top = 32
        GroupBox3.Left = 12
        GroupBox4.Top = 32
        GroupBox4.Left = 12
        GroupBox5.Top = 32
        GroupBox5.Left = 12
    End Sub

    Private Sub cmbTipoTask_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoTask.SelectedIndexChanged
        ' Only recurring kinds (index above 0) get a start/end range; a one-off task uses the
        ' calendar in GroupBox1 instead.
        frameFechaIniFechaFin.Visible = cmbTipoTask.SelectedIndex > 0
        GroupBox1.Visible = False
        GroupBox2.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False

        ' The index equals the tPeriodicidad value; -1 matches no case and leaves every box
        ' hidden.
        Select Case cmbTipoTask.SelectedIndex
            Case 0
                GroupBox1.Visible = True
            Case 1
                GroupBox2.Visible = True
            Case 2
                GroupBox3.Visible = True
            Case 3
                GroupBox4.Visible = True
            Case 4
                GroupBox5.Visible = True
        End Select

        RaiseEvent Change()

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        NumericUpDown1.Enabled = True
        cmbMesDia.Enabled = False
        cmbMesSemana.Enabled = False
        RaiseEvent Change()
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        NumericUpDown1.Enabled = False
        cmbMesDia.Enabled = True
        cmbMesSemana.Enabled = True
        RaiseEvent Change()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' The end picker can be edited only while an end date is chosen; otherwise p_Fecha_Fin
        ' reports MaxDate.
        dpFechaFin.Enabled = CheckBox1.Checked
        RaiseEvent Change()
    End Sub

    ''' <summary>
    ''' Monday's box is also wired to the shared handler at the end of the class, so toggling it
    ''' raises Change from both.
    ''' </summary>
    Private Sub chkDayLunes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDayLunes.CheckedChanged
        Dim alMenosUnCheck As Boolean

        alMenosUnCheck = (chkDayLunes.Checked Or chkDayMartes.Checked Or _
                            chkDayMiercoles.Checked Or chkDayJueves.Checked _
                            Or chkDayViernes.Checked Or chkDaySabado.Checked Or chkDayDomingo.Checked)

        RaiseEvent Change()
    End Sub
    Private Sub NumericUpDown3_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown3.ValueChanged
        RaiseEvent Change()
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        RaiseEvent Change()
    End Sub

    Private Sub cmbMesSemana_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMesSemana.SelectedIndexChanged
        RaiseEvent Change()
    End Sub

    Private Sub cmbMesDia_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMesDia.SelectedIndexChanged
        RaiseEvent Change()
    End Sub

    Private Sub cmbAnualMes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAnualMes.SelectedIndexChanged
        RaiseEvent Change()
    End Sub

    Private Sub nudCadaSemana_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCadaSemana.ValueChanged
        RaiseEvent Change()
    End Sub

    Private Sub dpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dpFechaIni.ValueChanged
        ' DateDiff with "d" counts calendar-day boundaries. An end date before the start is pulled
        ' up to the start, e.g. start on the 10th and end on the 8th makes the end the 10th. That
        ' assignment runs dpFechaFin_ValueChanged, which raises Change too.
        If DateDiff("d", dpFechaIni.Value, dpFechaFin.Value) < 0 Then
            dpFechaFin.Value = dpFechaIni.Value
        End If
        RaiseEvent Change()
    End Sub

    Private Sub dpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dpFechaFin.ValueChanged
        ' An end date before the start becomes the start, or today if the start is already past.
        ' Otherwise, an end date before today becomes today. For example, with today the 5th,
        ' start the 3rd and end the 1st, the end becomes the 5th. Each assignment re-enters this
        ' handler, which then finds nothing to change.
        If DateDiff("d", dpFechaIni.Value, dpFechaFin.Value) < 0 Then
            If DateDiff("d", Now(), dpFechaIni.Value) < 0 Then
                dpFechaFin.Value = Now()
            Else
                dpFechaFin.Value = dpFechaIni.Value
            End If
        ElseIf DateDiff("d", Now(), dpFechaFin.Value) < 0 Then
            dpFechaFin.Value = Now()
        End If
        RaiseEvent Change()
    End Sub

    Private Sub mvFecha_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles mvFecha.DateChanged
        ' Past dates are sent back to today; the assignment fires DateChanged again, and the
        ' second pass leaves it as is.
        If DateDiff("d", Now(), Me.mvFecha.SelectionStart) < 0 Then
            Me.mvFecha.SelectionStart = Now()
        End If
        RaiseEvent Change()
    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged
        RaiseEvent Change()
    End Sub

    Private Sub dpHora_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dpHora.ValueChanged
        RaiseEvent Change()
    End Sub

    ''' <summary>
    ''' One handler serves all seven weekday boxes, so any toggle changes p_Semanal_Dias and
    ''' notifies the host.
    ''' </summary>
    Private Sub chkDaySabado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDayLunes.CheckedChanged, chkDayMartes.CheckedChanged, chkDayMiercoles.CheckedChanged, chkDayJueves.CheckedChanged, chkDayViernes.CheckedChanged, chkDaySabado.CheckedChanged, chkDayDomingo.CheckedChanged
        RaiseEvent Change()
    End Sub
End Class
