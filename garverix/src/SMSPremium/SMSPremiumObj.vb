' Represents received SMS Premium messages in three forms. Mensaje is a plain record of string
' fields, Mensajes is a typed list of them, and MensajeBBDD wraps one row of the MensajesRecibidos
' table in the SMS Premium database. A MensajeBBDD is loaded by message id, by message id plus
' account (preparing a new row when none matches), or from an existing row. Callers then edit its
' DR columns and call update or delete to write the change back through the dataset's DB object.
Namespace SMSPremium

    ''' <summary>
    ''' All fields are strings. RecibirMensajes converts codigo to Long and fecha to Date (an empty
    ''' fecha is allowed there), so those two fields must hold numeric and date text.
    ''' </summary>
    Public Class Mensaje
        Public codigo As String
        Public movil As String
        Public mensaje As String
        Public fecha As String
        Public id As String
    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase. Add returns the index the message was stored at.
    ''' </summary>
    Public Class Mensajes
        Inherits System.Collections.CollectionBase
        Public Sub New()

        End Sub

        Public Function Add(ByVal objcontacto As Mensaje) As Integer

            Return MyBase.List.Add(objcontacto)

        End Function


        Public Function Contains(ByVal objcontacto As Mensaje) As Boolean
            Return MyBase.List.Contains(objcontacto)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal objcontacto As Mensaje)
            MyBase.List.Insert(index, objcontacto)
        End Sub
        Default Public Property Item(ByVal index As Integer) As Mensaje
            Get
                Return CType(MyBase.List.Item(index), Mensaje)
            End Get
            Set(ByVal Value As Mensaje)
                MyBase.List.Item(index) = Value
            End Set
        End Property

        Public Sub Remove(ByVal objcontacto As Mensaje)
            MyBase.List.Remove(objcontacto)
        End Sub

    End Class

    Public Class MensajeBBDD
        Private vdr As DataRow
        ''' <summary>
        ''' True only when the two-argument constructor found no row and built a detached one.
        ''' update relies on it to attach that row before saving.
        ''' </summary>
        Private EsNuevo As Boolean

        Public Sub New(ByVal id As Long)
            Dim db As clsBBDD = Conexiones.BBDDSMSPremium
            Dim ds As DataSet
            ds = db.consulta("select * from MensajesRecibidos where idMensaje=" & id)
            ' If the query returns Nothing, or more than one row, vdr stays Nothing and DR returns
            ' Nothing.
            If ds Is Nothing Then Exit Sub
            If ds.Tables(0).Rows.Count = 1 Then
                vdr = ds.Tables(0).Rows(0)

            ElseIf ds.Tables(0).Rows.Count = 0 Then
                vdr = Nothing

            End If
        End Sub
        Public Sub New(ByVal id As Long, ByVal idCuenta As Long)
            Dim db As clsBBDD = Conexiones.BBDDSMSPremium
            Dim ds As DataSet
            ' Matches on both message id and account, so the same message code under two accounts
            ' gives two distinct rows.
            ds = db.consulta("select * from MensajesRecibidos where idMensaje=" & id & " AND idcuentaSMSPremium=" & idCuenta)
            If ds Is Nothing Then Exit Sub
            If ds.Tables(0).Rows.Count = 1 Then
                vdr = ds.Tables(0).Rows(0)

            ElseIf ds.Tables(0).Rows.Count = 0 Then
                ' NewRow gives a row with the table's columns but not yet in the table. Presetting
                ' both key columns makes a later update insert it under this id and account.
                vdr = ds.Tables(0).NewRow
                vdr.Item("idmensaje") = id
                vdr.Item("idCuentaSMSPremium") = idCuenta
                EsNuevo = True
            End If
        End Sub
        Public Sub New(ByVal dr As DataRow)
            vdr = dr
        End Sub

        Public ReadOnly Property DR() As DataRow
            Get
                DR = vdr
            End Get
        End Property
        Public Function update() As Conexiones.MessageDB
            ' A detached row must be added to its table or Actualizar has nothing to insert.
            ' EsNuevo is not cleared afterwards, so a second update on the same object calls
            ' Rows.Add again on a row the table already holds, which throws.
            If EsNuevo Then vdr.Table.DataSet.Tables(0).Rows.Add(vdr)
            ' The DataSet must be a dataset2, otherwise DirectCast throws InvalidCastException.
            ' The returned MessageDB is that DB object's ErrorMensajes after the save.
            DirectCast(vdr.Table.DataSet, dataset2).DB.Actualizar(vdr.Table.DataSet)
            Return DirectCast(vdr.Table.DataSet, dataset2).DB.ErrorMensajes

        End Function
        Public Sub delete()
            Dim ds As dataset2 = vdr.Table.DataSet
            ' Delete only marks the row; the database row is removed when Actualizar writes the
            ' dataset.
            vdr.Delete()
            ds.DB.Actualizar(ds)
        End Sub

    End Class


End Namespace
