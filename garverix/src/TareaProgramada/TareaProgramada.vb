' Each TareaProgramada or MensajeEvento wraps one row of the TareasProgramadas table, either
' loaded by idMensajeProgramado or handed in by a collection. Each one saves or deletes its row by
' passing the row's dataset2 to DB.Actualizar, then writes a configuration log entry. The esevento
' column splits the table: TareasProgramadas loads rows where it is false, MensajesEventos loads
' rows where it is true, and MensajeEvento.update forces it to true. Attached messages live in
' TareaProgramadaMensajes, reached through idMensajeProgramado, so Mensajes and addMensaje only
' work once that value is positive.
Imports System.Data
Namespace TareaProgramada
Public Class TareaProgramada
    Private vdr As DataRow
    Private EsNuevo As Boolean

#Region " NEW "

    ''' <summary>
    ''' Loads the row with this idMensajeProgramado. With no match it takes a blank row of the same
    ''' schema and sets EsNuevo, so update will add it. If consulta returns Nothing or finds more
    ''' than one row, vdr stays Nothing.
    ''' </summary>
    Public Sub New(ByVal id As Long)
        Dim dsasoc As DataSet
        With Conexiones.BBDD

            dsasoc = .consulta("select * from TareasProgramadas where idMensajeProgramado=" & CStr(id))
            If dsasoc Is Nothing Then Exit Sub
            If dsasoc.Tables(0).Rows.Count = 1 Then
                vdr = dsasoc.Tables(0).Rows(0)
            ElseIf dsasoc.Tables(0).Rows.Count = 0 Then
                vdr = dsasoc.Tables(0).NewRow

                EsNuevo = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' Wraps a row that is already in a table, as the collections do; EsNuevo stays False, so
    ''' update will not add it a second time.
    ''' </summary>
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
    ''' The casts require the row's DataSet to be a dataset2. The log mode follows esevento: True
    ''' writes EventosCFG and False writes TareasProgramadasCFG. The return is whatever
    ''' ErrorMensajes the DB holds after Actualizar.
    ''' </summary>
    Public Function update() As Conexiones.MessageDB

        ' A row from NewRow is detached, and Actualizar receives the DataSet rather than the row,
        ' so a new row has to be added to the table before the save.
        If EsNuevo Then vdr.Table.DataSet.Tables(0).Rows.Add(vdr)
        CType(vdr.Table.DataSet, dataset2).DB.Actualizar(CType(vdr.Table.DataSet, dataset2))
        If CBool(vdr("esevento")) Then
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.EventosCFG, "")
        Else
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.TareasProgramadasCFG, "")
        End If

        Return CType(vdr.Table.DataSet, dataset2).DB.ErrorMensajes


    End Function
    ''' <summary>
    ''' Marks the row deleted and saves the DataSet; the log mode here is always
    ''' TareasProgramadasCFG, whatever esevento holds.
    ''' </summary>
    Public Sub delete()
        Dim ds As dataset2
        ds = vdr.Table.DataSet
        vdr.Delete()
        ds.DB.Actualizar(ds)
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.TareasProgramadasCFG, "")

    End Sub
    ''' <summary>
    ''' Returns Nothing when idMensajeProgramado is not above zero, so callers must check before
    ''' iterating. With a key of, say, 12 it loads the messages whose idTareaProgramada is 12.
    ''' </summary>
    Public Function Mensajes() As TareaProgramadaMensajes
        If vdr("idMensajeProgramado") > 0 Then
            Return New TareaProgramadaMensajes(CLng(vdr("idMensajeProgramado")))
        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' New TareaProgramadaMensaje(0) looks up message id 0; with no such row it gets a blank new
    ''' one. That row is linked to this task through idTareaProgramada, given idTipoMensaje 1 and
    ''' saved by its own update. Without a positive key no database call is made, and the returned
    ''' MessageDB has HayError True and numError 1.
    ''' </summary>
    Public Function addMensaje(ByVal destino As String, ByVal texto As String) As Conexiones.MessageDB
        Dim m As TareaProgramadaMensaje
        If vdr("idMensajeProgramado") > 0 Then
            m = New TareaProgramadaMensaje(0)
            m.DR.Item("idTareaProgramada") = vdr("idMensajeProgramado")
            m.DR.Item("idTipoMensaje") = 1
            m.DR.Item("destinatario") = destino
            m.DR.Item("mensaje") = texto
            Return m.update
        Else
            Dim msg As Conexiones.MessageDB
            msg.HayError = True
            msg.numError = 1
            msg.mensaje = "La tarea no dispone de clave."
            Return msg
        End If
    End Function
End Class
''' <summary>
''' Every item built here wraps a row of the same DataSet, so an update or delete on any item hands
''' that whole DataSet to Actualizar.
''' </summary>
Public Class TareasProgramadas
    Inherits CollectionBase

    Public Sub New()
        Dim dsasoc As DataSet
        Dim vdr As DataRow
        With Conexiones.BBDD

            dsasoc = .consulta("select * from TareasProgramadas where esevento=false")
        End With
        ' A Nothing result from consulta leaves the collection empty.
        If dsasoc Is Nothing Then Exit Sub
        Dim objalarma As TareaProgramada
        For Each vdr In dsasoc.Tables(0).Rows
            objalarma = New TareaProgramada(vdr)


            Me.Add(objalarma)
        Next

    End Sub
    Public Sub New(ByVal Activadas As Boolean)
        Dim dsasoc As DataSet
        Dim vdr As DataRow
        With Conexiones.BBDD
            ' False loads the same set as New(). True keeps only rows whose TareaProgramada column
            ' is -1.
            If Activadas = False Then
                dsasoc = .consulta("select * from TareasProgramadas where esevento=false")
            Else
                dsasoc = .consulta("select * from TareasProgramadas where TareaProgramada=-1 and esevento=false")
            End If
        End With
        If dsasoc Is Nothing Then Exit Sub
        Dim objalarma As TareaProgramada
        For Each vdr In dsasoc.Tables(0).Rows
            objalarma = New TareaProgramada(vdr)


            Me.Add(objalarma)
        Next

    End Sub
    Public Function Add(ByVal objalarma As TareaProgramada) As Integer
        Return MyBase.List.Add(objalarma)
    End Function
    Public Function Contains(ByVal objalarma As TareaProgramada) As Boolean
        Return MyBase.List.Contains(objalarma)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal objalarma As TareaProgramada)
        MyBase.List.Insert(index, objalarma)
    End Sub
    Public Default Property Item(ByVal index As Integer) As TareaProgramada
        Get
            Return CType(MyBase.List.Item(index), TareaProgramada)
        End Get
        Set(ByVal Value As TareaProgramada)
            MyBase.List.Item(index) = Value
        End Set
    End Property

    Public Sub Remove(ByVal objalarma As TareaProgramada)
        MyBase.List.Remove(objalarma)
    End Sub

End Class
''' <summary>
''' Handles rows the same way as TareaProgramada, but for event rows. New(id) does not filter on
''' esevento, so it can load any row of the table, and update then turns that row into an event row.
''' </summary>
Public Class MensajeEvento
    Private vdr As DataRow
    Private EsNuevo As Boolean

#Region " NEW "

    Public Sub New(ByVal id As Long)
        Dim dsasoc As DataSet
        With Conexiones.BBDD

            dsasoc = .consulta("select * from TareasProgramadas where idMensajeProgramado=" & CStr(id))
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
    Public ReadOnly Property Nombre() As String
        Get
            Return IIf(vdr Is Nothing, "", vdr("nombre"))
        End Get
    End Property

    Public Function update() As Conexiones.MessageDB
        ' Setting esevento before the save stores the row as an event whatever it held before.
        ' After a reload it appears in MensajesEventos and no longer in TareasProgramadas.
        vdr("esevento") = True
        If EsNuevo Then vdr.Table.DataSet.Tables(0).Rows.Add(vdr)
        CType(vdr.Table.DataSet, dataset2).DB.Actualizar(CType(vdr.Table.DataSet, dataset2))
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.EventosCFG, "")
        Return CType(vdr.Table.DataSet, dataset2).DB.ErrorMensajes


    End Function
    Public Sub delete()
        Dim ds As dataset2
        ds = vdr.Table.DataSet
        vdr.Delete()
        ds.DB.Actualizar(ds)
        ' Unlike TareaProgramada.delete, this logs EventosCFG.
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.EventosCFG, "")

    End Sub
    Public Function Mensajes() As TareaProgramadaMensajes
        If vdr("idMensajeProgramado") > 0 Then
            Return New TareaProgramadaMensajes(CLng(vdr("idMensajeProgramado")))
        Else
            Return Nothing
        End If

    End Function
    Public Function addMensaje(ByVal destino As String, ByVal texto As String) As Conexiones.MessageDB
        Dim m As TareaProgramadaMensaje
        If vdr("idMensajeProgramado") > 0 Then
            m = New TareaProgramadaMensaje(0)
            m.DR.Item("idTareaProgramada") = vdr("idMensajeProgramado")
            m.DR.Item("idTipoMensaje") = 1
            m.DR.Item("destinatario") = destino
            m.DR.Item("mensaje") = texto
            Return m.update
        Else
            Dim msg As Conexiones.MessageDB
            msg.HayError = True
            msg.numError = 1
            msg.mensaje = "La tarea no dispone de clave."
            Return msg
        End If
    End Function
End Class
''' <summary>
''' Loads only rows with esevento true, and each MensajeEvento shares one DataSet, as in
''' TareasProgramadas.
''' </summary>
Public Class MensajesEventos
    Inherits CollectionBase

    Public Sub New()
        Dim dsasoc As DataSet
        Dim vdr As DataRow
        With Conexiones.BBDD
            dsasoc = .consulta("select * from TareasProgramadas where esevento=true")
        End With
        If dsasoc Is Nothing Then Exit Sub
        Dim objalarma As MensajeEvento
        For Each vdr In dsasoc.Tables(0).Rows
            objalarma = New MensajeEvento(vdr)


            Me.Add(objalarma)
        Next

    End Sub

    Public Function Add(ByVal objalarma As MensajeEvento) As Integer
        Return MyBase.List.Add(objalarma)
    End Function
    Public Function Contains(ByVal objalarma As MensajeEvento) As Boolean
        Return MyBase.List.Contains(objalarma)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal objalarma As MensajeEvento)
        MyBase.List.Insert(index, objalarma)
    End Sub
    Public Default Property Item(ByVal index As Integer) As MensajeEvento
        Get
            Return CType(MyBase.List.Item(index), MensajeEvento)
        End Get
        Set(ByVal Value As MensajeEvento)
            MyBase.List.Item(index) = Value
        End Set
    End Property

    Public Sub Remove(ByVal objalarma As MensajeEvento)
        MyBase.List.Remove(objalarma)
    End Sub

End Class
End Namespace
