' Hosts the inbox of SMS messages received through a serial-attached mobile phone. loadMensajes
' fills the list from the mensajesmovil table, and nuevoMensaje adds live arrivals raised by the
' shared AT_MOBILE object. Each list row uses a fixed layout that the edit, reply, delete,
' read-state, contact and export handlers all rely on: item Text is the date, Tag is the message
' id, SubItems(1) is the sender and SubItems(2) is the text with its read flag in Tag.
' StatusBarPanel1.Tag and StatusBarPanel2.Tag hold the total and unread counts, and every change
' to the list must adjust them and then call reloadNumMensajes. The toolbar connect button drives
' the connection through the main form's profile and progress dialog.
Imports garverix.DB
Public Class ctrBandejaEntradaMovil

    ''' <summary>
    ''' Raised after the add-to-contacts dialogs close, so listeners can refresh their contact and
    ''' list data.
    ''' </summary>
    Public Event changeContactosyListas()

#Region "Abrir Puerto Serie del Móvil"

    Private Sub conectarAlMovil()
        ' A blank profile name means no phone is configured, so nothing is attempted and the
        ' button keeps its current state.
        If CType(ParentForm, frmMainNew)._PerfilMovilActual.Trim = "" Then
            Exit Sub
        End If
        'Establece el perfil a la mobile_class utilizada por el sistema
        Me.ToolStripButton8.Enabled = False
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Conectando a " & CType(ParentForm, frmMainNew)._PerfilMovilActual, Nothing)

        ' If the profile fails to load, the button is unchecked and re-enabled so the user can
        ' retry; the success path leaves it disabled here.
        If RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.loadPerfil(CType(ParentForm, frmMainNew)._PerfilMovilActual) Then

            ' Setting Checked fires ToolStripButton8_CheckedChanged, which switches the icon and
            ' caption to the disconnect form before the connection starts.
            Me.ToolStripButton8.Checked = True

            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.Connect()
            CType(ParentForm, frmMainNew).frmProcess = New frmProcessConnectMovil
            CType(ParentForm, frmMainNew).frmProcess.Label1.Text = "Conectando ..."
            CType(ParentForm, frmMainNew).frmProcess.Label2.Text = "Espere mientras Melbeto Mensajes SMS conecta con móvil: " & CType(ParentForm, frmMainNew)._PerfilMovilActual
            'Esperará hasta que la aplicación se conecte con el móvil o se termine el proceso de forma controlada
            CType(ParentForm, frmMainNew).frmProcess.ShowDialog(Me)
        Else

            Me.ToolStripButton8.Checked = False
            Me.ToolStripButton8.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Reuses the main form's progress dialog to show a failure message and reveal its button, and
    ''' then closes the port.
    ''' </summary>
    Friend Sub DesconectarDelMovil()
        Me.ToolStripButton8.Enabled = False
        ' The dialog may be missing or already closed, so any exception while updating it is
        ' swallowed and the port close below still runs.
        Try
            CType(ParentForm, frmMainNew).frmProcess.Label1.Text = "No es posible conectar con el Móvil."
            CType(ParentForm, frmMainNew).frmProcess.Label2.Text = "Revise la conexión con su móvil y reiniciela si es necesario."
            CType(ParentForm, frmMainNew).frmProcess.Button1.Visible = True
            CType(ParentForm, frmMainNew).frmProcess.Button1.Enabled = True
        Catch ex As Exception

        End Try
        RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.close()
    End Sub

    ''' <summary>
    ''' Keeps the icon and caption in step with Checked: checked means connected and offers
    ''' "Desconectar", unchecked offers "Conectar".
    ''' </summary>
    Private Sub ToolStripButton8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.CheckedChanged
        If Me.ToolStripButton8.Checked Then
            Me.ToolStripButton8.Image = My.Resources.mobileconnecton
            Me.ToolStripButton8.Text = "Desconectar"
        Else
            Me.ToolStripButton8.Image = My.Resources.mobileconnect
            Me.ToolStripButton8.Text = "Conectar"
        End If
    End Sub
    ''' <summary>
    ''' The button acts as a toggle. When the account check fails, the user is warned or offered
    ''' registration. Otherwise Tag, read as a Boolean, says whether a connection profile exists,
    ''' and Checked chooses between connecting and disconnecting.
    ''' </summary>
    Friend Sub ToolStripButton8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click

        'Si el puerto esta abierto, lo que queremos es desconectarnos del móvil, por defecto intentamos conectarnos al movil

        If Not SecurityD.SecurityD.VerificacionCuenta() Then
            ' Scans the accounts for one on the INTERNET channel. Finding one means the user has
            ' an account whose state could not be confirmed, so only a warning is shown; finding
            ' none offers the registration menu action instead.
            Dim cs As Cuentas = New Cuentas
            Dim hayActivas As Boolean = False
            For Each c As Cuenta In cs
                If c.Canal = os_tipocanal.INTERNET Then
                    hayActivas = True
                    Exit For
                End If
            Next
            cs = Nothing
            If hayActivas Then
                MsgBox("El uso de la aplicación Melbeto Mensajes SMS requiere disponer de una cuenta válida en Melbeto Mensajes SMS. Su usuario no está activo o no es posible verificar su estado." & vbNewLine & "Compruebe que su usuario está activo y/o que la aplicación dispone de conexión a Internet, pulsando sobre la opción Actualizar Saldo.", MsgBoxStyle.Exclamation, ApplicationName)
            Else
                If MsgBox("El uso de la aplicación Melbeto Mensajes SMS requiere disponer de una cuenta válida en Melbeto Mensajes SMS, registre su usuario en http://www.descomsms.example." & vbNewLine & vbNewLine & "¿desea registrar ahora su usuario?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, ApplicationName) = MsgBoxResult.Yes Then
                    CType(ParentForm, frmMainNew).ToolStripMenuItem14_Click(Nothing, Nothing)
                End If
            End If
        Else
            If CBool(ToolStripButton8.Tag) Then
                If ToolStripButton8.Checked Then
                    Me.DesconectarDelMovil()
                Else
                    Me.conectarAlMovil()
                End If
            Else
                ' With no connection defined, the user may open the main form's new-connection
                ' action.
                If MsgBox("Para conectarse con su móvil, deberá previamente, crear una nueva conexión." & vbNewLine & "¿Desea crear esta conexión ahora?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, ApplicationName) = MsgBoxResult.Yes Then
                    CType(ParentForm, frmMainNew).ToolStripMenuItem10_Click(Nothing, Nothing)
                End If
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Keeps the toolbar buttons visually flush with the control whenever its background colour
    ''' changes.
    ''' </summary>
    Private Sub ctrBandejaEntradaMovil_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.BackColorChanged
        Me.btnEditar.BackColor = Me.BackColor
        Me.btnEliminar.BackColor = Me.BackColor
        Me.btnExport.BackColor = Me.BackColor
        Me.btnImportar.BackColor = Me.BackColor
        Me.btnLeerMensajes.BackColor = Me.BackColor
        Me.btnResponder.BackColor = Me.BackColor
    End Sub

    ''' <summary>
    ''' The order of the images is significant: indexes 0 to 5 are assigned to the buttons below,
    ''' and index 5 is the icon that every list row uses.
    ''' </summary>
    Private Sub ctrBandejaEntradaMovil_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.UsrListView1.ContextMenu = Me.ContextListView

        ImageList1.Images.Add(My.Resources.edit_remove)
        ImageList1.Images.Add(My.Resources.mensajes)
        ImageList1.Images.Add(My.Resources.properties)
        ImageList1.Images.Add(My.Resources.import)
        ImageList1.Images.Add(My.Resources.mensajes)
        ImageList1.Images.Add(My.Resources.page_text)

        Me.btnEliminar.ImageIndex = 0
        Me.btnResponder.ImageIndex = 1
        Me.btnEditar.ImageIndex = 2
        Me.btnExport.ImageIndex = 3
        ' btnExport and btnImportar share image 3 because both reuse the same import resource.
        Me.btnImportar.ImageIndex = 3
        Me.btnLeerMensajes.ImageIndex = 4

        ' The list is filled before the phone events are subscribed, so a message arriving during
        ' this Load cannot be added and then wiped by the Clear inside loadMensajes.
        loadMensajes()

        AddHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.NuevoMensajeRecibido, AddressOf nuevoMensaje
        AddHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.EstadoAbierto, AddressOf conectadoPortSerial
        AddHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.ConectadoAMovil, AddressOf conectadoMovil

        ' Sorting descending on the date text puts the newest rows first, matching the "order by
        ' fecha desc" query.
        UsrListView1.Sorting = SortOrder.Descending
        UsrListView1.Sort()

    End Sub

#Region "control de conexiones al movil"

    ''' <summary>
    ''' Only the closed-port case is handled: reading messages is disabled until conectadoMovil
    ''' reports a live phone again.
    ''' </summary>
    Private Sub conectadoPortSerial(ByVal conectado As Boolean)
        If Not conectado Then
            Me.btnLeerMensajes.Enabled = False
        End If
    End Sub
    Private Sub conectadoMovil(ByVal conectado As Boolean, ByVal descripcion As String)
        If conectado Then
            Me.btnLeerMensajes.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Builds a row for a message pushed by the phone, timestamped with the local clock instead of
    ''' a stored date. It resolves the sender to a contact name and counts the row as both new and
    ''' unread.
    ''' </summary>
    Private Sub nuevoMensaje(ByVal id As Long, ByVal from As String, ByVal mensaje As String)
        Dim lt As ListViewItem
        lt = UsrListView1.Items.Add(CStr(Now), 5)
        ' Looks the number up as received first. If DR is Nothing and the number is nine digits
        ' starting with 6, it retries with "0034" prepended. For example, 612345678 is retried as
        ' 0034612345678, and a match shows "Name (612345678)".
        Dim c As Contacto = New Contacto(from, False, False, 0)
        If c.DR Is Nothing Then
            If from.StartsWith("6") AndAlso from.Length = 9 Then
                c = New Contacto("0034" & from, False, False, 0)
                If c.DR Is Nothing Then
                    ' Unmatched senders keep the raw number in both the text and the Tag. Matched
                    ' senders store the contact name in the Tag, and responder and editar read
                    ' that Tag.
                    lt.SubItems.Add(from).Tag = from
                Else
                    lt.SubItems.Add(CStr(c.DR("nombre")) & " (" & from & ")").Tag = CStr(c.DR("nombre"))
                    c = Nothing
                End If
            Else
                lt.SubItems.Add(from).Tag = from
            End If

        Else
            lt.SubItems.Add(CStr(c.DR("nombre")) & " (" & from & ")").Tag = CStr(c.DR("nombre"))
            c = Nothing
        End If
        ' A false Tag marks the message as unread, and the bold font makes it stand out until it
        ' is opened or marked read.
        lt.SubItems.Add(mensaje).Tag = False
        lt.Font = New Font(UsrListView1.Font, FontStyle.Bold)
        lt.Tag = id
        ' The counters live in Object Tags, so these increments rely on late binding; both go up
        ' because a new message is unread.
        StatusBarPanel1.Tag += 1
        StatusBarPanel2.Tag += 1
        reloadNumMensajes()
        'Log de eventos
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.LlegaMensajeMovil, "")
        lt = Nothing
    End Sub

    ''' <summary>
    ''' filtro is inserted verbatim after WHERE, so callers must pass a valid SQL condition with any
    ''' quotes already doubled. An empty or blank filtro loads every message.
    ''' </summary>
    Private Sub loadMensajes(Optional ByVal filtro As String = "")
        UsrListView1.Items.Clear()
        Dim ds As dataset2
        If filtro.Trim = "" Then
            ds = Conexiones.BBDD.consulta("Select * from mensajesmovil order by fecha desc")
        Else
            ds = Conexiones.BBDD.consulta("Select * from mensajesmovil WHERE " & filtro & " order by fecha desc")
        End If
        ' A failed query leaves the list empty and returns before the counters and status text are
        ' updated, so they keep their previous values.
        If ds Is Nothing Then
            Exit Sub
        End If
        ' One bold font object is shared by all unread rows instead of creating one per row.
        Dim f As Font = New Font(UsrListView1.Font, FontStyle.Bold)
        Dim nr As Long
        Dim dr As DataRow
        Dim c As Contacto
        For Each dr In ds.Tables(0).Rows
            Dim lt As ListViewItem
            lt = UsrListView1.Items.Add(CStr(dr("fecha")), 5)

            ' Uses the same sender resolution as nuevoMensaje, including the "0034" retry for
            ' nine-digit numbers starting with 6, so stored and live rows look alike.
            c = New Contacto(CStr(dr("de")), False, False, 0)
            If c.DR Is Nothing Then
                If CStr(dr("de")).StartsWith("6") AndAlso CStr(dr("de")).Length = 9 Then
                    c = New Contacto("0034" & CStr(dr("de")), False, False, 0)
                    If c.DR Is Nothing Then
                        lt.SubItems.Add(CStr(dr("de"))).Tag = CStr(dr("de"))
                    Else
                        lt.SubItems.Add(CStr(c.DR("nombre") & " (" & dr("de") & ")")).Tag = c.DR("nombre")
                        c = Nothing
                    End If
                Else
                    lt.SubItems.Add(CStr(dr("de"))).Tag = CStr(dr("de"))
                End If

            Else
                lt.SubItems.Add(CStr(c.DR("nombre") & " (" & dr("de") & ")")).Tag = c.DR("nombre")
                c = Nothing
            End If

            ' The stored leido value becomes the read flag in SubItems(2).Tag; unread rows are
            ' made bold and counted in nr.
            lt.SubItems.Add(dr("mensaje")).Tag = dr("leido")
            If Not dr("leido") Then
                lt.Font = f
                nr += 1
            End If
            lt.Tag = dr("idmensajemovil")

            lt = Nothing
        Next
        UsrListView1.AutoSizeColumn()
        ' Rebuilds both counters from scratch: the total is the row count and unread is nr. For
        ' example, 10 rows with 3 unread shows "10 mensaje(s)" and "3 mensaje(s) no leido(s)".
        StatusBarPanel1.Tag = UsrListView1.Items.Count
        StatusBarPanel2.Tag = nr
        reloadNumMensajes()
    End Sub
    ''' <summary>
    ''' Renders the two counters kept in the panels' Tags; call it after any change to them.
    ''' </summary>
    Private Sub reloadNumMensajes()
        StatusBarPanel1.Text = StatusBarPanel1.Tag & " mensaje(s)"
        StatusBarPanel2.Text = StatusBarPanel2.Tag & " mensaje(s) no leido(s)"
    End Sub
#End Region

#Region "Menu Mensajes Whats"
    ''' <summary>
    ''' Activating a row opens it in the same way as the edit button.
    ''' </summary>
    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        editar()
    End Sub

    ''' <summary>
    ''' Delete and add-to-contacts need at least one selected row, reply and view need exactly one,
    ''' and export needs any rows in the list.
    ''' </summary>
    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        btnEliminar.Enabled = UsrListView1.SelectedItems.Count > 0
        btnResponder.Enabled = UsrListView1.SelectedItems.Count = 1
        btnEditar.Enabled = btnResponder.Enabled
        btnExport.Enabled = UsrListView1.Items.Count > 0
        btnImportar.Enabled = btnEliminar.Enabled
    End Sub

#Region "Eliminar"
    Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        eliminar()
    End Sub
    ''' <summary>
    ''' Deletes each selected message from the table after one confirmation. A row is removed from
    ''' the list and counted down only when the delete reports no error, so failed rows stay
    ''' visible.
    ''' </summary>
    Private Sub eliminar()
        If UsrListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim msg As String = "¿Está seguro que desea eliminar estos mensajes?"
        If MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, ApplicationName) <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim lt As System.Windows.Forms.ListViewItem
        For Each lt In UsrListView1.SelectedItems
            Conexiones.BBDD.consulta("delete from mensajesmovil where idmensajemovil=" & lt.Tag)
            If Not Conexiones.BBDD.ErrorMensajes.HayError Then
                If StatusBarPanel1.Tag > 0 Then
                    StatusBarPanel1.Tag -= 1
                    ' The unread count drops only if the deleted row was unread, and neither
                    ' counter goes below zero.
                    If Not CBool(lt.SubItems(2).Tag) AndAlso StatusBarPanel2.Tag > 0 Then StatusBarPanel2.Tag -= 1
                    reloadNumMensajes()
                End If
                lt.Remove()
            End If
        Next
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "editar"
    ''' <summary>
    ''' Shows the message read-only, titled with the sender's display text, with the label taken
    ''' from the sender Tag (a name or a number).
    ''' </summary>
    Private Sub editar()
        If UsrListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim frm As frmTexto
        frm = New frmTexto
        frm.btnAceptar.Visible = False
        frm.txtTexto.AcceptsReturn = True
        frm.lblInfo.Text = UsrListView1.SelectedItems(0).SubItems(1).Tag
        frm.txtTexto.Text = UsrListView1.SelectedItems(0).SubItems(2).Text
        frm.txtTexto.ReadOnly = True
        frm.Text = UsrListView1.SelectedItems(0).SubItems(1).Text
        ' An unread message is marked read in the table, in the row flag and in the counter before
        ' the dialog opens, so it counts as read even if the dialog is closed at once.
        If Not UsrListView1.SelectedItems(0).SubItems(2).Tag Then
            UsrListView1.SelectedItems(0).Font = UsrListView1.Font
            Conexiones.BBDD.consulta("update mensajesmovil set leido=true where idmensajemovil=" & UsrListView1.SelectedItems(0).Tag)
            UsrListView1.SelectedItems(0).SubItems(2).Tag = True
            If StatusBarPanel2.Tag > 0 Then
                StatusBarPanel2.Tag -= 1
                reloadNumMensajes()
            End If
        End If
        frm.ShowDialog()
    End Sub
    Private Sub btnEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditar.Click
        editar()
    End Sub

#End Region

#Region "responder"
    Private Sub btnResponder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResponder.Click
        responder()
    End Sub
    ''' <summary>
    ''' Fills the main form's recipient box from the sender Tag with every "+" removed, switches to
    ''' the send page through the main form's toolbar handler, and focuses the message text box. It
    ''' assumes exactly one row is selected.
    ''' </summary>
    Private Sub responder()
        Dim frm As frmMainNew
        frm = CType(ParentForm, frmMainNew)
        frm.CtrEnvioSMS1.CtrAutoCompleteTextBox1.TextBox1.Text = Replace(UsrListView1.SelectedItems(0).SubItems(1).Tag, "+", "")
        frm.CtrEnvioSMS1.TabControl1.SelectedTab = frm.CtrEnvioSMS1.TabPage1
        frm.ToolStripButton4_Click(Nothing, Nothing)
        frm.CtrEnvioSMS1.CtrEnvioTexto1.Focus()
        frm = Nothing
    End Sub

#End Region

    ''' <summary>
    ''' Turns a filter choice into a WHERE fragment for loadMensajes. Free-text arguments have their
    ''' quotes doubled and are wrapped in % wildcards.
    ''' </summary>
    Private Sub CtrFiltersMensajes1_nuevoFiltro(ByVal FiltroTipo As garverix.ctrFiltersMensajes.TipoFiltro, ByVal argumentos As String) Handles CtrFiltersMensajes1.nuevoFiltro
        Select Case FiltroTipo
            Case ctrFiltersMensajes.TipoFiltro.NoLeido
                loadMensajes("leido=false")
            Case ctrFiltersMensajes.TipoFiltro.Movil
                loadMensajes("de like '%" & Replace(argumentos, "'", "''") & "%'")
            Case ctrFiltersMensajes.TipoFiltro.Texto
                loadMensajes("mensaje like '%" & Replace(argumentos, "'", "''") & "%'")
            Case ctrFiltersMensajes.TipoFiltro.Fecha
                ' For dates, argumentos is expected as "start|end". Any # characters are stripped,
                ' and each part is wrapped in # delimiters with times covering whole days. For
                ' example, "d1|d2" becomes "(Fecha BETWEEN #d1 00:00:00# AND #d2 23:59:59# )".
                loadMensajes("(Fecha BETWEEN #" & Replace(argumentos.Split("|"c)(0), "#", "") & " 00:00:00# AND #" & Replace(argumentos.Split("|"c)(1), "#", "") & " 23:59:59# )")
            Case ctrFiltersMensajes.TipoFiltro.All
                loadMensajes()
        End Select
    End Sub

#Region "menu como de windows"
    ''' <summary>
    ''' Applies the same enabling rules as the toolbar each time the context menu opens: actions on
    ''' rows need a selection, and reply and view need exactly one row.
    ''' </summary>
    Private Sub ContextListView_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextListView.Popup
        MenuListViewRemove.Enabled = UsrListView1.SelectedItems.Count > 0
        MenuListViewMarcar.Enabled = MenuListViewRemove.Enabled
        MenuAddContactos.Enabled = MenuListViewRemove.Enabled
        MenuListViewResponder.Enabled = UsrListView1.SelectedItems.Count = 1
        MenuListViewEditar.Enabled = MenuListViewResponder.Enabled
        MenuExportar.Enabled = UsrListView1.Items.Count > 0
    End Sub

    Private Sub MenuListViewEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListViewEditar.Click
        editar()
    End Sub
    Private Sub MenuListViewResponder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListViewResponder.Click
        responder()
    End Sub

    Private Sub MenuListViewRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListViewRemove.Click
        eliminar()
    End Sub

    ''' <summary>
    ''' Marks each selected unread row as read in the table and the list, lowering the unread count
    ''' without going below zero. Rows that are already read are skipped, so the count is never
    ''' lowered twice.
    ''' </summary>
    Private Sub MenuListViewLeido_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListViewLeido.Click
        For Each lt As System.Windows.Forms.ListViewItem In UsrListView1.SelectedItems
            If Not lt.SubItems(2).Tag Then
                Conexiones.BBDD.consulta("update mensajesmovil set leido=true where idmensajemovil=" & lt.Tag)
                If StatusBarPanel2.Tag > 0 Then
                    StatusBarPanel2.Tag -= 1
                End If
                lt.Font = UsrListView1.Font
                lt.SubItems(2).Tag = True
            End If
        Next
        reloadNumMensajes()
    End Sub

    ''' <summary>
    ''' The reverse of the handler above: each selected read row becomes unread and bold, and the
    ''' unread count rises by one per row that changed.
    ''' </summary>
    Private Sub MenuListViewNoLeido_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListViewNoLeido.Click
        For Each lt As System.Windows.Forms.ListViewItem In UsrListView1.SelectedItems
            If CBool(lt.SubItems(2).Tag) Then
                Conexiones.BBDD.consulta("update mensajesmovil set leido=false where idmensajemovil=" & lt.Tag)
                StatusBarPanel2.Tag += 1
                lt.Font = New Font(UsrListView1.Font, FontStyle.Bold)
                lt.SubItems(2).Tag = False
            End If
        Next
        reloadNumMensajes()
    End Sub

    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        For Each lt As ListViewItem In UsrListView1.Items
            lt.Selected = True
        Next
    End Sub

    Private Sub MenuSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectNone.Click
        For Each lt As System.Windows.Forms.ListViewItem In UsrListView1.Items
            lt.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' A "(" in the sender text is taken to mean the row already shows "Name (number)", so the
    ''' sender is treated as a known contact.
    ''' </summary>
    Private Sub MenuAddContactos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAddContactos.Click
        If UsrListView1.SelectedItems.Count = 0 Then
            Exit Sub
        ElseIf UsrListView1.SelectedItems.Count = 1 Then

            If InStr(UsrListView1.SelectedItems(0).SubItems(1).Text, "(") > 0 Then
                MsgBox("Este contacto ya esta incluido en la agenda.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, ApplicationName)
                Exit Sub
            End If

            Dim cte As frmContactoEdit
            cte = New frmContactoEdit
            ' For a single unknown sender, the number is prefilled and the suggested name is
            ' "Movil-" followed by the number.
            cte.txtMovil.Text = UsrListView1.SelectedItems(0).SubItems(1).Text
            Try
                cte.txtNombre.Text = "Movil-" & UsrListView1.SelectedItems(0).SubItems(1).Text
            Catch ex As Exception

            End Try

            cte.ShowDialog(Me)

            RaiseEvent changeContactosyListas()


        Else

            Dim m As String = ""
            For Each lt As System.Windows.Forms.ListViewItem In UsrListView1.SelectedItems
                If InStr(lt.SubItems(1).Text, "(") < 1 Then
                    ' Several senders are passed to the import dialog as one line each,
                    ' "movil-<number>" then a tab and the Tag; rows already matched to contacts
                    ' are left out.
                    m &= "movil-" & lt.SubItems(1).Text & vbTab & lt.SubItems(1).Tag & vbNewLine
                End If
            Next
            If m = "" Then
                MsgBox("Los contactos seleccionados ya están incluidos en la agenda.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, ApplicationName)
            Else
                Dim fic As frmImportContact
                fic = New frmImportContact
                fic.SendContacto(m)
                fic.ShowDialog(Me)
                RaiseEvent changeContactosyListas()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Writes every listed row, not just the selected ones, as date, sender and text separated by
    ''' tabs, in the system default encoding. Active filters therefore limit what is exported.
    ''' </summary>
    Private Sub MenuExportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExportar.Click
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Dim w As System.IO.StreamWriter


            w = New System.IO.StreamWriter(System.IO.File.Create(SaveFileDialog1.FileName), System.Text.Encoding.Default)
            For Each i As ListViewItem In UsrListView1.Items
                w.WriteLine(i.Text & vbTab & i.SubItems(1).Text & vbTab & i.SubItems(2).Text)
            Next
            w.Close()
            Me.Cursor = Cursors.Default
            MsgBox("Exportación finalizada.", MsgBoxStyle.Information, ApplicationName)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' The toolbar import and export buttons reuse the context menu handlers, so both paths behave
    ''' the same way.
    ''' </summary>
    Private Sub btnImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportar.Click
        MenuAddContactos_Click(Nothing, Nothing)
    End Sub
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        MenuExportar_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the phone message reader as a modal dialog; its Reload event refreshes this list while
    ''' the dialog is open.
    ''' </summary>
    Private Sub btnLeerMensajes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeerMensajes.Click
        Dim frm As frmMobileMensajes
        frm = New frmMobileMensajes
        AddHandler frm.Reload, AddressOf reload
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Re-applies the filter currently chosen in CtrFiltersMensajes1 using the same fragments as
    ''' CtrFiltersMensajes1_nuevoFiltro; change both together so a reload keeps the view the user
    ''' chose.
    ''' </summary>
    Private Sub reload()
        Select Case Me.CtrFiltersMensajes1.FiltrarPor
            Case ctrFiltersMensajes.TipoFiltro.NoLeido
                loadMensajes("leido=false")
            Case ctrFiltersMensajes.TipoFiltro.Movil
                loadMensajes("de like '%" & Replace(Me.CtrFiltersMensajes1.Argumentos, "'", "''") & "%'")
            Case ctrFiltersMensajes.TipoFiltro.Texto
                loadMensajes("mensaje like '%" & Replace(Me.CtrFiltersMensajes1.Argumentos, "'", "''") & "%'")
            Case ctrFiltersMensajes.TipoFiltro.Fecha
                loadMensajes("(Fecha BETWEEN #" & Replace(Me.CtrFiltersMensajes1.Argumentos.Split("|"c)(0), "#", "") & " 00:00:00# AND #" & Replace(Me.CtrFiltersMensajes1.Argumentos.Split("|"c)(1), "#", "") & " 23:59:59# )")
            Case ctrFiltersMensajes.TipoFiltro.All
                loadMensajes()
        End Select
    End Sub

#End Region

End Class
