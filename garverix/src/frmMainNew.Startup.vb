' Runs the main window's lifecycle and toolbar. On load it restores size, position and saved texts
' from user configuration, subscribes to application and serial-mobile events, and starts two
' background threads. On closing it checks the outbox, saves window and sender settings and closes
' the mobile connection. NuevoEvento and NuevoEvento2 update toolbar buttons from events raised by
' evento, and three toolbar buttons switch views by collapsing split-container panels. The
' database menu items create, select or import a database, then close the form and start a new
' process of the same executable, so the closing handler writes the settings first; these handlers
' and the dialog-opening ones first check SecurityD access and _EstamosEnviando.
Imports System.Data
Imports System.Windows.Forms
Imports System.Media
Imports garverix.Eventos
Imports garverix.Contactos
Imports garverix.Listas
Imports garverix.Newsletter
Imports System.IO.Ports
Imports garverix.RS232
Imports garverix.SMSPremium
Partial Public Class frmMainNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Blocks closing while CtrEnvioSMS1 reports a send in progress. Otherwise it logs the exit,
    ''' offers to send pending outbox rows, saves user settings and closes the mobile link, in that
    ''' order, so a Yes to sending cancels the close before anything is saved.
    ''' </summary>
    Private Sub frmMainNew_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CtrEnvioSMS1.SeEstaEnviando Then
            MsgBox("En estos momentos la aplicación no puede cerrarse, hay procesos pendientes." & vbCrLf & "¿Desea cerrar de todas maneras?", MsgBoxStyle.Exclamation, ApplicationName)
            e.Cancel = True
        Else
            evento.newLog(clsEvent.eModoEvent.CerrarPrograma, "")
            CtrAgenda1.VamosASalir()
            Dim cfg As New clsConfig
            ' CONTROLENVIO is a lower bound on idBandejaSalida: only rows above it count as
            ' pending. A missing or non-numeric value becomes "0", so every row counts, and the
            ' check keeps the value that is concatenated into the query numeric.
            Dim strControlfinal As String = cfg.read(clsConfig.TipoConfig.usuario, "CONTROLENVIO")
            If Not IsNumeric(strControlfinal) Then strControlfinal = "0"
            Dim tbl As DataSet
            ' In server mode any pending row counts; otherwise only rows whose Emisor matches this
            ' machine and session.
            If ServerMode Then
                tbl = BBDD.consulta("Select  * FROM BandejaSalida WHERE idBandejaSalida>" & strControlfinal & " Order By fecha")
            Else
                '-varios usuarios
                Dim strSessionW As String = ""
                ' The Emisor key is the machine name plus SESSIONNAME when that is set, cut to 30
                ' characters; e.g. "PC01" and "Console" give "PC01Console". A failure keeps
                ' whatever was built so far, which may be empty.
                Try
                    strSessionW = System.Environment.MachineName
                    If Not String.IsNullOrEmpty(System.Environment.GetEnvironmentVariable("SESSIONNAME")) Then strSessionW = strSessionW & System.Environment.GetEnvironmentVariable("SESSIONNAME")
                    If strSessionW.Length > 30 Then strSessionW = Mid(strSessionW, 1, 30)
                Catch ex As Exception
                End Try
                ' Apostrophes are doubled so the name stays inside the SQL string literal.
                tbl = BBDD.consulta("Select  * FROM BandejaSalida WHERE Emisor='" & strSessionW.Replace("'", "''") & "' AND idBandejaSalida>" & strControlfinal & " Order By fecha")
            End If
            ' A Nothing result or an empty first table skips the prompt and the close goes on.
            If tbl IsNot Nothing Then
                If tbl.Tables.Count > 0 AndAlso tbl.Tables(0).Rows.Count > 0 Then
                    If MsgBox("Tiene mensajes pendientes de enviar." & vbCrLf & "¿Desea enviarlos ahora?", MsgBoxStyle.YesNo, ApplicationName) = MsgBoxResult.Yes Then
                        '-Enviar todo...
                        CtrBandejaSalida1.EnviarTodo()
                        ' Choosing to send cancels the close and returns before any setting is
                        ' saved, so the user has to close again after sending.
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
            ' btnEstadoEnvio.Tag is read as a Boolean: True stores "0" and False stores "1" under
            ' envioautomatico.
            cfg.write(clsConfig.TipoConfig.usuario, "envioautomatico", IIf(CtrBandejaSalida1.btnEstadoEnvio.Tag, "0", "1"))

            ' Size is saved only for a normal window; a minimized one keeps the earlier values and
            ' a maximized one saves just the flag, so the next load gets the last normal size.
            If Me.WindowState = FormWindowState.Maximized Then
                cfg.write(clsConfig.TipoConfig.usuario, "maximized", "1")
            ElseIf Me.WindowState = FormWindowState.Minimized Then
                'nada
            Else
                cfg.write(clsConfig.TipoConfig.usuario, "maximized", "0")
                cfg.write(clsConfig.TipoConfig.usuario, "width", CStr(Me.Width))
                ' Height is rewritten only when it differs by more than 25 pixels from the stored
                ' value; e.g. stored 600 and current 610 give i = -10 and nothing is written,
                ' while current 640 gives -40 and 640 is stored.
                If IsNumeric(cfg.read(clsConfig.TipoConfig.usuario, "height")) Then
                    Dim i As Long = CDbl(cfg.read(clsConfig.TipoConfig.usuario, "height")) - Me.Height
                    If i < -25 Or i > 25 Then
                        cfg.write(clsConfig.TipoConfig.usuario, "height", CStr(Me.Height))
                    End If
                Else
                    cfg.write(clsConfig.TipoConfig.usuario, "height", CStr(Me.Height))
                End If
            End If
            '-si quiere guardar los remitentes utilizados
            If CtrEnvioSMS1.txtRemitente.Visible Then
                '-guardar el remitente mobil
                Dim cta As Cuenta = CtrEnvioSMS1.CuentaUsada
                ' Only an SMS-channel account with a loaded row gets getRemitenteEnvio written to
                ' its remitente column and saved through update().
                If cta IsNot Nothing Then
                    If cta.DR IsNot Nothing Then
                        If cta.Canal = Cuenta.eCanal.sms Then
                            cta.DR.Item("remitente") = getRemitenteEnvio
                            cta.update()
                        End If
                    End If
                End If
                ' Keys join dremitente_ or dremitentep_ with the account's idcuenta; any error,
                ' including having no account, is swallowed so closing continues.
                Try
                    cfg.write(clsConfig.TipoConfig.usuario, "dremitente_" & cta.DR.Item("idcuenta"), CtrEnvioSMS1.cmbRemitenteMelbeto.Text)
                    cfg.write(clsConfig.TipoConfig.usuario, "dremitentep_" & cta.DR.Item("idcuenta"), CtrEnvioSMS1.txtRemitente.Text)
                Catch ex As Exception
                End Try
                ' tiporemitente is set to 3 only in this branch; the other branch leaves it as it
                ' was.
                cfg.write(clsConfig.TipoConfig.usuario, "tiporemitente", 3)
            Else
                '-guardar el remitente defecto
                Dim cta As Cuenta = CtrEnvioSMS1.CuentaUsada
                ' With txtRemitente hidden, the dremitentep_ entry for the account is cleared to
                ' an empty string.
                Try
                    cfg.write(clsConfig.TipoConfig.usuario, "dremitente_" & cta.DR.Item("idcuenta"), CtrEnvioSMS1.cmbRemitenteMelbeto.Text)
                    cfg.write(clsConfig.TipoConfig.usuario, "dremitentep_" & cta.DR.Item("idcuenta"), "")
                Catch ex As Exception
                End Try
            End If

            ' The shared serial mobile connection is closed only if it exists and reports being
            ' connected.
            If RS232.AT_MOBILE_PERSISTENT.AT_MOBILE IsNot Nothing Then
                If RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.IsConnect Then
                    RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.close()
                End If
            End If


            cfg = Nothing
            e.Cancel = False
            ' Hiding NotifyIcon1 keeps the tray icon from staying behind after the process ends.
            NotifyIcon1.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Restores settings first, then attaches event handlers, closes the splash form, starts the
    ''' two background threads and finally enables tmLoad, so the timer starts only after everything
    ''' else is set up.
    ''' </summary>
    Private Sub frmMainNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        restoreControlSend()
        Me.Icon = My.Resources.dms1
        '-componentes
        Me.SplitContainer0.Panel1Collapsed = True
        Me.SplitContainer4.Panel1Collapsed = True
        Me.SplitContainer5.Panel2Collapsed = True


        '-primeros valores
        Dim cfg As New clsConfig
        ' Stored width and height are parsed with CInt, and unparsable values fall back to 700 and
        ' 600. A missing height also gives 600, while a missing width keeps the designer width.
        If cfg.read(clsConfig.TipoConfig.usuario, "width") <> "" Then
            Try
                Me.Width = CInt(cfg.read(clsConfig.TipoConfig.usuario, "width"))
            Catch ex As Exception
                Me.Width = 700
            End Try
        End If
        If cfg.read(clsConfig.TipoConfig.usuario, "height") <> "" Then
            Try
                Me.Height = CInt(cfg.read(clsConfig.TipoConfig.usuario, "height"))
            Catch ex As Exception
                Me.Height = 600
            End Try
        Else
            Me.Height = 600
        End If
        If cfg.read(clsConfig.TipoConfig.usuario, "maximized") = "1" Then
            Me.WindowState = FormWindowState.Maximized
        Else
            ' The form is centred in the working area of the screen that contains point (30,30),
            ' or shrunk to that area and pinned to its edge; e.g. a working height of 1040 and a
            ' form height of 600 give Top = 220.
            If Me.Height < Screen.GetWorkingArea(New System.Drawing.Point(30, 30)).Size.Height Then
                Me.Top = (Screen.GetWorkingArea(New System.Drawing.Point(30, 30)).Size.Height - Me.Height) / 2
            Else
                Me.Height = Screen.GetWorkingArea(New System.Drawing.Point(30, 30)).Size.Height
                Me.Top = 0
            End If
            If Me.Width < Screen.GetWorkingArea(New System.Drawing.Point(30, 30)).Size.Width Then
                Me.Left = (Screen.GetWorkingArea(New System.Drawing.Point(30, 30)).Size.Width - Me.Width) / 2
            Else
                Me.Width = Screen.GetWorkingArea(New System.Drawing.Point(30, 30)).Size.Width
                Me.Left = 0
            End If
        End If
        ' A non-empty saved text replaces the default in each of the three ToolStripTextBoxes of
        ' CtrEnvioTexto1 and switches it to the normal text colour.
        If cfg.read(clsConfig.TipoConfig.usuario, "txtgeneroH") <> "" Then
            CtrEnvioSMS1.CtrEnvioTexto1.ToolStripTextBox1.Text = cfg.read(clsConfig.TipoConfig.usuario, "txtgeneroH")
            CtrEnvioSMS1.CtrEnvioTexto1.ToolStripTextBox1.ForeColor = SystemColors.ControlText
        End If
        If cfg.read(clsConfig.TipoConfig.usuario, "txtgeneroM") <> "" Then
            CtrEnvioSMS1.CtrEnvioTexto1.ToolStripTextBox2.Text = cfg.read(clsConfig.TipoConfig.usuario, "txtgeneroM")
            CtrEnvioSMS1.CtrEnvioTexto1.ToolStripTextBox2.ForeColor = SystemColors.ControlText
        End If
        If cfg.read(clsConfig.TipoConfig.usuario, "txtgeneroND") <> "" Then
            CtrEnvioSMS1.CtrEnvioTexto1.ToolStripTextBox3.Text = cfg.read(clsConfig.TipoConfig.usuario, "txtgeneroND")
            CtrEnvioSMS1.CtrEnvioTexto1.ToolStripTextBox3.ForeColor = SystemColors.ControlText
        End If

        ' The title and the menu item both get the version string from clsPrerequisitos appended.
        Dim pre As New clsPrerequisitos
        Dim strV As String = pre.version
        Me.Text = ApplicationName() & " (" & strV & ")"
        Me.NovedadesDeLaVersiónToolStripMenuItem.Text = Me.NovedadesDeLaVersiónToolStripMenuItem.Text & " " & strV

        '-Eventos
        AddHandler evento.EventCuentaEnvioCambio, AddressOf Me.NuevoEvento2
        AddHandler evento.EventReceived, AddressOf Me.NuevoEvento

        '-Eventos AT-MOBILE
        AddHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.ConectadoAMovil, AddressOf ConectadoAMovil
        ' These handlers attach to the shared AT_MOBILE object, which must already exist here,
        ' because AddHandler on Nothing throws. EstadoAbierto is routed to DesconectadoAMovil.
        AddHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.EstadoAbierto, AddressOf DesconectadoAMovil
        AddHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.DesconexionBlueTooth, AddressOf Me.DesconexionAlMovil
        ' Enabled only when IsInstallOldMelbeto returns a non-empty string.
        ImportarDatosDeUnaVersiónAnteriorToolStripMenuItem.Enabled = Not pre.IsInstallOldMelbeto = ""
        ' runminimized starts the form minimized and off the taskbar, overriding any maximized
        ' state set above.
        If cfg.read(clsConfig.TipoConfig.usuario, "runminimized") = "1" Then
            Me.ShowInTaskbar = False
            Me.WindowState = FormWindowState.Minimized
        End If
        '-frmSplash
        If _frmSplash IsNot Nothing Then
            _frmSplash.Close()
            _frmSplash = Nothing
        End If
        ' loadPublicidad and loadInicio run on their own threads so that loading does not hold up
        ' the form; any UI change from them has to go back through Invoke.
        Dim trIni As New System.Threading.Thread(AddressOf loadPublicidad)
        trIni.Start()
        Dim tr As New System.Threading.Thread(AddressOf loadInicio)
        tr.Start()
        ' ToolStripButton8.Tag stores a Boolean for whether "movil" equals "1", and the same test
        ' enables ToolStripButton7.
        CtrBandejaEntradaMovil1.ToolStripButton8.Tag = cfg.read(clsConfig.TipoConfig.usuario, "movil") = "1"
        Me.ToolStripButton7.Enabled = cfg.read(clsConfig.TipoConfig.usuario, "movil") = "1"
        If ToolStripButton7.Enabled Then
            Dim strPer As String = cfg.read(clsConfig.TipoConfig.usuario, "movilperfil")
            If strPer <> "" Then
                CtrBandejaEntradaMovil1.ToolStripButton8.ToolTipText = "Contectar a " & strPer
                _PerfilMovilActual = strPer         'para que se conecte al perfil predeterminado
            End If
        End If
        ' tmLoad is enabled last, after settings, handlers and threads are in place.
        tmLoad.Enabled = True

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub loadPublicidad()
        CtrPublicidad1.Cargar()
    End Sub
    Private Sub ActivarSMSPremium()
        ToolStripButton6.Enabled = True
    End Sub

    Private Sub loadInicio()
        '-SMSPremium
        loadSMSPremium()
    End Sub
    ''' <summary>
    ''' Runs on the loadInicio thread. Me.Invoke runs ActivarSMSPremium on the form's thread,
    ''' enabling ToolStripButton6 only when at least one premium account exists.
    ''' </summary>
    Private Sub loadSMSPremium()
        Dim smsp As New CuentasSMSPremium
        If smsp.Count > 0 Then
            Dim d As New SMSPremiumLoadDelegate(AddressOf ActivarSMSPremium)
            Me.Invoke(d)
        End If

    End Sub
    ''' <summary>
    ''' _CanSound gates playback: a call while it is True sets it False, so later calls are silent
    ''' until _CanSound is True again. smsrecebidos_sonoro values "1" to "4" pick a system sound;
    ''' any other value plays nothing but still clears the flag and enables TimerSound.
    ''' </summary>
    Private Sub ActivarSonido()
        If _CanSound = False Then Exit Sub
        _CanSound = False
        Dim config As New clsConfig
        Dim sel As String = config.read(clsConfig.TipoConfig.usuario, "smsrecebidos_sonoro")
        config = Nothing
        If sel = "1" Then
            System.Media.SystemSounds.Asterisk.Play()
        ElseIf sel = "2" Then
            System.Media.SystemSounds.Beep.Play()
        ElseIf sel = "3" Then
            System.Media.SystemSounds.Exclamation.Play()
        ElseIf sel = "4" Then
            System.Media.SystemSounds.Hand.Play()
        End If

        TimerSound.Enabled = True
    End Sub
    Private Sub NuevoEvento(ByVal e As clsEvent.eModoEvent, ByVal texto As String)
        '-imap
        Select Case e
            ' For IMAP events texto goes into ToolStripButton6.Tag. "0" resets the caption; any
            ' other value marks the button orange with an asterisk and calls ActivarSonido, but
            ' only while that view is not checked.
            Case clsEvent.eModoEvent.NuevoMensajeImap
                ToolStripButton6.Tag = texto
                ToolStripButton6.ForeColor = ToolStripButton1.ForeColor
                If texto = "0" Then
                    ToolStripButton6.Text = "SMS Recibidos"
                Else
                    If ToolStripButton6.Checked = False Then
                        ToolStripButton6.ForeColor = Color.DarkOrange
                        ToolStripButton6.Text = "SMS Recibidos *"
                        ActivarSonido()
                    End If
                End If
            Case clsEvent.eModoEvent.progressAction
                ' texto is a percentage: "0" or 100 and above hide and reset the bar, and values
                ' in between show it; e.g. "45" shows the bar at 45. Errors while setting it are
                ' ignored.
                If texto = "0" Or CInt(texto) >= "100" Then
                    Try
                        Me.ToolStripProgressBar1.Visible = False
                        Me.ToolStripProgressBar1.Value = 0
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        Me.ToolStripProgressBar1.Visible = True
                        Me.ToolStripProgressBar1.Value = CInt(texto)
                    Catch ex As Exception
                    End Try
                End If
            ' Premium accounts are counted again so that ToolStripButton6 stays enabled only while
            ' at least one exists.
            Case clsEvent.eModoEvent.SMSPremiumCFG
                Dim premium As New CuentasSMSPremium
                ToolStripButton6.Enabled = premium.Count > 0
                premium = Nothing
            ' Re-reads the default mobile settings. If the connect button is checked and the new
            ' non-empty profile differs from _PerfilMovilActual, that button's click handler is
            ' called directly before the new profile is recorded.
            Case clsEvent.eModoEvent.CambioMovilPredeterminado
                Dim cfg As New clsConfig
                CtrBandejaEntradaMovil1.ToolStripButton8.Tag = cfg.read(clsConfig.TipoConfig.usuario, "movil") = "1"
                ToolStripButton7.Enabled = CtrBandejaEntradaMovil1.ToolStripButton8.Tag
                If CtrBandejaEntradaMovil1.ToolStripButton8.Tag Then
                    Dim strPerf As String = cfg.read(clsConfig.TipoConfig.usuario, "movilperfil")
                    If CtrBandejaEntradaMovil1.ToolStripButton8.Checked AndAlso strPerf <> "" AndAlso strPerf <> _PerfilMovilActual Then
                        CtrBandejaEntradaMovil1.ToolStripButton8_Click(Nothing, Nothing)
                        'y luego a cambiarlo
                    End If
                    If strPerf <> "" Then
                        CtrBandejaEntradaMovil1.ToolStripButton8.ToolTipText = "Contectar a " & strPerf
                        _PerfilMovilActual = strPerf         'para que se conecte al perfil predeterminado
                    End If
                Else
                    ' With no mobile configured the tooltip falls back to the generic text.
                    CtrBandejaEntradaMovil1.ToolStripButton8.ToolTipText = "Contectar a Mi Móvil"
                End If
            ' The new-message icons change only while the matching view is not checked; that
            ' view's click handler puts the plain icon back.
            Case clsEvent.eModoEvent.LlegaMensajeMovil
                If ToolStripButton7.Checked = False Then
                    Me.ToolStripButton7.Image = My.Resources.mobilebandejasms
                End If
            Case clsEvent.eModoEvent.bandejaentrada
                If ToolStripButton6.Checked = False Then
                    Me.ToolStripButton6.Image = My.Resources.smspremiumsms
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Account-type changes switch the web-list and delivery-status menu items on for
    ''' CambioCuentaUsada and off for CambioCuentaMovil; cta is not read.
    ''' </summary>
    Private Sub NuevoEvento2(ByVal e As clsEvent.eModoEvent, ByVal cta As Cuenta)
        Select Case e
            Case clsEvent.eModoEvent.CambioCuentaUsada
                ListasWEBMenuItem11.Enabled = True
                VerEstadoDeEntregaDeLosMensajesEnviadosToolStripMenuItem.Enabled = True
            Case clsEvent.eModoEvent.CambioCuentaMovil
                ListasWEBMenuItem11.Enabled = False
                VerEstadoDeEntregaDeLosMensajesEnviadosToolStripMenuItem.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Each state change reported by the outbox passes the send-state Tag to EventoTimer.
    ''' </summary>
    Private Sub CtrBandejaSalida1_changeEstado() Handles CtrBandejaSalida1.changeEstado
        CtrBandejaSalida1.EventoTimer(CtrBandejaSalida1.btnEstadoEnvio.Tag)
    End Sub

    ''' <summary>
    ''' Pending outbox sends go through CtrEnvioSMS1.Enviar.
    ''' </summary>
    Private Sub CtrBandejaSalida1_EnviarPendiente() Handles CtrBandejaSalida1.EnviarPendiente
        CtrEnvioSMS1.Enviar()
    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        openContactos()
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        openListas()
    End Sub
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' changeCuentas from frmCuentas is routed to reloadCuentas, which refreshes the balance in
        ' CtrViewCuenta1.
        If SecurityD.SecurityD.SolicitarAcceso = False Then Exit Sub
        If _EstamosEnviando Then Exit Sub
        Dim fr As New frmCuentas
        AddHandler fr.changeCuentas, AddressOf reloadCuentas
        fr.ShowDialog()
    End Sub

    Private Sub reloadCuentas()
        CtrViewCuenta1.actualizarSaldo()
    End Sub

    ''' <summary>
    ''' Buttons 4, 6 and 7 act as a radio group: each sets the collapse flags for its view, checks
    ''' itself and unchecks the other two and ToolStripButton9. Collapsing one panel and then
    ''' expanding the other gives the same layout on every platform.
    ''' </summary>
    Friend Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Me.SplitContainer4.Panel1Collapsed = True
        Me.SplitContainer0.Panel1Collapsed = True
        Me.SplitContainer5.Panel2Collapsed = True
        ' Mono does not reopen the other panel when one is collapsed (.NET does).
        Me.SplitContainer5.Panel1Collapsed = False : Me.SplitContainer4.Panel2Collapsed = False : Me.SplitContainer0.Panel2Collapsed = False
        Me.ToolStripButton6.Checked = False
        Me.ToolStripButton4.Checked = True
        Me.ToolStripButton7.Checked = False
        Me.ToolStripButton9.Checked = False
    End Sub
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' Opening this view clears the new-message image, caption and orange colour set by
        ' NuevoEvento.
        Me.ToolStripButton6.Image = My.Resources.smspremium
        Me.SplitContainer4.Panel1Collapsed = True
        Me.SplitContainer0.Panel2Collapsed = True
        Me.SplitContainer5.Panel2Collapsed = True
        ' Mono does not reopen the other panel when one is collapsed (.NET does).
        Me.SplitContainer5.Panel1Collapsed = False : Me.SplitContainer4.Panel2Collapsed = False : Me.SplitContainer0.Panel1Collapsed = False
        Me.ToolStripButton6.Checked = True
        Me.ToolStripButton4.Checked = False
        Me.ToolStripButton7.Checked = False
        Me.ToolStripButton9.Checked = False
        '-restablecer
        ToolStripButton6.Text = "SMS Recibidos"
        ToolStripButton6.ForeColor = ToolStripButton1.ForeColor
    End Sub
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Only SplitContainer4 and SplitContainer5 change here; SplitContainer0 keeps its current
        ' state.
        Me.ToolStripButton7.Image = My.Resources.mobilebandeja
        Me.SplitContainer4.Panel2Collapsed = True
        Me.SplitContainer5.Panel2Collapsed = True
        Me.SplitContainer5.Panel1Collapsed = False : Me.SplitContainer4.Panel1Collapsed = False ' Mono: see ToolStripButton4_Click
        Me.ToolStripButton4.Checked = False
        Me.ToolStripButton6.Checked = False
        Me.ToolStripButton7.Checked = True
        Me.ToolStripButton9.Checked = False
    End Sub

    ''' <summary>
    ''' Creates a new database. After the access checks it asks for a file, builds the structure
    ''' with clsCreateMDB, points pathdb at the file, clears CONTROLENVIO, deletes the mobile
    ''' profiles folder and restarts the program.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        '-establecemos rutas
        Dim pre As New clsPrerequisitos
        OpenFileDialog1.InitialDirectory = pre.PathProgram
        pre = Nothing
        If SecurityD.SecurityD.SolicitarAcceso = False Then Exit Sub
        If _EstamosEnviando Then Exit Sub
        SaveFileDialog1.FileName = "bdMelbetoMensajes.mdb"
        If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' An existing file is deleted only after confirmation. If the file is still there
            ' afterwards or deletion throws, the handler stops without changing any setting.
            If System.IO.File.Exists(SaveFileDialog1.FileName) Then
                If MsgBox("Esta Base de Datos ya Existe. ¿Desea borrar su contendo?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, ApplicationName) <> MsgBoxResult.Yes Then
                    Exit Sub
                Else
                    '-Borrar bbdd
                    Try
                        Kill(SaveFileDialog1.FileName)
                        If System.IO.File.Exists(SaveFileDialog1.FileName) Then
                            MsgBox("Error al borrar la Base de Datos", MsgBoxStyle.Exclamation, ApplicationName)
                            Exit Sub
                        Else
                            Me.Cursor = Cursors.WaitCursor
                            Dim createBBDD As New clsCreateMDB(SaveFileDialog1.FileName)
                            createBBDD.createEstructureCurrentVersion()
                            'crear estructura
                            Me.Cursor = Cursors.Default
                        End If
                    Catch ex As Exception
                        MsgBox("Error al borrar la Base de Datos", MsgBoxStyle.Exclamation, ApplicationName)
                        Exit Sub
                    End Try
                End If
            Else
                '-crear base de datos
                Me.Cursor = Cursors.WaitCursor
                Dim createBBDD As New clsCreateMDB(SaveFileDialog1.FileName)
                createBBDD.createEstructureCurrentVersion()
                'crear estructura
                Me.Cursor = Cursors.Default
            End If

            '-Guardar Ruta
            Dim cfg As New clsConfig
            cfg.write(clsConfig.TipoConfig.usuario, "pathdb", SaveFileDialog1.FileName)
            '-anular control de envio
            cfg.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", "")
            cfg = Nothing

            '-borramos todos los perfiles moviles
            Dim preq As New clsPrerequisitos
            Try
                ' The profile folder is removed recursively; a missing folder or any other failure
                ' is ignored.
                System.IO.Directory.Delete(preq.PathProgram & "perfilesmoviles", True)
            Catch ex As Exception
            End Try
            ' Me.Close raises FormClosing, which saves the settings, before the new instance is
            ' started from the same executable path.
            preq = Nothing
            '-reiniciamos programa
            Me.Close()
            ' No Application.DoEvents() here: on Mono it takes the closed main form's quit message and Application.Run never returns.
            Call System.Diagnostics.Process.Start(System.Windows.Forms.Application.ExecutablePath) ' REIINIICA EL PROGRAMA
        End If
    End Sub

    ''' <summary>
    ''' frmSelectBBDD chooses the database. An OK result clears the mobile profiles and restarts;
    ''' any other result leaves everything unchanged.
    ''' </summary>
    Private Sub SeleccionaBaseDeDatosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeleccionaBaseDeDatosToolStripMenuItem.Click
        If SecurityD.SecurityD.SolicitarAcceso = False Then Exit Sub
        If _EstamosEnviando Then Exit Sub
        Dim fr As New frmSelectBBDD
        If fr.ShowDialog = Windows.Forms.DialogResult.OK Then
            '-borramos todos los perfiles moviles
            Dim preq As New clsPrerequisitos
            Try
                System.IO.Directory.Delete(preq.PathProgram & "perfilesmoviles", True)
            Catch ex As Exception
            End Try
            preq = Nothing
            '-reiniciamos programa
            Me.Close()
            ' No Application.DoEvents() here (see SalirToolStripMenuItem_Click).
            Call System.Diagnostics.Process.Start(System.Windows.Forms.Application.ExecutablePath) ' REIINIICA EL PROGRAMA
        End If
    End Sub
    Private Sub EliminarBaseDeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarBaseDeToolStripMenuItem.Click
        If SecurityD.SecurityD.SolicitarAcceso = False Then Exit Sub
        If _EstamosEnviando Then Exit Sub
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Both are compared as full paths, as the stored pathdb can hold doubled separators.
            If System.IO.Path.GetFullPath((New clsConfig).read(clsConfig.TipoConfig.usuario, "pathdb").Replace("\", System.IO.Path.DirectorySeparatorChar)).ToLower = System.IO.Path.GetFullPath(OpenFileDialog1.FileName).ToLower Then
                MsgBox("Esta Base de datos esta usada actualmente." & vbCrLf & "Modifique la Base de Datos antes de eliminarla", MsgBoxStyle.Exclamation, ApplicationName)
                Exit Sub
            End If
            If MsgBox("¿Está seguro que desea eliminar esta Base de Datos?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, ApplicationName) <> MsgBoxResult.Yes Then
                'no hacemos nada
            Else
                '-borramos la bbdd
                System.IO.File.Delete(OpenFileDialog1.FileName)
                ' After another database is deleted the form closes without starting a new
                ' instance.
                Me.Close()
            End If
        End If
    End Sub

    Private Sub ImportarDatosDeUnaVersiónAnteriorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportarDatosDeUnaVersiónAnteriorToolStripMenuItem.Click
        If SecurityD.SecurityD.SolicitarAcceso = False Then Exit Sub
        If _EstamosEnviando Then Exit Sub
        Dim fr As New frmImportLastVersion
        ' Only an OK result from frmImportLastVersion closes and restarts the program.
        If fr.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.Close()
            ' No Application.DoEvents() here (see SalirToolStripMenuItem_Click).
            Call System.Diagnostics.Process.Start(System.Windows.Forms.Application.ExecutablePath) ' REIINIICA EL PROGRAMA
        End If
    End Sub

    ''' <summary>
    ''' Exiting asks for confirmation but has no access check; the close still goes through
    ''' FormClosing.
    ''' </summary>
    Private Sub SalirToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem1.Click
        If _EstamosEnviando Then Exit Sub
        If MsgBox("¿Está seguro que desea salir de la aplicación?", MsgBoxStyle.YesNo, ApplicationName) = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Both contact dialogs open modally with this form as owner, after the same access and sending
    ''' checks.
    ''' </summary>
    Private Sub openContactos()
        If SecurityD.SecurityD.SolicitarAcceso = False Then Exit Sub
        If _EstamosEnviando Then Exit Sub
        Dim fr As New frmContactos
        fr.ShowDialog(Me)
    End Sub

    Private Sub openNewContacto()
        If SecurityD.SecurityD.SolicitarAcceso = False Then Exit Sub
        If _EstamosEnviando Then Exit Sub
        Dim fr As New frmContactoEdit
        fr.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' The form is disposed explicitly because a form shown with ShowDialog is not disposed when it
    ''' closes.
    ''' </summary>
    Private Sub AgendaMovilToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgendaMovilToolStripMenuItem11.Click
        If SecurityD.SecurityD.SolicitarAcceso = False Then Exit Sub
        If _EstamosEnviando Then Exit Sub
        Dim fr As New frmSelectContactMobile
        fr.ShowDialog()
        fr.Dispose()
    End Sub

End Class
