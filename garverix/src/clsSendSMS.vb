' Wraps one dcXMLSendNet.XMLSendClass client for a single account. The constructors set the
' credentials, the endpoint, the sender and the application name. Every later method reconfigures
' that same client, sends one XML request and reads RXAutentificacion, so settings such as URL,
' Remitente and list options carry over to the calls that follow. getSaldo and getRemitentes cache
' the balance and account details that the read-only properties expose. SendByLote splits outgoing
' messages into batches and passes each batch to Send. Send moves accepted messages from
' BandejaSalida to BandejaEnviados, raises retry counters or re-queues rejected ones, and can set
' the shared stop flag that ends SendByLote's loop.
Imports dcXMLSendNet.XMLSendClass
Imports garverix.Conexiones
Public Class clsSendSMS

    ''' <summary>
    ''' Send fills IdFinal with the highest outbox id accepted in its last call and resets it to 0
    ''' first, so 0 means none was accepted.
    ''' </summary>
    Public Structure EControlEnvio
        Public IdInicio As Long
        Public IdFinal As Long
    End Structure

    ''' <summary>
    ''' The single protocol client of this object; since every method sends through it, properties
    ''' one call sets (URL, Remitente, GetListRemitentes, TimeOut, list options) remain in force for
    ''' later calls.
    ''' </summary>
    Private sms As New dcXMLSendNet.XMLSendClass
    ''' <summary>
    ''' Filled by getSaldo and getRemitentes on each reply and returned by Autenticado; it keeps its
    ''' default values until one of them runs.
    ''' </summary>
    Private _autenticado As TAuth
    ''' <summary>
    ''' Last balance reported by a successful reply from Send, getSaldo or getRemitentes; getSaldo
    ''' returns it when the connection fails with a blocking error.
    ''' </summary>
    Private _lastsaldo As Long
    Private _Movil As String
    ''' <summary>
    ''' Sender as received from the server, a string of hex digit pairs that RemitenteEnServidor
    ''' turns into text.
    ''' </summary>
    Private _RemitenteEnServidor As String
    Private _SaldoControl As Long
    ''' <summary>
    ''' Counts accepted results across all Send calls until resetNumeroMensajesEnviados sets it back
    ''' to 0.
    ''' </summary>
    Private _NumeroMensajesEnviados As Long
    ''' <summary>
    ''' Only the Cuenta constructor assigns it; while it is 0, Send raises no balance event.
    ''' </summary>
    Private _idCuenta As Long
    Private _RC As String
    Private _ControlEnvio As EControlEnvio
    Dim _AcuseRecibo As Boolean = False
    Dim _EmailAcuseRecibo As String
    Dim _EmailNot As String
    Dim _IdClient As String
    ''' <summary>
    ''' Shared stop flag: SendByLote checks it before queuing each message, and Send sets it when a
    ''' table write fails or a part other than 1 is rejected; nothing here sets it back to False
    ''' except the Stopping setter.
    ''' </summary>
    Dim _stop As Boolean
    Dim _WithImap As Boolean = False
    ''' <summary>
    ''' Copied from the client after every list request, whether that request succeeded or not.
    ''' </summary>
    Dim _ResultadoLista As dcXMLSendNet.XMLSendClass.ListaSalida


    ''' <summary>
    ''' When True, Send passes EmailAcuseRecibo to the client; when False, Send clears the receipt
    ''' address on the client.
    ''' </summary>
    WriteOnly Property AcuseRecibo() As Boolean
        Set(ByVal value As Boolean)
            _AcuseRecibo = value
        End Set
    End Property

    WriteOnly Property EmailAcuseRecibo() As String
        Set(ByVal value As String)
            _EmailAcuseRecibo = value
        End Set
    End Property

    ReadOnly Property ControlEnvio As EControlEnvio
        Get
            Return _ControlEnvio
        End Get
    End Property

    ReadOnly Property WithImap() As Boolean
        Get
            Return _WithImap
        End Get
    End Property


    ''' <summary>
    ''' Any exception while reading the client's flag is reported as False.
    ''' </summary>
    Public ReadOnly Property FalloConexion() As Boolean
        Get
            Try
                Return sms.FalloInternet
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property
    Public ReadOnly Property ResultadoLista() As dcXMLSendNet.XMLSendClass.ListaSalida
        Get
            Return _ResultadoLista
        End Get
    End Property

    Sub resetNumeroMensajesEnviados()
        _NumeroMensajesEnviados = 0
    End Sub

    ReadOnly Property NumeroMensajesEnviados() As Long
        Get
            Return _NumeroMensajesEnviados
        End Get
    End Property

    ReadOnly Property RC() As String
        Get
            Return _RC
        End Get
    End Property

    ''' <summary>
    ''' Setting True makes SendByLote stop before queuing its next message.
    ''' </summary>
    Property Stopping() As Boolean
        Get
            Return _stop
        End Get
        Set(ByVal value As Boolean)
            _stop = value
        End Set
    End Property

    ReadOnly Property EmailNot() As String
        Get
            Return _EmailNot
        End Get
    End Property

    ReadOnly Property IdClient() As String
        Get
            Return _IdClient
        End Get
    End Property

    ''' <summary>
    ''' Sends a probe request holding one placeholder message and returns the reported version when
    ''' the result is "1"; otherwise the Integer 0 is returned as the string "0". The probe entry
    ''' stays in sms.XMLMensajes until Send replaces that collection.
    ''' </summary>
    ReadOnly Property VersionTelapp() As String
        Get

            sms.XMLMensajes.Add("1", "xxx", "", "", "")
            sms.SendXML("", "", False)

            If sms.RXAutentificacion.Resultado = "1" Then
                Return sms.RXAutentificacion.Version
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Reads the trimmed value two characters at a time as hex and appends the matching character,
    ''' e.g. "4869" gives &amp;H48 = 72 and &amp;H69 = 105, so "Hi"; with an odd length the last
    ''' digit is read alone.
    ''' </summary>
    ReadOnly Property RemitenteEnServidor() As String
        Get
            Dim mensaje As String = ""
            If _RemitenteEnServidor = "" Then Return ""
            Dim valorHex As String
            For i As Integer = 1 To _RemitenteEnServidor.Trim.Length Step 2
                valorHex = "&H" & Mid(_RemitenteEnServidor.Trim, i, 2)
                ' A pair that Chr rejects is skipped and the loop goes on.
                Try
                    mensaje &= Chr(Val(valorHex))
                Catch ex As Exception
                End Try
            Next
            Return mensaje
        End Get
    End Property


    ''' <summary>
    ''' Set only by getSaldo and getRemitentes; Send passes the reply's SaldoControl into the
    ''' balance event but does not store it here.
    ''' </summary>
    ReadOnly Property SaldoControl() As Long
        Get
            Return _SaldoControl
        End Get
    End Property

    ReadOnly Property LastSaldo() As Long
        Get
            Return _lastsaldo
        End Get
    End Property

    ReadOnly Property MovilRegistrado() As String
        Get
            Return _Movil
        End Get
    End Property

    ''' <summary>
    ''' Routes client events to the application log: debug events go to the debug view, and
    ''' RegEventosLOG events go to the log file with the event state used as the log type; VIEWLOG
    ''' and RegEventosSQL match but do nothing, because VB cases do not fall through.
    ''' </summary>
    Private Sub recibirEventoDLL(ByVal tipo As dcXMLSendNet.clsEventos.tipoEvento, ByVal estado As dcXMLSendNet.clsEventos.tipoEstadoEvento, ByVal texto As String, ByVal ex As Exception)
        Select Case tipo
            Case dcXMLSendNet.clsEventos.tipoEvento.VIEWforDEBUG
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewdebug, LOG.clsLogsEvent.eTipoLog._DEBUG, texto, ex)

            Case dcXMLSendNet.clsEventos.tipoEvento.VIEWLOG
            Case dcXMLSendNet.clsEventos.tipoEvento.RegEventosLOG
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, estado, texto, ex)
            Case dcXMLSendNet.clsEventos.tipoEvento.RegEventosSQL
        End Select
    End Sub

    ''' <summary>
    ''' Called first in every constructor, so events the client raises while it is being configured
    ''' already reach the log.
    ''' </summary>
    Private Sub addEventoDLL()
        AddHandler sms.NuevoEvento, AddressOf recibirEventoDLL
    End Sub

    ''' <summary>
    ''' The protocol comes from the user setting "disablessl": "1" gives http, while any other value
    ''' or a read error gives https. It applies only to the default endpoint; a non-blank host is
    ''' used as given, with the servlet path appended, and a Nothing host throws on Trim and falls
    ''' back to the default endpoint.
    ''' </summary>
    Sub New(ByVal user As String, ByVal pass As String, ByVal host As String, Optional ByVal idcuenta As Long = 0)
        addEventoDLL()
        sms.Usuario = user
        sms.Clave = pass
        Dim config As New clsConfig
        Dim Proto As String = "https"
        Try
            Proto = IIf(config.read(clsConfig.TipoConfig.usuario, "disablessl") = "1", "http", "https")
        Catch ex As Exception
        End Try
        If Proto = "" Then Proto = "https"

        config = Nothing
        Try
            If host.Trim = "" Then
                sms.URL = Proto & "://www.smsplatform.example/AP/Message.servlet.Servlet"
            Else
                sms.URL = host.Trim & "/AP/Message.servlet.Servlet"
            End If
        Catch
            sms.URL = Proto & "://www.smsplatform.example/AP/Message.servlet.Servlet"
        End Try

        sms.SendParam = "xml="
        sms.EnviarTodo = True
        sms.App = Application.ProductName & " v" & Application.ProductVersion.Split(".")(0) & "." & Application.ProductVersion.Split(".")(1) & "." & Application.ProductVersion.Split(".")(2)
    End Sub

    ''' <summary>
    ''' Same setup as the constructor above, plus the client code sent as CodId.
    ''' </summary>
    Sub New(ByVal user As String, ByVal pass As String, ByVal CodCli As Long, ByVal host As String, Optional ByVal idcuenta As Long = 0)
        addEventoDLL()

        sms.Usuario = user
        sms.Clave = pass
        sms.CodId = CodCli
        Dim config As New clsConfig
        Dim Proto As String = "https"
        Try
            Proto = IIf(config.read(clsConfig.TipoConfig.usuario, "disablessl") = "1", "http", "https")
        Catch ex As Exception
        End Try
        If Proto = "" Then Proto = "https"

        config = Nothing
        Try
            If host.Trim = "" Then
                sms.URL = Proto & "://www.smsplatform.example/AP/Message.servlet.Servlet"
            Else
                sms.URL = host.Trim & "/AP/Message.servlet.Servlet"
            End If
        Catch
            sms.URL = Proto & "://www.smsplatform.example/AP/Message.servlet.Servlet"
        End Try
        sms.SendParam = "xml="
        sms.EnviarTodo = True
        sms.App = Application.ProductName & " v" & Application.ProductVersion.Split(".")(0) & "." & Application.ProductVersion.Split(".")(1) & "." & Application.ProductVersion.Split(".")(2)
    End Sub

    ''' <summary>
    ''' Builds the client from an account row: idCuenta enables the balance event in Send, the
    ''' stored password is decrypted with clsCrypt's Rijndael provider, and a Codcli that is missing
    ''' or cannot be converted is ignored.
    ''' </summary>
    Sub New(ByVal cuenta As Cuenta, Optional ByVal getRemitente As Boolean = False, Optional ByVal remitente As String = "")
        addEventoDLL()

        _idCuenta = cuenta.DR("idCuenta")
        sms.Usuario = cuenta.DR("usuario")
        Dim cript As New clsCrypt(clsCrypt.Providers.Rijndael)
        sms.Clave = cript.Decrypt(cuenta.DR("clave"), "ENCRYPTION_KEY_PLACEHOLDER")
        Try
            sms.CodId = cuenta.DR("Codcli")
        Catch ex As Exception
        End Try
        Dim config As New clsConfig
        Dim Proto As String = "https"
        Try
            Proto = IIf(config.read(clsConfig.TipoConfig.usuario, "disablessl") = "1", "http", "https")
        Catch ex As Exception
        End Try
        If Proto = "" Then Proto = "https"

        config = Nothing
        cript = Nothing
        Try
            ' A DBNull Host cannot be converted to a string for Trim, so it lands in the Catch and
            ' gets the default endpoint, just as a blank host does.
            If Trim(cuenta.DR("Host")) = "" Then
                sms.URL = Proto & "://www.smsplatform.example/AP/Message.servlet.Servlet"
            Else
                sms.URL = Trim(cuenta.DR("Host")) & "/AP/Message.servlet.Servlet"
            End If
        Catch
            sms.URL = Proto & "://www.smsplatform.example/AP/Message.servlet.Servlet"
        End Try

        sms.SendParam = "xml="
        sms.EnviarTodo = True
        ' When getRemitente is True, the remitente argument wins over the account's stored sender,
        ' even if it is empty.
        If getRemitente Then
            sms.Remitente = remitente
        Else
            sms.Remitente = cuenta.Remitente
        End If

        sms.App = Application.ProductName & " v" & Application.ProductVersion.Split(".")(0) & "." & Application.ProductVersion.Split(".")(1) & "." & Application.ProductVersion.Split(".")(2)
    End Sub

    ''' <summary>
    ''' Uploads every contact of lista to the web list nombre through whatever URL the client
    ''' currently holds. Contacts are numbered from 1 in iteration order, and vaciarlista maps to
    ''' Nborrar "1". Returns True only when the reply's authentication result is "1".
    ''' </summary>
    Public Function PublicarLista(ByVal lista As Lista, ByVal nombre As String, ByVal vaciarlista As Boolean) As Boolean
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Publicando lista " & lista.DR("nombre") & " a Lista WEB " & nombre & IIf(vaciarlista, " Opciones: Vaciar", "") & " - cuenta: " & sms.Usuario)
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Publicando lista " & lista.DR("nombre") & " a Lista WEB " & nombre & " - cuenta: " & sms.Usuario)

        sms.SendParam = "xml="
        sms.EnviarTodo = True
        ' The sender stays blank on the client afterwards, so a later Send on this object sends
        ' with no Remitente.
        sms.Remitente = ""
        sms.App = Application.ProductName & " v" & Application.ProductVersion.Split(".")(0) & "." & Application.ProductVersion.Split(".")(1) & "." & Application.ProductVersion.Split(".")(2)
        sms.Ltag = nombre
        sms.Lpass = ""    '--> password de la lista (opcional)
        sms.Lborrar = "0" '--> borrar si estuviese (opcional). 0:no, 1:si (defecto: 0)
        sms.Nborrar = IIf(vaciarlista, "1", "0")
        sms.Lresp = "1"   '--> respuesta automatica. 0:no, 1:si (defecto: 0)
        sms.Lpri = "D"    '--> privado o publico. P:privado, D:publico (defecto: P)
        sms.Lacc = "U"    '--> modo de funcionamiento. U:usuario, C:crm, UC:usuario y crm (defecto: U)

        Dim num As Long = 1
        For Each unContacto As Contacto In lista.Contactos
            ' Only comentario is checked for DBNull; movil and nombre go to the client unchecked.
            sms.XMLListas.AddContacto(num, unContacto.DR("movil"), unContacto.DR("nombre"), IIf(unContacto.DR("comentario") Is DBNull.Value, "", unContacto.DR("comentario")), "", dcXMLSendNet.XMLLista.TipoSexo.NULO, "", "", "", "")
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "  Nuevo contacto en lista: " & unContacto.DR("nombre") & " - " & unContacto.DR("movil"))
            num += 1
        Next
        num -= 1

        sms.SendXMLLista("", "", False)
        ' Refreshed before the result check, so it also holds the reply of a failed request.
        _ResultadoLista = sms.ResultadoLista
        If sms.RXAutentificacion.Resultado = "1" Then
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Ok Publicada lista " & lista.DR("nombre") & " a Lista WEB " & nombre & " - cuenta: " & sms.Usuario)
            Return True
        Else
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Fallo Publicando lista " & lista.DR("nombre") & " a Lista WEB " & nombre & " - cuenta: " & sms.Usuario)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Uploads contacts with the extended field set to the fixed https dmapi servlet, ignoring
    ''' disablessl; that URL replaces sms.URL for every later call on this object. TipoExportacion,
    ''' listanueva and listaexistente are passed to the client as given, and the result follows the
    ''' same "1" rule as PublicarLista.
    ''' </summary>
    Public Function PublicarContactos(ByVal TipoExportacion As Integer, ByVal contactos As Contactos, ByVal listanueva As String, ByVal listaexistente As String) As Boolean
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Publicando " & contactos.Count & " Contactos a la WEB" & " - cuenta: " & sms.Usuario)
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Publicando " & contactos.Count & " Contactos a la WEB" & " - cuenta: " & sms.Usuario)

        sms.URL = "https://www.smsplatform.example/AP/dmapi.servlet.Servlet"
        sms.SendParam = "xml="
        sms.EnviarTodo = True
        sms.Remitente = ""
        sms.App = Application.ProductName & " v" & Application.ProductVersion.Split(".")(0) & "." & Application.ProductVersion.Split(".")(1) & "." & Application.ProductVersion.Split(".")(2)
        sms.Ltag = ""
        sms.Lpass = ""    '--> password de la lista (opcional)
        sms.Lborrar = "0" '--> borrar si estuviese (opcional). 0:no, 1:si (defecto: 0)
        sms.Nborrar = "0"
        sms.Lresp = "1"   '--> respuesta automatica. 0:no, 1:si (defecto: 0)
        sms.Lpri = "D"    '--> privado o publico. P:privado, D:publico (defecto: P)
        sms.Lacc = "UC"  '--> modo de funcionamiento. U:usuario, C:crm, UC:usuario y crm (defecto: U)

        sms.ListaExistente = listaexistente
        sms.ListaNueva = listanueva
        Dim num As Long = 1
        Dim sexo As dcXMLSendNet.XMLLista.TipoSexo
        ' Sex comes from the first letter, ignoring case: "Hombre" or "h" gives HOMBRE, "Mujer"
        ' gives MUJER, and DBNull or anything else gives NULO.
        For Each unContacto As Contacto In contactos
            If unContacto.DR("sexo") Is DBNull.Value Then
                sexo = dcXMLSendNet.XMLLista.TipoSexo.NULO
            ElseIf CStr(unContacto.DR("sexo")).ToLower.StartsWith("h") Then
                sexo = dcXMLSendNet.XMLLista.TipoSexo.HOMBRE
            ElseIf CStr(unContacto.DR("sexo")).ToLower.StartsWith("m") Then
                sexo = dcXMLSendNet.XMLLista.TipoSexo.MUJER
            Else
                sexo = dcXMLSendNet.XMLLista.TipoSexo.NULO
            End If
            ' Every optional column that is DBNull is sent as an empty string; movil and nombre
            ' are passed unchecked.
            sms.XMLListasV2.AddContactoV2(num, _
                                          unContacto.DR("movil"), _
                                          unContacto.DR("nombre"), _
                                          IIf(unContacto.DR("apellidos") Is DBNull.Value, "", unContacto.DR("apellidos")), _
                                          IIf(unContacto.DR("Alias") Is DBNull.Value, "", unContacto.DR("Alias")), _
                                          sexo, _
                                          IIf(unContacto.DR("Email") Is DBNull.Value, "", unContacto.DR("Email")), _
                                          IIf(unContacto.DR("Localizacion") Is DBNull.Value, "", unContacto.DR("Localizacion")), _
                                          IIf(unContacto.DR("Etiquetas") Is DBNull.Value, "", unContacto.DR("Etiquetas")), _
                                          IIf(unContacto.DR("Comentario") Is DBNull.Value, "", unContacto.DR("Comentario")), _
                                          IIf(unContacto.DR("cp") Is DBNull.Value, "", unContacto.DR("cp")), _
                                          IIf(unContacto.DR("empresa") Is DBNull.Value, "", unContacto.DR("empresa")), _
                                          IIf(unContacto.DR("operador") Is DBNull.Value, "", unContacto.DR("operador")), _
                                          IIf(unContacto.DR("fechanacimiento") Is DBNull.Value, "", unContacto.DR("fechanacimiento")))
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "  Nuevo contacto en lista: " & unContacto.DR("nombre") & " - " & unContacto.DR("movil"))
            num += 1
        Next
        num -= 1
        ' Set just before sending so it applies to this request; it stays set on the client
        ' afterwards.
        sms.TipoExportacion = TipoExportacion
        sms.SendXMLListaV2("", "", False)
        _ResultadoLista = sms.ResultadoLista
        If sms.RXAutentificacion.Resultado = "1" Then
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Ok Publicado " & contactos.Count & " Contactos a la Web" & " - cuenta: " & sms.Usuario)
            Return True
        Else
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Fallo Publicando Contactos a la WEB" & " - cuenta: " & sms.Usuario)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Like PublicarContactos, but it keeps the current URL, does not set list names or
    ''' TipoExportacion (values an earlier call left on the client remain), and queues each contact
    ''' with ten fields through XMLListas before sending with SendXMLListaV2.
    ''' </summary>
    Public Function PublicarContactosV2(ByVal contactos As Contactos) As Boolean
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Publicando " & contactos.Count & " Contactos a la WEB" & " - cuenta: " & sms.Usuario)
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Publicando " & contactos.Count & " Contactos a la WEB" & " - cuenta: " & sms.Usuario)

        sms.SendParam = "xml="
        sms.EnviarTodo = True
        sms.Remitente = ""
        sms.App = Application.ProductName & " v" & Application.ProductVersion.Split(".")(0) & "." & Application.ProductVersion.Split(".")(1) & "." & Application.ProductVersion.Split(".")(2)
        sms.Ltag = ""
        sms.Lpass = ""    '--> password de la lista (opcional)
        sms.Lborrar = "0" '--> borrar si estuviese (opcional). 0:no, 1:si (defecto: 0)
        sms.Nborrar = "0"
        sms.Lresp = "1"   '--> respuesta automatica. 0:no, 1:si (defecto: 0)
        sms.Lpri = "D"    '--> privado o publico. P:privado, D:publico (defecto: P)
        sms.Lacc = "UC"  '--> modo de funcionamiento. U:usuario, C:crm, UC:usuario y crm (defecto: U)

        Dim num As Long = 1
        Dim sexo As dcXMLSendNet.XMLLista.TipoSexo
        For Each unContacto As Contacto In contactos
            If unContacto.DR("sexo") Is DBNull.Value Then
                sexo = dcXMLSendNet.XMLLista.TipoSexo.NULO
            ElseIf CStr(unContacto.DR("sexo")).ToLower.StartsWith("h") Then
                sexo = dcXMLSendNet.XMLLista.TipoSexo.HOMBRE
            ElseIf CStr(unContacto.DR("sexo")).ToLower.StartsWith("m") Then
                sexo = dcXMLSendNet.XMLLista.TipoSexo.MUJER
            Else
                sexo = dcXMLSendNet.XMLLista.TipoSexo.NULO
            End If
            ' Same DBNull rule: apellidos, Alias, Email, Localizacion, Etiquetas and Comentario
            ' become empty strings, while movil and nombre are not checked.
            sms.XMLListas.AddContacto(num, _
                                      unContacto.DR("movil"), _
                                      unContacto.DR("nombre"), _
                                      IIf(unContacto.DR("apellidos") Is DBNull.Value, "", unContacto.DR("apellidos")), _
                                      IIf(unContacto.DR("Alias") Is DBNull.Value, "", unContacto.DR("Alias")), _
                                      sexo, _
                                      IIf(unContacto.DR("Email") Is DBNull.Value, "", unContacto.DR("Email")), _
                                      IIf(unContacto.DR("Localizacion") Is DBNull.Value, "", unContacto.DR("Localizacion")), _
                                      IIf(unContacto.DR("Etiquetas") Is DBNull.Value, "", unContacto.DR("Etiquetas")), _
                                      IIf(unContacto.DR("Comentario") Is DBNull.Value, "", unContacto.DR("Comentario")) _
                                      )

            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "  Nuevo contacto en lista: " & unContacto.DR("nombre") & " - " & unContacto.DR("movil"))
            num += 1
        Next
        num -= 1

        sms.SendXMLListaV2("", "", False)
        _ResultadoLista = sms.ResultadoLista
        If sms.RXAutentificacion.Resultado = "1" Then
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Ok Publicado " & contactos.Count & " Contactos a la Web" & " - cuenta: " & sms.Usuario)
            Return True
        Else
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Fallo Publicando Contactos a la WEB" & " - cuenta: " & sms.Usuario)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Requests the account's web lists from the dmapi servlet, using http only when disablessl is
    ''' "1", and leaves that URL on the client for later calls. The Hashtable from SendXMLGetListas
    ''' is returned in both branches, and ResultadoLista is refreshed either way.
    ''' </summary>
    Public Function ObtenerListasWeb() As Hashtable
        Dim config As New clsConfig
        Dim Proto As String = "https"
        Try
            Proto = IIf(config.read(clsConfig.TipoConfig.usuario, "disablessl") = "1", "http", "https")
        Catch ex As Exception
        End Try
        If Proto = "" Then Proto = "https"
        config = Nothing

        sms.URL = Proto & "://www.smsplatform.example/AP/dmapi.servlet.Servlet"
        sms.SendParam = "xml="
        sms.EnviarTodo = True
        sms.Remitente = ""
        sms.App = Application.ProductName & " v" & Application.ProductVersion.Split(".")(0) & "." & Application.ProductVersion.Split(".")(1) & "." & Application.ProductVersion.Split(".")(2)
        sms.Ltag = ""
        sms.Lpass = ""    '--> password de la lista (opcional)
        sms.Lborrar = "0" '--> borrar si estuviese (opcional). 0:no, 1:si (defecto: 0)
        sms.Nborrar = "0"
        sms.Lresp = "1"   '--> respuesta automatica. 0:no, 1:si (defecto: 0)
        sms.Lpri = "D"    '--> privado o publico. P:privado, D:publico (defecto: P)
        sms.Lacc = "UC"  '--> modo de funcionamiento. U:usuario, C:crm, UC:usuario y crm (defecto: U)

        Dim resultadoHashtable As Hashtable = sms.SendXMLGetListas("", "", False)
        _ResultadoLista = sms.ResultadoLista
        If sms.RXAutentificacion.Resultado = "1" Then
            Return resultadoHashtable
        End If
        Return resultadoHashtable
    End Function

    ''' <summary>
    ''' Sends mensajes in batches and returns the balance reported by the last reply. The batch size
    ''' comes from the user setting "lotes": empty, non-numeric or negative gives 25, and anything
    ''' above 500 is capped at 500. The run stops early when Send fails, when the reported balance
    ''' is 0 or when the stop flag is set.
    ''' </summary>
    Public Function SendByLote(ByVal mensajes As SMS_Mensajes, Optional ByVal idEnvioEXT As String = "") As Long
        Dim lote As Integer = 0
        Dim lotes As Integer
        Dim config As New clsConfig
        If config.read(clsConfig.TipoConfig.usuario, "lotes") = "" Then
            lotes = 25
        Else
            If Not IsNumeric(config.read(clsConfig.TipoConfig.usuario, "lotes")) Then
                lotes = 25
            Else
                lotes = config.read(clsConfig.TipoConfig.usuario, "lotes")
            End If
        End If
        If lotes < 0 Then lotes = 25
        If lotes > 500 Then lotes = 500

        Dim mens As SMS_Mensaje
        Dim mens_Mensajes As New SMS_Mensajes
        For Each mens In mensajes
            If _stop Then Exit For
            lote += 1
            ' With lotes = 25 and 60 messages, messages 1–25 are queued; the 26th sends them and
            ' starts a new batch with itself, the 51st sends 26–50, and the last 10 go out after
            ' the loop.
            If lote > lotes Then
                If Not Send(mens_Mensajes, idEnvioEXT) Then
                    ' A failed batch ends the run at once; the later messages are never queued,
                    ' and their outbox rows are not touched.
                    Return sms.RXAutentificacion.Saldo
                Else
                    If sms.RXAutentificacion.Saldo = 0 Then
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Saldo de la cuenta " & sms.Usuario & " a cero.")
                        Return sms.RXAutentificacion.Saldo
                    End If
                End If
                lote = 1
                mens_Mensajes = New SMS_Mensajes
                ' The one-second pause falls after a batch is sent and before the next message is
                ' queued.
                Threading.Thread.Sleep(1000)
            End If
            ' Send splits keys on "b" and reads the part number after it, e.g. key "1045" becomes
            ' "1045b1", part 1 of outbox id 1045.
            mens.key = mens.key & "b1"
            mens_Mensajes.Add(mens)
        Next

        ' Sends the remainder, including a message queued just before the stop flag ended the
        ' loop; the balance is returned whatever this call's result.
        If mens_Mensajes.Count > 0 Then
            Send(mens_Mensajes, idEnvioEXT)
        End If
        Return sms.RXAutentificacion.Saldo
    End Function

    ''' <summary>
    ''' Sends one batch in a single request and reconciles the outbox with the reply. Returns False
    ''' only when the whole request is rejected. Otherwise it returns True even if single messages
    ''' failed, after moving each accepted message to the sent table and handling each rejected one.
    ''' Every key must look like "&lt;outbox id&gt;b&lt;part&gt;", or the Split calls throw.
    ''' </summary>
    Public Function Send(ByVal mensajes As SMS_Mensajes, Optional ByVal idEnvioEXT As String = "") As Boolean

        ' These carry account, type, date, contact and sender over from the last outbox row that
        ' had an idCuenta, for later accepted results whose row has none.
        Dim FechaEntradaBandejaSalida As Date
        Dim IdCuentaUltimoMensaje As Long
        Dim idtipomensaje As Integer
        Dim NombreContacto As String
        Dim remitente As String
        ' Holds the outbox row of the last accepted part-1 result. Failed later parts (part > 1)
        ' copy its account, type, contact, date and sender into a new outbox row. It stays Nothing
        ' until such a result is seen, so such a failure before any success is only logged as lost.
        Dim msg_error As DataRow
        Dim permitir As Boolean = True

        ' A fresh collection per call keeps entries from earlier requests, including
        ' VersionTelapp's probe, out of this request; the per-message results are read back from
        ' this same collection below.
        sms.XMLMensajes = Nothing
        sms.XMLMensajes = New dcXMLSendNet.XMLMensajes

        sms.idEnvioExt = idEnvioEXT
        If _AcuseRecibo Then
            sms.MailAcuseRecibo = _EmailAcuseRecibo
        Else
            sms.MailAcuseRecibo = ""
        End If
        Dim mensaje As New SMS_Mensaje
        For Each mensaje In mensajes
            Select Case mensaje.Tipo
                ' SMS and Flash keep their concatenation flag; every message uses the client's
                ' current Remitente, not a sender of its own.
                Case TipoMensaje.SMS, TipoMensaje.Flash
                    sms.XMLMensajes.Add(mensaje.key, mensaje.destino, mensaje.mensaje, sms.Remitente, mensaje.Concat)
                Case TipoMensaje.Voz
                    sms.XMLMensajes.Add(mensaje.key, mensaje.destino, mensaje.mensaje, sms.Remitente, "")
                Case Else
                    ' Other types are built as multimedia. mensaje needs at least three
                    ' "|"-separated fields: field 0 goes into the link path, field 1 is a file
                    ' path whose last "\" or "/" segment is the file name, and field 2 is appended
                    ' text. The entry starts with the destination and ten random digits from 0 to
                    ' 8.
                    Dim mm As String = mensaje.destino & ","
                    Randomize()
                    For i As Integer = 1 To 10
                        mm &= Int(9 * Rnd())
                    Next

                    'buscamos que archivo es el que hay que enviar
                    Dim contenido_mensaje_temporal() As String = mensaje.mensaje.Split("|")(1).Split("\"c, "/"c)
                    Dim nombre_archivo As String = contenido_mensaje_temporal(contenido_mensaje_temporal.Length - 1)
                    If nombre_archivo.Length > 14 Then
                        Dim extension As String = nombre_archivo.Split(".")(nombre_archivo.Split(".").Length - 1)
                        nombre_archivo = Mid(nombre_archivo, 1, 13 - Len(extension))
                        nombre_archivo = nombre_archivo & "." & extension
                    End If

                    'optimizamos la ruta del envio
                    mm = mm & ":wp:http://mm.smsplatform.example/d/" & mensaje.mensaje.Split("|")(0) & "/" & encodemovil(mensaje.destino) & "/" & contenido_mensaje_temporal(contenido_mensaje_temporal.Length - 1)
                    mm = mm & ":wp:" & mensaje.mensaje.Split("|")(2)

                    sms.XMLMensajes.Add(mensaje.key, mensaje.destino, mm, sms.Remitente, "")
            End Select
        Next

        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Conectando con cuenta " & sms.Usuario & " ...")

        ' The per-message results come back in sms.XMLMensajes, and the overall outcome in
        ' RXAutentificacion and Resultado.
        sms.SendXML("", "", False)

        If sms.RXAutentificacion.Resultado = "1" Then
            _lastsaldo = sms.RXAutentificacion.Saldo
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Conexión establecida con cuenta " & sms.Usuario)
            ' The event text is "idCuenta|saldo|saldoControl", e.g. "7|120|100".
            If _idCuenta > 0 Then
                Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.SaldoReportado, _idCuenta & "|" & sms.RXAutentificacion.Saldo & "|" & sms.RXAutentificacion.SaldoControl)
            End If
        Else
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Error conexión a plataforma: cuenta " & sms.Usuario & " (" & sms.RXAutentificacion.Comentario & ")")
            With sms.Resultado
                ' Credential and server errors leave every message in the outbox with reintentos
                ' raised by one; a DBNull counter makes += throw, so it is set to 1 instead. Other
                ' events leave the rows untouched.
                If .Evento = dcXMLSendNet.XMLSendClass.TipoEvento.ErrorCredenciales Then
                    Dim IdMensaje As Long
                    Dim subIdMensaje As Integer
                    For Each mensaje In mensajes
                        IdMensaje = mensaje.key.Split("b")(0)
                        subIdMensaje = mensaje.key.Split("b")(1)
                        Dim msg1 As New BandejaSalida.MensajeBandejaSalida(IdMensaje, BBDDEnvio)
                        Try
                            msg1.DR("reintentos") += 1
                        Catch ex As Exception
                            msg1.DR("reintentos") = 1
                        End Try
                        msg1.update()
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Warning, "Mensaje Multimedia marcado para no envio -> " & mensaje.destino & " Error 500 en el envío pero saldo actualizado.")
                    Next
                ' Same retry increment for a server error, with a different log text.
                ElseIf .Evento = dcXMLSendNet.XMLSendClass.TipoEvento.ErrorServidor Then
                    Dim IdMensaje As Long
                    Dim subIdMensaje As Integer
                    For Each mensaje In mensajes
                        IdMensaje = mensaje.key.Split("b")(0)
                        subIdMensaje = mensaje.key.Split("b")(1)
                        Dim msg1 As New BandejaSalida.MensajeBandejaSalida(IdMensaje, BBDDEnvio)
                        Try
                            msg1.DR("reintentos") += 1
                        Catch ex As Exception
                            msg1.DR("reintentos") = 1
                        End Try
                        msg1.update()
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Warning, "Mensaje  marcado para no envio -> " & mensaje.destino & " Error Trama XML en el envío pero saldo actualizado.")
                    Next
                End If

            End With
            ' Returning False makes SendByLote stop and return the current balance.
            Return False
        End If

        NombreContacto = ""
        remitente = ""
        ' Reset so that IdFinal reflects only this call's accepted messages.
        _ControlEnvio.IdFinal = 0

        Dim result As dcXMLSendNet.XMLMensaje
        ' Keeps the largest outbox id among accepted results, e.g. accepted "12b1" and "15b1" with
        ' a rejected "20b1" give 15; it is saved to the CONTROLENVIO user setting only when above
        ' 0.
        For Each result In sms.XMLMensajes
            If result.Resultado Then
                Dim idMen As Long = result.Key.Split("b")(0)
                If _ControlEnvio.IdFinal < idMen Then _ControlEnvio.IdFinal = idMen
            End If
        Next

        Dim config As New clsConfig
        If _ControlEnvio.IdFinal > 0 Then config.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", _ControlEnvio.IdFinal)

        config = Nothing
        Dim clave As Long
        Dim subClave As Integer
        Dim permitirborrar As Boolean
        ' Results are handled in collection order; the carried-over variables and msg_error depend
        ' on that order.
        For Each result In sms.XMLMensajes
            clave = result.Key.Split("b")(0)
            subClave = result.Key.Split("b")(1)
            permitirborrar = False

            If result.Resultado Then
                Try
                    ' An overflow is swallowed, and the count keeps its value.
                    _NumeroMensajesEnviados += 1
                Catch ex As Exception
                End Try

                Dim msg1 As New BandejaSalida.MensajeBandejaSalida(clave, BBDDEnvio)
                If subClave = 1 Then
                    'solo una vez guardamos el dr, almacenará en medio de la ráfaga el último mensaje.
                    msg_error = msg1.DR
                    result.Resultado = True
                End If

                ' Created with id 0 and filled field by field before update stores it below.
                Dim msg_enviado As New BandejaEnviados.MensajeEnviados(0, BBDDEnvio)
                Dim mensaje_enviado = ""
                ' A DBNull type keeps the value from the previous result (0 before any), and that
                ' value then picks the text format below.
                If msg1.DR("idtipomensaje") IsNot DBNull.Value Then
                    idtipomensaje = msg1.DR("idtipomensaje")
                End If
                Select Case idtipomensaje
                    Case 1
                        mensaje_enviado = result.Mensaje
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Mensaje enviado -> " & result.Destino & " " & mensaje_enviado)
                    Case 6
                        mensaje_enviado = result.Mensaje
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Mensaje enviado -> " & result.Destino & " " & mensaje_enviado)
                    Case Else
                        Try
                            mensaje_enviado = Split(result.Mensaje, ":wp:")(1)
                            mensaje_enviado = Split(mensaje_enviado, "/")(Split(mensaje_enviado, "/").Length - 1)
                            mensaje_enviado = Split(result.Mensaje, ":wp:")(2) & " " & mensaje_enviado
                        Catch ex As Exception
                        End Try
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Mensaje Multimedia enviado -> " & result.Destino & " " & mensaje_enviado)

                End Select

                msg_enviado.DR("fechaEnvio") = Now

                ' A row without idCuenta takes the values remembered from the last row that had
                ' one; before any such row these are 0, the default Date and empty strings.
                If msg1.DR("idCuenta") Is DBNull.Value Then
                    msg_enviado.DR("idCuenta") = IdCuentaUltimoMensaje
                    msg_enviado.DR("idtipomensaje") = idtipomensaje
                    msg_enviado.DR("FechaEntradaBandejaSalida") = FechaEntradaBandejaSalida
                    msg_enviado.DR("NombreContacto") = NombreContacto
                    msg_enviado.DR("remitente") = remitente
                Else
                    ' Otherwise the row's own values are copied and also remembered for later rows
                    ' that lack idCuenta.
                    msg_enviado.DR("idTipoMensaje") = msg1.DR("idtipomensaje")
                    msg_enviado.DR("idCuenta") = msg1.DR("idCuenta")
                    msg_enviado.DR("NombreContacto") = msg1.DR("NombreContacto")
                    msg_enviado.DR("FechaEntradaBandejaSalida") = msg1.DR("Fecha")
                    msg_enviado.DR("Remitente") = msg1.DR("remitente")
                    IdCuentaUltimoMensaje = msg1.DR("idCuenta")

                    idtipomensaje = msg1.DR("idtipomensaje")
                    FechaEntradaBandejaSalida = msg1.DR("Fecha")
                    If Not msg1.DR("NombreContacto") Is DBNull.Value Then
                        NombreContacto = msg1.DR("NombreContacto")
                    End If

                    remitente = msg1.DR("remitente")

                End If



                msg_enviado.DR("Destinatario") = result.Destino
                msg_enviado.DR("mensaje") = mensaje_enviado
                msg_enviado.DR("crem") = sms.Usuario

                ' The sent row is written before the outbox row is deleted, so a failure in
                ' between leaves the message in both tables rather than in neither. Either error
                ' sets Stopping, so SendByLote queues no new messages.
                Dim resDB As MessageDB = msg_enviado.update
                If resDB.HayError Then 'aceptamos la pérdida de un mensaje en envios
                    Stopping = True
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Mensaje enviado/no enviado a mensajes enviados cuenta (" & sms.Usuario & IIf(sms.Remitente = "", "", "-" & sms.Remitente) & ") -> " & result.Destino & " (" & result.Comentario & ") " & mensaje_enviado & " ERROR: " & resDB.mensaje)
                End If
                msg_enviado = Nothing

                msg1 = New BandejaSalida.MensajeBandejaSalida(clave, BBDDEnvio)
                Dim resdb2 As MessageDB = msg1.delete
                If resdb2.HayError Then 'aceptamos la pérdida de un mensaje en la bandeja
                    Stopping = True
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Mensaje enviado/no eliminado de Bandeja Salida cuenta (" & sms.Usuario & IIf(sms.Remitente = "", "", "-" & sms.Remitente) & ") -> " & result.Destino & " (" & result.Comentario & ") " & mensaje_enviado & " ERROR: " & resdb2.mensaje)
                End If

                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Mensaje enviado desde cuenta (" & sms.Usuario & IIf(sms.Remitente = "", "", "-" & sms.Remitente) & ") -> " & result.Destino & " (" & result.Comentario & " - " & result.Concat & ") " & mensaje_enviado)
            Else
                If subClave = 1 Then 'Reintentar el primer mensaje, salvo quelo hayan cancelado previamente

                    ' Insufficient balance is recognised only by this exact comment text; any
                    ' other text takes the retry path, keyed by the request-wide event.
                    If result.Comentario <> "Mensaje No Enviado. Saldo insuficiente" Then
                        ' The event belongs to the whole request, not to this message: only
                        ' ErrorServidor raises the row's reintentos, the other listed events only
                        ' log, and unlisted events do nothing. In every case the outbox row is
                        ' kept.
                        Select Case sms.Resultado.Evento
                            Case dcXMLSendNet.XMLSendClass.TipoEvento.ErrorServidor
                                'Reintentamos hasta un limite de intentos
                                Dim msg1 As New BandejaSalida.MensajeBandejaSalida(clave, BBDDEnvio)
                                Try
                                    msg1.DR("reintentos") += 1
                                Catch ex As Exception
                                    msg1.DR("reintentos") = 1
                                End Try
                                msg1.update()
                                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "Mensaje no enviado -> " & result.Destino & " (" & result.Comentario & ") " & result.Mensaje)
                            Case dcXMLSendNet.XMLSendClass.TipoEvento.ErrorSolicitud
                                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Mensaje no enviado -> " & result.Destino & " (" & result.Comentario & ") " & result.Mensaje & ". Error en la conexión")
                            Case dcXMLSendNet.XMLSendClass.TipoEvento.ErrorBloqueante
                                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Mensaje no enviado -> " & result.Destino & " (" & result.Comentario & ") " & result.Mensaje & ". Error en la conexión")
                            Case dcXMLSendNet.XMLSendClass.TipoEvento.ErrorMensaje
                                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Mensaje no enviado -> " & result.Destino & " (" & result.Comentario & ") " & result.Mensaje)
                        End Select
                    Else
                        'Caso en el que no se reintenta el primer mensaje
                        If msg_error Is Nothing Then
                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Mensaje enviado/no enviado a mensajes enviados cuenta (" & sms.Usuario & IIf(sms.Remitente = "", "", "-" & sms.Remitente) & ") -> " & result.Destino & " (" & result.Comentario & ") " & " ERROR: Mensaje no enviado y perdido - " & result.Destino & " -> " & result.Mensaje)
                        Else
                            ' The message keeps its own outbox row and data; only the sending
                            ' machine is recorded on it.
                            Dim msg1 As New BandejaSalida.MensajeBandejaSalida(clave, BBDDEnvio)

                            ' Machine name followed by the SESSIONNAME variable when it is set,
                            ' cut to 30 characters; an error leaves whatever was built so far.
                            Dim emisor As String = ""
                            Try
                                emisor = System.Environment.MachineName
                                If Not String.IsNullOrEmpty(System.Environment.GetEnvironmentVariable("SESSIONNAME")) Then
                                    emisor += System.Environment.GetEnvironmentVariable("SESSIONNAME")
                                End If

                                If emisor.Length > 30 Then
                                    emisor = Mid(emisor, 1, 30)
                                End If
                            Catch ex As Exception
                            End Try

                            msg1.DR("Emisor") = emisor

                            Dim resdb As MessageDB = msg1.update
                            If resdb.HayError Then
                                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Mensaje enviado/no enviado a mensajes enviados cuenta (" & sms.Usuario & IIf(sms.Remitente = "", "", "-" & sms.Remitente) & ") -> " & result.Destino & " (" & result.Comentario & ") " & " ERROR: Mensaje no enviado y perdido - " & msg1.DR("destinatario") & " -> " & resdb.mensaje)
                            End If
                        End If
                    End If

                Else 'Para los dr que han provocado la detención de creditos
                    ' Every failed result whose part is not 1 ends the run through the stop flag
                    ' below.
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Mensaje no enviado -> " & result.Destino & " (" & result.Comentario & ") " & result.Mensaje)
                    If subClave > 1 Then
                        ' With no accepted part-1 row yet there is no row to copy from, so the
                        ' part is only logged as lost.
                        If msg_error Is Nothing Then
                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Mensaje enviado/no enviado a mensajes enviados cuenta (" & sms.Usuario & IIf(sms.Remitente = "", "", "-" & sms.Remitente) & ") -> " & result.Destino & " (" & result.Comentario & ") " & " ERROR: Mensaje no enviado y perdido - " & result.Destino & " -> " & result.Mensaje)
                        Else
                            Dim msg1 As New BandejaSalida.MensajeBandejaSalida(0, BBDDEnvio)
                            msg1.DR("idtipomensaje") = msg_error("idtipomensaje")
                            msg1.DR("idCuenta") = msg_error("idCuenta")
                            msg1.DR("NombreContacto") = msg_error("NombreContacto")
                            msg1.DR("Fecha") = msg_error("Fecha")
                            msg1.DR("Remitente") = msg_error("remitente")
                            msg1.DR("NombreContacto") = msg_error("NombreContacto")
                            ' The copy carries this part's own text and destination; a failed
                            ' write is logged as a lost message.
                            msg1.DR("mensaje") = result.Mensaje
                            msg1.DR("destinatario") = result.Destino

                            Dim resDB As MessageDB = msg1.update
                            If resDB.HayError Then
                                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Mensaje enviado/no enviado a mensajes enviados cuenta (" & sms.Usuario & IIf(sms.Remitente = "", "", "-" & sms.Remitente) & ") -> " & result.Destino & " (" & result.Comentario & ") " & " ERROR: Mensaje no enviado y perdido - " & msg1.DR("destinatario") & " -> " & resDB.mensaje)
                            End If
                        End If

                    End If
                    ' Set for every failed result whose part is not 1, even when the copy was
                    ' written.
                    _stop = True


                End If

            End If
        Next
        ' True means the request itself went through; per-message failures show only in the
        ' tables, the log and the stop flag.
        Return True
    End Function

    ''' <summary>
    ''' Reflects the last getSaldo or getRemitentes reply; Send does not update it.
    ''' </summary>
    Function Autenticado() As TAuth
        Return _autenticado
    End Function

    ''' <summary>
    ''' Sends a request with whatever sms.XMLMensajes holds and reads the account data from the
    ''' reply. A blocking connection error returns the cached LastSaldo. A failed authentication
    ''' returns Nothing, which is 0 for Long, so callers tell it from a zero balance through
    ''' Autenticado().EstaAutenticado.
    ''' </summary>
    Function getSaldo() As Long
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Obteniendo Saldo de la cuenta - " & sms.Usuario)
        sms.SendXML("", "", False)
        With sms.Resultado
            If .Evento = dcXMLSendNet.XMLSendClass.TipoEvento.ErrorBloqueante Then
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "No es posible conectar con SMS Platform. Revise su conexión a Internet.")
                Return LastSaldo
            End If
        End With

        If sms.RXAutentificacion.Resultado = "1" Then
            ' These cached values back the read-only properties until the next successful reply.
            _autenticado.EstaAutenticado = True
            _autenticado.ACT = sms.RXAutentificacion.ACT
            _lastsaldo = sms.RXAutentificacion.Saldo
            _Movil = sms.RXAutentificacion.Movil
            _EmailNot = sms.RXAutentificacion.EmailNot
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Saldo de la cuenta " & sms.Usuario & ": " & _lastsaldo & " Créditos.")
            _RemitenteEnServidor = sms.RXAutentificacion.RemitenteServer
            _SaldoControl = sms.RXAutentificacion.SaldoControl
            _IdClient = sms.RXAutentificacion.IdClient
            _WithImap = sms.RXAutentificacion.withImap
            Return sms.RXAutentificacion.Saldo
        Else
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewdebug, LOG.clsLogsEvent.eTipoLog._Warning, "Autentificación incorrrecta - Cuenta: " & sms.Usuario & " Descripción: " & sms.RXAutentificacion.Comentario)
            _autenticado.EstaAutenticado = False
            _autenticado.ACT = sms.RXAutentificacion.ACT
            ' An ACT of 2 is reported as 0 on failure, the same mapping getRemitentes applies.
            If _autenticado.ACT = 2 Then _autenticado.ACT = 0
            _autenticado.Mensaje = sms.RXAutentificacion.Comentario
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Asks for the sender list along with the account data; GetListRemitentes and TimeOut stay set
    ''' on the client for later requests. Returns Nothing on a blocking connection error or failed
    ''' authentication, and otherwise the client's Remitentes. It also caches RC, which getSaldo
    ''' does not.
    ''' </summary>
    Function getRemitentes() As dcXMLSendNet.XMLRemitentes
        sms.GetListRemitentes = True
        sms.TimeOut = 15000
        sms.SendXML("", "", False)
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Obteniendo Saldo de la cuenta - " & sms.Usuario)
        With sms.Resultado
            If .Evento = dcXMLSendNet.XMLSendClass.TipoEvento.ErrorBloqueante Then
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "No es posible conectar con SMS Platform. Revise su conexión a Internet.")
                Return Nothing
            End If
        End With
        If sms.RXAutentificacion.Resultado = "1" Then
            _autenticado.ACT = sms.RXAutentificacion.ACT
            _RC = sms.RXAutentificacion.RC
            _autenticado.EstaAutenticado = True
            _lastsaldo = sms.RXAutentificacion.Saldo
            _Movil = sms.RXAutentificacion.Movil
            _EmailNot = sms.RXAutentificacion.EmailNot
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Saldo de la cuenta " & sms.Usuario & ": " & _lastsaldo & " Créditos.")
            _RemitenteEnServidor = sms.RXAutentificacion.RemitenteServer
            _SaldoControl = sms.RXAutentificacion.SaldoControl
            _WithImap = sms.RXAutentificacion.withImap
            _IdClient = sms.RXAutentificacion.IdClient
            Return sms.Remitentes
        Else
            _autenticado.ACT = sms.RXAutentificacion.ACT
            If _autenticado.ACT = 2 Then _autenticado.ACT = 0
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Warning, "Autentificación incorrrecta - Cuenta: " & sms.Usuario & " Descripción: " & sms.RXAutentificacion.Comentario)
            _autenticado.EstaAutenticado = False
            _autenticado.Mensaje = sms.RXAutentificacion.Comentario
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' First prefixes the phone number with its digit count, padded to two digits when under 10.
    ''' Each digit d then becomes t = 10 - d + p, where p is the previous digit, written "0t" when t
    ''' &lt; 10 and "2(t-10)" otherwise; Int(Rnd()) is always 0 because Rnd is below 1. Each pair n
    ''' picks character n+1 of the lookup string, so indices stay within 1–9 and 20–29. A non-digit
    ''' makes CInt throw.
    ''' </summary>
    Public Function encodemovil(ByVal movil As String) As String

        Dim original As String
        Dim nom As Integer
        Dim mov As String
        mov = movil.Length
        If mov.Length = 1 Then mov = "0" & mov

        mov = mov & movil

        Dim movtemp As String
        Dim movcod As String
        Dim transp As String
        Dim actual As String
        Dim anterior As Integer

        anterior = 0
        movtemp = ""
        ' For "612", mov is "03612" and the pairs are 20 (t = 10), 07, 07 (10 - 6 + 3), 25 (t =
        ' 15) and 09, so characters 21, 8, 8, 26 and 10 of the lookup string are returned.
        For i = 0 To mov.Length - 1
            actual = Mid(mov, i + 1, 1)
            transp = 10 - CInt(actual) + anterior
            ' The digit is stored as an Integer by implicit conversion and becomes p for the next
            ' step.
            anterior = actual
            If transp < 10 Then
                transp = Int(Rnd()) & transp
            Else
                transp = (Int(Rnd()) + 2) & (CInt(transp) - 10)
            End If
            movtemp = movtemp & transp
        Next

        original = "AQSWXZCFDERVBHYTGNMJKUILOP1754362890"
        movcod = ""
        For i = 0 To movtemp.Length - 1 Step 2
            nom = Mid(movtemp, i + 1, 2)
            movcod = movcod & Mid(original, nom + 1, 1)
        Next
        Return movcod
    End Function

End Class
