' Typed collection of Contacto objects built on CollectionBase. Each constructor fills it from one
' consulta on Conexiones.BBDD, wrapping every returned row through Contacto's DataRow constructor,
' so the items run no queries of their own. A failed query leaves the collection empty.
Imports System.Data
Imports System.Collections

Public Class Contactos
    Inherits CollectionBase
    Sub New()
        With Conexiones.BBDD
            Dim ds As DataSet = .consulta("select * from Contactos order by nombre")
            If ds Is Nothing Then Exit Sub

            For Each dr As DataRow In ds.Tables(0).Rows()
                Dim dato As New Contacto(dr)
                Me.Add(dato)
            Next


        End With
    End Sub

    Sub New(ByVal nombre As String)
        With Conexiones.BBDD
            ' Matches the trimmed "nombre Apellidos" exactly, so several contacts with the same
            ' full name all appear, whereas Contacto's name constructor keeps only a single match.
            Dim ds As DataSet = .consulta("select * from Contactos where trim(nombre  & ' ' & Apellidos) ='" & Replace(nombre, "'", "''") & "'")
            If ds Is Nothing Then Exit Sub

            For Each dr As DataRow In ds.Tables(0).Rows()
                Dim dato As New Contacto(dr)
                Me.Add(dato)
            Next


        End With
    End Sub


    Sub New(ByVal idLista As Long)

        With Conexiones.BBDD
            ' The subquery selects the contact ids linked to idLista in the membership table; a
            ' list with no members yields an empty collection.
            Dim ds As DataSet = .consulta("select * from Contactos where idcontacto in (select idcontacto from rel_listacontactos_contactos where idlistaContactos=" & idLista & ")")
            If ds Is Nothing Then Exit Sub
            For Each dr As DataRow In ds.Tables(0).Rows()
                Dim dato As New Contacto(dr)
                Me.Add(dato)
            Next


        End With
    End Sub

    Function Add(ByVal objalarma As Contacto) As Integer
        Return (MyBase.List.Add(objalarma))
    End Function

    Function Contains(ByVal objalarma As Contacto) As Boolean
        Return MyBase.List.Contains(objalarma)
    End Function

    Sub Insert(ByVal index As Integer, ByVal objalarma As Contacto)
        MyBase.List.Insert(index, objalarma)
    End Sub

    ''' <summary>
    ''' The getter casts each stored item back to Contacto; an index outside 0 to Count-1 throws
    ''' from the underlying list.
    ''' </summary>
    Default Property Item(ByVal index As Integer) As Contacto
        Get
            Return CType(MyBase.List(index), Contacto)
        End Get
        Set(ByVal Value As Contacto)
            MyBase.List(index) = Value
        End Set
    End Property

    Sub Remove(ByVal objalarma As Contacto)
        MyBase.List.Remove(objalarma)
    End Sub

End Class
