''' <summary>
''' A user control that takes a media file chosen in a file dialog, captured from a webcam or passed
''' in by a caller, and classifies it. It previews the file in the embedded Windows Media Player and
''' shows the file's name and size. Every source goes through Agregar_Multimedia. That method sets
''' the shared tipo field, which Panel1_Paint reads to draw a matching icon, and stores the path in
''' btnOpen.Tag, which MenuItem1_Click hands to the viewer form. _isQuickTime is read from user
''' configuration on Load and stays False until then, and it decides whether the player is shown.
''' vaciar resets this state.
''' </summary>
Public Class ctrEnvioMultimedia
    Inherits System.Windows.Forms.UserControl
    Public tipo As clsUpLoadMultimedia.eTipoMultimedia
    Private _isQuickTime As Boolean

    Public Sub vaciar()
        ' Each reset step still runs if an earlier one raises, for example when the player control
        ' cannot be reached.
        On Error Resume Next
        Me.lblinfo.Text = "Seleccione un fichero multimedia para enviar."
        Me.txtTitulo.Text = ""
        Me.btnOpen.Tag = ""
        Me.AxWindowsMediaPlayer1.Visible = False
        Me.tipo = 0
        Me.AxWindowsMediaPlayer1.URL = ""
    End Sub
    Private Sub ctrEnvioMultimedia_BackColorChanged(ByVal sender As Object, _
       ByVal e As System.EventArgs) Handles MyBase.BackColorChanged

        Me.Panel2.BackColor = Me.BackColor

    End Sub

    Private Sub ctrEnvioMultimedia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The filter is built as description|pattern pairs, so the dialog offers five entries in
        ' this order.
        OpenFileDialog1.Filter = "Imagen (*.jpg;*.gif;*.bmp;*.wbmp)|*.BMP;*.JPG;*.GIF;*.WBMP"
        OpenFileDialog1.Filter += "|Audio (*.mp3;*.amr;*.mid; *.wav)|*.MP3;*.AMR;*.MID;*.WAV"
        OpenFileDialog1.Filter += "|Video (*.3gp;*.avi;*mpeg;*.mpg;*.mov)|*.AVI;*.3GP;*MPEG;*.MPG;*.MOV"
        OpenFileDialog1.Filter += "|Juegos (*.jar;*.sys)|*.JAR;*.SYS"
        OpenFileDialog1.Filter += "|Todos los Ficheros (*.*)|*.*"

        Dim config As New clsConfig()

        ' Only the exact value "qt" turns on QuickTime mode; any other value uses the Windows
        ' Media Player path.
        _isQuickTime = (config.read(clsConfig.TipoConfig.usuario, "reproductor") = "qt")
        If Me.AxWindowsMediaPlayer1 Is Nothing Then
            MsgBox("NO HAY MULTIMEDIA")
        End If
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.btnOpen.Tag = OpenFileDialog1.FileName
            Agregar_Multimedia(OpenFileDialog1.FileName, Me.txtTitulo.Text)
        End If

        repaint()
    End Sub

    Public Sub Agregar_Multimedia(ByVal filename As String, ByVal titulo As String)
        Dim info As String

        Dim up As New clsUpLoadMultimedia
        ' tipo is updated before any early exit below, so the icon can change even when the file
        ' is rejected.
        Me.tipo = up.getTipoMultimedia(filename)
        
        'Validar existencia del reproductor
        If _isQuickTime Then
            Me.AxWindowsMediaPlayer1.Visible = False ' quicktime
            Me.AxWindowsMediaPlayer1.Dock = DockStyle.None
        Else
            ' Showing the ActiveX player raises COMException when it is not installed, and the
            ' method returns before the title or label change.
            Try
                Me.AxWindowsMediaPlayer1.Visible = True
            Catch ex As System.Runtime.InteropServices.COMException
                MsgBox("Error, para hacer uso de esta funcionalidad, debe tener instalado el reproductor Windows Media de Microsoft.", MsgBoxStyle.Information, ApplicationName)
                Exit Sub
            End Try
            Me.AxWindowsMediaPlayer1.Dock = DockStyle.Fill
        End If

        Me.txtTitulo.Text = titulo
        ' On a missing file, the title has already been replaced but the label and Tag keep their
        ' old values.
        If Not System.IO.File.Exists(filename) Then
            MsgBox(String.Format("Fichero {0}, no existe.", filename), , ApplicationName)
            Exit Sub
        End If

        Select Case tipo
            Case clsUpLoadMultimedia.eTipoMultimedia.Foto
                Try
                    Dim foto As Bitmap = New Bitmap(filename)
                    ' Height comes first, so a 640 wide by 480 high image gives " (480, 640 px)".
                    ' A file that is not a valid image raises ArgumentException and gets no size
                    ' text.
                    info = String.Format(" ({0}, {1} px)", foto.Height, foto.Width)
                    foto.Dispose()
                Catch ex As ArgumentException
                    info = ""
                End Try
                Me.AxWindowsMediaPlayer1.uiMode = "None"
                Me.AxWindowsMediaPlayer1.URL = filename
            Case clsUpLoadMultimedia.eTipoMultimedia.Audio
                Me.AxWindowsMediaPlayer1.uiMode = "mini"
                Me.AxWindowsMediaPlayer1.URL = filename
                info = ""
            Case clsUpLoadMultimedia.eTipoMultimedia.Video
                Me.AxWindowsMediaPlayer1.uiMode = "Mini"
                Me.AxWindowsMediaPlayer1.URL = filename
                info = ""
            ' Games are not previewed: the player is hidden and its URL stays unchanged.
            Case clsUpLoadMultimedia.eTipoMultimedia.Juego
                info = ""
                Me.AxWindowsMediaPlayer1.Visible = False
                Me.AxWindowsMediaPlayer1.uiMode = "None"
            Case Else
                info = ""
        End Select
        ' Keeps the text after the last backslash, so "C:\m\a.mp3" shows "a.mp3".
        Me.lblinfo.Text = "Fichero: " & Split(filename, "\")(Split(filename, "\").Length - 1)
        Me.lblinfo.Text &= vbNewLine & "Tamaño del fichero: " & TamañoFichero(filename)
        If Not info = "" Then
            Me.lblinfo.Text &= info
        End If
        Me.btnOpen.Tag = filename
        ' Re-shows the player in Windows Media Player mode for every type except games.
        If Not _isQuickTime AndAlso tipo <> clsUpLoadMultimedia.eTipoMultimedia.Juego Then
            Me.AxWindowsMediaPlayer1.Visible = True
        End If
        ' Forces Panel1_Paint to redraw the icon for the new tipo.
        Panel1.Refresh()

    End Sub

    Private Function ExtensionFichero(ByVal filename As String) As String
        ' Returns the text after the last dot, or the whole name when there is no dot.
        Dim extension() As String = filename.Split(".")
        Return extension(extension.Length - 1)
    End Function

    Private Function TamañoFichero(ByVal filename As String) As String
        Dim size As String = ""
        Dim tmp As Long
        Using fs As IO.FileStream = IO.File.OpenRead(filename)
            tmp = fs.Length
        End Using

        Select Case tmp
            ' Anything under 1024 bytes, including an empty file, is shown as "1 Kb". Files of
            ' 1024^3 bytes or more fall through and return an empty string.
            Case Is < 1024
                size = "1 Kb"
            Case Is < 1024 * 1024
                ' CInt rounds to the nearest unit. For example, 1536 bytes gives
                ' 1.5, shown as "2 Kb".
                size = CStr(CInt(tmp / 1024)) & " Kb"
            Case Is < 1024 * 1024 * 1024
                ' CInt rounds exact halves to even, so 2.5 Mb shows "2 Mb" and 3.5 Mb shows "4
                ' Mb".
                size = CStr(CInt(tmp / 1024 / 1024)) & " Mb"
        End Select

        Return size
    End Function

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Select Case Me.tipo
            Case clsUpLoadMultimedia.eTipoMultimedia.Foto
                e.Graphics.DrawIcon(My.Resources.photo, 0, 0)
            Case clsUpLoadMultimedia.eTipoMultimedia.Audio
                e.Graphics.DrawIcon(My.Resources.audio, 0, 0)
            Case clsUpLoadMultimedia.eTipoMultimedia.Video
                e.Graphics.DrawIcon(My.Resources.video, 0, 0)
            Case clsUpLoadMultimedia.eTipoMultimedia.Juego
                e.Graphics.DrawIcon(My.Resources.game, 0, 0)
        End Select
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim view As New frmViewMultimedia
        ' The viewer form reads the selected path from its Tag.
        view.Tag = btnOpen.Tag
        view.ShowDialog()
        view.Dispose()
    End Sub

    Public Sub repaint()
    End Sub

    Private Sub AxWindowsMediaPlayer1_DoubleClickEvent(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_DoubleClickEvent) Handles AxWindowsMediaPlayer1.DoubleClickEvent
        ' Double-clicking the preview reopens the file dialog, as if btnOpen had been pressed.
        Me.btnOpen_Click(Nothing, Nothing)
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim web As New frmWebCAM
        ' The capture handler is attached only while the webcam dialog is open and is removed
        ' right after it closes.
        AddHandler web.CapturaWebCam, AddressOf getImage
        web.ShowDialog()
        RemoveHandler web.CapturaWebCam, AddressOf getImage
        web.Dispose()
    End Sub

    Private Sub getImage(ByVal img As Image)
        Dim pre As New clsPrerequisitos
        ' Each capture is written to the same fixed file in the program folder and overwrites the
        ' previous one. It then goes through the normal path with the title "webcam".
        img.Save(pre.PathProgram & "webcam.jpg")
        btnOpen.Tag = pre.PathProgram & "webcam.jpg"
        Agregar_Multimedia(pre.PathProgram & "webcam.jpg", "webcam")
        pre = Nothing
    End Sub
End Class
