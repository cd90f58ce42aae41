''' <summary>
''' Asks for the administrator password. SecurityD.SolicitarAcceso reads the shared access flag
''' once this dialog closes; only clsSecurity.IsPassword sets it, so a wrong password or Cancel
''' leaves access refused.
''' </summary>
Public Class frmPassword

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' IsPassword shows its own message for a right or wrong password.
        If SecurityD.SecurityD.security.IsPassword(txtPassword.Text) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            txtPassword.Clear()
            txtPassword.Focus()
        End If
    End Sub
End Class
