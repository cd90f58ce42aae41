' Stand-in for the SMS gateway platform (hosts.md section 1): an HTTP server on 127.0.0.1 that
' answers the requests of hosts.md 1.2 (not E6/E7 of the unjoined SMS Premium inbox, nor the web
' registration E10) and the dcXMLSend stand-in's reports, from the store in Estado.
' Usage: Gateway.exe [--puerto N] [--datos FICHERO] [NOMBRE ...]
'   port also from GATEWAY_PORT (default 8080); data file default ~/.local/share/Melbeto/gateway/gateway.xml;
'   each NOMBRE (a literal host name of the code, mapped to 127.0.0.1) is answered too.
' Admin path for tests, not reachable over HTTP: Gateway.exe --datos FICHERO --alta USUARIO CLAVE SALDO
Imports System.IO
Imports System.Net

Namespace Gateway
    Public Module Programa
        Friend E As Estado

        Public Function Main(ByVal args As String()) As Integer
            Dim puerto As Integer = CInt(If(Environment.GetEnvironmentVariable("GATEWAY_PORT"), "8080"))
            Dim datos As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Melbeto", "gateway", "gateway.xml")
            Dim nombres As New List(Of String), alta() As String = Nothing
            Dim i As Integer = 0
            While i < args.Length
                Select Case args(i)
                    Case "--puerto" : i += 1 : puerto = CInt(args(i))
                    Case "--datos" : i += 1 : datos = args(i)
                    Case "--alta" : alta = {args(i + 1), args(i + 2), args(i + 3)} : i += 3
                    Case Else : nombres.Add(args(i))
                End Select
                i += 1
            End While
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(datos)))
            E = New Estado(datos)
            If alta IsNot Nothing Then
                E.Alta(alta(0), alta(1), CLng(alta(2)))
                E.Guardar()
                Return 0
            End If

            Dim l As New HttpListener
            l.Prefixes.Add("http://127.0.0.1:" & puerto & "/")
            For Each n As String In nombres
                ' A name shares the 127.0.0.1 socket only when it resolves there.
                Try
                    If Array.IndexOf(Dns.GetHostAddresses(n), IPAddress.Loopback) >= 0 Then l.Prefixes.Add("http://" & n & ":" & puerto & "/")
                Catch ex As Exception
                    Console.WriteLine("No se atiende " & n & ": " & ex.Message)
                End Try
            Next
            l.Start()
            Console.WriteLine("Gateway en 127.0.0.1:" & puerto & ", datos en " & E.Fichero)
            Do
                Atender(l.GetContext())
            Loop
        End Function

        ''' <summary>
        ''' Splits "a=1&amp;b=2" as the program sends it: raw, with no URL decoding.
        ''' </summary>
        Private Function Campos(ByVal s As String) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each par As String In s.TrimStart("?"c).TrimEnd(vbCr, vbLf).Split("&"c)
                Dim k As Integer = par.IndexOf("="c)
                If k > 0 Then d(par.Substring(0, k)) = par.Substring(k + 1)
            Next
            Return d
        End Function

        ''' <summary>
        ''' The library's body is "xml=" and the XML and CRLF, raw (not form-encoded), ISO-8859-1.
        ''' </summary>
        Private Function Trama(ByVal cuerpo As Byte()) As String
            Dim s As String = Tramas.Latin1.GetString(cuerpo)
            If s.StartsWith("xml=") Then s = s.Substring(4)
            Return s.TrimEnd(vbCr, vbLf)
        End Function

        ''' <summary>
        ''' An account page of the program's frmWebBrowser, plain HTML from the store. The program
        ''' sends no password there, so the page is the one of the user named.
        ''' </summary>
        Private Function Pagina(ByVal accion As String, ByVal usuario As String) As String
            Dim cta As DataRow = E.Cuenta(usuario)
            If cta Is Nothing Then Return "<html><body><p>Usuario no registrado</p></body></html>"
            usuario = cta("usuario")
            Dim titulo As String = "", cab() As String = {}, filas As New List(Of Object())
            Select Case accion
                Case "DMsaldo"
                    titulo = "Saldo" : cab = {"Usuario", "Créditos"}
                    filas.Add({usuario, cta("saldo")})
                Case "DMdatos"
                    titulo = "Datos de la cuenta" : cab = {"Usuario", "Móvil", "E-mail", "Remitentes"}
                    filas.Add({usuario, cta("movil"), cta("emailnot"), String.Join(", ", Array.ConvertAll(E.Filas("Remitente", usuario), Function(f) f("remitente")))})
                Case "DMlistas"
                    titulo = "Listas WEB" : cab = {"Lista", "Contactos"}
                    For Each f As DataRow In E.Filas("Lista", usuario)
                        filas.Add({f("nombre"), E.Datos.Tables("Miembro").Select("ln = " & f("ln")).Length})
                    Next
                Case "DMmensajesenviados"
                    ' There is no phone network here: an accepted message is delivered at once.
                    titulo = "Mensajes enviados" : cab = {"Destino", "Texto", "Fecha", "Estado"}
                    For Each f As DataRow In E.Datos.Tables("Mensaje").Select("usuario = '" & usuario.Replace("'", "''") & "'", "idsend DESC")
                        filas.Add({f("destino"), f("texto"), Format(f("fechaenviado"), "dd/MM/yyyy HH:mm:ss"), If(IsDBNull(f("fechaentregado")), f("comentario"), "Entregado")})
                    Next
            End Select
            Dim h As String = "<html><head><title>" & titulo & "</title></head><body id=""pagina""><h1>" & titulo & "</h1><table border=""1""><tr><th>" & String.Join("</th><th>", cab) & "</th></tr>"
            For Each fila As Object() In filas
                h &= "<tr><td>" & String.Join("</td><td>", Array.ConvertAll(fila, Function(v) WebUtility.HtmlEncode(v & ""))) & "</td></tr>"
            Next
            Return h & "</table></body></html>"
        End Function

        Private Sub Atender(ByVal c As HttpListenerContext)
            Dim estado As Integer = 200, tipo As String = "text/xml; charset=ISO-8859-1"
            Dim resp As Byte() = {}
            Try
                Dim cuerpo As Byte()
                Using ms As New MemoryStream
                    c.Request.InputStream.CopyTo(ms)
                    cuerpo = ms.ToArray
                End Using
                Dim consulta As String = If(c.Request.RawUrl.Contains("?"), c.Request.RawUrl.Substring(c.Request.RawUrl.IndexOf("?"c)), "")
                Select Case c.Request.Url.AbsolutePath
                    Case "/AP/Message.servlet.Servlet", "/AP/gatewayMessage.servlet.Servlet"
                        resp = Tramas.V1(Trama(cuerpo))
                    Case "/AP/dmapi.servlet.Servlet"
                        resp = Tramas.V2(Trama(cuerpo))
                    Case "/AP/Report.servlet.Servlet"
                        resp = Tramas.Report(Trama(cuerpo))
                    Case "/dms/prerequisitos.php"
                        tipo = "text/plain"
                        resp = Tramas.Latin1.GetBytes(Multimedia.Prerequisitos(Campos(Tramas.Latin1.GetString(cuerpo))))
                    Case "/dms/upload.php"
                        tipo = "text/plain"
                        resp = Tramas.Latin1.GetBytes(Multimedia.Subir(Campos(consulta), c.Request.ContentType, cuerpo))
                    Case "/AP/admin.AdminTelapp"
                        ' The activation reminder and the account's pages of frmWebBrowser; registration is not offered here.
                        Dim q As Dictionary(Of String, String) = Campos(consulta), accion As String = ""
                        q.TryGetValue("action", accion)
                        Select Case accion
                            Case "DMregistrationrecordar"
                                tipo = "text/plain"
                                resp = Tramas.Latin1.GetBytes("OK")
                            Case "DMsaldo", "DMdatos", "DMlistas", "DMmensajesenviados"
                                tipo = "text/html; charset=ISO-8859-1"
                                resp = Tramas.Latin1.GetBytes(Pagina(accion, Uri.UnescapeDataString(If(q.ContainsKey("username"), q("username"), ""))))
                            Case Else
                                estado = 404
                        End Select
                    Case "/publi/publi.xml"
                        Dim p As New DataSet("publi"), t As DataTable = E.Datos.Tables("Anuncio").Copy()
                        t.TableName = "anuncio"
                        p.Tables.Add(t)
                        resp = Tramas.Escribir(p, False)
                    Case Else
                        estado = 404
                End Select
            Catch ex As Exception
                estado = 500
                tipo = "text/plain"
                resp = Tramas.Latin1.GetBytes(ex.Message)
            End Try
            Console.WriteLine(Format(Now, "HH:mm:ss") & " " & c.Request.HttpMethod & " " & c.Request.Url.Host & c.Request.Url.AbsolutePath & " " & estado)
            Try
                c.Response.StatusCode = estado
                c.Response.ContentType = tipo
                c.Response.ContentLength64 = resp.Length
                c.Response.OutputStream.Write(resp, 0, resp.Length)
                c.Response.Close()
            Catch ex As Exception
            End Try
        End Sub
    End Module
End Namespace
