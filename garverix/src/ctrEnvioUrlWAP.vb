''' <summary>
''' URL and title of a WAP push message. The owners read and fill txtURL and txtTitulo directly
''' (joined with ":wp:" in the stored message); txtURL starts as "http://", which they treat as
''' empty.
''' </summary>
Public Class ctrEnvioUrlWAP

End Class
