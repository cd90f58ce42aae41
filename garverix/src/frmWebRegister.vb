''' <summary>
''' Hosts a browser control for online registration. Nothing loads until cargar is called: it docks
''' the progress bar in the status bar and starts navigation. The browser's events then update the
''' status text and progress bar. A page that reports success passes its username and password to
''' NewRegistro. At load, a clsConfig check decides whether Panel1 is shown. Button1 asks clsConfig
''' for the site change; on success it sets a module-wide flag, raises cerrarprograma and closes.
''' </summary>
Public Class frmWebRegister

    Public Event cerrarprograma()
    Public Event NewRegistro(ByVal username As String, ByVal password As String)

    Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete
        StatusBarPanel2.Text = "conectado"
        ' Pages without the form frmregwok and its result field are ignored. Credentials are
        ' raised only when that field reads "ok".
        Dim registrado As Boolean = False
        Dim usuario As String = Nothing
        Dim clave As String = Nothing
        ' Late-bound access to the page fails with an exception when the expected elements are
        ' absent, and the empty Catch turns that into "not registered".
        Try
            If AxWebBrowser1.Document.frmregwok.result.Value = "ok" Then
                usuario = AxWebBrowser1.Document.frmregwok.username.Value
                clave = AxWebBrowser1.Document.frmregwok.passwd.Value
                registrado = True
            End If
        Catch ex As Exception
        End Try
        ' The event is raised outside the Try, so exceptions thrown by subscribers are not
        ' swallowed by the empty Catch.
        If registrado Then
            RaiseEvent NewRegistro(usuario, clave)
        End If
    End Sub

    Private Sub AxWebBrowser1_ProgressChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_ProgressChangeEvent) Handles AxWebBrowser1.ProgressChange
        ' The bar is hidden whenever the reported maximum is not positive, for example when the
        ' browser signals that loading has finished.
        ProgressBar1.Visible = e.progressMax > 0
        ProgressBar1.Maximum = e.progressMax
        ' ProgressBar rejects a Value outside Minimum..Maximum, so out-of-range reports are
        ' skipped; with Maximum 100, a progress of 150 leaves the bar unchanged.
        If e.progress >= ProgressBar1.Minimum And e.progress <= ProgressBar1.Maximum Then
            ProgressBar1.Value = e.progress
        End If
    End Sub

    Private Sub AxWebBrowser1_NavigateError(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateErrorEvent) Handles AxWebBrowser1.NavigateError
        StatusBarPanel2.Text = "error al conectar con la plataforma"
    End Sub

    Public Sub cargar()
        StatusBarPanel2.Text = "conectado a la plataforma ..."
        ' The bar becomes a child of the status bar and sits over the first panel, 3 px from the
        ' top and 4 px shorter than the status bar.
        StatusBar1.Controls.Add(ProgressBar1)

        With ProgressBar1
            .Top = 3
            .Left = 0
            .Height = StatusBar1.Height - 4
            .Width = StatusBarPanel1.Width - 1
        End With
        ' It stays hidden until ProgressChange reports a positive maximum.
        ProgressBar1.Visible = False
        AxWebBrowser1.Navigate("https://www.descomsms.com/AP/admin.AdminTelapp?action=DMstartRegistration")
    End Sub

    Private Sub frmWebRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = My.Resources.dms1
        Dim config As New clsConfig
        ' Panel1 is shown only when the clsConfig check returns False.
        Panel1.Visible = Not config.MelbetoSMSEnSitioConfianza()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim config As New clsConfig
        If config.MelbetoSMSActivarEnSitioConfianza() Then
            MsgBox("Se ha agregado descomsms.com como sitio de confianza. Se requiere que reinicie la aplicación.", MsgBoxStyle.Information, "Información")
            ' The flag is set before the event is raised, so cerrarprograma handlers already see
            ' it as True.
            Module1.CerrarPrograma = True
            RaiseEvent cerrarprograma()
            Me.Close()
        Else
            MsgBox("No se ha podido agregar descomsms.com como sitio de confianza. Contacte con nostros para más información", MsgBoxStyle.Exclamation, "Advertencia")
        End If
    End Sub
End Class
