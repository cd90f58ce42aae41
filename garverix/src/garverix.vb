' Keeps one Windows Forms timer per premium SMS account and, on each tick, reloads that account
' and has it receive its messages. cargar subscribes to the shared event source and builds the
' timers. Every SMSPremium event tears the set down through removeAllTimers and rebuilds it from
' the current account list. TimersCollection is the state shared by these steps. SMSTimer holds
' the account it was built for and passes it on through VamosPalLio on every Tick.
Partial Public Class ctrReceptorMensajes
    Inherits System.Windows.Forms.UserControl

    Private TimersCollection() As SMSTimer
    Private Sub ctrReceptorMensajes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ctrReceptorMensajes_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The control is pinned to 136 by 56 pixels, so any resize is undone here.
        Me.Width = 136
        Me.Height = 56
    End Sub

    Public Sub cargar()

        AddHandler Eventos.evento.EventReceived, AddressOf ReciveEvent
        'cargamos los timers de las demás cuentas

        loadCuentas()

    End Sub

    Private Sub ReciveEvent(ByVal e As Eventos.clsEvent.eModoEvent, ByVal texto As String)

        Select Case e
            Case Eventos.clsEvent.eModoEvent.SMSPremium
                'cargamos los timers de las demás cuentas
                loadCuentas()
        End Select

    End Sub
    Public Sub removeAllTimers()


        If TimersCollection Is Nothing Then

            Exit Sub

        End If
        If TimersCollection.Length = 0 Then
            Exit Sub
        End If
        Dim TimerItem As SMSTimer
        ' Each timer is unhooked and disposed on its own, and exceptions are swallowed so that one
        ' failing timer does not stop the rest.
        For Each TimerItem In TimersCollection
            Try
                RemoveHandler TimerItem.VamosPalLio, AddressOf LeerMensajesDeCuenta

            Catch ex As Exception

            End Try

            Try
                TimerItem.close()
            Catch ex As Exception

            End Try
        Next


    End Sub
    Private Sub loadCuentas()

        removeAllTimers()

        Dim cta As garverix.SMSPremium.CuentaSMSPremium
        Dim ctas As New garverix.SMSPremium.CuentasSMSPremium()


        ' The array is sized to the account count, so 3 accounts give indexes 0 to 2; zero
        ' accounts give an upper bound of -1, which is an empty array.
        ReDim TimersCollection(ctas.Count - 1)
        Dim index As Integer = 0
        For Each cta In ctas
            Dim timer As New garverix.SMSTimer(cta)
            ' A null Activo counts as active, and only an explicit false leaves the timer
            ' disabled. refresco is in minutes, so 5 gives 5 × 60000 = 300000 ms.
            If cta.DR("Activo") Is DBNull.Value Then

                timer.Interval = 60000 * cta.DR("refresco")

                If timer.Enabled = False Then
                    timer.Enabled = True

                End If
            ElseIf CBool(cta.DR("Activo")) = True Then

                timer.Interval = 60000 * cta.DR("refresco")

                If timer.Enabled = False Then
                    timer.Enabled = True

                End If
            Else

                timer.Interval = 60000 * cta.DR("refresco")
                timer.Enabled = False

            End If

            AddHandler timer.VamosPalLio, AddressOf LeerMensajesDeCuenta
            TimersCollection(index) = timer
            index = index + 1
        Next
    End Sub
    Private Sub LeerMensajesDeCuenta(ByVal cta As garverix.SMSPremium.CuentaSMSPremium)
        ' The account is rebuilt from its id, so messages are received with freshly loaded data
        ' instead of the object captured when the timer was created.
        cta = New garverix.SMSPremium.CuentaSMSPremium(CLng(cta.DR("idcuentaSMSPremium")))

        If Not cta Is Nothing Then
            cta.RecibirMensajes()
        End If

    End Sub
End Class
Public Class SMSTimer
    Inherits System.Windows.Forms.Timer
    Private _Id As garverix.SMSPremium.CuentaSMSPremium
    Public Sub New(ByVal cuenta As garverix.SMSPremium.CuentaSMSPremium)
        _Id = cuenta
        ' Each Tick is forwarded as VamosPalLio, carrying the account given to this constructor.
        AddHandler Me.Tick, AddressOf evento
    End Sub
    Public Event VamosPalLio(ByVal cuenta As garverix.SMSPremium.CuentaSMSPremium)
    Public Sub evento(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent VamosPalLio(Me._Id)
    End Sub


    ''' <summary>
    ''' Disposing a Forms timer also stops it, and any exception from that is swallowed.
    ''' </summary>
    Public Sub close()

        Try
            Me.Dispose(True)
        Catch ex As Exception

        End Try
    End Sub
End Class
