Imports System.IO

''' <summary>
''' Capture source for the multimedia message. There is no camera access here, so the picture
''' comes from an image file the user opens; Capturar hands it to CapturaWebCam and closes.
''' </summary>
Public Class frmWebCAM

    Event CapturaWebCam(ByVal img As Image)

    Private Sub btnAbrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbrir.Click
        Using dlg As New OpenFileDialog
            dlg.Filter = "Imágenes|*.jpg;*.jpeg;*.png;*.bmp;*.gif|Todos los ficheros|*.*"
            If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Try
                ' Loaded from memory so the file stays unlocked (the capture may be saved over it)
                ' and the image keeps its original format.
                PictureBox1.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(dlg.FileName)))
                btnCapturar.Enabled = True
            Catch ex As Exception
                MsgBox("No se ha podido abrir la imagen: " & ex.Message, MsgBoxStyle.Exclamation, ApplicationName)
            End Try
        End Using
    End Sub

    Private Sub btnCapturar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCapturar.Click
        RaiseEvent CapturaWebCam(PictureBox1.Image)
        Me.Close()
    End Sub
End Class
