Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports garverix
Imports garverix.RS232

''' <summary>
''' The fake phone (stubs/Phone) on a socat pty pair of its own, with its own state folder. The
''' program's side of the pair is Puerto; the phone's console lines are collected.
''' </summary>
Public Class TelefonoFalso
    Implements IDisposable
    Public ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "phone-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Puerto As String = Path.Combine(Carpeta, "pc")
    Private ReadOnly _socat As Process
    Private ReadOnly _telefono As Process
    Private ReadOnly _lineas As New List(Of String)

    Public Sub New()
        Directory.CreateDirectory(Carpeta)
        File.WriteAllLines(Path.Combine(Carpeta, "estado.txt"), {"fabricante" & vbTab & "FakePhone", "agenda" & vbTab & "SM" & vbTab & "7" & vbTab & "600111222" & vbTab & "129" & vbTab & "Juan Perez"})
        Dim modem As String = Path.Combine(Carpeta, "modem")
        Dim s As New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & Puerto & " pty,raw,echo=0,link=" & modem)
        s.UseShellExecute = False
        _socat = Process.Start(s)
        For i = 1 To 100
            If File.Exists(modem) AndAlso File.Exists(Puerto) Then Exit For
            Thread.Sleep(50)
        Next
        _telefono = StandIn.Lanzar("Phone", """" & modem & """ """ & Carpeta & """")
        AddHandler _telefono.OutputDataReceived, Sub(o, e)
                                                      If e.Data Is Nothing Then Return
                                                      SyncLock _lineas
                                                          _lineas.Add(e.Data)
                                                      End SyncLock
                                                  End Sub
        _telefono.BeginOutputReadLine()
        Esperar(Function() Linea("Teléfono en") IsNot Nothing, 20)
    End Sub

    ''' <summary>The last console line of the phone that starts with inicio, or Nothing.</summary>
    Public Function Linea(ByVal inicio As String) As String
        SyncLock _lineas
            Return _lineas.FindLast(Function(l) l.StartsWith(inicio))
        End SyncLock
    End Function

    ''' <summary>Runs "Phone.exe receive ..." or "Phone.exe network ..." for this phone.</summary>
    Public Sub Orden(ByVal ParamArray args As String())
        Dim p = StandIn.Lanzar("Phone", String.Join(" ", args.Select(Function(a) """" & a & """")) & " """ & Carpeta & """")
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
    End Sub

    Public Function Estado() As String()
        Return File.ReadAllLines(Path.Combine(Carpeta, "estado.txt"))
    End Function

    ''' <summary>Pumps the message loop (the class answers through Invoke) until hecho or the time runs out.</summary>
    Public Shared Function Esperar(ByVal hecho As Func(Of Boolean), ByVal segundos As Integer) As Boolean
        Dim fin As Date = Now.AddSeconds(segundos)
        While Not hecho()
            If Now > fin Then Return False
            Application.DoEvents()
            Thread.Sleep(50)
        End While
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In {_telefono, _socat}
            If Not p.HasExited Then p.Kill()
            p.WaitForExit()
        Next
        Directory.Delete(Carpeta, True)
    End Sub
End Class

''' <summary>
''' RS232.AT_MOBILE_CLASS against the fake phone through the SerialPort stand-in, with a profile
''' saved by the program's own profile editor (frmBlueToothPerfil) from its designer defaults.
''' The phone jobs sit behind SecurityD.VerificacionCuenta; these tests use the class directly.
''' </summary>
<Collection("BBDD")>
Public Class PhoneTests
    Implements IClassFixture(Of TelefonoFalso), IDisposable
    Private ReadOnly tel As TelefonoFalso
    Private Const PERFIL As String = "Telefono de pruebas"
    Private ReadOnly CarpetaPerfiles As String = Path.Combine(Application.StartupPath, "perfilesmoviles")
    Private ReadOnly _carpetaCreada As Boolean
    Private ReadOnly _config As New clsConfig
    Private ReadOnly _claves As String() = {"movil", "movilpuerto", "movilperfil"}
    Private ReadOnly _valores As String()

    Public Sub New(ByVal t As TelefonoFalso)
        tel = t
        TestDb.Nueva()
        _carpetaCreada = Not Directory.Exists(CarpetaPerfiles)
        Directory.CreateDirectory(CarpetaPerfiles)
        _valores = _claves.Select(Function(k) _config.read(clsConfig.TipoConfig.usuario, k)).ToArray()
    End Sub

    ''' <summary>
    ''' The program keeps profiles next to the running exe, so the test's one is removed; the
    ''' user settings a connection writes get their old values back.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For i = 0 To _claves.Length - 1
            _config.write(clsConfig.TipoConfig.usuario, _claves(i), If(_valores(i), ""))
        Next
        Dim p As New clsPerfilesMoviles(PERFIL)
        If p.ExistePerfil() Then p.borrarPerfil()
        If _carpetaCreada Then Directory.Delete(CarpetaPerfiles)
    End Sub

    Private Shared Function Control(ByVal f As Form, ByVal nombre As String) As Object
        Return f.GetType().GetProperty(nombre, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
    End Function

    ''' <summary>
    ''' Saves the profile as the editor's Aceptar does, with the port typed in as "Añadir Puerto"
    ''' adds it, then connects as the toolbar does: loadPerfil, Connect and, once the port is
    ''' open, DispositivoCorrecto.
    ''' </summary>
    Private Function Conectar(ByVal frm As Form) As AT_MOBILE_CLASS
        Using editor As New frmBlueToothPerfil
            CType(Control(editor, "txtNombre"), TextBox).Text = PERFIL
            CType(Control(editor, "ListView1"), ListView).Items.Add(tel.Puerto, 2).Checked = True
            Assert.True(editor.GetType().GetMethod("SalvarPerfil", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(editor, Nothing))
        End Using
        Dim h As IntPtr = frm.Handle ' the class answers through Invoke, which needs the handle
        Dim at As New AT_MOBILE_CLASS(frm)
        Assert.True(at.loadPerfil(PERFIL))
        Dim abierto As Boolean? = Nothing
        AddHandler at.EstadoAbierto, Sub(a) abierto = a
        at.Connect()
        Assert.True(TelefonoFalso.Esperar(Function() abierto.HasValue, 10))
        Assert.True(abierto.Value)
        Assert.True(at.DispositivoCorrecto())
        Return at
    End Function

    Private Shared Function LeerAgenda(ByVal at As AT_MOBILE_CLASS, ByVal store As String) As String()
        Dim r As New List(Of String)
        Dim h As AT_MOBILE_CLASS.FindAgendaEventHandler = Sub(id, nombre, movil, max) r.Add(id.Trim() & "|" & nombre & "|" & movil)
        at.selectStoreAgenda(store)
        AddHandler at.FindAgenda, h
        at.ComandoAgendaLeerSincronizado()
        RemoveHandler at.FindAgenda, h
        Assert.Equal("OK", at.Resultado)
        Return r.ToArray()
    End Function

    <Fact>
    Public Sub Conecta_E_Identifica()
        Using frm As New Form
            Dim at = Conectar(frm)
            Try
                Assert.True(at.IsConnectToMovil)
                Assert.Equal("FakePhone", at.AT_CGNMI)
                Assert.Equal(tel.Puerto, at.PuertoCOM)
                Assert.Equal("1", at.AT_CPBR_CFG_TAMAGENDAINI)
                Assert.Equal("250", at.AT_CPBR_CFG_TAMAGENDA)
                Assert.False(at.comandoGenerico("AT+CPBS=""XX"""))
                Assert.Equal("ERROR", at.Resultado)
            Finally
                at.close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Agenda_LeerEscribirYBorrar()
        Using frm As New Form
            Dim at = Conectar(frm)
            Try
                Assert.Equal({"7|Juan Perez|600111222"}, LeerAgenda(at, "SM"))
                Assert.Empty(LeerAgenda(at, "ME"))
                at.ComandoAgendaEscribir("Ana Gil", "+34600111333")
                Assert.Equal("OK", at.Resultado)
                Assert.Equal({"1|Ana Gil|+34600111333"}, LeerAgenda(at, "ME"))
                Assert.Contains("agenda" & vbTab & "ME" & vbTab & "1" & vbTab & "+34600111333" & vbTab & "129" & vbTab & "Ana Gil", tel.Estado())
                Assert.False(at.ComandoAgendaEliminar(1, "Otro nombre", "+34600111333"))
                Assert.True(at.ComandoAgendaEliminar(1, "ana gil", "+34600111333"))
                Assert.Empty(LeerAgenda(at, "ME"))
                Assert.Equal({"7|Juan Perez|600111222"}, LeerAgenda(at, "SM"))
            Finally
                at.selectStoreAgenda("SM")
                at.close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MensajeRecibido_SeGuardaEnMensajesMovil()
        Using frm As New Form
            Dim at = Conectar(frm)
            Try
                Dim llegado As String = Nothing
                AddHandler at.NuevoMensajeRecibido, Sub(id, de, texto) llegado = id & "|" & de & "|" & texto
                tel.Orden("receive", "+34611222333", "Hola {amigo}, ¿quedamos a las 5?")
                Assert.True(TelefonoFalso.Esperar(Function() llegado IsNot Nothing, 20))
                Dim filas = Conexiones.BBDD.consulta("select * from mensajesmovil").Tables(0).Rows
                Assert.Equal(1, filas.Count)
                Assert.Equal(filas(0)("IdMensajeMovil") & "|" & filas(0)("de") & "|Hola {amigo}, ¿quedamos a las 5?", llegado)
                Assert.Contains("611222333", CStr(filas(0)("de")))
                Assert.Equal("Hola {amigo}, ¿quedamos a las 5?", filas(0)("mensaje"))

                ' and the inbox view lists it from the SIM, with a date the program can store
                Dim lista As New List(Of String)
                AddHandler at.NuevoMensajeRecibidoPeticion, Sub(id, de, texto, fecha) lista.Add(texto & "|" & IsDate(fecha))
                Assert.True(at.comandoLeerMensajes("SM"))
                Assert.Contains("Hola {amigo}, ¿quedamos a las 5?|True", lista)
            Finally
                at.close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SmsYWapPush_ElTelefonoLosDescodifica()
        Using frm As New Form
            Dim at = Conectar(frm)
            Try
                Dim enviado As Boolean? = Nothing
                AddHandler at.MensajeEnviado, Sub(ok) enviado = ok
                at.comandoEnviarMensajesSMS("0034600111222", "Hola mundo [1€]")
                Assert.True(TelefonoFalso.Esperar(Function() enviado.HasValue, 10))
                Assert.True(enviado.Value)
                Assert.Equal("SMS-SUBMIT" & vbTab & "+34600111222" & vbTab & "Hola mundo [1€]", tel.Linea("SMS-SUBMIT"))

                ' the phone keeps what it was given as a sent item, which the outbox view lists
                Dim lista As New List(Of String)
                AddHandler at.NuevoMensajeRecibidoPeticion, Sub(id, movil, texto, fecha) lista.Add(texto)
                at.comandoLeerMensajesBandejaSalida("ME")
                Assert.Contains("Hola mundo [1€]", lista)

                enviado = Nothing
                at.comandoEnviarMensajesWapPush("0034600111222", "Oferta:wp:example.org/oferta:wp:Oferta de hoy")
                Assert.True(TelefonoFalso.Esperar(Function() enviado.HasValue, 10))
                Assert.True(enviado.Value)
                Assert.Equal("WAP-PUSH" & vbTab & "600111222" & vbTab & "http://example.org/oferta" & vbTab & "Oferta de hoy", tel.Linea("WAP-PUSH"))
            Finally
                at.close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EnvioRechazado_SeDaPorFallido()
        Using frm As New Form
            Dim at = Conectar(frm)
            Try
                tel.Orden("network", "0")
                Assert.True(TelefonoFalso.Esperar(Function() tel.Linea("Red:") = "Red: no", 10))
                Dim enviado As Boolean? = Nothing
                AddHandler at.MensajeEnviado, Sub(ok) enviado = ok
                at.comandoEnviarMensajesSMS("0034600111222", "No llegará")
                Assert.True(TelefonoFalso.Esperar(Function() enviado.HasValue, 10))
                Assert.False(enviado.Value)
                Assert.StartsWith("+CMS ERROR", at.Resultado)
            Finally
                tel.Orden("network", "1")
                at.close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MensajeRecibido_SinAgotarEsperas()
        ' The class reads a notified message from inside its data handler; the port keeps raising
        ' DataReceived meanwhile (as .NET does), or each reply only comes after a 1-2 s wait runs out.
        Using frm As New Form
            Dim at = Conectar(frm)
            Try
                Dim llegado As Boolean = False
                AddHandler at.NuevoMensajeRecibido, Sub(id, de, texto) llegado = True
                tel.Orden("receive", "611222333", "Rápido")
                Dim reloj = Stopwatch.StartNew()
                Assert.True(TelefonoFalso.Esperar(Function() llegado, 20))
                Assert.InRange(reloj.Elapsed.TotalSeconds, 0, 2)
            Finally
                at.close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PerfilCopiado_SeListaYTieneSuCuenta()
        ' The profile list shows file names (not Linux paths); a copy gets a Cuenta row of its own,
        ' so deleting one profile does not take the other's account.
        Dim copia As String = PERFIL & " 2"
        Try
            For Each nombre In {PERFIL, copia}
                Using editor As New frmBlueToothPerfil
                    If nombre = copia Then editor.NombrePerfilCopy = PERFIL
                    CType(Control(editor, "txtNombre"), TextBox).Text = nombre
                    CType(Control(editor, "ListView1"), ListView).Items.Add(tel.Puerto, 2).Checked = True
                    Assert.True(editor.GetType().GetMethod("SalvarPerfil", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(editor, Nothing))
                End Using
            Next
            Dim a As New clsPerfilesMoviles(PERFIL), b As New clsPerfilesMoviles(copia)
            Assert.True(a.loadPerfil() AndAlso b.loadPerfil())
            Assert.NotEqual(a.Datos("cuenta"), b.Datos("cuenta"))
            _config.write(clsConfig.TipoConfig.usuario, "movilperfil", PERFIL)
            Using lista As New frmBlueToothPerfiles
                lista.GetType().GetMethod("loadPerfiles", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lista, Nothing)
                Dim nombres = CType(Control(lista, "UsrListView1"), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text)
                Assert.Contains(PERFIL, nombres)
                Assert.Contains(copia, nombres)
            End Using
        Finally
            Dim b As New clsPerfilesMoviles(copia)
            If b.ExistePerfil() Then b.borrarPerfil()
        End Try
    End Sub
End Class
