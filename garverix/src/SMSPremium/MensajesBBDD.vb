' Loads received SMS rows from the SMS Premium database into a typed collection, wrapping each row
' in one MensajeBBDD. One constructor takes the whole MensajesRecibidos table and the other takes
' a single account's messages. Both leave the collection empty when the query returns Nothing.
Imports System.Data.OleDb
Namespace SMSPremium

Public Class MensajesBBDD
    Inherits CollectionBase

    ''' <summary>
    ''' Uses the separate BBDDSMSPremium connection rather than the main one, and keeps the rows in
    ''' the order the query returns them.
    ''' </summary>
    Sub New()
        Dim bbdd As clsBBDD = Conexiones.BBDDSMSPremium
        Dim ds As DataSet
        ds = bbdd.consulta("select * from MensajesRecibidos")
        If ds Is Nothing Then
            Exit Sub
        End If
        For Each dr As DataRow In ds.Tables(0).Rows
            Dim objm As New MensajeBBDD(dr)
            Me.Add(objm)
        Next
    End Sub
    ''' <summary>
    ''' Filters by idCuentaSMSPRemium and sorts by fechallegadaplataforma in descending order, so
    ''' Item(0) is the message that arrived most recently.
    ''' </summary>
    Sub New(ByVal idCuenta As Long)
        Dim bbdd As clsBBDD = Conexiones.BBDDSMSPremium
        Dim ds As DataSet
        ds = bbdd.consulta("select * from MensajesRecibidos where idCuentaSMSPRemium=" & idCuenta & " order by fechallegadaplataforma desc")
        If ds Is Nothing Then
            Exit Sub
        End If
        For Each dr As DataRow In ds.Tables(0).Rows
            Dim objm As New MensajeBBDD(dr)
            Me.Add(objm)
        Next
    End Sub
    Public Function Add(ByVal objalarma As MensajeBBDD) As Integer
        '// Add this object to the collection.
        Return List.Add(objalarma)
    End Function
    Public Function Contains(ByVal objalarma As MensajeBBDD) As Boolean
        '// Does the collection contain this object?
        Return List.Contains(objalarma)
    End Function
    '// Adds the object at the given position within the collection.
    Public Sub Insert(ByVal index As Integer, ByVal objalarma As MensajeBBDD)
        List.Insert(index, objalarma)
    End Sub
    Public Property Item(ByVal index As Integer) As MensajeBBDD
        Get
            Return CType(List.Item(index), MensajeBBDD)
        End Get
        Set(ByVal value As MensajeBBDD)
            List.Item(index) = value
        End Set
    End Property
    '// Removes the object from the collection.
    Public Sub Remove(ByVal objalarma As MensajeBBDD)
        List.Remove(objalarma)
    End Sub
End Class
End Namespace
