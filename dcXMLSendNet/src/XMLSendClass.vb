' Builds XML request documents for a messaging platform, posts them over HTTP through clsHTTP and
' turns the XML replies into result state on the instance. Each public send (SendXML,
' SendXMLLista, SendXMLListaV2, SendXMLGetListas) follows the same path: subscribe to
' Notify.Eventos, build the request with its Comando* function, optionally Base64-encode it, post
' it with EnviarXML, parse a successful reply with the matching msProcesarespuestas* function,
' then unsubscribe. Callers must fill the credential, list and message properties before calling a
' send. Results come back through Resultado, ResultadoLista, RXAutentificacion, the per-message
' Resultado fields, Remitentes or a returned Hashtable. Message requests and first-format list
' requests authenticate with a timestamp and a dcmd5 digest, while V2 list uploads and list
' queries send Usuario and Clave through StringToHex together with CodId.
#Region " Imports "

Imports dcXMLSendNet.XMLSendClass.ListaSalida
Imports System.Xml
Imports System.Data
Imports System.Diagnostics
#End Region ' Imports

Imports System.IO

''' <summary>
''' Clase para enviar mensajes a la plataforma
''' </summary>
Public Class XMLSendClass


#Region " Declaraciones "

    ''' <summary>
    ''' Values are not in numeric order, and 4 is declared after 5. Each path sets one value. The
    ''' program compares only with the Error* values, so only Ok and those are set now:
    ''' ErrorBloqueante when the HTTP request fails (or an HTTP 500 whose probe does not authenticate),
    ''' ErrorServidor on an HTTP 500 whose probe authenticates or a reply that cannot be read,
    ''' ErrorSolicitud for an empty request, ErrorCredenciales when authentication is refused and
    ''' ErrorMensaje when it is accepted but some message is not. Ok stays for a fully accepted reply.
    ''' </summary>
    Public Enum TipoEvento As Integer
        Ok = 0
        Conexion = 1
        TramaXML = 2
        TramaXML2 = 3
        Conexion500ConSaldo = 5
        DatosEnviados = 4
        ErrorCredenciales = 6
        ErrorServidor = 7
        ErrorSolicitud = 8
        ErrorBloqueante = 9
        ErrorMensaje = 10
    End Enum

    ''' <summary>
    ''' Pairs an outcome code with a short text. The single instance lives in _Salida and is read
    ''' through Resultado. Every assignment in this class sets Mensaje either to an empty string or
    ''' to "Error de conexión.".
    ''' </summary>
    Public Structure MensajeSalida
        Dim Evento As TipoEvento
        Dim Mensaje As String

    End Structure

    ''' <summary>
    ''' Estructura para el control del estado de la carga de contactos
    ''' </summary>
    ''' <remarks>La estructura tiene 3 estados:
    ''' <para>ADD = unidades Añadidas</para>
    ''' <para>UP = unidades Actualizadas</para>
    ''' <para>ERR = Unidades con errores de formato de array vacio</para>
    ''' </remarks>
    Public Structure ListaSalida
        ''' <summary>
        ''' Holds the counters from list replies. The first-format parser fills ADD, UP and ERR.
        ''' Only the V2 parser also fills Ignorados and Total, so after a first-format send those
        ''' two stay 0.
        ''' </summary>
        Dim ADD As Long
        Dim UP As Long
        ''' <summary>
        ''' Besides a count, ERR carries failure codes set by all three list parsers: -1 when
        ''' authentication is refused, -2 when the reply is not valid XML, and -3 for any other
        ''' exception while reading it.
        ''' </summary>
        Dim ERR As Long
        Dim Ignorados As Long
        Dim Total As Long
    End Structure
    ''' <summary>
    ''' Not cleared at the start of a send. SendXML assigns it on every path. The list sends and
    ''' SendXMLGetListas assign it only when the HTTP request fails (inside EnviarXML), so after a
    ''' successful list send Resultado still shows the previous outcome.
    ''' </summary>
    Dim _Salida As MensajeSalida
    Private mvarUsuario As String 'local copy
    Private mvarRemitente As String 'local copy
    Private mvarApp As String 'local copy
    Private mvarClave As String 'local copy
    ''' <summary>
    ''' Sent as Idcli by the V2 authentication block, so it goes out as 0 unless the caller sets
    ''' CodId.
    ''' </summary>
    Private mvarCodId As Long = 0 'local copy
    Private mvarHash As String 'local copy
    ''' <summary>
    ''' Overwritten with the 14-digit Time value each time the first-format authentication block is
    ''' written.
    ''' </summary>
    Private mvarTimeStamp As String 'local copy
    ''' <summary>
    ''' This field and the two list collections below start as Nothing and are created on the first
    ''' read of their property. Because of that, the Count checks in the send functions never meet
    ''' Nothing.
    ''' </summary>
    Private mvarXMLMensajes As XMLMensajes 'local copy
    Private mvarXMLListas As XMLListas 'local copy
    Private mvarXMLListasV2 As XMLListas 'local copy
    Private mvarRXAutentificacion As dcXMLSendNet.clsRXAutentificacion 'local copy
    Private mvarURL As String
    Private mvarAutentificacion As String
    Private mvarEnviarTodo As Boolean
    ''' <summary>
    ''' Assigned from the response argument just before EnviarXML runs. It therefore holds whatever
    ''' the caller passed in response at that moment, not the reply of that send; the reply itself
    ''' comes back through the ByRef response parameter.
    ''' </summary>
    Private mvarRXXML As String
    Private mvarOptions As Object
    Private mvarSendParam As String
    Private mvarLtag As String
    Private mvarLpass As String
    Private mvarLborrar As String
    Private mvarNborrar As String
    Private mvarLresp As String
    Private mvarLpri As String
    Private mvarLacc As String
    Private mvarListaNueva As String
    Private mvarListaExistente As String
    Private mvarTipoExportacion As Integer
    ''' <summary>
    ''' Measured in seconds. EnviarXML multiplies it by 1000, so the default 300 becomes a 300000 ms
    ''' request timeout.
    ''' </summary>
    Private _TimeOut As Integer = 300
    Private mvarGetRemitentes As Boolean = False
    Private _Remitentes As XMLRemitentes
    ''' <summary>
    ''' Copied from the HTTP result on every EnviarXML call, so a later successful send resets it to
    ''' False.
    ''' </summary>
    Private _FalloInternet As Boolean = False
    ''' <summary>
    ''' True only on the throwaway instance that EnviarXML builds for its HTTP 500 probe.
    ''' </summary>
    Private _EsSondeo As Boolean = False
    Private mvarIdEnvioExt As String
    Private _acuserecibo As String = ""
    ''' <summary>
    ''' Overwritten by the list parsers and by SendXMLGetListas, but only when the HTTP request
    ''' succeeds. A failed request leaves the previous counters in place.
    ''' </summary>
    Dim _ResultadoLista As ListaSalida
    ''' <summary>
    ''' Codigo interno de envio externo de la aplicacion
    ''' </summary>
    Public Property idEnvioExt() As String
        Get
            idEnvioExt = mvarIdEnvioExt
        End Get
        Set(ByVal value As String)
            mvarIdEnvioExt = value
        End Set
    End Property

    ''' <summary>
    ''' Valor ID de la lista para realizar cola
    ''' </summary>
    Public Property ListaExistente() As String
        Get
            Return mvarListaExistente
        End Get
        Set(ByVal Value As String)
            mvarListaExistente = Value
        End Set
    End Property


    ''' <summary>
    ''' Nombre de la nueva cola a importar el contacto
    ''' </summary>
    Public Property ListaNueva() As String
        Get
            Return mvarListaNueva
        End Get
        Set(ByVal Value As String)
            mvarListaNueva = Value
        End Set
    End Property


    ''' <summary>
    ''' Tipo de proceso de exportacion de contactos V2
    ''' </summary>
    Public Property TipoExportacion() As Integer
        Get
            Return mvarTipoExportacion
        End Get
        Set(ByVal Value As Integer)
            mvarTipoExportacion = Value
        End Set
    End Property


    ''' <summary>
    ''' Puesto que el acuse necesita parametros directos con HtmlEncode, pasamos la direccion
    ''' de email de forma directa, poniendoselo por endelante al mensaje
    ''' </summary>
    Public Property MailAcuseRecibo() As String
        Get
            Return _acuserecibo
        End Get
        Set(ByVal Value As String)
            ' Trimming turns a value made only of spaces into an empty string, and ComandoEnvioXML
            ' then leaves out the Emailnot element entirely.
            _acuserecibo = Trim(Value)
        End Set
    End Property

    ''' <summary>
    ''' Reflects only the most recent request made by this instance. The HTTP 500 probe runs on a
    ''' separate instance and does not change it.
    ''' </summary>
    Public ReadOnly Property FalloInternet() As Boolean
        Get
            FalloInternet = _FalloInternet
        End Get
    End Property

    ''' <summary>
    ''' Propiedades de control para la carga de contactos
    ''' </summary>
    Public ReadOnly Property ResultadoLista() As ListaSalida
        Get
            ResultadoLista = _ResultadoLista
        End Get

    End Property

    ''' <summary>
    ''' When True, SendXML's authentication block asks for Remilist and a successful reply rebuilds
    ''' Remitentes. List requests never ask for it, because isLista takes the other branch.
    ''' </summary>
    Public Property GetListRemitentes() As Boolean
        Get
            GetListRemitentes = mvarGetRemitentes
        End Get
        Set(ByVal Value As Boolean)
            mvarGetRemitentes = Value
        End Set
    End Property

    ''' <summary>
    ''' MensajeSalida is a structure, so callers receive a copy and changing it does not alter
    ''' _Salida.
    ''' </summary>
    Public ReadOnly Property Resultado() As MensajeSalida
        Get
            Resultado = _Salida
        End Get
    End Property

    ''' <summary>
    ''' Prefixed to the POST body only when it is longer than one character. For example, "xml=" is
    ''' sent in front of the XML, while a single character or an empty value is dropped.
    ''' </summary>
    Public Property SendParam() As String
        Get
            SendParam = mvarSendParam
        End Get
        Set(ByVal sNewValue As String)
            mvarSendParam = sNewValue
        End Set
    End Property

    ''' <summary>
    ''' The value is stored and returned exactly as given; the IsReference checks lead to the same
    ''' assignment in both branches.
    ''' </summary>
    Public Property Options() As Object
        Get
            If IsReference(mvarOptions) Then
                Options = mvarOptions
            Else
                Options = mvarOptions
            End If
        End Get
        Set(ByVal vNewValue As Object)
            If IsReference(vNewValue) And Not TypeOf vNewValue Is String Then
                mvarOptions = vNewValue
            Else
                mvarOptions = vNewValue
            End If
        End Set
    End Property

    Public ReadOnly Property RXXML() As String
        Get
            RXXML = mvarRXXML
        End Get
    End Property

    Public Property EnviarTodo() As Boolean
        Get
            EnviarTodo = mvarEnviarTodo
        End Get
        Set(ByVal sNewValue As Boolean)
            mvarEnviarTodo = sNewValue
        End Set
    End Property

    Public Property Autentificacion() As String
        Get
            Autentificacion = mvarAutentificacion
        End Get
        Set(ByVal sNewValue As String)
            mvarAutentificacion = sNewValue
        End Set
    End Property

    Public Property URL() As String
        Get
            URL = mvarURL
        End Get
        Set(ByVal sNewValue As String)
            mvarURL = sNewValue
        End Set
    End Property

    ''' <summary>
    ''' Created on first read, so the parsers and the HTTP 500 probe can read Resultado without a
    ''' prior assignment. A caller-supplied instance is kept across sends, so its AuTrace keeps
    ''' growing.
    ''' </summary>
    Public Property RXAutentificacion() As clsRXAutentificacion
        Get

            If mvarRXAutentificacion Is Nothing Then
                mvarRXAutentificacion = New clsRXAutentificacion
            End If
            RXAutentificacion = mvarRXAutentificacion
        End Get
        Set(ByVal Value As clsRXAutentificacion)
            mvarRXAutentificacion = Value
        End Set
    End Property

    Public Property XMLMensajes() As XMLMensajes
        Get
            If mvarXMLMensajes Is Nothing Then
                mvarXMLMensajes = New XMLMensajes
            End If
            XMLMensajes = mvarXMLMensajes
        End Get
        Set(ByVal Value As XMLMensajes)
            mvarXMLMensajes = Value
        End Set
    End Property

    ''' <summary>
    ''' Coleccion de Objetos a enviar, contiene la lista de contactos a enviar a la plataforma
    ''' </summary>
    Public Property XMLListas() As XMLListas
        Get
            If mvarXMLListas Is Nothing Then
                mvarXMLListas = New XMLListas
            End If
            XMLListas = mvarXMLListas
        End Get
        Set(ByVal Value As XMLListas)
            mvarXMLListas = Value
        End Set
    End Property

    ''' <summary>
    ''' Colleccion de Contactos a enviar con el formato V2, esta coleccion contiene XMLLista
    ''' </summary>
    Public Property XMLListasV2() As XMLListas
        Get

            If mvarXMLListasV2 Is Nothing Then
                mvarXMLListasV2 = New XMLListas
            End If
            XMLListasV2 = mvarXMLListasV2
        End Get
        Set(ByVal Value As XMLListas)
            mvarXMLListasV2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Set as a side effect of building a first-format request. It holds the time string that went
    ''' into both the Time element and the digest.
    ''' </summary>
    Public Property TimeStamp() As String
        Get
            TimeStamp = mvarTimeStamp
        End Get
        Set(ByVal sNewValue As String)
            mvarTimeStamp = sNewValue
        End Set
    End Property

    Public Property Hash() As String
        Get
            Hash = mvarHash
        End Get
        Set(ByVal sNewValue As String)
            mvarHash = sNewValue
        End Set
    End Property

    Public Property Clave() As String
        Get
            Clave = mvarClave
        End Get
        Set(ByVal sNewValue As String)
            mvarClave = sNewValue
        End Set
    End Property

    Public Property Usuario() As String
        Get
            Usuario = mvarUsuario
        End Get
        Set(ByVal sNewValue As String)
            mvarUsuario = sNewValue
        End Set
    End Property

    ''' <summary>
    ''' Codigo de cliente asignado por la plataforma
    ''' </summary>
    Public Property CodId() As Long
        Get
            CodId = mvarCodId
        End Get
        Set(ByVal sNewValue As Long)
            mvarCodId = sNewValue
        End Set
    End Property

    Public Property Remitente() As String
        Get
            Remitente = mvarRemitente
        End Get
        Set(ByVal sNewValue As String)
            mvarRemitente = sNewValue
        End Set
    End Property

    Public Property App() As String
        Get
            App = mvarApp
        End Get
        Set(ByVal sNewValue As String)
            mvarApp = sNewValue
        End Set
    End Property

#Region " SendXMLLista "

    Public Property Ltag() As String
        Get
            Ltag = mvarLtag
        End Get
        Set(ByVal Value As String)
            mvarLtag = Value
        End Set
    End Property

    Public Property Lpass() As String
        Get
            Lpass = mvarLpass
        End Get
        Set(ByVal Value As String)
            mvarLpass = Value
        End Set
    End Property

    Public Property Lborrar() As String
        Get
            Lborrar = mvarLborrar
        End Get
        Set(ByVal Value As String)
            mvarLborrar = Value
        End Set
    End Property

    Public Property Nborrar() As String
        Get
            Nborrar = mvarNborrar
        End Get
        Set(ByVal Value As String)
            mvarNborrar = Value
        End Set
    End Property

    Public Property Lresp() As String
        Get
            Lresp = mvarLresp
        End Get
        Set(ByVal Value As String)
            mvarLresp = Value
        End Set
    End Property

    Public Property Lpri() As String
        Get
            Lpri = mvarLpri
        End Get
        Set(ByVal Value As String)
            mvarLpri = Value
        End Set
    End Property

    ''' <summary>
    ''' SendXMLLista accepts an empty contact list when this value is exactly "D" or "S"
    ''' (case-sensitive). Any other value needs at least one entry in XMLListas.
    ''' </summary>
    Public Property Lacc() As String
        Get
            Lacc = mvarLacc
        End Get
        Set(ByVal Value As String)
            mvarLacc = Value
        End Set
    End Property

    ''' <summary>
    ''' Measured in seconds; EnviarXML converts it to milliseconds for the request.
    ''' </summary>
    Public Property TimeOut() As Integer
        Get
            TimeOut = _TimeOut
        End Get
        Set(ByVal Value As Integer)
            _TimeOut = Value
        End Set
    End Property

#End Region

#End Region 'DECLARACIONES

    ''' <summary>
    ''' Nothing until a SendXML reply with accepted authentication arrives while GetListRemitentes
    ''' is True. Each such reply replaces the whole collection.
    ''' </summary>
    Public ReadOnly Property Remitentes() As XMLRemitentes
        Get
            Remitentes = _Remitentes
        End Get
    End Property

    ''' <summary>
    ''' Re-raises, to this instance's listeners, the events that arrive from Notify.Eventos while a
    ''' send is in progress.
    ''' </summary>
    Public Event NuevoEvento(ByVal tipo As dcXMLSendNet.clsEventos.tipoEvento, ByVal estado As dcXMLSendNet.clsEventos.tipoEstadoEvento, ByVal mensaje As String, ByVal excepcion As System.Exception)
    ''' <summary>
    ''' Called at the start of every public send and paired with FinalizeEvents before each return.
    ''' As a result, _Evento is attached only while a request is being built, posted and parsed.
    ''' </summary>
    Private Sub InicializeEvents()
        AddHandler Notify.Eventos.ArrivedEvento, New clsEventos.ArrivedEventoEventHandler(AddressOf _Evento)

    End Sub
    Private Sub FinalizeEvents()
        ' RemoveHandler with a fresh delegate still detaches the earlier one, because delegates to
        ' the same method on the same instance compare equal.
        RemoveHandler Notify.Eventos.ArrivedEvento, New clsEventos.ArrivedEventoEventHandler(AddressOf _Evento)

    End Sub
    Private Sub _Evento(ByVal tipo As dcXMLSendNet.clsEventos.tipoEvento, ByVal estado As dcXMLSendNet.clsEventos.tipoEstadoEvento, ByVal mensaje As String, ByVal ex As System.Exception)
        RaiseEvent NuevoEvento(tipo, estado, mensaje, ex)
    End Sub

#Region " ComandoXML "


#Region "SendXML"

#Region "Privadas"

    ''' <summary>
    ''' Writes the first-format Autentificacion element: Usuario, Remitente, App, Time and a digest.
    ''' It then adds either Lista (for list requests) or Remilist (for message requests when
    ''' GetListRemitentes is True).
    ''' </summary>
    Private Function ComandoEnvioXMLAutentificacion(ByRef xml As XmlTextWriter, Optional ByVal isLista As Boolean = False) As Integer

        xml.WriteStartElement("Autentificacion")
        Dim oMd5 As dcmd5

        xml.WriteStartElement("Usuario")
        xml.WriteString(msStringToIA5(mvarUsuario))
        xml.WriteEndElement()
        xml.WriteStartElement("Remitente")
        xml.WriteString(msStringToIA5(mvarRemitente))
        xml.WriteEndElement()
        xml.WriteStartElement("App")
        ' The default is stored back into mvarApp, so App then reads "DLLv2-1-0" and the HTTP 500
        ' probe copies that value.
        If mvarApp = "" Then mvarApp = "DLLv2-1-0"
        xml.WriteString(msStringToIA5(mvarApp))
        xml.WriteEndElement()

        ' The local clock is read once, and the same 14-digit string goes into both Time and the
        ' digest. The two therefore describe the same moment even if the second changes while the
        ' XML is being written.
        Dim aux As String = Format(Now(), "yyyyMMddHHmmss")

        TimeStamp = aux
        xml.WriteStartElement("Time")
        xml.WriteString(aux)
        xml.WriteEndElement()

        oMd5 = New dcmd5
        ' The digested text is user, then time, then key, with no separators. For Usuario "u1" and
        ' Clave "k" it is "u1" followed by the 14 time digits followed by "k"; changing this order
        ' changes the Hash.
        aux = Usuario & aux & Clave
        aux = oMd5.DigestStrToHexStr(aux)
        oMd5 = Nothing

        xml.WriteStartElement("Hash")
        xml.WriteString(aux)
        xml.WriteEndElement()
        ' List requests get Lista=1 and never Remilist, whatever GetListRemitentes says.
        If isLista Then
            xml.WriteStartElement("Lista")
            xml.WriteString("1")
            xml.WriteEndElement()
        Else
            If mvarGetRemitentes Then
                xml.WriteStartElement("Remilist")
                xml.WriteString("1")
                xml.WriteEndElement()
            End If
        End If


        xml.WriteEndElement()
    End Function
    ''' <summary>
    ''' Writes the V2 Autentificacion element used by the V2 list upload and the list query. It
    ''' holds Usuario and Passwd through StringToHex plus Idcli from CodId, with no time or digest.
    ''' The isLista parameter is accepted but not read here.
    ''' </summary>
    Private Function ComandoEnvioXMLAutentificacionV2(ByRef xml As XmlTextWriter, Optional ByVal isLista As Boolean = False) As Integer
        xml.WriteStartElement("Autentificacion")

        xml.WriteStartElement("Usuario")
        xml.WriteString(StringToHex(mvarUsuario))
        xml.WriteEndElement()

        xml.WriteStartElement("Passwd")
        xml.WriteString(StringToHex(mvarClave))
        xml.WriteEndElement()

        xml.WriteStartElement("Idcli")
        ' CodId is a Long handed to WriteString, which relies on implicit conversion to its
        ' decimal text; for example, 0 becomes "0".
        xml.WriteString(mvarCodId)
        xml.WriteEndElement()


        xml.WriteEndElement()


    End Function
    ''' <summary>
    ''' Posts sXml to URL and reports success through its Boolean result. On success, response
    ''' receives the reply body. On failure, response receives a "Fallo el envio" text with the
    ''' exception message, _Salida is set and False is returned. Every caller in this class uses the
    ''' default POST method.
    ''' </summary>
    Private Function EnviarXML(ByVal sXml As String, ByVal URL As String, Optional ByRef Autentificacion As String = "", Optional ByRef bCrLf As Boolean = True, Optional ByRef response As String = "", Optional ByRef Method As String = "POST") As Boolean
        Dim http As New clsHTTP
        Dim _resp As clsHTTP.TResultado


        If UCase(Method) = "POST" Then
            ' The body is SendParam (when longer than one character), then the XML, then an
            ' optional CrLf. With SendParam "xml=", XML "<TXEnvio/>" and bCrLf True, the body is
            ' "xml=<TXEnvio/>" followed by CrLf, sent with a TimeOut*1000 millisecond limit.
            _resp = http.RequestHTTP(URL, clsHTTP.TPOST.PETICION_POST, IIf(Len(SendParam) > 1, SendParam, "") & sXml & IIf(bCrLf, vbCrLf, ""), _TimeOut * 1000)
        Else
            ' Any other method uses the same POST request type, but the body starts with "?"
            ' instead of SendParam.
            _resp = http.RequestHTTP(URL, clsHTTP.TPOST.PETICION_POST, "?" & sXml & IIf(bCrLf, vbCrLf, ""), _TimeOut * 1000)
        End If

        _FalloInternet = _resp.fallo
        If _resp.fallo Then
            response = "Fallo el envio, Error: " & _resp.ex.Message
            ' On an HTTP 500, a second instance sends a one-message probe with the same user, key,
            ' URL and App. If the probe authenticates (Resultado "1"), the error is reported as
            ' ErrorServidor instead of ErrorBloqueante. The match is a lowercase substring test on
            ' the exception text.
            If InStr(_resp.ex.Message.ToLower, "(500) internal server error") > 0 And Not _EsSondeo Then
                ' The probe uses its own SendParam "xml=" and EnviarTodo True regardless of this
                ' instance's settings. It keeps the default 300-second timeout because TimeOut is
                ' not copied. It runs synchronously before this call returns.
                Dim m As New XMLSendClass
                m._EsSondeo = True ' a probe never probes again
                m.Usuario = Usuario
                m.Clave = Clave
                m.URL = URL
                m.SendParam = "xml="
                m.EnviarTodo = True
                m.App = App
                m.XMLMensajes.Add("1", "xxx", "", "", "")
                m.SendXML()
                ' The probe's verdict comes from its own RXAutentificacion, which its
                ' msProcesarespuestas fills when its request gets a reply.
                If m.RXAutentificacion.Resultado = "1" Then
                    _Salida.Evento = TipoEvento.ErrorServidor
                    _Salida.Mensaje = "Error de conexión."
                Else
                    _Salida.Evento = TipoEvento.ErrorBloqueante
                    _Salida.Mensaje = "Error de conexión."
                End If
            Else
                _Salida.Evento = TipoEvento.ErrorBloqueante
                _Salida.Mensaje = "Error de conexión."
            End If

            Return False
        Else
            response = _resp.ContenidoWeb
        End If

        Return True
    End Function
#End Region

    ''' <summary>
    ''' Sends the messages in XMLMensajes and returns True whenever the HTTP request succeeded, even
    ''' if the platform then refused authentication or some messages; check Resultado and each
    ''' message's Resultado for that. With an empty XMLMensajes the request still goes out with only
    ''' the authentication block, which is enough to fetch Remitentes when GetListRemitentes is
    ''' True.
    ''' </summary>
    Public Function SendXML(Optional ByRef sBuffer As String = "", Optional ByRef response As String = "", Optional ByRef Encode As Boolean = False) As Boolean
        InicializeEvents()
        sBuffer = ComandoEnvioXML()
        Notify.Eventos.newEvento(clsEventos.tipoEvento.Debug, clsEventos.tipoEstadoEvento.info_, sBuffer, Nothing)
        If Len(sBuffer) > 0 Then

            ' The Debug event above already logged the plain XML. When Encode is True, both the
            ' ByRef sBuffer returned to the caller and the posted body are the Base64 form.
            If Encode Then sBuffer = Base64Encode(sBuffer)
            mvarRXXML = response
            Dim pp As Boolean
            pp = EnviarXML(sBuffer, URL, Autentificacion, True, response)
            If pp Then
                ' Only a transport success reaches the parser. On failure, EnviarXML has already
                ' set _Salida, and the per-message results keep their old values.
                msProcesarespuestas(response)
            End If
            FinalizeEvents()
            Return pp
        Else

            _Salida.Mensaje = ""
            _Salida.Evento = TipoEvento.ErrorSolicitud

            Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.info_, " No hay datos para Enviar", Nothing)
            FinalizeEvents()
            Return False
        End If

    End Function

    ''' <summary>
    ''' Builds the message request: the raw declaration, then TXEnvio with the first-format
    ''' authentication, then a Mensajes block only when there is at least one message. XmlTextWriter
    ''' writes no declaration of its own without WriteStartDocument, so the WriteRaw line is the
    ''' only declaration in the output.
    ''' </summary>
    Private Function ComandoEnvioXML() As String
        Dim sb As New System.Text.StringBuilder
        Dim sw As New System.IO.StringWriter(sb)
        Dim xml As New System.Xml.XmlTextWriter(sw)

        xml.WriteRaw("<?xml version=""1.0"" encoding=""ISO-8859-1""?>")
        xml.WriteStartElement("TXEnvio")
        xml.WriteAttributeString("xmlns:dt", "urn:schemas-microsoft-com:datatypes")

        ComandoEnvioXMLAutentificacion(xml)


        If XMLMensajes.Count > 0 Then
            xml.WriteStartElement("Mensajes")
            ' Attributes must be written right after WriteStartElement and before any child
            ' element, or XmlTextWriter throws; that is why idenvioext comes ahead of Emailnot.
            If mvarIdEnvioExt <> "" Then xml.WriteAttributeString("idenvioext", msStringToIA5(mvarIdEnvioExt))
            If _acuserecibo <> "" Then
                xml.WriteStartElement("Emailnot")
                xml.WriteString(msStringToIA5(_acuserecibo))
                xml.WriteEndElement()
            End If

            xml.WriteStartElement("Control")
            ' Control is "1" when EnviarTodo is True, and "0" otherwise.
            xml.WriteString(IIf(mvarEnviarTodo, "1", "0"))
            xml.WriteEndElement()

            xml.WriteStartElement("Total")
            ' Total is the same count that msProcesarespuestas later compares with the number of
            ' accepted messages.
            xml.WriteString(XMLMensajes.Count)
            xml.WriteEndElement()

            Dim msg As XMLMensaje
            For Each msg In XMLMensajes
                xml.WriteStartElement("Mensaje")
                xml.WriteStartElement("Id")
                xml.WriteString(msg.Key)
                xml.WriteEndElement()

                xml.WriteStartElement("Destino")
                ' Destino is written as given, unlike Texto and Remitente, which pass through
                ' msStringToIA5.
                xml.WriteString(msg.Destino)
                xml.WriteEndElement()

                xml.WriteStartElement("Texto")
                xml.WriteString(msStringToIA5(msg.Mensaje))
                xml.WriteEndElement()

                If msg.Remitente <> "" Then
                    xml.WriteStartElement("Remitente")
                    xml.WriteString(msStringToIA5(msg.Remitente))
                    xml.WriteEndElement()
                End If

                ' Concat is always present. A 6-character value passes through unchanged, while
                ' Nothing or any other length (5 or 7 characters, say) produces an empty Concat
                ' element.
                If Not msg.Concat Is Nothing Then
                    If msg.Concat.Length = 6 Then
                        xml.WriteStartElement("Concat")
                        xml.WriteString(msg.Concat)
                        xml.WriteEndElement()
                    Else
                        xml.WriteStartElement("Concat")
                        xml.WriteString("")
                        xml.WriteEndElement()
                    End If

                Else
                    xml.WriteStartElement("Concat")
                    xml.WriteString("")
                    xml.WriteEndElement()
                End If

                xml.WriteEndElement()
            Next
            xml.WriteEndElement()
        End If

        xml.WriteEndElement()

        xml.Close()

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Reads a SendXML reply into a DataSet, loads the authentication fields, copies each message's
    ''' Resultado and Comentario back onto the matching XMLMensaje, and derives _Salida. Every
    ''' exception inside, including a reply without an Autentificacion element, ends as
    ''' ErrorServidor.
    ''' </summary>
    Private Sub msProcesarespuestas(ByVal sXml As String)
        Dim RDR As DataRow
        Dim Coleccion As XMLMensajes = Me.XMLMensajes()
        Dim tt As XMLMensaje
        Dim totok As Long
        Try

            Notify.Eventos.newEvento(clsEventos.tipoEvento.Debug, clsEventos.tipoEstadoEvento.info_, sXml, Nothing)

            ' AuTrace accumulates across sends on the same RXAutentificacion. After two successful
            ' replies r1 and r2, it reads "Ok -> Ok -> " followed by the earlier trace, r1 and r2.
            RXAutentificacion.AuTrace &= sXml

            Dim xm As New StringReader(sXml)
            Dim pp2 As New DataSet
            ' ReadXml infers tables from the reply's elements. The code below expects tables named
            ' Autentificacion and Mensaje, and also Remitente when senders are requested.
            pp2.ReadXml(xm)
            ' Fails fast when the reply has no Autentificacion row: a missing table gives Nothing
            ' and an empty one has no row 0, and either exception lands in the catch.
            RDR = pp2.Tables("Autentificacion").Rows(0)
            ' CargarDatos fills RXAutentificacion from the parsed tables; the Resultado and
            ' Comentario read below come from it.
            Call RXAutentificacion.CargarDatos(pp2)

            ' Trim tolerates padding around the result, so " 1 " also counts as accepted.
            If Trim(RXAutentificacion.Resultado) = "1" Then
                RXAutentificacion.AuTrace = "Ok -> " & RXAutentificacion.AuTrace
                Notify.Eventos.newEvento(clsEventos.tipoEvento.Autenticion, clsEventos.tipoEstadoEvento.info_, RXAutentificacion.Comentario, Nothing)

                ' Each message is matched to the first Mensaje row whose id equals its Key,
                ' ignoring case; a message with no matching row keeps its previous Resultado and
                ' is not counted. If the collection is not empty and the reply has no Mensaje
                ' table, Tables("Mensaje") is Nothing and the loop throws into the catch.
                For Each tt In Coleccion
                    For Each RDR In pp2.Tables("Mensaje").Rows
                        If CType(RDR.Item("id"), String).ToLower = tt.Key.ToLower Then
                            tt.Resultado = RDR.Item("Resultado")
                            tt.Comentario = RDR.Item("Comentario")
                            ' Only an exact "1" counts as accepted. For 3 messages with results
                            ' "1", "0" and "1", totok is 2 and _Salida becomes ErrorMensaje.
                            If tt.Resultado = "1" Then
                                totok += 1
                            End If
                            Exit For
                        End If
                    Next
                Next
                If mvarGetRemitentes Then
                    _Remitentes = New XMLRemitentes
                    Dim row As DataRow
                    For Each row In pp2.Tables("Remitente").Rows

                        ' remicli and remipred become Booleans by comparison with "1". For
                        ' example, a row with "1" and "0" adds a sender flagged True and False.
                        _Remitentes.Add(HexToString(row("remitext")), row("remicli") = "1", row("remipred") = "1")

                    Next

                End If
                Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.info_, totok & " mensajes enviados satisfactoriamente", Nothing)
            Else
                ' On refused authentication no message results are copied, so each XMLMensaje
                ' keeps its previous Resultado and Comentario.
                RXAutentificacion.AuTrace = "Ko -> " & RXAutentificacion.AuTrace
                Notify.Eventos.newEvento(clsEventos.tipoEvento.Autenticion, clsEventos.tipoEstadoEvento.error_, RXAutentificacion.Comentario, Nothing)
                Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.error_, RXAutentificacion.Comentario, Nothing)

            End If
            ' Once the reply is parsed: ErrorCredenciales if authentication failed, ErrorMensaje if
            ' some message was not accepted, Ok otherwise.
            _Salida.Evento = IIf(Trim(RXAutentificacion.Resultado) <> "1", TipoEvento.ErrorCredenciales, IIf(totok < Coleccion.Count, TipoEvento.ErrorMensaje, TipoEvento.Ok))
            _Salida.Mensaje = ""
        Catch ex As XmlException
            Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.error_, "Error al conectar con la plataforma", ex)
            _Salida.Evento = TipoEvento.ErrorServidor
            _Salida.Mensaje = "Error de conexión."
        Catch ex As Exception
            _Salida.Evento = TipoEvento.ErrorServidor
            _Salida.Mensaje = "Error de conexión."
            Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.error_, "Error al conectar con la plataforma", ex)
        End Try


    End Sub

#End Region
    ''' <summary>
    ''' Funcion de envio de lista de contactos replicando el envio de Context Listas
    ''' </summary>
    ''' <param name="sBuffer">Propiedad interna de trama de ENVIO</param>
    ''' <param name="response">Propiedad del resultado de envio</param>
    ''' <param name="Encode">Si se ha de codificar la trama en base64, propiedad utilizada por el interprete de tramas
    ''' XMLSendIntR</param>
    Public Function SendXMLLista(Optional ByRef sBuffer As String = "", Optional ByRef response As String = "", Optional ByRef Encode As Boolean = False) As Boolean

        ' Returns True when the HTTP request succeeded. The platform's verdict is in
        ' ResultadoLista (ERR -1, -2 or -3 on failure) and in RXAutentificacion.
        InicializeEvents()
        ' Proceeds with contacts, or with none when Lacc is "D" or "S". Otherwise it raises a
        ' warning, puts the warning text into sBuffer and returns False without sending any
        ' request.
        If XMLListas.Count > 0 Or Lacc = "D" Or Lacc = "S" Then
            sBuffer = ComandoEnvioXMLLista()

            Notify.Eventos.newEvento(clsEventos.tipoEvento.Debug, clsEventos.tipoEstadoEvento.info_, sBuffer, Nothing)

            If Len(sBuffer) > 0 Then


                If Len(sBuffer) > 0 Then
                    If Encode Then sBuffer = Base64Encode(sBuffer)
                    mvarRXXML = response
                    Dim pp As Boolean
                    pp = EnviarXML(sBuffer, URL, Autentificacion, True, response)
                    If pp Then
                        ' On transport failure, ResultadoLista is left unchanged and only
                        ' Resultado reports the error.
                        _ResultadoLista = msProcesarespuestasListas(response)
                    End If
                    FinalizeEvents()
                    Return pp
                Else

                    FinalizeEvents()
                    Return False

                End If
            Else
                Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.warning_, "No existen Contactos a enviar...", Nothing)
                FinalizeEvents()
                Return False
            End If
        Else
            Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.warning_, "No existen Contactos a enviar...", Nothing)
            sBuffer = "No existen Contactos a enviar..."
            FinalizeEvents()
            Return False


        End If
    End Function
    ''' <summary>
    ''' Funcion privada para el construccion de la trama de envio de lista
    ''' </summary>
    ''' <returns>String</returns>
    Private Function ComandoEnvioXMLLista() As String

        ' Builds the first-format list request. It writes TXEnvio and the authentication with
        ' Lista=1, then SyncLista holding the list settings from the L* properties, ltotal and one
        ' LC element per contact in XMLListas.
        Dim sb As New System.Text.StringBuilder
        Dim sw As New System.IO.StringWriter(sb)
        Dim xml As New System.Xml.XmlTextWriter(sw)

        xml.WriteRaw("<?xml version=""1.0"" encoding=""ISO-8859-1""?>")
        xml.WriteStartElement("TXEnvio")
        xml.WriteAttributeString("xmlns:dt", "urn:schemas-microsoft-com:datatypes")
        ComandoEnvioXMLAutentificacion(xml, True)
        Dim row As XMLLista
        xml.WriteStartElement("SyncLista")

        xml.WriteStartElement("lacc")
        xml.WriteString(Lacc)
        xml.WriteEndElement()

        xml.WriteStartElement("lborrar")
        xml.WriteString(Lborrar)
        xml.WriteEndElement()

        xml.WriteStartElement("nborrar")
        xml.WriteString(Nborrar)
        xml.WriteEndElement()

        xml.WriteStartElement("lpass")
        xml.WriteString(mvarLpass)
        xml.WriteEndElement()

        xml.WriteStartElement("ltag")
        xml.WriteString(mvarLtag)
        xml.WriteEndElement()

        xml.WriteStartElement("lresp")
        xml.WriteString(Lresp)
        xml.WriteEndElement()

        xml.WriteStartElement("lpri")
        xml.WriteString(Lpri)
        xml.WriteEndElement()

        xml.WriteStartElement("ltotal")
        xml.WriteString(Me.XMLMensajes.Count)
        xml.WriteEndElement()
        xml.WriteStartElement("LCS")

        ' LCID, LCM and LCN are always written; the other fields appear only when they are not
        ' empty.
        For Each row In Me.XMLListas

            xml.WriteStartElement("LC")
            xml.WriteStartElement("LCID")
            xml.WriteString(row.Key)
            xml.WriteEndElement()
            xml.WriteStartElement("LCM")
            xml.WriteString(row.Movil)
            xml.WriteEndElement()

            xml.WriteStartElement("LCN")
            xml.WriteString(msStringToIA5(row.Name))
            xml.WriteEndElement()

            If row.Apellidos <> "" Then
                xml.WriteStartElement("LCA")
                xml.WriteString(msStringToIA5(row.Apellidos))
                xml.WriteEndElement()
            End If
            If row.Alias_ <> "" Then
                xml.WriteStartElement("LCAL")
                xml.WriteString(msStringToIA5(row.Alias_))
                xml.WriteEndElement()
            End If
            ' Only Hombre and Mujer produce LCSE (H or M). Any other Sexo value, such as ND,
            ' leaves the element out, whereas the V2 format sends N for ND.
            Select Case row.Sexo
                Case XMLLista.TipoSexo.Hombre
                    xml.WriteStartElement("LCSE")
                    xml.WriteString(msStringToIA5("H"))
                    xml.WriteEndElement()
                Case XMLLista.TipoSexo.Mujer
                    xml.WriteStartElement("LCSE")
                    xml.WriteString(msStringToIA5("M"))
                    xml.WriteEndElement()
            End Select

            If row.Email <> "" Then
                xml.WriteStartElement("LCE")
                xml.WriteString(msStringToIA5(row.Email))
                xml.WriteEndElement()
            End If

            If row.Localizacion <> "" Then
                xml.WriteStartElement("LCL")
                xml.WriteString(msStringToIA5(row.Localizacion))
                xml.WriteEndElement()
            End If

            If row.Etiquetas <> "" Then
                xml.WriteStartElement("LCET")
                xml.WriteString(msStringToIA5(row.Etiquetas))
                xml.WriteEndElement()
            End If
            If row.Comentario <> "" Then
                xml.WriteStartElement("LCC")
                xml.WriteString(msStringToIA5(row.Comentario))
                xml.WriteEndElement()
            End If
            xml.WriteEndElement()

        Next
        ' These three calls close LCS, SyncLista and TXEnvio, innermost first.
        xml.WriteEndElement()
        xml.WriteEndElement()
        xml.WriteEndElement()

        xml.Close()

        Return sb.ToString
    End Function
    ''' <summary>
    ''' Parses a first-format list reply into a ListaSalida. On accepted authentication it copies
    ''' CERR, CUP and CADD from the LCS table; otherwise ERR is set to -1. Only ERR, UP and ADD are
    ''' touched.
    ''' </summary>
    Private Function msProcesarespuestasListas(ByVal sXml As String) As ListaSalida
        Dim RDR As DataRow

        Dim Salida As ListaSalida
        Salida.ERR = 0
        Salida.ADD = 0
        Salida.UP = 0
        Try

            Notify.Eventos.newEvento(clsEventos.tipoEvento.Debug, clsEventos.tipoEstadoEvento.info_, sXml, Nothing)

            RXAutentificacion.AuTrace &= sXml

            Dim xm As New StringReader(sXml)
            Dim pp2 As New DataSet
            pp2.ReadXml(xm)


            ' As in msProcesarespuestas, a reply without an Autentificacion row throws here, which
            ' ends with ERR -3.
            RDR = pp2.Tables("Autentificacion").Rows(0)
            Call RXAutentificacion.CargarDatos(pp2)

            If Trim(RXAutentificacion.Resultado) = "1" Then
                RXAutentificacion.AuTrace = "Ok -> " & RXAutentificacion.AuTrace
                Notify.Eventos.newEvento(clsEventos.tipoEvento.Autenticion, clsEventos.tipoEstadoEvento.info_, RXAutentificacion.Comentario, Nothing)

                ' Each row overwrites the three counters, so with several LCS rows only the last
                ' row's values are returned. A reply without an LCS table throws here, and ERR
                ' ends as -3.
                For Each RDR In pp2.Tables("LCS").Rows

                    Salida.ERR = RDR.Item("CERR")
                    Salida.UP = RDR.Item("CUP")
                    Salida.ADD = RDR.Item("CADD")
                Next

                Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.info_, "Grupo enviados satisfactoriamente con " & XMLListas.Count & " contactos", Nothing)
            Else
                ' Refused authentication reports ERR -1, with ADD and UP still 0.
                Salida.ERR = -1

                RXAutentificacion.AuTrace = "Ko -> " & RXAutentificacion.AuTrace
                Notify.Eventos.newEvento(clsEventos.tipoEvento.Autenticion, clsEventos.tipoEstadoEvento.error_, RXAutentificacion.Comentario, Nothing)
                Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.error_, RXAutentificacion.Comentario, Nothing)

            End If

        Catch ex As XmlException
            Salida.ERR = -2
            Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.error_, "Error al conectar con la plataforma", ex)

        Catch ex As Exception
            Salida.ERR = -3
            Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.error_, "Error al conectar con la plataforma", ex)

        End Try

        Return Salida

    End Function
    ''' <summary>
    ''' Funcion de envio de lista de contactos version 2, utilizando los Handles-V2 de ContextLista
    ''' funciona de forma diferente en la construccion del XML
    ''' </summary>
    ''' <param name="sBuffer">Propiedad interna de trama de ENVIO</param>
    ''' <param name="response">Propiedad del resultado de envio</param>
    ''' <param name="Encode">Si se ha de codificar la trama en base64, propiedad utilizada por el interprete de tramas
    ''' XMLSendIntR</param>
    Public Function SendXMLListaV2(Optional ByRef sBuffer As String = "", Optional ByRef response As String = "", Optional ByRef Encode As Boolean = False) As Boolean

        ' Uploads XMLListasV2 in the V2 format. Unlike SendXMLLista there is no Lacc exception, so
        ' an empty collection never produces a request. The result is in ResultadoLista after a
        ' successful HTTP request.
        InicializeEvents()
        If XMLListasV2.Count > 0 Then
            sBuffer = ComandoEnvioXMLListaV2()
            Notify.Eventos.newEvento(clsEventos.tipoEvento.Debug, clsEventos.tipoEstadoEvento.info_, sBuffer, Nothing)

            If Len(sBuffer) > 0 Then
                If Len(sBuffer) > 0 Then
                    If Encode Then sBuffer = Base64Encode(sBuffer)
                    mvarRXXML = response
                    Dim pp As Boolean
                    pp = EnviarXML(sBuffer, URL, Autentificacion, True, response)
                    If pp Then
                        _ResultadoLista = msProcesarespuestasListasV2(response)
                    End If
                    FinalizeEvents()
                    Return pp
                Else

                    FinalizeEvents()
                    Return False

                End If
            Else
                Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.warning_, "No existen Contactos a enviar...", Nothing)
                FinalizeEvents()
                Return False
            End If
        Else
            Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.warning_, "No existen Contactos a enviar...", Nothing)
            sBuffer = "No existen Contactos a enviar..."
            FinalizeEvents()
            Return False

        End If

    End Function
    ''' <summary>
    ''' Funcion privada para la creacion de la trama XML 
    ''' </summary>
    ''' <param name="campo">Identificador del campo de la implementacion</param>
    ''' <param name="valor">Valor del campo</param>
    ''' <param name="xml">Propiedad de entrada de generador de Text del XML</param>
    Private Sub ComandoEnvioXMLListaV2Aux(ByVal campo As String, ByVal valor As String, ByRef xml As XmlTextWriter)
        ' Emits one cdparametro, holding the cdcampo name and, as cdvalor, the lower-cased
        ' StringToHex output of the value. Blank or whitespace-only values are skipped unless
        ' TipoExportacion is 1: with TipoExportacion 0 an empty email adds nothing, while with 1
        ' it is sent. valor must not be Nothing, because Trim is called on it.
        If valor.Trim <> "" Or TipoExportacion = 1 Then
            xml.WriteStartElement("cdparametro")
            xml.WriteStartElement("cdcampo")
            xml.WriteString(campo)
            xml.WriteEndElement()
            xml.WriteStartElement("cdvalor")
            xml.WriteString(StringToHex(valor).ToLower)
            xml.WriteEndElement()
            xml.WriteEndElement()
        End If
    End Sub
    ''' <summary>
    ''' Funcion privada de creacion de trama XML para enviar lista de contactos V2
    ''' </summary>
    Private Function ComandoEnvioXMLListaV2() As String

        ' Builds the V2 list request without an XML declaration or namespace attribute. It writes
        ' TXEnvio, the V2 authentication block, and a contactosset element whose attributes set
        ' the action and target lists, followed by one cdcontacto per entry in XMLListasV2.
        Dim sb As New System.Text.StringBuilder
        Dim sw As New System.IO.StringWriter(sb)
        Dim xml As New System.Xml.XmlTextWriter(sw)

        xml.WriteStartElement("TXEnvio")
        ComandoEnvioXMLAutentificacionV2(xml, True)
        Dim row As XMLLista
        xml.WriteStartElement("contactosset")

        xml.WriteAttributeString("accion", "CADD")
        ' TipoExportacion picks accion_existe: 0 gives "A", 1 gives "N", and any other value (e.g.
        ' 2 or -1) gives "I". The value 1 also makes ComandoEnvioXMLListaV2Aux send blank fields.
        Select Case TipoExportacion
            Case 0
                xml.WriteAttributeString("accion_existe", "A")
            Case 1
                xml.WriteAttributeString("accion_existe", "N")
            Case Else
                xml.WriteAttributeString("accion_existe", "I")
        End Select

        ' These attributes have to be written before the first cdcontacto child, otherwise
        ' XmlTextWriter throws.
        xml.WriteAttributeString("lista_asociar", ListaExistente)
        xml.WriteAttributeString("lista_nueva", ListaNueva)

        For Each row In XMLListasV2
            xml.WriteStartElement("cdcontacto")
            ' Fields are emitted in this fixed order for every contact. A Sexo value outside
            ' Hombre, Mujer and ND writes no sexo parameter at all.
            ComandoEnvioXMLListaV2Aux("nombre", row.Name, xml)
            ComandoEnvioXMLListaV2Aux("apellidos", row.Apellidos, xml)
            ComandoEnvioXMLListaV2Aux("numero", row.Movil, xml)
            Select Case row.Sexo
                Case XMLLista.TipoSexo.Hombre
                    ComandoEnvioXMLListaV2Aux("sexo", "H", xml)
                Case XMLLista.TipoSexo.Mujer
                    ComandoEnvioXMLListaV2Aux("sexo", "M", xml)
                Case XMLLista.TipoSexo.ND
                    ComandoEnvioXMLListaV2Aux("sexo", "N", xml)

            End Select
            ComandoEnvioXMLListaV2Aux("alias", row.Alias_, xml)

            ComandoEnvioXMLListaV2Aux("email", row.Email, xml)

            ComandoEnvioXMLListaV2Aux("localizacion", row.Localizacion, xml)

            ComandoEnvioXMLListaV2Aux("etiquetas", row.Etiquetas, xml)
            ComandoEnvioXMLListaV2Aux("notas", row.Comentario, xml)
            ComandoEnvioXMLListaV2Aux("cp", row.CP, xml)
            ComandoEnvioXMLListaV2Aux("fnac", row.FechaNacimiento, xml)
            ComandoEnvioXMLListaV2Aux("empresa", row.Empresa, xml)
            ComandoEnvioXMLListaV2Aux("operador", row.Operador, xml)


            xml.WriteEndElement()

        Next

        ' Closes contactosset and then TXEnvio.
        xml.WriteEndElement()
        xml.WriteEndElement()
        xml.Close()

        Return sb.ToString
    End Function


    ''' <summary>
    ''' Funcion de proceso del comando de respuesta de envio de listas V2
    ''' </summary>
    ''' <param name="sXml">String contenedor de la trama de respuesta del servidor</param>
    Private Function msProcesarespuestasListasV2(ByVal sXml As String) As ListaSalida
        ' Parses a V2 list reply through CargarDatosV2. On accepted authentication it copies the
        ' five totals from the CONTACTOSADD table; each row overwrites the previous one, so the
        ' last row wins. ERR uses the same -1, -2 and -3 codes as the first-format parser.
        Dim RDR As DataRow
        Dim Salida As ListaSalida
        Salida.ERR = 0
        Salida.ADD = 0
        Salida.UP = 0
        Salida.Total = 0
        Salida.Ignorados = 0
        Try

            Notify.Eventos.newEvento(clsEventos.tipoEvento.Debug, clsEventos.tipoEstadoEvento.info_, sXml, Nothing)

            RXAutentificacion.AuTrace &= sXml

            Dim xm As New StringReader(sXml)
            Dim pp2 As New DataSet
            pp2.ReadXml(xm)


            RDR = pp2.Tables("Autentificacion").Rows(0)
            Call RXAutentificacion.CargarDatosV2(pp2)

            If Trim(RXAutentificacion.Resultado) = "1" Then
                RXAutentificacion.AuTrace = "Ok -> " & RXAutentificacion.AuTrace
                Notify.Eventos.newEvento(clsEventos.tipoEvento.Autenticion, clsEventos.tipoEstadoEvento.info_, RXAutentificacion.Comentario, Nothing)

                For Each RDR In pp2.Tables("CONTACTOSADD").Rows

                    Salida.ERR = RDR.Item("total_contactos_errores")
                    Salida.UP = RDR.Item("total_contactos_actualizados")
                    Salida.ADD = RDR.Item("total_contactos_nuevos")
                    Salida.Ignorados = RDR.Item("total_contactos_ignorados")
                    Salida.Total = RDR.Item("total_contactos")
                Next

                Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.info_, "Lista enviados satisfactoriamente con " & XMLListasV2.Count & " contactos", Nothing)
            Else
                Salida.ERR = -1

                RXAutentificacion.AuTrace = "Ko -> " & RXAutentificacion.AuTrace
                Notify.Eventos.newEvento(clsEventos.tipoEvento.Autenticion, clsEventos.tipoEstadoEvento.error_, RXAutentificacion.Comentario, Nothing)
                Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.error_, RXAutentificacion.Comentario, Nothing)

            End If

        Catch ex As XmlException
            Salida.ERR = -2
            Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.error_, "Error al conectar con la plataforma", ex)

        Catch ex As Exception
            Salida.ERR = -3
            Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.error_, "Error al conectar con la plataforma", ex)

        End Try

        Return Salida

    End Function
    ''' <summary>
    ''' Funcion de solicitud de listas
    ''' </summary>
    ''' <param name="sBuffer">Trama a enviar</param>
    ''' <param name="response">Respuesta de la trama en caso de colision</param>
    ''' <param name="Encode">Si se codifica la trama o no en base64</param>
    ''' <returns>Hashtable con el ID de la lista y el NOMBRE de la lista</returns>
    Public Function SendXMLGetListas(Optional ByRef sBuffer As String = "", Optional ByRef response As String = "", Optional ByRef Encode As Boolean = False) As Collections.Hashtable

        ' Asks the platform for the customer's lists and always returns a Hashtable, which is
        ' empty when nothing could be read. An empty table alone does not distinguish failure from
        ' having no lists, so check ResultadoLista.ERR and FalloInternet as well.
        InicializeEvents()
        Dim _listas As New Collections.Hashtable
        sBuffer = ComandoEnvioXMLGetListas()

        Notify.Eventos.newEvento(clsEventos.tipoEvento.Debug, clsEventos.tipoEstadoEvento.info_, sBuffer, Nothing)

        If Len(sBuffer) > 0 Then


            If Len(sBuffer) > 0 Then
                If Encode Then sBuffer = Base64Encode(sBuffer)
                mvarRXXML = response
                Dim pp As Boolean
                pp = EnviarXML(sBuffer, URL, Autentificacion, True, response)
                If pp Then
                    ' The parser fills _listas in place and its ERR codes replace ResultadoLista,
                    ' so a list query also overwrites the counters of an earlier list upload.
                    _ResultadoLista = msProcesarespuestasGetListas(response, _listas)
                End If
                FinalizeEvents()
                Return _listas
            Else

                FinalizeEvents()
                Return _listas

            End If
        Else
            Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.warning_, "No existen Contactos a enviar...", Nothing)
            FinalizeEvents()
            Return _listas
        End If

    End Function

    ''' <summary>
    ''' Funcion privada de construccion de la trama de solicitud de listas
    ''' </summary>
    Private Function ComandoEnvioXMLGetListas() As String

        ' Builds the list query: TXEnvio with the V2 authentication block and an empty LISTASGET
        ' element carrying accion="LGET".
        Dim sb As New System.Text.StringBuilder
        Dim sw As New System.IO.StringWriter(sb)
        Dim xml As New System.Xml.XmlTextWriter(sw)

        xml.WriteStartElement("TXEnvio")
        ComandoEnvioXMLAutentificacionV2(xml, True)
        xml.WriteStartElement("LISTASGET")
        xml.WriteAttributeString("accion", "LGET")
        xml.WriteEndElement()
        xml.WriteEndElement()
        xml.Close()

        Return sb.ToString
    End Function
    ''' <summary>
    ''' Funcion de procesamiento de respuesta de listas
    ''' </summary>
    ''' <param name="sXml">String de entrada de la trama de respuesta del servidor</param>
    ''' <param name="_listas">Hashtable de salida de las listas</param>
    Private Function msProcesarespuestasGetListas(ByVal sXml As String, ByRef _listas As Collections.Hashtable) As ListaSalida
        ' Parses a list-query reply. With accepted authentication, each LISTA row adds LN as key
        ' and LNAME as value to _listas. ERR follows the same -1, -2 and -3 codes as the other
        ' list parsers.
        Dim RDR As DataRow
        Dim Salida As ListaSalida
        Salida.ERR = 0
        Salida.ADD = 0
        Salida.UP = 0
        Try

            Notify.Eventos.newEvento(clsEventos.tipoEvento.Debug, clsEventos.tipoEstadoEvento.info_, sXml, Nothing)

            RXAutentificacion.AuTrace &= sXml

            Dim xm As New StringReader(sXml)
            Dim pp2 As New DataSet
            pp2.ReadXml(xm)


            RDR = pp2.Tables("Autentificacion").Rows(0)
            Call RXAutentificacion.CargarDatosV2(pp2)

            If Trim(RXAutentificacion.Resultado) = "1" Then
                RXAutentificacion.AuTrace = "Ok -> " & RXAutentificacion.AuTrace
                Notify.Eventos.newEvento(clsEventos.tipoEvento.Autenticion, clsEventos.tipoEstadoEvento.info_, RXAutentificacion.Comentario, Nothing)

                For Each RDR In pp2.Tables("LISTA").Rows

                    ' Hashtable.Add throws on a duplicate key. A reply that repeats an LN
                    ' therefore stops the loop, sets ERR to -3 and returns only the lists added
                    ' before the repeat.
                    _listas.Add(RDR("LN"), RDR("LNAME"))

                Next


                Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.info_, "Lista enviados satisfactoriamente con " & XMLListas.Count & " contactos", Nothing)
            Else
                Salida.ERR = -1

                RXAutentificacion.AuTrace = "Ko -> " & RXAutentificacion.AuTrace
                Notify.Eventos.newEvento(clsEventos.tipoEvento.Autenticion, clsEventos.tipoEstadoEvento.error_, RXAutentificacion.Comentario, Nothing)
                Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.error_, RXAutentificacion.Comentario, Nothing)

            End If

        Catch ex As XmlException
            Salida.ERR = -2
            Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.error_, "Error al conectar con la plataforma", ex)

        Catch ex As Exception
            Salida.ERR = -3
            Notify.Eventos.newEvento(clsEventos.tipoEvento.ProcesoFinalizado, clsEventos.tipoEstadoEvento.error_, "Error al conectar con la plataforma", ex)

        End Try

        Return Salida

    End Function


#End Region

End Class
