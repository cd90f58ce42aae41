Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports garverix

''' <summary>
''' A tiny IMAP responder on 127.0.0.1 (plain TCP) with a mailbox of SMS mails: LOGIN against one
''' password, SELECT, FETCH of UIDs and flags, UID FETCH of envelopes, NOOP, UID STORE, LOGOUT.
''' It answers IDLE with NO, so the receiver stays in command mode and leaves no background read.
''' </summary>
Public Class ServidorImap
    Implements IDisposable
    Public ReadOnly Puerto As Integer
    ''' <summary>Mails in sequence order: UID, sender number, SMS text, virtual number, flags.</summary>
    Public ReadOnly Buzon As New List(Of Object())
    Public ReadOnly Ordenes As New List(Of String)
    Private ReadOnly _clave As String
    Private ReadOnly _escucha As New TcpListener(IPAddress.Loopback, 0)
    Private ReadOnly _clientes As New List(Of TcpClient)

    Public Sub New(ByVal clave As String)
        _clave = clave
        _escucha.Start()
        Puerto = CType(_escucha.LocalEndpoint, IPEndPoint).Port
        Dim t As New Thread(AddressOf Aceptar)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Aceptar()
        Try
            Do
                Dim c As TcpClient = _escucha.AcceptTcpClient()
                SyncLock _clientes
                    _clientes.Add(c)
                End SyncLock
                Dim t As New Thread(Sub() Atender(c))
                t.IsBackground = True
                t.Start()
            Loop
        Catch ex As SocketException
        End Try
    End Sub

    Private Sub Atender(ByVal c As TcpClient)
        Try
            Dim r As New StreamReader(c.GetStream(), Encoding.ASCII)
            Dim w As New StreamWriter(c.GetStream(), Encoding.ASCII)
            w.NewLine = vbCrLf
            w.AutoFlush = True
            w.WriteLine("* OK IMAP de pruebas")
            Do
                Dim l As String = r.ReadLine()
                If l Is Nothing Then Exit Do
                SyncLock Ordenes
                    Ordenes.Add(l)
                End SyncLock
                Dim p As String() = l.Split(" "c)
                Dim ok As String = p(0) & " OK hecho"
                Select Case p(1).ToUpper() & If(p(1).ToUpper() = "UID", " " & p(2).ToUpper(), "")
                    Case "LOGIN"
                        w.WriteLine(If(l.EndsWith(" """ & _clave & """"), ok, p(0) & " NO [AUTHENTICATIONFAILED] Authentication failed."))
                    Case "SELECT"
                        w.WriteLine("* " & Buzon.Count & " EXISTS")
                        w.WriteLine(ok)
                    Case "FETCH"
                        For i As Integer = 1 To Buzon.Count
                            If p(2) = "1:*" Then w.WriteLine("* " & i & " FETCH (UID " & Buzon(i - 1)(0) & " FLAGS (" & Buzon(i - 1)(4) & "))")
                            If p(2) = CStr(i) Then w.WriteLine("* " & i & " FETCH (UID " & Buzon(i - 1)(0) & ")")
                        Next
                        w.WriteLine(ok)
                    Case "UID FETCH"
                        For i As Integer = 1 To Buzon.Count
                            Dim m As Object() = Buzon(i - 1)
                            If CLng(m(0)) >= CLng(p(3).Split(":"c)(0)) Then
                                w.WriteLine("* " & i & " FETCH (UID " & m(0) & " FLAGS (" & m(4) & ") ENVELOPE (""Tue, 15 Dec 2026 10:05:00 +0000"" ""=?UTF-8?B?" &
                                            Convert.ToBase64String(Encoding.UTF8.GetBytes(m(2))) & "?="" ((NIL NIL """ & m(1) & """ ""getsms.example"")) NIL NIL ((""" &
                                            m(3) & """ NIL ""demo"" ""getsms.example"")) NIL NIL NIL NIL))")
                            End If
                        Next
                        w.WriteLine(ok)
                    Case "NOOP", "UID STORE"
                        w.WriteLine(ok)
                    Case "LOGOUT"
                        w.WriteLine("* BYE")
                        w.WriteLine(ok)
                        Exit Do
                    Case Else
                        w.WriteLine(p(0) & " NO no disponible")
                End Select
            Loop
        Catch ex As IOException
        End Try
        c.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _escucha.Stop()
        SyncLock _clientes
            For Each c As TcpClient In _clientes
                c.Close()
            Next
        End SyncLock
    End Sub
End Class

''' <summary>
''' The reception path (ctrRecepcionIMAP over clsReceiverSMS and the dcimap stand-in) against
''' ServidorImap: every connection the program opens is sent there by ImapConnect.Desvio.
''' </summary>
<Collection("BBDD")>
Public Class ImapTests
    Implements IDisposable
    Private ReadOnly f As String = TestDb.Nueva()
    Private ReadOnly srv As New ServidorImap("demo2468")

    Public Sub New()
        dcimap.ImapConnect.Desvio = "127.0.0.1:" & srv.Puerto
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        dcimap.ImapConnect.Desvio = ""
        srv.Dispose()
        TestDb.Usar(f)
        File.Delete(f)
    End Sub

    ''' <summary>The receiving account as frmConfigRecepcionMensajes leaves it.</summary>
    Private Shared Function NuevaCuenta(ByVal clave As String) As Long
        Dim c As New Cuenta(0, Conexiones.BBDD)
        c.DR("Usuario") = "demo"
        c.DR("Clave") = New clsCrypt(clsCrypt.Providers.Rijndael).Encrypt(clave, "ENCRYPTION_KEY_PLACEHOLDER")
        c.DR("NombreDeCuenta") = "demo"
        c.DR("TipoRemitente") = 1
        c.DR("UID") = 0
        c.DR("TieneRecibidos") = 1
        Assert.False(c.update().HayError)
        Return CLng(c.DR("idCuenta"))
    End Function

    ''' <summary>
    ''' One session of the receiver, as ctrLog starts it: account, then Conectar. Meanwhile the
    ''' account row is saved elsewhere, as the balance refresh does.
    ''' </summary>
    Private Shared Function Recibir(ByVal id As Long) As Boolean
        Using r As New ctrRecepcionIMAP
            r.CargarCuenta(New Cuenta(id, Conexiones.BBDD))
            Dim saldo As New Cuenta(id, Conexiones.BBDD)
            saldo.DR("saldo") = 50
            Assert.False(saldo.update().HayError)
            Return r.Conectar()
        End Using
    End Function

    Private Shared Function Recibidos(ByVal id As Long) As DataRowCollection
        Return Conexiones.BBDD.consulta("select * from SMSRecibidos where idCuentaMelbetoSMS=" & id & " order by UID").Tables(0).Rows
    End Function

    <Fact>
    Public Sub NuevosMensajes_GuardadosConElUltimoUID_YFlagsDelServidorAplicados()
        srv.Buzon.Add({11L, "0034666777888", "Hola, ¿me das cita para mañana?", "0034910000000", "\Recent"})
        srv.Buzon.Add({12L, "0034666000111", "Segundo", "0034910000001", ""})
        Dim id As Long = NuevaCuenta("demo2468")

        Assert.True(Recibir(id))
        Dim filas = Recibidos(id)
        Assert.Equal(2, filas.Count)
        Assert.Equal({11L, "0034666777888", "Hola, ¿me das cita para mañana?", "0034910000000", 0},
                     {CLng(filas(0)("UID")), filas(0)("DE"), filas(0)("TEXTO"), filas(0)("PARA"), CInt(filas(0)("Flags"))})
        Assert.Equal(New DateTimeOffset(2026, 12, 15, 10, 5, 0, TimeSpan.Zero).LocalDateTime, CDate(filas(0)("FechaMensaje")))
        Assert.Equal("0034666000111", filas(1)("DE"))
        Assert.Equal(12L, CLng(New Cuenta(id, Conexiones.BBDD).DR("UID")))

        ' Next session: on the server the first was read and the second deleted, and a third came.
        srv.Buzon(0)(4) = "\Seen"
        srv.Buzon(1)(4) = "\Seen \Deleted"
        srv.Buzon.Add({13L, "0034666777888", "Tercero", "0034910000000", "\Recent"})
        Assert.True(Recibir(id))
        Assert.Contains(srv.Ordenes, Function(o) o.Contains(" UID FETCH 13:* "))
        filas = Recibidos(id)
        Assert.Equal({11L, 13L}, {CLng(filas(0)("UID")), CLng(filas(1)("UID"))})
        Assert.Equal({1, 0}, {CInt(filas(0)("Flags")), CInt(filas(1)("Flags"))})
        Assert.Equal(13L, CLng(New Cuenta(id, Conexiones.BBDD).DR("UID")))
    End Sub

    <Fact>
    Public Sub LoginRechazado_SeInforma()
        srv.Buzon.Add({11L, "0034666777888", "Hola", "0034910000000", ""})
        Dim id As Long = NuevaCuenta("mala")

        Assert.False(Recibir(id))
        Dim r As clsReceiverSMS.RAuth = New clsReceiverSMS().conectar("demo", "mala")
        Assert.Equal(clsReceiverSMS.EstadoAuth.NoAutentificado, r.Estado)
        Assert.Contains("Authentication failed", r.excepcion.Message)
        Assert.Empty(Recibidos(id))
        Assert.DoesNotContain(srv.Ordenes, Function(o) o.Contains("SELECT"))
    End Sub
End Class
