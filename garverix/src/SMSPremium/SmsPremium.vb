' Manages SMS Premium accounts stored in the cuentasSMSPremium table. CuentaSMSPremium wraps one
' account row and CuentasSMSPremium loads all rows into a typed collection. RecibirMensajes
' decrypts the account password and calls clsGetSMS with the stored LastMensaje. It saves the
' first returned code back as LastMensaje, stores each message as a MensajeBBDD, and signals each
' saved one through Eventos.evento with the bandejaentrada mode. update and delete on an account
' raise SMSPremiumCFG with an empty text after writing.
Imports System.Web
Imports garverix.SMSPremium

Namespace SMSPremium


#Region "Obejtos GESTION"
    Public Class CuentaSMSPremium
        Private vdr As DataRow
        Private EsNuevo As Boolean
        Public Sub New(ByVal id As Long)
            Dim db As clsBBDD = Conexiones.BBDDSMSPremium
            Dim ds As DataSet
            ds = db.consulta("select * from cuentasSMSPremium where idcuentaSMSPremium=" & id)
            If ds Is Nothing Then Exit Sub
            If ds.Tables(0).Rows.Count = 1 Then
                vdr = ds.Tables(0).Rows(0)
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                ' No matching row gives a detached new row. The id column is left unset here, so
                ' the caller fills the row before update inserts it.
                vdr = ds.Tables(0).NewRow
                EsNuevo = True
            End If
        End Sub
        Public Sub New(ByVal dr As DataRow)
            vdr = dr
        End Sub
        ''' <summary>
        ''' Declared as String, so the numeric id column is converted to text on read.
        ''' </summary>
        Public ReadOnly Property Id() As String
            Get
                Id = vdr.Item("idcuentaSMSPRemium")
            End Get
        End Property
        Public ReadOnly Property DR() As DataRow
            Get
                DR = vdr
            End Get
        End Property
        Public Function MensajesRecibidos() As MensajesBBDD
            MensajesRecibidos = New MensajesBBDD(vdr.Item("idCuentaSMSPremium"))
        End Function
        Public Function MensajesNoLeidos() As Long
            Dim db As clsBBDD = Conexiones.BBDDSMSPremium
            Dim ds As DataSet
            ' Counts rows with leido=false for this account. If the query returns Nothing, Exit
            ' Function leaves the default result 0.
            ds = db.consulta("select count(idCuentaSMSPremium) from MensajesRecibidos where idCuentaSMSPRemium=" & vdr.Item("idCuentaSMSPremium") & " AND leido=false")
            If ds Is Nothing Then Exit Function
            MensajesNoLeidos = ds.Tables(0).Rows(0)(0)
        End Function
        ''' <summary>
        ''' Marca como leídos todos los mensajes pendientes
        ''' </summary>
        Public Sub MarcarTodosComoLeidos()
            ' Sets leido on every message of the account, already read or not. No event is raised,
            ' so listeners are not told.
            Conexiones.BBDDSMSPremium.consulta("update MensajesRecibidos set leido=true  where idCuentaSMSPRemium=" & vdr.Item("idCuentaSMSPremium"))

        End Sub
        ''' <summary>
        ''' Recibe los mensajes de la cuenta
        ''' </summary>
        Public Sub RecibirMensajes()
            Try
                ' Stops quietly when the id is 0 or cannot be read or compared, for example on a
                ' row whose id is still DBNull.
                If vdr.Item("idcuentaSMSPremium") = 0 Then Exit Sub
            Catch ex As Exception
                Exit Sub
            End Try

            Dim getsms As New clsGetSMS
            Dim crypt As New clsCrypt(clsCrypt.Providers.Rijndael)
            ' Stored passwords are encrypted; this decrypts the contraseña column with the
            ' Rijndael provider just before use.
            Dim pass As String = crypt.Decrypt(vdr.Item("contraseña"), "CLAVE_CIFRADO")
            crypt = Nothing
            Dim lastMsg As Long = 0
            Try
                ' A DBNull LastMensaje cannot convert to Long; the exception is swallowed and
                ' lastMsg stays 0.
                lastMsg = vdr.Item("LastMensaje")
            Catch

            End Try

            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Info, "Recibiendo mensajes SMS Premium de la cuenta " & vdr.Item("descripcion"), Nothing)
            ' A DBNull host is passed as an empty string. The values 20 and "T"c are passed
            ' through as written.
            Dim msgs As Mensajes = getsms.getSMS(vdr.Item("cuenta"), pass, vdr.Item("palabra"), lastMsg, 20, IIf(vdr.Item("host") Is DBNull.Value, "", vdr.Item("host")), "T"c)
            If getsms.Resultado.fallo Then
                ' DescripcionError "1" selects the account-connection message; any other failure
                ' logs the general one.
                If getsms.Resultado.DescripcionError = "1" Then
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Error, "Error al conectar con la cuenta SMS Premium " & vdr.Item("descripcion"), Nothing)
                Else
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Error, "Error al conectar con SMS Premium " & vdr.Item("descripcion"), Nothing)
                End If

            Else
                If msgs.Count > 0 Then
                    ' Only the code of msgs(0) is stored, both in the table and in vdr, so a later
                    ' call on the same object passes it. For example, if msgs(0).codigo is "5120",
                    ' LastMensaje becomes 5120.
                    Conexiones.BBDDSMSPremium.consulta("update CuentasSMSPremium set LastMensaje=" & CLng(msgs.Item(0).codigo) & " Where IdCuentaSMSPremium=" & vdr.Item("IdCuentaSMSPremium"))
                    vdr.Item("LastMensaje") = msgs.Item(0).codigo
                End If

                Dim msg As Mensaje, nNuevos As Long
                Dim newMSG As MensajeBBDD
                For Each msg In msgs
                    ' The two-argument constructor reuses an existing row with the same code and
                    ' account and overwrites it, or prepares a new one. A message received twice
                    ' therefore updates one row instead of adding a second.
                    newMSG = New MensajeBBDD(msg.codigo, vdr.Item("idcuentaSMSPremium"))
                    newMSG.DR.Item("Mensaje") = msg.mensaje
                    newMSG.DR.Item("movil") = msg.movil
                    newMSG.DR.Item("fechaLlegada") = Now

                    ' An empty fecha falls back to the local arrival time. Any other text goes
                    ' through CDate, which throws on an unparseable date and ends the loop.
                    newMSG.DR.Item("fechaLlegadaPlataforma") = If(msg.fecha = "", Now, CDate(msg.fecha))
                    ' Counted before the save, so nNuevos includes messages that failed to save
                    ' and rows that already existed. It always equals msgs.Count at the end.
                    nNuevos += 1
                    If newMSG.update.HayError Then
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.both, clsLogsEvent.eTipoLog._Error, "Error en recepción mensaje: " & msg.movil & " ->" & msg.mensaje, Nothing)
                    Else
                        ' Payload is "nuevo:<account id>:<message code>", for example
                        ' "nuevo:3:5120".
                        Eventos.evento.newLog(clsEvent.eModoEvent.bandejaentrada, "nuevo:" & vdr.Item("idcuentaSMSPremium") & ":" & msg.codigo)
                    End If
                Next
                If msgs.Count > 0 Then
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Info, "Recibidos " & nNuevos & " mensajes de la cuenta SMS Premium " & vdr.Item("descripcion"), Nothing)
                Else
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Info, "No hay mensajes nuevos en la cuenta SMS Premium " & vdr.Item("descripcion"), Nothing)
                End If
            End If
        End Sub
        Public Function update() As Conexiones.MessageDB
            ' A new account row has to be added to its table before Actualizar can insert it.
            If EsNuevo Then vdr.Table.DataSet.Tables(0).Rows.Add(vdr)
            DirectCast(vdr.Table.DataSet, dataset2).DB.Actualizar(vdr.Table.DataSet)
            ' Raised whatever the save result was; the caller checks the returned ErrorMensajes.
            Eventos.evento.newLog(clsEvent.eModoEvent.SMSPremiumCFG, "")

            Return DirectCast(vdr.Table.DataSet, dataset2).DB.ErrorMensajes
        End Function
        Public Sub delete()
            Dim ds As dataset2 = vdr.Table.DataSet
            vdr.Delete()
            ds.DB.Actualizar(ds)
            Eventos.evento.newLog(clsEvent.eModoEvent.SMSPremiumCFG, "")
        End Sub
    End Class

    ''' <summary>
    ''' Loads every account row on construction. The two constructors differ only in which clsBBDD
    ''' they query.
    ''' </summary>
    Public Class CuentasSMSPremium
        Inherits System.Collections.CollectionBase
        Public Sub New()
            Me.Clear()
            Dim db As clsBBDD = Conexiones.BBDDSMSPremium
            Dim ds As DataSet
            Dim dr As DataRow
            Dim cu As CuentaSMSPremium
            ds = db.consulta("select * from cuentasSMSPremium")
            ' A failed query leaves the collection empty rather than throwing.
            If ds Is Nothing Then Exit Sub
            For Each dr In ds.Tables(0).Rows
                cu = New CuentaSMSPremium(dr)
                Me.Add(cu)
            Next
        End Sub
        Public Sub New(ByVal db As clsBBDD)
            ' A Nothing argument falls back to the default SMS Premium database.
            If db Is Nothing Then db = Conexiones.BBDDSMSPremium
            Me.Clear()
            Dim ds As DataSet
            Dim dr As DataRow
            Dim cu As CuentaSMSPremium
            ds = db.consulta("select * from cuentasSMSPremium")
            If ds Is Nothing Then Exit Sub
            For Each dr In ds.Tables(0).Rows
                cu = New CuentaSMSPremium(dr)
                Me.Add(cu)
            Next
        End Sub
        Public Function Add(ByVal objalarma As CuentaSMSPremium) As Integer
            Return MyBase.List.Add(objalarma)
        End Function
        Public Function Contains(ByVal objalarma As CuentaSMSPremium) As Boolean
            Return MyBase.List.Contains(objalarma)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal objalarma As CuentaSMSPremium)
            MyBase.List.Insert(index, objalarma)
        End Sub
        Default Public Property Item(ByVal index As Integer) As CuentaSMSPremium
            Get
                Return CType(MyBase.List.Item(index), CuentaSMSPremium)
            End Get
            Set(ByVal Value As CuentaSMSPremium)
                MyBase.List.Item(index) = Value
            End Set
        End Property
        Public Sub Remove(ByVal objalarma As CuentaSMSPremium)
            MyBase.List.Remove(objalarma)
        End Sub
    End Class
#End Region

End Namespace
