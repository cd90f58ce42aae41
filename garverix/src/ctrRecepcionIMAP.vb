''' <summary>
''' Keeps a local store of received SMS messages in step with one account's IMAP mailbox. Conectar
''' logs in, applies server flags, fetches new messages, then starts Timer2 and enters IDLE. Server
''' data comes through imap_DataReceived while _ESTADONOOP is set around FetchFlags or NOOP, or as
''' IDLE pushes that BBB buffers and receivedDataNotifieIDLE parses. In both paths RECENT lines lead
''' to imap_NuevosMensajes and FETCH FLAGS lines update read, unread or deleted state in
''' _CT.SMSRecibidos. Local flag changes reach RecibidoEvento, and UIDFlags leaves IDLE, sends UID
''' STORE and re-enters IDLE. _IDMSG and _NOLEIDOS are shared by every path.
''' </summary>
Public Class ctrRecepcionIMAP

    ''' <summary>
    ''' WithEvents lets the Handles clauses below receive the receiver's DataReceived,
    ''' DataReceivedIDLE, Desconectado and NuevosMensajes events.
    ''' </summary>
    Private WithEvents imap As New clsReceiverSMS()

    ''' <summary>
    ''' Account being served. CargarCuenta sets it, and Conectar returns False while it is Nothing.
    ''' Its DR row supplies usuario, clave, idCuenta and the last stored UID.
    ''' </summary>
    Private _CT As Cuenta

    Private _USERNAME As String
    ''' <summary>
    ''' Holds IDLE chunks that did not end in CRLF, so BBB can prefix them to the next chunk before
    ''' parsing. EntrarIdle empties it.
    ''' </summary>
    Private _LASTMESSAGE As String

    ''' <summary>
    ''' Raised after each fetch in imap_NuevosMensajes, carrying the unread count reported by
    ''' SMSRecibidos.
    ''' </summary>
    Public Event NuevosMensajes(ByVal num As Long)


    Private _FechaUltimaAlarma As Date = Now

    ''' <summary>
    ''' While True, imap_DataReceived parses incoming lines. It is raised only around FetchFlags and
    ''' NOOP calls, so their replies change local state and other data is only logged.
    ''' </summary>
    Private _ESTADONOOP As Boolean = False

    ''' <summary>
    ''' True while a wait for IDLE data is pending. EntrarIdle and the Esperar calls set it, and BBB
    ''' clears it on any data. UIDFlags and Timer2_Tick spin on it after SalirIdle until the server
    ''' answers.
    ''' </summary>
    Private _Esperar As Boolean = False
    Private _MarcandoFlags As Boolean = False
    ''' <summary>
    ''' True only between a successful login and a disconnect. UIDFlags and Timer2_Tick send nothing
    ''' while it is False, and imap_DataReceived does not parse.
    ''' </summary>
    Private _AUTENTICADO As Boolean = False

    ''' <summary>
    ''' True while new messages are fetched or IDLE data is parsed. UIDFlags returns without sending
    ''' while it is set, so flag requests arriving then are not sent.
    ''' </summary>
    Private _LeyendoMensajes As Boolean = False


    ''' <summary>
    ''' Maps mailbox sequence number (m.ID) to UID. Any EXPUNGE shifts later sequence numbers down,
    ''' so the whole map is cleared, and later lookups fall back to imap.GETUID.
    ''' </summary>
    Private _IDMSG As New Hashtable
    ''' <summary>
    ''' Keys are UIDs stored as unread when first fetched, and the values are empty. A UID leaves
    ''' the table when a Seen or Deleted flag line arrives for it. While it stays, unread flag lines
    ''' for it change nothing.
    ''' </summary>
    Private _NOLEIDOS As New Hashtable

    Public ReadOnly Property MODO() As clsReceiverSMS.Emodo
        Get
            Return imap.MODO
        End Get
    End Property


    Public ReadOnly Property TAG() As String
        Get
            Return imap.TAGActual
        End Get
    End Property


    Friend ReadOnly Property CurrentCuenta() As Cuenta
        Get
            Return _CT
        End Get
    End Property


    ''' <summary>
    ''' Must run before Conectar. It caches the login name from the row's usuario column.
    ''' </summary>
    Public Sub CargarCuenta(ByVal ct As Cuenta)
        _CT = ct
        _USERNAME = _CT.DR("usuario")
    End Sub

    ''' <summary>
    ''' Returns True only on login. Each outcome posts a CambioEstadoImap code: "0" no account, "1"
    ''' connected, "2" no connection or other failure, "3" authentication denied.
    ''' </summary>
    Public Function Conectar() As Boolean

        _AUTENTICADO = False
        If _CT Is Nothing Then
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioEstadoImap, "0")
            Return False
        End If


        ' Per-session state is reset here, so a wait flag or parse mode left from an earlier
        ' connection does not carry over.
        _FechaUltimaAlarma = Now

        _ESTADONOOP = False

        _Esperar = False
        _MarcandoFlags = False


        Dim clave As String
        Dim _clsX16 As New clsCrypt(clsCrypt.Providers.Rijndael)
        ' The stored password is decrypted with clsCrypt's Rijndael provider just before login and
        ' kept only in this local.
        clave = _clsX16.Decrypt(_CT.DR("clave"), "ENCRYPTION_KEY_PLACEHOLDER")
        _clsX16 = Nothing


        Dim _raip As clsReceiverSMS.RAuth
        _raip = imap.conectar(_USERNAME, clave)


        If _raip.Estado = clsReceiverSMS.EstadoAuth.Logado Then

            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[Receptor SMS] Conectado a " & _CT.DR("usuario"), Nothing)


            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioEstadoImap, "1")
            _AUTENTICADO = True
            ' _ESTADONOOP is raised around FetchFlags, so the FETCH FLAGS replies pass through
            ' imap_DataReceived and align local read and deleted state with the server.
            _ESTADONOOP = True

            imap.FetchFlags()

            _ESTADONOOP = False


            ' Messages that arrived while disconnected are fetched before IDLE starts, beginning
            ' after the stored UID.
            imap_NuevosMensajes()


            ' Timer2 later leaves IDLE for periodic refreshes. EntrarIdle starts waiting for
            ' pushed data.
            Timer2.Enabled = True
            EntrarIdle()

            Return True
        ElseIf _raip.Estado = clsReceiverSMS.EstadoAuth.ImposibleConectar Then
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "[Receptor SMS] sin conexión a " & _CT.DR("usuario"), Nothing)
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioEstadoImap, "2")
        ElseIf _raip.Estado = clsReceiverSMS.EstadoAuth.NoAutentificado Then
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "[Receptor SMS] no se puede establecer la conexión con " & _CT.DR("usuario") & ". Autentificación denegada.", Nothing)
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioEstadoImap, "3")
        Else
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "[Receptor SMS] no se puede establecer la conexión con " & _CT.DR("usuario") & ". " & _raip.excepcion.Message, Nothing)
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioEstadoImap, "2")
        End If

        Return False

    End Function


    ''' <summary>
    ''' Handles replies received outside IDLE. Each CRLF-separated line is classified: RECENT
    ''' fetches new mail, EXPUNGE clears _IDMSG, "FETCH (FLAGS (" applies flags by sequence number,
    ''' and "FETCH (UID n FLAGS (" applies them by UID.
    ''' </summary>
    Private Sub imap_DataReceived(ByVal texto As String) Handles imap.DataReceived

        If _ESTADONOOP Then

            If _AUTENTICADO Then

                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Dato IMAP0: " + texto, Nothing)

                Dim resultado As String
                Dim Lineas As String()

                Dim b As Boolean

                Lineas = Split(texto, vbCrLf)

                b = True

                Dim i As Integer
                For Each resultado In Lineas
                    resultado = resultado.Trim()
                    ' Blank lines and tagged completion lines are skipped, because only untagged
                    ' lines starting with "*" carry mailbox data.
                    If resultado <> "" And resultado.StartsWith("*") Then
                        ' A line such as "* 3 RECENT" matches after lowercasing. It triggers a
                        ' full fetch from the stored UID onward, whatever count it gives.
                        If resultado.ToLower.EndsWith("recent") Then
                            imap_NuevosMensajes()
                        ElseIf resultado.ToUpper.EndsWith(" EXPUNGE") Then
                            _IDMSG.Clear()
                        ElseIf resultado.ToUpper.Contains("FETCH (FLAGS (") Then
                            If resultado.ToUpper.Contains("\DELETED") Then

                                'eliminado
                                'respondemos *2 FETCH (FLAGS (\Deleted \Seen))
                                Try
                                    'OJOOOOO CUIDADO QUE LLEGAN 2 VECES!!!




                                    Dim intidmsg As Integer = CInt(resultado.Split(" ")(1))
                                    Dim intuid As Integer
                                    ' The sequence number is the second space-separated token, so
                                    ' "* 2 FETCH (FLAGS (\Deleted \Seen))" gives 2. A cached UID
                                    ' is used and its entry removed, because that number will stop
                                    ' naming this message. Any parse or lookup error falls into
                                    ' the empty Catch and the line is skipped.
                                    If _IDMSG.ContainsKey(intidmsg) Then
                                        intuid = _IDMSG.Item(intidmsg)
                                        _IDMSG.Remove(intidmsg)
                                    Else
                                        intuid = imap.GETUID(intidmsg)
                                    End If
                                    If _NOLEIDOS.ContainsKey(intuid) Then
                                        _NOLEIDOS.Remove(intuid)
                                    End If

                                    ' deleteSMS returning 0 or any value other than 2 counts as
                                    ' done and posts MensajesImapEliminado. 2 only logs a warning.
                                    i = _CT.SMSRecibidos.deleteSMS(_CT.DR("idCuenta"), intuid)

                                    If i = 0 Then
                                        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MensajesImapEliminado, intuid)
                                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS Eliminado] [" & intuid & "] ", Nothing)
                                    ElseIf i = 2 Then
                                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "[SMS Eliminado] [" & intuid & "] Pero no eliminado de la Base de Datos", Nothing)
                                    Else
                                        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MensajesImapEliminado, intuid)
                                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS Eliminado] [" & intuid & "] ", Nothing)
                                    End If

                                Catch ex As Exception

                                End Try

                            Else
                                If resultado.ToUpper.Contains("\SEEN") Then

                                    'leido
                                    'respondemos *11 FETCH (FLAGS (\Deleted \Seen))


                                    Try
                                        'OJOOOOO CUIDADO QUE LLEGAN 2 VECES!!!



                                        Dim intidmsg As Integer = CInt(resultado.Split(" ")(1))
                                        Dim intuid As Integer
                                        ' The message stays in the mailbox, so the mapping is
                                        ' kept, and added when the server had to be asked.
                                        If _IDMSG.ContainsKey(intidmsg) Then
                                            intuid = _IDMSG.Item(intidmsg)
                                        Else
                                            intuid = imap.GETUID(intidmsg)
                                            _IDMSG.Add(intidmsg, intuid)
                                        End If

                                        If _NOLEIDOS.ContainsKey(intuid) Then
                                            _NOLEIDOS.Remove(intuid)
                                        End If

                                        ' Result 0 posts MarcadoLecturaListo, and other values
                                        ' except 2 post LeidoMensajeImap. 2 only warns.
                                        i = _CT.SMSRecibidos.leidoSMS(_CT.DR("idCuenta"), intuid)


                                        If i = 0 Then
                                            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MarcadoLecturaListo, intuid)
                                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS Leido] [" & intuid & "] ", Nothing)
                                        ElseIf i = 2 Then
                                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "[SMS Leido] [" & intuid & "] Pero no marcado", Nothing)
                                        Else
                                            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.LeidoMensajeImap, intuid)
                                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS Leido] [" & intuid & "] ", Nothing)
                                        End If

                                    Catch ex As Exception

                                    End Try

                                Else

                                    'no leido  
                                    'respondemos *11 FETCH (FLAGS (\Deleted \Seen))


                                    Try
                                        'OJOOOOO CUIDADO QUE LLEGAN 2 VECES!!!
                                        Dim intidmsg As Integer = CInt(resultado.Split(" ")(1))
                                        Dim intuid As Integer
                                        If _IDMSG.ContainsKey(intidmsg) Then
                                            intuid = _IDMSG.Item(intidmsg)
                                        Else
                                            intuid = imap.GETUID(intidmsg)
                                            _IDMSG.Add(intidmsg, intuid)
                                        End If


                                        ' UIDs still in _NOLEIDOS were stored as unread on
                                        ' arrival, so nothing is updated and the next line of this
                                        ' block is parsed.
                                        If _NOLEIDOS.ContainsKey(intuid) Then
                                            Continue For
                                        End If


                                        ' Reached only for UIDs not in _NOLEIDOS, that is,
                                        ' messages read earlier and now unread again.
                                        i = _CT.SMSRecibidos.noleidoSMS(_CT.DR("idCuenta"), intuid)


                                        If i = 0 Then
                                            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MarcadoNoLecturaListo, intuid)
                                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS No Leido] [" & intuid & "] ", Nothing)
                                        ElseIf i = 2 Then
                                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "[SMS No Leido] [" & intuid & "] Pero no marcado", Nothing)
                                        Else
                                            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.LeidoMensajeImap, intuid)
                                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS No Leido] [" & intuid & "] ", Nothing)
                                        End If


                                    Catch ex As Exception

                                    End Try

                                End If

                            End If
                        ElseIf resultado.ToUpper.Contains("FETCH (UID ") And resultado.ToUpper.Contains(" FLAGS (") Then


                            ' In a line such as "* 5 FETCH (UID 120 FLAGS (\Seen))", splitting on
                            ' spaces gives "*", "5", "FETCH", "(UID", "120", so token 4 is the
                            ' UID. _IDMSG and _NOLEIDOS are not consulted in this form.
                            If resultado.ToUpper.Contains("\DELETED") Then


                                Try

                                    Dim intuid As Integer = CType(resultado.Split(" ")(4), Integer)
                                    i = _CT.SMSRecibidos.deleteSMS(_CT.DR("idCuenta"), intuid)

                                    ' Here only result 0 posts an event, and other results except
                                    ' 2 are silent.
                                    If i = 0 Then
                                        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MensajesImapEliminado, intuid)
                                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS Eliminado] [" & intuid & "] ", Nothing)
                                    ElseIf i = 2 Then
                                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "[SMS Eliminado] [" & intuid & "] Pero no eliminado de la Base de Datos", Nothing)
                                    End If

                                Catch ex As Exception

                                End Try

                            Else

                                If resultado.ToUpper.Contains("\SEEN") Then

                                    'leido


                                    Try

                                        Dim intuid As Integer = CType(resultado.Split(" ")(4), Integer)
                                        i = _CT.SMSRecibidos.leidoSMS(_CT.DR("idCuenta"), intuid)
                                        ' Result 0 posts LeidoMensajeImap here, where the
                                        ' sequence-number form posts MarcadoLecturaListo.
                                        If i = 0 Then
                                            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.LeidoMensajeImap, intuid)
                                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS Leido] [" & intuid & "] ", Nothing)
                                        ElseIf i = 2 Then
                                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "[SMS Leido] [" & intuid & "] Pero no marcado", Nothing)
                                        End If

                                    Catch ex As Exception

                                    End Try

                                Else

                                    'no leido  


                                    Try
                                        Dim intuid As Integer = CType(resultado.Split(" ")(4), Integer)
                                        ' noleidoSMS runs even for UIDs still in _NOLEIDOS,
                                        ' because this form does not check that table.
                                        i = _CT.SMSRecibidos.noleidoSMS(_CT.DR("idCuenta"), intuid)
                                        If i = 0 Then
                                            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.LeidoMensajeImap, intuid)
                                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS No Leido] [" & intuid & "] ", Nothing)
                                        ElseIf i = 2 Then
                                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "[SMS No Leido] [" & intuid & "] Pero no marcado", Nothing)
                                        End If
                                    Catch ex As Exception

                                    End Try

                                End If

                            End If

                        End If

                    End If
                Next


            End If

        Else

            ' Outside a FetchFlags or NOOP window, lines are only logged.
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Dato IMAP0: " + texto, Nothing)

        End If

    End Sub


    ''' <summary>
    ''' Stops the periodic refresh, reports state "2" and clears _AUTENTICADO so no commands are
    ''' sent. It then starts Timer1, which retries Conectar until login succeeds.
    ''' </summary>
    Private Sub imap_Desconectado() Handles imap.Desconectado
        Timer2.Enabled = False

        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioEstadoImap, "2")

        _AUTENTICADO = False

        Timer1.Enabled = True
    End Sub

    Private Sub imap_DataReceivedIDLE(ByVal texto As String) Handles imap.DataReceivedIDLE
        Dim mydelegator As New AAA(AddressOf BBB)
        ' Invoke runs BBB synchronously on the thread that owns the parent form, so timers and
        ' fields are touched there. This needs the control to be sited on a form.
        Me.ParentForm.Invoke(mydelegator, New Object() {texto})
    End Sub
    Private Delegate Sub AAA(ByVal texto As String)
    ''' <summary>
    ''' Any data ends the pending wait by clearing _Esperar. Chunks without a trailing CRLF are
    ''' buffered. For example, "* 4 FET" followed by "CH (FLAGS (\Seen))" plus CRLF is parsed as one
    ''' complete line.
    ''' </summary>
    Private Sub BBB(ByVal texto As String)

        _Esperar = False


        If texto.EndsWith(vbCrLf) Then

            If _LASTMESSAGE <> "" Then
                texto = _LASTMESSAGE & texto
                _LASTMESSAGE = ""
            End If


            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Dato IMAP1: " + texto, Nothing)


            ' A "* BYE disconnected" line closes the session here and takes the same path as a
            ' Desconectado event, so reconnection starts.
            If texto.Trim.ToLower.StartsWith("* bye disconnected") Then
                Timer2.Enabled = False
                imap.desconectar()
                imap_Desconectado()
                Exit Sub
            End If


            ' While _LeyendoMensajes is set, UIDFlags drops requests, because parsing may itself
            ' leave and re-enter IDLE.
            _LeyendoMensajes = True
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "ENTRADA IDLE: true", Nothing)
            receivedDataNotifieIDLE(texto)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "ENTRADA IDLE: false", Nothing)
            _LeyendoMensajes = False
        Else
            _LASTMESSAGE = _LASTMESSAGE & texto

            ' For an incomplete chunk, another wait is started to receive the rest. This is
            ' skipped if a wait is pending, the receiver is no longer in IDLE mode, or the chunk
            ' is the tagged "ok idles completed" reply.
            If _Esperar = False And imap.MODO = clsReceiverSMS.Emodo.IDLE And texto.ToLower <> imap.TAGActual + "ok idles completed" Then
                _Esperar = True

                Try
                    imap.Esperar()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' Parses IDLE pushes with the same classification as imap_DataReceived. b records whether IDLE
    ''' was left: the first line that needs a command leaves it once, and later lines reuse that
    ''' state. After the loop, a NOOP under _ESTADONOOP lets its replies pass through
    ''' imap_DataReceived, then IDLE is re-entered.
    ''' </summary>
    Private Sub receivedDataNotifieIDLE(ByVal texto As String)

        Dim resultado As String
        Dim Lineas As String()

        Dim b As Boolean

        Lineas = Split(texto, vbCrLf)

        b = False

        Dim i As Integer

        For Each resultado In Lineas
            resultado = resultado.Trim()

            If resultado <> "" And resultado.StartsWith("*") Then


                If resultado.ToLower.EndsWith("recent") Then


                    'ahora nuevo
                    If b = False Then
                        ' IMAP accepts no other command until IDLE is ended, so IDLE is left
                        ' before the fetch, and only once per batch.
                        SalirIdle()
                    End If

                    imap_NuevosMensajes()

                    b = True


                ElseIf resultado.ToUpper.EndsWith(" EXPUNGE") Then
                    _IDMSG.Clear()
                ElseIf resultado.ToUpper.Contains("FETCH (FLAGS (") Then


                    If resultado.ToUpper.Contains("\DELETED") Then

                        'eliminado

                        'respondemos *2 FETCH (FLAGS (\Deleted \Seen))

                        If b = False Then
                            imap.SalirIdle2()
                        End If

                        b = True

                        Try
                            'OJOOOOO CUIDADO QUE LLEGAN 2 VECES!!!
                            Dim intidmsg As Integer = CInt(resultado.Split(" ")(1))
                            Dim intuid As Integer

                            If _IDMSG.ContainsKey(intidmsg) Then
                                intuid = _IDMSG.Item(intidmsg)
                                _IDMSG.Remove(intidmsg)
                            Else
                                intuid = imap.GETUID(intidmsg)
                            End If

                            If _NOLEIDOS.ContainsKey(intuid) Then
                                _NOLEIDOS.Remove(intuid)
                            End If

                            i = _CT.SMSRecibidos.deleteSMS(_CT.DR("idCuenta"), intuid)

                            If i = 0 Then
                                Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MensajesImapEliminado, intuid)
                                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS Eliminado] [" & intuid & "] ", Nothing)
                            ElseIf i = 2 Then
                                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "[SMS Eliminado] [" & intuid & "] Pero no eliminado de la Base de Datos", Nothing)
                            Else
                                Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MensajesImapEliminado, intuid)
                                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS Eliminado] [" & intuid & "] ", Nothing)
                            End If

                        Catch ex As Exception

                        End Try


                    Else
                        If resultado.ToUpper.Contains("\SEEN") Then

                            If b = False Then
                                imap.SalirIdle2()
                            End If

                            b = True

                            'leido

                            'respondemos *11 FETCH (FLAGS (\Deleted \Seen))

                            Try

                                'OJOOOOO CUIDADO QUE LLEGAN 2 VECES!!!
                                Dim intidmsg As Integer = CInt(resultado.Split(" ")(1))
                                Dim intuid As Integer
                                If _IDMSG.ContainsKey(intidmsg) Then
                                    intuid = _IDMSG.Item(intidmsg)
                                Else
                                    intuid = imap.GETUID(intidmsg)
                                    _IDMSG.Add(intidmsg, intuid)
                                End If

                                If _NOLEIDOS.ContainsKey(intuid) Then
                                    _NOLEIDOS.Remove(intuid)
                                End If

                                i = _CT.SMSRecibidos.leidoSMS(_CT.DR("idCuenta"), intuid)


                                If i = 0 Then
                                    Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MarcadoLecturaListo, intuid)
                                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS Leido] [" & intuid & "] ", Nothing)
                                ElseIf i = 2 Then
                                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "[SMS Leido] [" & intuid & "] Pero no marcado", Nothing)
                                Else
                                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS Leido] [" & intuid & "] ", Nothing)
                                End If

                            Catch ex As Exception

                            End Try

                        Else
                            ' A flag line carrying \Recent but neither \Deleted nor \Seen is
                            ' ignored and does not leave IDLE.
                            If resultado.ToUpper.Contains("\RECENT") Then

                            Else

                                If b = False Then
                                    imap.SalirIdle2()
                                End If

                                b = True

                                'no leido  

                                'respondemos *11 FETCH (FLAGS (\Deleted \Seen))
                                Try

                                    Dim intidmsg As Integer = CType(resultado.Split(" ")(1), Integer)
                                    Dim intuid As Integer
                                    If _IDMSG.ContainsKey(intidmsg) Then
                                        intuid = _IDMSG.Item(intidmsg)
                                    Else
                                        intuid = imap.GETUID(intidmsg)
                                        _IDMSG.Add(intidmsg, intuid)
                                    End If

                                    If _NOLEIDOS.ContainsKey(intuid) Then
                                        ' As in imap_DataReceived, a UID stored as unread on
                                        ' arrival needs no update, and the next line is parsed.
                                        Continue For
                                    End If


                                    i = _CT.SMSRecibidos.noleidoSMS(_CT.DR("idCuenta"), intuid)

                                    If i = 0 Then
                                        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MarcadoNoLecturaListo, intuid)
                                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS No Leido] [" & intuid & "] ", Nothing)
                                    ElseIf i = 2 Then
                                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "[SMS No Leido] [" & intuid & "] Pero no marcado", Nothing)
                                    Else
                                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS No Leido] [" & intuid & "] ", Nothing)
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                        End If

                    End If


                End If


            End If
        Next

        ' The NOOP lets the server report changes made while IDLE was off. If it throws, the
        ' method returns without re-entering IDLE or starting a wait.
        If b = True Then
            _ESTADONOOP = True
            Try
                imap.NOOP()
            Catch ex As Exception
                _ESTADONOOP = False
                Exit Sub
            End Try
            _ESTADONOOP = False

            Try
                EntrarIdle()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End If


        ' If no command was sent and the receiver is still idling, a new wait is started for the
        ' next push, unless one is already pending.
        If _Esperar = False And imap.MODO = clsReceiverSMS.Emodo.IDLE And texto.ToLower <> imap.TAGActual + "ok idles completed" Then
            _Esperar = True
            Try
                imap.Esperar()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End If


    End Sub


    ''' <summary>
    ''' Fetches every message after the stored UID. For example, stored UID 41 sets NEXTUID 42, and
    ''' if 42 and 43 arrive, uid ends at 43, DR's UID becomes 43 and NEXTUID 44. The sender is the
    ''' part of the From address before "@". The recipient is the first To display name.
    ''' </summary>
    Private Sub imap_NuevosMensajes() Handles imap.NuevosMensajes

        _LeyendoMensajes = True

        imap.NEXTUID = _CT.DR("UID") + 1
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Dato IMAP0: Cargar datos: " & _CT.DR("UID") + 1, Nothing)


        imap.GetNuevosCorreos()

        ' Starting from the stored UID keeps it unchanged when no newer message arrives.
        Dim uid As Long = imap.NEXTUID - 1

        For Each m As dcimap.ImapMailboxMessage In imap.MailBox.Messages

            If m.UID <> Nothing Then

                If _CT.SMSRecibidos.AddSMS(_CT.DR("idCuenta"), m.UID, m.Sent, m.From.Address.Split("@")(0), m.Subject, m.To.Item(0).DisplayName) = True Then
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS Recibido] [" + m.UID + "] " + m.From.Address.Split("@")(0) + " - " + m.Subject, Nothing)
                Else
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "[SMS Recibido No Almacenado] [" + m.UID + "] " + m.From.Address.Split("@")(0) + " - " + m.Subject, Nothing)
                End If

                ' A known sequence number only has its UID refreshed. A new one is also recorded
                ' as unread in _NOLEIDOS.
                If _IDMSG.ContainsKey(m.ID) Then
                    _IDMSG.Item(m.ID) = m.UID
                Else
                    _IDMSG.Add(m.ID, m.UID)
                    _NOLEIDOS.Add(m.UID, "")
                End If

                If m.UID > uid Then
                    uid = m.UID
                End If

            End If

        Next
        ' The highest UID is saved so that the next fetch asks only for newer messages. It is
        ' saved on the account row loaded afresh: other saves of the account leave _CT's copy stale.
        _CT.DR("UID") = uid
        Dim ctUID As New Cuenta(CLng(_CT.DR("idCuenta")))
        ctUID.DR("UID") = uid
        ctUID.update()

        ' Listeners get the unread count after the store has been updated.
        RaiseEvent NuevosMensajes(_CT.SMSRecibidos.NumMensajesSinLeer)

        imap.NEXTUID = uid + 1
        ' The NOOP runs with _ESTADONOOP set, so flag or RECENT lines it returns are applied
        ' through imap_DataReceived.
        _ESTADONOOP = True
        imap.NOOP()
        _ESTADONOOP = False


        ' Disabling then enabling restarts Timer2's interval, so the next periodic refresh comes
        ' one full interval after this fetch.
        Timer2.Enabled = False
        Timer2.Enabled = True

        _LeyendoMensajes = False

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Timer1 is stopped first so ticks do not stack during the blocking Conectar. It is
        ' re-enabled only when Conectar fails, which keeps retrying.
        Timer1.Enabled = False
        Timer2.Enabled = False

        If Conectar() = False Then
            Timer1.Enabled = True
        End If

    End Sub


    Public Sub SalirIdle()
        imap.SalirIdle()
    End Sub

    ''' <summary>
    ''' The partial-chunk buffer is emptied because data from an earlier IDLE cannot be continued.
    ''' _Esperar is set before Esperar so that BBB finds a pending wait to clear.
    ''' </summary>
    Public Sub EntrarIdle()
        _LASTMESSAGE = ""
        imap.ModoIdle()
        _Esperar = True
        imap.Esperar()
    End Sub


    Private Sub ctrRecepcionIMAP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Flag changes made elsewhere in the application arrive through this shared event source.
        AddHandler Eventos.evento.EventReceived, AddressOf RecibidoEvento
    End Sub

    Private Sub RecibidoEvento(ByVal e As Eventos.clsEvent.eModoEvent, ByVal uid As String)
        ' Local actions map to server flags: MarcadoLectura adds Seen, MarcadoNoLectura removes
        ' Seen, and MarcadoImapEliminado adds Deleted. Other events are ignored.
        Select Case e
            Case Eventos.clsEvent.eModoEvent.MarcadoLectura
                UIDFlags(uid, "Seen", True)

            Case Eventos.clsEvent.eModoEvent.MarcadoNoLectura
                UIDFlags(uid, "Seen", False)

            Case Eventos.clsEvent.eModoEvent.MarcadoImapEliminado
                UIDFlags(uid, "Deleted", True)
        End Select


    End Sub


    ''' <summary>
    ''' uid may be a comma-separated list. For example, "12,15" with Seen and agregar False builds
    ''' "UID STORE 12,15 -FLAGS.SILENT (\Seen)". FLAGS.SILENT tells the server not to echo untagged
    ''' FETCH replies for this change.
    ''' </summary>
    Private Sub UIDFlags(ByVal uid As String, ByVal Flag As String, Optional ByVal agregar As Boolean = True)

        If _LeyendoMensajes Then
            Exit Sub
        End If

        Dim MSG As String = "UID STORE " & uid & " " & IIf(agregar, "+", "-") & "FLAGS.SILENT (\" & Flag & ")"


        If _AUTENTICADO Then

            Dim DEBEVOLVERESPERAR As Boolean = False

            ' While idling, IDLE is ended, and messages are pumped until BBB clears _Esperar with
            ' the server's reply. After that the command can be sent, and DEBEVOLVERESPERAR
            ' re-enters IDLE at the end.
            If _Esperar Then

                If _LeyendoMensajes Then
                    Exit Sub
                End If

                _MarcandoFlags = True
                imap.SalirIdle()

                DEBEVOLVERESPERAR = True

                While _Esperar
                    Application.DoEvents()
                End While

            End If


            ' Success means "OK" occurs after the first character of the reply. Otherwise Seen
            ' changes post an error event and Deleted posts nothing.
            If imap.EnviarComando(MSG).IndexOf("OK") > 0 Then


                If Flag.ToLower = "seen" Then

                    ' 2 is the default, so an unset result is reported as not marked.
                    Dim intRetorno As Integer = 2

                    If agregar Then
                        intRetorno = _CT.SMSRecibidos.leidoSMS(_CT.DR("idCuenta"), uid)
                    Else
                        intRetorno = _CT.SMSRecibidos.noleidoSMS(_CT.DR("idCuenta"), uid)
                    End If

                    If intRetorno = 0 Then
                        If agregar Then
                            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.LeidoMensajeImap, uid)
                            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MarcadoLecturaListo, uid)
                        Else

                            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.LeidoMensajeImap, uid)
                            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MarcadoNoLecturaListo, uid)

                        End If
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "[SMS Leido] [" + uid + "] ", Nothing)
                    ElseIf intRetorno = 2 Then

                        If agregar Then
                            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MarcadoLecturaError, uid)
                        Else
                            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MarcadoNoLecturaError, uid)
                        End If

                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "[SMS Leido] [" + uid + "] Pero no marcado", Nothing)
                    Else

                        If agregar Then
                            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MarcadoLecturaListo, uid)
                        Else
                            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MarcadoNoLecturaListo, uid)
                        End If

                    End If

                Else


                    ' Each UID in the list is deleted locally and announced as deleted, whatever
                    ' deleteSMS returns.
                    For Each u As String In uid.Split(",")

                        _CT.SMSRecibidos.deleteSMS(_CT.DR("idCuenta"), u.Trim)
                        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MensajesImapEliminado, u.Trim)

                    Next

                End If

            Else

                If Flag.ToLower = "seen" Then

                    If agregar Then
                        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MarcadoLecturaError, uid)
                    Else
                        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.MarcadoNoLecturaError, uid)
                    End If

                End If

            End If

            If DEBEVOLVERESPERAR Then

                EntrarIdle()

            End If

        End If

    End Sub


    ''' <summary>
    ''' Periodic refresh that acts only when authenticated and idling: it leaves IDLE, waits for the
    ''' reply, applies server flags, fetches new messages and re-enters IDLE. The timer is off
    ''' during this work, so ticks cannot overlap while DoEvents pumps messages.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick


        Timer2.Enabled = False

        If _AUTENTICADO Then

            Dim DEBEVOLVERESPERAR As Boolean = False

            If _Esperar Then

                _MarcandoFlags = True
                imap.SalirIdle()

                DEBEVOLVERESPERAR = True

                While _Esperar
                    Application.DoEvents()
                End While

                ' Connected state "1" is reported again after each refresh, mirroring the sequence
                ' in Conectar.
                Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioEstadoImap, "1")

                _AUTENTICADO = True

                _ESTADONOOP = True

                imap.FetchFlags()

                _ESTADONOOP = False


                imap_NuevosMensajes()


                EntrarIdle()

            End If

        End If


        ' Re-enabled on every path, so refreshes keep running even while not authenticated or not
        ' idling.
        Timer2.Enabled = True

    End Sub

End Class
