' Manages outgoing messages stored in the BandejaSalida table, one row per message.
' MensajeBandejaSalida loads or creates a row by id. On saving a new row it fills NombreContacto
' from the matching contact, personalises the text, logs the row and writes it through the DB
' attached to its dataset2. MensajesBandejaSalida runs a query and wraps each returned row, so its
' items are existing rows whose update only saves edits.
Namespace BandejaSalida
Public Class MensajeBandejaSalida
    Private vdr As DataRow
    Private EsNuevo As Boolean

    Sub New(ByVal id As Long)
        Dim bbdd As clsBBDD = Conexiones.BBDD
        Dim ds As DataSet

        ds = bbdd.consulta("select * from BandejaSalida where idBandejaSalida=" & id)

        If ds Is Nothing Then
            Exit Sub
        End If

        ' Exactly one match is kept for editing. Zero matches gives a detached new row of the same
        ' table, marked EsNuevo. A failed query or several matches leaves vdr Nothing.
        If ds.Tables(0).Rows.Count = 1 Then
            vdr = ds.Tables(0).Rows(0)
        ElseIf ds.Tables(0).Rows.Count = 0 Then
            vdr = ds.Tables(0).NewRow

            EsNuevo = True
        End If
    End Sub



    Sub New(ByVal id As Long, ByVal db As clsBBDD)
        Dim bbdd As clsBBDD = db
        Dim ds As DataSet

        ds = bbdd.consulta("select * from BandejaSalida where idBandejaSalida=" & id)

        If ds Is Nothing Then
            Exit Sub
        End If

        If ds.Tables(0).Rows.Count = 1 Then
            vdr = ds.Tables(0).Rows(0)
        ElseIf ds.Tables(0).Rows.Count = 0 Then
            vdr = ds.Tables(0).NewRow

            EsNuevo = True
        End If
    End Sub

    Sub New(ByVal id As Long, ByVal Newconnection As Boolean)
        Dim bbdd As clsBBDD = Conexiones.BBDD
        Dim ds As DataSet

        ds = bbdd.consulta("select * from BandejaSalida where idBandejaSalida=" & id)

        If ds Is Nothing Then
            Exit Sub
        End If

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

    Function update() As Conexiones.MessageDB
        Dim objContacto As Contacto

        ' Contact lookup, naming and logging run only for a row created by the id constructors.
        ' Rows wrapped from a DataRow skip straight to the save.
        If EsNuevo Then
            objContacto = New Contacto(vdr("destinatario"), False, True, 0)


            If Not objContacto.DR Is Nothing Then
                vdr("NombreContacto") = objContacto.DR("Nombre")

                ' Replaces every $nombre in the text with the contact's name, e.g. "Hola $nombre"
                ' becomes "Hola X" when Nombre is "X". Any exception is swallowed and leaves
                ' mensaje as it was.
                Try
                    vdr("mensaje") = Replace(vdr("mensaje"), "$nombre", objContacto.DR("Nombre"))

                Catch ex As Exception
                End Try

                objContacto = Nothing
            Else
                ' Without a matching contact, the recipient value itself is used as the display
                ' name.
                vdr("NombreContacto") = vdr("destinatario")
            End If


            ' The row must be added to its table before Actualizar, otherwise the detached row
            ' would not be part of the DataSet being saved.
            vdr.Table.DataSet.Tables(0).Rows.Add(vdr)
            LOG.log.logearDataRow("Nuevo Mensaje en Bandeja Salida", vdr)
        End If

        CType(vdr.Table.DataSet, dataset2).DB.Actualizar(vdr.Table.DataSet)

        Return CType(vdr.Table.DataSet, dataset2).DB.ErrorMensajes
    End Function

    ''' <summary>
    ''' Same as update, but the contact lookup runs against the given db. The save still goes
    ''' through the DB attached to the row's own dataset2.
    ''' </summary>
    Function update(ByVal db As clsBBDD) As Conexiones.MessageDB
        Dim objContacto As Contacto

        If EsNuevo Then
            objContacto = New Contacto(vdr("destinatario"), db, False, True)


            If Not objContacto.DR Is Nothing Then
                vdr("NombreContacto") = objContacto.DR("Nombre")

                Try
                    vdr("mensaje") = Replace(vdr("mensaje"), "$nombre", objContacto.DR("Nombre"))

                Catch ex As Exception
                End Try

                objContacto = Nothing
            Else
                vdr("NombreContacto") = vdr("destinatario")
            End If


            vdr.Table.DataSet.Tables(0).Rows.Add(vdr)
            LOG.log.logearDataRow("Nuevo Mensaje en Bandeja Salida", vdr)
        End If

        CType(vdr.Table.DataSet, dataset2).DB.Actualizar(vdr.Table.DataSet)

        Return CType(vdr.Table.DataSet, dataset2).DB.ErrorMensajes
    End Function

    ''' <summary>
    ''' Marks the row deleted, pushes that change through the DataSet's DB and returns that DB's
    ''' error messages.
    ''' </summary>
    Function delete() As Conexiones.MessageDB
        Dim ds As dataset2 = vdr.Table.DataSet
        vdr.Delete()
        ds.DB.Actualizar(ds)

        Return CType(vdr.Table.DataSet, dataset2).DB.ErrorMensajes
    End Function
End Class

Public Class MensajesBandejaSalida
    Inherits CollectionBase

    Public Sub New()
        ' This overload reads through Conexiones.BBDDEnvio, while the other two use
        ' Conexiones.BBDD. Results are ordered by fecha.
        Dim bbdd As clsBBDD = Conexiones.BBDDEnvio
        Dim ds As DataSet
        Dim dr As DataRow

        ds = bbdd.consulta("select * from BandejaSalida order by fecha")

        If ds Is Nothing Then
            Exit Sub
        End If

        Dim mbs As MensajeBandejaSalida

        For Each dr In ds.Tables(0).Rows
            mbs = New MensajeBandejaSalida(dr)

            Add(mbs)
        Next
    End Sub

    Public Sub New(ByVal ConReintentos As Boolean)
        Dim bbdd As clsBBDD = Conexiones.BBDD
        Dim ds As DataSet
        Dim dr As DataRow

        ' True loads every queued message. False keeps only rows whose reintentos is 0.
        If ConReintentos Then
            ds = bbdd.consulta("select * from BandejaSalida order by fecha")
        Else
            ds = bbdd.consulta("select * from BandejaSalida Where reintentos=0 order by fecha")
        End If

        If ds Is Nothing Then
            Exit Sub
        End If

        Dim mbs As MensajeBandejaSalida

        For Each dr In ds.Tables(0).Rows
            mbs = New MensajeBandejaSalida(dr)

            Add(mbs)
        Next
    End Sub

    Public Sub New(ByVal idMensajeBandejaSalida As Long)
        Dim bbdd As clsBBDD = Conexiones.BBDD
        Dim ds As DataSet
        Dim dr As DataRow

        ' Yields one item per row the id query returns, so an unknown id gives an empty
        ' collection.
        ds = bbdd.consulta("select * from BandejaSalida where  idBandejaSalida=" & idMensajeBandejaSalida)

        If ds Is Nothing Then
            Exit Sub
        End If

        Dim mbs As MensajeBandejaSalida

        For Each dr In ds.Tables(0).Rows
            mbs = New MensajeBandejaSalida(dr)

            Add(mbs)
        Next
    End Sub

    ''' <summary>
    ''' Typed wrappers over CollectionBase's list, so callers get MensajeBandejaSalida items without
    ''' casting.
    ''' </summary>
    Public Function Add(ByVal objalarma As MensajeBandejaSalida) As Integer
        Return (MyBase.List.Add(objalarma))
    End Function

    Public Function Contains(ByVal objalarma As MensajeBandejaSalida) As Boolean
        Return (MyBase.List.Contains(objalarma))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal objalarma As MensajeBandejaSalida)
        MyBase.List.Insert(index, objalarma)
    End Sub

    Default Public Property Item(ByVal index As Integer) As MensajeBandejaSalida
        Get
            Return CType(MyBase.List.Item(index), MensajeBandejaSalida)
        End Get
        Set(ByVal Value As MensajeBandejaSalida)
            MyBase.List.Item(index) = Value
        End Set
    End Property

    Public Sub Remove(ByVal objalarma As MensajeBandejaSalida)
        MyBase.List.Remove(objalarma)
    End Sub
End Class
End Namespace
