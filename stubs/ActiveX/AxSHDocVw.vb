' Stand-in for the Internet Explorer WebBrowser ActiveX wrapper (AxSHDocVw.AxWebBrowser, its
' events and their argument classes). The page is kept here as HTML text: Navigate downloads it
' (WebClient, raising ProgressChange, then DocumentComplete or NavigateError) and decodes it with
' the charset that the response names (UTF-8 when it names none), and Document is a
' late-bound object with write(html), close(), getElementById(id).innerHTML and forms by name
' (Document.form.field.Value, the field's value attribute). The page is shown in a WinForms
' WebBrowser where it can render; Mono's WebBrowser has no engine here, so on Mono the page's
' text is shown in a read-only text box instead. OcxState is accepted and ignored.
Imports System.ComponentModel
Imports System.Dynamic
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace AxSHDocVw

    Public Class AxWebBrowser
        Inherits UserControl
        Implements ISupportInitialize

        Public Event NewWindow3(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NewWindow3Event)
        Public Event DocumentComplete(ByVal sender As Object, ByVal e As DWebBrowserEvents2_DocumentCompleteEvent)
        Public Event ProgressChange(ByVal sender As Object, ByVal e As DWebBrowserEvents2_ProgressChangeEvent)
        Public Event NavigateError(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NavigateErrorEvent)

        Private ReadOnly _documento As Documento
        Private ReadOnly _vista As Control
        Private _cliente As WebClient
        Private _url As String

        Public Sub New()
            _documento = New Documento(Me)
            If Type.GetType("Mono.Runtime") Is Nothing Then
                Dim wb As New WebBrowser
                wb.ScriptErrorsSuppressed = True
                AddHandler wb.Navigating, AddressOf Vista_Navigating
                AddHandler wb.NewWindow, AddressOf Vista_NewWindow
                _vista = wb
            Else
                _vista = New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
            End If
            _vista.Dock = DockStyle.Fill
            Controls.Add(_vista)
        End Sub

        Public Property OcxState As AxHost.State

        Public ReadOnly Property Document As Object
            Get
                Return _documento
            End Get
        End Property

        Public Sub Navigate(ByVal url As String)
            If _cliente IsNot Nothing Then _cliente.CancelAsync()
            _url = url
            If url.StartsWith("about:", StringComparison.OrdinalIgnoreCase) Then
                _documento.Cargar("")
                RaiseEvent DocumentComplete(Me, New DWebBrowserEvents2_DocumentCompleteEvent())
                Exit Sub
            End If
            _cliente = New WebClient
            AddHandler _cliente.DownloadProgressChanged, AddressOf Cliente_Progreso
            AddHandler _cliente.DownloadDataCompleted, AddressOf Cliente_Completado
            _cliente.DownloadDataAsync(New Uri(url))
        End Sub

        Private Sub Cliente_Progreso(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs)
            Dim total As Long = Math.Max(0, e.TotalBytesToReceive)
            RaiseEvent ProgressChange(Me, New DWebBrowserEvents2_ProgressChangeEvent(CInt(Math.Min(e.BytesReceived, total)), CInt(total)))
        End Sub

        Private Sub Cliente_Completado(ByVal sender As Object, ByVal e As DownloadDataCompletedEventArgs)
            If e.Cancelled OrElse sender IsNot _cliente Then Exit Sub
            RaiseEvent ProgressChange(Me, New DWebBrowserEvents2_ProgressChangeEvent(0, 0))
            If e.Error IsNot Nothing Then
                _documento.Cargar("<p>" & WebUtility.HtmlEncode(_url & ": " & e.Error.Message) & "</p>")
                RaiseEvent NavigateError(Me, New DWebBrowserEvents2_NavigateErrorEvent())
            Else
                Dim charset As Match = Regex.Match(If(_cliente.ResponseHeaders(HttpResponseHeader.ContentType), ""), "charset\s*=\s*""?([\w.:-]+)", RegexOptions.IgnoreCase)
                _documento.Cargar(If(charset.Success, System.Text.Encoding.GetEncoding(charset.Groups(1).Value), System.Text.Encoding.UTF8).GetString(e.Result))
                RaiseEvent DocumentComplete(Me, New DWebBrowserEvents2_DocumentCompleteEvent())
            End If
        End Sub

        ''' <summary>Shows the page: rendered in the WebBrowser, else its text. Always on the control's thread.</summary>
        Friend Sub Mostrar(ByVal html As String)
            If InvokeRequired Then
                BeginInvoke(New Action(Of String)(AddressOf Mostrar), html)
            ElseIf TypeOf _vista Is WebBrowser Then
                CType(_vista, WebBrowser).DocumentText = html
            Else
                Dim t As String = Regex.Replace(html, "<(style|script)\b.*?</\1\s*>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                t = Regex.Replace(t, "<br\s*/?>|</(p|div|tr|h\d)\s*>", vbCrLf, RegexOptions.IgnoreCase)
                _vista.Text = WebUtility.HtmlDecode(Regex.Replace(t, "<[^>]*>", "")).Trim()
            End If
        End Sub

        ' Links followed in the WebBrowser go through Navigate, so the page here stays the shown one.
        Private Sub Vista_Navigating(ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs)
            If e.Url.Scheme <> "about" Then
                e.Cancel = True
                Navigate(e.Url.AbsoluteUri)
            End If
        End Sub

        ' A link that asks for a new window: the hovered link's address is in StatusText.
        Private Sub Vista_NewWindow(ByVal sender As Object, ByVal e As CancelEventArgs)
            e.Cancel = True
            RaiseEvent NewWindow3(Me, New DWebBrowserEvents2_NewWindow3Event(CType(_vista, WebBrowser).StatusText))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The page, as AxWebBrowser.Document. A form is read as a member named like it.</summary>
    Public Class Documento
        Inherits DynamicObject

        Private ReadOnly _control As AxWebBrowser
        Private _html As String = ""
        Private _abierto As Boolean

        Friend Sub New(ByVal control As AxWebBrowser)
            _control = control
        End Sub

        Friend Sub Cargar(ByVal html As String)
            _html = html
            _abierto = False
            _control.Mostrar(_html)
        End Sub

        ''' <summary>Adds to the page being written; the first write after a load starts a new page.</summary>
        Public Sub write(ByVal html As String)
            If Not _abierto Then _html = ""
            _abierto = True
            _html &= html
            _control.Mostrar(_html)
        End Sub

        Public Sub close()
            _abierto = False
        End Sub

        ''' <summary>The element with that id, or Nothing.</summary>
        Public Function getElementById(ByVal id As String) As Object
            Dim ini, fin As Integer
            Return If(Rango(id, ini, fin), New Elemento(Me, id), Nothing)
        End Function

        Friend Property InnerHtml(ByVal id As String) As String
            Get
                Dim ini, fin As Integer
                Return If(Rango(id, ini, fin), _html.Substring(ini, fin - ini), "")
            End Get
            Set(ByVal value As String)
                Dim ini, fin As Integer
                If Not Rango(id, ini, fin) Then Exit Property
                _html = _html.Substring(0, ini) & value & _html.Substring(fin)
                _control.Mostrar(_html)
            End Set
        End Property

        ''' <summary>Start and end of the contents of the element with that id (nesting counted).</summary>
        Private Function Rango(ByVal id As String, ByRef ini As Integer, ByRef fin As Integer) As Boolean
            Dim m As Match = Regex.Match(_html, "<(\w+)[^>]*\sid\s*=\s*(['""]?)" & Regex.Escape(id) & "\2(?=[\s/>])[^>]*>", RegexOptions.IgnoreCase)
            If Not m.Success Then Return False
            ini = m.Index + m.Length
            fin = _html.Length
            Dim nivel As Integer = 1
            Dim t As Match = Regex.Match(_html.Substring(ini), "<(/?)" & m.Groups(1).Value & "\b[^>]*>", RegexOptions.IgnoreCase)
            While t.Success
                nivel += If(t.Groups(1).Value = "/", -1, 1)
                If nivel = 0 Then
                    fin = ini + t.Index
                    Exit While
                End If
                t = t.NextMatch()
            End While
            Return True
        End Function

        Public Overrides Function TryGetMember(ByVal binder As GetMemberBinder, ByRef result As Object) As Boolean
            Dim m As Match = Regex.Match(_html, "<form\b[^>]*\sname\s*=\s*(['""]?)" & Regex.Escape(binder.Name) & "\1(?=[\s/>])[^>]*>(.*?)(</form|$)", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            result = New Formulario(If(m.Success, m.Groups(2).Value, ""))
            Return True
        End Function
    End Class

    Public Class Elemento
        Private ReadOnly _documento As Documento
        Private ReadOnly _id As String

        Friend Sub New(ByVal documento As Documento, ByVal id As String)
            _documento = documento
            _id = id
        End Sub

        Public Property innerHTML As String
            Get
                Return _documento.InnerHtml(_id)
            End Get
            Set(ByVal value As String)
                _documento.InnerHtml(_id) = value
            End Set
        End Property
    End Class

    ''' <summary>A form of the page; a field is read as a member named like it ("" when missing).</summary>
    Public Class Formulario
        Inherits DynamicObject

        Private ReadOnly _html As String

        Friend Sub New(ByVal html As String)
            _html = html
        End Sub

        Public Overrides Function TryGetMember(ByVal binder As GetMemberBinder, ByRef result As Object) As Boolean
            Dim campo As String = Regex.Match(_html, "<input\b[^>]*\sname\s*=\s*(['""]?)" & Regex.Escape(binder.Name) & "\1(?=[\s/>])[^>]*>", RegexOptions.IgnoreCase).Value
            Dim v As Match = Regex.Match(campo, "\svalue\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>]*))", RegexOptions.IgnoreCase)
            result = New Campo(WebUtility.HtmlDecode(v.Groups(1).Value & v.Groups(2).Value & v.Groups(3).Value))
            Return True
        End Function
    End Class

    Public Class Campo
        Friend Sub New(ByVal value As String)
            Me.Value = value
        End Sub
        Public Property Value As String
    End Class

    Public Class DWebBrowserEvents2_NewWindow3Event
        Public Sub New(ByVal bstrUrl As String)
            Me.bstrUrl = bstrUrl
        End Sub
        Public bstrUrl As String
    End Class

    Public Class DWebBrowserEvents2_DocumentCompleteEvent
    End Class

    Public Class DWebBrowserEvents2_ProgressChangeEvent
        Public Sub New(ByVal progress As Integer, ByVal progressMax As Integer)
            Me.progress = progress
            Me.progressMax = progressMax
        End Sub
        Public progress As Integer
        Public progressMax As Integer
    End Class

    Public Class DWebBrowserEvents2_NavigateErrorEvent
    End Class

End Namespace
