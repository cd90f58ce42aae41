Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports garverix

''' <summary>
''' The gateway stand-in (stubs/Gateway) run as a process on a free 127.0.0.1 port with its own
''' data file. Accounts other than demo are registered before it starts through its admin path
''' (never reachable over HTTP). Requests to the literal host names of the code are sent to it by
''' a WebRequest prefix, so no hosts file or TLS is needed here.
''' </summary>
Public Class ServidorGateway
    Implements IDisposable
    Public ReadOnly Puerto As Integer
    Public ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "gateway-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _proceso As Process
    Private Shared _destino As Integer

    Public ReadOnly Property Host As String
        Get
            Return "http://127.0.0.1:" & Puerto
        End Get
    End Property

    Private Class Desvio
        Implements IWebRequestCreate
        Public Function Create(ByVal uri As Uri) As WebRequest Implements IWebRequestCreate.Create
            Return WebRequest.CreateDefault(New Uri("http://127.0.0.1:" & _destino & uri.PathAndQuery))
        End Function
    End Class

    Private Function Lanzar(ByVal args As String) As Process
        Return StandIn.Lanzar("Gateway", "--datos """ & Path.Combine(Carpeta, "gateway.xml") & """ " & args)
    End Function

    Public Sub New()
        Directory.CreateDirectory(Carpeta)
        For Each alta In {"prueba clave1 50", "pobre clave2 1", "informe clave3 10", "listas clave4 0", "multimedia clave5 0", "rota clave6 5", "enlace clave7 1", "respuesta clave8 1"}
            Dim p = Lanzar("--alta " & alta)
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)
        Next
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Puerto = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        _proceso = Lanzar("--puerto " & Puerto)
        For i = 1 To 100
            Try
                Using c As New TcpClient("127.0.0.1", Puerto)
                End Using
                Exit For
            Catch ex As SocketException
                Thread.Sleep(100)
            End Try
        Next
        _destino = Puerto
        ' clsHTTP's GET never closes its response, which keeps a connection of the pool busy; here
        ' every redirected host shares the one 127.0.0.1 pool, whose default size is 2.
        ServicePointManager.DefaultConnectionLimit = 50
        For Each prefijo In {"https://platform.example/", "https://www.smsplatform.example/", "https://www.sms-gateway.example/", "https://www.smsgateway.example/", "http://dms.example/"}
            WebRequest.RegisterPrefix(prefijo, New Desvio)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _proceso.Kill()
        _proceso.WaitForExit()
        Directory.Delete(Carpeta, True)
    End Sub
End Class

<Collection("BBDD")>
Public Class GatewayTests
    Implements IClassFixture(Of ServidorGateway)
    Private ReadOnly srv As ServidorGateway
    Private Const CLAVE_CUENTAS As String = "ENCRYPTION_KEY_PLACEHOLDER"

    Public Sub New(ByVal s As ServidorGateway)
        srv = s
    End Sub

    ''' <summary>
    ''' A new database (TestDb) for the program's connections; the registry value CONTROLENVIO
    ''' that Send writes is put back afterwards.
    ''' </summary>
    Private Shared Sub ConBaseDatos(ByVal prueba As Action)
        Dim cfg As New clsConfig
        Dim control As String = cfg.read(clsConfig.TipoConfig.usuario, "CONTROLENVIO")
        Dim f As String = TestDb.Nueva()
        Try
            prueba()
        Finally
            cfg.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", If(control, ""))
            Conexiones.BBDD.Cerrar()
            Conexiones.BBDDEnvio.Cerrar()
            File.Delete(f)
        End Try
    End Sub

    ''' <summary>A gateway account as frmCuenta stores it: encrypted password, no sender, Host.</summary>
    Private Shared Function NuevaCuenta(ByVal usuario As String, ByVal clave As String, ByVal host As String) As Cuenta
        Dim c As New Cuenta(0, Conexiones.BBDD)
        c.DR("Usuario") = usuario
        c.DR("Clave") = New clsCrypt(clsCrypt.Providers.Rijndael).Encrypt(clave, CLAVE_CUENTAS)
        c.DR("NombreDeCuenta") = usuario
        c.DR("TipoRemitente") = 1
        c.DR("Host") = host
        c.DR("Canal") = 0
        Assert.False(c.update().HayError)
        Return New Cuenta(CLng(c.DR("idCuenta")), Conexiones.BBDD)
    End Function

    Private Shared Sub Encolar(ByVal c As Cuenta, ByVal destino As String, ByVal texto As String, Optional ByVal tipo As Integer = 1)
        Dim m As New BandejaSalida.MensajeBandejaSalida(0, Conexiones.BBDD)
        m.DR("idCuenta") = c.DR("idCuenta")
        m.DR("idTipoMensaje") = tipo
        m.DR("Fecha") = Now
        m.DR("Destinatario") = destino
        m.DR("Mensaje") = texto
        m.DR("Remitente") = ""
        Assert.False(m.update().HayError)
    End Sub

    ''' <summary>Sends the account's outbox as ctrBandejaSalida does; returns the balance.</summary>
    Private Shared Function EnviarBandeja(ByVal c As Cuenta) As Long
        Dim sms As New clsSendSMS(c, True, "")
        Dim lote As New SMS_Mensajes
        For Each r As DataRow In Conexiones.BBDD.consulta("select * from BandejaSalida where idcuenta=" & c.DR("idCuenta") & " order by idBandejaSalida").Tables(0).Rows
            lote.Add(New SMS_Mensaje With {.destino = r!destinatario, .mensaje = r!mensaje, .Tipo = r!idTipoMensaje, .key = r!idBandejaSalida, .Remitente = ""})
        Next
        Return sms.SendByLote(lote, Now.ToString("yyyyMMddhhmmss") & "A1")
    End Function

    Private Shared Function Filas(ByVal sql As String) As DataRowCollection
        Return Conexiones.BBDD.consulta(sql).Tables(0).Rows
    End Function

    <Fact>
    Public Sub Demo_SaldoRemitentesYVersion()
        Dim s As New clsSendSMS("demo", "demo2468", srv.Host)
        Assert.Equal(100L, s.getSaldo())
        Assert.True(s.Autenticado.EstaAutenticado)
        Assert.Equal(2, s.Autenticado.ACT)
        Assert.True(s.WithImap)
        Assert.Equal("0034600111222", s.MovilRegistrado)
        Assert.Equal("DemoSMS", s.RemitenteEnServidor)
        Dim r = s.getRemitentes()
        Assert.Equal(2, r.Count)
        For Each x As dcXMLSendNet.XMLRemitente In r
            Assert.Equal(x.Remitente = "DemoSMS", x.EsMiRemitente)
            Assert.Equal(x.Remitente = "MelbetoSMS", x.Predeterminado)
        Next
        Assert.Equal("4.1.6", s.VersionTelapp)
    End Sub

    <Fact>
    Public Sub Login_ClaveMalaYUsuarioNoContratadoSeRechazan()
        Dim s As New clsSendSMS("demo", "otra", srv.Host)
        Assert.Equal(0L, s.getSaldo())
        Assert.False(s.Autenticado.EstaAutenticado)
        Assert.Equal("Usuario o clave incorrectos", s.Autenticado.Mensaje)
        Assert.Equal(0, s.Autenticado.ACT)
        s = New clsSendSMS("nadie", "x", srv.Host)
        Assert.Null(s.getRemitentes())
        Assert.Equal("Usuario no registrado en la plataforma", s.Autenticado.Mensaje)
    End Sub

    ''' <summary>
    ''' Text (one long of 2 credits), WAP push and multimedia from the outbox reach the server,
    ''' move to Enviados and use credits.
    ''' </summary>
    <Fact>
    Public Sub BandejaSalida_TextoWapYMultimedia_PasanAEnviados()
        ConBaseDatos(
            Sub()
                Dim c = NuevaCuenta("prueba", "clave1", srv.Host)
                Encolar(c, "600000001", "Hola")
                Encolar(c, "600000002", New String("x"c, 200))
                Encolar(c, "600000003", "600000003,0123456789:wp:http://web.example/a:wp:Oferta", 6)
                Encolar(c, "600000004", "c0de12|C:\fotos\foto.jpg|Mi foto", 2)
                Assert.Equal(45L, EnviarBandeja(c))
                Assert.Equal(0, Filas("select * from BandejaSalida").Count)
                Dim env = Filas("select * from Enviados order by destinatario")
                Assert.Equal(4, env.Count)
                Assert.Equal("prueba", env(0)!crem)
                Assert.Equal("Mi foto foto.jpg", env(3)!mensaje)
                Assert.Equal(45L, New clsSendSMS("prueba", "clave1", srv.Host).getSaldo())
            End Sub)
    End Sub

    <Fact>
    Public Sub SinSaldo_ElMensajeSeQuedaEnLaBandeja()
        ConBaseDatos(
            Sub()
                Dim c = NuevaCuenta("pobre", "clave2", srv.Host)
                Encolar(c, "600000001", "uno")
                Encolar(c, "600000002", "dos")
                Assert.Equal(0L, EnviarBandeja(c))
                Assert.Equal(1, Filas("select * from Enviados").Count)
                Dim queda = Filas("select * from BandejaSalida")
                Assert.Equal(1, queda.Count)
                Assert.Equal("600000002", queda(0)!destinatario)
                Assert.True(IsDBNull(queda(0)!reintentos) OrElse queda(0)!reintentos = 0)
            End Sub)
    End Sub

    ''' <summary>The outbox send as its button runs it, with a row that has no sender.</summary>
    <Fact>
    Public Sub BandejaSalida_RemitenteNuloNoParaElEnvio()
        ConBaseDatos(
            Sub()
                Dim c = NuevaCuenta("prueba", "clave1", srv.Host)
                Encolar(c, "600000001", "Hola")
                Conexiones.BBDD.consulta("update BandejaSalida set Remitente=null")
                Using b As New ctrBandejaSalida
                    b.GetType().GetMethod("enviarSMSBandejaSalida", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b, {False, False})
                End Using
            End Sub)
    End Sub

    ''' <summary>A reply typed in the conversation window goes out through the receiving account.</summary>
    <Fact>
    Public Sub Conversacion_RespuestaConLaCuentaDeRecepcion()
        ConBaseDatos(
            Sub()
                Call New Cuentas().SetCuentaImap(NuevaCuenta("respuesta", "clave8", srv.Host))
                Using f As New frmConversacion
                    f.cargar("600000009", "MelbetoSMS", "Ana")
                    ContactsTests.Ctl(f, "txtTexto").Text = "Hola"
                    ContactsTests.SinMensajes(Sub() ContactsTests.Llamar(f, "Button1_Click", Nothing, Nothing))
                End Using
                Dim env = Filas("select * from Enviados")
                Assert.Equal(1, env.Count)
                Assert.Equal("respuesta", env(0)!crem)
                Assert.Equal("600000009", env(0)!destinatario)
            End Sub)
    End Sub

    ''' <summary>A reply that is not XML: nothing moves and the message is marked for retry.</summary>
    <Fact>
    Public Sub RespuestaRota_ReintentoYSinAutenticar()
        Dim http As New HttpListener
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim url = "http://127.0.0.1:" & CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        http.Prefixes.Add(url & "/")
        http.Start()
        Dim t As New Thread(
            Sub()
                Try
                    While True
                        Dim ctx = http.GetContext()
                        Dim b = Encoding.ASCII.GetBytes("<RXEnvio><Autentificacion><Usuario>rota")
                        ctx.Response.OutputStream.Write(b, 0, b.Length)
                        ctx.Response.Close()
                    End While
                Catch
                End Try
            End Sub)
        t.IsBackground = True
        t.Start()
        Try
            ConBaseDatos(
                Sub()
                    Dim c = NuevaCuenta("rota", "clave6", url)
                    Encolar(c, "600000001", "hola")
                    EnviarBandeja(c)
                    Dim queda = Filas("select * from BandejaSalida")
                    Assert.Equal(1, queda.Count)
                    Assert.Equal(1, CInt(queda(0)!reintentos))
                    Assert.Equal(0, Filas("select * from Enviados").Count)
                    Dim s As New clsSendSMS("rota", "clave6", url)
                    s.getSaldo()
                    Assert.False(s.Autenticado.EstaAutenticado)
                End Sub)
            Assert.Equal(5L, New clsSendSMS("rota", "clave6", srv.Host).getSaldo())
        Finally
            http.Close()
        End Try
    End Sub

    ''' <summary>Delivery reports of dcXMLSend read the sends and messages kept by the server.</summary>
    <Fact>
    Public Sub Informes_EnviosYMensajesDelPeriodo()
        ConBaseDatos(
            Sub()
                Dim c = NuevaCuenta("informe", "clave3", srv.Host)
                Encolar(c, "600000001", "uno")
                Encolar(c, "600000002", "dos")
                EnviarBandeja(c)
            End Sub)
        Dim x As New dcXMLSend.XMLSendClass With {.Usuario = "informe", .Clave = "clave3", .CodCli = "0"}
        Dim f As New dcXMLSend.ReportFiltro With {.PeriodoFecha = dcXMLSend.ePeriodo.Hoy, .MaxNumeroResultados = 15, .nDesde = 1}
        Dim e = x.ReportEnvio(f)
        Assert.True(e.Autentificado)
        Assert.Equal(1L, e.nTotal)
        Assert.Equal("2", e.Envios(0).TotalMensajes)
        Assert.Equal("2", e.Envios(0).MConfirmados)
        f.IdReport = CLng(e.Envios(0).IdReport)
        f.Ordenacion = dcXMLSend.eOrden.Ascendente
        Dim m = x.ReportMensajes(f)
        Assert.Equal(2L, m.nFilas)
        Assert.Equal("600000001", m.Mensajes(0).Movil)
        Assert.Equal("Entregado", m.Mensajes(0).EstadoDescripcion)
        x.Clave = "mala"
        Assert.False(x.ReportEnvio(f).Autentificado)
    End Sub

    ''' <summary>The multimedia link names the file alone, also for a Linux path.</summary>
    <Fact>
    Public Sub Multimedia_EnlaceConRutaLinux()
        ConBaseDatos(
            Sub()
                Dim c = NuevaCuenta("enlace", "clave7", srv.Host)
                Encolar(c, "600000005", "c0de12|/home/u/foto.jpg|Mi foto", 2)
                EnviarBandeja(c)
            End Sub)
        Dim x As New dcXMLSend.XMLSendClass With {.Usuario = "enlace", .Clave = "clave7", .CodCli = "0"}
        Dim f As New dcXMLSend.ReportFiltro With {.PeriodoFecha = dcXMLSend.ePeriodo.Todos, .MaxNumeroResultados = 15, .nDesde = 1}
        f.IdReport = CLng(x.ReportEnvio(f).Envios(0).IdReport)
        Assert.Matches("/d/c0de12/[^/]+/foto\.jpg:wp:Mi foto$", x.ReportMensajes(f).Mensajes(0).TextoMensaje)
    End Sub

    <Fact>
    Public Sub Multimedia_BuzonYSubida()
        Dim t As New DataTable
        t.Columns.Add("usuario")
        t.Columns.Add("clave")
        Dim c As New Cuenta(t.Rows.Add("multimedia", New clsCrypt(clsCrypt.Providers.Rijndael).Encrypt("clave5", CLAVE_CUENTAS)))
        Dim up As New clsUpLoadMultimedia
        Dim b = up.ConfiguracionBuzon(c)
        Assert.False(b.HayError)
        Assert.Equal(300L, b.Max_File_size)
        Assert.Equal(0L, b.Current_Size_Mailbox)
        Dim foto = Path.Combine(srv.Carpeta, "foto.jpg")
        File.WriteAllBytes(foto, New Byte() {&HFF, &HD8, 13, 10, 0, &HFF, &HD9})
        Dim r = up.UpLoad(c, clsUpLoadMultimedia.eTipoMultimedia.Foto, foto)
        Assert.False(r.HayError)
        Assert.Equal(r.CodeFile, up.UpLoad(c, clsUpLoadMultimedia.eTipoMultimedia.Foto, foto).CodeFile)
        Assert.Equal(1L, up.ConfiguracionBuzon(c).Current_Size_Mailbox)
        Dim otro = Path.Combine(srv.Carpeta, "prog.exe")
        File.WriteAllText(otro, "MZ")
        Assert.Equal(clsUpLoadMultimedia.eError.EXTENSION_UNKNOWN, up.UpLoad(c, clsUpLoadMultimedia.eTipoMultimedia.Foto, otro).NumError)
        t.Rows(0)("clave") = New clsCrypt(clsCrypt.Providers.Rijndael).Encrypt("mala", CLAVE_CUENTAS)
        Assert.Equal(clsUpLoadMultimedia.eError.USER, up.ConfiguracionBuzon(c).NumError)
    End Sub

    ''' <summary>Contacts exported to a new web list, then read back among the web lists.</summary>
    <Fact>
    Public Sub ListasWeb_ExportarContactosYLeerListas()
        Dim t As New DataTable
        For Each col In {"movil", "nombre", "apellidos", "Alias", "sexo", "Email", "Localizacion", "Etiquetas", "Comentario", "cp", "empresa", "operador", "fechanacimiento"}
            t.Columns.Add(col)
        Next
        Dim s As New clsSendSMS("listas", "clave4", srv.Host)
        ConBaseDatos(
            Sub()
                Dim cs As New Contactos(-1L)
                cs.Add(New Contacto(t.Rows.Add("600000001", "Ana", "Pérez", Nothing, "M")))
                cs.Add(New Contacto(t.Rows.Add("600000002", "Luis")))
                Assert.True(s.PublicarContactos(0, cs, "Clientes", ""))
            End Sub)
        Assert.Equal(2L, s.ResultadoLista.ADD)
        Dim listas = New clsSendSMS("listas", "clave4", srv.Host).ObtenerListasWeb()
        Assert.Equal(1, listas.Count)
        For Each v In listas.Values
            Assert.Equal("Clientes", dcXMLSendNet.HexToString(v))
        Next
    End Sub

    <Fact>
    Public Sub AvisoActivacionYPublicidad()
        Dim h As New clsHTTP
        Assert.False(h.RequestHTTP("https://www.sms-gateway.example/AP/admin.AdminTelapp?action=DMregistrationrecordar&username=demo", 30000).fallo)
        Dim r = h.RequestHTTP("http://dms.example/publi/publi.xml", 30000)
        Assert.False(r.fallo)
        Dim ds As New DataSet
        ds.ReadXml(New StringReader(r.ContenidoWeb))
        Assert.Equal(2, ds.Tables(0).Rows.Count)
        Assert.StartsWith("Envíe", CStr(ds.Tables(0).Rows(0)("html")))
        Assert.True(CInt(ds.Tables(0).Rows(0)("secondsExposition")) > 0)
    End Sub

    ''' <summary>frmWebBrowser shows the account's balance page from the account's Host.</summary>
    <Fact>
    Public Sub WebBrowser_PaginaDeSaldo()
        Dim t As New DataTable
        For Each col In {"usuario", "Host", "NombreDeCuenta"}
            t.Columns.Add(col)
        Next
        Using fm As New frmWebBrowser
            Dim wb = CType(fm.Controls(0), AxSHDocVw.AxWebBrowser), listo As Boolean
            AddHandler wb.DocumentComplete, Sub() listo = True
            fm.cargar(New Cuenta(t.Rows.Add("demo", srv.Host, "Demo")), frmWebBrowser.SitiosMelbeto.saldo)
            Assert.True(TelefonoFalso.Esperar(Function() listo, 30))
            Assert.Contains("<td>demo</td><td>100</td>", CStr(wb.Document.getElementById("pagina").innerHTML))
        End Using
    End Sub
End Class
