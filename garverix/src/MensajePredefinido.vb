' Handles predefined messages stored in the MensajePredefinido table. MensajePredefinido loads a
' row by id, or a new detached row when none matches, and saves or deletes it through the DB
' attached to the row's dataset2. After each save or delete that reports no error, it raises a
' CambioMensajesPredefinidos event. MensajesPredefinidos wraps each row returned by its query as
' an item.
Imports garverix.Conexiones

Public Class MensajePredefinido
    Private vdr As DataRow
    Private EsNuevo As Boolean

    Sub New(ByVal id As Long)
        Dim bbdd As clsBBDD = Conexiones.BBDD
        Dim ds As DataSet

        ds = bbdd.consulta("select * from MensajePredefinido where idMensajePredefinido=" & id)

        If ds Is Nothing Then
            Exit Sub
        End If

        ' One match is kept for editing. Zero matches gives a new row of the same table flagged
        ' EsNuevo, so update adds it. A failed query or several matches leaves vdr Nothing.
        If ds.Tables(0).Rows.Count = 1 Then
            vdr = ds.Tables(0).Rows(0)
        ElseIf ds.Tables(0).Rows.Count = 0 Then
            vdr = ds.Tables(0).NewRow

            EsNuevo = True
        End If
    End Sub

    Sub New(ByVal dr As DataRow)
        vdr = dr
    End Sub

    ReadOnly Property DR() As DataRow
        Get
            Return vdr
        End Get
    End Property

    Function update() As MessageDB
        If EsNuevo Then
            ' Only a new row is added to its table first, since a loaded row already belongs to
            ' it.
            vdr.Table.DataSet.Tables(0).Rows.Add(vdr)
        End If

        CType(vdr.Table.DataSet, dataset2).DB.Actualizar(vdr.Table.DataSet)


        ' The change event fires only when HayError is False, so listeners hear only about saves
        ' that succeeded.
        If Not CType(vdr.Table.DataSet, dataset2).DB.ErrorMensajes.HayError Then
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioMensajesPredefinidos, "")
        End If

        Return CType(vdr.Table.DataSet, dataset2).DB.ErrorMensajes
    End Function

    Sub delete()
        Dim ds As dataset2 = vdr.Table.DataSet
        vdr.Delete()
        ds.DB.Actualizar(ds)

        ' Same notification rule as update, applied after the deletion is written.
        If Not CType(vdr.Table.DataSet, dataset2).DB.ErrorMensajes.HayError Then
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioMensajesPredefinidos, "")
        End If
    End Sub
End Class

Public Class MensajesPredefinidos
    Inherits CollectionBase

    Public Sub New()
        Dim bbdd As clsBBDD = Conexiones.BBDD
        Dim ds As DataSet
        Dim dr As DataRow

        ds = bbdd.consulta("select * from MensajePredefinido")

        If ds Is Nothing Then
            Exit Sub
        End If


        Dim mp As MensajePredefinido

        For Each dr In ds.Tables(0).Rows
            mp = New MensajePredefinido(dr)

            Add(mp)
        Next
    End Sub

    Public Sub New(ByVal idMensajePredefinido As Long)
        Dim bbdd As clsBBDD = Conexiones.BBDD
        Dim ds As DataSet
        Dim dr As DataRow

        ' Keeps rows whose idcontacto appears among the rel_listacontactos_contactos entries for
        ' the given idMensajePredefinido.
        ds = bbdd.consulta("select * from MensajePredefinido where idcontacto in (select idcontacto from rel_listacontactos_contactos where idMensajePredefinido=" & idMensajePredefinido & ")")

        If ds Is Nothing Then
            Exit Sub
        End If

        Dim mp As MensajePredefinido

        For Each dr In ds.Tables(0).Rows
            mp = New MensajePredefinido(dr)

            Add(mp)
        Next
    End Sub

    ''' <summary>
    ''' Typed wrappers over CollectionBase's list, so items come back as MensajePredefinido.
    ''' </summary>
    Public Function Add(ByVal objalarma As MensajePredefinido) As Integer
        Return (MyBase.List.Add(objalarma))
    End Function

    Public Function Contains(ByVal objalarma As MensajePredefinido) As Boolean
        Return (MyBase.List.Contains(objalarma))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal objalarma As MensajePredefinido)
        MyBase.List.Insert(index, objalarma)
    End Sub

    Default Public Property Item(ByVal index As Integer) As MensajePredefinido
        Get
            Return CType(MyBase.List.Item(index), MensajePredefinido)
        End Get
        Set(ByVal Value As MensajePredefinido)
            MyBase.List.Item(index) = Value
        End Set
    End Property

    Public Sub Remove(ByVal objalarma As MensajePredefinido)
        MyBase.List.Remove(objalarma)
    End Sub
End Class
