Imports System.IO
Imports System.Net

''' <summary>
''' Peticiones HTTP de la libreria. Nunca lanza: los fallos vuelven en TResultado.
''' </summary>
Public Class clsHTTP
    Public Enum TPOST
        PETICION_POST
    End Enum

    Public Structure TResultado
        Dim fallo As Boolean
        Dim ContenidoWeb As String
        Dim ex As Exception
    End Structure

    ''' <summary>
    ''' POST del cuerpo tal cual (sin codificar) en bytes ISO-8859-1; la respuesta se lee en ISO-8859-1.
    ''' </summary>
    Public Function RequestHTTP(ByVal url As String, ByVal tipo As TPOST, ByVal datos As Object, ByVal timeout As Integer) As TResultado
        Dim r As TResultado
        Try
            Dim cuerpo As Byte() = Funciones.Latin1.GetBytes(CStr(datos))
            Dim req As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            req.Method = "POST"
            req.ContentType = "application/x-www-form-urlencoded"
            req.ContentLength = cuerpo.Length
            req.Timeout = timeout
            req.ReadWriteTimeout = timeout
            Using s As Stream = req.GetRequestStream()
                s.Write(cuerpo, 0, cuerpo.Length)
            End Using
            Using resp As WebResponse = req.GetResponse(), lector As New StreamReader(resp.GetResponseStream(), Funciones.Latin1)
                r.ContenidoWeb = lector.ReadToEnd()
            End Using
        Catch ex As Exception
            r.fallo = True
            r.ex = ex
        End Try
        Return r
    End Function
End Class
