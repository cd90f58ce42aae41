''' <summary>
''' About box: product name, version and company, read from the assembly.
''' </summary>
Public Class frmAcercaDe

    Private Sub frmAcercaDe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Acerca de " & ApplicationName()
        lblProducto.Text = ApplicationName()
        lblVersion.Text = "Versión " & Application.ProductVersion
        lblEmpresa.Text = "© " & Application.CompanyName
    End Sub
End Class
