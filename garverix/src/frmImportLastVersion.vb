''' <summary>
''' Copies accounts, contacts, groups, predefined messages, sent messages and scheduled messages
''' from an older database into the current one, one table at a time, with a progress bar. The
''' source path is kept in Button2.Tag: it is filled at load and can be replaced through the file
''' dialog. The first click of Button1 connects to that path through the db field and runs every
''' import step in a fixed order, and the second click closes the form with OK. Each step reads a
''' whole source table with db.consulta, maps each row onto a new record, saves it with update and
''' logs the result for that row. The steps share contadorCuenta, the id of the first imported
''' account, which later turns old channel numbers into new account ids.
''' </summary>
Public Class frmImportLastVersion
    ''' <summary>
    ''' Connection to the source database. It is opened in Importar and read by every import step,
    ''' and Button1_Click checks its errorConexion afterwards to choose the final message.
    ''' </summary>
    Dim db As New clsBBDD
    ''' <summary>
    ''' Id of the first account inserted during this run. Zero means no account has been saved yet,
    ''' and importarMensajesEnviados adds this value to each old channel number.
    ''' </summary>
    Dim contadorCuenta As Long

    Private Sub frmImportLastVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim c As New clsPrerequisitos
        Label1.Text = Label1.Text & vbCrLf & "La base de Datos a importar es: " & c.IsInstallOldMelbeto() & _
                                    vbCrLf & "Pulse '" & _
                                    Button2.Text & "' si desea cambiar la Base de Datos"
        ' The Tag holds the source database path that Importar passes to db.conectar, so the path
        ' shown in the label is also the default import source.
        Button2.Tag = c.IsInstallOldMelbeto()
        Me.Icon = My.Resources.dms1
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Tag "a" is set only after an import has finished, so a second click just closes the form
        ' instead of importing again.
        If Button1.Tag = "a" Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' The import runs synchronously on the UI thread. The controls are disabled or hidden
            ' first so the user cannot start a second run or change the source while the loops
            ' call Application.DoEvents.
            Button1.Enabled = False
            Button2.Visible = False
            Panel1.Visible = True
            Me.Cursor = Cursors.WaitCursor
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Iniciando importación", Nothing)

            Importar()

            ProgressBar1.Visible = False
            ' Importar returns early on a connection failure, so this flag tells an aborted run
            ' apart from a finished one.
            If db.errorConexion Then
                Label1.Text = "No es posible conectar con la Base de Datos a importar, pulse 'Cerrar' para continuar"
            Else
                Label1.Text = "Importación Finalizada, pulse 'Cerrar' para continuar"
            End If
            lblInfo.Text = ""
            Button1.Tag = "a"
            Button1.Text = "Cerrar"
            Button1.Enabled = True
            Me.Cursor = Cursors.Default
        End If
    End Sub

#Region "Mensajes Predefinidos"

    Private Sub Importar()
        Dim prer As New clsPrerequisitos
        ' Connects to whatever path Button2.Tag holds at click time, which is either the default
        ' from Load or the file picked in Button2_Click.
        db.conectar(Button2.Tag)
        If db.errorConexion Then
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "Error al conectar con la base de datos: " & _
                       prer.IsInstallOldMelbeto & " - " & db.ErrorMensajes.mensaje, Nothing)
            Return
        End If

        'cuentas
        importarCuentas()
        'Contactos
        importarContactos()
        'Listas/grupos
        importarListas()
        'MenPro
        importarMensajesPredifinidos()
        'Henvios
        importarMensajesEnviados()
        'Automaticos
        importarMensajesProgramados()
    End Sub

    Private Sub importarCuentas()
        Dim row As DataRow

        lblInfo.Text = "Importando Cuentas Plataforma Melbeto SMS Mensajes"
        ' If the query fails and returns Nothing, this step is skipped and the remaining steps
        ' still run.
        Dim ds As DataSet = db.consulta("select * from canales")
        If ds Is Nothing Then Return



        ProgressBar1.Value = 0
        ' The bar is rescaled for each table and advanced once per row, whether that row succeeded
        ' or not.
        ProgressBar1.Maximum = ds.Tables(0).Rows.Count

        For Each row In ds.Tables(0).Rows
            Dim c As Cuentas
            Dim existeCuenta As Boolean
            Dim callback As Boolean = True
            c = New Cuentas
            ' Checks, anew for each row, whether the target already has a principal account. If it
            ' does, the imported account is forced to be non-principal below.
            existeCuenta = Not (c.CuentaPrincipal Is Nothing)
            c = Nothing
            ' callback is always True here, so every row goes through the import branch.
            If callback Then
                Dim cuenta As New Cuenta(0)

                cuenta.DR("usuario") = row("usuario")
                ' The old password is reversed by shifting each character code down by 10. It is
                ' then re-encrypted with the Rijndael provider of clsCrypt under a fixed key. An
                ' empty result is stored as it is.
                Dim clave As String = msEnCryDesCry(row("clave"), False)
                If clave = "" Then
                    cuenta.DR("clave") = clave
                Else
                    Dim cry As New clsCrypt(clsCrypt.Providers.Rijndael)
                    cuenta.DR("clave") = cry.Encrypt(clave, "ENCRYPTION_KEY_PLACEHOLDER")
                    cry = Nothing
                End If

                cuenta.DR("nombredecuenta") = row("nombre")
                ' Older source tables may lack some columns. Each Try block falls back to defaults
                ' when reading a column fails.
                Try
                    ' The old sender option is zero-based and the new one is one-based: for
                    ' example, remopc 0 becomes tiporemitente 1.
                    cuenta.DR("tiporemitente") = row("remopc") + 1
                    cuenta.DR("remitente") = row("remitente")
                Catch
                    cuenta.DR("tiporemitente") = 1
                    cuenta.DR("remitente") = ""
                End Try
                Try
                    cuenta.DR("textinicio") = row("tini")
                    cuenta.DR("textfinal") = row("tfin")
                Catch ex As Exception
                    cuenta.DR("textinicio") = ""
                    cuenta.DR("textfinal") = ""
                End Try
                Try
                    cuenta.DR("movil") = row("movil")
                Catch ex As Exception
                    cuenta.DR("movil") = ""

                End Try
                ' Balance, uid and received-message fields are reset, because the old channel data
                ' is not carried over.
                cuenta.DR("canal") = DBNull.Value
                cuenta.DR("saldo") = 0
                cuenta.DR("controlSaldo") = 0
                cuenta.DR("uid") = 0

                cuenta.DR("TieneRecibidos") = 0
                Try
                    If existeCuenta Then
                        cuenta.DR("principal") = False
                    Else
                        cuenta.DR("principal") = row("principal")
                    End If
                Catch ex As Exception

                End Try

                Dim bdde As Conexiones.MessageDB = cuenta.update
                If bdde.HayError Then
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "No es posible importar cuenta " & row("nombre") & " - " & bdde.mensaje, Nothing)
                Else
                    ' Only the first successful insert is captured. With a first new id of 5, an
                    ' old sent message on channel 2 becomes idcuenta 7.
                    If contadorCuenta = 0 Then contadorCuenta = CType(cuenta.DR.Table.DataSet, dataset2).DB.LastInsertId
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Cuenta " & row("nombre") & " importada correctamente", Nothing)
                    'creamos el evento de que se ha cambiado la cuanta
                    With CType(cuenta.DR.Table.DataSet, dataset2)
                        ' Raises a changed-account event for each imported account, using the id
                        ' just inserted.
                        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioCuentaUsada, .DB.LastInsertId)
                    End With
                End If
            Else
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, _
                           "No es posible importar cuenta " & row("nombre") & " - Ya existe.", Nothing)
            End If

            ProgressBar1.Value += 1
            Application.DoEvents()
        Next

    End Sub

    Private Sub importarContactos()
        Dim row As DataRow

        lblInfo.Text = "Importando Contactos"
        Dim ds As DataSet = db.consulta("select * from abonados")
        If ds Is Nothing Then Return

        ProgressBar1.Value = 0
        ProgressBar1.Maximum = ds.Tables(0).Rows.Count

        For Each row In ds.Tables(0).Rows
            Dim co As New Contacto(0)
            Dim aux As String
            Try
                ' Makes the alias unique against existing contacts and list names. An empty result
                ' means no unique name was found or a query failed, and the row is skipped.
                aux = validandoNombre(row("alias"))
                If Not aux = "" Then
                    co.DR("nombre") = aux
                    ' The old subscriber code becomes the contact's mobile number.
                    co.DR("movil") = row("codigo")

                    Dim bdde As Conexiones.MessageDB = co.update
                    If bdde.HayError Then
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "No es posible importar contacto " & row("alias") & " - " & bdde.mensaje, Nothing)
                    Else
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Contacto " & row("alias") & " importada correctamente", Nothing)
                    End If
                End If
            Catch ex As Exception

            End Try

            ProgressBar1.Value += 1
            Application.DoEvents()
        Next
    End Sub

    Private Sub importarListas()
        Dim row As DataRow

        lblInfo.Text = "Importando Gupos"
        Dim ds As DataSet = db.consulta("select * from grupos")
        If ds Is Nothing Then Return

        ProgressBar1.Value = 0
        ProgressBar1.Maximum = ds.Tables(0).Rows.Count

        For Each row In ds.Tables(0).Rows
            Dim lista As New Lista(0)
            Dim aux As String
            Try
                ' Group names go through the same uniqueness check as contact names. The original
                ' name is kept as the description.
                aux = validandoNombre(row("nombre"))
                If Not aux = "" Then
                    lista.DR("nombre") = aux
                    lista.DR("descripcion") = row("nombre")

                    Dim bdde As Conexiones.MessageDB = lista.update
                    If bdde.HayError Then
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "No es posible importar Lista " & row("nombre") & " - " & bdde.mensaje, Nothing)
                    Else
                        ' Group members are fetched only after the list row was saved, so
                        ' addContacto has a list to attach to.
                        Dim ds2 As DataSet = db.consulta("select * from abogrup where grupo=" & row("grupo"))
                        For Each row2 As DataRow In ds2.Tables(0).Rows
                            Dim co As New Contacto(row2("abonado"), False, False, 0)
                            ' Members for which no Contacto record is obtained are left out of the
                            ' list without logging.
                            If co.DR Is Nothing Then

                            Else
                                lista.addContacto(co.DR("idcontacto"))
                            End If
                        Next
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Lista " & row("nombre") & " importada correctamente", Nothing)
                    End If
                End If
            Catch ex As Exception

            End Try

            ProgressBar1.Value += 1
            Application.DoEvents()
        Next
    End Sub

    Private Sub importarMensajesPredifinidos()
        Dim row As DataRow

        lblInfo.Text = "Importando Mensaje Predefinidos"
        Dim ds As DataSet = db.consulta("select * from menpro")
        If ds Is Nothing Then Return

        ProgressBar1.Value = 0
        ProgressBar1.Maximum = ds.Tables(0).Rows.Count

        For Each row In ds.Tables(0).Rows
            Try
                Dim m As New MensajePredefinido(0)
                m.DR("mensaje") = row("texto")
                Dim bdde As Conexiones.MessageDB = m.update
                If bdde.HayError Then
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "No es posible importar mensaje Predefinido: " & row("texto") & " - " & bdde.mensaje, Nothing)
                Else
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Mensaje Predefinido " & row("texto") & " importada correctamente", Nothing)
                End If
            Catch ex As Exception

            End Try

            ProgressBar1.Value += 1
            Application.DoEvents()
        Next
    End Sub

    Private Sub importarMensajesEnviados()
        Dim row As DataRow

        lblInfo.Text = "Importando Mensajes Enviados"
        Dim ds As DataSet = db.consulta("select * from henvios")
        If ds Is Nothing Then Return

        ProgressBar1.Value = 0
        ProgressBar1.Maximum = ds.Tables(0).Rows.Count

        For Each row In ds.Tables(0).Rows
            Try
                Dim m As New BandejaEnviados.MensajeEnviados(0)
                ' Maps the old channel number onto the new account id using the offset from
                ' importarCuentas. See the worked example there.
                m.DR("idcuenta") = row("canal") + contadorCuenta
                ' Every imported sent message gets message type 1.
                m.DR("idtipomensaje") = 1
                m.DR("fechaenvio") = row("registro")
                m.DR("destinatario") = row("abonado")
                m.DR("mensaje") = row("mensaje")
                m.DR("crem") = row("crem")

                Dim bdde As Conexiones.MessageDB = m.update
                If bdde.HayError Then
                    ' Failures are logged in the errors-only mode, while successes use the normal
                    ' application mode.
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.soloerrores, LOG.clsLogsEvent.eTipoLog._Error, "No es posible importar mensaje Enviado: " & row("mensaje") & " - " & bdde.mensaje, Nothing)
                Else
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Mensaje Enviado " & row("mensaje") & " importado correctamente", Nothing)
                End If
            Catch ex As Exception

            End Try

            ProgressBar1.Value += 1
            Application.DoEvents()
        Next
    End Sub

    Private Sub importarMensajesProgramados()
        Dim row As DataRow

        lblInfo.Text = "Importando Mensajes Programados"
        Dim ds As DataSet = db.consulta("select * from automaticos")
        If ds Is Nothing Then Return

        ProgressBar1.Value = 0
        ProgressBar1.Maximum = ds.Tables(0).Rows.Count

        ' This loop has no Try, unlike the other loops, so an exception on any row propagates out
        ' of Importar and Button1_Click.
        For Each row In ds.Tables(0).Rows
            Dim cp As TareaProgramada.TareaProgramada
            Dim row2 As DataRow
            Dim ds2 As DataSet
            cp = New TareaProgramada.TareaProgramada(0)
            cp.DR("nombre") = row("nombre")
            cp.DR("tareaprogramada") = row("tareaprogramada")
            cp.DR("hora") = row("hora")
            cp.DR("periodicidad") = row("periodicidad")
            cp.DR("fechaini") = row("fechaini")
            ' End dates later than 31 December 9998 are clamped to that day. A null end date is
            ' copied unchanged.
            If Not IsDBNull(row("fechafin")) AndAlso row("fechafin") > New Date(9998, 12, 31) Then
                cp.DR("fechafin") = New Date(9998, 12, 31)
            Else
                cp.DR("fechafin") = row("fechafin")
            End If

            cp.DR("cada") = row("cada")
            cp.DR("diassemana") = row("diassemana")
            cp.DR("mensualesdia") = row("mensualesdia")
            cp.DR("mensualdiames") = row("mensualdiames")
            cp.DR("mensualnumsemana") = row("mensualnumsemana")
            cp.DR("mensualdiasemana") = row("mensualdiasemana")
            cp.DR("anualdia") = row("anualdia")
            cp.DR("anualmes") = row("anualmes")

            cp.DR("ultimatarea") = row("ultimatarea")
            cp.DR("esevento") = False

            Dim bdde As Conexiones.MessageDB = cp.update
            If bdde.HayError Then
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.soloerrores, LOG.clsLogsEvent.eTipoLog._Error, "No es posible importar mensaje Programado: " & row("nombre") & " - " & bdde.mensaje, Nothing)
            Else
                ' The id of the task just inserted links each of its messages to it.
                Dim cod As Long = CType(cp.DR.Table.DataSet, dataset2).DB.LastInsertId
                ds2 = db.consulta("select * from aboauto where automatico=" & row("codigo"))
                For Each row2 In ds2.Tables(0).Rows
                    Dim sql As String
                    sql = "insert into TareaProgramadaMensajes (idtareaprogramada,idTipoMensaje,destinatario,mensaje) values (" & cod & _
                    ",1, """ & Replace(row2("abonado").ToString(), """", """""") & """,""" & Replace(row2("mensaje").ToString(), """", """""") & """)"
                    Conexiones.BBDD.consulta(sql)

                Next

                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Mensaje Programado " & row("nombre") & " importado correctamente", Nothing)
            End If

            ProgressBar1.Value += 1
            Application.DoEvents()
        Next

    End Sub

    Private Sub importarImportacionMensajesAutomaticos()
        lblInfo.Text = "Importando Importación de Mensajes Automáticos"
        ProgressBar1.Value = 0
    End Sub

    ''' <summary>
    ''' Shifts every character code by +10 when bOperation is True and by -10 otherwise. For
    ''' example, "k" (107) becomes "a" (97) on the way back. Empty input returns Nothing, and VB's =
    ''' "" treats that as empty.
    ''' </summary>
    Private Function msEnCryDesCry(ByVal x As String, Optional ByVal bOperation As Boolean = True) As String
        Dim i As Integer
        Dim strChar, strD As String

        If bOperation Then
            For i = 1 To Len(x)
                strChar = Chr(Asc(Mid(x, i, 1)) + 10)
                strD = strD + strChar
            Next
        Else
            For i = 1 To Len(x)
                strChar = Chr(Asc(Mid(x, i, 1)) - 10)
                strD = strD + strChar
            Next
        End If
        msEnCryDesCry = strD
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Cancelling the dialog keeps the previous path.
            Button2.Tag = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Finds a name not yet used as a prefix in contactos or listaContactos by appending a growing
    ''' number. It returns an empty string after 99 attempts or when a query fails.
    ''' </summary>
    Private Function validandoNombre(ByVal nombre As String) As String

        Dim cont, aux As Long
        Dim nombreAux As String = nombre
        Dim controlBucle As Boolean = False
        cont = 1
        ' aux counts down from 100 and is decremented before the check, which allows at most 99
        ' passes through the loop.
        aux = 100
        While Not controlBucle
            aux -= 1
            If aux < 1 Then Return ""
            With Conexiones.BBDD
                ' The LIKE match is a prefix match, so "Ana" also counts rows such as "Anabel".
                Dim ds As DataSet = .consulta("select * from contactos where nombre like """ & Replace(nombre, """", """""") & "%""")
                If ds Is Nothing Then Return ""
                If ds.Tables(0).Rows.Count > 0 Then
                    ' Example: "Ana" with 2 matches becomes "Ana3", and cont becomes 4. The next
                    ' pass then looks for "Ana3" and only ends once neither table has a match.
                    nombre = nombreAux & (ds.Tables(0).Rows.Count + cont)
                    cont = ds.Tables(0).Rows.Count + cont + 1
                    controlBucle = False
                Else
                    controlBucle = True
                End If
                If controlBucle Then
                    ' List names are checked only after the contact check passes. A hit here sends
                    ' the loop back through the contacts check with the new name.
                    ds = .consulta("select * from listaContactos where nombre like '" & Replace(nombre, "'", "''") & "%'")
                    If ds Is Nothing Then Return ""
                    If ds.Tables(0).Rows.Count > 0 Then
                        nombre = nombreAux & (ds.Tables(0).Rows.Count + cont)
                        cont = ds.Tables(0).Rows.Count + cont + 1
                        controlBucle = False
                    Else
                        controlBucle = True
                    End If
                End If
            End With
        End While

        Return nombre

    End Function

#End Region

End Class
