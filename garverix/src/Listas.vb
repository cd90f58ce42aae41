' Typed collection of Lista objects built on CollectionBase from a single consulta on
' Conexiones.BBDD. It holds either every list ordered by nombre or only the lists that one contact
' belongs to. Each returned row is wrapped through Lista's DataRow constructor, and a failed query
' leaves the collection empty.
Imports System.Data
Imports System.Collections

Public Class Listas
    Inherits CollectionBase
    Sub New()
        With Conexiones.BBDD
            Dim ds As DataSet = .consulta("select * from ListaContactos order by nombre")
            If ds Is Nothing Then Exit Sub

            For Each dr As DataRow In ds.Tables(0).Rows()
                Dim dato As New Lista(dr)
                Me.Add(dato)
            Next


        End With
    End Sub
    Sub New(ByVal idContacto As Long)
        With Conexiones.BBDD
            ' The subquery collects the list ids linked to idContacto in
            ' Rel_ListaContactos_Contactos; this is how Contacto.Listas finds a contact's lists.
            Dim ds As DataSet = .consulta("select * from ListaContactos where idlistacontactos in (select idlistacontactos from rel_listacontactos_contactos where idContacto=" & idContacto & ")")
            If ds Is Nothing Then Exit Sub

            For Each dr As DataRow In ds.Tables(0).Rows()
                Dim dato As New Lista(dr)
                Me.Add(dato)
            Next


        End With
    End Sub
    Function Add(ByVal objalarma As Lista) As Integer
        Return (MyBase.List.Add(objalarma))
    End Function

    Function Contains(ByVal objalarma As Lista) As Boolean
        Return MyBase.List.Contains(objalarma)
    End Function

    Sub Insert(ByVal index As Integer, ByVal objalarma As Lista)
        'Se inserta el objeto en la Colección
        MyBase.List.Insert(index, objalarma)
    End Sub

    Default Property Item(ByVal index As Integer) As Lista
        Get
            ' Casts the stored item back to Lista; the index must lie between 0 and Count-1.
            Return CType(MyBase.List(index), Lista)
        End Get
        Set(ByVal Value As Lista)
            MyBase.List(index) = Value
        End Set
    End Property

    Sub Remove(ByVal objalarma As Lista)
        MyBase.List.Remove(objalarma)
    End Sub

End Class
