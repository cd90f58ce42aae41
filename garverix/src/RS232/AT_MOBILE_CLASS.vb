' Drives a mobile phone over a serial port with AT commands. It covers identifying the phone,
' reading, writing and deleting phone-book entries, and listing, reading, deleting and sending SMS
' in PDU form. Each command method records one in-flight command in _Comando, sets _Sincronizamos,
' writes the line and then polls in Sincronizar while pumping the form's message loop. Bytes from
' the port's DataReceived event are marshalled onto the form thread into DataRecibido, which
' splits lines, collects the reply, stores the final OK/ERROR word and clears _Sincronizamos. On
' OK, analizarComando parses the collected reply according to _Comando.key. A profile must be
' loaded before Connect(), and DispositivoCorrecto must succeed before the phone-book limits and
' message notifications are set up; _Semaforo keeps phone-book work and incoming-message reads
' apart.
Imports System
Imports System.IO.Ports
Imports SerialPort = PuertoSerie.SerialPort
Imports System.Threading
Imports System.Text
Imports Microsoft.VisualBasic
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Windows.Forms

Namespace RS232
    ''' <summary>
    ''' Needs a form whose thread does the parsing: the serial callbacks and the connect thread hand
    ''' their work to _form.Invoke, and every wait pumps that same thread with DoEvents. Command
    ''' methods are therefore meant to be called from the UI thread, and UI events can re-enter them
    ''' while a wait is in progress.
    ''' </summary>
    Public Class AT_MOBILE_CLASS

#Region "Declaracion de variables"
        ''' <summary>
        ''' Connect() sets its interval to 6 seconds and leaves it disabled; TimeOutPortadora starts
        ''' it, and its single tick reports the connection as open without any further check.
        ''' </summary>
        Private WithEvents TimerOutWaitPortadora As New System.Windows.Forms.Timer

        ''' <summary>
        ''' S0 means free. S1 is held by phone-book and configuration commands. S2 is held while an
        ''' announced incoming message is being read. GetSemaforo grants S1 and S2 only when the
        ''' other one is not held.
        ''' </summary>
        Enum TSepmaforo
            S0 = 1
            S1 = 2
            S2 = 3
        End Enum
        Private _Semaforo As TSepmaforo = TSepmaforo.S0
        ''' <summary>
        ''' Set from the profile key "log" equal to "1"; when True, every command sent and every
        ''' received line is also written to the log file.
        ''' </summary>
        Private _SalvarLOG As Boolean = False
        ''' <summary>
        ''' Keys are "store|id" for messages that arrived while S1 was held or a command was waiting
        ''' for its reply. Values are unused.
        ''' </summary>
        Private _MensajesArrived As Hashtable = New Hashtable

        ''' <summary>
        ''' When True a store is listed with one AT+CMGL. When False, which the profile selects with
        ''' "sms_mensaje_read_storage_slow" = "1", every slot is read one by one with AT+CMGR.
        ''' </summary>
        Private _ReadMensajesStore_FAST As Boolean = True
        ''' <summary>
        ''' Store capacity, taken from the second number of the AT+CPMS reply; it is the upper bound
        ''' of the slot loop in slow reading.
        ''' </summary>
        Private _MesnajesStoreTAM As Long = 1
        ''' <summary>
        ''' Number of messages in the selected store, taken from the first number of the AT+CPMS
        ''' reply; slow reading stops once this many slots have been read successfully.
        ''' </summary>
        Private _NumMensajesStore As Long = 1
        ''' <summary>
        ''' Ticks every 500 ms while _MensajesArrived has entries and reads one queued message per
        ''' tick.
        ''' </summary>
        Private WithEvents timerArrviedMesnajes As New System.Windows.Forms.Timer

        ''' <summary>
        ''' Target of every Invoke; its handle must exist before the port is opened, or the
        ''' marshalled calls fail and the exceptions are swallowed.
        ''' </summary>
        Private _form As Form
        Private _TH As System.Threading.Thread = Nothing
        ''' <summary>
        ''' Port name from the profile or from Connect(port); ConnectTH opens this name and
        ''' DispositivoCorrecto saves it to the user configuration.
        ''' </summary>
        Private _Puerto As String = ""
        ''' <summary>
        ''' True when the profile key "wait_portadora" reads "si", compared in lower case.
        ''' </summary>
        Private _WaitPortadora As Boolean = False

        ''' <summary>
        ''' Line handed from write to writeThread; WriteLine adds the CRLF terminator.
        ''' </summary>
        Private _Texto As String = ""

        ''' <summary>
        ''' One command awaiting its reply. key decides how the reply is parsed: -2 generic, -1 AT,
        ''' 0 manufacturer, 1 phone-book limits, 2 phone-book read, 3 write, 4 delete, 10 read
        ''' announced message, 11 select store, 12 list inbox, 13 waiting for the "&gt;" prompt, 14
        ''' PDU sent, 15 list outbox, 19 read one slot, 20 read an entry before deleting it. parnnet
        ''' holds the regex pattern used for that key.
        ''' </summary>
        Private Structure comando
            Dim key As Long
            Dim Comando As String
            Dim parnnet As String
        End Structure

        ''' <summary>
        ''' Set from the profile key "sms_eliminar_mensaje_movil"; eliminar makes case 10 delete a
        ''' received message from the phone once it is saved to the database.
        ''' </summary>
        Private Enum EliminadoMensajeBandejaSalida
            noeliminar = 0
            eliminar = 1
        End Enum

        ''' <summary>
        ''' Visible is True only when the decoder recognised a message type the calling parser
        ''' accepts; otherwise all the text fields stay empty and no event is raised.
        ''' </summary>
        Private Structure mensajeBuzon
            Dim Visible As Boolean
            Dim from As String
            Dim mensaje As String
            Dim fecha As String
        End Structure

#Disable Warning
        Private _Eliminacion As EliminadoMensajeBandejaSalida
#Enable Warning
        ''' <summary>
        ''' Declared WithEvents so the Handles clauses bind; every connect creates a new instance
        ''' and assigns it here, which re-attaches the handlers to the new port.
        ''' </summary>
        Private WithEvents RS232 As SerialPort
#Disable Warning
        ''' <summary>
        ''' Each command method overwrites this, so a command started from inside DataRecibido or
        ''' from a timer tick replaces whichever command was pending.
        ''' </summary>
        Private _Comando As comando
#Enable Warning
        ''' <summary>
        ''' Lines of the current reply that come after the echo and are neither a final word nor a
        ''' notification, joined with CRLF.
        ''' </summary>
        Private _respuesta As String = ""
        ''' <summary>
        ''' Final line of the current reply: "OK", "ERROR" or a line starting with "+CMS ERROR". It
        ''' stays empty when the wait times out, so any check for "OK" fails.
        ''' </summary>
        Private _resultado As String = ""
        ''' <summary>
        ''' False until the first ordinary line of a reply arrives. That line is taken as the
        ''' command echo that ATE1 switches on, and only the lines after it are collected.
        ''' </summary>
        Private _HayComando As Boolean

        ''' <summary>
        ''' True only after DispositivoCorrecto or DispositivoCorrectoTest has seen OK for the
        ''' manufacturer query; an open port alone does not set it.
        ''' </summary>
        Private _IsConnectToMovil As Boolean

        Private _nombrePerfil As String
        Private _idCuenta As Long
        ''' <summary>
        ''' Store and slot of the message read through comandoLeerMensaje(store, id); case 10 uses
        ''' them to delete that message after saving it. A non-numeric id is stored as 0.
        ''' </summary>
        Private _IDMensajeLlegado As Long
        Private _STOREMensajes As String
        ''' <summary>
        ''' Filled by the key 20 parser with the entry just read, so the three-argument
        ''' ComandoAgendaEliminar can compare it before erasing.
        ''' </summary>
        Private _LastAgendaId As String = ""
        Private _LastAgendaMovil As String = ""
        Private _LastAgendaNombre As String = ""

        ''' <summary>
        ''' Text of the profile key "bloque_agenda"; loadPerfil replaces a missing or non-numeric
        ''' value with 0.
        ''' </summary>
        Private _BLOQUE_AGENDA As String = 0

        ''' <summary>
        ''' True while a command waits for its final line. DataRecibido or the Sincronizar timeout
        ''' sets it back to False, and close also clears it so that a pending wait ends.
        ''' </summary>
        Public _Sincronizamos As Boolean

#End Region

#Region "DECLARACION DE EVENTOS"
        Event RecivedData(ByVal texto As String)
        Event EstadoAbierto(ByVal abierto As Boolean)
        Event ConectadoAMovil(ByVal conectado As Boolean, ByVal descripcion As String)
        Event DesconexionBlueTooth()

        ''' <summary>
        ''' Raised once for each phone-book line received under key 2; maxvalue carries the
        ''' phone-book size read by CommandCFGAgenda.
        ''' </summary>
        Event FindAgenda(ByVal id As String, ByVal nombre As String, ByVal movil As String, ByVal maxvalue As Integer)
        Event FindAgendaTerminated()

        ''' <summary>
        ''' Raised after an announced message has been stored; idMensaje is the database insert id,
        ''' not the slot on the phone.
        ''' </summary>
        Event NuevoMensajeRecibido(ByVal idMensaje As Long, ByVal de As String, ByVal mensaje As String)
        ''' <summary>
        ''' Raised for each visible message while a store is listed or read slot by slot; idMensaje
        ''' is the slot index taken from the reply header or from the command text.
        ''' </summary>
        Event NuevoMensajeRecibidoPeticion(ByVal idMensaje As String, ByVal de As String, ByVal mensaje As String, ByVal fecha As String)
        Event MensajeEnviado(ByVal enviado As Boolean)
        ''' <summary>
        ''' Percentage of the expected messages already found during slow reading; it returns to 0
        ''' when all of them have been read.
        ''' </summary>
        Event Progess(ByVal porcentaja As Integer)
#End Region

#Region "variables Configuración"
        ''' <summary>
        ''' These are the defaults in force until loadPerfil replaces them. When
        ''' _AT_STATUS_RECIVEDSMS is False, new-message notifications are recognised but no read is
        ''' started.
        ''' </summary>
        Private _AT_STATUS_RECIVEDSMS As Boolean = True
        ''' <summary>
        ''' Initialisation commands separated by ";", sent one by one by comandosInicializacion.
        ''' </summary>
        Private _AT_START As String = ""
        ''' <summary>
        ''' The value "HEX" makes phone-book names hex-encoded on writing and decoded on reading.
        ''' </summary>
        Private _CODIFICACION As String = "utf8"

        Private _AT_CGMI As String = "at+cgmi"
        ''' <summary>
        ''' Group 1 is the text between the first quote and the last quote of the manufacturer
        ''' reply.
        ''' </summary>
        Private _AT_CGMI_PARNNER As String = """(?<id>[^""].+)"""
        Private _AT_CGMI_VALUE As String = ""

        Private _AT_CPBR_CFG As String = "at+cpbr=?"
        ''' <summary>
        ''' Groups are used by number. For the reply +CPBR: (1-250),40,14, group 1 is "250", group 2
        ''' is "40" and group 3 is "14". The *_POS fields select which group gives which limit.
        ''' </summary>
        Private _AT_CPBR_CFG_PARNNER As String = "-(?<a>[^)]+)\),(?<b>[^,].+),(?<c>[^,].+)"
        Private _AT_CPBR_CFG_TAMAGENDA_POS As Integer = 1
        Private _AT_CPBR_CFG_TAMAGENDA_POS_MIN As Integer = 1
        Private _AT_CPBR_CFG_TAMAGENDA_VALUE As String = ""

        Private _AT_CPBR_CFG_TAMMINAGENDA_VALUE As String = "1"

        Private _AT_CPBR_CFG_TAMNOMBRE_POS As Integer = 2
        Private _AT_CPBR_CFG_TAMNOMBRE_VALUE As String = ""

        Private _AT_CPBR_CFG_TAMMOVIL_POS As Integer = 3
        Private _AT_CPBR_CFG_TAMMOVIL_VALUE As String = ""

        ''' <summary>
        ''' "#" is replaced by the first index and "$" by the last. With limits 1 and 250 the
        ''' command becomes at+cpbr=1,250.
        ''' </summary>
        Private _AT_CPBR As String = "at+cpbr=#,$"
        ''' <summary>
        ''' The parsers read group 1 as the entry id, group 2 as the number and group 3 as the name;
        ''' the second group named b adds captures to the same group 3.
        ''' </summary>
        Private _AT_CPBR_PARNNER As String = ":(?<id>[^,].+),""(?<a>[^""].*)"",(?<b>[^""]+)""(?<b>[^""]*)"""

        ''' <summary>
        ''' "$1" is replaced by the number and "$2" by the name; the index after "=" is left empty.
        ''' </summary>
        Private _AT_CPBW As String = "at+cpbw=,""$1"",129,""$2"""
        Private _AT_CPBW_DELETE As String = "at+cpbw=$1"

        ''' <summary>
        ''' Selects PDU mode, which is why every message is decoded with the PDU decoder and sent as
        ''' a hex PDU.
        ''' </summary>
        Private _AT_CMGF As String = "AT+CMGF=0"

        ''' <summary>
        ''' Asks the phone to announce new messages with a +CMTI line that carries the store and the
        ''' slot index.
        ''' </summary>
        Private _AT_CNMI As String = "AT+CNMI=,1"
        Private _AT_CNMI_NOTIFY As String = "+CMTI:"
        Private _AT_CNMI_NOTIFY2 As String = "+CMT:"
        ''' <summary>
        ''' Group 1 is the quoted store and group 2 the index; +CMTI: "SM",3 gives "SM" and "3".
        ''' </summary>
        Private _AT_CNMI_NOTIFY_PARNNER As String = """(?<a>[^""]*)"",(?<b>[^""]*)"

        Private _AT_CMGL_STORE_MT As Boolean = False
        ''' <summary>
        ''' In PDU mode status 4 lists every message in the selected store.
        ''' </summary>
        Private _AT_CMGL As String = "AT+CMGL=4"
        Private _AT_CMGR As String = "AT+CMGR"
        Private _AT_CPMS As String = "AT+CPMS"

        Private _AT_CMGD As String = "AT+CMGD"

#End Region

#Region "INICIALIZACION CLASE"
        ''' <summary>
        ''' The message timer starts disabled at 500 ms; comandoLeerMensaje enables it when it
        ''' queues a read.
        ''' </summary>
        Public Sub New(ByVal frm As Form)
            _form = frm
            With timerArrviedMesnajes
                .Enabled = False
                .Interval = 500
            End With
        End Sub
#End Region

#Region "Propiedades Publicas"
        Public ReadOnly Property BloqueAgenda() As String
            Get
                Return _BLOQUE_AGENDA
            End Get
        End Property
        Public ReadOnly Property EstadoSemaforo() As TSepmaforo
            Get
                Return _Semaforo
            End Get
        End Property

        Public ReadOnly Property NombrePerfil() As String
            Get
                Return _nombrePerfil
            End Get
        End Property

        Public ReadOnly Property IdCuenta() As Long
            Get
                Return _idCuenta
            End Get
        End Property

        Public ReadOnly Property Resultado() As String
            Get
                Return _resultado
            End Get
        End Property

        Public ReadOnly Property Respuesta() As String
            Get
                Return _respuesta
            End Get
        End Property

        Public ReadOnly Property PuertoCOM() As String
            Get
                Return Me.RS232.PortName
            End Get
        End Property
        Public ReadOnly Property AT_CGNMI() As String
            Get
                Return _AT_CGMI_VALUE
            End Get
        End Property
        Public ReadOnly Property AT_CPBR_CFG_TAMAGENDA() As String
            Get
                Return _AT_CPBR_CFG_TAMAGENDA_VALUE
            End Get
        End Property
        Public ReadOnly Property AT_CPBR_CFG_TAMAGENDAINI() As String
            Get
                Return _AT_CPBR_CFG_TAMMINAGENDA_VALUE
            End Get
        End Property
        Public ReadOnly Property AT_CPBR_CFG_TAMOVIL() As String
            Get
                Return _AT_CPBR_CFG_TAMMOVIL_VALUE
            End Get
        End Property
        Public ReadOnly Property AT_CPBR_CFG_TAMNOMBRE() As String
            Get
                Return _AT_CPBR_CFG_TAMNOMBRE_VALUE
            End Get
        End Property
        ''' <summary>
        ''' Reports only whether the port is open; IsConnectToMovil says whether the phone has also
        ''' answered.
        ''' </summary>
        Public ReadOnly Property IsConnect() As Boolean
            Get
                If Me.RS232 Is Nothing Then
                    Return False
                Else
                    Return Me.RS232.IsOpen
                End If
            End Get
        End Property

        Public ReadOnly Property IsConnectToMovil() As Boolean
            Get
                Return _IsConnectToMovil
            End Get
        End Property

        Public ReadOnly Property AT_CMGL_STORE_MT() As Boolean
            Get
                Return _AT_CMGL_STORE_MT
            End Get
        End Property
#End Region

#Region "Funciones Publicas"

        ''' <summary>
        ''' Grants a state by writing it to _Semaforo and returns True; a refusal leaves the state
        ''' unchanged and returns False. Asking for S0 always succeeds and acts as a release. S1 is
        ''' refused while S2 is held, and S2 is refused while S1 is held; for example, with S2 held,
        ''' asking for S1 returns False. The command methods below set _Semaforo directly instead of
        ''' calling this.
        ''' </summary>
        Public Function GetSemaforo(semaforo As TSepmaforo) As Boolean
            Select Case semaforo
                Case TSepmaforo.S0
                    Select Case _Semaforo
                        Case TSepmaforo.S0
                            _Semaforo = semaforo
                            Return True
                        Case TSepmaforo.S1
                            _Semaforo = semaforo
                            Return True
                        Case TSepmaforo.S2
                            _Semaforo = semaforo
                            Return True
                    End Select
                Case TSepmaforo.S1
                    Select Case _Semaforo
                        Case TSepmaforo.S0
                            _Semaforo = semaforo
                            Return True
                        Case TSepmaforo.S1
                            _Semaforo = semaforo
                            Return True
                        Case TSepmaforo.S2
                            Return False
                    End Select
                Case TSepmaforo.S2
                    Select Case _Semaforo
                        Case TSepmaforo.S0
                            _Semaforo = semaforo
                            Return True
                        Case TSepmaforo.S1
                            Return False
                        Case TSepmaforo.S2
                            _Semaforo = semaforo
                            Return True
                    End Select
            End Select
        End Function

        ''' <summary>
        ''' Opens the port synchronously on the calling thread. It resets the semaphore and the
        ''' phone flag first, and each failure is shown in a message box and returns False.
        ''' </summary>
        Public Function Connect(ByVal port As String) As Boolean
            Try
                Me.RS232 = New SerialPort
                Me.RS232.PortName = port
                _Semaforo = TSepmaforo.S0
                _IsConnectToMovil = False
                _Puerto = port

                Dim Encodificacion As System.Text.Encoding

                Select Case _CODIFICACION.ToLower
                    Case "UTF8" : Encodificacion = System.Text.Encoding.UTF8
                    Case "ASCII" : Encodificacion = System.Text.Encoding.ASCII
                    Case "ISO-8859-1" : Encodificacion = System.Text.Encoding.GetEncoding("ISO-8859-1")
                End Select
                Encodificacion = System.Text.Encoding.ASCII

                Me.RS232.Open()
                ' The encoding, the 2-second write timeout and the CRLF line ending are set after
                ' Open. WriteLine uses that line ending as the AT command terminator, and a write
                ' that times out makes writeThread close the port.
                Me.RS232.Encoding = Encodificacion
                Me.RS232.WriteTimeout = 2000
                Me.RS232.NewLine = vbCrLf
                If Me.RS232.IsOpen = True Then
                    RaiseEvent EstadoAbierto(True)
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Conectado a dispositivo: " & Me.RS232.PortName)
                    Return True
                Else
                    Return False
                End If

            Catch ex As System.IO.IOException
                MsgBox("Error Abriendo puerto" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, Module1.ApplicationName)
                Return False
            Catch ex As UnauthorizedAccessException
                MsgBox("Error Puerto ya esta abierto" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, Module1.ApplicationName)
                Return False
            Catch ex As Exception
                MsgBox("Error " & ex.Message, MsgBoxStyle.OkOnly, Module1.ApplicationName)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Starts ConnectTH on a new thread and returns at once; the outcome is reported only
        ''' through EstadoAbierto, raised on the form thread.
        ''' </summary>
        Public Function Connect() As Boolean
            _Semaforo = TSepmaforo.S0
            TimerOutWaitPortadora.Enabled = False
            TimerOutWaitPortadora.Interval = 6000
            Dim _Thread As New Threading.Thread(AddressOf ConnectTH)
            _Thread.Start()
        End Function

        ''' <summary>
        ''' Opens _Puerto at 9600 baud, 8 data bits, one stop bit, with DTR and RTS raised, so
        ''' loadPerfil must have set the port first. Every outcome is marshalled to the form thread
        ''' through Invoke.
        ''' </summary>
        Public Sub ConnectTH()
            Try
                _IsConnectToMovil = False
                Me.RS232 = New SerialPort
                Me.RS232.PortName = _Puerto
                Me.RS232.StopBits = StopBits.One
                Me.RS232.DataBits = 8
                Me.RS232.DtrEnable = True
                Me.RS232.RtsEnable = True
                Me.RS232.BaudRate = 9600
                Me.RS232.NewLine = vbCrLf
                Me.RS232.Open()
                If Me.RS232.IsOpen = True Then
                    ' Discarding both buffers stops bytes left from an earlier session from being
                    ' parsed as the reply to the first command.
                    RS232.DiscardInBuffer()
                    Me.RS232.DiscardOutBuffer()
                    Try
                        If Not _WaitPortadora Then
                            Dim del As OpenConnectionDelegate = AddressOf openConnection
                            _form.Invoke(del)
                        Else
                            Dim del As OpenConnectionDelegate = AddressOf openConnection
                            _form.Invoke(del)
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As System.IO.IOException
                ' Each kind of failure is reported on the form thread with its own prefix;
                ' openConnectionFail removes the line breaks from the message before logging it.
                Dim del As OpenConnectionFailDelegate = AddressOf openConnectionFail
                _form.Invoke(del, "Error Abriendo puerto: " & ex.Message)
            Catch ex As UnauthorizedAccessException
                Dim del As OpenConnectionFailDelegate = AddressOf openConnectionFail
                _form.Invoke(del, "Error Puerto ya esta abierto: " & ex.Message)
            Catch ex As Exception
                Dim del As OpenConnectionFailDelegate = AddressOf openConnectionFail
                _form.Invoke(del, "Error " & ex.Message)
            End Try
        End Sub

        Private Sub TimeOutPortadora()
            TimerOutWaitPortadora.Enabled = True
        End Sub

        Private Sub openConnection()
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Conectado a dispositivo: " & Me.RS232.PortName)
            RaiseEvent EstadoAbierto(True)
        End Sub

        Private Sub openConnectionFail(ByVal texto As String)
            RaiseEvent EstadoAbierto(False)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, texto.Replace(vbCrLf, ""))
        End Sub

        ''' <summary>
        ''' Clears the partial-line buffer and _Sincronizamos, so a pending Sincronizar loop ends on
        ''' its next pass. The disconnect is logged before the flag is reset, and
        ''' EstadoAbierto(False) is raised even when no port was ever created.
        ''' </summary>
        Public Sub close()
            _Sincronizamos = False
            _bufferRecepcion = ""
            If _IsConnectToMovil Then LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Desconectado del Móvil " & AT_CGNMI & " (" & Me.RS232.PortName & ")")
            _IsConnectToMovil = False
            RaiseEvent EstadoAbierto(False)
            If Me.RS232 Is Nothing Then Exit Sub
            Try
                Me.RS232.Close()
            Catch ex As Exception

            End Try
        End Sub

        Private Sub Diconnected()
            RaiseEvent DesconexionBlueTooth()
        End Sub

        ''' <summary>
        ''' Runs on the serial thread. A CTS change while the phone is connected is treated as the
        ''' link dropping, and DesconexionBlueTooth is raised on the form thread; the port itself
        ''' stays open.
        ''' </summary>
        Private Sub RS232_PinChanged(sender As Object, e As System.IO.Ports.SerialPinChangedEventArgs) Handles RS232.PinChanged

            Try

                Select Case e.EventType
                    Case SerialPinChange.Break
                        MsgBox(CStr(Now()) & vbCrLf & "Break")
                    Case SerialPinChange.CDChanged
                    Case SerialPinChange.CtsChanged
                        If IsConnectToMovil Then
                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Desconexión al móvil")
                            Dim del As WriteDisconnetedDelegate = AddressOf Diconnected
                            _form.Invoke(del)
                        End If
                    Case SerialPinChange.DsrChanged
                    Case SerialPinChange.Ring
                End Select

            Catch ex As Exception
            End Try

        End Sub

        Private Sub RS232_ErrorReceived(sender As Object, e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles RS232.ErrorReceived
            MsgBox(e.EventType, MsgBoxStyle.OkOnly, Module1.ApplicationName)
        End Sub


        ''' <summary>
        ''' Resets the reply state before sending, so the echo and the reply of this command start
        ''' from a clean slate. An empty text or a closed port returns False without sending, and a
        ''' caller that already set _Sincronizamos then waits out its whole timeout.
        ''' </summary>
        Public Function write(ByVal texto As String) As Boolean
            If texto.Length > 0 Then
                If Me.RS232.IsOpen Then
                    iniciarComando()
                    _Texto = texto
                    writeThread()
                    Return True
                Else : Return False
                End If
            Else : Return False
            End If
        End Function

        Public Delegate Sub WriteDataCloseDelegate()
        ''' <summary>
        ''' Runs on the caller's thread. When the write fails, close is run through the form; when
        ''' the caller is already on the form thread, Invoke runs it directly.
        ''' </summary>
        Private Sub writeThread()
            Try
                Me.RS232.WriteLine(_Texto)
                If _SalvarLOG Then LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Enviado comando: " & _Texto)
            Catch ex As System.TimeoutException
                Dim del As WriteDataCloseDelegate = AddressOf close
                _form.Invoke(del)
            Catch ex As Exception
                Dim del As WriteDataCloseDelegate = AddressOf close
                _form.Invoke(del)
            End Try
        End Sub

        Public Delegate Sub WriteDataDelegate(ByVal str As String)
        ''' <summary>
        ''' Runs on the serial thread and drains everything buffered. Invoke blocks this thread
        ''' until DataRecibido, and any command it starts, has finished on the form thread.
        ''' </summary>
        Private Sub RS232_DataReceived(sender As Object, e As System.IO.Ports.SerialDataReceivedEventArgs) Handles RS232.DataReceived
            Dim datos As String = Me.RS232.ReadExisting
            Try
                Dim del As WriteDataDelegate = AddressOf DataRecibido
                _form.Invoke(del, datos)
            Catch ex As Exception
            End Try
        End Sub

        Private Sub iniciarComando()
            _respuesta = ""
            _resultado = ""
            _HayComando = False
        End Sub

        ''' <summary>
        ''' Polls every 200 ms and calls DoEvents, which lets the marshalled DataRecibido calls run
        ''' on this same thread and clear _Sincronizamos. The timeout is in whole seconds and 0
        ''' means 900. DateDiff counts seconds, so with 4 the loop ends only when the difference
        ''' reaches 5. On timeout it logs a warning if the port is open, and _resultado stays empty.
        ''' </summary>
        Private Sub Sincronizar(Optional ByVal timeOut As Integer = 4)
            If timeOut = 0 Then timeOut = 900
            Dim FechaHora As DateTime = Now()
            While _Sincronizamos
                Thread.Sleep(200)
                System.Windows.Forms.Application.DoEvents()
                If DateDiff(DateInterval.Second, FechaHora, Now) > timeOut Then
                    If Me.RS232.IsOpen Then
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "Error de sincronización con dispositivo " & Me.RS232.PortName & ", causa Tiempo excedido de respuesta.")
                    End If
                    _Sincronizamos = False
                End If
            End While
        End Sub

        ''' <summary>
        ''' Every setting is read through trataDato, so a key missing from the profile turns the
        ''' matching command or pattern into an empty string instead of keeping its default. The
        ''' numeric keys "cuenta", "pos_tam_agenda", "pos_tam_nombre" and "pos_tam_movil" are
        ''' converted implicitly, so empty or non-numeric text raises an InvalidCastException out of
        ''' this method.
        ''' </summary>
        Public Function loadPerfil(ByVal perfil As String) As Boolean
            _nombrePerfil = perfil
            Dim PerfilComando As New clsPerfilesMoviles(perfil)
            If PerfilComando.loadPerfil Then

                _Puerto = trataDato(PerfilComando.Datos, "puerto")
                _WaitPortadora = (trataDato(PerfilComando.Datos, "wait_portadora").ToLower = "si")
                _idCuenta = trataDato(PerfilComando.Datos, "cuenta")

                _AT_START = trataDato(PerfilComando.Datos, "startscript")

                _AT_CGMI = trataDato(PerfilComando.Datos, "cmd_fabricante")
                _AT_CGMI_PARNNER = trataDato(PerfilComando.Datos, "match_fabricante")

                _AT_CPBR_CFG = trataDato(PerfilComando.Datos, "cmd_agenda_leer_configuracion")
                _AT_CPBR_CFG_PARNNER = trataDato(PerfilComando.Datos, "match_agenda_leer_configuracion")

                _AT_CPBR_CFG_TAMAGENDA_POS = trataDato(PerfilComando.Datos, "pos_tam_agenda")
                ' An empty "pos_tam_agenda_ini" falls back to group 1.
                _AT_CPBR_CFG_TAMAGENDA_POS_MIN = IIf(trataDato(PerfilComando.Datos, "pos_tam_agenda_ini") = "", 1, trataDato(PerfilComando.Datos, "pos_tam_agenda_ini"))
                _AT_CPBR_CFG_TAMNOMBRE_POS = trataDato(PerfilComando.Datos, "pos_tam_nombre")
                _AT_CPBR_CFG_TAMMOVIL_POS = trataDato(PerfilComando.Datos, "pos_tam_movil")

                _AT_CPBR = trataDato(PerfilComando.Datos, "cmd_agenda_leer")
                _AT_CPBR_PARNNER = trataDato(PerfilComando.Datos, "match_agenda_leer")

                _AT_CPBW = trataDato(PerfilComando.Datos, "cmd_agenda_escribir")
                _AT_CPBW_DELETE = trataDato(PerfilComando.Datos, "cmd_agenda_borrar")

                _CODIFICACION = trataDato(PerfilComando.Datos, "codificacion")

                Dim codificar_movil As String = ""
                codificar_movil = trataDato(PerfilComando.Datos, "codificacion_movil")
                ' The character set is appended to the start script as AT+CSCS. A start script
                ' "ATZ" with set "UCS2" becomes ATZ;at+cscs="UCS2".
                If codificar_movil <> "" Then
                    If _AT_START = "" Then
                        _AT_START = "at+cscs=""" & codificar_movil & """"
                    Else
                        _AT_START = _AT_START & ";at+cscs=""" & codificar_movil & """"
                    End If
                End If

                _AT_CMGF = trataDato(PerfilComando.Datos, "cmd_sms_recibir_formato")

                Dim recibir_cmd_sms_notificacion As String = trataDato(PerfilComando.Datos, "cmd_sms_recibir_notificacion")
                ' "0" turns notification handling off. "1" turns it on and keeps the current CNMI
                ' command. Any other text, the empty string included, turns it on and becomes the
                ' CNMI command; an empty value is then skipped by comandosInicializacion.
                Select Case recibir_cmd_sms_notificacion
                    Case "0" : _AT_STATUS_RECIVEDSMS = False
                    Case "1" : _AT_STATUS_RECIVEDSMS = True
                    Case Else
                        _AT_STATUS_RECIVEDSMS = True
                        _AT_CNMI = recibir_cmd_sms_notificacion
                End Select

                _AT_CMGR = trataDato(PerfilComando.Datos, "cmd_sms_recibir_leer")

                Dim sms_mensaje_read_storage_slow As String = trataDato(PerfilComando.Datos, "sms_mensaje_read_storage_slow")
                If sms_mensaje_read_storage_slow = "1" Then
                    _ReadMensajesStore_FAST = False
                Else
                    _ReadMensajesStore_FAST = True
                End If

                Dim sms_eliminar_mensaje_movil As String = trataDato(PerfilComando.Datos, "sms_eliminar_mensaje_movil")
                If sms_eliminar_mensaje_movil = "1" Then
                    _Eliminacion = EliminadoMensajeBandejaSalida.eliminar
                Else
                    _Eliminacion = EliminadoMensajeBandejaSalida.noeliminar
                End If

                _BLOQUE_AGENDA = trataDato(PerfilComando.Datos, "bloque_agenda")

                ' IsNumeric("") is False, so a missing key also ends up as 0.
                If Not IsNumeric(_BLOQUE_AGENDA) Then _BLOQUE_AGENDA = 0

                _AT_CMGL_STORE_MT = (trataDato(PerfilComando.Datos, "cmd_sms_mensaje_mt") = "1")

                _SalvarLOG = (trataDato(PerfilComando.Datos, "log") = "1")

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Returns the stored value for the key, or "" when the key is absent, which is what every
        ''' default in loadPerfil relies on.
        ''' </summary>
        Private Function trataDato(ByVal datos As Hashtable, ByVal clave As String) As String
            If datos.ContainsKey(clave) Then
                Return datos.Item(clave)
            Else : Return ""
            End If
        End Function

        ''' <summary>
        ''' Success requires OK for the manufacturer query. It then sends the initialisation
        ''' commands and reads the phone-book limits before setting the connected flag and raising
        ''' ConectadoAMovil. Finally it saves the port and profile to the user configuration.
        ''' </summary>
        Public Function DispositivoCorrecto() As Boolean
            Dim FechaHora As DateTime = Now()
            CommandBuscarTipoMovil()
            If _resultado = "OK" Then
                loadConfigMovil()
                _IsConnectToMovil = True
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Conectado al Móvil " & AT_CGNMI & " (" & Me.RS232.PortName & ")")
                RaiseEvent ConectadoAMovil(True, AT_CGNMI)
                Dim config As clsConfig = New clsConfig
                config.write(clsConfig.TipoConfig.usuario, "movil", "1")
                config.write(clsConfig.TipoConfig.usuario, "movilpuerto", _Puerto)
                If _nombrePerfil <> "" Then config.write(clsConfig.TipoConfig.usuario, "movilperfil", _nombrePerfil)
                config = Nothing

                Return True
            Else
                _IsConnectToMovil = False
                RaiseEvent ConectadoAMovil(False, "")
                Return False
            End If
        End Function

        ''' <summary>
        ''' Same identification, but it sends no initialisation commands, reads no phone-book limits
        ''' and saves only the "movil" flag.
        ''' </summary>
        Public Function DispositivoCorrectoTest() As Boolean
            CommandBuscarTipoMovil()
            If _resultado = "OK" Then
                _IsConnectToMovil = True
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Conectado al Móvil " & AT_CGNMI & " (" & Me.RS232.PortName & ")")
                RaiseEvent ConectadoAMovil(True, AT_CGNMI)
                Dim config As clsConfig = New clsConfig
                config.write(clsConfig.TipoConfig.usuario, "movil", "1")
                config = Nothing
                Return True
            Else
                _IsConnectToMovil = False
                RaiseEvent ConectadoAMovil(False, "")
                Return False
            End If
        End Function

        ''' <summary>
        ''' Each part of the start script is trimmed and empty parts are skipped, so "ATZ; ;ATE1"
        ''' sends two commands. Then CMGF and CNMI follow in that order. A failing command does not
        ''' stop the ones after it.
        ''' </summary>
        Private Sub comandosInicializacion()
            Dim inicializar As String() = _AT_START.Split(";")
            Dim comando As String
            For Each comando In inicializar
                comando = comando.Trim
                If comando <> "" Then comandoGenerico(comando)
            Next
            If _AT_CMGF <> "" Then comandoGenerico(_AT_CMGF)
            If _AT_CNMI <> "" Then comandoGenerico(_AT_CNMI)
        End Sub

        Private Sub loadConfigMovil()
            comandosInicializacion()
            CommandCFGAgenda()
        End Sub

        ''' <summary>
        ''' ATE1 comes first because DataRecibido treats the first ordinary line of a reply as the
        ''' echo. The manufacturer query then runs with key 0 and a 3-second timeout.
        ''' </summary>
        Private Sub CommandBuscarTipoMovil()
            comandoGenerico("ATE1")
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = 0
            _Comando.Comando = _AT_CGMI
            _Comando.parnnet = _AT_CGMI_PARNNER
            write(_Comando.Comando)
            Sincronizar(3)
        End Sub

        ''' <summary>
        ''' Key -1 matches no parser case, so only _resultado tells whether the phone answered.
        ''' </summary>
        Public Sub ComandoReset()
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = -1
            _Comando.Comando = "AT"
            _Comando.parnnet = ""
            write(_Comando.Comando)
            Sincronizar()
        End Sub

        ''' <summary>
        ''' Key -2 matches no parser case. The wait allows up to 20 seconds, and the result is True
        ''' only when the final line is OK.
        ''' </summary>
        Public Function comandoGenerico(comando As String, Optional timeOut As Integer = 4) As Boolean
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = -2
            _Comando.Comando = comando
            _Comando.parnnet = ""
            write(_Comando.Comando)
            Sincronizar(20)
            Return (_resultado = "OK")
        End Function

        ''' <summary>
        ''' Spins with DoEvents while an incoming message is being read, then takes S1. New-message
        ''' notifications that arrive during this command are queued for the timer. Key 1 parses the
        ''' limits on OK.
        ''' </summary>
        Private Sub CommandCFGAgenda()
            While _Semaforo = TSepmaforo.S2 : System.Windows.Forms.Application.DoEvents() : End While
            _Semaforo = TSepmaforo.S1
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = 1
            _Comando.Comando = _AT_CPBR_CFG '"at+cpbr=?"
            _Comando.parnnet = _AT_CPBR_CFG_PARNNER
            write(_Comando.Comando)
            Sincronizar()
            _Semaforo = TSepmaforo.S0
        End Sub

        ''' <summary>
        ''' Reads one entry: FindAgenda is raised for each matching line and FindAgendaTerminated on
        ''' OK, with a 2-second timeout.
        ''' </summary>
        Public Sub ComandoAgendaLeer(ByVal id As Long)
            While _Semaforo = TSepmaforo.S2 : System.Windows.Forms.Application.DoEvents() : End While
            _Semaforo = TSepmaforo.S1
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = 2
            _Comando.Comando = "AT+CPBR=" & id & "," & id
            _Comando.parnnet = _AT_CPBR_PARNNER
            write(_Comando.Comando)
            Sincronizar(2)
            _Semaforo = TSepmaforo.S0
        End Sub

        ''' <summary>
        ''' Returns straight after sending and releases the semaphore at once. Entries still arrive
        ''' later as FindAgenda events, and _Sincronizamos stays True until the final line. "$" is
        ''' replaced before "#", so limits 1 and 250 give at+cpbr=1,250.
        ''' </summary>
        Public Sub ComandoAgendaLeer()
            While _Semaforo = TSepmaforo.S2 : System.Windows.Forms.Application.DoEvents() : End While
            _Semaforo = TSepmaforo.S1
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = 2
            _Comando.Comando = Replace(_AT_CPBR, "$", _AT_CPBR_CFG_TAMAGENDA_VALUE)
            _Comando.Comando = Replace(_Comando.Comando, "#", _AT_CPBR_CFG_TAMMINAGENDA_VALUE)
            _Comando.parnnet = _AT_CPBR_PARNNER
            write(_Comando.Comando)
            _Semaforo = TSepmaforo.S0
        End Sub

        ''' <summary>
        ''' Same range read, but waits for the final line with timeout 0, which Sincronizar turns
        ''' into 900 seconds.
        ''' </summary>
        Public Sub ComandoAgendaLeerSincronizado()
            While _Semaforo = TSepmaforo.S2 : System.Windows.Forms.Application.DoEvents() : End While
            _Semaforo = TSepmaforo.S1
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = 2
            _Comando.Comando = Replace(_AT_CPBR, "$", _AT_CPBR_CFG_TAMAGENDA_VALUE)
            _Comando.Comando = Replace(_Comando.Comando, "#", _AT_CPBR_CFG_TAMMINAGENDA_VALUE)
            _Comando.parnnet = _AT_CPBR_PARNNER
            write(_Comando.Comando)
            Sincronizar(0)
            _Semaforo = TSepmaforo.S0
        End Sub

        ''' <summary>
        ''' final is clamped to the phone-book size, so 300 becomes 250 when the size is "250". The
        ''' literal "=1" in the template is replaced by the start index: the template at+cpbr=1,$
        ''' with start 51 and end 100 gives at+cpbr=51,100.
        ''' </summary>
        Public Sub ComandoAgendaLeerSincronizado(ByVal inicio As Long, ByVal final As Long)
            While _Semaforo = TSepmaforo.S2 : System.Windows.Forms.Application.DoEvents() : End While
            _Semaforo = TSepmaforo.S1
            If final > _AT_CPBR_CFG_TAMAGENDA_VALUE Then final = _AT_CPBR_CFG_TAMAGENDA_VALUE
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = 2
            _Comando.Comando = Replace(Replace(_AT_CPBR, "=1", "=" & inicio), "$", final)
            _Comando.parnnet = _AT_CPBR_PARNNER
            write(_Comando.Comando)
            Sincronizar(0)
            _Semaforo = TSepmaforo.S0
        End Sub

#Disable Warning
        ''' <summary>
        ''' AT+CPBS switches the phone-book store. The semaphore returns to S0 before
        ''' CommandCFGAgenda, which then reads the limits of the new store.
        ''' </summary>
        Public Sub selectStoreAgenda(ByVal store As String)
#Enable Warning
            While _Semaforo = TSepmaforo.S2 : Application.DoEvents() : End While
            _Semaforo = TSepmaforo.S1
            comandoGenerico("AT+CPBS=""" & store & """")
            _Semaforo = TSepmaforo.S0
            CommandCFGAgenda()
        End Sub

        ''' <summary>
        ''' In HEX mode the name is sent as two hex digits per character, so "Ana" becomes "416E61".
        ''' With the default template, name "Ana" and number "600" give at+cpbw=,"600",129,"Ana".
        ''' The outcome is only logged.
        ''' </summary>
        Public Sub ComandoAgendaEscribir(ByVal nombre As String, ByVal movil As String)
            While _Semaforo = TSepmaforo.S2 : System.Windows.Forms.Application.DoEvents() : End While
            _Semaforo = TSepmaforo.S1
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = 3
            If _CODIFICACION = "HEX" Then
                _Comando.Comando = Replace(Replace(_AT_CPBW, "$2", StringToHex(nombre)), "$1", movil)
            Else
                _Comando.Comando = Replace(Replace(_AT_CPBW, "$2", nombre), "$1", movil)
            End If
            _Comando.parnnet = ""
            write(_Comando.Comando)
            Sincronizar()
            _Semaforo = TSepmaforo.S0
            If _resultado = "OK" Then
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Nuevo contacto Agenda Móvil " & AT_CGNMI & ": " & nombre & " -> " & movil)
            Else
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "Error al agregar contacto en Agenda Móvil " & AT_CGNMI & ": " & nombre & " -> " & movil)
            End If
        End Sub

        ''' <summary>
        ''' With only the index and no number or name, AT+CPBW erases that slot; id "7" gives
        ''' at+cpbw=7.
        ''' </summary>
        Public Sub ComandoAgendaEliminar(ByVal id As String)
            While _Semaforo = TSepmaforo.S2 : System.Windows.Forms.Application.DoEvents() : End While
            _Semaforo = TSepmaforo.S1
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = 4
            _Comando.Comando = Replace(_AT_CPBW_DELETE, "$1", id)
            _Comando.parnnet = ""
            write(_Comando.Comando)
            Sincronizar()
            _Semaforo = TSepmaforo.S0
            If _resultado = "OK" Then
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Eliminado contacto de Agenda Móvil " & AT_CGNMI & " Id: " & id)
            Else
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "Error Eliminado contacto de Agenda Móvil " & AT_CGNMI & " Id: " & id)
            End If
        End Sub


        ''' <summary>
        ''' Reads the slot first with key 20 so the parser fills the _LastAgenda fields. It erases
        ''' the slot only when id, name and number all match, trimmed and ignoring case, which
        ''' guards against deleting an entry that has changed. A read without OK returns False.
        ''' </summary>
        Public Function ComandoAgendaEliminar(ByVal id As Long, ByVal nombre As String, ByVal movil As String) As Boolean
            While _Semaforo = TSepmaforo.S2 : System.Windows.Forms.Application.DoEvents() : End While
            _Semaforo = TSepmaforo.S1
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = 20
            _Comando.Comando = "AT+CPBR=" & id & "," & id
            _Comando.parnnet = _AT_CPBR_PARNNER
            write(_Comando.Comando)
            Sincronizar()
            If _resultado = "OK" Then
                If id = _LastAgendaId And nombre.ToUpper.Trim = _LastAgendaNombre.ToUpper.Trim And movil.ToUpper.Trim = _LastAgendaMovil.ToUpper.Trim Then
                    ComandoAgendaEliminar(id)
                    _Semaforo = TSepmaforo.S0
                    Return True
                Else
                    _Semaforo = TSepmaforo.S0
                    Return False
                End If
            Else
                _Semaforo = TSepmaforo.S0
            End If

        End Function

        ''' <summary>
        ''' A read requested while a phone-book operation holds S1, or while another command is
        ''' waiting for its reply, is queued as "store|id" for the
        ''' timer, and False is returned. Otherwise the method takes S2, selects the store, issues
        ''' AT+CMGR and waits up to 1 s. It releases the semaphore to S0 when done.
        ''' </summary>
        Public Function comandoLeerMensaje(ByVal store As String, ByVal id As String) As Boolean
            If _Semaforo = TSepmaforo.S1 Or _Sincronizamos Then
                If Not _MensajesArrived.ContainsKey(store & "|" & id) Then
                    _MensajesArrived.Add(store & "|" & id, "")
                End If
                If Not timerArrviedMesnajes.Enabled Then
                    timerArrviedMesnajes.Enabled = True
                End If
                Return False
            End If
            ' Takes S2 directly. The store selection replaces _Comando with key 11 and refreshes
            ' the store counts before the read command replaces it again.
            _Semaforo = TSepmaforo.S2
            comandoSelectStore(store, TSepmaforo.S2)
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = 10
            Try
                _IDMensajeLlegado = id
            Catch ex As Exception
                _IDMensajeLlegado = 0
            End Try
            _STOREMensajes = store

            _Comando.Comando = _AT_CMGR & "=" & id
            _Comando.parnnet = ""
            write(_Comando.Comando)
            ' With timeout 1 the wait lasts until the second difference reaches 2.
            Sincronizar(1)
            _Semaforo = TSepmaforo.S0
            Return (_resultado = "OK")
        End Function

        ''' <summary>
        ''' Reads from whichever store is currently selected, without taking the semaphore, and sets
        ''' S0 at the end. A deletion in case 10 uses the store and id saved by the two-argument
        ''' overload.
        ''' </summary>
        Public Function comandoLeerMensaje(ByVal id As String) As Boolean
            _Sincronizamos = True
            _Comando.key = 10
            _Comando.Comando = _AT_CMGR & "=" & id
            _Comando.parnnet = ""
            write(_Comando.Comando)
            Sincronizar(1)
            _Semaforo = TSepmaforo.S0
            Return (_resultado = "OK")
        End Function

        ''' <summary>
        ''' Key 19 sends each decoded message to NuevoMensajeRecibidoPeticion instead of saving it
        ''' to the database.
        ''' </summary>
        Private Function comandoLeerMensajeInterno(ByVal id As String) As Boolean
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = 19
            _Comando.Comando = _AT_CMGR & "=" & id
            _Comando.parnnet = ""
            write(_Comando.Comando)
            Sincronizar(1)
            _Semaforo = TSepmaforo.S0
            Return (_resultado = "OK")
        End Function

        ''' <summary>
        ''' Selecting the store first refreshes _NumMensajesStore and _MesnajesStoreTAM. Slow mode
        ''' reads slots 1 to the capacity and counts only slots that answer OK; with 4 messages,
        ''' progress goes 0, 25, 50, 75 and the loop stops after the fourth success. With 0 messages
        ''' nothing is read and True is returned.
        ''' </summary>
        Public Function comandoLeerMensajes(ByVal store As String) As Boolean
            If Not comandoSelectStore(store) Then Return False

            If _ReadMensajesStore_FAST Then
                _Sincronizamos = True  'poner un semaforo
                _Comando.key = 12
                _Comando.Comando = _AT_CMGL
                _Comando.parnnet = ""
                write(_Comando.Comando)
                Sincronizar(0)
                Return (_resultado = "OK")
            Else
                If _NumMensajesStore > 0 Then
                    Dim tam As Long = _NumMensajesStore
                    Dim i As Long
                    For i = 1 To _MesnajesStoreTAM
                        RaiseEvent Progess((((_NumMensajesStore - tam) / _NumMensajesStore) * 100))
                        If comandoLeerMensajeInterno(i) Then
                            tam = tam - 1
                            If tam = 0 Then
                                RaiseEvent Progess(0)
                                Exit For
                            End If
                        End If
                    Next
                End If
                Return True
            End If
        End Function

        ''' <summary>
        ''' Same two modes, but key 15 decodes sent messages. The slow loop reads every slot up to
        ''' the capacity without counting.
        ''' </summary>
        Public Function comandoLeerMensajesBandejaSalida(ByVal store As String) As Boolean
            If Not comandoSelectStore(store) Then Return False

            If _ReadMensajesStore_FAST Then
                _Sincronizamos = True  'poner un semaforo
                _Comando.key = 15
                _Comando.Comando = _AT_CMGL
                _Comando.parnnet = ""
                write(_Comando.Comando)
                Sincronizar(0)
                Return (_resultado = "OK")
            Else
                Dim i As Long
                For i = 1 To _MesnajesStoreTAM
                    comandoLeerMensajeInterno(i)
                Next
                Return True
            End If
        End Function


        ''' <summary>
        ''' The result of the store selection is ignored; success depends only on AT+CMGD returning
        ''' OK.
        ''' </summary>
        Public Function comandoDeleteMensaje(ByVal store As String, ByVal id As String) As Boolean
            comandoSelectStore(store)
            Return comandoGenerico(_AT_CMGD & "=" & id)
        End Function


        ''' <summary>
        ''' Sending takes two steps. at+cmgs with the length is sent under key 13; the "&gt;" prompt
        ''' then makes analizarComandoAsincrono send the stored PDU, and the final OK raises
        ''' MensajeEnviado. The length is the hex length halved, minus one octet, so 50 hex digits
        ''' give 24. The return value only says whether the first line was written.
        ''' </summary>
        Public Function comandoEnviarMensajesSMS(ByVal movil As String, ByVal mensaje As String) As Boolean
            Dim encoder As New garverix.PDU.Encoder.PDUEncoder
            Dim str_PDU As String = encoder.MakePDU(movil, mensaje)
            encoder = Nothing
            If str_PDU = "" Then Return False
            Dim Longitud_del_PDU As Long = (Len(str_PDU) / 2) - 1
            _pduSTR = str_PDU
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = 13
            _Comando.Comando = "at+cmgs=" & Longitud_del_PDU
            _Comando.parnnet = ""
            Return write(_Comando.Comando)
        End Function

        ''' <summary>
        ''' The message is split on ":wp:", and parts 1 and 2 go to the encoder, so fewer than three
        ''' parts raises an exception. The first four characters of the number are dropped:
        ''' "XXXX123" becomes "123".
        ''' </summary>
        Public Function comandoEnviarMensajesWapPush(ByVal movil As String, ByVal mensaje As String) As Boolean
            Dim encoder As New garverix.PDU.Encoder.PDUEncoder
            Dim str_PDU As String
            Dim txtparts() As String = Split(mensaje, ":wp:")
            str_PDU = encoder.MakePDUWapPush(Mid(movil, 5), txtparts(2), txtparts(1))
            encoder = Nothing
            If str_PDU = "" Then Return False
            Dim Longitud_del_PDU As Long = (Len(str_PDU) / 2) - 1
            _pduSTR = str_PDU
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = 13
            _Comando.Comando = "at+cmgs=" & Longitud_del_PDU
            _Comando.parnnet = ""
            Return write(_Comando.Comando)
        End Function


        ''' <summary>
        ''' Key 11 parses the reply into the message count and the capacity. The wait lasts about 2
        ''' seconds, and the result is True only on OK.
        ''' </summary>
        Public Function comandoSelectStore(ByVal store As String, Optional ByVal semaforo As TSepmaforo = TSepmaforo.S1) As Boolean
            _Sincronizamos = True  'poner un semaforo
            _Comando.key = 11
            _Comando.Comando = _AT_CPMS & "=""" & store & """"
            _Comando.parnnet = ""
            write(_Comando.Comando)
            Sincronizar(1)
            Return (_resultado = "OK")
        End Function

        ''' <summary>
        ''' PDU kept between the at+cmgs line and the "&gt;" prompt that asks for it.
        ''' </summary>
        Private _pduSTR As String
        ''' <summary>
        ''' Incomplete last line of the previous chunk; close clears it so a new session starts
        ''' clean.
        ''' </summary>
        Private _bufferRecepcion As String = ""

        ''' <summary>
        ''' Runs on the form thread. Before the echo, a final word ends the wait, a notification
        ''' starts a read and any other line is taken as the echo. After it, a final word triggers
        ''' parsing, a notification starts a read and any other line is collected and parsed at
        ''' once. For example, the chunk AT+CPMS="SM" CRLF +CPMS: 3,20 marks the echo and keeps
        ''' "+CPMS: 3,20"; a next chunk CRLF CRLF OK CRLF collects that line and parses it on OK.
        ''' </summary>
        Private Sub DataRecibido(ByVal texto As String)
            ' A trailing piece without CRLF is kept for the next call, except the ">" prompt.
            Dim lineas As String() = Split(_bufferRecepcion & texto, vbCrLf)
            _bufferRecepcion = lineas(lineas.Length - 1)
            ' The phone sends no CRLF after the ">" prompt and waits for the PDU, so the prompt is
            ' passed on at once instead of being buffered.
            If _bufferRecepcion.Trim = ">" Then
                _bufferRecepcion = ""
            Else
                ' The piece kept in the buffer is blanked here so it is not handled twice.
                lineas(lineas.Length - 1) = ""
            End If
            Dim rl As String
            For Each rl In lineas
                rl = rl.Trim
                If rl.Length > 0 Then
                    If _SalvarLOG Then LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, rl)
                    If Not _HayComando Then
                        ' A final word can come before any echo, for instance when a chunk starts
                        ' with it; it still ends the wait, but no parser runs except the
                        ' MensajeEnviado event for key 14.
                        If rl.ToUpper = "OK" Or rl.ToUpper = "ERROR" Or Mid(rl, 1, 10).ToUpper = "+CMS ERROR" Then
                            _resultado = rl
                            If _Comando.key = 14 And _resultado = "OK" Then
                                RaiseEvent MensajeEnviado(True)
                            End If
                            _Sincronizamos = False
                        End If
                        If _AT_CNMI_NOTIFY.ToUpper = Mid(rl.ToUpper, 1, _AT_CNMI_NOTIFY.ToUpper.Length) Then
                            If _AT_STATUS_RECIVEDSMS Then
                                Dim _ex As New System.Text.RegularExpressions.Regex(_AT_CNMI_NOTIFY_PARNNER)
                                Dim m As System.Text.RegularExpressions.Match = _ex.Match(rl)
                                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._DEBUG, "Nuevo mensaje: " & m.Groups(1).Value & " " & m.Groups(2).Value)
                                ' This is called from inside DataRecibido. While a command waits
                                ' for its reply, the read is queued for the timer. Otherwise the
                                ' read's own reply is handled by further DataRecibido calls that
                                ' Sincronizar pumps through DoEvents, and _Comando is replaced by
                                ' the read command.
                                comandoLeerMensaje(m.Groups(1).Value, m.Groups(2).Value)
                            End If
                        ElseIf _AT_CNMI_NOTIFY2.ToUpper = Mid(rl.ToUpper, 1, _AT_CNMI_NOTIFY2.ToUpper.Length) Then
                            If _AT_STATUS_RECIVEDSMS Then
                            End If
                        Else
                            If _SalvarLOG Then LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "COMANDO: " & rl)
                            _HayComando = True
                        End If
                    Else
                        ' After the echo, a final word of OK runs the parser for the current key;
                        ' ERROR and +CMS ERROR only report a failed send for key 14. Either way
                        ' the wait ends.
                        If rl.ToUpper = "OK" Or rl.ToUpper = "ERROR" Or Mid(rl, 1, 10).ToUpper = "+CMS ERROR" Then
                            _resultado = rl
                            If _SalvarLOG Then LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "RESULTADO: " & rl)
                            If _SalvarLOG Then LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "RESPUESTA: " & _respuesta)
                            If _resultado = "OK" Then
                                analizarComando()
                            ElseIf _Comando.key = 14 Then
                                RaiseEvent MensajeEnviado(False)
                            End If
                            _Sincronizamos = False
                        ElseIf _AT_CNMI_NOTIFY.ToUpper = Mid(rl.ToUpper, 1, _AT_CNMI_NOTIFY.ToUpper.Length) Then
                            If _AT_STATUS_RECIVEDSMS Then
                                Dim _ex As New System.Text.RegularExpressions.Regex(_AT_CNMI_NOTIFY_PARNNER)
                                Dim m As System.Text.RegularExpressions.Match = _ex.Match(rl)
                                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._DEBUG, "Nuevo mensaje: " & m.Groups(1).Value & " " & m.Groups(2).Value)
                                ' A notification for store "MT" is read from store "ME".
                                comandoLeerMensaje(IIf(m.Groups(1).Value = "MT", "ME", m.Groups(1).Value), m.Groups(2).Value)
                            End If
                        ElseIf _AT_CNMI_NOTIFY2.ToUpper = Mid(rl.ToUpper, 1, _AT_CNMI_NOTIFY2.ToUpper.Length) Then
                            If _AT_STATUS_RECIVEDSMS Then
                            End If
                        Else
                            ' Each ordinary line is added to the full reply and also handed to the
                            ' streaming parser, so phone-book entries and the SMS prompt are
                            ' handled line by line, before the final OK.
                            _respuesta = IIf(_respuesta = "", rl, _respuesta & vbCrLf & rl)
                            analizarComandoAsincrono(rl)
                        End If
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Each pair of hex digits becomes one character: "416E61" gives "Ana". With an odd length,
        ''' the last single digit is converted on its own.
        ''' </summary>
        Public Function HexToString(hex As String) As String
            Dim Retorno As String = ""
            Dim Contador As Long
            For Contador = 1 To Len(hex) Step 2
                Retorno = Retorno & Chr(CLng("&h" & Mid$(hex, Contador, 2)))
            Next
            Return Retorno
        End Function

        ''' <summary>
        ''' Each character becomes the hex of its character code, with no padding: "Ana" gives
        ''' "416E61".
        ''' </summary>
        Public Function StringToHex(ByVal str As String) As String
            Dim Retorno As String = ""
            Dim Contador As Long
            For Contador = 1 To Len(str)
                Retorno = Retorno & Hex(Asc(Mid(str, Contador, 1)))
            Next
            Return Retorno
        End Function

        ''' <summary>
        ''' Handles lines while a reply is still arriving. Key 2 raises FindAgenda per line,
        ''' decoding the name in HEX mode. Key 13 answers the "&gt;" prompt by switching to key 14
        ''' and writing the PDU ended by Ctrl-Z, Chr(26). Key 20 stores the entry read for the
        ''' delete check.
        ''' </summary>
        Private Sub analizarComandoAsincrono(ByVal rl As String)
            Dim _ex As System.Text.RegularExpressions.Regex
            Dim m As System.Text.RegularExpressions.Match
            Select Case _Comando.key
                Case 2
                    _ex = New System.Text.RegularExpressions.Regex(_Comando.parnnet)
                    m = _ex.Match(rl)
                    If _CODIFICACION <> "HEX" Then
                        RaiseEvent FindAgenda(m.Groups(1).Value, m.Groups(3).Value, m.Groups(2).Value, _AT_CPBR_CFG_TAMAGENDA_VALUE)
                    Else
                        Dim nombre As String = HexToString(m.Groups(3).Value)
                        RaiseEvent FindAgenda(m.Groups(1).Value, nombre, m.Groups(2).Value, _AT_CPBR_CFG_TAMAGENDA_VALUE)
                    End If
                Case 13
                    If rl = ">" Then
                        _Comando.key = 14
                        write(_pduSTR & Chr(26))
                    End If

                Case 20
                    _ex = New System.Text.RegularExpressions.Regex(_Comando.parnnet)
                    m = _ex.Match(rl)
                    If _CODIFICACION <> "HEX" Then
                        _LastAgendaId = m.Groups(1).Value
                        _LastAgendaMovil = m.Groups(2).Value
                        _LastAgendaNombre = m.Groups(3).Value
                    Else
                        Dim nombre As String = HexToString(m.Groups(3).Value)
                        _LastAgendaId = m.Groups(1).Value
                        _LastAgendaMovil = m.Groups(2).Value
                        _LastAgendaNombre = nombre
                    End If

            End Select
        End Sub

        ''' <summary>
        ''' Runs after the final OK, on the reply collected in _respuesta, and acts according to
        ''' _Comando.key. Some cases start new commands from inside the current receive handler.
        ''' </summary>
        Private Sub analizarComando()
            Dim _ex As System.Text.RegularExpressions.Regex
            Dim m As System.Text.RegularExpressions.Match
            Select Case _Comando.key
                ' Takes group 1 of the pattern; with no pattern, or with an empty or blank group,
                ' the whole trimmed reply is used. For the reply +CGMI: "ACME" the value is
                ' "ACME".
                Case 0
                    If _Comando.parnnet <> "" Then
                        _ex = New System.Text.RegularExpressions.Regex(_Comando.parnnet)
                        m = _ex.Match(_respuesta)
                        _AT_CGMI_VALUE = m.Groups(1).Value
                        If _AT_CGMI_VALUE.Trim <> "" Then Exit Sub
                    End If
                    _AT_CGMI_VALUE = _respuesta.Trim
                ' Each limit is taken from its configured group. A group that did not match falls
                ' back to 1 and 50 for the range, 30 for the name length and 15 for the number
                ' length. With the default pattern, the reply +CPBR: (1-250),40,14 gives size 250,
                ' name length 40 and number length 14.
                Case 1
                    If _Comando.parnnet <> "" Then
                        _ex = New System.Text.RegularExpressions.Regex(_Comando.parnnet)
                        m = _ex.Match(_respuesta)
                        Try
                            If Not m.Groups(_AT_CPBR_CFG_TAMAGENDA_POS).Success Or Not m.Groups(_AT_CPBR_CFG_TAMAGENDA_POS_MIN).Success Then Throw New FormatException()
                            _AT_CPBR_CFG_TAMMINAGENDA_VALUE = m.Groups(_AT_CPBR_CFG_TAMAGENDA_POS_MIN).Value
                            _AT_CPBR_CFG_TAMAGENDA_VALUE = m.Groups(_AT_CPBR_CFG_TAMAGENDA_POS).Value
                        Catch ex As Exception
                            _AT_CPBR_CFG_TAMMINAGENDA_VALUE = 1
                            _AT_CPBR_CFG_TAMAGENDA_VALUE = 50
                        End Try
                        Try
                            If Not m.Groups(_AT_CPBR_CFG_TAMNOMBRE_POS).Success Then Throw New FormatException()
                            _AT_CPBR_CFG_TAMNOMBRE_VALUE = m.Groups(_AT_CPBR_CFG_TAMNOMBRE_POS).Value
                        Catch ex As Exception
                            _AT_CPBR_CFG_TAMNOMBRE_VALUE = 30
                        End Try
                        Try
                            If Not m.Groups(_AT_CPBR_CFG_TAMMOVIL_POS).Success Then Throw New FormatException()
                            _AT_CPBR_CFG_TAMMOVIL_VALUE = m.Groups(_AT_CPBR_CFG_TAMMOVIL_POS).Value
                        Catch ex As Exception
                            _AT_CPBR_CFG_TAMMOVIL_VALUE = 15
                        End Try
                        Exit Sub
                    End If
                    _ex = New System.Text.RegularExpressions.Regex(_Comando.parnnet)
                    m = _ex.Match(_respuesta)
                    _AT_CPBR_CFG_TAMMINAGENDA_VALUE = 1
                    _AT_CPBR_CFG_TAMAGENDA_VALUE = 50
                    _AT_CPBR_CFG_TAMNOMBRE_VALUE = 30
                    _AT_CPBR_CFG_TAMMOVIL_VALUE = 15
                Case 2
                    RaiseEvent FindAgendaTerminated()
                Case 10
                    ' Every reply line after the first that contains no "+" is joined into one
                    ' PDU, so the +CMGR header line is dropped. The decoded message is saved with
                    ' the current time in table mensajesmovil. Only when saving succeeds is the
                    ' event raised and the message deleted from the phone, if deletion is
                    ' configured. The deletion is a nested command that waits inside this handler.
                    If InStr(_respuesta, _AT_CMGR) > 0 Or InStr(_respuesta, "+CMGR") Then
                        Dim lineas As String() = Split(_respuesta, vbCrLf)
                        Dim mensajefijo As String = ""
                        Dim i As Integer
                        If lineas.Length > 1 Then
                            For i = 1 To lineas.Length - 1
                                If InStr(lineas(i), "+") = 0 Then
                                    mensajefijo = mensajefijo & lineas(i)
                                End If
                            Next
                        End If
                        Dim mensaje As mensajeBuzon = analiceMensaje(mensajefijo)

                        Dim dtLLegados As garverix.dataset2 = Conexiones.BBDD.consulta("select * from mensajesmovil")
                        Dim dr As DataRow
                        dr = dtLLegados.Tables(0).NewRow
                        dr.Item("fecha") = Now
                        dr.Item("de") = mensaje.from
                        dr.Item("mensaje") = mensaje.mensaje
                        dtLLegados.Tables(0).Rows.Add(dr)
                        dtLLegados.DB.Actualizar(dtLLegados)
                        If Not dtLLegados.DB.ErrorMensajes.HayError Then
                            RaiseEvent NuevoMensajeRecibido(dtLLegados.DB.LastInsertId, mensaje.from, mensaje.mensaje)
                            If _Eliminacion = EliminadoMensajeBandejaSalida.eliminar Then
                                comandoDeleteMensaje(_STOREMensajes, _IDMensajeLlegado)
                            End If
                        End If
                    End If
                ' The text after the first space is split on commas: "+CPMS: 3,20,..." gives count
                ' 3 and capacity 20. A reply with no space becomes "0,1", which gives count 0 and
                ' capacity 1, and non-numeric parts become 1.
                Case 11
                    Try
                        _respuesta = Trim((_respuesta.Split(" "))(1))
                    Catch ex As Exception
                        _respuesta = "0,1"
                    End Try
                    Dim texto As String = (_respuesta.Split(","))(1)
                    If IsNumeric(texto) Then
                        _MesnajesStoreTAM = texto
                    Else
                        _MesnajesStoreTAM = 1
                    End If
                    Try
                        texto = (_respuesta.Split(","))(0)
                        If IsNumeric(texto) Then
                            _NumMensajesStore = texto
                        Else
                            _NumMensajesStore = 1
                        End If
                    Catch ex As Exception
                        _NumMensajesStore = 1
                    End Try
                ' A +CMGL header starts a message, and the lines after it are joined as its PDU. A
                ' message is emitted when the next header arrives or at the end. The slot comes
                ' from the header: "+CMGL: 2,1,,23" gives 2. Only received types are emitted.
                Case 12
                    Dim aux As String = ""
                    Dim _key As Long = 0
                    Dim texto As String() = Split(_respuesta, vbCrLf)
                    Dim rl As String
                    For Each rl In texto
                        rl = rl.Trim
                        If rl.Length > 0 Then
                            If Mid(rl, 1, 5).ToUpper = "+CMGL" Then
                                If aux <> "" Then
                                    Dim mensaje As mensajeBuzon = analiceMensaje(aux)
                                    If mensaje.Visible Then RaiseEvent NuevoMensajeRecibidoPeticion(_key, mensaje.from, mensaje.mensaje, mensaje.fecha)
                                End If
                                Try
                                    _key = Trim((Mid(rl, 7).Split(","))(0))
                                Catch ex As Exception
                                    _key = 0
                                End Try
                                aux = ""
                            Else
                                aux = aux & rl
                            End If
                        End If
                    Next
                    If aux = "" Then Exit Sub
                    Dim mensaje2 As mensajeBuzon = analiceMensaje(aux)
                    If mensaje2.Visible Then RaiseEvent NuevoMensajeRecibidoPeticion(_key, mensaje2.from, mensaje2.mensaje, mensaje2.fecha)

                ' Same splitting as case 12, but decoded as sent messages, so only submit types
                ' are emitted.
                Case 15
                    Dim aux As String = ""
                    Dim _key As Long = 0
                    Dim texto As String() = Split(_respuesta, vbCrLf)
                    Dim rl As String
                    For Each rl In texto
                        rl = rl.Trim
                        If rl.Length > 0 Then
                            If Mid(rl, 1, 5).ToUpper = "+CMGL" Then
                                If aux <> "" Then
                                    Dim mensaje As mensajeBuzon = analiceMensajeBandejaSalida(aux)

                                    If mensaje.Visible Then
                                        RaiseEvent NuevoMensajeRecibidoPeticion(_key, mensaje.from, mensaje.mensaje, mensaje.fecha)

                                    End If
                                End If
                                Try
                                    _key = Trim((Mid(rl, 7).Split(","))(0))
                                Catch ex As Exception
                                    _key = 0
                                End Try
                                aux = ""
                            Else
                                aux = aux & rl
                            End If
                        End If
                    Next
                    If aux = "" Then Exit Sub
                    Dim mensaje2 As mensajeBuzon = analiceMensajeBandejaSalida(aux)
                    If mensaje2.Visible Then RaiseEvent NuevoMensajeRecibidoPeticion(_key, mensaje2.from, mensaje2.mensaje, mensaje2.fecha)
                ' The slot number is the text after "=" in the command sent, so AT+CMGR=5 gives 5.
                ' Every line that is not the header, blank lines included, is decoded separately
                ' and emitted if visible.
                Case 19
                    Dim aux As String = ""
                    Dim _key As Long
                    Dim texto As String() = Split(_respuesta, vbCrLf)
                    Dim rl As String
                    For Each rl In texto
                        If Mid(rl, 1, 5).ToUpper = "+CMGR" Then
                            Try
                                _key = (Trim(_Comando.Comando).Split("="))(1)
                            Catch ex As Exception
                                _key = 0
                            End Try

                        Else
                            Dim mensaje As mensajeBuzon = analiceMensaje(rl)
                            If mensaje.Visible Then RaiseEvent NuevoMensajeRecibidoPeticion(_key, mensaje.from, mensaje.mensaje, mensaje.fecha)
                        End If
                    Next
                    If aux = "" Then Exit Sub
                Case 14
                    If (_resultado.ToUpper = "OK") Then
                        RaiseEvent MensajeEnviado(True)
                    Else
                        RaiseEvent MensajeEnviado(False)
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Accepts only received SMS and EMS; every other type comes back invisible with empty
        ''' fields. The decoder is late-bound through Object, so member access is resolved at run
        ''' time, and failures reading the sender or timestamp leave "". For EMS, the user-data
        ''' header is removed from the length in septets: with a 5-octet header, 6 octets, or 48
        ''' bits, about 6.86 septets are subtracted.
        ''' </summary>
        Private Function analiceMensaje(ByVal mensaje As String) As mensajeBuzon
            Dim retorno As New mensajeBuzon
            retorno.Visible = False
            retorno.from = ""
            retorno.mensaje = ""
            retorno.fecha = ""
            mensaje = mensaje.Replace(vbCrLf, "")
            Dim mov As String = ""
            Dim fec As String = ""
            Dim mensajeTexto As String
            Dim mensajeSMS As Object
            Dim tipo As garverix.PDU.Decoder.SMSBase.SMSType = garverix.PDU.Decoder.SMSBase.GetSMSType(mensaje)

            Select Case tipo
                Case garverix.PDU.Decoder.SMSBase.SMSType.EMS_RECEIVED
                    mensajeSMS = New garverix.PDU.Decoder.EMS_RECEIVED(mensaje)
                    Try : mov = mensajeSMS.sSrcAddressValue : Catch ex As Exception : End Try
                Case garverix.PDU.Decoder.SMSBase.SMSType.SMS_RECEIVED
                    mensajeSMS = New garverix.PDU.Decoder.SMS_RECEIVED(mensaje)
                    Try : mov = CType(mensajeSMS, garverix.PDU.Decoder.SMS_RECEIVED).Movil : Catch ex As Exception : End Try
                Case garverix.PDU.Decoder.SMSBase.SMSType.EMS_SUBMIT : Return retorno
                Case garverix.PDU.Decoder.SMSBase.SMSType.SMS_SUBMIT : Return retorno
                Case garverix.PDU.Decoder.SMSBase.SMSType.SMS_STATUS_REPORT : Return retorno
                Case Else : Return retorno
            End Select

            retorno.Visible = True
            'codigo generico
            Try : mov = mensajeSMS.sSrcAddressValue : Catch ex As Exception : End Try
            Try : fec = mensajeSMS.TP_SCTS : Catch ex As Exception : End Try

            mensajeTexto = ""

            If tipo = garverix.PDU.Decoder.SMSBase.SMSType.SMS_RECEIVED Or tipo = garverix.PDU.Decoder.SMSBase.SMSType.SMS_STATUS_REPORT Or tipo = garverix.PDU.Decoder.SMSBase.SMSType.SMS_SUBMIT Then
                mensajeTexto = mensajeTexto + mensajeSMS.decode7bit(mensajeSMS.tp_UD, mensajeSMS.TP_UDL)
            End If

            'EMS
            If tipo = garverix.PDU.Decoder.SMSBase.SMSType.EMS_RECEIVED Or tipo = garverix.PDU.Decoder.SMSBase.SMSType.EMS_SUBMIT Then
                mensajeTexto = mensajeTexto + mensajeSMS.decode7bit(mensajeSMS.tp_ud, mensajeSMS.tp_udl - ((8 * (1 + mensajeSMS.tp_udhl)) / 7))
            End If

            retorno.from = mov
            retorno.mensaje = mensajeTexto
            retorno.fecha = fec
            Return retorno
        End Function

        ''' <summary>
        ''' Mirrors analiceMensaje for sent messages. Only SMS_SUBMIT and EMS_SUBMIT are decoded,
        ''' and a decoder that fails to build the message returns it invisible. The address read is
        ''' the destination address.
        ''' </summary>
        Private Function analiceMensajeBandejaSalida(ByVal mensaje As String) As mensajeBuzon
            Dim retorno As New mensajeBuzon
            retorno.Visible = False
            retorno.from = ""
            retorno.mensaje = ""
            retorno.fecha = ""
            mensaje = mensaje.Replace(vbCrLf, "")
            Dim mov As String = ""
            Dim fec As String = ""
            Dim mensajeTexto As String
            Dim mensajeSMS As Object
            Dim tipo As garverix.PDU.Decoder.SMSBase.SMSType = garverix.PDU.Decoder.SMSBase.GetSMSType(mensaje)

            Select Case tipo
                Case garverix.PDU.Decoder.SMSBase.SMSType.EMS_RECEIVED : Return retorno
                Case garverix.PDU.Decoder.SMSBase.SMSType.SMS_RECEIVED : Return retorno
                Case garverix.PDU.Decoder.SMSBase.SMSType.EMS_SUBMIT
                    Try : mensajeSMS = New garverix.PDU.Decoder.EMS_SUBMIT(mensaje)
                    Catch ex As Exception : Return retorno
                    End Try
                Case garverix.PDU.Decoder.SMSBase.SMSType.SMS_SUBMIT
                    Try : mensajeSMS = New garverix.PDU.Decoder.SMS_SUBMIT(mensaje)
                    Catch ex As Exception : Return retorno
                    End Try
                Case garverix.PDU.Decoder.SMSBase.SMSType.SMS_STATUS_REPORT : Return retorno
                Case Else : Return retorno
            End Select

            retorno.Visible = True
            'codigo generico
            Try : mov = mensajeSMS.DesAddressValue : Catch ex As Exception : mov = "" : End Try

            Try
                fec = mensajeSMS.TP_DP
            Catch ex As Exception
                MsgBox(1)
            End Try

            mensajeTexto = ""

            If tipo = garverix.PDU.Decoder.SMSBase.SMSType.SMS_RECEIVED Or tipo = garverix.PDU.Decoder.SMSBase.SMSType.SMS_STATUS_REPORT Or tipo = garverix.PDU.Decoder.SMSBase.SMSType.SMS_SUBMIT Then
                Try
                    mensajeTexto = mensajeTexto + mensajeSMS.decode7bit(mensajeSMS.tp_UD, mensajeSMS.TP_UDL)
                Catch ex As Exception
                    MsgBox(2)
                End Try

            End If

            'EMS
            If tipo = garverix.PDU.Decoder.SMSBase.SMSType.EMS_RECEIVED Or tipo = garverix.PDU.Decoder.SMSBase.SMSType.EMS_SUBMIT Then
                Try
                    mensajeTexto = mensajeTexto + mensajeSMS.decode7bit(mensajeSMS.tp_ud, mensajeSMS.tp_udl - ((8 * (1 + mensajeSMS.tp_udhl)) / 7))
                Catch ex As Exception
                    MsgBox(3)
                End Try
            End If

            retorno.from = mov
            retorno.mensaje = mensajeTexto
            retorno.fecha = fec
            Return retorno
        End Function

        ''' <summary>
        ''' The timer is stopped first so that a tick cannot re-enter while the nested read pumps
        ''' messages. While S1 is held it re-arms and waits. Otherwise one key is removed and read,
        ''' and leaving the loop straight after the removal avoids enumerating a changed table. A
        ''' read refused as busy queues the key again, and the timer re-arms while keys remain: two
        ''' notifications during a phone-book read are handled on two ticks about 500 ms apart.
        ''' </summary>
        Private Sub timerArrviedMesnajes_Tick(sender As Object, e As System.EventArgs) Handles timerArrviedMesnajes.Tick
            timerArrviedMesnajes.Enabled = False
            If _Semaforo = TSepmaforo.S1 Then
                timerArrviedMesnajes.Enabled = True
                Exit Sub
            End If
            If _MensajesArrived.Count = 0 Then Exit Sub
            For Each key As String In _MensajesArrived.Keys
                _MensajesArrived.Remove(key)
                comandoLeerMensaje(key.Split("|")(0), key.Split("|")(1))
                Exit For
            Next
            If _MensajesArrived.Count > 0 Then
                timerArrviedMesnajes.Enabled = True
            End If
        End Sub

        ''' <summary>
        ''' Fires once, then reports the connection as opened.
        ''' </summary>
        Private Sub TimerOutWaitPortadora_Tick(sender As Object, e As System.EventArgs) Handles TimerOutWaitPortadora.Tick
            TimerOutWaitPortadora.Enabled = False
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Time Out recepción de portadora")
            openConnection()
        End Sub

#End Region

#Region "DECLARACION DE DELEGADOS"
        ''' <summary>
        ''' Signatures used with _form.Invoke to run handlers on the form thread.
        ''' </summary>
        Public Delegate Sub OpenConnectionDelegate()
        Public Delegate Sub OpenConnectionFailDelegate(ByVal texto As String)
        Public Delegate Sub TimeOutPortadoraDelegate()
        Public Delegate Sub WriteDisconnetedDelegate()
#End Region
    End Class

End Namespace
