' Talks to the SMS Premium web service through form POSTs sent with the clsHTTP instance created
' in the constructor. getSMS and getSMSDia request messages and parse the plain-text reply into a
' Mensajes collection. VerifyCredential and IsTagAsincrono only inspect the reply to report on a
' user, password and tag. Only getSMS stores its raw HTTP result for Resultado. VerifyCredential
' and IsTagAsincrono set oHTTP to Nothing once a reply arrives, so each must be the last request
' made on an instance.
Namespace SMSPremium
Public Class clsGetSMS

    Private oHTTP As clsHTTP


    ''' <summary>
    ''' Uses the default gateway when no host is given. Only the password is URL-escaped; user and
    ''' clave are sent as given. Franja is sent as ver and defaults to T. Any exception yields an
    ''' empty Mensajes.
    ''' </summary>
    Function getSMS(ByVal user As String, ByVal pass As String, ByVal clave As String, ByVal lastMesagge As Long, ByVal nMensajes As Long, Optional ByVal host As String = "", Optional ByVal Franja As Char = "T"c) As Mensajes

        If host = "" Then host = "https://sms-gateway.example"
        Dim url As String = host & "/telapp/menvixml2.php"

        Dim postLogin As String = _
         "usuario=" & user & _
         "&password=" & System.Uri.EscapeDataString(If(pass, "")) & _
         "&tag=" & clave & _
         "&tiemporesp=20&n_men=" & nMensajes & _
         "&pila=1&last=" & lastMesagge & "&ver=" & Franja

        Dim content As String
        Try
            Me._resultadoH = oHTTP.RequestHTTP(url, clsHTTP.TPOST.PETICION_POST, postLogin, 30000)
            content = Me._resultadoH.ContenidoWeb.Replace(vbLf, "")
            ' The reply is a series of records, each ending in <\MEN>, with fields separated by
            ' <\CAMP>. A reply with no <\MEN> at all is flagged through Resultado by setting fallo
            ' to True and DescripcionError to 1.
            Dim mensajes() As String = Split(content, "<\MEN>")
            Dim oMensajes As New Mensajes
            If mensajes.Length = 1 Then
                Me._resultadoH.fallo = True
                Me._resultadoH.DescripcionError = "1"
                Return New Mensajes
            End If

            For Each stMes As String In mensajes
                Dim campos() As String = Split(stMes, "<\CAMP>")
                ' Field 0 is skipped. Fields 1 to 3 are the code, mobile and text, and field 4 is
                ' the date when present. Only codes above lastMesagge are kept. For example, with
                ' lastMesagge 104, the record A<\CAMP>105<\CAMP>B<\CAMP>C splits into four fields
                ' and 104 < 105, so it is added with codigo 105, movil B and mensaje C. A chunk
                ' with fewer than four fields, such as an empty one after the last <\MEN>, is
                ' dropped.
                If campos.Length > 3 AndAlso lastMesagge < campos(1) Then
                    Dim m As New Mensaje
                    m.codigo = campos(1)
                    m.movil = campos(2)
                    m.mensaje = campos(3)
                    If campos.Length > 4 Then m.fecha = campos(4)
                    oMensajes.Add(m)
                End If
            Next
            Return oMensajes
        Catch
            Return New Mensajes
        End Try
    End Function

    ''' <summary>
    ''' Sends the same request with ver fixed to D and parses records the same way, with three
    ''' differences. Every record with four or more fields is kept whatever its code. Resultado is
    ''' not updated. There is no Try, so failures reach the caller.
    ''' </summary>
    Function getSMSDia(ByVal user As String, ByVal pass As String, ByVal clave As String, ByVal lastMesagge As Long, ByVal nMensajes As Long, Optional ByVal host As String = "") As Mensajes
        If host = "" Then host = "https://sms-gateway.example"
        Dim url As String = host & "/telapp/menvixml2.php"

        Dim postLogin As String = _
         "usuario=" & user & _
         "&password=" & System.Uri.EscapeDataString(If(pass, "")) & _
         "&tag=" & clave & _
         "&tiemporesp=20&n_men=" & nMensajes & _
         "&pila=1&last=" & lastMesagge & "&ver=D"

        Dim content As String = oHTTP.RequestHTTP(url, clsHTTP.TPOST.PETICION_POST, postLogin, 30000).ContenidoWeb

        content = content.Replace(vbLf, "")
        Dim mensajes() As String = Split(content, "<\MEN>")
        Dim oMensajes As New Mensajes

        For Each stMes As String In mensajes
            Dim campos() As String = Split(stMes, "<\CAMP>")
            If campos.Length > 3 Then
                Dim m As New Mensaje
                m.codigo = campos(1)
                m.movil = campos(2)
                m.mensaje = campos(3)
                If campos.Length > 4 Then m.fecha = campos(4)
                oMensajes.Add(m)
            End If
        Next

        Return oMensajes

    End Function

    ''' <summary>
    ''' Sends the same form without ver and judges only the body. A body of exactly ERROR:1, ERROR:2
    ''' or ERROR:3 maps to Connect, Auth or Tag. A failed or throwing request also gives Connect.
    ''' Any other body, including a message list, counts as Ok.
    ''' </summary>
    Function VerifyCredential(ByVal user As String, ByVal pass As String, ByVal clave As String, ByVal lastMesagge As Long, ByVal nMensajes As Long, Optional ByVal host As String = "") As TError


        If host = "" Then host = "https://sms-gateway.example"
        Dim url As String = host & "/telapp/menvixml2.php"


        Dim postLogin As String = _
         "usuario=" & user & _
         "&password=" & System.Uri.EscapeDataString(If(pass, "")) & _
         "&tag=" & clave & _
         "&tiemporesp=20&n_men=" & nMensajes & _
         "&pila=1&last=" & lastMesagge

        Dim content As String
        Try
            Dim res As clsHTTP.TResultado = oHTTP.RequestHTTP(url, clsHTTP.TPOST.PETICION_POST, postLogin, 30000)
            content = res.ContenidoWeb

            If res.fallo = True Then
                Return TError.Connect
            End If
        Catch
            Return TError.Connect
        End Try

        ' Trim runs first and CRLF pairs are then removed from the whole body, so inner line
        ' breaks also disappear before the exact comparison.
        content = Trim(content).Replace(vbCrLf, "")
        oHTTP = Nothing
        If content = "ERROR:1" Then
            Return TError.Connect
        ElseIf content = "ERROR:2" Then
            Return TError.Auth
        ElseIf content = "ERROR:3" Then
            Return TError.Tag
        Else
            Return TError.Ok
        End If
    End Function

    ''' <summary>
    ''' Values returned by VerifyCredential. Each number matches the digit in the corresponding
    ''' ERROR:n reply.
    ''' </summary>
    Public Enum TError
        Ok = 0
        Connect = 1
        Auth = 2
        Tag = 3
    End Enum

    ''' <summary>
    ''' Posts u, p and t to menviTag.php and expects an XML reply. Returns True only when the first
    ''' row of the Autentificacion table has asincrona equal to 1. A failed request, a body that is
    ''' not XML, or a missing table, row or column all give False.
    ''' </summary>
    Function IsTagAsincrono(ByVal user As String, ByVal password As String, ByVal clave As String, Optional ByVal host As String = "") As Boolean
        If host = "" Then host = "https://sms-gateway.example"
        Dim url As String = host & "/telapp/menviTag.php"
        Dim postLogin As String = "u=" & user & _
        "&p=" & System.Uri.EscapeDataString(If(password, "")) & _
        "&t=" & clave
        Dim content As String
        Try
            Dim res As clsHTTP.TResultado = oHTTP.RequestHTTP(url, clsHTTP.TPOST.PETICION_POST, postLogin, 30000)
            content = res.ContenidoWeb
            If res.fallo = True Then
                Return False
            End If
        Catch
            Return False
        End Try
        content = Trim(content)
        oHTTP = Nothing


        ' Creamos un objeto StringReader que lee de la cadena que hemos cargado 
        ' con el XML que vamos a utilizar para rellenar el DataSet 
        Try


            Dim xmlSR As New System.IO.StringReader(content)

            Dim ds As New DataSet

            Dim settings As New System.Xml.XmlReaderSettings
            ' With DTD processing prohibited, a reply containing a DOCTYPE makes ReadXml throw,
            ' which ends in False.
            settings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
            settings.XmlResolver = Nothing
            ds.ReadXml(System.Xml.XmlReader.Create(xmlSR, settings)) 'Read Xml to Dataset 
            Return ds.Tables("Autentificacion").Rows(0).Item("asincrona") = "1"
        Catch ex As Exception
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Each instance gets its own clsHTTP, which all of its requests share.
    ''' </summary>
    Sub New()

        oHTTP = New clsHTTP
    End Sub

    Public Enum EAntiguedad
        Todos = 0
        Hoy = 1
    End Enum
    Private _isDebug As Boolean
    Private _resultadoH As clsHTTP.TResultado
    ''' <summary>
    ''' Holds the HTTP result of the most recent getSMS call. The other methods leave it unchanged.
    ''' </summary>
    ReadOnly Property Resultado() As clsHTTP.TResultado
        Get
            Return _resultadoH
        End Get
    End Property
End Class
End Namespace
