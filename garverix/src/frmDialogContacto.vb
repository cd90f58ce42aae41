''' <summary>
''' Asks for the name and mobile of a new phone-book entry and where to store it: RadioButton1 is
''' the SIM card, RadioButton2 the phone memory. The caller validates the fields after OK.
''' </summary>
Public Class frmDialogContacto
End Class
