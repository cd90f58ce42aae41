''' <summary>
''' Shows the support address and opens the mail program on it.
''' </summary>
Public Class frmContactar

    Private Const EMAIL_SOPORTE As String = "soporte@mensajeria.example"

    Private Sub frmContactar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblEmail.Text = EMAIL_SOPORTE
    End Sub

    Private Sub btnEnviarCorreo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnviarCorreo.Click
        Try
            System.Diagnostics.Process.Start("mailto:" & EMAIL_SOPORTE)
        Catch ex As Exception
            MsgBox("No se ha podido abrir el programa de correo. Escriba a " & EMAIL_SOPORTE, MsgBoxStyle.Exclamation, ApplicationName)
        End Try
    End Sub
End Class
