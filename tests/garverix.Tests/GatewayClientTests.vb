Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading
Imports System.Xml
Imports dcXMLSendNet

''' <summary>
''' XMLSendClass driven as clsSendSMS drives it, against a small HTTP listener on 127.0.0.1.
''' </summary>
Public Class GatewayClientTests
    Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding("ISO-8859-1")

    ''' <summary>
    ''' Plataforma de prueba: guarda cada cuerpo recibido y responde con responder(cuerpo, n), n = 1, 2, ...
    ''' </summary>
    Private Class Plataforma
        Implements IDisposable
        Public ReadOnly Url As String
        Public ReadOnly Cuerpos As New List(Of String)
        Public ReadOnly TiposContenido As New List(Of String)
        Private ReadOnly _http As New HttpListener

        Public Sub New(ByVal responder As Func(Of String, Integer, Tuple(Of Integer, String)))
            Url = "http://127.0.0.1:" & PuertoLibre() & "/"
            _http.Prefixes.Add(Url)
            _http.Start()
            Dim t As New Thread(
                Sub()
                    Try
                        While True
                            Dim ctx = _http.GetContext()
                            Dim cuerpo As String
                            Using r As New StreamReader(ctx.Request.InputStream, Latin1)
                                cuerpo = r.ReadToEnd()
                            End Using
                            Cuerpos.Add(cuerpo)
                            TiposContenido.Add(ctx.Request.ContentType)
                            Dim res = responder(cuerpo, Cuerpos.Count)
                            Dim bytes = Latin1.GetBytes(res.Item2)
                            ctx.Response.StatusCode = res.Item1
                            ctx.Response.ContentLength64 = bytes.Length
                            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
                            ctx.Response.Close()
                        End While
                    Catch ' listener closed
                    End Try
                End Sub)
            t.IsBackground = True
            t.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _http.Close()
        End Sub
    End Class

    Private Shared Function PuertoLibre() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim p = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    ' Configured as clsSendSMS.New does.
    Private Shared Function Cliente(ByVal url As String) As XMLSendClass
        Dim sms As New XMLSendClass
        sms.Usuario = "usuario"
        sms.Clave = "clave"
        sms.URL = url
        sms.SendParam = "xml="
        sms.EnviarTodo = True
        sms.TimeOut = 10
        Return sms
    End Function

    ' Body as posted: "xml=" & XML & CRLF, raw (not form-encoded).
    Private Shared Function Trama(ByVal cuerpo As String) As XmlDocument
        Assert.StartsWith("xml=<?xml", cuerpo)
        Assert.EndsWith(vbCrLf, cuerpo)
        Dim d As New XmlDocument
        d.LoadXml(cuerpo.Substring(4).TrimEnd())
        Return d
    End Function

    Private Shared Function Respuesta(ByVal resultado As String, ByVal comentario As String, ByVal ParamArray mensajes() As String) As Tuple(Of Integer, String)
        Dim sb As New StringBuilder("<RXEnvio><Autentificacion><Usuario>usuario</Usuario><Time>20240101120000</Time>")
        sb.Append("<Resultado>" & resultado & "</Resultado><Comentario>" & comentario & "</Comentario><Saldo>100</Saldo>")
        sb.Append("<idclient>7</idclient><Movil>0034600111222</Movil><Saldocontrol>0</Saldocontrol><Remitente>4142</Remitente>")
        sb.Append("<Version>4.2.0</Version><Emailnot>6140622E6573</Emailnot><RC>0</RC><imap>1</imap><act>1</act></Autentificacion>")
        For Each m In mensajes ' "id|resultado|comentario"
            Dim p = m.Split("|"c)
            sb.Append("<Mensaje><id>" & p(0) & "</id><Resultado>" & p(1) & "</Resultado><Comentario>" & p(2) & "</Comentario></Mensaje>")
        Next
        Return Tuple.Create(200, sb.Append("</RXEnvio>").ToString)
    End Function

    <Fact>
    Public Sub Envio_AceptaUnMensajeYRechazaOtro()
        Using srv As New Plataforma(
            Function(cuerpo, n)
                Dim d = Trama(cuerpo)
                Dim hash = BitConverter.ToString(MD5.Create().ComputeHash(Latin1.GetBytes("usuario" & d.SelectSingleNode("//Time").InnerText & "clave"))).Replace("-", "")
                If Not hash.Equals(d.SelectSingleNode("//Hash").InnerText, StringComparison.OrdinalIgnoreCase) Then Return Respuesta("0", "Hash")
                If d.SelectSingleNode("//Mensaje[Id='12b1']/Texto").InnerText <> "¿Mañana?" Then Return Respuesta("0", "Texto")
                Return Respuesta("1", "OK", "12B1|1|Enviado", "13b1|0|Mensaje No Enviado. Saldo insuficiente")
            End Function)
            Dim sms = Cliente(srv.Url)
            Dim eventos As New List(Of clsEventos.tipoEvento)
            AddHandler sms.NuevoEvento, Sub(tipo, estado, texto, ex) eventos.Add(tipo)
            sms.XMLMensajes = New XMLMensajes
            sms.XMLMensajes.Add("12b1", "600111222", "¿Mañana?", sms.Remitente, "")
            sms.XMLMensajes.Add("13b1", "600333444", "adios", sms.Remitente, "")

            Assert.True(sms.SendXML("", "", False))

            Assert.Equal("application/x-www-form-urlencoded", srv.TiposContenido(0))
            Assert.Equal("1", sms.RXAutentificacion.Resultado)
            Assert.Equal(100, CLng(sms.RXAutentificacion.Saldo))
            Assert.Equal("a@b.es", sms.RXAutentificacion.EmailNot)
            Assert.True(CBool(sms.XMLMensajes(0).Resultado))
            Assert.False(CBool(sms.XMLMensajes(1).Resultado))
            Assert.Equal("Mensaje No Enviado. Saldo insuficiente", sms.XMLMensajes(1).Comentario)
            Assert.Equal(XMLSendClass.TipoEvento.ErrorMensaje, sms.Resultado.Evento)
            Assert.False(sms.FalloInternet)
            Assert.Contains(clsEventos.tipoEvento.Autenticion, eventos)
        End Using
    End Sub

    <Fact>
    Public Sub Envio_CredencialesRechazadas()
        Using srv As New Plataforma(Function(cuerpo, n) Respuesta("0", "Usuario o contraseña incorrectos"))
            Dim sms = Cliente(srv.Url)
            sms.XMLMensajes.Add("12b1", "600111222", "hola", "", "")

            Assert.True(sms.SendXML("", "", False))

            Assert.Equal("0", sms.RXAutentificacion.Resultado)
            Assert.Equal("Usuario o contraseña incorrectos", sms.RXAutentificacion.Comentario)
            Assert.Equal(XMLSendClass.TipoEvento.ErrorCredenciales, sms.Resultado.Evento)
            Assert.False(CBool(sms.XMLMensajes(0).Resultado))
        End Using
    End Sub

    <Fact>
    Public Sub Envio_RespuestaQueNoEsXML()
        Using srv As New Plataforma(Function(cuerpo, n) Tuple.Create(200, "<html>Servicio no disponible"))
            Dim sms = Cliente(srv.Url)
            sms.XMLMensajes.Add("12b1", "600111222", "hola", "", "")

            Assert.True(sms.SendXML("", "", False))
            Assert.Equal(XMLSendClass.TipoEvento.ErrorServidor, sms.Resultado.Evento)
            Assert.False(CBool(sms.XMLMensajes(0).Resultado))
        End Using
    End Sub

    <Fact>
    Public Sub Envio_FallosDeTransporte()
        ' Nothing listening: ErrorBloqueante and FalloInternet.
        Dim sms = Cliente("http://127.0.0.1:" & PuertoLibre() & "/")
        Assert.False(sms.SendXML("", "", False))
        Assert.True(sms.FalloInternet)
        Assert.Equal(XMLSendClass.TipoEvento.ErrorBloqueante, sms.Resultado.Evento)

        ' HTTP 500, then the probe authenticates: ErrorServidor.
        Using srv As New Plataforma(Function(cuerpo, n) If(n = 1, Tuple.Create(500, "fallo"), Respuesta("1", "OK", "1|1|Enviado")))
            sms = Cliente(srv.Url)
            Assert.False(sms.SendXML("", "", False))
            Assert.Equal(XMLSendClass.TipoEvento.ErrorServidor, sms.Resultado.Evento)
            Assert.Equal(2, srv.Cuerpos.Count)
        End Using

        ' HTTP 500 always: the probe fails too (and does not probe again): ErrorBloqueante.
        Using srv As New Plataforma(Function(cuerpo, n) Tuple.Create(500, "fallo"))
            sms = Cliente(srv.Url)
            Assert.False(sms.SendXML("", "", False))
            Assert.Equal(XMLSendClass.TipoEvento.ErrorBloqueante, sms.Resultado.Evento)
            Assert.Equal(2, srv.Cuerpos.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Ayudas_HexYMD5()
        Assert.Equal("4142", Funciones.StringToHex("AB"))
        Assert.Equal("0A", Funciones.StringToHex(vbLf))
        Assert.Equal("Año ñ", Funciones.HexToString(Funciones.StringToHex("Año ñ")))
        Assert.Equal("", Funciones.HexToString(DBNull.Value))
        Assert.Equal("900150983cd24fb0d6963f7d28e17f72", New dcmd5().DigestStrToHexStr("abc"))
    End Sub
End Class
