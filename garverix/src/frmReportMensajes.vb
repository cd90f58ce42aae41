''' <summary>
''' Closes itself when btnCerrar is clicked and leaves the Load event of CtrReportMensajes1 without
''' any work.
''' </summary>
Public Class frmReportMensajes

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub

    Private Sub CtrReportMensajes1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrReportMensajes1.Load

    End Sub
End Class
