''' <summary>
''' Cuentas.Canal: 0 sends through the Internet gateway, 1 through the connected phone.
''' </summary>
Public Enum os_tipocanal
    INTERNET = 0
    GSM = 1
End Enum

''' <summary>
''' Outbox idTipoMensaje values that clsSendSMS hands to the gateway as they are stored: 1 is
''' plain text and 6 the WAP push text ("movil,digits:wp:url:wp:title"). Types 2 to 5 and 7 are
''' multimedia (eTipoMultimedia + 1), rebuilt from "CodeFile|path|title" before sending. 0 is a
''' message whose type was never set, sent as text.
''' </summary>
Public Enum TipoMensaje
    Flash = 0
    SMS = 1
    Voz = 6
End Enum

''' <summary>
''' Cuentas.TipoRemitente: 1 sends with no sender of its own (the gateway's number), 2 with the
''' account's mobile, 3 with the sender text (Cuenta.Remitente).
''' </summary>
Public Enum TipoRemitente
    Telefonico = 1
End Enum
