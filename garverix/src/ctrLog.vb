''' <summary>
''' Bottom pane of the main form: the live log fed by LOG.LogAPP, and the IMAP receiver of the
''' account marked TieneRecibidos (only when hosted by frmMainNew).
''' </summary>
Public Class ctrLog

    Private Const MAXLINEAS As Integer = 1000

    Private Delegate Sub AddLineaDelegate(ByVal tipoLog As LOG.clsLogsEvent.eTipoLog, ByVal texto As String)

    Public Sub New()
        InitializeComponent()
        AddHandler LOG.log.LogAPP, AddressOf NuevoLog
        AddHandler Eventos.evento.EventReceived, AddressOf NuevoEvento
    End Sub

    Private Sub ctrLog_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        RemoveHandler LOG.log.LogAPP, AddressOf NuevoLog
        RemoveHandler Eventos.evento.EventReceived, AddressOf NuevoEvento
    End Sub

    ''' <summary>
    ''' LogAPP can be raised from worker threads (sending runs on a thread), so the line is added
    ''' on the UI thread.
    ''' </summary>
    Private Sub NuevoLog(ByVal tipoLog As LOG.clsLogsEvent.eTipoLog, ByVal texto As String)
        Try
            If IsHandleCreated AndAlso InvokeRequired Then
                BeginInvoke(New AddLineaDelegate(AddressOf AddLinea), New Object() {tipoLog, texto})
            Else
                AddLinea(tipoLog, texto)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AddLinea(ByVal tipoLog As LOG.clsLogsEvent.eTipoLog, ByVal texto As String)
        Dim strTipo As String = ""
        Select Case tipoLog
            Case LOG.clsLogsEvent.eTipoLog._Info : strTipo = "INFO"
            Case LOG.clsLogsEvent.eTipoLog._Warning : strTipo = "WARNING"
            Case LOG.clsLogsEvent.eTipoLog._Error : strTipo = "ERROR"
            Case LOG.clsLogsEvent.eTipoLog._DEBUG : strTipo = "DEBUG"
        End Select

        lstLog.BeginUpdate()
        While lstLog.Items.Count >= MAXLINEAS
            lstLog.Items.RemoveAt(0)
        End While
        lstLog.Items.Add("[" & Format(Now, "HH:mm:ss") & "] [" & strTipo & "] " & texto)
        lstLog.TopIndex = lstLog.Items.Count - 1
        lstLog.EndUpdate()
    End Sub

    ''' <summary>
    ''' The receiver only runs in the main window. The account is loaded at once so that
    ''' CurrentCuenta is known when the inbox loads; the login waits for the timer so the window
    ''' shows first.
    ''' </summary>
    Private Sub ctrLog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If TypeOf Me.ParentForm Is frmMainNew Then
            CargarCuentaImap()
        End If
    End Sub

    Private Sub CargarCuentaImap()
        Dim cta As Cuenta = (New Cuentas).CuentaImap
        If cta Is Nothing Then Exit Sub
        CtrRecepcionIMAP1.CargarCuenta(cta)
        tmConectar.Enabled = True
    End Sub

    Private Sub tmConectar_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmConectar.Tick
        tmConectar.Enabled = False
        ' A failed first login is retried by the receiver's own 10-second timer, as after a drop.
        If Not CtrRecepcionIMAP1.Conectar() Then
            CtrRecepcionIMAP1.Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The receiver reports the unread count; the rest of the program listens for it as
    ''' NuevoMensajeImap.
    ''' </summary>
    Private Sub CtrRecepcionIMAP1_NuevosMensajes(ByVal num As Long) Handles CtrRecepcionIMAP1.NuevosMensajes
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.NuevoMensajeImap, CStr(num))
    End Sub

    ''' <summary>
    ''' frmConfigRecepcionMensajes logs CambioImap when reception is switched on and no account
    ''' was receiving yet; a change of account asks for a restart instead.
    ''' </summary>
    Private Sub NuevoEvento(ByVal e As Eventos.clsEvent.eModoEvent, ByVal texto As String)
        If e = Eventos.clsEvent.eModoEvent.CambioImap AndAlso CtrRecepcionIMAP1.CurrentCuenta Is Nothing _
           AndAlso TypeOf Me.ParentForm Is frmMainNew Then
            CargarCuentaImap()
        End If
    End Sub
End Class
