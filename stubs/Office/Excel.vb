' Stand-in for Excel.Application, the COM server that CreateObject("Excel.Application") starts.
' CreateObject finds this class by its ProgId (Mono looks through the .dll files beside the
' program). Workbooks.Open reads a whole .xls or .xlsx file with the ExcelDataReader package;
' sheets and cells are then served from memory, 1-based like Excel. An empty cell is Nothing.
Imports System.IO
Imports System.Runtime.InteropServices
Imports ExcelDataReader

Namespace Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        Public Sub Quit()
            Workbooks.Abiertos.Clear()
        End Sub
    End Class

    Public Class Workbooks
        Friend ReadOnly Abiertos As New List(Of Workbook)

        Public Function Open(ByVal path As String) As Workbook
            Dim libro As New Workbook(Me)
            Using fs As FileStream = File.Open(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using lector As IExcelDataReader = ExcelReaderFactory.CreateReader(fs)
                    Do
                        Dim hoja As New Worksheet(lector.Name)
                        While lector.Read()
                            Dim fila(lector.FieldCount - 1) As Object
                            For i As Integer = 0 To fila.Length - 1
                                fila(i) = lector.GetValue(i)
                            Next
                            hoja.Filas.Add(fila)
                        End While
                        libro.Worksheets.Add(hoja)
                    Loop While lector.NextResult()
                End Using
            End Using
            Abiertos.Add(libro)
            Return libro
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly _workbooks As Workbooks

        Friend Sub New(ByVal workbooks As Workbooks)
            _workbooks = workbooks
        End Sub

        Public ReadOnly Property Worksheets As New Sheets

        Public Sub Close()
            _workbooks.Abiertos.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly _hojas As New List(Of Worksheet)

        Friend Sub Add(ByVal hoja As Worksheet)
            _hojas.Add(hoja)
        End Sub

        ''' <summary>Sheet number index, counting from 1.</summary>
        Public Function Item(ByVal index As Integer) As Worksheet
            Return _hojas(index - 1)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _hojas.GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Filas As New List(Of Object())

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String

        ''' <summary>The cell at row and column, both counting from 1.</summary>
        Public Function Cells(ByVal row As Integer, ByVal column As Integer) As Range
            Dim valor As Object = Nothing
            If row >= 1 AndAlso row <= Filas.Count AndAlso column >= 1 AndAlso column <= Filas(row - 1).Length Then
                valor = Filas(row - 1)(column - 1)
            End If
            If TypeOf valor Is DBNull Then valor = Nothing
            Return New Range(valor)
        End Function
    End Class

    Public Class Range
        Friend Sub New(ByVal value As Object)
            Me.Value = value
        End Sub

        Public ReadOnly Property Value As Object
    End Class

End Namespace
