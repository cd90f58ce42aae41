''' <summary>
''' Form whose timer switches itself off the first time it elapses; its load handler does nothing.
''' </summary>
Public Class frmViewMultimedia

    Private Sub Timer1_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        Timer1.Enabled = False

    End Sub

    Private Sub frmViewMultimedia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
