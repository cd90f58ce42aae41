' Shows a sequence of tips read from an XML resource embedded in the assembly, one at a time in a
' WebBrowser, with buttons to step backward and forward. The constructor reads the last viewed
' position from user configuration and then loads the rows. It writes an HTML template and fills
' its message div for that position. _idCursor tracks the tip shown, and the closing handler saves
' it with the checkbox state.
Imports System.Reflection
Public Class frmSuggest
    ''' <summary>
    ''' Rows from the resource's first table that match the filter; Nothing when reading failed.
    ''' </summary>
    Private Sugerencias() As DataRow
    ''' <summary>
    ''' Index into Sugerencias of the tip on screen.
    ''' </summary>
    Private _idCursor As Long
    Sub New()

        ' Llamada necesaria para diseñador.
        InitializeComponent()
        loadSkin()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim ks As New clsConfig
        Dim suggest_id As String = ks.read(clsConfig.TipoConfig.usuario, "suggest_id")
        ks = Nothing
        ' An empty stored value starts at the first tip, index 0.
        If suggest_id = "" Then
            cargarSugerencias(0, "")
        Else
            cargarSugerencias(CLng(suggest_id), "")
        End If
    End Sub
    Private Sub loadSkin()
    End Sub
    Private Sub readSuggest(Optional ByVal filter As String = "")
        Dim ds As New DataSet
        Try
            ' Any failure here, such as a missing stream or no table, is caught and leaves
            ' Sugerencias as Nothing.
            ds.ReadXml(Assembly.GetExecutingAssembly.GetManifestResourceStream(Assembly.GetExecutingAssembly().GetName().Name & ".suugest.xml"))
            ' An empty filter string makes Select return every row.
            Sugerencias = ds.Tables(0).Select(filter)
        Catch ex As Exception
            Sugerencias = Nothing
        End Try

    End Sub
    Private Sub cargarSugerencias(ByVal id As Long, ByVal filter As String)
        readSuggest(filter)
        TemplateHTML()
        ' A failed read and an empty result both show the same F1 help text instead of a tip.
        If Sugerencias Is Nothing Then
            Me.WebBrowser1.Document.Write("<br>")
            Me.WebBrowser1.Document.Write("<span class='texto1'>Pulse F1 para obtener la ayuda de la aplicación.<br>El nuevo sistema de Ayuda inteligente, le permite mostrar la Ayuda sobre un tema, según en la sección en la que se encuentre.</span>")
        Else
            If Sugerencias.Length = 0 Then
                Me.WebBrowser1.Document.Write("<br>")
                Me.WebBrowser1.Document.Write("<span class='texto1'>Pulse F1 para obtener la ayuda de la aplicación.<br>El nuevo sistema de Ayuda inteligente, le permite mostrar la Ayuda sobre un tema, según en la sección en la que se encuentre.</span>")
            Else
                mostrarSugerencias(id)
            End If
        End If
    End Sub
    Private Sub mostrarSugerencias(ByVal id As Long)
        ' id is used directly as an array index, so it must lie within 0 to Length - 1.
        Label1.Text = "   " & Sugerencias(CInt(id))("title")
        WebBrowser1.Document.GetElementById("message").InnerHtml = CStr(Sugerencias(CInt(id))("message"))
        ' With 3 tips and id 2, Before is enabled and Next is disabled.
        btnBefore.Enabled = (id > 0)
        btnNext.Enabled = (id < (Sugerencias.Length - 1))
        _idCursor = id
    End Sub
    Private Sub TemplateHTML()
        ' The message div written below is the element mostrarSugerencias fills by id.
        WebBrowser1.Navigate("about:blank")
        WebBrowser1.Document.Write("<html><head><style>")
        WebBrowser1.Document.Write(".titulo1 {  font-family: Arial, Helvetica, sans-serif; font-size: 20px; color: #FF6000; font-weight: bold}")
        WebBrowser1.Document.Write(".texto1 {  font-family: Arial, Helvetica, sans-serif; font-size: 12px; color: #2F4F70; text-align: justify}")
        WebBrowser1.Document.Write("</style></head><body bgcolor='#FFFAF7' leftmargin='5' topmargin='0' marginwidth='0' marginheight='0'>")
        WebBrowser1.Document.Write("</body></html>")
        WebBrowser1.Document.Write("<div id='title' class='titulo1'></div>")
        WebBrowser1.Document.Write("<br>")
        WebBrowser1.Document.Write("<div id='message' class='texto1'></div>")
        WebBrowser1.Document.Write("</body></html>")
    End Sub
    Private Sub btnBefore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBefore.Click
        ' The guard keeps the cursor at 0 when the first tip is already shown.
        If _idCursor > 0 Then _idCursor -= 1
        mostrarSugerencias(_idCursor)
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If _idCursor < (Sugerencias.Length - 1) Then _idCursor += 1
        mostrarSugerencias(_idCursor)
    End Sub
    Private Sub frmSuggest_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim ms As New clsConfig
        If CheckBox1.Visible Then
            ' The checkbox state is stored as "1" or "0".
            ms.write(clsConfig.TipoConfig.usuario, "suggest_visible", CStr(IIf(CheckBox1.Checked, "1", "0")))
        End If
        ' The next construction resumes at this tip.
        ms.write(clsConfig.TipoConfig.usuario, "suggest_id", CStr(_idCursor))
        ms = Nothing
    End Sub

    Private Sub frmSuggest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
