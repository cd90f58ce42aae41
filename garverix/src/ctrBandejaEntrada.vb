''' <summary>
''' Shows received SMS Premium messages as an inbox: a tree of accounts with unread counts on the
''' left and a list of the selected account's messages on the right. Cargar must run first; it
''' subscribes to the global event feed, builds the account tree and starts the receiver control.
''' Selecting a node fills the list from the database; the list view's Tag keeps that node, and the
''' node's Tag keeps its CuentaSMSPremium, so every menu action reaches the current account through
''' UsrListView1.Tag.Tag. Read, unread, delete and reply actions update the database row, then
''' restyle the list item and rebuild the node's "description (n) " caption from a fresh unread
''' count.
''' </summary>
Public Class ctrBandejaEntrada
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Account collection rebuilt on every loadCuentas; the tree nodes hold the individual accounts
    ''' taken from it.
    ''' </summary>
    Dim cuentas As SMSPremium.CuentasSMSPremium
    Public Event Reponder(ByVal destinatario As String)
    Public Delegate Sub ChangeContactosEventHandler()
    Public Event ChangeContactos As ChangeContactosEventHandler
    Public Delegate Sub ChangeContactosYListasEventHandler()
    Public Event ChangeContactosYListas As ChangeContactosYListasEventHandler
    ''' <summary>
    ''' Each call adds another handler to the global event, then reloads the tree and starts the
    ''' receiver control's loading.
    ''' </summary>
    Public Sub Cargar()

        AddHandler Eventos.evento.EventReceived, AddressOf entradaLog
        loadCuentas()
        Me.CtrReceptorMensajes1.cargar()
    End Sub
    ''' <summary>
    ''' Reacts to global events: an SMSPremium event reloads the whole tree, and a bandejaentrada
    ''' event adds a single new message.
    ''' </summary>
    Private Sub entradaLog(ByVal tipoEvento As Eventos.clsEvent.eModoEvent, ByVal texto As String)

        Select Case tipoEvento
            Case Eventos.clsEvent.eModoEvent.SMSPremium
                loadCuentas()
            Case Eventos.clsEvent.eModoEvent.bandejaentrada
                Dim extrreto() As String
                ' The expected text is "nuevo:<accountId>:<messageId>"; "nuevo:5:120" splits into
                ' three parts, so account 5 is matched and message 120 is loaded. Text in any
                ' other shape is ignored.
                extrreto = texto.Split(":")
                If extrreto.Length = 3 And extrreto(0) = "nuevo" Then
                    If IsNumeric(extrreto(1)) And IsNumeric(extrreto(2)) Then
                        Dim cuentaNode As TreeNode
                        ' Only the root's direct children are scanned, because loadCuentas puts
                        ' every account node there.
                        For Each cuentaNode In TreeView1.Nodes(0).Nodes
                            If CType(cuentaNode.Tag, SMSPremium.CuentaSMSPremium).DR("idCuentaSMSPremium") = extrreto(1) Then
                                Dim noLeidos As Long
                                ' Re-reads the unread count so the bold caption reflects the
                                ' message that just arrived.
                                noLeidos = cuentaNode.Tag.MensajesNoLeidos

                                If noLeidos > 0 Then
                                    Dim fuente As New Font(TreeView1.Font.FontFamily, TreeView1.Font.Size, FontStyle.Bold, TreeView1.Font.Unit)
                                    cuentaNode.NodeFont = fuente
                                    cuentaNode.Text = cuentaNode.Tag.DR("descripcion") & " (" & noLeidos & ") "
                                    ' The row is added only when the matching account is the one
                                    ' on screen; for other accounts, updating the caption is
                                    ' enough.
                                    If cuentaNode.IsSelected Then
                                        ' Loaded from the message id and account id parsed from
                                        ' the event text.
                                        Dim mensaje As New SMSPremium.MensajeBBDD(extrreto(2), extrreto(1))
                                        Dim lt As ListViewItem

                                        lt = UsrListView1.Items.Add(mensaje.DR("FechaLlegadaPlataforma"), 1)
                                        lt.Tag = mensaje.DR("idMensaje")
                                        Dim contac As New Contacto(mensaje.DR("movil"), False, False, 0)
                                        If contac Is Nothing Then
                                            ' The subitem Tag always keeps the raw mobile number,
                                            ' and the Text shows the contact name when one is
                                            ' known; MenuAddContactos_Click compares the two.
                                            lt.SubItems.Add(mensaje.DR("movil")).Tag = mensaje.DR("movil")
                                        Else
                                            Try
                                                lt.SubItems.Add(contac.DR("nombre")).Tag = mensaje.DR("movil")
                                            Catch ex As Exception
                                                lt.SubItems.Add(mensaje.DR("movil")).Tag = mensaje.DR("movil")
                                            End Try

                                        End If

                                        lt.SubItems.Add(mensaje.DR("mensaje"))
                                        ' Unread rows are shown in bold with image 0, the same
                                        ' style TreeView1_AfterSelect uses.
                                        If Not mensaje.DR("leido") Then
                                            Dim fuente2 As New Font(lt.Font.FontFamily, lt.Font.Size, FontStyle.Bold, lt.Font.Unit)
                                            lt.Font = fuente2
                                            lt.ImageIndex = 0
                                        End If
                                        StatusBarPanel1.Text = UsrListView1.Items.Count & " mensaje(s)"
                                        StatusBarPanel2.Text = "Recibido nuevo mensaje en la cuenta " & cuentaNode.Tag.DR("descripcion")
                                        ' Timer1 clears StatusBarPanel2 on its next tick, so the
                                        ' notice is shown only briefly.
                                        Timer1.Enabled = True

                                    End If
                                End If
                                ' The account ids are unique in the tree, so the loop stops at the
                                ' first match.
                                Exit Sub
                            End If
                        Next
                    End If
                End If

        End Select



    End Sub
    ''' <summary>
    ''' Rebuilds the tree from scratch under one untagged root node. Any exception is swallowed,
    ''' which can leave the tree empty or only partly built.
    ''' </summary>
    Private Sub loadCuentas()
        Try
            ' The receiver control's timers are stopped before the accounts they refer to are
            ' replaced.
            Me.CtrReceptorMensajes1.removeAllTimers()

            UsrListView1.Items.Clear()
            TreeView1.Nodes.Clear()
            cuentas = New SMSPremium.CuentasSMSPremium
            Dim nodoRoot As New TreeNode
            nodoRoot.Text = "Cuentas SMS Premium"
            TreeView1.Nodes.Add(nodoRoot)
            Dim cuenta As SMSPremium.CuentaSMSPremium
            Dim cuentaId As Long = 0
            Dim cuentaNode As TreeNode
            Dim noLeidos As Long
            For Each cuenta In cuentas
                cuentaNode = New TreeNode
                cuentaNode.Text = cuenta.DR("descripcion")
                cuentaNode.Tag = cuenta
                ' An account with 3 unread messages and description "Ventas" gets a bold node
                ' captioned "Ventas (3) ".
                noLeidos = cuenta.MensajesNoLeidos()
                If noLeidos > 0 Then
                    Dim fuente As New Font(TreeView1.Font.FontFamily, TreeView1.Font.Size, FontStyle.Bold, TreeView1.Font.Unit)
                    cuentaNode.NodeFont = fuente
                    cuentaNode.Text = cuentaNode.Text & " (" & noLeidos & ") "

                End If
                ' An account whose id equals the previous account's id is skipped, so consecutive
                ' duplicate rows produce a single node.
                If cuentaId <> cuenta.DR("IdCuentaSMSPremium") Then
                    nodoRoot.Nodes.Add(cuentaNode)
                    cuentaId = cuenta.DR("IdCuentaSMSPremium")
                End If
            Next
            nodoRoot.ExpandAll()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Also called directly with Nothing arguments to refresh the list; it reads only
    ''' TreeView1.SelectedNode.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        MenuTreeViewMarcarLeidos.Enabled = False
        Try
            ' The root node has no Tag, and with no selection SelectedNode is Nothing; both cases
            ' leave the menu disabled and the list untouched.
            If TreeView1.SelectedNode.Tag Is Nothing Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
        MenuTreeViewMarcarLeidos.Enabled = True
        ' Keeps the selected node so later handlers can find the account without relying on the
        ' tree's current selection.
        UsrListView1.Tag = TreeView1.SelectedNode
        UsrListView1.BeginUpdate()
        UsrListView1.Items.Clear()

        Dim sql As String
        sql = ""
        ' Each filter adds a condition that ends in " AND ", so it joins the account condition
        ' below; with no filter, sql stays empty.
        Select Case CtrFiltersMensajes1.FiltrarPor
            Case ctrFiltersMensajes.TipoFiltro.NoLeido
                sql = "(leido=false) AND "
            Case ctrFiltersMensajes.TipoFiltro.Movil
                ' Single quotes in the search text are doubled so they stay inside the LIKE
                ' literal.
                sql = "(MensajesRecibidos.movil like '%" & Replace(CtrFiltersMensajes1.Argumentos, "'", "''") & "%') AND "
            Case ctrFiltersMensajes.TipoFiltro.Texto
                sql = "(MensajesRecibidos.mensaje like '%" & Replace(CtrFiltersMensajes1.Argumentos, "'", "''") & "%') AND "
            Case ctrFiltersMensajes.TipoFiltro.Fecha
                ' Argumentos holds "start|end"; the range runs from 00:00:00 on the first day to
                ' 23:59:59 on the last, written as # date literals.
                sql = "(MensajesRecibidos.FechaLlegadaPlataforma BETWEEN #" & CtrFiltersMensajes1.Argumentos.Split("|")(0) & " 00:00:00# AND #" & CtrFiltersMensajes1.Argumentos.Split("|")(1) & " 23:59:59# ) AND "
        End Select
        ' The RIGHT JOIN keeps messages whose number has no contact, and for those nombrecontacto
        ' is DBNull. Rows come newest first.
        Dim ds As DataSet = Conexiones.BBDDSMSPremium.consulta("select MensajesRecibidos.*, contactos.nombre as nombrecontacto" & _
                                          " FROM Contactos RIGHT JOIN MensajesRecibidos ON Contactos.Movil = MensajesRecibidos.Movil " & _
                                          " where " & sql & _
                                          " MensajesRecibidos.idCuentaSMSPRemium=" & CType(UsrListView1.Tag.Tag, SMSPremium.CuentaSMSPremium).Id & _
                                          " order by MensajesRecibidos.fechallegadaplataforma desc")

        Dim row As DataRow

        Dim lt As ListViewItem
        ' One bold font is created and shared by every unread row.
        Dim fuente As New Font(UsrListView1.Font, FontStyle.Bold)
        For Each row In ds.Tables(0).Rows
            lt = UsrListView1.Items.Add(row("FechaLlegadaPlataforma"), 1)
            lt.Tag = row("idMensaje")
            If row("nombrecontacto") Is DBNull.Value Then
                lt.SubItems.Add(row("movil")).Tag = row("movil")
            Else
                lt.SubItems.Add(row("nombrecontacto")).Tag = row("movil")
            End If

            lt.SubItems.Add(row("mensaje"))
            If Not row("leido") Then

                lt.Font = fuente
                lt.ImageIndex = 0
            End If

        Next
        UsrListView1.AutoSizeColumn()
        UsrListView1.EndUpdate()
        ' Called directly so the menu items follow the now-empty selection.
        UsrListView1_SelectedIndexChanged(Nothing, Nothing)
        StatusBarPanel1.Text = UsrListView1.Items.Count & " mensaje(s)"

    End Sub
#Region " Menu Listview "
    ''' <summary>
    ''' Marks every message of the list's account as read, sets the node to a regular font with a
    ''' plain caption, and reloads the list.
    ''' </summary>
    Private Sub MenuTreeViewMarcarLeidos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTreeViewMarcarLeidos.Click
        Dim tn As TreeNode = UsrListView1.Tag
        CType(tn.Tag, SMSPremium.CuentaSMSPremium).MarcarTodosComoLeidos()
        ' A node with no unread messages has no NodeFont of its own, so the tree's font is used
        ' instead.
        Dim fuenteNodo As Font = If(tn.NodeFont, TreeView1.Font)
        Dim fuente As New System.Drawing.Font(fuenteNodo.FontFamily, fuenteNodo.Size, FontStyle.Regular, fuenteNodo.Unit)
        tn.NodeFont = fuente
        tn.Text = CType(tn.Tag, SMSPremium.CuentaSMSPremium).DR("descripcion")
        ' Reloading the list makes every row appear read.
        TreeView1_AfterSelect(Nothing, Nothing)

    End Sub

    Private Sub MenuTreeViewRecibirMensajes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTreeViewRecibirMensajes.Click
        Try
            Dim tn As TreeNode
            tn = TreeView1.SelectedNode
            ' The node's account is replaced by a new instance loaded by its id before receiving.
            ' Errors, including having no node selected, are swallowed.
            tn.Tag = New SMSPremium.CuentaSMSPremium(CLng(CType(tn.Tag, SMSPremium.CuentaSMSPremium).DR("idCuentaSMSPremium")))
            CType(tn.Tag, SMSPremium.CuentaSMSPremium).RecibirMensajes()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Edit and reply need exactly one selected row; mark, delete and add-contact need at least
    ''' one.
    ''' </summary>
    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        MenuListViewEditar.Enabled = UsrListView1.SelectedItems.Count = 1
        MenuListViewResponder.Enabled = MenuListViewEditar.Enabled
        MenuListViewMarcar.Enabled = UsrListView1.SelectedItems.Count > 0
        MenuListViewRemove.Enabled = MenuListViewMarcar.Enabled
        MenuAddContactos.Enabled = UsrListView1.SelectedItems.Count > 0
    End Sub

    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        EditarMensaje(lt)
    End Sub

    ''' <summary>
    ''' Opens a detail dialog built from the row's date, sender and text and from the stored message
    ''' record. A Yes result marks the message as read.
    ''' </summary>
    Private Sub EditarMensaje(ByVal lt As System.Windows.Forms.ListViewItem)
        Dim front As New frmMensajeRecibido
        ' The dialog's Responder event goes back through responderOtroFormulario, which replies to
        ' the row still selected in the list.
        AddHandler front.Responder, AddressOf Me.responderOtroFormulario
        front.newHeader("Remitente", lt.SubItems(1).Text)
        Dim mensaje As New SMSPremium.MensajeBBDD(CLng(lt.Tag))

        front.newHeader("Id-Mensaje", mensaje.DR("idMensaje"))

        front.newHeader("Fecha entrada Plataforma Melbeto SMS", lt.Text)
        front.newHeader("Fecha entrada en aplicación Melbeto SMS", mensaje.DR("fechaLlegada"))
        If Not mensaje.DR("leido") Then front.newHeader("Hit", "Mensaje no leido")

        If mensaje.DR("contestado") Then
            front.newHeader("Hit", "Mensaje contestado")
            front.newHeader("Fecha Respuesta", mensaje.DR("FechaContestado"))
            front.newHeader("Texto Respuesta", mensaje.DR("Contestacion"))
        Else
            ' The reply button is shown only for messages that have not been answered.
            front.btnResponder.Visible = True
        End If
        front.Mensaje(lt.SubItems(2).Text)
        If (front.ShowDialog() = Windows.Forms.DialogResult.Yes) Then
            marcarElementoComoLeido(lt)

        End If
    End Sub
    Private Sub MenuListViewEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListViewEditar.Click
        Dim lt As ListViewItem
        lt = UsrListView1.SelectedItems(0)
        EditarMensaje(lt)
    End Sub
    ''' <summary>
    ''' Marks each selected message as read in the database. Only rows whose update succeeded are
    ''' restyled; after that the account caption is rebuilt from a fresh count.
    ''' </summary>
    Private Sub MenuListViewLeido_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListViewLeido.Click
        Dim lt As ListViewItem
        Dim fuente As New System.Drawing.Font(UsrListView1.Font.FontFamily, UsrListView1.Font.Size, FontStyle.Regular, UsrListView1.Font.Unit)
        For Each lt In UsrListView1.SelectedItems

            Dim mensaje As New SMSPremium.MensajeBBDD(CLng(lt.Tag))
            mensaje.DR("leido") = True
            Dim oRet As Conexiones.MessageDB
            oRet = mensaje.update()
            If Not oRet.HayError Then

                lt.Font = fuente
                lt.ImageIndex = 1

            End If
        Next
        ' The node is the one stored by TreeView1_AfterSelect. Its Tag is used late-bound for DR
        ' and MensajesNoLeidos.
        Dim tn As TreeNode = UsrListView1.Tag
        tn.Text = tn.Tag.DR("descripcion")
        Dim numMensajes As Long
        numMensajes = tn.Tag.MensajesNoLeidos()

        If numMensajes > 0 Then
            Dim fuente3 As New Font(TreeView1.Font.FontFamily, TreeView1.Font.Size, FontStyle.Bold, TreeView1.Font.Unit)
            tn.NodeFont = fuente3
            tn.Text = tn.Text & " (" & numMensajes & ") "
        Else
            ' With no unread messages left, the node takes the list view's regular font.
            tn.NodeFont = fuente
        End If
        tn = Nothing
    End Sub

    ''' <summary>
    ''' Reverse of MenuListViewLeido_Click: successful updates become bold rows with image 0, and
    ''' the node's caption is recounted.
    ''' </summary>
    Private Sub MenuListViewNoLeido_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListViewNoLeido.Click
        Dim lt As ListViewItem
        Dim fuente As New System.Drawing.Font(UsrListView1.Font.FontFamily, UsrListView1.Font.Size, FontStyle.Bold, UsrListView1.Font.Unit)
        For Each lt In UsrListView1.SelectedItems
            Dim mensaje As New SMSPremium.MensajeBBDD(CLng(lt.Tag))
            mensaje.DR("leido") = False
            Dim oRet As Conexiones.MessageDB
            oRet = mensaje.update()
            If Not oRet.HayError Then
                lt.Font = fuente
                lt.ImageIndex = 0

            End If
        Next
        Dim tn As TreeNode = UsrListView1.Tag
        tn.Text = tn.Tag.DR("descripcion")
        Dim numMensajes As Long
        numMensajes = tn.Tag.MensajesNoLeidos()

        If numMensajes > 0 Then

            ' The bold list font is reused for the node whenever unread messages remain.
            tn.NodeFont = fuente
            tn.Text = tn.Text & " (" & numMensajes & ") "
        Else
            Dim fuente3 As New System.Drawing.Font(TreeView1.Font.FontFamily, TreeView1.Font.Size, FontStyle.Regular, TreeView1.Font.Unit)
            tn.NodeFont = fuente3
        End If
        tn = Nothing
    End Sub

    ''' <summary>
    ''' After the user confirms, each selected message is deleted and its row removed, then the
    ''' account caption and the status bar are refreshed.
    ''' </summary>
    Private Sub MenuListViewRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListViewRemove.Click
        If MsgBox("¿Está seguro que desea eliminar los mensajes seleccionados?", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, MsgBoxStyle), ApplicationName) <> MsgBoxResult.Yes Then Exit Sub
        Dim lt As ListViewItem
        Dim fuente As New System.Drawing.Font(UsrListView1.Font.FontFamily, UsrListView1.Font.Size, FontStyle.Regular, UsrListView1.Font.Unit)
        For Each lt In UsrListView1.SelectedItems
            Dim mensaje As New SMSPremium.MensajeBBDD(CLng(lt.Tag))
            mensaje.delete()
            lt.Remove()
        Next
        Dim tn As TreeNode = UsrListView1.Tag
        tn.Text = tn.Tag.DR("descripcion")
        Dim numMensajes As Long
        numMensajes = tn.Tag.MensajesNoLeidos()

        If numMensajes > 0 Then
            Dim fuente3 As New Font(TreeView1.Font.FontFamily, TreeView1.Font.Size, FontStyle.Bold, TreeView1.Font.Unit)
            tn.NodeFont = fuente3
            tn.Text = tn.Text & " (" & numMensajes & ") "
        Else
            tn.NodeFont = fuente
        End If
        tn = Nothing
        Me.StatusBarPanel1.Text = UsrListView1.Items.Count & " mensaje(s)"
        Me.StatusBarPanel2.Text = "Mensajes eliminados."
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' For accounts whose AsyncTag field is set, unanswered messages get the reply dialog and
    ''' already answered ones go to the main send screen; all other accounts always use the send
    ''' screen.
    ''' </summary>
    Private Sub MenuListViewResponder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListViewResponder.Click
        If CType(UsrListView1.Tag.Tag, SMSPremium.CuentaSMSPremium).DR("AsyncTag") Then
            Dim mensaje As New SMSPremium.MensajeBBDD(CLng(UsrListView1.SelectedItems(0).Tag))
            If mensaje Is Nothing Then
                RespuestaAsincrona()
            ElseIf mensaje.DR("contestado") Then
                RespuestaSincrona()
            Else
                RespuestaAsincrona()
            End If
        Else
            RespuestaSincrona()
        End If
    End Sub
    ''' <summary>
    ''' The dialog receives the message id in its Tag, the account in lblTelefono.Tag, the raw
    ''' mobile number taken from the subitem Tag, and the message text. Its Respondido event saves
    ''' the reply.
    ''' </summary>
    Private Sub RespuestaAsincrona()

        Dim oformRespuestaAsincrona As New frmRespuestaAsincrona()
        oformRespuestaAsincrona.Tag = UsrListView1.SelectedItems(0).Tag
        oformRespuestaAsincrona.lblTelefono.Tag = UsrListView1.Tag.Tag
        oformRespuestaAsincrona.lblTelefono.Text = UsrListView1.SelectedItems(0).SubItems(1).Tag
        oformRespuestaAsincrona.lblTexto.Text = UsrListView1.SelectedItems(0).SubItems(2).Text
        AddHandler oformRespuestaAsincrona.Respondido, AddressOf Me.respondidoAsincrono
        oformRespuestaAsincrona.ShowDialog()
    End Sub
    ''' <summary>
    ''' Requires the control to be hosted in a frmMainNew. It fills that form's send control with
    ''' the sender as displayed, which is the contact name when one is known, selects its first tab,
    ''' calls its toolbar button handler directly and focuses the text box.
    ''' </summary>
    Private Sub RespuestaSincrona()
        Dim objForm As frmMainNew
        objForm = Me.ParentForm
        objForm.CtrEnvioSMS1.CtrAutoCompleteTextBox1.TextBox1.Text = UsrListView1.SelectedItems(0).SubItems(1).Text
        objForm.CtrEnvioSMS1.TabControl1.SelectedTab = objForm.CtrEnvioSMS1.TabPage1
        objForm.ToolStripButton4_Click(Nothing, Nothing)
        objForm.CtrEnvioSMS1.CtrEnvioTexto1.Focus()


        objForm = Nothing
    End Sub
    ''' <summary>
    ''' Handler for the detail dialog's reply request; it runs the same choice as the reply menu
    ''' against the current selection.
    ''' </summary>
    Public Sub responderOtroFormulario()
        MenuListViewResponder_Click(Nothing, Nothing)
        Dim lt As ListViewItem
        lt = UsrListView1.SelectedItems(0)
    End Sub
    ''' <summary>
    ''' Saves the reply text and time on the message. On success the selected row, assumed to be the
    ''' message just answered, is marked as read.
    ''' </summary>
    Private Sub respondidoAsincrono(ByVal texto As String, ByVal idMensaje As Long)
        Dim mensaje As New SMSPremium.MensajeBBDD(idMensaje)
        mensaje.DR("Contestado") = True
        mensaje.DR("Contestacion") = texto
        mensaje.DR("fechaContestado") = Now()
        If mensaje.update().HayError Then
            MsgBox("Error al marcar el mensaje como contestado", MsgBoxStyle.Information, ApplicationName)
        Else
            marcarElementoComoLeido(UsrListView1.SelectedItems(0))
            Me.StatusBarPanel2.Text = "Mensaje contestado. Cuenta: " & UsrListView1.Tag.Tag.DR("descripcion")
            Me.Timer1.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Shared by the detail dialog and the async reply. It saves leido, restyles the row if that
    ''' succeeded, and rebuilds the account caption and status text.
    ''' </summary>
    Private Sub marcarElementoComoLeido(ByVal lt As ListViewItem)
        Dim fuente2 As New System.Drawing.Font(UsrListView1.Font.FontFamily, UsrListView1.Font.Size, FontStyle.Regular, UsrListView1.Font.Unit)


        Dim mensaje As New SMSPremium.MensajeBBDD(CLng(lt.Tag))
        mensaje.DR("leido") = True
        Dim oRet As Conexiones.MessageDB
        oRet = mensaje.update()
        If Not oRet.HayError Then

            lt.Font = fuente2
            lt.ImageIndex = 1

        End If
        Dim tn As TreeNode = UsrListView1.Tag
        tn.Text = tn.Tag.DR("descripcion")
        Dim numMensajes As Long
        numMensajes = tn.Tag.MensajesNoLeidos()

        If numMensajes > 0 Then
            Dim fuente As New Font(TreeView1.Font.FontFamily, TreeView1.Font.Size, FontStyle.Bold, TreeView1.Font.Unit)
            tn.NodeFont = fuente
            tn.Text = tn.Text & " (" & numMensajes & ") "
        Else
            tn.NodeFont = fuente2
        End If
        Me.StatusBarPanel2.Text = "Mensaje marcado como leido. Cuenta: " & tn.Tag.DR("descripcion")
        Timer1.Enabled = True
        tn = Nothing
    End Sub
    ''' <summary>
    ''' Selecting each item raises SelectedIndexChanged, which keeps the menu items in step with the
    ''' selection.
    ''' </summary>
    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        Dim lt As ListViewItem

        For Each lt In UsrListView1.Items
            lt.Selected = True
        Next
    End Sub

    Private Sub MenuSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectNone.Click
        Dim lt As ListViewItem

        For Each lt In UsrListView1.Items
            lt.Selected = False
        Next
    End Sub

   
    ''' <summary>
    ''' One-shot timer: the first tick clears the status message and stops the timer.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.StatusBarPanel2.Text = ""
        Me.Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' With one row selected, it opens the contact editor prefilled with the number and
    ''' "&lt;account&gt;-&lt;number&gt;" as the name. With several, it sends tab-separated lines to
    ''' the import form. Listeners are told about the change afterwards.
    ''' </summary>
    Private Sub MenuAddContactos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAddContactos.Click
        If UsrListView1.SelectedItems.Count = 0 Then Exit Sub
        If UsrListView1.SelectedItems.Count = 1 Then
            ' When the Text differs from the Tag, a contact name was shown in place of the number,
            ' so the number is already in the agenda.
            If UsrListView1.SelectedItems(0).SubItems(1).Tag.ToString() <> UsrListView1.SelectedItems(0).SubItems(1).Text Then
                MsgBox("Este contacto ya se encuentra en su agenda.", MsgBoxStyle.Exclamation, ApplicationName)
                Exit Sub
            End If
            Dim obj As New frmContactoEdit()
            obj.txtMovil.Text = UsrListView1.SelectedItems(0).SubItems(1).Tag
            Try
                obj.txtNombre.Text = CType(UsrListView1.Tag.Tag, SMSPremium.CuentaSMSPremium).DR("descripcion") & "-" & UsrListView1.SelectedItems(0).SubItems(1).Tag
            Catch ex As Exception

            End Try
            obj.ShowDialog(Me)
            RaiseEvent ChangeContactos()
        Else
            Dim listado As String

            listado = ""
            Dim lt As ListViewItem
            For Each lt In UsrListView1.SelectedItems
                ' Each line reads "<account>-<shown sender><TAB><shown sender>", and lines are
                ' separated by vbNewLine.
                listado = listado & CType(UsrListView1.Tag.Tag, SMSPremium.CuentaSMSPremium).DR("descripcion") & "-" & lt.SubItems(1).Text & Chr(9) & lt.SubItems(1).Text & vbNewLine
            Next
            Dim objForm As New frmImportContact
            objForm.SendContacto(listado)
            objForm.ShowDialog(Me)
            RaiseEvent ChangeContactosYListas()
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Image order matters: index 0 is the unread icon and index 1 the read icon, the values given
    ''' to ImageIndex throughout.
    ''' </summary>
    Private Sub ctrBandejaEntrada_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ImageList1.Images.Add(My.Resources.page_unread)
        ImageList1.Images.Add(My.Resources.page_text)

    End Sub

    ''' <summary>
    ''' Reapplies the new filter by reloading the selected account's list; this does nothing before
    ''' any accounts are loaded.
    ''' </summary>
    Private Sub CtrFiltersMensajes1_nuevoFiltro(ByVal FiltroTipo As garverix.ctrFiltersMensajes.TipoFiltro, ByVal argumentos As String) Handles CtrFiltersMensajes1.nuevoFiltro
        If TreeView1.Nodes.Count = 0 Then Exit Sub
        TreeView1_AfterSelect(Nothing, Nothing)
    End Sub

    Private Sub CtrFiltersMensajes1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrFiltersMensajes1.Load

    End Sub
End Class
