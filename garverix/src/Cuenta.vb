''' <summary>
''' Wraps one row of the cuentas table and derives from it the account's sender, display texts,
''' channel and an SMS sender built from its stored credentials. The constructors pick the row: by
''' id, from a row already loaded, or the row marked principal; an id with no match yields a fresh
''' row flagged EsNuevo, and a failed query leaves no row at all. update then inserts or saves that
''' row through the dataset2 it belongs to and logs the outcome, while delete first removes the
''' account's received messages. Received messages are reached lazily through SMSRecibidos, keyed on
''' the row's idcuenta.
''' </summary>
Public Class Cuenta
    ''' <summary>
    ''' Every property reads this row, so it must be set before any of them is used; it stays
    ''' Nothing when a query returns no DataSet or an unexpected row count.
    ''' </summary>
    Dim vdr As DataRow
    ''' <summary>
    ''' True only when an id constructor found no row; update then adds the row to its table and
    ''' stores the generated id.
    ''' </summary>
    Dim EsNuevo As Boolean
    Dim _SMSRecibidos As SMSRecibidos
    ''' <summary>Canal 0: the account sends through the Internet gateway (os_tipocanal.INTERNET).</summary>
    Public Enum eCanal
        sms = 0
    End Enum
    Public Enum eTipoCuenta
        SMS = 0
    End Enum

    ''' <summary>Two objects of the same account row are one account, so a list finds the one it holds.</summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Return TypeOf obj Is Cuenta AndAlso vdr IsNot Nothing AndAlso CType(obj, Cuenta).vdr IsNot Nothing AndAlso vdr("idcuenta").Equals(CType(obj, Cuenta).vdr("idcuenta"))
    End Function

    ''' <summary>
    ''' A constant hash stays consistent with Equals even after update assigns idcuenta to a new
    ''' row, at the cost of all accounts sharing one hash bucket.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
        Return 0
    End Function

    Public Property SMSRecibidos() As SMSRecibidos
        Get
            If _SMSRecibidos Is Nothing Then
                _SMSRecibidos = New SMSRecibidos(vdr("idcuenta"))
            End If
            Return _SMSRecibidos
        End Get
        Set(ByVal value As SMSRecibidos)
            _SMSRecibidos = value
        End Set
    End Property

    Public Sub New(ByVal id As Long)
        Dim strselect As String
        strselect = "select * from cuentas where idcuenta=" & id
        Dim ds As DataSet = BBDD.consulta(strselect)

        If ds Is Nothing Then Exit Sub

        ' Exactly one row is used as is; zero rows gives a detached row from the same table so
        ' update can add it; more than one leaves vdr Nothing.
        If ds.Tables(0).Rows.Count = 1 Then
            vdr = ds.Tables(0).Rows(0)
        ElseIf ds.Tables(0).Rows.Count = 0 Then
            vdr = ds.Tables(0).NewRow
            EsNuevo = True
        End If
    End Sub
    Public Sub New(ByVal id As Long, ByVal db As clsBBDD)
        Dim strselect As String
        strselect = "select * from cuentas where idcuenta=" & id
        Dim ds As DataSet = db.consulta(strselect)

        If ds Is Nothing Then Exit Sub

        If ds.Tables(0).Rows.Count = 1 Then
            vdr = ds.Tables(0).Rows(0)
        ElseIf ds.Tables(0).Rows.Count = 0 Then
            vdr = ds.Tables(0).NewRow
            EsNuevo = True
        End If
    End Sub

    ''' <summary>
    ''' Wraps a row already loaded, such as those Cuentas reads, so EsNuevo stays False and update
    ''' saves it as an existing row.
    ''' </summary>
    Public Sub New(ByVal dr As DataRow)
        vdr = dr
    End Sub

    Public ReadOnly Property Id() As String
        Get
            Id = vdr("idCuenta")
        End Get
    End Property

    Public ReadOnly Property Remitente() As String
        Get
            Try
                ' TipoRemitente 1 gives no sender, 2 gives Movil with a leading 0034 removed
                ' (0034600111222 gives 600111222), anything else gives Remitente. IIf evaluates
                ' every branch, so a null Movil lands in the Catch and yields an empty string.
                Return IIf(vdr("TipoRemitente") = 1, "", IIf(vdr("TipoRemitente") = 2, IIf(Mid(vdr("Movil"), 1, 4) = "0034", Mid(vdr("Movil"), 5), vdr("Movil")), vdr("Remitente")))
            Catch
            End Try
            Return ""
        End Get
    End Property

    Public ReadOnly Property RemitenteEnServidor() As String
        Get
            RemitenteEnServidor = sms().RemitenteEnServidor
        End Get
    End Property

    Public ReadOnly Property Texto() As String
        Get
            ' Unlike Remitente, Movil is shown here with any 0034 prefix kept.
            Texto = vdr("NombreDeCuenta") & " (" & vdr("Saldo") & " Créditos)" & _
                IIf(vdr("TipoRemitente") = 1, "", IIf(vdr("TipoRemitente") = 2, " Remitente: " & vdr("Movil"), " Remitente: " & vdr("Remitente")))
        End Get
    End Property
    Public ReadOnly Property Texto2() As String
        Get
            Texto2 = vdr("NombreDeCuenta") & " (" & _
                IIf(vdr("TipoRemitente") = 1, "", IIf(vdr("TipoRemitente") = 2, vdr("Movil"), vdr("Remitente"))) & ")"
        End Get
    End Property
    Public ReadOnly Property Texto3() As String
        Get
            Dim nc As String = vdr("NombreDeCuenta")
            ' A null saldo shows as 0; NombreDeCuenta and usuario get no such check.
            Dim saldos As String = IIf(vdr("saldo") Is DBNull.Value, 0, vdr("saldo"))

            ' Rows without a canal get the account summary, naming usuario only when it differs
            ' from the account name; rows with any canal show as a mobile line.
            If vdr("canal") Is DBNull.Value Then
                Texto3 = "" & nc & _
                    IIf(vdr("usuario") = nc, "", " - Usuario: " & vdr("usuario") & "") & _
                    " - Saldo: " & saldos & " créditos"
            Else
                Texto3 = "Móvil: " & nc
            End If
        End Get
    End Property

    Public Sub Reload()
        ' A row not yet inserted has no id to query, so its unsaved values are kept.
        If EsNuevo Then Exit Sub

        Dim strselect As String
        strselect = "select * from cuentas where idcuenta=" & Id
        Dim ds As DataSet = BBDD.consulta(strselect)

        If ds Is Nothing Then Exit Sub

        ' Only a single match replaces the row; otherwise the current row stays.
        If ds.Tables(0).Rows.Count = 1 Then
            vdr = ds.Tables(0).Rows(0)
        Else
            Exit Sub
        End If
    End Sub

    Public Sub New()
        Dim strselect As String
        strselect = "select * from cuentas where principal=true"
        Dim ds As DataSet = BBDD.consulta(strselect)

        If ds Is Nothing Then Exit Sub

        ' Several rows marked principal leave vdr Nothing, just as none does.
        If ds.Tables(0).Rows.Count = 1 Then
            vdr = ds.Tables(0).Rows(0)
        ElseIf ds.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
    End Sub

    Public Function sms() As clsSendSMS
        Dim usr As String = vdr("usuario")
        Dim cri As New clsCrypt(clsCrypt.Providers.Rijndael)
        ' The stored password is decrypted with Rijndael under a fixed key and passed only to the
        ' clsSendSMS built below.
        Dim clave As String = cri.Decrypt(vdr("clave"), "ENCRYPTION_KEY_PLACEHOLDER")
        cri = Nothing
        Dim host As String = ""
        ' Host is optional: a missing column or null value leaves it empty instead of failing.
        Try
            host = vdr("Host")
        Catch
        End Try

        ' The fourth argument is 0 whatever Canal holds.
        Dim s = New clsSendSMS(usr, clave, host, 0)

        sms = s
    End Function

    Public ReadOnly Property DR() As DataRow
        Get
            DR = vdr
        End Get
    End Property

    Public ReadOnly Property Canal() As Integer
        Get
            If TypeOf vdr("canal") Is DBNull Then
                Return 0
            Else
                Return vdr("canal")
            End If
        End Get
    End Property

    Public Function update() As Conexiones.MessageDB
        If EsNuevo Then
            ' The row came from NewRow on this table, so it is attached only now, just before
            ' saving.
            vdr.Table.DataSet.Tables(0).Rows.Add(vdr)
        End If

        Dim ds2 As dataset2
        ' The row's DataSet must be a dataset2, because its DB object performs the save and
        ' reports errors.
        ds2 = vdr.Table.DataSet

        ds2.DB.Actualizar(ds2)

        If Not ds2.DB.ErrorMensajes.HayError Then
            If EsNuevo Then
                ' The generated key is written back so Id, Equals and SMSRecibidos work on the new
                ' account.
                vdr("idCuenta") = ds2.DB.LastInsertId()

                LOG.log.logearDataRow("Nueva Cuenta Melbeto Mensajes SMS", vdr)
            Else
                LOG.log.logearDataRow("Modificación Cuenta Melbeto Mensajes SMS", vdr)
            End If
        Else
            If EsNuevo Then
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Error al crear la cuenta: " & ds2.DB.ErrorMensajes.mensaje, Nothing)
            Else
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Error al modificar la cuenta: " & ds2.DB.ErrorMensajes.mensaje, Nothing)
            End If

        End If
        Return ds2.DB.ErrorMensajes
    End Function

    Public Sub delete()
        Dim ds2 As dataset2 = vdr.Table.DataSet

        ds2.DB.consulta("delete from SMSRecibidos where idCuentaMelbetoSMS=" & vdr("idcuenta"))

        ' Logged before Delete, because a deleted row's current values can no longer be read.
        LOG.log.logearDataRow("Eliminar Cuenta Melbeto Mensajes SMS", vdr)
        vdr.Delete()

        ' The deletion reaches the database only here, through the same dataset2.
        ds2.DB.Actualizar(ds2)
    End Sub
End Class
