' Wraps rows of the cuentasgoogle table as Google accounts, singly in CuentaGoogle and all
' together in CuentasGoogle. A CuentaGoogle holds a DataRow that is either loaded by id or passed
' in. update and delete write changes back through the DB object of the row's DataSet cast to
' dataset2, so the row must come from a dataset built by the DB layer. The Agenda methods decrypt
' the stored clave on each call and pass mail and password to clsGoogleContacts. CuentasGoogle
' runs one query and wraps each returned row without further queries.
Imports System.Data.OleDb
Imports Google.GData.Contacts
Imports Google.GData.Client
Imports Google.GData.Extensions
Imports Google.Contacts

Public Class CuentaGoogle
    ''' <summary>
    ''' The account row. It stays Nothing when the load query returned Nothing or matched more than
    ''' one row.
    ''' </summary>
    Private vdr As DataRow
    ''' <summary>
    ''' True when the constructor created a detached row because no row matched the id. update then
    ''' inserts it instead of modifying it.
    ''' </summary>
    Private EsNuevo As Boolean

    ''' <summary>
    ''' Loads through the shared Conexiones.BBDD connection. Exactly one matching row is kept. Zero
    ''' rows gives a new empty row from the same table, so update can add it later. Two or more rows
    ''' leave vdr unset.
    ''' </summary>
    Sub New(ByVal id As Long)

        Dim db As clsBBDD = Conexiones.BBDD
        Dim ds As DataSet
        ds = db.consulta("select * from cuentasgoogle where idcuenta=" & id)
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
    ''' <summary>
    ''' Works like the other id constructor but queries the given clsBBDD, so the row's dataset, and
    ''' any later update, use that connection.
    ''' </summary>
    Sub New(ByVal id As Long, ByVal db As clsBBDD)

        Dim ds As DataSet
        ds = db.consulta("select * from cuentasgoogle where idcuenta=" & id)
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
    ''' <summary>
    ''' Wraps an existing row as is. EsNuevo stays False, so update treats the row as a
    ''' modification.
    ''' </summary>
    Sub New(ByVal dr As DataRow)
        vdr = dr
    End Sub


    ''' <summary>
    ''' Read from the row. For a new account it is filled only after a successful update.
    ''' </summary>
    ReadOnly Property Id() As String
        Get
            Return vdr("idCuenta")
        End Get
    End Property


    ''' <summary>
    ''' Decrypts the clave column with the Rijndael provider and opens a new clsGoogleContacts with
    ''' the mail column. Errors from the contacts call come back inside the result.
    ''' </summary>
    Public Function AgendaContactos() As clsGoogleContacts.resultContacts
        Dim clave As String = ""
        Dim c As New clsCrypt(clsCrypt.Providers.Rijndael)

        clave = c.Decrypt(vdr("clave"), "ENCRYPTION_KEY_PLACEHOLDER")

        c = Nothing
        Dim gc As New clsGoogleContacts(vdr("mail"), clave)
        Return gc.obtenerContactos()
    End Function
    ''' <summary>
    ''' Uses the same decryption and login as the overload without a group, but the query is limited
    ''' to the given grupo.
    ''' </summary>
    Public Function AgendaContactos(ByVal grupo As String) As clsGoogleContacts.resultContacts
        Dim clave As String = ""
        Dim c As New clsCrypt(clsCrypt.Providers.Rijndael)

        clave = c.Decrypt(vdr("clave"), "ENCRYPTION_KEY_PLACEHOLDER")

        c = Nothing
        Dim gc As New clsGoogleContacts(vdr("mail"), clave)
        Return gc.obtenerContactos(grupo)
    End Function
    ''' <summary>
    ''' Decrypts the password the same way as AgendaContactos and returns the account's contact
    ''' groups.
    ''' </summary>
    Public Function AgendaGrupos() As clsGoogleContacts.resultGrupos
        Dim clave As String = ""
        Dim c As New clsCrypt(clsCrypt.Providers.Rijndael)

        clave = c.Decrypt(vdr("clave"), "ENCRYPTION_KEY_PLACEHOLDER")

        c = Nothing
        Dim gc As New clsGoogleContacts(vdr("mail"), clave)
        Return gc.obtenerGrupos()
    End Function

    ReadOnly Property DR() As DataRow
        Get
            Return vdr
        End Get
    End Property

    ''' <summary>
    ''' A new row is first attached to its table so that Actualizar sees it as an insertion. On
    ''' success, a new account gets the generated key from LastInsertId written into idCuenta, which
    ''' makes Id valid, and the change is logged. On failure, the error text goes to the log file.
    ''' The DB's ErrorMensajes is returned in both cases.
    ''' </summary>
    Function update() As Conexiones.MessageDB
        If EsNuevo Then vdr.Table.DataSet.Tables(0).Rows.Add(vdr)
        CType(vdr.Table.DataSet, dataset2).DB.Actualizar(vdr.Table.DataSet)
        If Not CType(vdr.Table.DataSet, dataset2).DB.ErrorMensajes.HayError Then
            If EsNuevo Then
                vdr("idCuenta") = CType(vdr.Table.DataSet, dataset2).DB.LastInsertId

                LOG.log.logearDataRow("Nueva Cuenta Google", vdr)
            Else
                LOG.log.logearDataRow("Modificación Cuenta Google", vdr)

            End If
        Else
            If EsNuevo Then
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Error al crear la cuenta: " & CType(vdr.Table.DataSet, dataset2).DB.ErrorMensajes.mensaje, Nothing)
            Else
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Error al modificar la cuenta: " & CType(vdr.Table.DataSet, dataset2).DB.ErrorMensajes.mensaje, Nothing)
            End If
        End If
        Return CType(vdr.Table.DataSet, dataset2).DB.ErrorMensajes

    End Function

    Sub delete()

        ' The cast to dataset2 requires the row to come from a dataset produced by the DB layer.
        Dim ds As dataset2 = vdr.Table.DataSet
        ' Logged before Delete, because the current values of a deleted DataRow can no longer be
        ' read.
        LOG.log.logearDataRow("Eliminar Cuenta Google", vdr)
        vdr.Delete()
        ' The deletion reaches the database only here. The row object is left in the Deleted
        ' state.
        ds.DB.Actualizar(ds)
    End Sub
End Class

''' <summary>
''' Clase que administra los objetos cuentagooogle
''' </summary>
''' <remarks></remarks>
Public Class CuentasGoogle
    Inherits CollectionBase

    ''' <summary>
    ''' Loads every account through Conexiones.BBDD. If the query returns Nothing, the collection
    ''' stays empty.
    ''' </summary>
    Sub New()

        Dim bbdd As clsBBDD = Conexiones.BBDD
        Dim ds As DataSet
        ds = bbdd.consulta("select * from cuentasgoogle")
        If ds Is Nothing Then
            Exit Sub
        End If
        For Each dr As DataRow In ds.Tables(0).Rows
            Dim objCuenta As New CuentaGoogle(dr)
            Me.Add(objCuenta)
        Next

    End Sub
    ''' <summary>
    ''' Passing Nothing falls back to the shared Conexiones.BBDD connection.
    ''' </summary>
    Sub New(ByVal db As clsBBDD)
        Dim bbdd As clsBBDD
        If db Is Nothing Then
            bbdd = Conexiones.BBDD
        Else
            bbdd = db
        End If
        Dim ds As DataSet
        ds = bbdd.consulta("select * from cuentasgoogle")
        If ds Is Nothing Then
            Exit Sub
        End If
        For Each dr As DataRow In ds.Tables(0).Rows
            Dim objCuenta As New CuentaGoogle(dr)
            Me.Add(objCuenta)
        Next

    End Sub
    ''' <summary>
    ''' Returns the number of wrapped accounts in the underlying list.
    ''' </summary>
    Function Count() As Integer
        Return List.Count
    End Function

    Public Function Add(ByVal objalarma As CuentaGoogle) As Integer
        '// Add this object to the collection.
        Return List.Add(objalarma)
    End Function

    Public Function Contains(ByVal objalarma As CuentaGoogle) As Boolean
        '// Does the collection contain this object?
        Return List.Contains(objalarma)
    End Function

    '// Adds the object at the given position within the collection.
    Public Sub Insert(ByVal index As Integer, ByVal objalarma As CuentaGoogle)
        List.Insert(index, objalarma)
    End Sub
    Public Property Item(ByVal index As Integer) As CuentaGoogle
        Get
            Return CType(List.Item(index), CuentaGoogle)
        End Get
        Set(ByVal value As CuentaGoogle)
            List.Item(index) = value
        End Set
    End Property

    '// Removes the object from the collection.
    Public Sub Remove(ByVal objalarma As CuentaGoogle)
        List.Remove(objalarma)
    End Sub


    ''' <summary>
    ''' Deletes all rows of cuentasgoogle in the database through Conexiones.BBDD. The objects
    ''' already in this collection are not removed.
    ''' </summary>
    Sub EliminarCuentas()
        Dim db As clsBBDD = Conexiones.BBDD
        Dim ds As DataSet
        ds = db.consulta("delete from cuentasgoogle")
        If ds Is Nothing Then
            Exit Sub
        End If
    End Sub
End Class
