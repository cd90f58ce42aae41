''' <summary>
''' ListView sorter on one column, comparing the cells as text, numbers or dates. A missing or
''' empty cell, or one that does not parse, sorts before the others.
''' </summary>
Public Class CmeSorter
    Implements IComparer

    Public Enum colType
        colText
        colDate
        colNumber
    End Enum

    Private _column As Integer
    Private _type As colType
    Private _order As SortOrder

    Public Sub New(ByVal column As Integer, ByVal type As colType, ByVal order As SortOrder)
        _column = column
        _type = type
        _order = order
    End Sub

    Private Function Celda(ByVal item As Object) As String
        Dim li As ListViewItem = CType(item, ListViewItem)
        If _column < li.SubItems.Count Then Return li.SubItems(_column).Text
        Return ""
    End Function

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim a As String = Celda(x), b As String = Celda(y)
        Dim r As Integer
        Select Case _type
            Case colType.colNumber
                Dim na, nb As Double
                r = Comparar(Double.TryParse(a, na), Double.TryParse(b, nb), na.CompareTo(nb))
            Case colType.colDate
                Dim da, db As DateTime
                r = Comparar(DateTime.TryParse(a, da), DateTime.TryParse(b, db), da.CompareTo(db))
            Case Else
                r = String.Compare(a, b, True)
        End Select
        If _order = SortOrder.Descending Then r = -r
        Return r
    End Function

    Private Shared Function Comparar(ByVal okA As Boolean, ByVal okB As Boolean, ByVal r As Integer) As Integer
        If okA And okB Then Return r
        Return okA.CompareTo(okB)
    End Function
End Class
