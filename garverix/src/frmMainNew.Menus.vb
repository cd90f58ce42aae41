' Implements the main window's menus and its start-up work. Most menu items open a modal dialog
' only when SecurityD.SolicitarAcceso passes and _EstamosEnviando is false, so nothing opens while
' a send is running. Dialogs that change data report back through events: some go to
' Eventos.evento.newLog, which announces changes to contacts, lists or the outbox, and others go
' to handlers here such as ReEnviarMensajeEnviado, which refills the send control. Start-up runs
' once from tmLoad_Tick, which loads accounts, inboxes and the send control and then runs
' TareasIniciales. The remaining handlers cover logs, backups, feedback about the mobile
' connection and hiding to the tray on minimise.
Imports System.IO
Imports System.IO.Ports

Imports garverix.SecurityD
Imports garverix.RS232

Partial Public Class frmMainNew
    Inherits System.Windows.Forms.Form

#Region "Procedimientos de carga de contenidos"
    Private Sub openListas()
        ' In VB, And does not short-circuit, so SolicitarAcceso is evaluated even while a send is
        ' in progress. The dialog opens only when both conditions hold, and the same guard is
        ' repeated in most handlers below.
        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then
            Dim frmListas As New frmListas
            ' The account currently selected in the account viewer is handed over, so the lists
            ' dialog works against that account.
            frmListas.IdCuentaUsada = CtrViewCuenta1.idCuenta
            frmListas.ShowDialog(Me)
        End If
    End Sub

    Private Sub openNewLista()
        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then
            Dim fm As New frmLista
            fm.ShowDialog(Me)
        End If
    End Sub

    Private Sub importarContactos()
        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then
            Dim fmConfig As New frmImportContactNEW
            fmConfig.ShowDialog(Me)
        End If
    End Sub
#End Region

#Region "Eventos Menu"

    Private Sub ContactosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContactosToolStripMenuItem.Click
        openContactos()
    End Sub

    Private Sub ListasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListasToolStripMenuItem.Click
        openListas()
    End Sub

    Private Sub ImportarContactosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportarContactosToolStripMenuItem.Click
        importarContactos()
    End Sub

    Private Sub ExportarContactosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarContactosToolStripMenuItem.Click
        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then
            Dim f As New frmBusquedaAvanzada
            ' The search form is never shown here; SoloExportar is called on a fresh instance, so
            ' any export interface comes from that method itself.
            f.SoloExportar()
        End If
    End Sub

#Region "IMPORT EXPORT MENSAJE MANUALES"
    Private Sub importarMensajesAuto()
        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then
            Dim fmConfig As New frmImportMensajesAuto
            fmConfig.ShowDialog(Me)
        End If
    End Sub

    Private Sub importarMensajesManuales()
        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then
            Dim fm As New frmImportMensajesManual
            ' The dialog gets a reference to this window and the selected account before it is
            ' shown, because it needs both while importing.
            fm.Form = Me
            fm.IdCuentaUsada = CtrViewCuenta1.idCuenta
            ' Each change event from the import dialog is relayed as a global event through newLog
            ' with an empty detail string, so other views can react to new contacts, lists or
            ' outbox entries.
            AddHandler fm.changeContactos, Sub() Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioContactos, "")
            AddHandler fm.changeListas, Sub() Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioLista, "")
            AddHandler fm.changeBandejaSalida, Sub() Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.bandejasalida, "")
            fm.ShowDialog(Me)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Runs when the sent-messages history raises ReenviadosMensajes. It puts the recipient into
    ''' the send control and selects the tab that matches tipoMensaje: 1 is text, 6 is the WAP push
    ''' form, and any other value goes to the multimedia tab.
    ''' </summary>
    Private Sub ReEnviarMensajeEnviado(ByVal destinatario As String, ByVal mensaje As String, ByVal tipoMensaje As Integer)
        Me.CtrEnvioSMS1.CtrAutoCompleteTextBox1.TextBox1.Text = destinatario

        Select Case tipoMensaje
            Case 1 'Texto
                Me.CtrEnvioSMS1.TabControl1.SelectedTab = CtrEnvioSMS1.TabPage1
                Me.CtrEnvioSMS1.CtrEnvioTexto1.txtMensaje.Text = mensaje
            Case 6 'Wappush
                Me.CtrEnvioSMS1.TabControl1.SelectedTab = CtrEnvioSMS1.TabPage4
                Try
                    With Me.CtrEnvioSMS1.CtrEnvioUrlWAP1
                        ' The stored WAP message holds its parts joined by ":wp:". The last part
                        ' is the title and the one before it is the URL, so "A:wp:B" gives title B
                        ' and URL A.
                        .txtTitulo.Text = Split(mensaje, ":wp:")(Split(mensaje, ":wp:").Length - 1)
                        ' If the message has no ":wp:", Length - 2 is -1 and this line throws. The
                        ' empty Catch swallows that error, leaving the whole message as the title
                        ' and the URL field unchanged.
                        .txtURL.Text = Split(mensaje, ":wp:")(Split(mensaje, ":wp:").Length - 2)
                    End With
                Catch ex As Exception
                End Try
            Case Else 'Imagen, Sonido, Nokia
                Me.CtrEnvioSMS1.TabControl1.SelectedTab = CtrEnvioSMS1.TabPage3
                ' Only the text after the last ":" becomes the title. For "x:y:z" that is "z", and
                ' a message with no colon is copied whole.
                Me.CtrEnvioSMS1.CtrEnvioMultimedia1.txtTitulo.Text = mensaje.Split(":")(mensaje.Split(":").Length - 1)
        End Select

    End Sub

    Private Sub MensajesPredefinidosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MensajesPredefinidosToolStripMenuItem.Click
        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then
            Dim fm As New frmMensajesPredefinidos
            fm.ShowDialog(Me)
        End If
    End Sub

    Private Sub HistoricoDeMensajesEnviadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoricoDeMensajesEnviadosToolStripMenuItem.Click
        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then
            Dim fm As New frmMensajesEnviados
            ' The history dialog calls back into this form to prefill a resend, so it does not
            ' need its own copy of the send control.
            AddHandler fm.ReenviadosMensajes, AddressOf ReEnviarMensajeEnviado
            fm.ShowDialog(Me)
        End If
    End Sub

    Private Sub MensajesProgramadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MensajesProgramadosToolStripMenuItem.Click
        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then
            Dim fm As New frmMensajesProgramados
            fm.ShowDialog(Me)
        End If
    End Sub

    Private Sub ImportaciónDeMesnajesManualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónDeMesnajesManualToolStripMenuItem.Click
        importarMensajesManuales()
    End Sub

    Private Sub ExportaciónDeMensajesManualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportaciónDeMensajesManualToolStripMenuItem.Click
        importarMensajesAuto()
    End Sub

    Private Sub CuentasMelbetoSMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CuentasMelbetoSMSToolStripMenuItem.Click
        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then
            Dim fm As New frmCuentas
            ' This dialog is opened without an owner. When its accounts change, reloadCuentas runs
            ' on this form.
            AddHandler fm.changeCuentas, AddressOf reloadCuentas
            fm.ShowDialog()
        End If
    End Sub

    Private Sub CuentasSMSPremiumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CuentasSMSPremiumToolStripMenuItem.Click
        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then
            Dim fm As New frmCuentasSMSPremium
            fm.ShowDialog(Me)
        End If
    End Sub

    Friend Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then
            ' When account verification fails, the code looks for an existing account with Canal
            ' 0. That decides which message appears: an inactive or unverifiable user, or an offer
            ' to register.
            If SecurityD.VerificacionCuenta Then
                Dim fm As New frmBlueToothPerfiles
                fm.ShowDialog(Me)
            Else
                Dim cs As New Cuentas
                Dim existeCuenta As Boolean = False
                For Each c As Cuenta In cs
                    If c.Canal = 0 Then
                        existeCuenta = True
                        Exit For
                    End If
                Next
                ' If no account has Canal 0 and the user answers Yes, the ToolStripMenuItem14
                ' handler runs with no sender and no arguments.
                cs = Nothing
                If existeCuenta Then
                    MsgBox("El uso de la aplicación Melbeto Mensajes SMS requiere disponer de una cuenta válida en Melbeto Mensajes SMS. Su usuario no está activo o no es posible verificar su estado." & vbNewLine & "Compruebe que su usuario está activo y/o que la aplicación dispone de conexión a Internet, pulsando sobre la opción Actualizar Saldo.", MsgBoxStyle.Exclamation, ApplicationName)
                ElseIf MsgBox("El uso de la aplicación Melbeto Mensajes SMS requiere disponer de una cuenta válida en Melbeto Mensajes SMS, registre su usuario en http://www.producto.example." & vbNewLine & vbNewLine & "¿desea registrar ahora su usuario?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, ApplicationName) = MsgBoxResult.Yes Then
                    ToolStripMenuItem14_Click(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

#End Region

#Region "Menu Herramientas"
    Private Sub PreferenciasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreferenciasToolStripMenuItem.Click
        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then
            Dim fmConfig As New frmConfig
            fmConfig.ShowDialog(Me)
            ' The agenda is reloaded after the preferences dialog closes so that it reflects any
            ' settings changed there.
            CtrAgenda1.loadContactos()
        End If
    End Sub

    Private Sub LogDeHoyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogDeHoyToolStripMenuItem.Click
        Dim clsP As New clsPrerequisitos
        Try
            ' Today's log file name is the current date as four-digit year, month and day,
            ' followed by a fixed suffix, inside the log folder under PathProgramData.
            ' Process.Start opens it with the shell's associated program.
            System.Diagnostics.Process.Start(clsP.PathProgramData & "log\" & Format(Now, "yyyyMMdd") & "-descommensajessms.log")
        Catch ex As Exception
            Dim clsConf As New clsConfig
            ' If the file cannot be opened and the "log" user setting is not "1", the message adds
            ' a hint to turn logging on. When logging is already on, only the plain error is
            ' shown.
            If clsConf.read(clsConfig.TipoConfig.usuario, "log") <> "1" Then
                MsgBox("Error al abrir el fichero de Logs." & vbNewLine & "Puede activar los logs del programa desde la configuración del mismo.", MsgBoxStyle.Exclamation, ApplicationName)
            Else
                MsgBox("Error al abrir el fichero de Logs.", MsgBoxStyle.Exclamation, ApplicationName)
            End If
        End Try
        clsP = Nothing
    End Sub

    Private Sub LogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogToolStripMenuItem.Click
        Dim clsP As New clsPrerequisitos
        ' Opens the log folder itself. Unlike the handler above, a failure here is not caught.
        System.Diagnostics.Process.Start(clsP.PathProgramData & "log\")
        clsP = Nothing
    End Sub

    Private Sub AyudaToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AyudaToolStripMenuItem1.Click
        Dim clsP As New clsPrerequisitos
        ' The help file is expected in the program folder, and the viewer opens on its table of
        ' contents.
        Help.ShowHelp(Me, clsP.PathProgram & "\Melbeto Mensajes.chm", HelpNavigator.TableOfContents)
    End Sub

    Private Sub FAQToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FAQToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.producto.example/faqs.php")
    End Sub

    Private Sub SugerenciasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SugerenciasToolStripMenuItem.Click
        Dim fmContact As New frmSuggest()
        ' The suggestion form's checkbox is hidden when the form is opened from the menu. The
        ' start-up path in TareasIniciales shows it with the checkbox left as designed.
        fmContact.CheckBox1.Visible = False
        fmContact.ShowDialog(Me)
    End Sub

    Private Sub NovedadesDeLaVersiónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NovedadesDeLaVersiónToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.producto.example/newversion.html")
    End Sub

    Private Sub IrAWwwdescomsmscomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IrAWwwdescomsmscomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.producto.example")
    End Sub

    Private Sub CondicionesDeUsoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CondicionesDeUsoToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.empresa.example/condiciones-SMS-Premium.html")
    End Sub

    Private Sub ContactarConMelbetoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContactarConMelbetoToolStripMenuItem.Click
        Dim fmContact As New frmContactar
        fmContact.ShowDialog(Me)
    End Sub

    Private Sub AcercaDeMelbetoSMSMensajesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcercaDeMelbetoSMSMensajesToolStripMenuItem.Click
        Dim fmContact As New frmAcercaDe
        fmContact.ShowDialog(Me)
    End Sub

    Private Sub SalirToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem2.Click
        ' Exiting is refused silently while a send is running, and otherwise the user must confirm
        ' first.
        If _EstamosEnviando Then Exit Sub
        If MsgBox("¿Está seguro que desea salir de la aplicación?", MsgBoxStyle.YesNo, ApplicationName) = MsgBoxResult.Yes Then Me.Close()
    End Sub

    ''' <summary>
    ''' Reports the result of a mobile connection attempt. On success it enables the mobile agenda
    ''' and sets the inbox toggle to its checked, "disconnect" state. On failure it calls
    ''' DesconectarDelMovil on the inbox control.
    ''' </summary>
    Private Sub ConectadoAMovil(ByVal conectado As Boolean, ByVal descripcion As String)
        If conectado Then
            Me.AgendaMovilToolStripMenuItem11.Enabled = True
            Me.CtrBandejaEntradaMovil1.ToolStripButton8.Checked = True
            Me.CtrBandejaEntradaMovil1.ToolStripButton8.Enabled = True
            Me.CtrBandejaEntradaMovil1.ToolStripButton8.ToolTipText = "Desconectar de Mi Móvil"
            ' The progress form's controls are updated inside Try with an empty Catch, so an error
            ' there does not stop the rest of the handler.
            Try
                Me.frmProcess.Label1.Text = "Conexión al Móvil establecida."
                Me.frmProcess.Label2.Text = "Conectado a " & descripcion
                Me.frmProcess.Button1.Visible = True
                Me.frmProcess.Button1.Enabled = True
            Catch ex As Exception
            End Try
        Else
            Try
                Me.frmProcess.Label1.Text = "No es posible conectar con el Móvil."
                Me.frmProcess.Label2.Text = "Revise la conexión con su móvil y reiniciela si es necesario."
                Me.frmProcess.Button1.Visible = True
                Me.frmProcess.Button1.Enabled = True
                ' Refresh repaints the progress form at once, so the failure text appears before
                ' DesconectarDelMovil runs.
                Me.frmProcess.Refresh()
            Catch ex As Exception
            End Try
            Me.CtrBandejaEntradaMovil1.DesconectarDelMovil()
        End If
    End Sub

    ''' <summary>
    ''' The flag works the other way round from its name. False resets the toggle and disables the
    ''' mobile agenda, while True asks AT_MOBILE to check the device.
    ''' </summary>
    Private Sub DesconectadoAMovil(ByVal conectado As Boolean)
        If Not conectado Then
            Me.CtrBandejaEntradaMovil1.ToolStripButton8.Checked = False
            Me.CtrBandejaEntradaMovil1.ToolStripButton8.Enabled = True
            Me.AgendaMovilToolStripMenuItem11.Enabled = False
            Try
                Me.frmProcess.Label1.Text = "No es posible conectar con el Móvil."
                Me.frmProcess.Label2.Text = "Revise la conexión con su móvil y reiniciela si es necesario."
                Me.frmProcess.Button1.Visible = True
                Me.frmProcess.Button1.Enabled = True
                ' DoEvents lets the progress form repaint before control returns to the caller.
                Application.DoEvents()
            Catch ex As Exception
            End Try
        Else
            Call AT_MOBILE_PERSISTENT.AT_MOBILE.DispositivoCorrecto()
        End If
    End Sub

    Private Sub DesconexionAlMovil()
        ' Closing is deferred to TimerDisconnectBlueTooth rather than done here, and it is
        ' scheduled only while the toggle shows a live connection.
        If Me.CtrBandejaEntradaMovil1.ToolStripButton8.Checked Then
            Me.TimerDisconnectBlueTooth.Enabled = True
        End If
    End Sub
#End Region

    Private Sub CtrBandejaSalida1_ProcesandoEnvio(ByVal estado As Boolean) Handles CtrBandejaSalida1.ProcesandoEnvio
        ' The sending state is pushed to both the send control and the outbox, so each can act on
        ' whether a send is running.
        Me.CtrEnvioSMS1.SeEstaEnviando = estado
        Me.CtrBandejaSalida1.Modificar(estado)
    End Sub

    Private Sub TareasIniciales()
        ' The outbox load timer is started before anything else, so it still starts even when the
        ' method exits early below.
        Me.CtrBandejaSalida1.timerLoad.Enabled = True
        Dim cs As New Cuentas 'cuentas sms, se usa como variable temporal
        ' From here on, a runtime error skips to the next statement instead of raising, so the
        ' steps below run on a best-effort basis.
        On Error Resume Next
        If cs.Count = 0 Then
            cs = Nothing
            Exit Sub
        End If
        ' The update check uses the version reported for the main account. A value of "0" skips
        ' the check.
        Dim VersionTelapp As String = cs.CuentaPrincipal.sms.VersionTelapp
        cs = Nothing

        If VersionTelapp = "0" Then Exit Sub

        ' Versions are compared part by part: major, then minor, then the third part. For a
        ' reported "2.1.0" against a local "2.0.5", the majors are equal and Val(1) > Val(0), so
        ' an update is offered.
        Dim proteetedVersion As String() = VersionTelapp.Split(".")
        Dim myVersion As String() = New clsPrerequisitos().version.Split(".")
        Dim Nueva_versión As Boolean = False
        If Val(proteetedVersion(0)) > Val(myVersion(0)) Then
            Nueva_versión = True
        Else
            If proteetedVersion(0) = myVersion(0) Then
                If Val(proteetedVersion(1)) > Val(myVersion(1)) Then
                    Nueva_versión = True
                Else
                    If proteetedVersion(1) = myVersion(1) Then
                        If Val(proteetedVersion(2)) > Val(myVersion(2)) Then
                            Nueva_versión = True
                        ElseIf proteetedVersion(2) = myVersion(2) Then
                            Nueva_versión = False
                        Else
                            Nueva_versión = False
                        End If
                    End If
                End If
            End If
        End If
        If Nueva_versión Then
            If MsgBox("Se ha detectado una nueva versión del programa." & vbNewLine & "¿Desea actualizar a la versión " & VersionTelapp & "?", MsgBoxStyle.YesNo, ApplicationName) = MsgBoxResult.Yes Then
                System.Diagnostics.Process.Start("http://www.producto.example/descargas.html")
                ' If the user accepts, the downloads page opens and the application exits at once.
                Application.Exit()
            End If
        End If

        Dim SuggestVisible As New clsConfig
        ' The suggestion dialog is shown at start-up unless the "suggest_visible" user setting is
        ' "1".
        If SuggestVisible.read(clsConfig.TipoConfig.usuario, "suggest_visible") <> "1" Then
            Dim newSuggest As New frmSuggest
            newSuggest.ShowDialog(Me)
        End If

        SuggestVisible = Nothing
    End Sub

#Region "Prueba mensaje "
    Private Sub borrar()
        ' Uses late binding to create a COM sending object by its ProgID. It queues one SMS and
        ' one WAP message, sends them, and reports each SMS result when the authentication result
        ' is "1", or the authentication comment otherwise.
        Dim x As Object = CreateObject("dcXMLSend.XMLSendClass")
        x.Usuario = "nombre_de_usuario"
        x.Clave = "contraseña_de_acceso"
        x.Remitente = "Remitente personalizado"

        x.XMLMensajes.MensajesSMS.Add("1", "0034xxxxxxxxx", "SMS pruebas", "")
        x.XMLMensajes.MensajesWAP.Add("4", "0034xxxxxxxxx", "Melodia", "http://www.mipagina.example/cancion.mp3", "")

        x.SendXML("", "")

        If x.RXAutentificacion.Resultado = "1" Then
            For Each sms As Object In x.XMLMensajes.MensajesSMS
                If sms.Resultado Then
                    MsgBox("OK: Mensaje (" & sms.Key & ") enviado.")
                Else
                    MsgBox("ERROR: Mensaje (" & sms.Key & "): " & sms.Comentario, , "Envío Fallido ")
                End If
            Next
        Else
            MsgBox(x.RXAutentificacion.Comentario, , "Error de Acceso ")
        End If
    End Sub
#End Region

    Private Sub tmLoad_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmLoad.Tick
        ' The timer is switched off first so the start-up sequence runs only once, even though it
        ' is driven by a timer.
        Me.tmLoad.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        CtrViewCuenta1.loadCuentas(Nothing)
        ' Raising the contact and list change events makes the views that listen to them do their
        ' first load, with no separate load calls.
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioContactos, "")
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioLista, "")
        CtrBandejaEntrada1.cargar()
        CtrEnvioSMS1.Cargar()
        Dim ConfX As New clsConfig
        ' Automatic outbox sending is turned on only when the "envioautomatico" user setting is
        ' exactly "1".
        CtrBandejaSalida1.EventoTimer(ConfX.read(clsConfig.TipoConfig.usuario, "envioautomatico") = "1")
        ConfX = Nothing

        ' TareasIniciales runs last because it may show modal dialogs or exit the application, and
        ' the rest of the window is already loaded by then.
        TareasIniciales()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub TimerDisconnectBlueTooth_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerDisconnectBlueTooth.Tick
        ' The timer is one-shot: it disables itself and then closes the mobile connection
        ' requested by DesconexionAlMovil.
        Me.TimerDisconnectBlueTooth.Enabled = False
        Call AT_MOBILE_PERSISTENT.AT_MOBILE.close()
    End Sub

#Region "MenuList"

    Private Sub ListasWEBMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListasWEBMenuItem11.Click

        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then

            Try
                ' SelectedItem is cast to Cuenta. Any error here or while loading the browser form
                ' is swallowed, so the menu item simply does nothing.
                Dim cuentaAUsar As Cuenta = Me.CtrViewCuenta1.cmbCuentas.SelectedItem
                Dim fmWeb As New frmWebBrowser
                fmWeb.cargar(cuentaAUsar, frmWebBrowser.SitiosMelbeto.listas)
                fmWeb.WindowState = FormWindowState.Normal
                fmWeb.StartPosition = FormStartPosition.CenterParent
                fmWeb.ShowDialog(Me)
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        If SecurityD.SolicitarAcceso And Not _EstamosEnviando Then
            Dim fm As New frmEventos
            fm.ShowDialog(Me)
        End If
    End Sub

    Private Sub NuevaListaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevaListaToolStripMenuItem.Click
        openNewLista()
    End Sub

    Private Sub NuevoContactoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoContactoToolStripMenuItem.Click
        openNewContacto()
    End Sub

    Private Sub ActivaDesactivaEnvioAutoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivaDesactivaEnvioAutoToolStripMenuItem.Click
        CtrBandejaSalida1.CambiarEstadoEnvioAutomatico()
    End Sub

#End Region

    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click
        Dim ua As New UtilAccess
        ' BackUP_BaseDatos returns a Salida. HayError selects which message appears, with mensaje
        ' giving the failure reason and FileBackUp the path of the copy that was created.
        Dim s As UtilAccess.Salida = ua.BackUP_BaseDatos
        If s.HayError Then
            MsgBox("No es posible realizar la copia de seguridad." & vbNewLine & s.mensaje, MsgBoxStyle.Exclamation, "Copia no realizada.")
        Else
            MsgBox("Copia realizada con exito." & vbNewLine & s.FileBackUp, MsgBoxStyle.Information, "Copia realizada.")
        End If
    End Sub

    Private Sub AbrirCarpetasConCopiasBackUPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbrirCarpetasConCopiasBackUPToolStripMenuItem.Click
        Dim clsP As New clsPrerequisitos
        ' The backup folder is created if it is missing, and a failure to create it is ignored.
        ' The folder is opened only if it exists afterwards.
        If Not Directory.Exists(clsP.PathProgramData & "backup\") Then
            Try
                Directory.CreateDirectory(clsP.PathProgramData & "backup\")
            Catch ex As Exception
            End Try
        End If
        Try
            If Directory.Exists(clsP.PathProgramData & "backup\") Then
                System.Diagnostics.Process.Start(clsP.PathProgramData & "backup\")
                clsP = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click
        If MsgBox("Para comprimir y reparar la Base de Datos, es preciso que esta no este abierta por otro proceso." & vbNewLine & "Cierre todos los accesos a la Base de Datos antes de continuar." & vbNewLine & "Si continua, el programa se cerrará." & vbNewLine & "¿Desea Continuar?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, ApplicationName) = MsgBoxResult.Yes Then
            ' The compaction flag is set before Close, so it is already set when the form's
            ' closing sequence runs.
            CompactarBaseDatos = True
            Me.Close()
        End If
    End Sub

#Region "Evento de minimizar"
    Private Sub frmMainNew_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            ' On minimise the window is hidden and only the tray icon stays visible.
            Me.Hide()
            Dim clsC As New clsConfig
            Me.NotifyIcon1.Visible = True
            ' The tray balloon appears only the first time, because the "ballon_icontray" setting
            ' is written as "1" before the balloon shows for 3000 ms.
            If clsC.read(clsConfig.TipoConfig.usuario, "ballon_icontray") <> "1" Then
                clsC.write(clsConfig.TipoConfig.usuario, "ballon_icontray", "1")
                Me.NotifyIcon1.ShowBalloonTip(3000, "Melbeto Mensajes SMS - Minimizado", "El programa se encuentra minimizado en el Notificador de Iconos." & vbNewLine & vbNewLine & "Haga Doble Click sobre el, para restaurar la aplicación.", ToolTipIcon.Info)
            End If
            clsC = Nothing
            Me.NotifyIcon1.Text = "Melbeto Mensajes SMS"
        End If
    End Sub
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        RestoreWindow()
    End Sub
    Private Sub RestoreWindow()
        ' The state is set to Normal before the form is shown, so that Resize does not find it
        ' still minimised and hide it again. Under X the window manager reports the restored
        ' state a moment later, so that is waited for (a second at most).
        Me.WindowState = FormWindowState.Normal
        Dim limite As Date = Now.AddSeconds(1)
        While Me.WindowState = FormWindowState.Minimized AndAlso Now < limite
            Application.DoEvents()
        End While
        Me.Show()
        ' The tray icon is hidden again once the window is back, so the window and the icon are
        ' never visible together after a restore.
        Me.NotifyIcon1.Visible = False
        Me.Focus()
    End Sub

    Private Sub AbrirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbrirToolStripMenuItem.Click
        RestoreWindow()
    End Sub
#End Region

End Class
