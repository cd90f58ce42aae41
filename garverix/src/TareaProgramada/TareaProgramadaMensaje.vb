' TareaProgramadaMensaje wraps one row of TareaProgramadaMensajes, either loaded by
' idTareaProgramadaMensaje or handed in by the collection, and saves or deletes it through the
' row's dataset2. TareaProgramadaMensajes loads every message row for one idTareaProgramada.
' Unlike the task classes, neither class writes an event log entry.
Imports System.Data
Namespace TareaProgramada
Public Class TareaProgramadaMensaje
    Private vdr As DataRow
    Private EsNuevo As Boolean

#Region " NEW "

    ''' <summary>
    ''' With no matching row it takes a blank detached row and sets EsNuevo; addMensaje relies on
    ''' this by passing 0. More than one match, or a Nothing result, leaves vdr as Nothing.
    ''' </summary>
    Public Sub New(ByVal id As Long)
        Dim dsasoc As DataSet
        With Conexiones.BBDD

            dsasoc = .consulta("select * from TareaProgramadaMensajes where idTareaProgramadaMensaje=" & CStr(id))
            If dsasoc Is Nothing Then Exit Sub
            If dsasoc.Tables(0).Rows.Count = 1 Then
                vdr = dsasoc.Tables(0).Rows(0)
            ElseIf dsasoc.Tables(0).Rows.Count = 0 Then
                vdr = dsasoc.Tables(0).NewRow

                EsNuevo = True
            End If
        End With
    End Sub
    Public Sub New(ByVal dr As DataRow)
        vdr = dr
    End Sub

#End Region

    Public ReadOnly Property DR() As DataRow
        Get
            Return vdr
        End Get
    End Property
    ''' <summary>
    ''' A new row is added to its table first so that Actualizar sees it; the result is the DB's
    ''' ErrorMensajes after the save.
    ''' </summary>
    Public Function update() As Conexiones.MessageDB

        If EsNuevo Then vdr.Table.DataSet.Tables(0).Rows.Add(vdr)
        CType(vdr.Table.DataSet, dataset2).DB.Actualizar(CType(vdr.Table.DataSet, dataset2))
        Return CType(vdr.Table.DataSet, dataset2).DB.ErrorMensajes


    End Function
    ''' <summary>
    ''' Delete only marks the row; the removal reaches the database when Actualizar saves the
    ''' DataSet.
    ''' </summary>
    Public Sub delete()
        Dim ds As dataset2
        ds = vdr.Table.DataSet
        vdr.Delete()
        ds.DB.Actualizar(ds)

    End Sub
End Class

Public Class TareaProgramadaMensajes
    Inherits CollectionBase

    ''' <summary>
    ''' All items wrap rows of one DataSet, so saving or deleting any of them hands that whole
    ''' DataSet to Actualizar.
    ''' </summary>
    Public Sub New(ByVal idTarea As Long)
        Dim dsasoc As DataSet
        Dim vdr As DataRow
        With Conexiones.BBDD

            dsasoc = .consulta("select * from TareaProgramadaMensajes where idTareaProgramada=" & CStr(idTarea))
        End With
        If dsasoc Is Nothing Then Exit Sub
        Dim objalarma As TareaProgramadaMensaje
        For Each vdr In dsasoc.Tables(0).Rows
            objalarma = New TareaProgramadaMensaje(vdr)


            Me.Add(objalarma)
        Next

    End Sub

    Public Function Add(ByVal objalarma As TareaProgramadaMensaje) As Integer
        Return MyBase.List.Add(objalarma)
    End Function
    Public Function Contains(ByVal objalarma As TareaProgramadaMensaje) As Boolean
        Return MyBase.List.Contains(objalarma)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal objalarma As TareaProgramadaMensaje)
        MyBase.List.Insert(index, objalarma)
    End Sub
    Public Default Property Item(ByVal index As Integer) As TareaProgramadaMensaje
        Get
            Return CType(MyBase.List.Item(index), TareaProgramadaMensaje)
        End Get
        Set(ByVal Value As TareaProgramadaMensaje)
            MyBase.List.Item(index) = Value
        End Set
    End Property

    Public Sub Remove(ByVal objalarma As TareaProgramadaMensaje)
        MyBase.List.Remove(objalarma)
    End Sub

End Class
End Namespace
