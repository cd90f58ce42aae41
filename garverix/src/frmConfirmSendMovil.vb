''' <summary>
''' Asks before sending through a phone (GSM channel) account. Sí returns DialogResult.Yes, the
''' only answer the caller sends on; No returns DialogResult.No.
''' </summary>
Public Class frmConfirmSendMovil
End Class
