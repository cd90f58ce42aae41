' Watches an IMAP mailbox for new messages over port 993 with the connection's secure flag set.
' conectar must run first: it creates the connection, command and login objects, opens the
' connection, logs in, selects INBOX and, when needed, seeds _NEXTUID. New mail is detected when
' the UID of the inbox's last message is at least _NEXTUID. That check runs from a polling timer
' every TiempodeRefresco seconds or on demand through buscarMensajes, and it raises
' NuevosMensajes. The connection can also be switched into IDLE mode, with pushed lines arriving
' through DATOSTH. A connection error sets _HAYERROR, stops both timers and makes most calls
' return False until conectar runs again.
Imports dcimap
Public Class clsReceiverSMS

    Private _username As String
    Private _password As String
    ''' <summary>
    ''' 0 means the next UID is unknown, in which case conectar derives it from the last message in
    ''' the inbox.
    ''' </summary>
    Private _NEXTUID As Long = 0
    Private _MODO As Emodo = Emodo.SINCRONO

    Private WithEvents _connection As ImapConnect
    Private _authenticate As ImapAuthenticate
    Private _mailbox As ImapMailbox
    Private _command As ImapCommand

    ''' <summary>
    ''' Set by Esperar and cleared when IDLE data arrives. While it stays True, _TIMER2 keeps
    ''' re-arming itself.
    ''' </summary>
    Private _ESPERANDO As Boolean = False
    ''' <summary>
    ''' Set only by the connection's ERROR event and cleared only by conectar.
    ''' </summary>
    Private _HAYERROR As Boolean = False

    Public Event DataReceived(ByVal texto As String)
    Public Event ErrorReceived(ByVal source As String, ByVal ex As Exception)
    Public Event NuevosMensajes()

    Public Event DataReceivedIDLE(ByVal texto As String)
    Public Event Conectado()
    Public Event Desconectado()
    Public Event ChangeModo(ByVal modo As Emodo)

    ''' <summary>
    ''' Seconds. The timer interval is this value times 1000, so the default of 5 gives 5000 ms.
    ''' </summary>
    Private _TiempoRefresco As Integer = 5
    Private WithEvents _TIMER As New Timer
    Private WithEvents _TIMER2 As New Timer
    Private _STOPTIMER As Long = 0

    Public Enum Emodo
        SINCRONO
        IDLE
    End Enum
    ''' <summary>
    ''' Result of conectar. excepcion holds the exception that stopped the open or the login, and is
    ''' Nothing on success.
    ''' </summary>
    Public Structure RAuth
        Public Estado As EstadoAuth
        Public excepcion As Exception
    End Structure
    Public Enum EstadoAuth
        NoDisponible
        ImposibleConectar
        NoAutentificado
        Logado
        Deslogado
    End Enum
#Region "Propiedades"

    Public ReadOnly Property MODO() As Emodo
        Get
            Return _MODO
        End Get
    End Property

    Public ReadOnly Property TAGActual() As String
        Get
            ' Valid only after conectar has created the connection.
            Return _connection.TagActual
        End Get
    End Property

    Public Property Username() As String
        Get
            Return _username
        End Get
        Set(ByVal value As String)
            _username = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _password
        End Get
        Set(ByVal value As String)
            _password = value
        End Set
    End Property

    Public Property NEXTUID() As Long
        Get
            Return _NEXTUID
        End Get
        Set(ByVal value As Long)
            _NEXTUID = value
        End Set
    End Property

    Public Property MailBox() As ImapMailbox
        Get
            Return _mailbox
        End Get
        Set(ByVal value As ImapMailbox)
            _mailbox = value
        End Set
    End Property
#End Region

#Region "NEW"
    ''' <summary>
    ''' Every constructor leaves polling off. It starts only when BuscarNuevosMensajes is set to
    ''' True.
    ''' </summary>
    Public Sub New(ByVal username As String, ByVal passowrd As String)
        _username = username
        _password = passowrd
        _TIMER.Enabled = False
        _TIMER.Interval = _TiempoRefresco * 1000
    End Sub

    Public Sub New(ByVal username As String, ByVal passowrd As String, ByVal nextuid As Long)
        _NEXTUID = nextuid
        _username = username
        _password = passowrd
        _TIMER.Enabled = False
        _TIMER.Interval = _TiempoRefresco * 1000
    End Sub

    Public Sub New(ByVal nextuid As Long)
        _NEXTUID = nextuid
        _TIMER.Enabled = False
        _TIMER.Interval = _TiempoRefresco * 1000
    End Sub

    Public Sub New()
        _TIMER.Enabled = False
        _TIMER.Interval = _TiempoRefresco * 1000
    End Sub

#End Region

#Region "Configuracion del timer de refresco "
    Private Sub _TIMER_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _TIMER.Tick
        ' The timer is paused during the server round trip, and re-enabling it afterwards restarts
        ' the full interval.
        _TIMER.Enabled = False
        If HayCorreoNuevo() Then
            RaiseEvent NuevosMensajes()
        End If
        _TIMER.Enabled = True
    End Sub

    Public Property BuscarNuevosMensajes() As Boolean
        Set(ByVal value As Boolean)
            _TIMER.Enabled = value
        End Set
        Get
            Return _TIMER.Enabled
        End Get
    End Property

    Public Property TiempodeRefresco() As Integer
        Set(ByVal value As Integer)
            ' The value is in seconds; 10 sets 10000 ms. A Windows Forms timer rejects any
            ' interval below 1 ms, so 0 throws here.
            _TiempoRefresco = value
            _TIMER.Interval = _TiempoRefresco * 1000
        End Set
        Get
            Return _TiempoRefresco
        End Get
    End Property

    Private Sub _TIMER2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _TIMER2.Tick
        ' The timer does no work itself: it only stays armed every 300 ms until DATOSTH clears
        ' _ESPERANDO or an error stops it.
        _TIMER2.Enabled = False
        If _ESPERANDO Then
            _TIMER2.Enabled = True
        End If
    End Sub
    Public Function buscarMensajes() As Boolean
        ' The polling state is saved and restored, so a manual check neither starts nor stops the
        ' timer.
        Dim estado As Boolean = _TIMER.Enabled
        Dim nuevosCorreos As Boolean = False
        _TIMER.Enabled = False
        If HayCorreoNuevo() Then
            nuevosCorreos = True
            RaiseEvent NuevosMensajes()
        End If
        _TIMER.Enabled = estado
        Return nuevosCorreos
    End Function
#End Region

#Region "Conectar y desconectar del imap"
    Public Function GETUID(ByVal id As Integer) As Integer
        ' Converts a message sequence number into its UID.
        Return _command.FetchUID(id)
    End Function

    Public Sub desconectar()
        ' Close and Dispose are guarded separately, so Dispose still runs if Close throws, for
        ' example on a connection that was never opened.
        Try
            _connection.Close()
        Catch ex As Exception

        End Try
        Try
            _connection.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Public Function conectar() As RAuth
        ' Each call builds fresh connection objects and resets the error flag and the mode, which
        ' makes conectar the way to recover after a connection error.
        _HAYERROR = False
        _MODO = Emodo.SINCRONO
        Dim RES As RAuth
        RES.Estado = EstadoAuth.NoDisponible
        RES.excepcion = Nothing
        _connection = New ImapConnect("getsms.example", "993", True)
        _command = New ImapCommand(_connection)
        _authenticate = New ImapAuthenticate(_connection, _username, _password)

        ' The steps run in order (open, then log in, then select), and the method returns at the
        ' first failure with Estado showing which step failed.
        Try
            _connection.Open()
        Catch ex As Exception
            RES.Estado = EstadoAuth.ImposibleConectar
            RES.excepcion = ex
            Return RES
        End Try

        Try
            _authenticate.Login()
            RES.Estado = EstadoAuth.Logado
        Catch ex As Exception
            RES.Estado = EstadoAuth.NoAutentificado
            RES.excepcion = ex
            Return RES
        End Try

        _mailbox = _command.Select("INBOX")

        ' A UID given to a constructor or to NEXTUID is kept. Otherwise, if the inbox has 12
        ' messages and the 12th has UID 340, _NEXTUID becomes 341; an empty inbox gives 1.
        If _NEXTUID = 0 Then
            If _mailbox.Exist > 0 Then
                Try
                    _NEXTUID = _command.FetchUID(_mailbox.Exist) + 1
                Catch ex As Exception
                    _NEXTUID = 1
                    RaiseEvent ErrorReceived("GETLASTUID", ex)
                End Try
            Else
                _NEXTUID = 1
            End If
        End If
        Return RES

    End Function

    Public Function conectar(ByVal username As String, ByVal passowrd As String) As RAuth
        _username = username
        _password = passowrd
        Return conectar()
    End Function
#End Region

#Region "Obtener lista de correos nuevos"
    ''' <summary>
    ''' Re-selects INBOX to refresh the message count, then returns the UID of the last message. It
    ''' returns -1 when not authenticated, and 0 when the inbox is empty or the UID lookup fails. An
    ''' empty inbox also resets _NEXTUID to 0.
    ''' </summary>
    Public Function GetLastUID() As Long
        Try
            ' Before the first connection _mailbox is Nothing, so any exception from clearing it
            ' is ignored.
            _mailbox.Messages.Clear()
        Catch ex As Exception

        End Try

        If _connection.State = ConnectionState.Auth Then
            _mailbox = _command.Select("INBOX")
            _mailbox = _command.Fetch(MailBox, _NEXTUID)
            If _mailbox.Exist > 0 Then
                Try
                    Return _command.FetchUID(_mailbox.Exist)
                Catch ex As Exception
                    RaiseEvent ErrorReceived("GETLASTUID", ex)
                    Return 0
                End Try
            Else
                _NEXTUID = 0
            End If
        Else
            RaiseEvent Desconectado()
            Return -1
        End If
        Return 0
    End Function

    Public Function HayCorreoNuevo() As Boolean
        If Not _HAYERROR Then
            Dim ultimoUID As Object = GetLastUID()
            ' With _NEXTUID at 341, a last UID of 341 means new mail and 340 does not. The -1 and
            ' 0 results both count as no new mail.
            If ultimoUID > 0 AndAlso ultimoUID >= _NEXTUID Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Public Function FetchFlags() As Boolean
        If _connection.State = ConnectionState.Auth Then
            _connection.FetchFlags()
            Return True
        Else
            RaiseEvent Desconectado()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fetches the messages from _NEXTUID onward into the mailbox, where callers read them through
    ''' MailBox.Messages.
    ''' </summary>
    Public Function GetNuevosCorreos() As Boolean
        Try
            _mailbox.Messages.Clear()
        Catch ex As Exception

        End Try
        If Not _HAYERROR Then
            If _connection.State = ConnectionState.Auth Then
                _mailbox = _command.Fetch(MailBox, _NEXTUID)
                Return True
            Else
                RaiseEvent Desconectado()
                Return False
            End If
        Else
            Return False
        End If
    End Function
#End Region

#Region "Modos de trabajo"

    Public Function ModoIdle() As Boolean
        ' IDLE is sent only from synchronous mode with no error. When already in IDLE, or after an
        ' error, the method returns True without contacting the server.
        If _MODO = Emodo.SINCRONO And Not _HAYERROR Then
            Dim resultado As Boolean = _connection.EnviarIdle()
            If resultado Then
                _MODO = Emodo.IDLE
                RaiseEvent ChangeModo(Emodo.IDLE)
            End If
            Return resultado
        Else
            Return True
        End If
    End Function
    Public Sub NOOP()
        _connection.NOOP()
    End Sub

    Public Function EnviarComando(ByVal comando As String) As String
        Return _connection.EnviarComando(comando)
    End Function

    Public Function SalirIdle() As Boolean
        ' The mode goes back to SINCRONO whatever the server answers, and the answer is returned.
        If _MODO = Emodo.IDLE Then
            If Not _HAYERROR Then
                Dim resultado As Boolean = _connection.SalirIdle()
                _MODO = Emodo.SINCRONO
                RaiseEvent ChangeModo(Emodo.SINCRONO)
                Return resultado
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function
    Public Function SalirIdle2() As Boolean
        If _MODO = Emodo.IDLE Then
            If Not _HAYERROR Then
                Dim resultado As Boolean = _connection.SalirIdle2()
                _MODO = Emodo.SINCRONO
                RaiseEvent ChangeModo(Emodo.SINCRONO)
                Return resultado
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function
    Public Function Esperar() As Boolean
        ' Works only in IDLE mode. After an error the wait flag is still set, but neither the
        ' server wait nor _TIMER2 is started.
        If Not _MODO = Emodo.SINCRONO Then
            _ESPERANDO = True
            _TIMER2.Interval = 300
            If Not _HAYERROR Then
                _connection.Esperar()
                _TIMER2.Enabled = True
            End If
            Return True
        Else
            Return False
        End If
    End Function

    Public Function GetBody(ByVal msg As ImapMailboxMessage) As ImapMailboxMessage
        Return _command.FetchBodyPart(msg, 1)
    End Function
#End Region

#Region "Respuestas "
    Private Sub _connection_DATOS(ByVal Mensaje As String) Handles _connection.DATOS
        ' Every line from the server is logged with an "S: " prefix before it is forwarded.
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "S: " & Mensaje, Nothing)
        RaiseEvent DataReceived(Mensaje)
    End Sub

    Private Sub _connection_DATOSTH(ByVal Mensaje As String) Handles _connection.DATOSTH
        ' Any IDLE data, even a blank line, ends the wait, but only non-blank text is passed on.
        _ESPERANDO = False
        If Mensaje.Trim() <> "" Then
            RaiseEvent DataReceivedIDLE(Mensaje)
        End If
    End Sub

    Private Sub _connection_ERROR(ByVal ex As System.Exception) Handles _connection.ERROR
        ' Both timers are stopped before Desconectado is raised, so polling does not keep using a
        ' broken connection.
        _TIMER.Enabled = False
        _TIMER2.Enabled = False
        _HAYERROR = True
        RaiseEvent Desconectado()
    End Sub
#End Region


End Class
