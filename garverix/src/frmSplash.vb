''' <summary>
''' Start-up window showing the product name and version while Main prepares the database.
''' </summary>
Public Class frmSplash

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblProducto.Text = Application.ProductName
        lblVersion.Text = "Versión " & Application.ProductVersion
    End Sub
End Class
