Imports System.IO
''' <summary>
''' Timer that, on each tick, reads a delimited text file named in the user configuration and turns
''' each usable row into a row of the bandejasalida table for the current account. It can also add a
''' contact for each row and link it to configured lists, then raises events so the UI can refresh.
''' </summary>
Public Class ctrImportarMensajesAutomaticos
    Inherits System.Windows.Forms.Timer
    ''' <summary>
    ''' Taken from Conexiones.BBDD in the constructor and used for every insert and lookup in this
    ''' class.
    ''' </summary>
    Dim bbdd As clsBBDD
    Private _DS As dataset2
    Private _idCuenta As Long
    ''' <summary>
    ''' Built when IdCuentaUsada is set. OnTick does nothing while this is Nothing, so IdCuentaUsada
    ''' must be set before ticks do any work. Its DR supplies the TextInicio and TextFinal that wrap
    ''' every imported message.
    ''' </summary>
    Private cuenta As Cuenta
    ''' <summary>
    ''' Holds a copy of _remitente taken when IdCuentaUsada is set, so it keeps that old value if
    ''' remitente changes later. The inserts read _remitente directly.
    ''' </summary>
    Private _RemitenteEnvio As String

    Public Event changeContactos()
    Public Event changeListas()
    Public Event changeBandejaSalida(ByVal bbdd As clsBBDD)
    ''' <summary>
    ''' Raised with True before each import run and with False after it. The False call sits in a
    ''' Finally block, so listeners get it even when loadFile throws.
    ''' </summary>
    Public Event EstamosEnviadoImportacionAutomatica(ByVal enviamos As Boolean)

    Private _form As frmMainNew
    ''' <summary>
    ''' Sender written to the remitente column of every outbox row. It starts as an empty string.
    ''' </summary>
    Private _remitente As String
    Public WriteOnly Property Form As frmMainNew
        Set(ByVal value As frmMainNew)
            _form = value
        End Set
    End Property
    Public Sub New()
        bbdd = Conexiones.BBDD
        _remitente = ""
    End Sub
    Public Property IdCuentaUsada() As Long
        Get
            Return _idCuenta
        End Get
        Set(ByVal value As Long)
            _idCuenta = value
            ' If the Cuenta constructor throws, the exception is swallowed and cuenta keeps its
            ' previous value. On the first set that value is Nothing, so the timer stays idle.
            Try
                cuenta = New Cuenta(_idCuenta, bbdd)
                _RemitenteEnvio = _remitente
            Catch
            End Try
        End Set
    End Property
    Public Property remitente() As String
        Get
            Return _remitente
        End Get
        Set(ByVal value As String)
            _remitente = value
        End Set
    End Property
    Protected Overrides Sub OnTick(ByVal e As System.EventArgs)
        If cuenta Is Nothing Then
            Exit Sub
        End If
        ' Tag acts as a pause flag and is converted to Boolean. A Tag of Nothing counts as False,
        ' so the run goes ahead.
        If Me.Tag Then
            Exit Sub
        End If
        ' The timer is disabled so that no new tick, including one dispatched by the DoEvents
        ' calls inside loadFile, can start a second run. The Finally block turns it back on.
        Me.Enabled = False
        RaiseEvent EstamosEnviadoImportacionAutomatica(True)
        Try
            loadFile()
        Finally
            RaiseEvent EstamosEnviadoImportacionAutomatica(False)
            Me.Enabled = True
        End Try
    End Sub
    Private Sub loadFile()
        Dim tdelim As String
        Dim body As String
        Dim array() As String
        Dim linea As String
        Dim _campos() As String
        Dim movil As String
        Dim texto As String
        Dim nombre As String
        Dim config As New clsConfig
        ' The import only runs when the user setting import_aut_active is exactly "1".
        If config.read(clsConfig.TipoConfig.usuario, "import_aut_active") <> "1" Then
            Exit Sub
        End If
        Dim filestr As String = config.read(clsConfig.TipoConfig.usuario, "import_aut_file")
        If Not IO.File.Exists(filestr) Then
            Exit Sub
        End If
        Try
            ' FileShare.None locks the file while it is read. DeleteOnClose removes it when the
            ' reader is closed, so each file's content is read only once. Encoding.Default is the
            ' system ANSI code page. If opening fails, the error is logged and the next tick tries
            ' again.
            Dim reader As New StreamReader(New FileStream(filestr, FileMode.Open, FileAccess.Read, FileShare.None, 4096, FileOptions.DeleteOnClose), System.Text.Encoding.Default)
            body = reader.ReadToEnd()
            reader.Close()
            ' Removing every CR turns CRLF line endings into LF, so the split on vbLf handles both
            ' styles.
            body = body.Replace(vbCr, "")
        Catch ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "al leer el fichero de importación de mensajes: " & filestr, ex)
            Exit Sub
        End Try
        array = body.Split(vbLf)
        Dim aux As String = config.read(clsConfig.TipoConfig.usuario, "import_aut_tdelim")
        ' Delimiter code 0 means tab, 1 means semicolon, 2 means comma and 3 means the custom text
        ' in import_aut_delim. Any other code leaves tdelim as Nothing, which VB compares equal to
        ' "", so the run stops at the next check.
        Select Case aux
            Case "0"
                tdelim = vbTab
            Case "1"
                tdelim = ";"
            Case "2"
                tdelim = ","
            Case "3"
                tdelim = config.read(clsConfig.TipoConfig.usuario, "import_aut_delim")
        End Select
        If tdelim = "" Then
            Exit Sub
        End If
        ' Tag is checked again so that a pause set while the file was being read stops the run
        ' before any row is imported.
        If Me.Tag Then
            Exit Sub
        End If
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Importando mensajes automáticos", Nothing)
        For Each linea In array
            If linea.Trim <> "" Then
                _campos = linea.Split(tdelim)
                movil = ""
                texto = ""
                nombre = ""
                Try
                    ' The mobile and message column settings are used directly as zero-based
                    ' indexes. The name setting is one-based, and "0" means no name column; for
                    ' example, import_aut_cnombre "3" reads _campos(2). A missing column or a
                    ' non-numeric setting throws, and the swallowed exception leaves that field as
                    ' "".
                    movil = _campos(config.read(clsConfig.TipoConfig.usuario, "import_aut_cmovil"))
                    movil = movil.Trim
                Catch
                End Try
                Try
                    texto = _campos(config.read(clsConfig.TipoConfig.usuario, "import_aut_cmensaje")).Trim
                Catch
                End Try
                Try
                    If config.read(clsConfig.TipoConfig.usuario, "import_aut_cnombre") <> "0" Then
                        nombre = _campos(config.read(clsConfig.TipoConfig.usuario, "import_aut_cnombre") - 1)
                    End If
                Catch
                End Try
                ' Rows with no message text are skipped. Rows whose mobile gets Fallo 2 are
                ' rejected. Otherwise the normalised number is used, and it also becomes the
                ' contact name when the row has no name.
                If texto <> "" Then
                    Dim respuesta2 As VMovil
                    respuesta2 = validandoMovil2(movil)
                    If respuesta2.Fallo <> 2 Then
                        movil = respuesta2.NuevoMovil
                        If nombre = "" Then
                            nombre = movil
                        End If
                        importarBandejaSalida(movil, texto, nombre, (config.read(clsConfig.TipoConfig.usuario, "import_aut_importcontact") = "1"))
                    End If
                End If
            End If
            ' DoEvents runs after every line, blank ones included, so the UI keeps responding
            ' during large files.
            System.Windows.Forms.Application.DoEvents()
        Next

        Try
            ' Any error here is ignored, such as the file being absent after the DeleteOnClose.
            Kill(filestr)

        Catch ex As Exception
        End Try

        Try
            ' Interval codes 0 to 5 map to 5, 10, 20, 30, 45 and 60 seconds. Other numbers leave
            ' Interval unchanged, and a non-numeric value throws inside the Try and is ignored.
            Select Case config.read(clsConfig.TipoConfig.usuario, "import_aut_interval")
                Case 0
                    Me.Interval = 5000
                Case 1
                    Me.Interval = 10000
                Case 2
                    Me.Interval = 20000
                Case 3
                    Me.Interval = 30000
                Case 4
                    Me.Interval = 45000
                Case 5
                    Me.Interval = 60000
            End Select
        Catch
        End Try

        ' The outbox-changed event is logged once per run, after all rows, not once per message.
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.bandejasalida, "")
        ' Contact and list events are raised only when contact import is on, since only then can
        ' rows have been added to contactos.
        If config.read(clsConfig.TipoConfig.usuario, "import_aut_importcontact") = "1" Then
            RaiseEvent changeContactos()
            RaiseEvent changeListas()
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioContactos, "")
        End If
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Fin importación Mensajes Automaticos", Nothing)
    End Sub
    ''' <summary>
    ''' Doubles every occurrence of the quote character so the value can sit inside a SQL literal
    ''' delimited by that character. For example, O'Brien becomes O''Brien. Passing """" doubles
    ''' double quotes instead.
    ''' </summary>
    Private Function textoSQL(ByVal valor As String, Optional ByVal comilla As String = "'") As String
        Return Replace(valor, comilla, comilla & comilla)
    End Function
    Private Sub importarBandejaSalida(ByVal movil As String, ByVal texto As String, ByVal nombre As String, ByVal importarContactos As Boolean)
        ' The emisor value is the machine name followed by the SESSIONNAME variable, when that
        ' variable is set, cut to 30 characters. For example, PC01 and Console give "PC01Console".
        Dim nombreMaquina As String = ""
        Try
            nombreMaquina = System.Environment.MachineName
            If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME")) Then
                nombreMaquina &= Environment.GetEnvironmentVariable("SESSIONNAME")
            End If
            If nombreMaquina.Length > 30 Then
                nombreMaquina = Mid(nombreMaquina, 1, 30)
            End If
        Catch ex As Exception
        End Try
        ' Each row is inserted with message type 1, the current time as dd/MM/yyyy HH:mm and 0
        ' retries. The message is TextInicio, a space, the text, a space and TextFinal, trimmed,
        ' with $nombre then replaced by the name. For example, "Hola $nombre," + "cita mañana" +
        ' "" with name Ana gives "Hola Ana, cita mañana".
        bbdd.consulta("insert into bandejasalida (idcuenta,idtipomensaje,fecha,destinatario,reintentos,remitente,mensaje,NombreContacto,emisor) values (" & IdCuentaUsada & ",1,'" & Format(Now, "dd/MM/yyyy HH:mm") & "','" & textoSQL(movil) & "',0,'" & textoSQL(IIf(_remitente Is DBNull.Value, "", _remitente)) & "','" & textoSQL(Replace(Trim(cuenta.DR("TextInicio") & " " & texto & " " & cuenta.DR("TextFinal")), "$nombre", nombre)) & "','" & textoSQL(nombre) & "','" & textoSQL(nombreMaquina) & "')")
        ' ErrorMensajes is read straight after the insert because it reflects the last consulta
        ' call on bbdd.
        If bbdd.ErrorMensajes.HayError Then
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "Importación Automática - No es posible importar mensaje: " & movil & " -> " & Trim(cuenta.DR("TextInicio") & " " & texto & " " & cuenta.DR("TextFinal")), Nothing)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Importación Automática - No es posible importar mensaje: " & movil & " -> " & Trim(cuenta.DR("TextInicio") & " " & texto & " " & cuenta.DR("TextFinal")) & " Causa: " & bbdd.ErrorMensajes.mensaje, Nothing)
        Else
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Importación Mensaje : " & movil & " -> " & Trim(cuenta.DR("TextInicio") & " " & texto & " " & cuenta.DR("TextFinal")), Nothing)
            ' A contact is created only after the outbox insert succeeds and contact import is
            ' enabled. validandoNombre returns "" when it cannot find a free name, and then no
            ' contact is added.
            If importarContactos Then
                Dim nuevoNombre As String = validandoNombre(nombre)
                If nuevoNombre <> "" Then
                    Dim ds2 As DataSet
                    ds2 = bbdd.consulta("insert into contactos (nombre,movil) values ('" & textoSQL(nuevoNombre) & "','" & textoSQL(movil) & "')")
                    If bbdd.ErrorMensajes.HayError Then
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "Importación Automática - No es posible importar contacto: " & nuevoNombre & " (" & movil & ")", Nothing)
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Importación Automática - No es posible importar contacto: " & nuevoNombre & " (" & movil & ") Causa: " & bbdd.ErrorMensajes.mensaje, Nothing)
                    Else
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Importación Automática - Nuevo Contacto: " & nuevoNombre & " (" & movil & ")", Nothing)
                        ' LastInsertId is read before any other query so that it still refers to
                        ' the contact just inserted. Each id in import_aut_importlistas, separated
                        ' by semicolons, gets one relation row. The results of these inserts are
                        ' not checked.
                        Dim idContactoNuevo As Long = bbdd.LastInsertId
                        Dim config As New clsConfig
                        Dim linea As String
                        For Each linea In config.read(clsConfig.TipoConfig.usuario, "import_aut_importlistas").Split(";")
                            bbdd.consulta("insert into Rel_ListaContactos_Contactos (idcontacto,IdListaContactos) values (" & idContactoNuevo & "," & linea & ")")
                        Next
                        config = Nothing
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns 1 when the mobile (cut to 50 characters) or the name already exists, when a list
    ''' lookup finds a match, or when saving fails. It returns 0 once the contact is saved. List ids
    ''' come from import_aut_importlistas, and each list add sits in its own Try, so a bad id skips
    ''' only that list.
    ''' </summary>
    Private Function ImportarContacto(ByVal nombre As String, ByVal movil As String) As Long
        Dim pto As Contacto
        If movil.Length > 50 Then
            pto = New Contacto(Mid(movil, 1, 50), bbdd, False, False)
        Else
            pto = New Contacto(movil, bbdd, False, False)
        End If

        If Not pto.DR Is Nothing Then
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "Importación Mensajes Automatico. Error importando contacto " & movil & " ya existe", Nothing)
            Return 1
        End If

        pto = New Contacto(nombre, bbdd, True, False)

        If Not pto.DR Is Nothing Then
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "Importación Mensajes Automatico. Error importando contacto " & nombre & " ya existe", Nothing)
            Return 1
        End If

        Dim lista As Lista = New Lista(CLng(nombre), bbdd)
        If Not lista.DR Is Nothing Then
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "Importación Mensajes Automatico. Error importando contacto " & nombre & " ya existe", Nothing)
            Return 1
        End If

        pto = New Contacto(0, bbdd)
        If movil.Length > 50 Then
            pto.DR("movil") = Mid(movil, 1, 50)
        Else
            pto.DR("movil") = movil
        End If
        If nombre.Length > 50 Then
            pto.DR("nombre") = Mid(nombre, 1, 50)
        Else
            pto.DR("nombre") = nombre
        End If
        Dim mensaje As Conexiones.MessageDB = pto.update
        If mensaje.HayError Then
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "Importación Mensajes Manual. Error importando contacto " & movil & " - " & mensaje.numError & ": " & mensaje.mensaje, Nothing)
            Return 1
        End If

        ' The new id is read through the DataSet that owns the contact's row, right after
        ' pto.update has inserted it.
        Dim idContactoNuevo As Long = CType(pto.DR.Table.DataSet, dataset2).DB.LastInsertId
        Dim config As New clsConfig
        Dim linea As String
        For Each linea In config.read(clsConfig.TipoConfig.usuario, "import_aut_importlistas").Split(";")
            Try
                Dim list As New Lista(CLng(linea), bbdd)
                list.addContacto(idContactoNuevo, bbdd)
                list = Nothing
            Catch
            End Try
        Next
        config = Nothing
        Return 0
    End Function
    ''' <summary>
    ''' Fallo 0 means the number is accepted unchanged, 1 means it is accepted with a prefix added,
    ''' and 2 means it is rejected. mensaje gives the reason in Spanish.
    ''' </summary>
    Public Structure VMovil
        Dim Fallo As Byte
        Dim NuevoMovil As String
        Dim mensaje As String
    End Structure
    ''' <summary>
    ''' Empty, non-numeric and shorter-than-5 inputs are rejected. A number starting with 00 is kept
    ''' as it is, one starting with 34 gets "00" in front, and any other number gets the
    ''' prefijointernacional setting in front. For example, 34612345678 becomes 0034612345678 with
    ''' Fallo 1.
    ''' </summary>
    Private Function validandoMovil2(ByVal numero As String) As VMovil
        validandoMovil2.Fallo = 0
        validandoMovil2.NuevoMovil = numero

        If numero = "" Then
            validandoMovil2.Fallo = 2
            validandoMovil2.mensaje = "No hay número de móvil"
        ElseIf Not IsNumeric(numero) Then
            validandoMovil2.Fallo = 2
            validandoMovil2.mensaje = "El móvil tiene un formato incorrecto"
        ElseIf numero.Length < 5 Then
            validandoMovil2.Fallo = 2
            validandoMovil2.mensaje = "Número de móvil incorrecto"
        ElseIf Mid(numero, 1, 2) <> "00" Then
            If (Mid(numero, 1, 2) = "34") Then
                validandoMovil2.NuevoMovil = "00" & numero
                validandoMovil2.Fallo = 1
                validandoMovil2.mensaje = "Se agrega al número el prefijo 00"
            Else
                Dim config As New clsConfig
                Dim aux As String = config.read(clsConfig.TipoConfig.usuario, "prefijointernacional")
                validandoMovil2.Fallo = 1
                validandoMovil2.mensaje = "Se agrega al número el prefijo " & aux
                validandoMovil2.NuevoMovil = aux & numero
            End If
        End If
        ' Numbers that end up starting with 0034 must continue with 6 or 9 and be exactly 13
        ' characters long. For example, 0034512345678 gets Fallo 2. The check runs after
        ' prefixing, so a configured prefix of 0034 also puts unprefixed numbers through it.
        If Mid(validandoMovil2.NuevoMovil, 1, 4) = "0034" Then
            If Mid(validandoMovil2.NuevoMovil, 1, 5) <> "00346" And Mid(validandoMovil2.NuevoMovil, 1, 5) <> "00349" Then
                validandoMovil2.Fallo = 2
                validandoMovil2.mensaje = "Número de móvil incorrecto."
            ElseIf validandoMovil2.NuevoMovil.Length <> 13 Then
                validandoMovil2.Fallo = 2
                validandoMovil2.mensaje = "Número de móvil incorrecto."
            End If
        End If
        Return validandoMovil2
    End Function
    ''' <summary>
    ''' Applies the same rules as validandoMovil2. It then also rejects, with Fallo 2, a raw number
    ''' that already belongs to a contact or that is longer than 15 characters. Both checks use the
    ''' number as given, not the prefixed one.
    ''' </summary>
    Private Function validandoMovil(ByVal numero As String) As VMovil
        validandoMovil.Fallo = 0
        validandoMovil.NuevoMovil = numero

        If numero = "" Then
            validandoMovil.Fallo = 2
            validandoMovil.mensaje = "No hay número de móvil"
        ElseIf Not IsNumeric(numero) Then
            validandoMovil.Fallo = 2
            validandoMovil.mensaje = "El móvil tiene un formato incorrecto"
        ElseIf numero.Length < 5 Then
            validandoMovil.Fallo = 2
            validandoMovil.mensaje = "Número de móvil incorrecto"
        ElseIf Mid(numero, 1, 2) <> "00" Then
            If (Mid(numero, 1, 2) = "34") Then
                validandoMovil.NuevoMovil = "00" & numero
                validandoMovil.Fallo = 1
                validandoMovil.mensaje = "Se agrega al número el prefijo 00"
            Else
                Dim config As New clsConfig
                Dim aux As String = config.read(clsConfig.TipoConfig.usuario, "prefijointernacional")
                validandoMovil.Fallo = 1
                validandoMovil.mensaje = "Se agrega al número el prefijo " & aux
                validandoMovil.NuevoMovil = aux & numero
            End If
        End If
        If Mid(validandoMovil.NuevoMovil, 1, 4) = "0034" Then
            If Mid(validandoMovil.NuevoMovil, 1, 5) <> "00346" And Mid(validandoMovil.NuevoMovil, 1, 5) <> "00349" Then
                validandoMovil.Fallo = 2
                validandoMovil.mensaje = "Número de móvil incorrecto."
            ElseIf validandoMovil.NuevoMovil.Length <> 13 Then
                validandoMovil.Fallo = 2
                validandoMovil.mensaje = "Número de móvil incorrecto."
            End If
        End If

        If validandoMovil.Fallo < 2 Then
            Dim pto As New Contacto(numero, bbdd, False, False)
            If Not pto.DR Is Nothing Then
                validandoMovil.Fallo = 2
                validandoMovil.mensaje = "Este número de móvil ya esta incluido en su agenda"
            ElseIf numero.Length > 15 Then
                validandoMovil.Fallo = 2
                validandoMovil.mensaje = "Este número de móvil tiene más caracteres de lo permitido"
            End If
            pto = Nothing
        End If
        Return validandoMovil
    End Function
    ''' <summary>
    ''' Appends numbers to the name until neither contactos nor listaContactos has a name starting
    ''' with it, and gives up after 99 tries or when a query returns Nothing. For example, for Ana
    ''' with 2 contact matches the next try is Ana3 with n=4. If Ana3 then matches 1 list, the next
    ''' try is Ana5 with n=6.
    ''' </summary>
    Private Function validandoNombre(ByVal nombre As String) As String
        Dim n As Long
        Dim nombre1 As String = nombre
        Dim valido As Boolean = False
        n = 1
        Dim sum As Long = 100
        While Not valido
            sum -= 1
            If sum < 1 Then
                Return ""
            End If
            Dim tmpDS As DataSet
            ' The contacts pattern is delimited by double quotes, so textoSQL doubles double
            ' quotes here, while the lists query below uses single quotes. The trailing % makes
            ' this a prefix match, so Ana also counts Anabel.
            tmpDS = bbdd.consulta("select * from contactos where nombre like """ & textoSQL(nombre, """") & "%""")
            If tmpDS Is Nothing Then
                Return ""
            End If
            If tmpDS.Tables(0).Rows.Count > 0 Then
                nombre = nombre1 & (tmpDS.Tables(0).Rows.Count + n)
                n = tmpDS.Tables(0).Rows.Count + n + 1
                valido = False
            Else
                valido = True
            End If
            If valido Then
                tmpDS = bbdd.consulta("select * from listaContactos where nombre like '" & textoSQL(nombre) & "%'")
                If tmpDS Is Nothing Then
                    Return ""
                End If
                If tmpDS.Tables(0).Rows.Count > 0 Then
                    nombre = nombre1 & (tmpDS.Tables(0).Rows.Count + n)
                    n = tmpDS.Tables(0).Rows.Count + n + 1
                    valido = False
                Else
                    valido = True
                End If
            End If
        End While
        Return nombre
    End Function
End Class
