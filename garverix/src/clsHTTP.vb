' Wraps System.Net web requests in four RequestHTTP overloads: a GET and a form POST, each with or
' without network credentials. Every overload decodes the reply as ISO-8859-1 and reports through
' a TResultado instead of throwing. When anything fails, fallo is True and the error text comes
' from Err.Description; this includes HTTP error statuses, because GetResponse throws for them.
' Timeouts are in milliseconds, 30000 by default.
Imports System.Net

Public Class clsHTTP

    Public Sub New()
    End Sub
    ''' <summary>
    ''' GET without credentials. The outer Try catches failures while creating the request, such as
    ''' a malformed URL or one whose request is not an HttpWebRequest. The inner Try catches
    ''' failures while sending and reading. Both are reported the same way.
    ''' </summary>
    Function RequestHTTP(ByVal url As String, Optional ByVal timeout As Integer = 30000) As TResultado
        Dim res As New TResultado
        Try
            Dim request As HttpWebRequest = WebRequest.Create(url)
            request.Timeout = timeout
            Try

                Dim g As System.Text.Encoding
                Dim w As WebResponse
                Dim s As IO.Stream
                Dim sr As IO.StreamReader
                Dim result As String

                ' ISO-8859-1 maps each byte to one character, so any reply decodes without error,
                ' but multi-byte UTF-8 text appears as two or more characters.
                g = System.Text.Encoding.GetEncoding("iso-8859-1")

                w = request.GetResponse()
                s = w.GetResponseStream()
                sr = New IO.StreamReader(s, g)
                result = sr.ReadToEnd()
                ' Closes the response and releases the connection. This is reached only on
                ' success.
                w.Close()
                res.fallo = False
                res.ContenidoWeb = result
                Return res
            Catch
                res.fallo = True
                res.DescripcionError = Err.Description
                Return res
            End Try
        Catch
            res.fallo = True
            res.DescripcionError = Err.Description
            Return res
        End Try

    End Function
    ''' <summary>
    ''' Same GET, with a NetworkCredential for the given user and password attached to the request.
    ''' </summary>
    Function RequestHTTP(ByVal url As String, ByVal username As String, ByVal password As String, Optional ByVal timeout As Integer = 30000) As TResultado
        Dim res As New TResultado
        Try
            Dim request As HttpWebRequest = WebRequest.Create(url)
            request.Credentials = New NetworkCredential(username, password)
            request.Timeout = timeout
            Try

                Dim g As System.Text.Encoding
                Dim w As WebResponse
                Dim s As IO.Stream
                Dim sr As IO.StreamReader
                Dim result As String

                g = System.Text.Encoding.GetEncoding("iso-8859-1")

                w = request.GetResponse()
                s = w.GetResponseStream()
                sr = New IO.StreamReader(s, g)
                result = sr.ReadToEnd()
                w.Close()
                res.fallo = False
                res.ContenidoWeb = result
                Return res
            Catch
                res.fallo = True
                res.DescripcionError = Err.Description
                Return res
            End Try
        Catch
            res.fallo = True
            res.DescripcionError = Err.Description
            Return res
        End Try

    End Function


    ''' <summary>
    ''' Form POST. The caller must URL-encode datos beforehand; it is sent as is with the form
    ''' content type.
    ''' </summary>
    Function RequestHTTP(ByVal url As String, ByVal peticion As TPOST, ByVal datos As String, Optional ByVal timeout As Integer = 30000) As TResultado
        Dim res As New TResultado
        Try
            Dim g As System.Text.Encoding

            'Convertimos los datos que queremos enviar en un array de bytes
            g = System.Text.Encoding.GetEncoding("iso-8859-1")
            ' The byte array is used only to compute ContentLength. ISO-8859-1 writes one byte per
            ' character and no preamble, so the writer sends exactly that many bytes; for example,
            ' a 20-character body gives a ContentLength of 20.
            Dim mPostDataB() As Byte = g.GetBytes(datos)

            Dim vWebRequest As Net.WebRequest
            Dim vStreamWrite As IO.StreamWriter
            vWebRequest = Net.WebRequest.Create(url)

            'Seteamos las propiedades del HttpWebRequest
            vWebRequest.Method = "POST"
            vWebRequest.Timeout = timeout
            vWebRequest.ContentLength = mPostDataB.Length
            vWebRequest.ContentType = "application/x-www-form-urlencoded"

            ' se obtiene el stream para escribir en el
            vStreamWrite = New IO.StreamWriter(vWebRequest.GetRequestStream(), g)
            vStreamWrite.Write(datos)
            vStreamWrite.Close()
            'obtenemos el stream de la respuesta ('GET' implícito)
            Dim vWebResponse As Net.WebResponse = vWebRequest.GetResponse()
            Dim vReader As IO.StreamReader = New IO.StreamReader(vWebResponse.GetResponseStream(), g)
            'y lo devolvemos
            res.fallo = False
            res.ContenidoWeb = vReader.ReadToEnd
            vReader.Close()
            Return res
        Catch
            ' Any failure, from a bad URL to a timeout or an error status, ends here with
            ' ContenidoWeb left as Nothing.
            res.fallo = True
            res.DescripcionError = Err.Description
            Return res
        End Try

    End Function

    ''' <summary>
    ''' Same POST, with a NetworkCredential attached for servers that ask for authentication.
    ''' </summary>
    Function RequestHTTP(ByVal url As String, ByVal peticion As TPOST, ByVal datos As String, ByVal username As String, ByVal password As String, Optional ByVal timeout As Integer = 30000) As TResultado
        Dim res As New TResultado
        Try
            Dim g As System.Text.Encoding

            'Convertimos los datos que queremos enviar en un array de bytes
            g = System.Text.Encoding.GetEncoding("iso-8859-1")
            Dim mPostDataB() As Byte = g.GetBytes(datos)

            Dim vWebRequest As Net.WebRequest
            Dim vStreamWrite As IO.StreamWriter
            vWebRequest = Net.WebRequest.Create(url)
            vWebRequest.Credentials = New NetworkCredential(username, password)
            'Seteamos las propiedades del HttpWebRequest
            vWebRequest.Method = "POST"
            vWebRequest.Timeout = timeout
            vWebRequest.ContentLength = mPostDataB.Length
            vWebRequest.ContentType = "application/x-www-form-urlencoded"

            ' se obtiene el stream para escribir en el
            vStreamWrite = New IO.StreamWriter(vWebRequest.GetRequestStream(), g)
            vStreamWrite.Write(datos)
            vStreamWrite.Close()
            'obtenemos el stream de la respuesta ('GET' implícito)
            Dim vWebResponse As Net.WebResponse = vWebRequest.GetResponse()
            Dim vReader As IO.StreamReader = New IO.StreamReader(vWebResponse.GetResponseStream(), g)
            'y lo devolvemos
            res.fallo = False
            res.ContenidoWeb = vReader.ReadToEnd
            vReader.Close()
            Return res
        Catch
            res.fallo = True
            res.DescripcionError = Err.Description
            Return res
        End Try

    End Function

    ''' <summary>
    ''' The only request kind. Taking a TPOST as the second argument separates the POST overloads
    ''' from the GET overloads, whose second argument is a username string.
    ''' </summary>
    Public Enum TPOST
        PETICION_POST = 0
    End Enum


    ''' <summary>
    ''' Outcome of a request: either fallo is False and the body is in ContenidoWeb, or fallo is
    ''' True with DescripcionError set and no body.
    ''' </summary>
    Structure TResultado
        Dim fallo As Boolean
        Dim DescripcionError As String
        Dim ContenidoWeb As String
    End Structure
End Class
