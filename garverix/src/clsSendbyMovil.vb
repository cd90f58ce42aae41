''' <summary>
''' Sends queued SMS and WAP push messages through a serial-attached mobile, one at a time. Send
''' splits long texts into numbered parts keyed "&lt;id&gt;b&lt;part&gt;", fills a private queue and
''' starts SendUno. SendUno pops the head and hands it to AT_MOBILE, then returns; the
''' MensajeEnviado handler updates the outbox and sent-box tables and calls SendUno again. The chain
''' runs until the queue empties, which raises MensajesEnviados. _movil, _textoMensaje and
''' _IDBandejaSalida describe the message in flight, while __DR and _EnviadoPrimario carry part 1's
''' outbox row and outcome over to the later parts.
''' </summary>
Public Class clsSendByMovil
    Private _stop As Boolean
    Private _Finalizado As Boolean = False

    Public ReadOnly Property Finalizado() As Boolean
        Get
            Return _Finalizado
        End Get
    End Property

    Public Event MensajesEnviados()
    Public Property Stopping() As Boolean
        Get
            Return _stop
        End Get
        Set(ByVal value As Boolean)
            _stop = value
        End Set
    End Property

    Private _mensajes As garverix.SMS_Mensajes
    Private _mensaje As garverix.SMS_Mensaje
    Private _movil As String
    Private _textoMensaje As String
    Private _IDBandejaSalida As String

    Private _EnviadoPrimario As Boolean = False
    Private __DR As DataRow

    Public Sub New()
        ' Subscribes to the modem's send-completion event, which drives the whole queue; every
        ' instance constructed adds its own handler.
        AddHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.MensajeEnviado, AddressOf mensajeEnviado
    End Sub

    Public Function Send(ByVal mensajes As SMS_Mensajes) As Boolean
        _Finalizado = False

        _mensajes = New SMS_Mensajes()
        For Each _m As SMS_Mensaje In mensajes
            ' Stopping only cuts the split loop between input messages; parts already queued are
            ' handled by SendUno's check.
            If _stop Then Exit For
            If _m.mensaje.Length > 160 Then
                'Separamos en varios mensajes
                Dim i As Long = 1
                Dim num As Integer
                Dim c As Long
                Dim tamano As Long

                tamano = _m.mensaje.Length
                ' c is the room reserved per part for the "(i/n) " prefix: 6 characters while n
                ' stays at 9 or below, 8 beyond. The count is estimated, the prefixes added to the
                ' length, and then it is recounted. For example, 470 characters first give 3
                ' parts; adding 3×6 gives 488, which recounts to 4, and 154-character chunks
                ' indeed need 4.
                num = ((tamano - 1) \ 160) + 1
                'Como vamos a separar de 160 en 160, hemos calculado el numero de mensajes que va a haber. Ahora, si son mas de 9, tenemos que contar el dato "/32" tambien
                If num > 9 Then
                    'Mas de 9
                    c = 8
                    tamano = tamano + (num * 8)
                Else
                    'menos de 9
                    c = 6
                    tamano = tamano + (num * 6)
                End If
                num = ((tamano - 1) \ 160) + 1
                ' If the recount crosses 9 parts, the wider prefix is used for the chunks even
                ' though the length was padded with 6 per part.
                If num > 9 Then c = 8


                Dim mnsj As SMS_Mensaje
                While _m.mensaje.Length > 0
                    mnsj = New SMS_Mensaje
                    mnsj.Tipo = _m.Tipo
                    mnsj.destino = _m.destino
                    mnsj.key = _m.key & "b" & i
                    ' Each part carries up to 160-c characters of text, so prefix plus text stays
                    ' within 160 while the prefix is no longer than c.
                    mnsj.mensaje = "(" & i & "/" & num & ") " & Mid(_m.mensaje, 1, 160 - c)
                    i = i + 1
                    _mensajes.Add(mnsj)
                    ' Consumes the caller's SMS_Mensaje text; Trim drops spaces at the cut so the
                    ' next part does not start with a blank.
                    _m.mensaje = Trim(Mid(_m.mensaje, 160 - c + 1))
                    ' Set after Add, but the queue holds the same object, so the queued part still
                    ' receives the sender.
                    mnsj.Remitente = _m.Remitente
                End While

                'Comprobamos que la posición 1 tiene mensaje ?
                If _m.mensaje.Length > 0 Then
                    mnsj = New SMS_Mensaje
                    mnsj.Tipo = _m.Tipo
                    mnsj.destino = _m.destino
                    mnsj.key = _m.key & "b" & i
                    mnsj.mensaje = "(" & i & "/" & num & ") " & Mid(_m.mensaje, 1, 160 - c)
                    i = i + 1
                    _mensajes.Add(mnsj)
                End If

            Else
                ' Unsplit messages become part 1 of 1, so every queued key has a part number after
                ' the "b" that SendUno and the handler split out.
                _m.key = _m.key & "b1" 'Mensajes con subcodigo distinto a 1 son multiples
                _mensajes.Add(_m)
            End If
        Next

        If _mensajes Is Nothing Then
            _Finalizado = True
            Return True
        End If

        ' An empty queue finishes at once without raising MensajesEnviados, so callers must check
        ' Finalizado.
        If _mensajes.Count = 0 Then
            _Finalizado = True
            Return True
        End If

        ' Only starts the chain; True comes back before any message has actually gone out.
        SendUno()
        Return True
    End Function


    Public Function SendUno() As Boolean
        ' A stop request is honoured only when the head is a part 1. A split message already
        ' started therefore still sends all its parts.
        If _mensajes.Count = 0 OrElse (_stop AndAlso _mensajes.Item(0).key.Split("b")(1) = "1") Then
            _Finalizado = True
            RaiseEvent MensajesEnviados()
            Return False
        End If

        _mensaje = _mensajes.Item(0)
        _IDBandejaSalida = _mensaje.key

        Select Case _mensaje.Tipo
            Case 0, 1
                _textoMensaje = _mensaje.mensaje
                _movil = _mensaje.destino

                ' Each message is removed before the modem call, so a failed send is not retried
                ' from this queue.
                _mensajes.Remove(_mensaje)

                RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.comandoEnviarMensajesSMS(_movil, _textoMensaje)

            Case 6
                _textoMensaje = _mensaje.mensaje
                _movil = _mensaje.destino

                _mensajes.Remove(_mensaje)

                RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.comandoEnviarMensajesWapPush(_movil, Replace(_textoMensaje, "http://", ""))
            Case Else
                _mensajes.Remove(_mensaje)
                ' Unknown types are dropped and the next queued message is tried straight away.
                Return SendUno()
        End Select

    End Function

    Private Sub mensajeEnviado(ByVal enviado As Boolean)
        If Not enviado Then
            LOG.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "Mensaje a tráves de su móvil no enviado: " & _movil & " -> " & _textoMensaje)

            'Si el mensaje no es el principal o tiene digito b1 no se ha decrementado el numero de mensjaes en bandejaSalida
            If CDbl(_IDBandejaSalida.Split("b")(1)) > 1 Then
                'Estando enviando, Registramos el error , pero sólo una vez
                If _EnviadoPrimario Then 'Se ha enviado el mensaje principal y procede dar de error
                    Dim BandejaSalida As New garverix.BandejaSalida.MensajeBandejaSalida(0, Conexiones.BBDDEnvio)
                    BandejaSalida.DR.Item("idtipomensaje") = __DR("idtipomensaje")
                    BandejaSalida.DR.Item("idCuenta") = __DR("idCuenta")
                    BandejaSalida.DR.Item("NombreContacto") = __DR("NombreContacto")
                    BandejaSalida.DR.Item("Fecha") = __DR("Fecha")
                    BandejaSalida.DR.Item("Remitente") = __DR("remitente")
                    BandejaSalida.DR.Item("NombreContacto") = __DR("NombreContacto")
                    BandejaSalida.DR.Item("mensaje") = _textoMensaje
                    BandejaSalida.DR.Item("destinatario") = _movil
                    Dim equipo As String = ""
                    Try
                        equipo = System.Environment.MachineName
                        ' The sender label is the machine name plus any terminal session name, cut
                        ' to 30 characters. Any exception leaves what was built so far.
                        If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME")) Then equipo = equipo & Environment.GetEnvironmentVariable("SESSIONNAME")
                        If equipo.Length > 30 Then equipo = Mid(equipo, 1, 30)
                    Catch ex As Exception
                    End Try
                    BandejaSalida.DR.Item("emisor") = equipo

                    Dim DBerror = BandejaSalida.update

                    If DBerror.HayError Then
                        LOG.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "ERROR: Mensaje no enviado y perdido - " & _movil & " -> " & _textoMensaje)
                    End If
                End If
            Else
                ' A failed part 1 clears the flag, so later parts of that message neither move nor
                ' requeue anything.
                _EnviadoPrimario = False
            End If


        Else
            'Estando enviando, todo correcto gestionamos el cambio en la base de datos trasladando de bandeja enviandose a bandeja enviados
            Dim id As Int64 = _IDBandejaSalida.Split("b")(0)
            Dim subid As Integer = _IDBandejaSalida.Split("b")(1)

            If subid > 1 Then

                Dim BandejaSalida As New garverix.BandejaSalida.MensajeBandejaSalida(id, Conexiones.BBDDEnvio)
                ' Part 1 deletes the outbox row when it is moved, so later parts find only a new,
                ' empty row and just write the log line. A row left by a failed part 1 stays.
                If BandejaSalida.DR Is Nothing OrElse BandejaSalida.DR.RowState = DataRowState.Detached OrElse Not _EnviadoPrimario Then

                Else
                    __DR = BandejaSalida.DR
                    ' Marks the primary as sent so that any failure of a following part is
                    ' requeued in the outbox.
                    _EnviadoPrimario = True

                    'Trasladamos a Bandeja de Mensajes Enviados
                    Dim bandejaEnviados As New garverix.BandejaEnviados.MensajeEnviados(0, Conexiones.BBDDEnvio)
                    bandejaEnviados.DR.Item("idtipomensaje") = BandejaSalida.DR.Item("idtipomensaje")
                    bandejaEnviados.DR.Item("idCuenta") = BandejaSalida.DR.Item("idCuenta")
                    bandejaEnviados.DR.Item("NombreContacto") = BandejaSalida.DR.Item("NombreContacto")
                    bandejaEnviados.DR.Item("FechaEntradaBandejaSalida") = BandejaSalida.DR.Item("Fecha")
                    bandejaEnviados.DR.Item("FechaEnvio") = Now
                    bandejaEnviados.DR.Item("reintentos") = 0
                    bandejaEnviados.DR.Item("NombreContacto") = BandejaSalida.DR.Item("NombreContacto")
                    bandejaEnviados.DR.Item("mensaje") = _textoMensaje
                    bandejaEnviados.DR.Item("destinatario") = _movil

                    Dim DBerror = bandejaEnviados.update
                    'Log
                    If DBerror.HayError Then LOG.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Mensaje enviado/no enviado a bandeja enviados ERROR: Mensaje no enviado y perdido - " & _movil & " -> " & _textoMensaje)

                    'Borramos el mensaje 
                    BandejaSalida.delete()

                End If

                ' Every later part sent logs success, whether or not a row was moved.
                LOG.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Mensaje a tráves de su móvil,enviado: " & _movil & " -> " & _textoMensaje)
            Else
                Dim BandejaSalida As New garverix.BandejaSalida.MensajeBandejaSalida(id, Conexiones.BBDDEnvio)
                ' Part 1 (or an unsplit message) keeps its outbox row in __DR for the later parts.
                ' It then copies the row into a new sent-box row with this part's text, and
                ' deletes the outbox row.
                __DR = BandejaSalida.DR
                _EnviadoPrimario = True

                'Trasladamos a Bandeja de Mensajes Enviados
                Dim bandejaEnviados As New garverix.BandejaEnviados.MensajeEnviados(0, Conexiones.BBDDEnvio)
                bandejaEnviados.DR.Item("idtipomensaje") = __DR("idtipomensaje")
                bandejaEnviados.DR.Item("idCuenta") = __DR("idCuenta")
                bandejaEnviados.DR.Item("NombreContacto") = __DR("NombreContacto")
                bandejaEnviados.DR.Item("FechaEntradaBandejaSalida") = __DR("Fecha")
                bandejaEnviados.DR.Item("FechaEnvio") = Now
                bandejaEnviados.DR.Item("reintentos") = 0
                bandejaEnviados.DR.Item("NombreContacto") = __DR("NombreContacto")
                bandejaEnviados.DR.Item("mensaje") = _textoMensaje
                bandejaEnviados.DR.Item("destinatario") = _movil

                Dim DBerror = bandejaEnviados.update
                If DBerror.HayError Then
                    LOG.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Mensaje enviado/no enviado a bandeja enviados ERROR: Mensaje no enviado y perdido - " & _movil & " -> " & _textoMensaje)
                End If

                'Borramos el mensaje 
                BandejaSalida.delete()
            End If
        End If

        'Si el mensaje no se envia, se deja tal cual, y "saltamos al enviar el siguiente"
        SendUno()
    End Sub

End Class
