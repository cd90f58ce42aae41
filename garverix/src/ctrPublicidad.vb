''' <summary>
''' Shows a rotating banner in an embedded browser. Cargar writes a fixed page, fills ds from an
''' embedded XML resource, starts the timer, then fetches a remote XML feed on a worker thread. If
''' that feed has at least one row in its first table, AplicarDatos swaps it in on the UI thread.
''' Each timer tick moves n to the next row of ds's first table, sets the next interval from that
''' row, and rewrites the element with id "a". New-window requests go to the system browser only for
''' http or https URLs.
''' </summary>
Public Class ctrPublicidad
    Dim ds As DataSet
    ''' <summary>
    ''' Index of the row last shown. Because it starts at 0, the first tick shows row 1.
    ''' </summary>
    Dim n As Long

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Class ThreadCarga


        Public Event getXML(ByVal sXml As Xml.XmlValidatingReader)

        ''' <summary>
        ''' Runs on a worker thread. A failed request or any exception raises nothing, so the
        ''' embedded set stays in use.
        ''' </summary>
        Public Sub cargarThread()
            Try
                Dim cPetic As New clsHTTP
                Dim respuesta As clsHTTP.TResultado
                respuesta = cPetic.RequestHTTP("http://dms.example/publi/publi.xml", 30000)
                If Not respuesta.fallo Then
                    Dim sBuffer3 As New System.IO.StringReader(respuesta.ContenidoWeb)
                    Dim oTextReader As New Xml.XmlTextReader(sBuffer3)
                    ' Clearing the resolvers on both readers keeps external references from being
                    ' fetched while parsing.
                    oTextReader.XmlResolver = Nothing
                    Dim oXMLValidating As New Xml.XmlValidatingReader(oTextReader)
                    oXMLValidating.XmlResolver = Nothing
                    ' The handler runs on this worker thread, not the UI thread.
                    RaiseEvent getXML(oXMLValidating)
                End If
            Catch ex As Exception
            End Try
        End Sub

    End Class

    Public Sub Cargar()
        Dim strStyle As String = "<style>" & vbCrLf & _
"a:hover {color:FF6f000; text-decoration: underline;}" & vbCrLf & _
"a {color:FF6000; text-decoration: underline;}" & vbCrLf & _
"body {font-size: 12px;font-family: Arial, Helvetica, sans-serif;color: #FFFFFF;}" & vbCrLf & _
"</style>"

        AxWebBrowser1.Navigate("about:blank")
        Dim prerequitos As New clsPrerequisitos

        ' The div with id "a" is the element every timer tick overwrites.
        AxWebBrowser1.Document.write("<HTML><HEAD>" & strStyle & "</HEAD><BODY SCROLL=NO TOPMARGIN=0 LEFTMARGIN=0 MARGINHEIGHT=0 MARGINWIDTH=0>" _
            & "<div id='a' style='position:absolute;width:100%;height:100%;background-color: #294D73;background-image: url(http://dms.example/publi/back.jpg);background-repeat: repeat;'><b>&nbsp;&nbsp;&nbsp; Melbeto Mensajes SMS<b> v." & prerequitos.version & "</div></BODY></HTML>")
        prerequitos = Nothing

        ds = New DataSet
        ' The resource name is the assembly name plus ".publi.xml". It gives ads to show before,
        ' or without, the remote feed.
        Using publiStream As System.IO.Stream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Reflection.Assembly.GetExecutingAssembly.GetName.Name & ".publi.xml")
            ds.ReadXml(publiStream)
        End Using
        Timer1.Enabled = True

        Dim thrd As New ThreadCarga
        AddHandler thrd.getXML, AddressOf cargarThread
        Dim dthcarga As New System.Threading.Thread(AddressOf thrd.cargarThread)
        dthcarga.Start()
    End Sub

    Private Sub cargarThread(ByVal sBuffer3 As System.Xml.XmlValidatingReader)
        Dim dsNuevo As New DataSet
        Try
            dsNuevo.ReadXml(sBuffer3)
            ' An empty feed keeps the current set, so the tick never indexes an empty table.
            If dsNuevo.Tables.Count > 0 AndAlso dsNuevo.Tables(0).Rows.Count > 0 Then
                ' BeginInvoke moves the swap of ds onto the control's UI thread.
                Me.BeginInvoke(New Action(Of DataSet)(AddressOf AplicarDatos), dsNuevo)
            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine(ex.ToString())
        End Try

    End Sub

    Private Sub AplicarDatos(ByVal dsNuevo As DataSet)
        ds = dsNuevo
        Timer1.Enabled = True
    End Sub

    Private Sub Reload()
        ds = Nothing
        ds = New DataSet
        ds.ReadXml("http://dms.example/publi/publi.xml")
    End Sub


    Private Sub Timer1_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        ' A failing statement is skipped, so the timer is still re-enabled at the end.
        On Error Resume Next

        n += 1
        ' Wraps around. With 3 rows, n goes 1, 2, then 3 becomes 0.
        If n > ds.Tables(0).Rows.Count - 1 Then n = 0
        Timer1.Enabled = False

        ' secondsExposition is converted to milliseconds, so 5 gives 5000.
        Timer1.Interval = 1000 * ds.Tables(0).Rows(n)("secondsExposition")

        AxWebBrowser1.Document.getElementById("a").innerHTML = "<div id='b' style='position:absolute;width:100%;height:100%; " & ds.Tables(0).Rows(n)("bodystyle") & "'><table border=0><tr><td>&nbsp;</td><td style='font-size:11px'>" & ds.Tables(0).Rows(n)("html") & "</td></tr></table></div>"

        AxWebBrowser1.Document.close()

        Timer1.Enabled = True

    End Sub

    Private Sub AxWebBrowser1_NewWindow3(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NewWindow3Event) Handles AxWebBrowser1.NewWindow3
        Dim destino As Uri = Nothing
        ' Anything that is not an absolute http or https URL is not opened.
        If Uri.TryCreate(e.bstrUrl, UriKind.Absolute, destino) AndAlso _
            (destino.Scheme = Uri.UriSchemeHttp OrElse destino.Scheme = Uri.UriSchemeHttps) Then
            Process.Start(destino.AbsoluteUri)
        End If
    End Sub

End Class
