''' <summary>
''' Turns notifications sent as a mode plus a text payload into typed .NET events, all raised by the
''' one shared evento instance. newLog picks the event by mode. For some modes it first parses the
''' text into an account id, a pipe-separated balance report, a tab-separated send request or a
''' Boolean. Subscribers attach to EventReceived for plain-text modes, EventCuentaEnvioCambio when a
''' Cuenta is built from an id, EventCambioSaldo, EventEnviarNuevoSMS or EventEnviarBOOL. Handlers
''' only hear calls made on the evento instance they attached to.
''' </summary>
Module Eventos

    ''' <summary>
    ''' Shared dispatcher instance. The SMS Premium classes raise bandejaentrada and SMSPremiumCFG
    ''' through this field, so handlers must attach to this object rather than to a new clsEvent.
    ''' </summary>
    Public evento As New clsEvent
    Public Class clsEvent

        ''' <summary>
        ''' Values are not in declaration order (ActualizarSaldo is 12 but sits between 2 and 3).
        ''' The last three members are aliases, not new values: MarcarImapLeido is 32,
        ''' MarcarImapNoleido is 33 and SaldoReportado is 5, so each hits the same Case as the
        ''' member it copies.
        ''' </summary>
        Public Enum eModoEvent
            bandejaentrada = 1
            bandejasalida = 2
            ActualizarSaldo = 12
            CambioCuentaUsada = 3
            CambioCuentaCFG = 23

            CambioSaldo = 4 ' cambia sldo de una cuenta
            CambioSaldo2 = 5
            SMSPremium = 6
            CambioSaldoEnvio = 7
            CambioCuentaMovil = 8
            CambioMensajesPredefinidos = 9
            CambioLista = 10
            CambioContactos = 11
            AddContactoEnEnvio = 13
            SendMensajes = 14 'ENVIAR mensajes
            progressAction = 15 'Actualizar la barra de progreso
            TareasProgramadasCFG = 16
            ListaCGF = 17 ' Cambios en las listas
            ContactosCFG = 18 ' Cambios en contactos
            SMSPremiumCFG = 19 ' Cambios SMS Premium
            CambioMovilPredeterminado = 20 ' CAMBIO móvil PREdeterminado
            LlegaMensajeMovil = 21 'Llega un nuevo mensaje al móvil
            EventosCFG = 22
            ChangeServeMode = 24
            ChangeAcuseRecibo = 25
            CambioCuentaGoogle = 26
            CambioImap = 27 ' Cambio cuenta imap
            CambioEstadoImap = 28 ' Se da cuenta de que los mensajes no concuerdan
            NuevoMensajeImap = 29
            LeidoMensajeImap = 30
            CerrarPrograma = 31
            MarcadoLectura = 32
            MarcadoNoLectura = 33
            MarcadoLecturaListo = 34
            MarcadoNoLecturaListo = 35
            MarcadoLecturaError = 36
            MarcadoNoLecturaError = 37
            MensajesImapEliminado = 38
            MarcadoImapEliminado = 39
            MarcarImapLeido = MarcadoLectura
            MarcarImapNoleido = MarcadoNoLectura
            SaldoReportado = CambioSaldo2
        End Enum
        ''' <summary>
        ''' Returna el modo y el texto
        ''' </summary>
        Public Event EventReceived(ByVal modoEvent As eModoEvent, ByVal texto As String)
        ''' <summary>
        ''' Retorna con el cambio que se ha producido
        ''' </summary>
        Public Event EventCuentaEnvioCambio(ByVal modoEvent As eModoEvent, ByVal cuenta As Cuenta)
        ''' <summary>
        ''' saldo and ControlSaldo are the second and third fields of a CambioSaldo2 payload, and
        ''' cuenta is loaded from the Envio database.
        ''' </summary>
        Public Event EventCambioSaldo(ByVal modoEvent As eModoEvent, ByVal cuenta As Cuenta, ByVal saldo As Long, ByVal ControlSaldo As Long)
        ''' <summary>
        ''' tipo and texto are the two tab-separated fields of a SendMensajes payload.
        ''' </summary>
        Public Event EventEnviarNuevoSMS(ByVal modoEvent As eModoEvent, ByVal tipo As Long, ByVal texto As String)
        Public Event EventEnviarBOOL(ByVal modoEvent As eModoEvent, ByVal esta As Boolean)

        Public Event EventType(ByVal modoEvent As eModoEvent)

        ''' <summary>
        ''' Raises one event per call, chosen by modoEvent. A mode with no Case, such as
        ''' ContactosCFG (18), falls through and raises nothing. Payload conversions use CLng and
        ''' CBool on texto, so text that does not parse throws to the caller before any event is
        ''' raised.
        ''' </summary>
        Public Sub newLog(ByVal modoEvent As eModoEvent, ByVal texto As String)
            Dim cu As Cuenta
            Select Case modoEvent
                Case eModoEvent.CambioCuentaMovil
                    ' texto carries the account id as decimal text, for example "42" builds
                    ' Cuenta(42). The log line after the event reads the nombredecuenta column of
                    ' the row that Cuenta exposes.
                    cu = New Cuenta(CLng(texto))
                    RaiseEvent EventCuentaEnvioCambio(eModoEvent.CambioCuentaMovil, cu)
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.both, LOG.clsLogsEvent.eTipoLog._Info, "Cuenta actual (Móvil): " & cu.DR.Item("nombredecuenta"), Nothing)
                Case eModoEvent.ActualizarSaldo
                    ' Only the exact string "0" means no account: nothing is built or raised.
                    ' Other non-numeric text, including an empty string, reaches CLng and throws.
                    If texto = "0" Then Exit Sub
                    cu = New Cuenta(CLng(texto))
                    RaiseEvent EventCuentaEnvioCambio(eModoEvent.ActualizarSaldo, cu)
                Case eModoEvent.CambioCuentaUsada
                    If texto = "0" Then Exit Sub
                    cu = New Cuenta(CLng(texto))
                    RaiseEvent EventCuentaEnvioCambio(eModoEvent.CambioCuentaUsada, cu)
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.both, LOG.clsLogsEvent.eTipoLog._Info, "Cuenta actual: " & cu.DR.Item("nombredecuenta"), Nothing)
                Case eModoEvent.bandejaentrada
                    RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.bandejasalida
                    RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.CambioSaldo
                    cu = New Cuenta(CLng(texto))
                    RaiseEvent EventCuentaEnvioCambio(eModoEvent.CambioSaldo, cu)
                Case eModoEvent.CambioSaldoEnvio
                    ' Same as CambioSaldo, but the account is loaded through Conexiones.BBDDEnvio
                    ' instead of the default used by the one-argument constructor.
                    Dim c2 As New Cuenta(CLng(texto), Conexiones.BBDDEnvio)
                    RaiseEvent EventCuentaEnvioCambio(eModoEvent.CambioSaldoEnvio, c2)
                Case eModoEvent.SMSPremium
                    ' The incoming text is discarded and replaced by a fixed description.
                    RaiseEvent EventReceived(modoEvent, "cambios en SMS Premium")
                Case eModoEvent.CambioSaldo2
                    ' Payload is "id|saldo|control", for example "7|150|100" gives idCU 7, saldo
                    ' 150 and control 100. Fewer than three fields throws
                    ' IndexOutOfRangeException, and any extra fields are ignored.
                    Dim idCU As Long = CLng(Split(texto, "|")(0))
                    Dim saldo As Long = CLng(Split(texto, "|")(1))
                    Dim control As Long = CLng(Split(texto, "|")(2))
                    Dim c2 As New Cuenta(idCU, Conexiones.BBDDEnvio)
                    RaiseEvent EventCambioSaldo(eModoEvent.CambioSaldo2, c2, saldo, control)

                ' These modes pass texto through unchanged, so its format is whatever the caller
                ' and the handler agree on.
                Case eModoEvent.CambioMensajesPredefinidos : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.CambioLista : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.CambioContactos : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.AddContactoEnEnvio : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.SendMensajes
                    ' Payload is "tipo<TAB>texto", for example "2" TAB "Hola" gives tipo 2 and
                    ' text "Hola". Without a tab, msg(1) is out of range, and anything after a
                    ' second tab is dropped.
                    Dim msg() As String = Split(texto, vbTab)
                    RaiseEvent EventEnviarNuevoSMS(modoEvent, CLng(msg(0)), msg(1))
                Case eModoEvent.progressAction : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.TareasProgramadasCFG : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.ListaCGF : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.SMSPremiumCFG : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.CambioMovilPredeterminado : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.LlegaMensajeMovil : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.EventosCFG : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.CambioCuentaCFG : RaiseEvent EventReceived(modoEvent, texto)
                ' CBool accepts "True" or "False" in any case, and numeric text where non-zero
                ' means True. Other text throws.
                Case eModoEvent.ChangeServeMode : RaiseEvent EventEnviarBOOL(eModoEvent.ChangeServeMode, CBool(texto))
                Case eModoEvent.ChangeAcuseRecibo : RaiseEvent EventEnviarBOOL(modoEvent, CBool(texto))
                Case eModoEvent.CambioCuentaGoogle : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.CambioImap : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.CambioEstadoImap : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.NuevoMensajeImap : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.LeidoMensajeImap : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.MarcadoLectura : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.MarcadoNoLectura : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.MarcadoLecturaListo : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.MarcadoNoLecturaListo : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.MarcadoLecturaError : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.MarcadoNoLecturaError : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.MensajesImapEliminado : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.MarcadoImapEliminado : RaiseEvent EventReceived(modoEvent, texto)
                Case eModoEvent.CerrarPrograma : RaiseEvent EventReceived(modoEvent, texto)
            End Select
        End Sub
    End Class


End Module
