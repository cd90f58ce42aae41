''' <summary>
''' Modal progress dialog while the program connects to the phone. The caller's connection
''' handlers fill Label1/Label2 and show Button1, which is the only way to close it.
''' </summary>
Public Class frmProcessConnectMovil

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
