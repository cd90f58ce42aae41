''' <summary>
''' Remitentes de la cuenta devueltos por la plataforma (Remilist).
''' </summary>
Public Class XMLRemitentes
    Implements IEnumerable(Of XMLRemitente)

    Private ReadOnly _items As New List(Of XMLRemitente)

    Public Sub Add(ByVal remitente As String, ByVal esMiRemitente As Boolean, ByVal predeterminado As Boolean)
        Dim r As New XMLRemitente
        r.Remitente = remitente
        r.EsMiRemitente = esMiRemitente
        r.Predeterminado = predeterminado
        _items.Add(r)
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return _items.Count
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of XMLRemitente) Implements IEnumerable(Of XMLRemitente).GetEnumerator
        Return _items.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _items.GetEnumerator()
    End Function
End Class

Public Class XMLRemitente
    Public Remitente As String
    Public EsMiRemitente As Boolean
    Public Predeterminado As Boolean
End Class
