' Starts the desktop application and hands back outbox messages that were left pending. Main makes
' sure only one copy runs, using three checks: a named mutex, a scan for another process with the
' same executable path, and a byte lock on a file in the data folder. It then fills in missing
' per-user settings, prepares or compacts the database, runs setup dialogs when needed, runs the
' main form, and closes the connections once that form exits. The public flags are shared with
' other forms: CerrarPrograma ends startup after an assistant dialog, and CompactarBaseDatos
' triggers a relaunch at exit. restoreControlSend reads the CONTROLENVIO setting, which Main
' clears at several points, and moves this machine's outbox rows up to that id into the sent tray.
Imports System.Threading
Module Module1
    ''' <summary>
    ''' Set by the assistant dialogs; Main checks it right after each assistant closes and returns
    ''' without opening the main form when it is True.
    ''' </summary>
    Public CerrarPrograma As Boolean = False
    Public ServerMode As Boolean = False
    Public ConcurrenciaBandejaSalida As Boolean = False
    ''' <summary>
    ''' When True at the end of Main, the fcompact configuration row is deleted and a new process of
    ''' the same executable is started.
    ''' </summary>
    Public CompactarBaseDatos As Boolean = False
    Public ListViewAgendaActiva As System.Windows.Forms.ListView
    ''' <summary>
    ''' Requires the executing assembly to carry an AssemblyTitleAttribute; without it
    ''' GetCustomAttribute returns Nothing and reading Title throws.
    ''' </summary>
    Function ApplicationName() As String
        ' Returns the name of the application (from the Application Title 
        ' setting of the Project menu).
        Dim asm As System.Reflection.Assembly
        Dim attr As System.Reflection.AssemblyTitleAttribute
        asm = System.Reflection.Assembly.GetExecutingAssembly()
        attr = CType(Attribute.GetCustomAttribute(asm, _
              GetType(System.Reflection.AssemblyTitleAttribute)), _
              System.Reflection.AssemblyTitleAttribute)
        ApplicationName = attr.Title.ToString
    End Function
    ''' <summary>
    ''' Shared splash form; Main closes it and sets it to Nothing before every modal dialog, and
    ''' Nothing is how later code knows it must create a new one.
    ''' </summary>
    Public _frmSplash As frmSplash
    ''' <summary>
    ''' Both are kept in module fields so the mutex and the file lock stay referenced for the whole
    ''' run, rather than living only as locals of Main.
    ''' </summary>
    Private instanciaMutex As Mutex
    Private instanciaBloqueo As IO.FileStream
    ''' <summary>
    ''' Returns another running process with the same process name whose main module path equals
    ''' this assembly's path, or Nothing; the current process is skipped by Id, so a copy started
    ''' from a different folder is not reported.
    ''' </summary>
    Public Function checkInstance() As Process
        ' Inicializar variables
        Dim actual As Process = Process.GetCurrentProcess()
        ' Comprobar otras instancias
        Dim otros As Process() = Process.GetProcessesByName(actual.ProcessName)
        For Each otro As Process In otros
            If otro.Id <> actual.Id Then
                ' Direcciones de los programas
                If System.Reflection.Assembly.GetExecutingAssembly().Location = otro.MainModule.FileName Then
                    Return otro
                End If
            End If
        Next
        Return Nothing
    End Function
    <STAThread()> _
    Sub Main()
        ' Showing and then hiding the 1x1 form with no taskbar entry creates its window while
        ' leaving it invisible, before any instance check runs.
        RS232.AT_MOBILE_PERSISTENT.frmI.Height = 1
        RS232.AT_MOBILE_PERSISTENT.frmI.Width = 1
        RS232.AT_MOBILE_PERSISTENT.frmI.ShowInTaskbar = False
        RS232.AT_MOBILE_PERSISTENT.frmI.Show()
        RS232.AT_MOBILE_PERSISTENT.frmI.Hide()
        ' WaitOne with a zero timeout returns at once; False means another process already owns
        ' the mutex named after the product, so this copy quits.
        instanciaMutex = New Mutex(False, Application.ProductName)
        If Not instanciaMutex.WaitOne(0, False) Then
            MsgBox("Ya existe una instancia de este programa abierta ..", MsgBoxStyle.OkOnly, ApplicationName)
            Exit Sub
        End If
        Dim p As Process
        p = checkInstance()
        If Not p Is Nothing Then
            MsgBox("Ya existe una instancia de este programa abierta ...", MsgBoxStyle.OkOnly, ApplicationName)
            Exit Sub
        End If
        ' Where a named mutex is local to its process (Mono), a lock on a file in the data folder,
        ' held for the whole run, lets a second copy of the same user see the first.
        instanciaBloqueo = New IO.FileStream(New clsPrerequisitos().PathProgramData & "instancia.lock", IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
        Try
            instanciaBloqueo.Lock(0, 1)
        Catch ex As IO.IOException
            MsgBox("Ya existe una instancia de este programa abierta ...", MsgBoxStyle.OkOnly, ApplicationName)
            Exit Sub
        End Try
        _frmSplash = New frmSplash
        _frmSplash.Show()
        Application.DoEvents()
        Dim PrerrequisitosS As clsPrerequisitos = New clsPrerequisitos
        Dim acceso As clsConfig = New clsConfig
        Dim PrimeraVez As Boolean
        ' Logging defaults to on: an empty log setting is written as "1" before LOG.SaveLog reads
        ' it.
        If acceso.read(clsConfig.TipoConfig.usuario, "log") = "" Then
            acceso.write(clsConfig.TipoConfig.usuario, "log", "1")
        End If
        ServerMode = acceso.read(clsConfig.TipoConfig.usuario, "modserver") = "1"
        LOG.SaveLog = (acceso.read(clsConfig.TipoConfig.usuario, "log") = "1")
        Application.DoEvents()
        ' An empty open setting marks the first run for this user; the current time is stored so
        ' later runs find it filled, and PrimeraVez sends startup through the assistant.
        If acceso.read(clsConfig.TipoConfig.usuario, "open") = "" Then
            PrimeraVez = True
            acceso.write(clsConfig.TipoConfig.usuario, "open", Now)
            acceso.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", "")
        End If
        ' Missing prefijointernacional and intervalout settings get defaults, so later reads, such
        ' as the prefix clsValidacionMovil prepends, do not come back empty.
        If acceso.read(clsConfig.TipoConfig.usuario, "prefijointernacional") = "" Then
            acceso.write(clsConfig.TipoConfig.usuario, "prefijointernacional", "0034")
        End If
        If acceso.read(clsConfig.TipoConfig.usuario, "intervalout") = "" Then
            acceso.write(clsConfig.TipoConfig.usuario, "intervalout", "60")
        End If
        ' With no stored path, the default file in the data folder is created when absent and its
        ' path is stored either way; with a stored path, the file is compacted only if it exists,
        ' and the result is logged as a warning or as info.
        If acceso.read(clsConfig.TipoConfig.usuario, "pathdb") = "" Then
            ' Never used the Application or have deleted the database.
            If Not System.IO.File.Exists(PrerrequisitosS.PathProgramData & "bdMelbetoMensajes.mdb") Then
                ' No existe el archivo de bd, lo creamos. Sólo puede no existir si no está marcado el ejectuble como administrador y
                ' la primera vez que se ejecuta.
                Application.DoEvents()
                Dim bd As New clsCreateMDB(PrerrequisitosS.PathProgramData & "bdMelbetoMensajes.mdb")
                bd.createEstructureCurrentVersion()
                acceso.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", "")
            End If
            acceso.write(clsConfig.TipoConfig.usuario, "pathdb", PrerrequisitosS.PathProgramData & "bdMelbetoMensajes.mdb")
        Else
            If System.IO.File.Exists(acceso.read(clsConfig.TipoConfig.usuario, "pathdb")) Then
                acceso.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", "")
                Dim util As New UtilAccess()
                Dim res = util.Compactar()
                If (res.HayError = True) Then
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Warning, "Compactar Base de Datos: " & res.mensaje, Nothing)
                Else
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Compactar Base de Datos: " & res.mensaje, Nothing)
                End If
            End If
        End If

        ' On a first run the splash is closed so the modal assistant is not hidden behind it, and
        ' it is reopened only if the assistant did not set CerrarPrograma.
        If PrimeraVez Then
            If Not _frmSplash Is Nothing Then
                _frmSplash.Close()
                _frmSplash = Nothing
            End If
            ' Inicio del programa
            Dim fra As frmAssistant
            fra = New frmAssistant
            fra.ShowDialog()
            If CerrarPrograma Then Exit Sub
            _frmSplash = New frmSplash
            _frmSplash.Show()
        End If
        If Not System.IO.Directory.Exists(PrerrequisitosS.PathProgramData & "log") Then
            MkDir(PrerrequisitosS.PathProgramData & "log")
        End If
        Dim err As Header.errorMSG
        Dim Continuar As Boolean = True
        ' Only an ERR_ACCESO_DATOS result whose database dialog returns OK repeats the check
        ' through Continue Do; every other branch reaches Exit Do after one pass, or leaves Main.
        ' The splash is rebuilt at the top because the error branches close it.
        Do
            If _frmSplash Is Nothing Then
                _frmSplash = New frmSplash
                _frmSplash.Show()
            End If
            Application.DoEvents()
            err = PrerrequisitosS.verifyBBDD
            Select Case err.ErrorNum
                Case Header.ERRORES.ERR_ACCESO_DATOS
                    acceso.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", "")
                    If Not _frmSplash Is Nothing Then
                        _frmSplash.Close()
                        _frmSplash = Nothing
                    End If
                    Dim frmB As New frmSelectBBDD
                    frmB.Label1.Text = "La base de Datos actual no corresponde a este programa."
                    Dim d As DialogResult = frmB.ShowDialog
                    If d = Windows.Forms.DialogResult.OK Then
                        Continue Do
                    Else
                        MsgBox("La Base de Datos que actualmente tiene el programa, no se corresponde con la Versión de este." & vbCrLf & "Consulte con soporte@mensajeria.example para más información.", MsgBoxStyle.Critical, ApplicationName)
                        Continuar = False
                        Exit Do
                    End If
                Case Header.ERRORES.ERR_BASE_DATOS_NOLOCALIZADA
                    acceso.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", "")
                    If Not _frmSplash Is Nothing Then
                        _frmSplash.Close()
                        _frmSplash = Nothing
                    End If
                    ' Continuar is set to False whatever the dialog returns, so after this branch
                    ' the main form is not opened in this run.
                    Dim frmSel As New frmSelectBBDD
                    frmSel.Label1.Text = "Base de Datos no localizada."
                    If frmSel.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Else
                        ' no localizada y se ha pulsado cancelado , hemos creado una nueva, así que nunca entrará aquí.
                    End If
                    Continuar = False
                ' An out-of-date database and a valid one run the same steps: updateDDBB on the
                ' open BBDD connection, then the configuracion row with clave 'version' gets this
                ' program's version.
                Case Header.ERRORES.ERR_BASE_DATOS_NOACTUALIZADA
                    acceso.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", "")
                    ' se actualiza la base de datos
                    Dim db As New clsCreateMDB(BBDD)
                    db.updateDDBB()
                    BBDD.consulta("update configuracion set valor='" & PrerrequisitosS.version & "' where clave='version'")
                Case Header.ERRORES.ERR_BASE_DATOS_ESTRUCTURA
                    acceso.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", "")
                    If Not _frmSplash Is Nothing Then
                        _frmSplash.Close()
                        _frmSplash = Nothing
                    End If
                    ' A structure error shows the message and returns from Main directly, before
                    ' the main form and before the connection Cerrar calls below.
                    MsgBox(err.ErrorMensaje & vbCrLf & "Actualice la Base de datos.", MsgBoxStyle.Critical, ApplicationName)
                    Exit Sub
                Case Header.ERRORES.OK
                    Dim db As New clsCreateMDB(BBDD)
                    db.updateDDBB()
                    BBDD.consulta("update configuracion set valor='" & PrerrequisitosS.version & "' where clave='version'")
            End Select
            Exit Do
        Loop
        ' Continuar is False only when the database dialog was cancelled or the database was not
        ' located.
        If Continuar Then
            Dim err1 As Header.errorMSG = PrerrequisitosS.verifyCuentas
            Select Case err1.ErrorNum
                ' With no accounts configured the assistant runs again; CerrarPrograma set there
                ' ends startup.
                Case Header.ERRORES.ERR_NO_HAY_CUENTAS
                    Dim fra As New frmAssistant
                    fra.ShowDialog()
                    If CerrarPrograma Then Exit Sub
                Case Header.ERRORES.OK
            End Select
            SecurityD.SecurityD.security.IsPassword("", False)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "****************************************", Nothing)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "   Aplicación Iniciada - " & PrerrequisitosS.versionBuild, Nothing)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "****************************************", Nothing)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "", Nothing)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Base de Datos: " & acceso.read(clsConfig.TipoConfig.usuario, "pathdb"), Nothing)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Id Control Envío: " & acceso.read(clsConfig.TipoConfig.usuario, "CONTROLENVIO"), Nothing)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Reintentos mensajes fallidos: " & acceso.read(clsConfig.TipoConfig.usuario, "reintentar_mensajes_fallidos"), Nothing)
            ' Application.Run blocks until the main form closes, so the lines after it form the
            ' shutdown path: the closing log banner, then the three connections.
            Application.Run(New frmMainNew)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "", Nothing)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "*************************", Nothing)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "  Aplicación Finalizada", Nothing)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "*************************", Nothing)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "", Nothing)
            Conexiones.BBDD.Cerrar()
            Conexiones.BBDDEnvio.Cerrar()
            Conexiones.BBDDSMSPremium.Cerrar()
        End If
        If Not _frmSplash Is Nothing Then
            _frmSplash.Close()
            _frmSplash = Nothing
        End If
        ' The flag is set elsewhere during the run; the fcompact row is deleted and the connection
        ' closed before a new process of this executable is started, while this one finishes Main.
        If CompactarBaseDatos Then
            Conexiones.BBDD.consulta("delete from configuracion where clave='fcompact'")
            Conexiones.BBDD.Cerrar()
            Application.DoEvents()
            System.Diagnostics.Process.Start(Application.ExecutablePath)
        End If

    End Sub
    ''' <summary>
    ''' Treats the CONTROLENVIO setting as the highest outbox id to hand back: empty, "0" or a value
    ''' that does not parse as Long leaves everything untouched.
    ''' </summary>
    Public Sub restoreControlSend()
        Dim acceso As clsConfig = New clsConfig
        Dim lastid As String = acceso.read(clsConfig.TipoConfig.usuario, "CONTROLENVIO")
        If lastid = "" Then lastid = "0"
        acceso = Nothing
        If lastid = "0" Then
            Exit Sub
        Else
            Dim idControl As Long
            If Not Long.TryParse(lastid, idControl) Then
                Exit Sub
            End If
            Dim DataSetMensajesScred As dataset2
            Dim Nombre As String = ""
            ' Outbox rows are tied to the machine name followed by the SESSIONNAME variable when
            ' it is set, cut to the first 30 characters; for example, machine PC01 in session
            ' Console gives PC01Console. Any exception leaves the name as built so far.
            Try
                Nombre = System.Environment.MachineName
                If Not String.IsNullOrEmpty(System.Environment.GetEnvironmentVariable("SESSIONNAME")) Then
                    Nombre = Nombre & System.Environment.GetEnvironmentVariable("SESSIONNAME")
                End If
                If Nombre.Length > 30 Then
                    Nombre = Mid(Nombre, 1, 30)
                End If
            Catch ex As Exception
            End Try
            ' Quotes in the name are doubled for the SQL literal; a Nothing result or an empty
            ' first table ends the method without clearing CONTROLENVIO.
            DataSetMensajesScred = BBDD.consulta("select * from BandejaSalida where emisor='" & Nombre.Replace("'", "''") & "' and idBandejaSalida<=" & idControl.ToString())
            If DataSetMensajesScred Is Nothing Then
                Exit Sub
            End If
            If DataSetMensajesScred.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If
            Dim row As DataRow
            ' Each selected row becomes a sent-tray record built with 0 and dated now, keeping the
            ' original entry date in FechaEntradaBandejaSalida and marked crem NOTSENT.
            For Each row In DataSetMensajesScred.Tables(0).Rows
                Dim mensaje As BandejaEnviados.MensajeEnviados
                mensaje = New BandejaEnviados.MensajeEnviados(0)
                mensaje.DR("fechaEnvio") = Now
                mensaje.DR("idTipoMensaje") = row("idtipomensaje")
                mensaje.DR("idCuenta") = row("idCuenta")
                mensaje.DR("NombreContacto") = row("NombreContacto")
                mensaje.DR("FechaEntradaBandejaSalida") = row("Fecha")
                mensaje.DR("Remitente") = row("remitente")
                mensaje.DR("Destinatario") = row("Destinatario")
                mensaje.DR("mensaje") = row("mensaje")
                mensaje.DR("crem") = "NOTSENT"
                Dim err As Conexiones.MessageDB = mensaje.update
                mensaje = Nothing
            Next
            ' The name is rebuilt the same way so the delete uses the same emitter and id bound as
            ' the select; only after that is CONTROLENVIO cleared.
            Nombre = ""
            Try
                Nombre = System.Environment.MachineName
                If Not String.IsNullOrEmpty(System.Environment.GetEnvironmentVariable("SESSIONNAME")) Then
                    Nombre = Nombre & System.Environment.GetEnvironmentVariable("SESSIONNAME")
                End If
                If Nombre.Length > 30 Then
                    Nombre = Mid(Nombre, 1, 30)
                End If
            Catch ex As Exception
            End Try
            BBDD.consulta("delete from BandejaSalida where emisor='" & Nombre.Replace("'", "''") & "' and idBandejaSalida<=" & idControl.ToString())
            acceso = New clsConfig
            acceso.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", "")
            acceso = Nothing
        End If

    End Sub

End Module
