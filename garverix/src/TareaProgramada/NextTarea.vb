' Works out, for one stored schedule record, whether another run is due and when. A caller sets
' codigo, calls CalcularProximaTarea or CalcularProximaTarea2, then reads HayTarea,
' FechaProximaTarea and UltimaTarea, which only those two methods write. Both load the record
' through TareaProgramada and branch on periodicidad 0 to 4 (once, daily, weekly, monthly,
' yearly). They build candidate moments by formatting dates to day-first strings and parsing them
' back with CDate, and accept a candidate only while it is before fechafin. CalcularProximaTarea
' measures from one minute before now at the stored hora, CalcularProximaTarea2 from the minute
' before today's midnight, and DayWeekOfMonth serves the monthly weekday case.
Namespace TareaProgramada
Public Class NextTarea
  ''' <summary>
  ''' Key of the schedule record; each Calcular call builds a new TareaProgramada from it, so set it
  ''' before calculating.
  ''' </summary>
  Private vCodigo As Long
  ''' <summary>
  ''' Stays False until a Calcular method runs, and is False whenever the record is missing or the
  ''' chosen candidate is not before fechafin.
  ''' </summary>
  Private vHayTarea As Boolean
  Private vFechaProximaTarea As Date
  ''' <summary>
  ''' Filled from ultimatarea, or 01/01/1900 when that value cannot be converted to a date.
  ''' </summary>
  Private vUltimaTarea As Date
  Public Property codigo() As Long
    Get
      Return vCodigo
    End Get
    Set(ByVal Value As Long)
      vCodigo = Value
    End Set
  End Property
  ReadOnly Property UltimaTarea() As Date
    Get
      Return vUltimaTarea
    End Get
  End Property
  ReadOnly Property HayTarea() As Boolean
    Get
      Return vHayTarea
    End Get
  End Property
  ReadOnly Property FechaProximaTarea() As Date
    Get
      Return vFechaProximaTarea
    End Get
  End Property
  ''' <summary>
  ''' Returns the date in month mes of year anyo that falls on weekday numDia (1 = Monday to 7 =
  ''' Sunday): numSemana 1 to 4 picks the first to fourth such weekday, 5 the last one. The day
  ''' strings go through CDate in the current culture, which must read them day first.
  ''' </summary>
  Private Function DayWeekOfMonth(ByVal mes As Integer, ByVal anyo As Integer, ByVal numSemana As Integer, ByVal numDia As Integer) As Date
    Dim cResultado As Date

    Dim vDia As Integer
    Dim diaSemanaIni As Integer
    diaSemanaIni = (Weekday(CDate("01/" & mes & "/" & anyo), FirstDayOfWeek.Monday))
    ' Day number of the first numDia in the month. Example: the month starts on a Wednesday (3)
    ' and numDia is Monday (1), so the else branch gives 7 - 3 + 1 + 1 = 6; for Friday (5) the
    ' first branch gives 5 - 3 + 1 = 3.
    If diaSemanaIni <= numDia Then
      vDia = numDia - diaSemanaIni + 1
    Else
      vDia = 7 - diaSemanaIni + numDia + 1
    End If

    Select Case numSemana
      Case 1, 2, 3, 4
        vDia = vDia + (7 * (numSemana - 1))
      Case 5
        Dim dUltimoMes As Date
        ' Last day of the month, taken as the day before the first of the next month.
        dUltimoMes = DateAdd("d", -1, CDate("01/" & IIf(mes = 12, 1, mes + 1) & "/" & anyo))
        Dim ultimoDia As Integer
        ultimoDia = dUltimoMes.Day

' Adds at least one week, then keeps adding while another week still fits. In a 31-day month whose
' first Monday is day 6 this yields 13, 20, then 27, and 34 no longer fits, so 27 is the last
' Monday. A numSemana outside 1 to 5 keeps the first occurrence.
Dobles:
        vDia = vDia + 7
        If vDia + 7 <= ultimoDia Then GoTo Dobles
    End Select
    cResultado = CDate(vDia & "/" & mes & "/" & anyo)
    Return cResultado
  End Function
  ''' <summary>
  ''' Measures against one minute before now, so a run due in the current minute still counts as
  ''' upcoming. Weekly and yearly candidates can land on today at a time already gone; the block
  ''' after the Select moves those on.
  ''' </summary>
  Public Function CalcularProximaTarea()
    Dim uTareaHasta As Date
    Dim iFechaIni As Date

    Dim TP As New TareaProgramada(vCodigo)
    ' With no record, or with the TareaProgramada flag false, HayTarea is cleared and the other
    ' fields keep their previous values.
    If TP.DR Is Nothing Then vHayTarea = False : Exit Function
    If Not TP.DR("TareaProgramada") Then
      vHayTarea = False
    Else
      Try
        ' A value CDate cannot convert, such as a database null, makes UltimaTarea fall back to
        ' 01/01/1900.
        vUltimaTarea = CDate(TP.DR("ultimatarea"))
      Catch ex As Exception
        vUltimaTarea = CDate("01/01/1900")
      End Try

      ' Date part of the reference moment; the weekly, monthly and yearly branches replace it with
      ' fechaini when that starts later, making it the earliest day a run may fall on.
      iFechaIni = CDate(Format(DateAdd("n", -1, Now), "dd/MM/yyyy"))

      Select Case TP.DR("periodicidad")
        Case 0 '=UNA VEZ=
          ' A single run at fechaini and hora, valid only if that moment is not yet past and
          ' fechaini is not before today.
          vFechaProximaTarea = Format(TP.DR("FechaIni"), "dd/MM/yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm")
          vHayTarea = (vFechaProximaTarea > DateAdd("n", -1, Now)) And TP.DR("fechaini") >= CDate(Format(DateAdd("n", -1, Now), "dd/MM/yyyy"))
        Case 1 '=DIARIAMENTE=

          vHayTarea = DateAdd("n", -1, Now) < TP.DR("fechafin")
          If vHayTarea Then

            ' Candidate is today at hora, or fechaini at hora when the schedule starts later; if
            ' it has passed, cada days are added once. Example: now 10:00, hora 09:00, cada 2
            ' gives the day after tomorrow at 09:00.
            uTareaHasta = Format(DateAdd("n", -1, Now), "dd/MM/yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm")

            If TP.DR("fechaini") > CDate(Format(DateAdd("n", -1, Now), "dd/MM/yyyy")) Then

              uTareaHasta = Format(CDate(TP.DR("fechaini")), "dd/MM/yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm")
            End If

            If DateAdd("n", -1, Now) >= uTareaHasta Then
              uTareaHasta = DateAdd("d", TP.DR("cada"), uTareaHasta)
              vHayTarea = uTareaHasta < TP.DR("fechafin")

              vFechaProximaTarea = uTareaHasta
            Else
              vFechaProximaTarea = uTareaHasta
              vHayTarea = uTareaHasta < TP.DR("fechafin")
            End If
          End If

        Case 2 '=SEMANALMENTE=

          vHayTarea = DateAdd("n", -1, Now) < TP.DR("fechafin")

          If vHayTarea Then

            uTareaHasta = Format(DateAdd("n", -1, Now), "dd/MM/yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm")
            ' A later fechaini replaces both the candidate and iFechaIni, so the walk below cannot
            ' pick a day before the schedule starts.
            If TP.DR("fechaini") > CDate(Format(DateAdd("n", -1, Now), "dd/MM/yyyy")) Then

              uTareaHasta = Format(TP.DR("fechaini"), "dd/MM/yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm")
              iFechaIni = Format(TP.DR("fechaini"), "dd/MM/yyyy")
            End If
            ' Moves the candidate back to the Monday of its week (Weekday with Monday = 1, minus
            ' one), from where the loop at A walks forward.
            uTareaHasta = DateAdd("d", -1 * (Weekday(uTareaHasta, FirstDayOfWeek.Monday) - 1), uTareaHasta)
' Walks one day at a time until a day on or after iFechaIni whose bit is set in DiasSemana, or
' until fechafin is reached. Bit 2^(weekday - 1) maps Monday to 1, Tuesday to 2, up to Sunday at
' 64, so DiasSemana 5 selects Monday and Wednesday; with no bit set the walk ends only at
' fechafin.
A:
            vHayTarea = uTareaHasta < TP.DR("fechafin")
            If vHayTarea Then
              If Format(uTareaHasta, "dd/MM/yyyy") >= iFechaIni Then
                'comprobamos su si es uno de los días
                If (TP.DR("DiasSemana") And 2 ^ (Weekday(uTareaHasta, FirstDayOfWeek.Monday) - 1)) > 0 Then
                  vFechaProximaTarea = uTareaHasta
                  vHayTarea = uTareaHasta < TP.DR("fechafin")
                Else
                  uTareaHasta = DateAdd("d", 1, uTareaHasta)
                  vHayTarea = uTareaHasta < TP.DR("fechafin")
                  If vHayTarea Then GoTo A
                End If
              Else
                uTareaHasta = DateAdd("d", 1, uTareaHasta)
                vHayTarea = uTareaHasta < TP.DR("fechafin")
                If vHayTarea Then GoTo A
              End If
            End If
          End If

        Case 3 '=MENSUALMENTE

          vHayTarea = DateAdd("n", -1, Now) < TP.DR("fechafin")

          If vHayTarea Then

            ' MensualEsDia selects a fixed day of the month from mensualdiames; otherwise the
            ' weekday given by MensualNumSemana and MensualDiaSemana is used.
            If TP.DR("MensualEsDia") Then
              '¿cuándo es el día de hoy o siguiente (antes de la hora) que
              '- si es posterior a la fecha de inicio
              uTareaHasta = Format(DateAdd("n", -1, Now), "dd/MM/yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm")
              If TP.DR("fechaini") > CDate(Format(DateAdd("n", -1, Now), "dd/MM/yyyy")) Then

                uTareaHasta = Format(TP.DR("fechaini"), "dd/MM/yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm")
                iFechaIni = Format(TP.DR("fechaini"), "dd/MM/yyyy")
              End If


              ' Wanted day later than the candidate's day: that day of iFechaIni's month, capped
              ' at the month length so 31 becomes 30 in April. Same day: the candidate unless its
              ' hora has passed. Earlier: the same day next month.
              If TP.DR("mensualdiames") > uTareaHasta.Day Then
                uTareaHasta = CDate(Math.Min(TP.DR("mensualdiames"), Date.DaysInMonth(Year(iFechaIni), Month(iFechaIni))) & "/" & Format(iFechaIni, "MM/yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm"))
                vFechaProximaTarea = uTareaHasta
                vHayTarea = uTareaHasta < TP.DR("fechafin")
              ElseIf TP.DR("mensualdiames") = uTareaHasta.Day Then

                If uTareaHasta < DateAdd("n", -1, Now) Then


                  'Se ha perdido la de hoy. Se va al mes siguiente
                  uTareaHasta = CDate(TP.DR("mensualdiames") & "/" & Format(iFechaIni, "MM/yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm"))
                  ' DateAdd with "m" keeps the day where it exists and otherwise uses the last day
                  ' of the next month, so 31 January becomes the end of February.
                  uTareaHasta = DateAdd("m", 1, uTareaHasta)
                  vFechaProximaTarea = uTareaHasta
                  vHayTarea = uTareaHasta < TP.DR("fechafin")
                Else
                  vFechaProximaTarea = uTareaHasta
                  vHayTarea = uTareaHasta < TP.DR("fechafin")
                End If
              Else
                uTareaHasta = CDate(TP.DR("mensualdiames") & "/" & Format(iFechaIni, "MM/yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm"))
                uTareaHasta = DateAdd("m", 1, uTareaHasta)
                vFechaProximaTarea = uTareaHasta
                vHayTarea = uTareaHasta < TP.DR("fechafin")
              End If

            Else

              ' Weekday of the current month at hora; if it lies more than a minute in the past,
              ' next month's is taken instead.
              uTareaHasta = CDate(CStr(DayWeekOfMonth(Month(Now), Year(Now), TP.DR("MensualNumSemana"), TP.DR("MensualDiaSemana"))) & Chr(32) & Format(TP.DR("hora"), "HH:mm"))

              If DateAdd("n", 1, uTareaHasta) < Now Then
                uTareaHasta = CDate(CStr(DayWeekOfMonth(Month(DateAdd("m", 1, Now)), Year(DateAdd("m", 1, Now)), TP.DR("MensualNumSemana"), TP.DR("MensualDiaSemana"))) & Chr(32) & Format(TP.DR("hora"), "HH:mm"))


              End If
              ' When the schedule starts later, months after the current one are tried in turn,
              ' dif counting months from now, until the candidate is on or after fechaini.
              If TP.DR("fechaini") > uTareaHasta Then
                Dim dif As Long
                dif = 1
                Do While TP.DR("fechaini") > uTareaHasta
                  uTareaHasta = CDate(CStr(DayWeekOfMonth(Month(DateAdd("m", dif, Now)), Year(DateAdd("m", dif, Now)), TP.DR("MensualNumSemana"), TP.DR("MensualDiaSemana"))) & Chr(32) & Format(TP.DR("hora"), "HH:mm"))

                  dif = dif + 1
                Loop
              End If
              vFechaProximaTarea = uTareaHasta
              vHayTarea = uTareaHasta < TP.DR("fechafin")
            End If
          End If
        Case 4  '=ANUALMENTE=

          ' Unlike the other repeating cases, no fechafin check precedes the yearly candidate;
          ' HayTarea comes only from the final comparison in each branch.
          uTareaHasta = Format(DateAdd("n", -1, Now), "dd/MM/yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm")
          If TP.DR("fechaini") > CDate(Format(DateAdd("n", -1, Now), "dd/MM/yyyy")) Then

            uTareaHasta = Format(TP.DR("fechaini"), "dd/MM/yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm")
            iFechaIni = Format(TP.DR("fechaini"), "dd/MM/yyyy")
          End If
          Dim diaAnual As Integer = Math.Min(TP.DR("anualdia"), Date.DaysInMonth(Year(iFechaIni), TP.DR("anualmes"))) ' 29/02 falls on 28/02 in other years
          ' An anniversary after the candidate is used directly; one equal to it is today, and the
          ' block after the Select moves it a year on once hora has passed.
          If CDate(diaAnual & "/" & TP.DR("anualmes") & "/" & Format(iFechaIni, "yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm")) > uTareaHasta Then

            uTareaHasta = CDate(diaAnual & "/" & TP.DR("anualmes") & "/" & Format(iFechaIni, "yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm"))
            vFechaProximaTarea = uTareaHasta
            vHayTarea = uTareaHasta < TP.DR("fechafin")
          ElseIf CDate(diaAnual & "/" & TP.DR("anualmes") & "/" & Format(iFechaIni, "yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm")) = uTareaHasta Then
            If uTareaHasta < CDate(iFechaIni & chr(32) & format(TP.DR("hora"),"HH:mm")) Then
              'Se ha perdido la de hoy. Va al año siguiente
              uTareaHasta = CDate(diaAnual & "/" & TP.DR("anualmes") & "/" & Format(iFechaIni, "yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm"))
              uTareaHasta = DateAdd("yyyy", 1, uTareaHasta)
              vFechaProximaTarea = uTareaHasta
              vHayTarea = uTareaHasta < TP.DR("fechafin")
            Else
              vFechaProximaTarea = uTareaHasta
              vHayTarea = uTareaHasta < TP.DR("fechafin")
            End If
          Else
            ' This year's anniversary already went by, so it is built in the current year, with
            ' the day capped to that year's month length, and moved one year ahead.
            uTareaHasta = CDate(Math.Min(TP.DR("anualdia"), Date.DaysInMonth(Year(DateAdd("n", -1, Now)), TP.DR("anualmes"))) & "/" & TP.DR("anualmes") & "/" & Format(DateAdd("n", -1, Now), "yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm"))
            uTareaHasta = DateAdd("yyyy", 1, uTareaHasta)
            vFechaProximaTarea = uTareaHasta
            vHayTarea = (uTareaHasta < TP.DR("fechafin"))

          End If

      End Select


      ' Catch-up for results that fall on today with hora already gone: yearly moves a year on,
      ' weekly resumes the day walk from tomorrow under the same DiasSemana and iFechaIni rules as
      ' at A. Daily and monthly results are left as their branches already skip a past time.
      If vHayTarea Then
        If Format(DateAdd("n", -1, Now), "yyyyMMdd") = Format(vFechaProximaTarea, "yyyyMMdd") Then
          If Format(DateAdd("n", -1, Now), "dd/MM/yyyy HH:mm") >= vFechaProximaTarea Then
            'Se ha perdido la tarea
            Select Case TP.DR("periodicidad")
              Case 4
                vFechaProximaTarea = DateAdd("yyyy", 1, vFechaProximaTarea)
              Case 2
                'Tarea semanal: vamos al día siguiente
                uTareaHasta = DateAdd("d", 1, vFechaProximaTarea)
B:
                vHayTarea = uTareaHasta < TP.DR("fechafin")
                If vHayTarea Then
                  If Format(uTareaHasta, "dd/MM/yyyy") >= iFechaIni Then
                    'comprobamos su si es uno de los días
                    If (TP.DR("DiasSemana") And 2 ^ (Weekday(uTareaHasta, FirstDayOfWeek.Monday) - 1)) > 0 Then
                      vFechaProximaTarea = uTareaHasta
                      vHayTarea = uTareaHasta < TP.DR("fechafin")
                    Else
                      uTareaHasta = DateAdd("d", 1, uTareaHasta)
                      vHayTarea = uTareaHasta < TP.DR("fechafin")
                      If vHayTarea Then GoTo B
                    End If
                  Else
                    uTareaHasta = DateAdd("d", 1, uTareaHasta)
                    vHayTarea = uTareaHasta < TP.DR("fechafin")
                    If vHayTarea Then GoTo B
                  End If
                End If
            End Select
          End If
        End If
      End If

    End If

  End Function
  ''' <summary>
  ''' Same schedule rules as CalcularProximaTarea, worked at day level: the reference moment is
  ''' 23:59 of yesterday, candidates are built at 00:00, and hora is attached at the end. It does
  ''' not read the TareaProgramada flag, so any existing record is evaluated.
  ''' </summary>
  Public Function CalcularProximaTarea2()
    Dim uTareaHasta As Date
    Dim iFechaIni As Date

    Dim TP As New TareaProgramada(vCodigo)
    If TP.DR Is Nothing Then vHayTarea = False : Exit Function

    Try
      vUltimaTarea = CDate(TP.DR("ultimatarea"))
    Catch ex As Exception
      vUltimaTarea = CDate("01/01/1900")
    End Try

    ' iFechaIni starts as yesterday's date, so a weekly walk may pick yesterday before the
    ' catch-up step moves it on.
    iFechaIni = CDate(Format(DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), "dd/MM/yyyy"))


    Select Case TP.DR("periodicidad")
      Case 0 '=UNA VEZ=
        vFechaProximaTarea = Format(TP.DR("FechaIni"), "dd/MM/yyyy") & " 00:00"
        vHayTarea = (vFechaProximaTarea > DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00"))) And TP.DR("fechaini") >= CDate(Format(DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), "dd/MM/yyyy"))
      Case 1 '=DIARIAMENTE
        vHayTarea = DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")) < TP.DR("fechafin")
        If vHayTarea Then

          uTareaHasta = Format(DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), "dd/MM/yyyy") & " 00:00"

          If TP.DR("fechaini") > CDate(Format(DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), "dd/MM/yyyy")) Then

            uTareaHasta = Format(TP.DR("fechaini"), "dd/MM/yyyy") & " 00:00"
          End If

          ' A candidate of yesterday 00:00 is before the reference moment, so cada days are added:
          ' cada 1 gives today, cada 3 two days after today. A later fechaini is used as it
          ' stands.
          If DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")) >= uTareaHasta Then
            uTareaHasta = DateAdd("d", TP.DR("cada"), uTareaHasta)
            vHayTarea = uTareaHasta < TP.DR("fechafin")

            vFechaProximaTarea = uTareaHasta
          Else
            vFechaProximaTarea = uTareaHasta
            vHayTarea = uTareaHasta < TP.DR("fechafin")
          End If
        End If
      Case 2 '=SEMANALMENTE
        vHayTarea = DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")) < TP.DR("fechafin")

        If vHayTarea Then

          uTareaHasta = Format(DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), "dd/MM/yyyy") & " 00:00"
          If TP.DR("fechaini") > CDate(Format(DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), "dd/MM/yyyy")) Then

            uTareaHasta = Format(TP.DR("fechaini"), "dd/MM/yyyy") & " 00:00"
            iFechaIni = Format(TP.DR("fechaini"), "dd/MM/yyyy")
          End If
          uTareaHasta = DateAdd("d", -1 * (Weekday(uTareaHasta, FirstDayOfWeek.Monday) - 1), uTareaHasta)
A:
          vHayTarea = uTareaHasta < TP.DR("fechafin")
          If vHayTarea Then
            If Format(uTareaHasta, "dd/MM/yyyy") >= iFechaIni Then
              'comprobamos su si es uno de los días
              If (TP.DR("DiasSemana") And 2 ^ (Weekday(uTareaHasta, FirstDayOfWeek.Monday) - 1)) > 0 Then

                vFechaProximaTarea = uTareaHasta
                vHayTarea = uTareaHasta < TP.DR("fechafin")
              Else
                uTareaHasta = DateAdd("d", 1, uTareaHasta)
                vHayTarea = uTareaHasta < TP.DR("fechafin")
                If vHayTarea Then GoTo A
              End If
            Else
              uTareaHasta = DateAdd("d", 1, uTareaHasta)
              vHayTarea = uTareaHasta < TP.DR("fechafin")
              If vHayTarea Then GoTo A
            End If
          End If
        End If
      Case 3 '=MENSUALMENTE=
        vHayTarea = DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")) < TP.DR("fechafin")
        If vHayTarea Then

          If TP.DR("MensualEsDia") Then

            uTareaHasta = Format(DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), "dd/MM/yyyy") & " 00:00"
            If TP.DR("fechaini") > CDate(Format(DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), "dd/MM/yyyy")) Then

              uTareaHasta = Format(TP.DR("fechaini"), "dd/MM/yyyy") & " 00:00"
              iFechaIni = Format(TP.DR("fechaini"), "dd/MM/yyyy")
            End If


            ' The day compared is yesterday's; when mensualdiames equals it, yesterday 00:00 is
            ' already past, so the run moves to the same day next month.
            If TP.DR("mensualdiames") > uTareaHasta.Day Then
              uTareaHasta = CDate(Math.Min(TP.DR("mensualdiames"), Date.DaysInMonth(Year(iFechaIni), Month(iFechaIni))) & "/" & Format(iFechaIni, "MM/yyyy") & Chr(32) & "00:00")
              vFechaProximaTarea = uTareaHasta
              vHayTarea = uTareaHasta < TP.DR("fechafin")
            ElseIf TP.DR("mensualdiames") = uTareaHasta.Day Then
              If uTareaHasta < DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")) Then

                'Se ha perdido la de hoy. Se va al mes siguiente
                uTareaHasta = CDate(TP.DR("mensualdiames") & "/" & Format(iFechaIni, "MM/yyyy") & Chr(32) & "00:00")
                uTareaHasta = DateAdd("m", 1, uTareaHasta)
                vFechaProximaTarea = uTareaHasta
                vHayTarea = uTareaHasta < TP.DR("fechafin")
              Else
                vFechaProximaTarea = uTareaHasta
                vHayTarea = uTareaHasta < TP.DR("fechafin")
              End If
            Else
              uTareaHasta = CDate(TP.DR("mensualdiames") & "/" & Format(iFechaIni, "MM/yyyy") & Chr(32) & "00:00")
              uTareaHasta = DateAdd("m", 1, uTareaHasta)
              vFechaProximaTarea = uTareaHasta
              vHayTarea = uTareaHasta < TP.DR("fechafin")
            End If

          Else
            uTareaHasta = CDate(CStr(DayWeekOfMonth(Month(CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), Year(CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), TP.DR("MensualNumSemana"), TP.DR("MensualDiaSemana"))) & " 00:00")


            ' Next month's weekday replaces this month's only when this month's lies before
            ' today's midnight; one falling today is kept.
            If (DateAdd("n", 1, uTareaHasta) < CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")) Then
              uTareaHasta = CStr(DayWeekOfMonth(Month(DateAdd("m", 1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00"))), Year(DateAdd("m", 1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00"))), TP.DR("MensualNumSemana"), TP.DR("MensualDiaSemana"))) & " 00:00"


            End If

            If TP.DR("fechaini") > uTareaHasta Then
              Dim dif As Long
              dif = 1


              Do While TP.DR("fechaini") > uTareaHasta
                uTareaHasta = CStr(DayWeekOfMonth(Month(DateAdd("m", dif, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00"))), Year(DateAdd("m", dif, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00"))), TP.DR("MensualNumSemana"), TP.DR("MensualDiaSemana"))) & " 00:00"

                dif = dif + 1

              Loop
            End If
            vFechaProximaTarea = uTareaHasta
            vHayTarea = uTareaHasta < TP.DR("fechafin")
          End If
        End If
      Case 4  '=ANUALMENTE=

        uTareaHasta = Format(DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), "dd/MM/yyyy") & " 00:00"

        If TP.DR("fechaini") > CDate(Format(DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), "dd/MM/yyyy")) Then

          uTareaHasta = Format(TP.DR("fechaini"), "dd/MM/yyyy") & " 00:00"
          iFechaIni = Format(TP.DR("fechaini"), "dd/MM/yyyy")
        End If
        ' The anniversary is built in the year of iFechaIni at 00:00. When it equals the candidate
        ' and that is yesterday, the catch-up step after the Select moves it a year on.
        If CDate(TP.DR("anualdia") & "/" & TP.DR("anualmes") & "/" & Format(iFechaIni, "yyyy") & Chr(32) & "00:00") > uTareaHasta Then

          uTareaHasta = CDate(TP.DR("anualdia") & "/" & TP.DR("anualmes") & "/" & Format(iFechaIni, "yyyy") & Chr(32) & "00:00")
          vFechaProximaTarea = uTareaHasta
          vHayTarea = uTareaHasta < TP.DR("fechafin")
        ElseIf CDate(TP.DR("anualdia") & "/" & TP.DR("anualmes") & "/" & Format(iFechaIni, "yyyy") & Chr(32) & "00:00") = uTareaHasta Then
          If uTareaHasta < CDate(iFechaIni & " 00:00") Then
            'Se ha perdido la de hoy. Va al año siguiente
            uTareaHasta = CDate(TP.DR("anualdia") & "/" & TP.DR("anualmes") & "/" & Format(iFechaIni, "yyyy") & Chr(32) & "00:00")
            uTareaHasta = DateAdd("yyyy", 1, uTareaHasta)
            vFechaProximaTarea = uTareaHasta
            vHayTarea = uTareaHasta < TP.DR("fechafin")
          Else
            vFechaProximaTarea = uTareaHasta
            vHayTarea = uTareaHasta < TP.DR("fechafin")
          End If
        Else
          uTareaHasta = CDate(TP.DR("anualdia") & "/" & TP.DR("anualmes") & "/" & Format(DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), "yyyy") & Chr(32) & "00:00")

          uTareaHasta = DateAdd("yyyy", 1, uTareaHasta)
          vFechaProximaTarea = uTareaHasta
          vHayTarea = (uTareaHasta < TP.DR("fechafin"))
        End If
    End Select
    ' Catch-up as in the first method with yesterday 23:59 as reference: a weekly or yearly result
    ' falling on yesterday moves forward, the weekly one by resuming the day walk from the
    ' following day.
    If vHayTarea Then
      If Format(DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), "yyyyMMdd") = Format(vFechaProximaTarea, "yyyyMMdd") Then


        If Format(DateAdd("n", -1, CDate(Format(Now(), "dd/MM/yyyy") & " 00:00")), "dd/MM/yyyy HH:mm") >= vFechaProximaTarea Then
          'Se ha perdido la tarea
          Select Case TP.DR("periodicidad")
            Case 4
              vFechaProximaTarea = DateAdd("yyyy", 1, vFechaProximaTarea)
            Case 2
              'Tarea semanal: vamos al día siguiente
              uTareaHasta = DateAdd("d", 1, vFechaProximaTarea)
B:
              vHayTarea = uTareaHasta < TP.DR("fechafin")
              If vHayTarea Then
                If Format(uTareaHasta, "dd/MM/yyyy") >= iFechaIni Then
                  'comprobamos su si es uno de los días
                  If (TP.DR("DiasSemana") And 2 ^ (Weekday(uTareaHasta, FirstDayOfWeek.Monday) - 1)) > 0 Then
                    vFechaProximaTarea = uTareaHasta
                    vHayTarea = uTareaHasta < TP.DR("fechafin")
                  Else
                    uTareaHasta = DateAdd("d", 1, uTareaHasta)
                    vHayTarea = uTareaHasta < TP.DR("fechafin")
                    If vHayTarea Then GoTo B
                  End If
                Else
                  uTareaHasta = DateAdd("d", 1, uTareaHasta)
                  vHayTarea = uTareaHasta < TP.DR("fechafin")
                  If vHayTarea Then GoTo B
                End If
              End If
          End Select
        End If
      End If
    End If
    ' The stored hora becomes the time of day of the date found.
    vFechaProximaTarea = Format(vFechaProximaTarea, "dd/MM/yyyy") & Chr(32) & Format(TP.DR("hora"), "HH:mm")
  End Function

End Class
End Namespace
