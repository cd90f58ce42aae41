' Wraps one ListaContactos record as a DataRow, loaded by id on the shared or a given connection,
' by exact name, or from an existing row. An id with no record produces a detached new row flagged
' EsNuevo, which update inserts and keys from LastInsertId. The name lookup leaves vdr Nothing
' unless exactly one list matches. update and delete save through the owning dataset2, log the row
' and raise a ListaCGF event, while addContacto and removeContacto edit
' Rel_ListaContactos_Contactos directly.
Imports System.Data

Public Class Lista
    ''' <summary>
    ''' Nothing after a failed or ambiguous lookup; the members below read it directly, so DR should
    ''' be checked first.
    ''' </summary>
    Private vdr As DataRow
    Private EsNuevo As Boolean
    Sub New(ByVal id As Long)
        With Conexiones.BBDD
            Dim ds As DataSet = .consulta("select * from ListaContactos where idlistacontactos=" & id)
            If ds Is Nothing Then Exit Sub
            ' Only a single match is kept; several rows leave vdr Nothing.
            If ds.Tables(0).Rows.Count = 1 Then
                vdr = ds.Tables(0).Rows(0)
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                ' The requested id is not copied into the new row; its key comes from LastInsertId
                ' after update.
                vdr = ds.Tables(0).NewRow
                EsNuevo = True
            End If
        End With
    End Sub

    Sub New(ByVal id As Long, ByVal bd As clsBBDD)
        With bd
            Dim ds As DataSet = .consulta("select * from ListaContactos where idlistacontactos=" & id)
            If ds Is Nothing Then Exit Sub
            If ds.Tables(0).Rows.Count = 1 Then
                vdr = ds.Tables(0).Rows(0)
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                vdr = ds.Tables(0).NewRow
                EsNuevo = True
            End If
        End With
    End Sub

    Sub New(ByVal nombre As String)
        With Conexiones.BBDD
            ' Exact match on nombre, with single quotes doubled; zero or several matches leave vdr
            ' Nothing.
            Dim ds As DataSet = .consulta("select * from ListaContactos where nombre='" & Replace(nombre, "'", "''") & "'")
            If ds Is Nothing Then Exit Sub
            If ds.Tables(0).Rows.Count = 1 Then
                vdr = ds.Tables(0).Rows(0)
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                ds = Nothing
            End If
        End With
    End Sub

    ''' <summary>
    ''' Wraps a row loaded elsewhere, as Listas does for each result; EsNuevo stays False.
    ''' </summary>
    Sub New(ByVal dr As DataRow)
        vdr = dr
    End Sub

    Public ReadOnly Property DR() As DataRow
        Get
            Return vdr
        End Get
    End Property

    Public ReadOnly Property Texto() As String
        Get
            ' Each read runs the membership query through Contactos(), so a list named Clientes
            ' with three members renders as "Clientes (3 Contactos)", and every repeated read
            ' queries again.
            Return vdr("nombre") & " (" & Me.Contactos.Count & " Contactos)"
        End Get
    End Property

    Function update() As Conexiones.MessageDB
        ' A detached new row is added to its table first so that Actualizar sees it as an insert.
        If EsNuevo Then vdr.Table.DataSet.Tables(0).Rows.Add(vdr)
        ' The row's DataSet must be a dataset2 so that its DB can save it.
        Dim ds As dataset2 = vdr.Table.DataSet

        ds.DB.Actualizar(ds)

        If Not ds.DB.ErrorMensajes.HayError Then
            If EsNuevo Then
                ' Storing the generated key lets Contactos and the membership methods use
                ' idListaContactos right after creation.
                vdr("idListaContactos") = ds.DB.LastInsertId
                LOG.log.logearDataRow("Nueva Lista", vdr)
            Else
                LOG.log.logearDataRow("Modificación Lista", vdr)
            End If
        End If

        ' The ListaCGF event is raised whether or not the save reported an error.
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.ListaCGF, "")

        Return ds.DB.ErrorMensajes
    End Function

    Sub delete()
        Dim ds As dataset2 = vdr.Table.DataSet
        ' Logged before Delete, since the values of a deleted DataRow can no longer be read.
        LOG.log.logearDataRow("Eliminación Lista", vdr)
        vdr.Delete()
        ds.DB.Actualizar(ds)
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.ListaCGF, "")
    End Sub

    Function Contactos() As Contactos
        ' Loads the contacts whose membership rows reference this list; CLng converts the column
        ' value to select the Long overload of Contactos.
        Dim c As New Contactos(CLng(vdr("idListacontactos")))
        Return c
    End Function


    Function addContacto(ByVal idContacto As Long) As Boolean
        With Conexiones.BBDD
            ' If the link already exists, the call returns True without inserting, so repeated
            ' adds keep one row. False comes only from a failed lookup.
            Dim ds As DataSet = .consulta("select * from Rel_ListaContactos_Contactos where idcontacto=" & idContacto & " AND idlistacontactos=" & vdr("idListacontactos"))
            If ds Is Nothing Then Return False
            If ds.Tables(0).Rows.Count > 0 Then
                Return True
            End If
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Contacto Agregado a lista")
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "------------------")
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Contacto -> " & idContacto)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Lista -> " & vdr("idListacontactos"))
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "------------------")
            ' Positional insert, list id first and then contact id, which relies on that column
            ' order in the table.
            .consulta("insert into Rel_ListaContactos_Contactos values (" & vdr("idListacontactos") & "," & idContacto & ")")
            Return True
        End With
    End Function

    ''' <summary>
    ''' Same as addContacto above, but the check and the insert run on the given connection; the log
    ''' lines still go to the shared LOG.
    ''' </summary>
    Function addContacto(ByVal idContacto As Long, ByVal db As clsBBDD) As Boolean
        With db
            Dim ds As DataSet = .consulta("select * from Rel_ListaContactos_Contactos where idcontacto=" & idContacto & " AND idlistacontactos=" & vdr("idListacontactos"))
            If ds Is Nothing Then Return False
            If ds.Tables(0).Rows.Count > 0 Then
                Return True
            End If
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Contacto Agregado a lista")
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "------------------")
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Contacto -> " & idContacto)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Lista -> " & vdr("idListacontactos"))
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "------------------")
            .consulta("insert into Rel_ListaContactos_Contactos values (" & vdr("idListacontactos") & "," & idContacto & ")")
            Return True
        End With
    End Function

    Function removeContacto(ByVal idContacto As Long) As Boolean
        With Conexiones.BBDD
            Dim ds As DataSet = .consulta("select * from Rel_ListaContactos_Contactos where idcontacto=" & idContacto & " AND idlistacontactos=" & vdr("idListacontactos"))
            If ds Is Nothing Then Return False
            ' Deletes only an existing link; a contact that is not a member also yields True.
            If ds.Tables(0).Rows.Count > 0 Then
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Contacto Eliminado de lista")
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "------------------")
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Contacto -> " & idContacto)
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Lista -> " & vdr("idListacontactos"))
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "------------------")
                .consulta("delete from Rel_ListaContactos_Contactos  where idcontacto=" & idContacto & " AND idlistacontactos=" & vdr("idListacontactos"))
                Return True
            Else
                Return True
            End If
        End With
    End Function
End Class
