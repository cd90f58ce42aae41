' Stand-in for the dcXMLSend report client (XMLSendClass.ReportEnvio / ReportMensajes and their
' filter and result types). It asks the gateway stand-in server for the report data.
'
' Request: POST {https|http}://www.smsplatform.example/AP/Report.servlet.Servlet (http when the
' HKCU value disablessl under SOFTWARE\Melbeto\Melbeto Mensajes SMS is "1"), Content-Type
' application/x-www-form-urlencoded, body in ISO-8859-1, not URL-encoded, like dcXMLSendNet's:
'   xml=<?xml version="1.0" encoding="ISO-8859-1"?><TXEnvio><Autentificacion>
'     <Usuario>hex(usuario)</Usuario><Passwd>hex(clave)</Passwd><Idcli>codcli</Idcli>
'   </Autentificacion><Report tipo="envios|mensajes" periodo="hoy|todos|mes|semana|intervalo"
'     desde="yyyy-MM-dd" hasta="yyyy-MM-dd" orden="asc|desc" max="15" ndesde="1" idreport="0"/>
'   </TXEnvio>CRLF
' hex = two hex digits per ISO-8859-1 byte, as in the V2 Autentificacion of dcXMLSendNet.
' desde/hasta are "" unless periodo="intervalo". ndesde is the 1-based first row wanted, max the
' number of rows; idreport (mensajes only, 0 = any) limits the messages to one send.
'
' Reply (read with DataSet.ReadXml; any root element):
'   <RXReport>
'     <Autentificacion><Resultado>1</Resultado><Comentario>OK</Comentario></Autentificacion>
'     <Total><nTotal>40</nTotal></Total>          (rows matching, before paging)
'     <Envio><IdReport/><Estado/><FechaEnviado/><TotalMensajes/><TotalCreditos/><MErrores/>
'       <MConfirmados/></Envio> ...                (tipo="envios")
'     <Mensaje><Movil/><NombreContacto/><EstadoDescripcion/><NMens/><FechaEnviado/>
'       <FechaEntregado/><FechaConfirmacion/><Remitente/><TextoMensaje/><idSend/></Mensaje> ...
'   </RXReport>                                    (tipo="mensajes")
' Resultado "1" = authenticated, anything else = refused with Comentario.
Imports System.Data
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Linq
Imports Microsoft.Win32

Namespace dcXMLSend

    Public Enum ePeriodo
        Hoy
        Todos
        MesEnCurso
        SemanaEnCurso
        Intervalo
        Fecha = Hoy
        Mes = MesEnCurso
        Semana = SemanaEnCurso
    End Enum

    Public Enum eOrden
        Ascendente
        Descendente
    End Enum

    Public Class ReportFiltro
        Public Property PeriodoFecha As ePeriodo = ePeriodo.Todos
        Public Property Ordenacion As eOrden = eOrden.Descendente
        Public Property MaxNumeroResultados As Integer = 15
        ''' <summary>1-based number of the first row wanted.</summary>
        Public Property nDesde As Long = 1
        Public Property IdReport As Long
        Friend FechaDesde As Date
        Friend FechaHasta As Date

        ''' <summary>The dates used when PeriodoFecha is Intervalo.</summary>
        Public Sub AsignarPeriodoFecha(ByVal desde As Date, ByVal hasta As Date)
            FechaDesde = desde
            FechaHasta = hasta
        End Sub
    End Class

    Public Class ReportResult
        Public Property Autentificado As Boolean
        Public Property Comentario As String = ""
        Public Property HayError As Boolean
        Public Property ErrorDescripcion As String = ""
        ''' <summary>Rows matching the filter on the server.</summary>
        Public Property nTotal As Long
        ''' <summary>Rows in this reply.</summary>
        Public Property nFilas As Long
    End Class

    Public Class ReportResultEnvios
        Inherits ReportResult
        Public ReadOnly Property Envios As New List(Of ReportResultEnviosItem)
    End Class

    Public Class ReportResultEnviosItem
        Public Property IdReport As String
        Public Property Estado As String
        Public Property FechaEnviado As String
        Public Property TotalMensajes As String
        Public Property TotalCreditos As String
        Public Property MErrores As String
        Public Property MConfirmados As String
    End Class

    Public Class ReportResultMensajes
        Inherits ReportResult
        Public ReadOnly Property Mensajes As New List(Of ReportResulMensajesItem)
    End Class

    Public Class ReportResulMensajesItem
        Public Property Movil As String
        Public Property NombreContacto As String
        Public Property EstadoDescripcion As String
        Public Property NMens As String
        Public Property FechaEnviado As String
        Public Property FechaEntregado As String
        Public Property FechaConfirmacion As String
        Public Property Remitente As String
        Public Property TextoMensaje As String
        Public Property idSend As String
    End Class

    Public Class XMLSendClass
        Public Property Usuario As String = ""
        Public Property Clave As String = ""
        Public Property CodCli As String = ""

        Public Function ReportEnvio(ByVal filtro As ReportFiltro) As ReportResultEnvios
            Dim res As New ReportResultEnvios
            Dim ds As DataSet = Pedir("envios", filtro, res)
            If ds IsNot Nothing AndAlso ds.Tables.Contains("Envio") Then
                For Each f As DataRow In ds.Tables("Envio").Rows
                    res.Envios.Add(New ReportResultEnviosItem With {.IdReport = Campo(f, "IdReport"), .Estado = Campo(f, "Estado"),
                        .FechaEnviado = Campo(f, "FechaEnviado"), .TotalMensajes = Campo(f, "TotalMensajes"),
                        .TotalCreditos = Campo(f, "TotalCreditos"), .MErrores = Campo(f, "MErrores"), .MConfirmados = Campo(f, "MConfirmados")})
                Next
            End If
            res.nFilas = res.Envios.Count
            Return res
        End Function

        Public Function ReportMensajes(ByVal filtro As ReportFiltro) As ReportResultMensajes
            Dim res As New ReportResultMensajes
            Dim ds As DataSet = Pedir("mensajes", filtro, res)
            If ds IsNot Nothing AndAlso ds.Tables.Contains("Mensaje") Then
                For Each f As DataRow In ds.Tables("Mensaje").Rows
                    res.Mensajes.Add(New ReportResulMensajesItem With {.Movil = Campo(f, "Movil"), .NombreContacto = Campo(f, "NombreContacto"),
                        .EstadoDescripcion = Campo(f, "EstadoDescripcion"), .NMens = Campo(f, "NMens"), .FechaEnviado = Campo(f, "FechaEnviado"),
                        .FechaEntregado = Campo(f, "FechaEntregado"), .FechaConfirmacion = Campo(f, "FechaConfirmacion"),
                        .Remitente = Campo(f, "Remitente"), .TextoMensaje = Campo(f, "TextoMensaje"), .idSend = Campo(f, "idSend")})
                Next
            End If
            res.nFilas = res.Mensajes.Count
            Return res
        End Function

        ''' <summary>Posts the request and fills the authentication and total of res. Nothing on failure.</summary>
        Private Function Pedir(ByVal tipo As String, ByVal f As ReportFiltro, ByVal res As ReportResult) As DataSet
            Dim intervalo As Boolean = f.PeriodoFecha = ePeriodo.Intervalo
            Dim xml As New XElement("TXEnvio",
                New XElement("Autentificacion", New XElement("Usuario", Hexa(Usuario)), New XElement("Passwd", Hexa(Clave)), New XElement("Idcli", If(CodCli, ""))),
                New XElement("Report", New XAttribute("tipo", tipo), New XAttribute("periodo", Periodo(f.PeriodoFecha)),
                    New XAttribute("desde", If(intervalo, f.FechaDesde.ToString("yyyy-MM-dd"), "")),
                    New XAttribute("hasta", If(intervalo, f.FechaHasta.ToString("yyyy-MM-dd"), "")),
                    New XAttribute("orden", If(f.Ordenacion = eOrden.Ascendente, "asc", "desc")),
                    New XAttribute("max", f.MaxNumeroResultados), New XAttribute("ndesde", f.nDesde), New XAttribute("idreport", f.IdReport)))
            Dim latin1 As Encoding = Encoding.GetEncoding("ISO-8859-1")
            Dim cuerpo As Byte() = latin1.GetBytes("xml=<?xml version=""1.0"" encoding=""ISO-8859-1""?>" & xml.ToString(SaveOptions.DisableFormatting) & vbCrLf)
            Try
                Dim peticion As HttpWebRequest = CType(WebRequest.Create(URL()), HttpWebRequest)
                peticion.Method = "POST"
                peticion.ContentType = "application/x-www-form-urlencoded"
                peticion.ContentLength = cuerpo.Length
                peticion.Timeout = 30000
                Using s As Stream = peticion.GetRequestStream()
                    s.Write(cuerpo, 0, cuerpo.Length)
                End Using
                Dim ds As New DataSet
                Using respuesta As WebResponse = peticion.GetResponse()
                    ds.ReadXml(respuesta.GetResponseStream())
                End Using
                If ds.Tables.Contains("Autentificacion") AndAlso ds.Tables("Autentificacion").Rows.Count > 0 Then
                    Dim a As DataRow = ds.Tables("Autentificacion").Rows(0)
                    res.Autentificado = Campo(a, "Resultado") = "1"
                    res.Comentario = Campo(a, "Comentario")
                End If
                If ds.Tables.Contains("Total") AndAlso ds.Tables("Total").Rows.Count > 0 Then
                    res.nTotal = CLng(Val(Campo(ds.Tables("Total").Rows(0), "nTotal")))
                End If
                Return ds
            Catch ex As Exception
                res.HayError = True
                res.ErrorDescripcion = ex.Message
                ' Shown by the callers when the request never got an answer.
                res.Comentario = ex.Message
                Return Nothing
            End Try
        End Function

        Private Shared Function URL() As String
            Dim k As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Melbeto\Melbeto Mensajes SMS")
            Dim http As Boolean = k IsNot Nothing AndAlso CStr(k.GetValue("disablessl", "")) = "1"
            Return If(http, "http", "https") & "://www.smsplatform.example/AP/Report.servlet.Servlet"
        End Function

        Private Shared Function Periodo(ByVal p As ePeriodo) As String
            Select Case p
                Case ePeriodo.Hoy : Return "hoy"
                Case ePeriodo.MesEnCurso : Return "mes"
                Case ePeriodo.SemanaEnCurso : Return "semana"
                Case ePeriodo.Intervalo : Return "intervalo"
                Case Else : Return "todos"
            End Select
        End Function

        Private Shared Function Hexa(ByVal s As String) As String
            Dim sb As New StringBuilder
            For Each b As Byte In Encoding.GetEncoding("ISO-8859-1").GetBytes(If(s, ""))
                sb.Append(b.ToString("X2"))
            Next
            Return sb.ToString()
        End Function

        Private Shared Function Campo(ByVal f As DataRow, ByVal columna As String) As String
            If Not f.Table.Columns.Contains(columna) OrElse f.IsNull(columna) Then Return ""
            Return CStr(f(columna))
        End Function
    End Class

End Namespace
