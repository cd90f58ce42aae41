''' <summary>
''' Asks whether to act on every item found or only on the selected ones. Aceptar returns Yes for
''' RadioButton1 (all) and No for RadioButton2 (selected); Cancelar returns Cancel.
''' </summary>
Public Class frmSelectLVmodo

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        If RadioButton1.Checked Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        Else
            Me.DialogResult = Windows.Forms.DialogResult.No
        End If
    End Sub
End Class
