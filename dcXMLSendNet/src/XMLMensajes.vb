''' <summary>
''' Coleccion de mensajes a enviar; el indice es de base 0 en el orden de Add.
''' </summary>
Public Class XMLMensajes
    Implements IEnumerable(Of XMLMensaje)

    Private ReadOnly _items As New List(Of XMLMensaje)

    Public Sub Add(ByVal key As String, ByVal destino As String, ByVal mensaje As String, ByVal remitente As String, ByVal concat As String)
        Dim m As New XMLMensaje
        m.Key = key
        m.Destino = destino
        m.Mensaje = mensaje
        m.Remitente = remitente
        m.Concat = concat
        _items.Add(m)
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return _items.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As XMLMensaje
        Get
            Return _items(index)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of XMLMensaje) Implements IEnumerable(Of XMLMensaje).GetEnumerator
        Return _items.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _items.GetEnumerator()
    End Function
End Class

''' <summary>
''' Un mensaje saliente. Resultado recibe el texto de la respuesta ("1" aceptado); el programa
''' tambien lo usa como Boolean, por eso es Object y vale Nothing (falso) hasta la respuesta.
''' </summary>
Public Class XMLMensaje
    Public Key As String
    Public Destino As String
    Public Mensaje As String
    Public Remitente As String
    Public Concat As String
    Public Resultado As Object
    Public Comentario As String
End Class
