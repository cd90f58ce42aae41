''' <summary>
''' SMS_Mensaje is a plain record of one SMS, with public fields and no behaviour, and SMS_Mensajes
''' is a list of them built on CollectionBase whose members only pass calls through to the base List
''' with SMS_Mensaje-typed arguments.
''' </summary>
Public Class SMS_Mensaje
    Public key As String
    Public destino As String
    Public mensaje As String
    Public Enviado As Boolean
    Public Tipo As Integer
    Public mensajeServidor As String
    Public Remitente As String
    Public Concat As String
End Class

Public Class SMS_Mensajes
    Inherits CollectionBase
    Public Function Add(ByVal objalarma As SMS_Mensaje) As Integer
        Return MyBase.List.Add(objalarma)
    End Function
    ''' <summary>
    ''' SMS_Mensaje does not override Equals, so Contains and Remove match only the same instance,
    ''' not a copy with equal field values.
    ''' </summary>
    Public Function Contains(ByVal objalarma As SMS_Mensaje) As Boolean
        Return MyBase.List.Contains(objalarma)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal objalarma As SMS_Mensaje)
        MyBase.List.Insert(index, objalarma)
    End Sub
    Public Default Property Item(ByVal index As Integer) As SMS_Mensaje
        Get
            Return CType(MyBase.List.Item(index), SMS_Mensaje)
        End Get
        Set(ByVal Value As SMS_Mensaje)
            MyBase.List.Item(index) = Value
        End Set
    End Property
    Public Sub Remove(ByVal objalarma As SMS_Mensaje)
        MyBase.List.Remove(objalarma)
    End Sub
End Class
