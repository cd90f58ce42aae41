Imports System.Drawing
Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports garverix
Imports garverix.TareaProgramada

''' <summary>
''' The message jobs (predefined, scheduled and event messages, both imports, sent history,
''' preferences) through the program's classes and forms on a new database. The program reads
''' dates day first, as under Spanish regional settings, so the tests run under es-ES. Settings the
''' tests write to the registry are put back afterwards.
''' </summary>
<Collection("BBDD")>
Public Class MessagesTests
    Implements IDisposable
    Private ReadOnly f As String = TestDb.Nueva()
    Private ReadOnly cultura As CultureInfo = Thread.CurrentThread.CurrentCulture
    Private ReadOnly cfg As New clsConfig
    Private ReadOnly guardado As New Dictionary(Of String, String)
    Private ReadOnly run As String = CStr(Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue("MelbetoMensajesSMS"))
    Private Const B As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        For Each k In {"txtgeneroH", "txtgeneroM", "txtgeneroND", "prefijointernacional", "CONTROLENVIO", "import_aut_active", "import_aut_file",
                       "import_aut_tdelim", "import_aut_delim", "import_aut_cmovil", "import_aut_cmensaje", "import_aut_cnombre", "import_aut_interval",
                       "import_aut_importcontact", "import_aut_importlistas", "import_man_file", "import_man_tdelim", "import_man_delim", "import_man_cmovil",
                       "import_man_cmensaje", "import_man_cnombre", "lotes", "intervalout", "runminimized", "reintentar_mensajes_fallidos", "log",
                       "disablessl", "modserver", "avisomensajeslargo", "agendamostrar", "reproductor"}
            guardado(k) = cfg.read(clsConfig.TipoConfig.usuario, k)
        Next
        cfg.write(clsConfig.TipoConfig.usuario, "prefijointernacional", "0034")
        cfg.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each k In guardado.Keys
            cfg.write(clsConfig.TipoConfig.usuario, k, If(guardado(k), ""))
        Next
        Dim rg = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
        If run Is Nothing Then rg.DeleteValue("MelbetoMensajesSMS", False) Else rg.SetValue("MelbetoMensajesSMS", run)
        Thread.CurrentThread.CurrentCulture = cultura
        TestDb.Usar(f)
        File.Delete(f)
    End Sub

    ''' <summary>A control or private member of a form or control, by name.</summary>
    Private Shared Function M(ByVal o As Object, ByVal nombre As String) As Object
        Dim p = o.GetType().GetProperty(nombre, B)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nombre, B).GetValue(o))
    End Function

    Private Shared Function Filas(ByVal sql As String) As DataRowCollection
        Return Conexiones.BBDD.consulta(sql).Tables(0).Rows
    End Function

    Private Shared Function Textos(ByVal sql As String) As List(Of String)
        Dim l As New List(Of String)
        For Each r As DataRow In Filas(sql)
            l.Add(CStr(r(0)))
        Next
        Return l
    End Function

    Private Shared Function NuevaCuenta() As Long
        Dim c As New Cuenta(0)
        c.DR("Usuario") = "demo" : c.DR("NombreDeCuenta") = "demo" : c.DR("Canal") = 0 : c.DR("Principal") = True
        c.DR("TextInicio") = "" : c.DR("TextFinal") = ""
        Assert.False(c.update().HayError)
        Return Conexiones.BBDD.LastInsertId
    End Function

    Private Shared Sub NuevoContacto(ByVal nombre As String, ByVal movil As String, ByVal sexo As Object)
        Dim c As New Contacto(0)
        c.DR("Nombre") = nombre : c.DR("Movil") = movil : c.DR("Sexo") = sexo
        Assert.False(c.update().HayError)
    End Sub

    ''' <summary>A scheduled task saved as frmTareaProgramada saves it, and its next run.</summary>
    Private Shared Function Proxima(ByVal periodicidad As ctrTarea.tPeriodicidad, ByVal hora As String, ByVal ini As Date, ByVal fin As Date, ParamArray campos As Object()) As NextTarea
        Dim t As New TareaProgramada.TareaProgramada(0)
        t.DR("nombre") = "tarea" : t.DR("Esevento") = False : t.DR("TareaProgramada") = True
        t.DR("hora") = hora : t.DR("periodicidad") = periodicidad : t.DR("FechaIni") = ini : t.DR("FechaFin") = fin
        For i = 0 To campos.Length - 1 Step 2
            t.DR(CStr(campos(i))) = campos(i + 1)
        Next
        Assert.False(t.update().HayError)
        Dim n As New NextTarea
        n.codigo = Conexiones.BBDD.LastInsertId
        n.CalcularProximaTarea()
        Return n
    End Function

    Private Shared ReadOnly SinFin As New Date(9998, 12, 31)

    Private Class Disparo
        Inherits ctrEnviarMensajesProgramados
        Public Sub Tick()
            OnTick(EventArgs.Empty)
            Enabled = False
        End Sub
    End Class

    Private Class DisparoImportacion
        Inherits ctrImportarMensajesAutomaticos
        Public Sub Tick()
            OnTick(EventArgs.Empty)
            Enabled = False
        End Sub
    End Class

    <Fact>
    Public Sub MensajePredefinido_AltaEdicionBorradoYSeleccion()
        Dim mp As New MensajePredefinido(0)
        mp.DR("mensaje") = "Reunión mañana a las 10"
        Assert.False(mp.update().HayError)
        Dim id As Long = Conexiones.BBDD.LastInsertId
        Dim otro As New MensajePredefinido(0)
        otro.DR("mensaje") = "Llámame"
        Assert.False(otro.update().HayError)

        Dim ed As New MensajePredefinido(id)
        ed.DR("mensaje") = "Reunión mañana a las 11"
        Assert.False(ed.update().HayError)
        Assert.Equal({"Reunión mañana a las 11", "Llámame"}, Textos("select mensaje from MensajePredefinido order by idMensajePredefinido"))

        ' The composer's picker lists them and hands the chosen text back.
        Using fm As New frmSelectMensajePredefinido
            Dim elegido As String = Nothing
            AddHandler fm.Agregar, Sub(t) elegido = t
            fm.Show()
            Dim lista = CType(M(fm, "lstMensajes"), ListBox)
            Assert.Equal(2, lista.Items.Count)
            lista.SelectedIndex = 1
            CType(M(fm, "btnSeleccionar"), Button).PerformClick()
            Assert.Equal("Llámame", elegido)
        End Using

        Dim borrar As New MensajePredefinido(id)
        borrar.delete()
        Assert.Equal(1, New MensajesPredefinidos().Count)
    End Sub

    <Fact>
    Public Sub NextTarea_FechasSegunPeriodicidad()
        Dim n = Proxima(ctrTarea.tPeriodicidad.UnaSolaVez, "09:30", #3/10/2031#, SinFin)
        Assert.True(n.HayTarea)
        Assert.Equal(#3/10/2031 9:30:00 AM#, n.FechaProximaTarea)

        ' Daily from a start already passed: the run of today at 00:00 is gone, so cada days later.
        Dim hoy As Date = Now.AddMinutes(-1).Date
        n = Proxima(ctrTarea.tPeriodicidad.diaria, "00:00", #1/1/2020#, SinFin, "cada", 3)
        Assert.Equal(hoy.AddDays(3), n.FechaProximaTarea)
        n = Proxima(ctrTarea.tPeriodicidad.diaria, "10:00", #3/10/2031#, SinFin, "cada", 3)
        Assert.Equal(#3/10/2031 10:00:00 AM#, n.FechaProximaTarea)

        ' Weekly on Wednesday and Friday (bits 4 and 16), starting Monday 10/03/2031.
        n = Proxima(ctrTarea.tPeriodicidad.semanal, "10:00", #3/10/2031#, SinFin, "cada", 1, "DiasSemana", 4 + 16)
        Assert.Equal(#3/12/2031 10:00:00 AM#, n.FechaProximaTarea)

        ' Monthly by day: a day still ahead in the start month, or the next month.
        n = Proxima(ctrTarea.tPeriodicidad.mensual, "10:00", #3/10/2031#, SinFin, "MensualEsDia", True, "MensualDiaMes", 20)
        Assert.Equal(#3/20/2031 10:00:00 AM#, n.FechaProximaTarea)
        n = Proxima(ctrTarea.tPeriodicidad.mensual, "10:00", #3/10/2031#, SinFin, "MensualEsDia", True, "MensualDiaMes", 5)
        Assert.Equal(#4/5/2031 10:00:00 AM#, n.FechaProximaTarea)

        ' Monthly by week day: the third Thursday.
        n = Proxima(ctrTarea.tPeriodicidad.mensual, "10:00", #3/1/2031#, SinFin, "MensualEsDia", False, "MensualNumSemana", ctrTarea.tNumSemana.tercer, "MensualDiaSemana", ctrTarea.tDiasSemana.Jueves)
        Assert.Equal(#3/20/2031 10:00:00 AM#, n.FechaProximaTarea)
        ' The same on whole days, and at midnight: still the Thursday, not the day before.
        n.CalcularProximaTarea2()
        Assert.Equal(#3/20/2031 10:00:00 AM#, n.FechaProximaTarea)
        n = Proxima(ctrTarea.tPeriodicidad.mensual, "00:00", #3/1/2031#, SinFin, "MensualEsDia", False, "MensualNumSemana", ctrTarea.tNumSemana.tercer, "MensualDiaSemana", ctrTarea.tDiasSemana.Jueves)
        Assert.Equal(#3/20/2031#, n.FechaProximaTarea)

        n = Proxima(ctrTarea.tPeriodicidad.anual, "10:00", #3/10/2031#, SinFin, "AnualDia", 25, "AnualMes", 12)
        Assert.True(n.HayTarea)
        Assert.Equal(#12/25/2031 10:00:00 AM#, n.FechaProximaTarea)
    End Sub

    <Fact>
    Public Sub NextTarea_FinPasadoUltimoDiaDelMesYDiaBisiesto()
        ' End date passed, a single run in the past, and an end before the first chosen week day.
        Assert.False(Proxima(ctrTarea.tPeriodicidad.diaria, "10:00", #1/1/2020#, Today.AddDays(-1), "cada", 1).HayTarea)
        Assert.False(Proxima(ctrTarea.tPeriodicidad.UnaSolaVez, "10:00", #1/1/2020#, SinFin).HayTarea)
        Assert.False(Proxima(ctrTarea.tPeriodicidad.semanal, "10:00", #3/10/2031#, #3/11/2031#, "cada", 1, "DiasSemana", 4 + 16).HayTarea)

        ' Last day of the month: a day the month lacks falls on its last day.
        Dim n = Proxima(ctrTarea.tPeriodicidad.mensual, "10:00", #4/10/2031#, SinFin, "MensualEsDia", True, "MensualDiaMes", 31)
        Assert.Equal(#4/30/2031 10:00:00 AM#, n.FechaProximaTarea)
        n.CalcularProximaTarea2()
        Assert.Equal(#4/30/2031 10:00:00 AM#, n.FechaProximaTarea)
        Assert.Equal(#2/28/2031 10:00:00 AM#, Proxima(ctrTarea.tPeriodicidad.mensual, "10:00", #1/31/2031#, SinFin, "MensualEsDia", True, "MensualDiaMes", 30).FechaProximaTarea)
        Assert.Equal(#3/31/2031 10:00:00 AM#, Proxima(ctrTarea.tPeriodicidad.mensual, "10:00", #3/1/2031#, SinFin, "MensualEsDia", False, "MensualNumSemana", ctrTarea.tNumSemana.ultimo, "MensualDiaSemana", ctrTarea.tDiasSemana.Lunes).FechaProximaTarea)

        ' Leap day: 29 February in a leap year, the 28th in another.
        Assert.Equal(#2/29/2032 10:00:00 AM#, Proxima(ctrTarea.tPeriodicidad.anual, "10:00", #1/1/2032#, SinFin, "AnualDia", 29, "AnualMes", 2).FechaProximaTarea)
        Assert.Equal(#2/28/2031 10:00:00 AM#, Proxima(ctrTarea.tPeriodicidad.anual, "10:00", #1/1/2031#, SinFin, "AnualDia", 29, "AnualMes", 2).FechaProximaTarea)
        Assert.Equal(#2/29/2032 10:00:00 AM#, Proxima(ctrTarea.tPeriodicidad.mensual, "10:00", #1/31/2032#, SinFin, "MensualEsDia", True, "MensualDiaMes", 29).FechaProximaTarea)
    End Sub

    <Fact>
    Public Sub ProgramadoVencido_VaALaBandejaDeSalidaConTextosDeGenero()
        Dim idCuenta = NuevaCuenta()
        NuevoContacto("Ana", "0034600000001", "Mujer")
        NuevoContacto("Juan", "0034600000002", "Hombre")
        NuevoContacto("Alex", "0034600000003", DBNull.Value)
        cfg.write(clsConfig.TipoConfig.usuario, "txtgeneroH", "estimado")
        cfg.write(clsConfig.TipoConfig.usuario, "txtgeneroM", "estimada")
        cfg.write(clsConfig.TipoConfig.usuario, "txtgeneroND", "cliente")

        ' A single run due this minute (clear of the minute's end, so it is still this minute).
        While Now.Second > 50
            Thread.Sleep(1000)
        End While
        Dim t As New TareaProgramada.TareaProgramada(0)
        t.DR("nombre") = "Aviso" : t.DR("Esevento") = False : t.DR("TareaProgramada") = True : t.DR("periodicidad") = 0
        t.DR("hora") = Format(Now, "HH:mm") : t.DR("FechaIni") = Today : t.DR("FechaFin") = SinFin
        Assert.False(t.update().HayError)
        Dim idTarea As Long = Conexiones.BBDD.LastInsertId
        Dim tarea As New TareaProgramada.TareaProgramada(idTarea)
        For Each movil In {"0034600000001", "0034600000002", "0034600000003", "0034699999999"}
            Assert.False(tarea.addMensaje(movil, "Hola $tts $nombre").HayError)
        Next

        Using disparo As New Disparo
            disparo.IdCuentaUsada = idCuenta
            disparo.remitente = "MelbetoSMS"
            disparo.Tag = False
            disparo.Tick()
            Assert.Equal({"Hola estimada Ana", "Hola estimado Juan", "Hola cliente Alex"},
                         Textos("select mensaje from BandejaSalida where destinatario like '00346000000%' order by destinatario"))
            Assert.Equal({"Hola"}, Textos("select mensaje from BandejaSalida where destinatario='0034699999999'"))
            Assert.Equal(4, Filas("select * from BandejaSalida where remitente='MelbetoSMS' and idcuenta=" & idCuenta).Count)
            Assert.Equal(Format(Now, "HH:mm"), Format(New TareaProgramada.TareaProgramada(idTarea).DR("ultimatarea"), "HH:mm"))
            ' The run is recorded as done, so the next tick queues nothing again.
            disparo.Tick()
            Assert.Equal(4, Filas("select * from BandejaSalida").Count)
        End Using
    End Sub

    <Fact>
    Public Sub Evento_EnviarEncolaSusMensajes()
        Dim idCuenta = NuevaCuenta()
        NuevoContacto("Ana", "0034600000001", "Mujer")
        Dim ev As New MensajeEvento(0)
        ev.DR("nombre") = "Cierre" : ev.DR("TareaProgramada") = False
        Assert.False(ev.update().HayError)
        Dim evento As New MensajeEvento(Conexiones.BBDD.LastInsertId)
        Assert.False(evento.addMensaje("0034600000001", "Hoy cerramos, $tts $nombre").HayError)
        Assert.False(evento.addMensaje("0034699999998", "Hoy cerramos $nombre").HayError)
        Assert.Equal(0, New TareasProgramadas().Count)
        Assert.Equal(1, New MensajesEventos().Count)

        ' The composer's "SMS Evento" tab: the account in use, the event chosen, then Enviar.
        Using fm As New Form, c As New ctrEnvioSMS
            fm.Controls.Add(c)
            fm.Show()
            c.GetType().GetField("_CTA", B).SetValue(c, New Cuenta(idCuenta))
            Dim genero = CType(M(M(c, "CtrEnvioTexto1"), "ToolStripTextBox2"), ToolStripTextBox)
            genero.Text = "estimada" : genero.ForeColor = SystemColors.ControlText
            CType(M(c, "TabControl1"), TabControl).SelectedIndex = 4
            CType(M(M(c, "CtrEnviarEvento1"), "cmbEnventos"), ComboBox).SelectedIndex = 0
            c.Enviar()
        End Using
        Assert.Equal({"Hoy cerramos, estimada Ana", "Hoy cerramos"}, Textos("select mensaje from BandejaSalida order by destinatario"))
        Assert.Equal(1, Filas("select * from TareasProgramadas where esevento=true and ultimatarea is not null").Count)
    End Sub

    <Fact>
    Public Sub ImportacionManual_EncolaLosMensajesDelFicheroYSusContactos()
        Dim idCuenta = NuevaCuenta()
        Dim l As New Lista(0)
        l.DR("Nombre") = "Importados" : l.DR("Descripcion") = "del fichero"
        Assert.False(l.update().HayError)
        Dim fichero = Path.GetTempFileName()
        File.WriteAllText(fichero, "600123456" & vbTab & "Hola $nombre" & vbTab & "Pepe" & vbCrLf & "abc" & vbTab & "malo" & vbTab & "X" & vbCrLf &
                                   "612000111" & vbTab & "" & vbTab & "Vacio" & vbCrLf & "0034611222333" & vbTab & "Dos" & vbTab & "Luis" & vbCrLf)
        cfg.write(clsConfig.TipoConfig.usuario, "import_man_file", fichero)
        cfg.write(clsConfig.TipoConfig.usuario, "import_man_tdelim", "0")
        cfg.write(clsConfig.TipoConfig.usuario, "import_man_cmovil", "0")
        cfg.write(clsConfig.TipoConfig.usuario, "import_man_cmensaje", "1")
        cfg.write(clsConfig.TipoConfig.usuario, "import_man_cnombre", "3")
        Try
            Using principal As New frmMainNew, fm As New frmImportMensajesManual
                fm.Form = principal
                fm.IdCuentaUsada = idCuenta
                fm.Show()
                CType(M(fm, "btnSiguiente"), Button).PerformClick()
                Assert.Equal(4, CType(M(fm, "UsrListView1"), ListView).Items.Count)
                CType(M(fm, "CheckBox1"), CheckBox).Checked = True
                CType(M(fm, "UsrListView2"), ListView).Items(0).Checked = True
                ' Step 3 imports; the confirmation box of the Importar button is left out.
                fm.GetType().GetField("_Paso", B).SetValue(fm, CByte(3))
                fm.GetType().GetMethod("selectPaso", B).Invoke(fm, Nothing)
            End Using
            Assert.Equal({"Hola Pepe", "Dos"}, Textos("select mensaje from BandejaSalida order by destinatario"))
            Assert.Equal({"Pepe", "Luis"}, Textos("select nombre from Contactos order by movil"))
            Assert.Equal(2, Filas("select * from Rel_ListaContactos_Contactos").Count)
        Finally
            File.Delete(fichero)
        End Try
    End Sub

    <Fact>
    Public Sub ImportacionAutomatica_EncolaElFicheroVigiladoYLoBorra()
        Dim idCuenta = NuevaCuenta()
        Dim l As New Lista(0)
        l.DR("Nombre") = "Auto"
        Assert.False(l.update().HayError)
        Dim idLista As Long = Conexiones.BBDD.LastInsertId
        Dim fichero = Path.GetTempFileName()
        File.WriteAllText(fichero, "600555111;Auto $nombre;Marta" & vbCrLf & "bad;x;y" & vbCrLf & "611000222;Dos;Carlos" & vbCrLf)
        Dim claves = {"import_aut_active", "import_aut_file", "import_aut_tdelim", "import_aut_cmovil", "import_aut_cmensaje", "import_aut_cnombre",
                      "import_aut_interval", "import_aut_importcontact", "import_aut_importlistas"}
        Dim valores = {"1", fichero, "1", "0", "1", "3", "0", "1", CStr(idLista)}
        For i = 0 To claves.Length - 1
            cfg.write(clsConfig.TipoConfig.usuario, claves(i), valores(i))
        Next
        Using disparo As New DisparoImportacion
            disparo.IdCuentaUsada = idCuenta
            disparo.remitente = "MelbetoSMS"
            disparo.Tag = False
            disparo.Tick()
            Assert.Equal(5000, disparo.Interval)
        End Using
        Assert.False(File.Exists(fichero))
        Assert.Equal({"Auto Marta", "Dos"}, Textos("select mensaje from BandejaSalida order by destinatario"))
        Assert.Equal({"0034600555111", "0034611000222"}, Textos("select movil from Contactos order by movil"))
        Assert.Equal(2, Filas("select * from Rel_ListaContactos_Contactos where idlistacontactos=" & idLista).Count)
    End Sub

    <Fact>
    Public Sub MensajesEnviados_FiltroExportacionYReenvio()
        Dim idCuenta = NuevaCuenta()
        For Each d In {({"0034600000001", "Hola estimada Ana", "Ana"}), ({"0034600000003", "Hoy cerramos, cliente Alex", "Alex"})}
            Dim e As New BandejaEnviados.MensajeEnviados(0)
            e.DR("idCuenta") = idCuenta : e.DR("idTipoMensaje") = 1 : e.DR("FechaEnvio") = Now : e.DR("FechaEntradaBandejaSalida") = Now
            e.DR("Destinatario") = d(0) : e.DR("Mensaje") = d(1) : e.DR("NombreContacto") = d(2) : e.DR("Remitente") = "MelbetoSMS"
            Assert.False(e.update().HayError)
        Next
        Dim fichero = Path.GetTempFileName()
        Dim reenvio As String() = Nothing
        Using fm As New frmMensajesEnviados
            AddHandler fm.ReenviadosMensajes, Sub(dest, men, tipo) reenvio = {dest, men, CStr(tipo)}
            fm.Show()
            Dim lista = CType(M(fm, "UsrListView1"), ListView)
            Dim filtrar = CType(M(fm, "btnFiltrar"), Button)
            Assert.Equal(2, lista.Items.Count)
            CType(M(fm, "txtFind"), TextBox).Text = "cerramos"
            filtrar.PerformClick()
            Assert.Equal(1, lista.Items.Count)
            CType(M(fm, "DateTimePicker1"), DateTimePicker).Value = Now.AddDays(-3)
            CType(M(fm, "DateTimePicker2"), DateTimePicker).Value = Now.AddDays(-1)
            filtrar.PerformClick()
            Assert.Equal(0, lista.Items.Count)
            CType(M(fm, "RadioButton1"), RadioButton).Checked = True
            CType(M(fm, "txtFind"), TextBox).Text = ""
            filtrar.PerformClick()
            Assert.Equal(2, lista.Items.Count)

            CType(M(fm, "SaveFileDialog1"), SaveFileDialog).FileName = fichero
            fm.GetType().GetMethod("exportar", B).Invoke(fm, Nothing)
            Assert.Equal(2, File.ReadAllLines(fichero).Length)
            Assert.Contains("0034600000001" & vbTab & "demo (MelbetoSMS)" & vbTab & "Hola estimada Ana", File.ReadAllText(fichero))

            ' Resending fills the composer through the event and closes the history.
            For Each it As ListViewItem In lista.Items
                it.Selected = it.SubItems(4).Text.StartsWith("Hola")
            Next
            CType(M(fm, "btnReenvio"), Button).PerformClick()
            Assert.Equal({"0034600000001", "Hola estimada Ana", "1"}, reenvio)
        End Using
        Using fm As New frmMensajesEnviados
            AddHandler fm.ReenviadosMensajes, Sub(dest, men, tipo) reenvio = {dest, men, CStr(tipo)}
            fm.Show()
            For Each it As ListViewItem In CType(M(fm, "UsrListView1"), ListView).Items
                it.Selected = it.SubItems(4).Text.StartsWith("Hoy")
            Next
            fm.GetType().GetMethod("ReEnviarSoloTexto", B).Invoke(fm, Nothing)
            Assert.Equal({"", "Hoy cerramos, cliente Alex", "1"}, reenvio)
        End Using
        File.Delete(fichero)
    End Sub

    <Fact>
    Public Sub Preferencias_SeGuardanSeLeenYLaContraseñaSePide()
        Using fm As New frmConfig
            fm.Show()
            CType(M(fm, "txtPrefijoInternacional"), TextBox).Text = "44"
            CType(M(fm, "NumericUpDown1"), NumericUpDown).Value = 50
            CType(M(fm, "NumericUpDown2"), NumericUpDown).Value = 30
            For Each c In {"chkRunMinimized", "chkNoReintetarMensajesFallidos", "chkDeshabilitarSSL", "chkRunStart", "chkSoloMisContactos"}
                CType(M(fm, c), CheckBox).Checked = True
            Next
            CType(M(fm, "chkLog"), CheckBox).Checked = False
            CType(M(fm, "chkAvisarMensajesLargos"), CheckBox).Checked = False
            CType(M(fm, "cmbAgentaMostrar"), ComboBox).SelectedIndex = 1
            CType(M(fm, "txtPassAdmin"), TextBox).Text = "clave1"
            CType(M(fm, "txtPassAdmin2"), TextBox).Text = "clave1"
            CType(M(fm, "btnAceptar"), Button).PerformClick()
        End Using
        Dim claves = {"prefijointernacional", "lotes", "intervalout", "runminimized", "reintentar_mensajes_fallidos", "log", "disablessl", "modserver",
                      "avisomensajeslargo", "agendamostrar", "reproductor"}
        Dim valores = {"0044", "50", "30", "1", "1", "0", "1", "0", "0", "1", ""}
        For i = 0 To claves.Length - 1
            Assert.Equal(valores(i), cfg.read(clsConfig.TipoConfig.usuario, claves(i)))
        Next
        Assert.Equal(Application.ExecutablePath, Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue("MelbetoMensajesSMS"))
        Assert.Equal("1", Filas("SELECT valor FROM Configuracion WHERE clave=""sec_sctos""")(0)(0))

        ' The password set is now asked for: access is refused until it is given.
        Dim seguridad As New SecurityD.clsSecurity
        Assert.False(seguridad.AccesoPermitido())
        Assert.False(seguridad.IsPassword("otra", False))
        Assert.True(seguridad.IsPassword("clave1", False))

        ' Read back, and the autostart entry removed again.
        Using fm As New frmConfig
            fm.Show()
            Assert.Equal("0044", CType(M(fm, "txtPrefijoInternacional"), TextBox).Text)
            Assert.Equal(50D, CType(M(fm, "NumericUpDown1"), NumericUpDown).Value)
            Assert.Equal("clave1", CType(M(fm, "txtPassAdmin"), TextBox).Text)
            Assert.True(CType(M(fm, "chkRunStart"), CheckBox).Checked)
            Assert.True(CType(M(fm, "chkSoloMisContactos"), CheckBox).Checked)
            Assert.Equal(1, CType(M(fm, "cmbAgentaMostrar"), ComboBox).SelectedIndex)
            CType(M(fm, "chkRunStart"), CheckBox).Checked = False
            CType(M(fm, "btnAceptar"), Button).PerformClick()
        End Using
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue("MelbetoMensajesSMS"))
        seguridad.IsPassword("clave1", False)
    End Sub
End Class
