' Stand-in for the dcimap IMAP client library: ConnectionState and ImapConnect, the connection.
' It speaks IMAP4rev1 over a TcpClient, inside an SslStream when ssl is asked for. The server
' certificate is checked against the certificates this machine trusts (Mono's trust store).
' Commands are tagged A0001, A0002, ... Every reply read in the caller's thread is raised whole
' through DATOS. Esperar reads once in a background thread and raises what came through DATOSTH.
' A literal {n} in a server line is turned into a quoted string, so each response is one line.
Imports System.IO
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Namespace dcimap

    Public Enum ConnectionState
        Closed
        Open
        Auth
    End Enum

    Public Class ImapConnect
        Implements IDisposable

        Public Event DATOS(ByVal Mensaje As String)
        Public Event DATOSTH(ByVal Mensaje As String)
        Public Event [ERROR](ByVal ex As Exception)

        Private _host As String
        Private _port As Integer
        Private _ssl As Boolean
        Private _cliente As TcpClient
        Private _stream As Stream
        Private _state As ConnectionState = ConnectionState.Closed
        Private _ntag As Integer
        Private _tag As String = ""
        ' Bytes received and not yet used are _buf(_ini) to _buf(_fin - 1).
        Private _buf(8191) As Byte
        Private _ini As Integer
        Private _fin As Integer
        ' True while the read started by Esperar has not returned.
        Private _leyendo As Boolean
        Private _cerrando As Boolean
        Private _contexto As SynchronizationContext

        ''' <summary>For tests: "host:port" that every new connection goes to instead, in plain TCP.</summary>
        Public Shared Desvio As String = ""

        Public Sub New(ByVal host As String, ByVal port As String, ByVal ssl As Boolean)
            _host = host
            _port = CInt(port)
            _ssl = ssl
            If Desvio <> "" Then
                _host = Desvio.Split(":"c)(0)
                _port = CInt(Desvio.Split(":"c)(1))
                _ssl = False
            End If
        End Sub

        Public Property State() As ConnectionState
            Get
                Return _state
            End Get
            Friend Set(ByVal value As ConnectionState)
                _state = value
            End Set
        End Property

        ''' <summary>Tag of the last command sent.</summary>
        Public ReadOnly Property TagActual() As String
            Get
                Return _tag
            End Get
        End Property

        ''' <summary>Connects and reads the greeting. Throws when either fails.</summary>
        Public Sub Open()
            _cerrando = False
            _cliente = New TcpClient(_host, _port)
            _stream = _cliente.GetStream()
            Dim saludo As String
            Try
                If _ssl Then
                    Dim s As New SslStream(_stream)
                    s.AuthenticateAsClient(_host)
                    _stream = s
                End If
                saludo = LeerLinea()
            Catch
                Cerrar()
                Throw
            End Try
            RaiseEvent DATOS(saludo & vbCrLf)
            If Not saludo.StartsWith("* OK", StringComparison.OrdinalIgnoreCase) Then
                Cerrar()
                Throw New IOException("El servidor IMAP no acepta la conexión: " & saludo)
            End If
            _state = ConnectionState.Open
        End Sub

        Public Sub Close()
            _cerrando = True
            If _state <> ConnectionState.Closed Then Escribir(NuevoTag() & " LOGOUT")
            Cerrar()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If _stream IsNot Nothing Then Close()
        End Sub

        Public Sub NOOP()
            Comando("NOOP")
        End Sub

        ''' <summary>Asks for the UID and flags of every message; the lines arrive through DATOS.</summary>
        Public Sub FetchFlags()
            Comando("FETCH 1:* (UID FLAGS)")
        End Sub

        ''' <summary>Sends the command and returns the whole reply, ending with the tagged line.</summary>
        Public Function EnviarComando(ByVal cmd As String) As String
            Return Comando(cmd)
        End Function

        ''' <summary>Sends IDLE. True when the server answers with the "+" continuation.</summary>
        Public Function EnviarIdle() As Boolean
            Return Ultima(Comando("IDLE", True)).StartsWith("+")
        End Function

        ''' <summary>
        ''' Sends DONE. When no Esperar read is pending the completion is read here and True means
        ''' it was OK; otherwise the pending read receives it.
        ''' </summary>
        Public Function SalirIdle() As Boolean
            If _leyendo Then Return Escribir("DONE")
            If Not Escribir("DONE") Then Return False
            Dim r As String
            Try
                r = Respuesta(_tag, False)
            Catch ex As Exception
                Caida(ex)
                Return False
            End Try
            RaiseEvent DATOS(r)
            Return Ultima(r).StartsWith(_tag & " OK", StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>Sends DONE only; the completion is left for whatever reads next.</summary>
        Public Function SalirIdle2() As Boolean
            Return Escribir("DONE")
        End Function

        ''' <summary>
        ''' Starts one read in a background thread. What arrives (maybe only part of a line) is
        ''' raised through DATOSTH from that thread.
        ''' </summary>
        Public Sub Esperar()
            If _leyendo Then Exit Sub
            _leyendo = True
            _contexto = SynchronizationContext.Current
            Dim t As New Thread(AddressOf LeerTH)
            t.IsBackground = True
            t.Start()
        End Sub

        Private Sub LeerTH()
            Dim texto As String
            Try
                If _ini >= _fin Then Rellenar()
                texto = Encoding.UTF8.GetString(_buf, _ini, _fin - _ini)
                _ini = _fin
            Catch ex As Exception
                _leyendo = False
                If _contexto Is Nothing Then
                    Caida(ex)
                Else
                    _contexto.Post(Sub(o) Caida(ex), Nothing)
                End If
                Return
            End Try
            _leyendo = False
            RaiseEvent DATOSTH(texto)
        End Sub

        ''' <summary>
        ''' Sends a tagged command and reads up to its tagged reply (or up to a "+" continuation).
        ''' A broken connection raises ERROR and gives "".
        ''' </summary>
        Friend Function Comando(ByVal cmd As String, Optional ByVal hastaContinuacion As Boolean = False) As String
            Dim r As String
            Try
                Dim tag As String = NuevoTag()
                Enviar(tag & " " & cmd)
                r = Respuesta(tag, hastaContinuacion)
            Catch ex As Exception
                Caida(ex)
                Return ""
            End Try
            RaiseEvent DATOS(r)
            Return r
        End Function

        Friend Shared Function Ultima(ByVal respuesta As String) As String
            Dim lineas As String() = respuesta.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Return If(lineas.Length = 0, "", lineas(lineas.Length - 1))
        End Function

        Friend Shared Function Citar(ByVal s As String) As String
            Return """" & s.Replace("\", "\\").Replace("""", "\""").Replace(vbCr, "\r").Replace(vbLf, "\n") & """"
        End Function

        Private Function NuevoTag() As String
            _ntag += 1
            _tag = "A" & _ntag.ToString("0000")
            Return _tag
        End Function

        Private Sub Enviar(ByVal linea As String)
            Dim b As Byte() = Encoding.UTF8.GetBytes(linea & vbCrLf)
            _stream.Write(b, 0, b.Length)
            _stream.Flush()
        End Sub

        Private Function Escribir(ByVal linea As String) As Boolean
            Try
                Enviar(linea)
                Return True
            Catch ex As Exception
                Caida(ex)
                Return False
            End Try
        End Function

        Private Function Respuesta(ByVal tag As String, ByVal hastaContinuacion As Boolean) As String
            Dim r As New StringBuilder
            Dim l As String
            Do
                l = LeerLinea()
                r.Append(l).Append(vbCrLf)
            Loop Until l.StartsWith(tag & " ") OrElse (hastaContinuacion AndAlso l.StartsWith("+"))
            Return r.ToString()
        End Function

        Private Sub Rellenar()
            _ini = 0
            _fin = _stream.Read(_buf, 0, _buf.Length)
            If _fin <= 0 Then
                _fin = 0
                Throw New IOException("El servidor IMAP ha cerrado la conexión")
            End If
        End Sub

        Private Function LeerByte() As Byte
            If _ini >= _fin Then Rellenar()
            _ini += 1
            Return _buf(_ini - 1)
        End Function

        Private Function LeerLinea() As String
            Dim linea As New StringBuilder
            Do
                Dim b As New MemoryStream
                Dim c As Byte = LeerByte()
                While c <> 10
                    b.WriteByte(c)
                    c = LeerByte()
                End While
                Dim s As String = Encoding.UTF8.GetString(b.ToArray()).TrimEnd(ChrW(13))
                Dim m As Match = Regex.Match(s, "\{(\d+)\}$")
                If Not m.Success Then Return linea.Append(s).ToString()
                Dim literal(CInt(m.Groups(1).Value) - 1) As Byte
                For i As Integer = 0 To literal.Length - 1
                    literal(i) = LeerByte()
                Next
                linea.Append(s.Substring(0, m.Index)).Append(Citar(Encoding.UTF8.GetString(literal)))
            Loop
        End Function

        ''' <summary>The connection broke: close it and raise ERROR once, unless Close was asked for.</summary>
        Private Sub Caida(ByVal ex As Exception)
            Dim avisar As Boolean = Not _cerrando AndAlso _state <> ConnectionState.Closed
            Cerrar()
            If avisar Then RaiseEvent [ERROR](ex)
        End Sub

        Private Sub Cerrar()
            _state = ConnectionState.Closed
            Try
                If _stream IsNot Nothing Then _stream.Close()
                If _cliente IsNot Nothing Then _cliente.Close()
            Catch ex As Exception
            End Try
        End Sub

    End Class

End Namespace
