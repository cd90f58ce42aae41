' Acts as a timer that, on each tick, turns due scheduled tasks into SMS messages in the outbox.
' OnTick stops the timer, raises EstamosEnviandoTareasProgramadas(True), passes each task to
' EnviarTareaProgramda, then raises it with False and restarts the timer even if sending failed. A
' task that is due writes one outbox row per recipient, with the account's start and end text
' around the message and contact placeholders filled in, then stores the sent occurrence in the
' task's ultimatarea. The account must be loaded through IdCuentaUsada before ticks do any work,
' and Tag set to True pauses processing.
Imports garverix.TareaProgramada

Public Class ctrEnviarMensajesProgramados
    Inherits Timer

    Public Event changeBandejaSalida()
    Public Event EstamosEnviandoTareasProgramadas(ByVal enviando As Boolean)
    Private _form As frmMainNew
    Private _idCuenta As Long
    Private _remitente As String = ""

    ''' <summary>
    ''' Account loaded from IdCuentaUsada; it supplies TextInicio and TextFinal for every generated
    ''' message.
    ''' </summary>
    Private cuenta As Cuenta
    Public WriteOnly Property Form() As frmMainNew
        Set(ByVal value As frmMainNew)
            Me._form = value
        End Set
    End Property
    Public Property IdCuentaUsada() As Long
        Get
            Return _idCuenta
        End Get
        Set(ByVal value As Long)
            _idCuenta = value
            Try
                ' If loading the account throws, the error is swallowed and cuenta keeps its
                ' previous value, Nothing at first.
                cuenta = New Cuenta(_idCuenta)
            Catch

            End Try
        End Set
    End Property
    Public Property remitente() As String
        Get
            Return Me._remitente
        End Get
        Set(ByVal value As String)
            Me._remitente = value
        End Set
    End Property
    Protected Overrides Sub OnTick(ByVal e As System.EventArgs)
        ' Tag is read as a Boolean pause flag; when it is True the tick does nothing and the timer
        ' keeps running.
        If Me.Tag Then
            Exit Sub
        Else
            ' The timer is stopped while the tasks are processed, so a slow run cannot be
            ' re-entered by the next tick.
            Me.Enabled = False
        End If

        ' Without an account no message can be built, so the tick returns and leaves the timer
        ' disabled.
        If cuenta Is Nothing Then
            Me.Enabled = False
            Exit Sub
        End If

        RaiseEvent EstamosEnviandoTareasProgramadas(True)

        Try
            Dim TareasProgramdas As New TareasProgramadas(True)


            For Each Tarea As TareaProgramada.TareaProgramada In TareasProgramdas
                EnviarTareaProgramda(Tarea)
            Next
        Finally
            RaiseEvent EstamosEnviandoTareasProgramadas(False)

            ' Runs in the Finally block, so listeners are always told sending ended and the timer
            ' restarts even after an exception.
            Me.Enabled = True
        End Try
        Exit Sub
    End Sub
    Private Sub EnviarTareaProgramda(ByVal tarea As TareaProgramada.TareaProgramada)

        ' Tag is checked again for each task, so pausing during a run skips the remaining tasks.
        If Not Me.Tag Then
            Dim nt As New NextTarea
            Dim cbbdd As clsBBDD

            nt.codigo = tarea.DR("idMensajeProgramado")

            nt.CalcularProximaTarea()
            ' A task fires only if an occurrence exists, it is later than the last one sent and
            ' its time has arrived; for example, next 10:00 and last 09:00 fire at or after 10:00.
            If nt.HayTarea And nt.FechaProximaTarea > nt.UltimaTarea AndAlso Now >= nt.FechaProximaTarea Then
                ' LLEGÓ LA HORA DE LA TAREA

                cbbdd = Conexiones.BBDD
                '  GENERAR MENSAJES PARA LA BANDEJA DE SALIDA
                For Each Mensaje As TareaProgramadaMensaje In tarea.Mensajes()
                    Dim msalida As New BandejaSalida.MensajeBandejaSalida(0, cbbdd)
                    Dim contacto As New Contacto(CStr(Mensaje.DR("destinatario")), False, False, 0)
                    Dim mtexto As String
                    ' With TextInicio "Hola", message "$nombre, cita mañana" and TextFinal
                    ' "Gracias", this gives "Hola $nombre, cita mañana Gracias" before
                    ' substitution.
                    mtexto = cuenta.DR("TextInicio") & " " & Mensaje.DR("mensaje") & " " & cuenta.DR("TextFinal")

                    msalida.DR("idcuenta") = Me.IdCuentaUsada
                    msalida.DR("idtipomensaje") = 1  'mensaje tipo SMS        
                    msalida.DR("fecha") = Now
                    msalida.DR("destinatario") = Mensaje.DR("destinatario")
                    If Not contacto.DR Is Nothing Then
                        ' The contact's name is stored with the surname appended after a space
                        ' only when apellidos is not null.
                        msalida.DR("nombrecontacto") = contacto.DR("nombre") & IIf(contacto.DR("apellidos") Is DBNull.Value, "", " " & contacto.DR("apellidos"))
                        msalida.DR("mensaje") = Me.SustituirTextoContacto(contacto.DR(), mtexto)
                    Else
                        msalida.DR("mensaje") = Me.SustituirTextoContacto(mtexto)
                    End If
                    msalida.DR("remitente") = Me._remitente
                    Dim emisor As String = ""
                    Try
                        emisor = Environment.MachineName
                        ' The sender id is the machine name followed by the session name when one
                        ' is set, e.g. "PC01" plus "Console" gives "PC01Console", cut to 30
                        ' characters.
                        If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME")) Then
                            emisor = emisor & Environment.GetEnvironmentVariable("SESSIONNAME")
                        End If
                        If emisor.Length > 30 Then emisor = Mid(emisor, 1, 30)
                    Catch ex As Exception

                    End Try
                    Try
                        msalida.DR("emisor") = emisor
                    Catch ex As Exception

                    End Try
                    ' Each outbox row is saved on its own; a failed save is logged and the loop
                    ' continues with the next recipient.
                    Dim e As Conexiones.MessageDB = msalida.update

                    If e.HayError Then
                        LOG.log.newLog(CType(3, LOG.clsLogsEvent.eModoLog), LOG.clsLogsEvent.eTipoLog._Error, "Tarea Programada - " & tarea.DR("nombre") & " : Error al agregar a la bandeja de salida. " & e.numError & ": " & e.mensaje, Nothing)
                    Else
                        LOG.log.newLog(CType(3, LOG.clsLogsEvent.eModoLog), LOG.clsLogsEvent.eTipoLog._Info, "Tarea Programada - " & tarea.DR("nombre") & " : Enviado mensajes a bandeja de salida " & Mensaje.DR("destinatario") & " - " & Mensaje.DR("mensaje"), Nothing)
                    End If
                Next


                ' ACTUALIZAR LA TAREA COMO LA ÚLTIMA CORRECTA DE ENVIO
                Dim tareaUpdate As New TareaProgramada.TareaProgramada(nt.codigo)
                ' Records the occurrence just sent as the last task, so it can be compared with
                ' nt.UltimaTarea when the next occurrence is checked.
                tareaUpdate.DR("ultimatarea") = nt.FechaProximaTarea
                If tareaUpdate.update.HayError Then
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Tarea Programada - " & tarea.DR("nombre") & " : Error Grave al pasarla como enviada", Nothing)
                Else
                    LOG.log.newLog(CType(3, LOG.clsLogsEvent.eModoLog), LOG.clsLogsEvent.eTipoLog._Info, "Tarea Programada - " & tarea.DR("nombre") & " : Finalizado", Nothing)
                End If
                ' Notifies listeners that the outbox changed once per fired task, after all its
                ' messages were saved.
                Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.bandejasalida, "")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Replaces each $ placeholder with the matching contact column, or removes it when that column
    ''' is null. Matching is a literal, case-sensitive Replace, so "$móvil" needs the accent even
    ''' though the column is movil.
    ''' </summary>
    Private Function SustituirTextoContacto(ByVal contacto As DataRow, ByVal mensaje As String) As String
        Dim msg As String = mensaje
        Dim buscar As String = "$tratamiento"
        Dim columna As String = "tratamiento"
        If contacto(columna) Is DBNull.Value Then
            msg = msg.Replace(buscar, "")
        Else
            msg = msg.Replace(buscar, contacto(columna))
        End If
        buscar = "$nombre"
        columna = "nombre"
        If contacto(columna) Is DBNull.Value Then
            msg = msg.Replace(buscar, "")
        Else
            msg = msg.Replace(buscar, contacto(columna))
        End If
        buscar = "$apellidos"
        columna = "apellidos"
        If contacto(columna) Is DBNull.Value Then
            msg = msg.Replace(buscar, "")
        Else
            msg = msg.Replace(buscar, contacto(columna))
        End If
        buscar = "$móvil"
        columna = "movil"
        If contacto(columna) Is DBNull.Value Then
            msg = msg.Replace(buscar, "")
        Else
            msg = msg.Replace(buscar, contacto(columna))
        End If
        buscar = "$alias"
        columna = "alias"
        If contacto(columna) Is DBNull.Value Then
            msg = msg.Replace(buscar, "")
        Else
            msg = msg.Replace(buscar, contacto(columna))
        End If
        buscar = "$email"
        columna = "email"
        If contacto(columna) Is DBNull.Value Then
            msg = msg.Replace(buscar, "")
        Else
            msg = msg.Replace(buscar, contacto(columna))
        End If
        buscar = "$loc"
        columna = "localizacion"
        If contacto(columna) Is DBNull.Value Then
            msg = msg.Replace(buscar, "")
        Else
            msg = msg.Replace(buscar, contacto(columna))
        End If
        buscar = "$etiquetas"
        columna = "etiquetas"
        If contacto(columna) Is DBNull.Value Then
            msg = msg.Replace(buscar, "")
        Else
            msg = msg.Replace(buscar, contacto(columna))
        End If
        buscar = "$notas"
        columna = "comentario"
        If contacto(columna) Is DBNull.Value Then
            msg = msg.Replace(buscar, "")
        Else
            msg = msg.Replace(buscar, contacto(columna))
        End If

        ' Configuration is read only when the message contains $tts. A sexo starting with "H" or
        ' "M" selects txtgeneroH or txtgeneroM, and anything else or null selects txtgeneroND.
        If msg Like "*$tts*" Then
            Dim config As New garverix.clsConfig
            buscar = "$tts"
            columna = "sexo"
            If contacto(columna) Is DBNull.Value Then
                msg = msg.Replace(buscar, config.read(clsConfig.TipoConfig.usuario, "txtgeneroND"))
            Else
                If CType(contacto(columna), String).StartsWith("H") Then
                    msg = msg.Replace(buscar, config.read(clsConfig.TipoConfig.usuario, "txtgeneroH"))
                ElseIf CType(contacto(columna), String).StartsWith("M") Then
                    msg = msg.Replace(buscar, config.read(clsConfig.TipoConfig.usuario, "txtgeneroM"))
                Else
                    msg = msg.Replace(buscar, config.read(clsConfig.TipoConfig.usuario, "txtgeneroND"))
                End If
            End If

        End If
        ' Trim removes the spaces left at the ends when TextInicio or TextFinal is empty or a
        ' placeholder at the edge was blanked.
        Return msg.Trim
    End Function
    ''' <summary>
    ''' Used when the recipient has no contact row: every placeholder is removed, so no literal $
    ''' tag reaches the recipient.
    ''' </summary>
    Private Function SustituirTextoContacto(ByVal mensaje As String) As String
        Dim msg As String = mensaje
        msg = msg.Replace("$tratamiento", "")
        msg = msg.Replace("$nombre", "")
        msg = msg.Replace("$apellidos", "")
        msg = msg.Replace("$móvil", "")
        msg = msg.Replace("$alias", "")
        msg = msg.Replace("$email", "")
        msg = msg.Replace("$loc", "")
        msg = msg.Replace("$etiquetas", "")
        msg = msg.Replace("$notas", "")
        msg = msg.Replace("$sexo", "")
        msg = msg.Replace("$tts", "")
        Return msg.Trim
    End Function
End Class
