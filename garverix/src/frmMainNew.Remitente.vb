' Passes CtrEnvioSMS1.getRemitente through to callers as a read-only form property, with no
' caching.
Partial Public Class frmMainNew
    Inherits System.Windows.Forms.Form

    Public ReadOnly Property getRemitenteEnvio() As String
        Get
            Return CtrEnvioSMS1.getRemitente
        End Get
    End Property

End Class
