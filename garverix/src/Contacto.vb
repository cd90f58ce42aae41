' Wraps one contactos record as a DataRow held in vdr, which the constructors load through
' consulta on the shared Conexiones.BBDD or on a supplied clsBBDD, and which DR exposes as is. The
' id-based constructors turn a missing record into a detached new row and set EsNuevo, so update
' can insert it later. The name and mobile constructors leave vdr as Nothing unless exactly one
' row matches. update and delete save through the dataset2 that owns the row and log it, while
' addLista and removeLista edit the membership table directly by id.
Imports System.Data

Public Class Contacto
    ''' <summary>
    ''' Nothing after a failed or ambiguous lookup; the members below read it directly, so callers
    ''' should check DR for Nothing before using them.
    ''' </summary>
    Private vdr As DataRow
    ''' <summary>
    ''' True only when an id lookup found no row; update then adds the detached row to its table
    ''' before saving and fills idContacto from LastInsertId.
    ''' </summary>
    Private EsNuevo As Boolean
    Sub New(ByVal id As Long)
        'Obtenemos el DataRow de la BBDD
        With Conexiones.BBDD
            Dim ds As DataSet = .consulta("select  * from contactos where idcontacto=" & id)
            If ds Is Nothing Then Exit Sub
            ' Only a single match is kept; with two or more rows neither branch runs and vdr stays
            ' Nothing.
            If ds.Tables(0).Rows.Count = 1 Then
                vdr = ds.Tables(0).Rows(0)
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                ' NewRow gives a row with this table's schema that is not yet in Rows, and the
                ' requested id is not copied into it, so an unknown id such as 999 yields an empty
                ' contact ready to insert instead of an error.
                vdr = ds.Tables(0).NewRow
                EsNuevo = True
            End If
        End With
    End Sub
    Sub New(ByVal id As Long, ByVal bd As clsBBDD)
        With bd
            ' Same lookup as the constructor above but on the given connection, with an extra
            ' computed column nombrecompuesto placed ahead of the table's own columns.
            Dim ds As DataSet = .consulta("select (trim(nombre & '' & apellidos)) as nombrecompuesto, * from contactos where idcontacto=" & id)
            If ds Is Nothing Then Exit Sub
            If ds.Tables(0).Rows.Count = 1 Then
                vdr = ds.Tables(0).Rows(0)
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                vdr = ds.Tables(0).NewRow
                EsNuevo = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Wraps an already loaded row without querying; EsNuevo stays False, so update treats it as an
    ''' existing record. The Contactos collection builds its items this way.
    ''' </summary>
    Sub New(ByVal dr As DataRow)
        vdr = dr
    End Sub
    Sub New(ByVal nombre As String, Optional ByVal byName As Boolean = True, Optional ByVal NewConectionBBDD As Boolean = False, Optional ByVal IndiceMostrarAgenda As Integer = 0)
        With Conexiones.BBDD
            Dim ds As DataSet
            If byName Then
                ' IndiceMostrarAgenda picks the name format: 0 compares against "nombre
                ' apellidos", e.g. "Ana Ruiz", and any other value against "apellidos, nombre",
                ' e.g. "Ruiz, Ana". Trim drops the space left by an empty apellidos, so "Ana "
                ' compares as "Ana".
                If IndiceMostrarAgenda = 0 Then
                    ' Single quotes in the search text are doubled so that a name such as D'Angelo
                    ' stays inside the SQL literal.
                    ds = .consulta("select  * from contactos where trim(nombre & ' ' & apellidos)='" & Replace(nombre, "'", "''") & "'")
                Else
                    ds = .consulta("select  * from contactos where trim(apellidos & ', ' & nombre)='" & Replace(nombre, "'", "''") & "'")
                End If

            Else
                ' With byName False the same text is compared against movil instead of the name.
                ds = .consulta("select  * from contactos where movil='" & Replace(nombre, "'", "''") & "'")
            End If

            If ds Is Nothing Then Exit Sub
            If ds.Tables(0).Rows.Count = 1 Then
                vdr = ds.Tables(0).Rows(0)
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                ' No match leaves vdr as Nothing; unlike the id constructors, no new row is
                ' prepared.
                ds = Nothing
            End If
        End With

    End Sub
    ''' <summary>
    ''' The Boolean argument is not read; only movil filters, and vdr is set only when exactly one
    ''' contact has that number.
    ''' </summary>
    Sub New(ByVal nousado As Boolean, ByVal movil As String)
        'Obtenemos el DataRow de la BBDD
        With Conexiones.BBDD
            Dim ds As DataSet = .consulta("select  * from contactos where movil='" & Replace(movil, "'", "''") & "'")
            If ds Is Nothing Then Exit Sub
            If ds.Tables(0).Rows.Count = 1 Then
                vdr = ds.Tables(0).Rows(0)
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                ds = Nothing
            End If
        End With
    End Sub

    ''' <summary>
    ''' Requires a row whose trimmed "nombre apellidos" and movil both equal the arguments; zero or
    ''' several matches leave vdr Nothing.
    ''' </summary>
    Sub New(ByVal nombre As String, ByVal movil As String)
        'Obtenemos el DataRow de la BBDD
        With Conexiones.BBDD
            Dim ds As DataSet
            ds = .consulta("select  * from contactos where trim(nombre & ' ' & apellidos)='" & Replace(nombre, "'", "''") & "' and movil='" & Replace(movil, "'", "''") & "'")
            If ds Is Nothing Then Exit Sub
            If ds.Tables(0).Rows.Count = 1 Then
                vdr = ds.Tables(0).Rows(0)
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                ds = Nothing
            End If
        End With
    End Sub
    ''' <summary>
    ''' Runs the by-name or by-mobile lookup on the given clsBBDD instead of Conexiones.BBDD; zero,
    ''' one or several matches are handled as above.
    ''' </summary>
    Sub New(ByVal nombre As String, ByVal bd As clsBBDD, Optional ByVal byName As Boolean = True, Optional ByVal NewConectionBBDD As Boolean = False)
        bd = bd
        With bd
            Dim ds As DataSet
            If byName Then
                ds = .consulta("select  * from contactos where trim(nombre & '' & apellidos)='" & Replace(nombre, "'", "''") & "'")
            Else
                ds = .consulta("select  * from contactos where movil='" & Replace(nombre, "'", "''") & "'")
            End If
            If ds Is Nothing Then Exit Sub
            If ds.Tables(0).Rows.Count = 1 Then
                vdr = ds.Tables(0).Rows(0)
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                ds = Nothing
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reads the cuentas row flagged principal, not a contactos row, so DR then carries that
    ''' table's columns; zero or several principal rows leave vdr Nothing.
    ''' </summary>
    Sub New()
        With Conexiones.BBDD
            Dim ds As DataSet = .consulta("select * from cuentas where principal=true")
            If ds Is Nothing Then Exit Sub
            If ds.Tables(0).Rows.Count = 1 Then
                vdr = ds.Tables(0).Rows(0)
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If
        End With
    End Sub

    Public ReadOnly Property DR() As DataRow
        Get
            Return vdr
        End Get
    End Property

    ''' <summary>
    ''' Saves through the dataset2 that owns the row. Actualizar writes the pending changes; only
    ''' when no error is reported does a new row receive its key and get logged. The returned
    ''' MessageDB lets the caller check HayError.
    ''' </summary>
    Function update() As Conexiones.MessageDB
        ' A detached new row must join its table first, otherwise Actualizar has no change to
        ' write.
        If EsNuevo Then vdr.Table.DataSet.Tables(0).Rows.Add(vdr)
        ' The conversion requires the row's DataSet to be a dataset2, whose DB property performs
        ' the save.
        Dim ds As dataset2 = vdr.Table.DataSet
        ds.DB.Actualizar(ds)
        If Not ds.DB.ErrorMensajes.HayError Then
            If EsNuevo Then
                ' Writing the generated key back lets later calls such as addLista or Listas use
                ' the real idcontacto.
                vdr("idContacto") = ds.DB.LastInsertId
                LOG.log.logearDataRow("Nuevo Contacto", vdr)
            Else
                LOG.log.logearDataRow("Modificación Contacto", vdr)

            End If
        End If
        Return ds.DB.ErrorMensajes
    End Function

    Sub delete()
        Dim ds As dataset2 = vdr.Table.DataSet
        ' The row is logged before Delete because the values of a deleted DataRow can no longer be
        ' read.
        LOG.log.logearDataRow("Eliminación Contacto", vdr)
        vdr.Delete()
        ' Delete only marks the row; Actualizar sends the removal to the database.
        ds.DB.Actualizar(ds)
    End Sub

    Function Listas() As Listas
        ' Listas(Long) loads every list whose membership rows reference this contact.
        Dim l As New Listas(vdr.Item("idcontacto"))
        Return l
    End Function

    Function addLista(ByVal idLista As Long) As Boolean

        With Conexiones.BBDD
            ' If the link already exists, the call returns True without inserting, so adding twice
            ' leaves one membership row. False comes only from a failed lookup.
            Dim ds As DataSet = .consulta("select * from Rel_ListaContactos_Contactos where idcontacto=" & vdr("idcontacto") & " AND idlistacontactos=" & idLista)
            If ds Is Nothing Then Return False
            If ds.Tables(0).Rows.Count > 0 Then
                Return True
            End If


            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Contacto Agregado a lista")
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "------------------")
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Contacto -> " & vdr("idcontacto"))
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Lista -> " & idLista)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "------------------")

            ' The values are positional, list id first and then contact id, which relies on that
            ' column order in Rel_ListaContactos_Contactos.
            .consulta("insert into Rel_ListaContactos_Contactos values (" & idLista & "," & vdr("idcontacto") & ")")
            Return True
        End With

    End Function
    Function removeLista(ByVal idLista As Long) As Boolean

        With Conexiones.BBDD
            Dim ds As DataSet = .consulta("select * from Rel_ListaContactos_Contactos where idcontacto=" & vdr("idcontacto") & " AND idlistacontactos=" & idLista)
            If ds Is Nothing Then Return False

            ' Deletes and logs only when the link exists. A contact that is not in the list also
            ' returns True, so False comes only from a failed lookup.
            If ds.Tables(0).Rows.Count > 0 Then
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Contacto Eliminado de lista")
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "------------------")
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Contacto -> " & vdr("idcontacto"))
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Lista -> " & idLista)
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "------------------")
                .consulta("delete from Rel_ListaContactos_Contactos  where idcontacto=" & vdr("idcontacto") & " AND idlistacontactos=" & idLista)
                Return True
            Else
                Return True
            End If

        End With

    End Function

End Class
