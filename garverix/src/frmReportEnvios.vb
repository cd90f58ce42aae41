''' <summary>
''' Hosts CtrReportEnvio1 and answers its Load event with an empty handler, adding no logic.
''' </summary>
Public Class frmReportEnvios

    Private Sub CtrReportEnvio1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CtrReportEnvio1_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrReportEnvio1.Load

    End Sub

End Class
