''' <summary>
''' Small modeless "please wait" window; the caller writes the current step into Label2.
''' </summary>
Public Class frmProcesando
End Class
