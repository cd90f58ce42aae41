' Shows the contact address book in a list view and lets the user search, filter by contact list,
' add, edit and delete contacts, and copy selected ones to a connected mobile phone.
' CargarContactos is the single reload path: the search timer, the list menu, deletions and the
' edit dialog all end by calling it. The shared RS232 mobile object drives whether the mobile
' button and menu entries are enabled. ChangeContactos tells the owner that contacts changed. Load
' subscribes to the mobile object's EstadoAbierto event, and FormClosed unsubscribes it.
Imports System.Threading
Imports Conexiones.BBDD

Public Class frmContactos

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    ''' <summary>
    ''' Raised after deletions and after the edit dialog reports a change, so the form that opened
    ''' this one can refresh its own data.
    ''' </summary>
    Public Event ChangeContactos()
    ''' <summary>
    ''' Holds the menu that Load fills with one entry per non-empty contact list.
    ''' </summary>
    Dim mm As MenuItem
    Private Sub frmContactos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.Resources.contacto2
        ' The order of these images fixes the indexes used below and in CargarContactos, where
        ' index 4 is the contact-card icon for every row.
        Me.ImageList1.Images.Add(My.Resources.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.Resources.edit_add)
        Me.ImageList1.Images.Add(My.Resources.Resources.edit_remove)
        Me.ImageList1.Images.Add(My.Resources.Resources.card_user)
        Me.ImageList1.Images.Add(My.Resources.Resources.properties)
        Me.ImageList1.Images.Add(My.Resources.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.Resources.mobile11)
        Me.btnCancelar.ImageIndex = 0
        Me.btnAdd.ImageIndex = 2
        Me.btnRemove.ImageIndex = 3
        Me.btnEdit.ImageIndex = 5
        Me.btnCancelar.ImageIndex = 6
        Me.btnContactosMovil.ImageIndex = 7

        Me.txtBuscarAgenda.ForeColor = Template.Colores.Texto1a
        Me.lblNumContactos.ForeColor = Template.Colores.Texto1a
        Me.UsrListView1.ForeColor = Template.Colores.Texto1a

        Control.CheckForIllegalCrossThreadCalls = False
        ' Contacts load on the UI thread once Load, which builds the list menu, has returned.
        Me.BeginInvoke(New MethodInvoker(AddressOf CargarContactos))


        ' Any failure while building the list menu is swallowed, so the form still opens with only
        ' the plain contact list.
        Try
            Dim listas As New Listas
            If listas.Count > 0 Then
                mm = Me.MenuItem4
                mm.Enabled = mm.MenuItems.Count > 0

                For Each l As Lista In listas
                    Dim numC As Long = l.Contactos.Count
                    ' Lists with no contacts get no menu entry. A non-empty one reads, for
                    ' example, "3 - Clientes (12 contactos)", and menuSelectLista reads the id
                    ' back from the text before " - ".
                    If numC > 0 Then
                        Dim mi As MenuItem = mm.MenuItems.Add(l.DR("idListaContactos") & " - " & l.DR("nombre") & " (" & numC & " contactos)", AddressOf menuSelectLista)
                        mi = Nothing
                    End If
                Next

            End If
        Catch ex As Exception

        End Try

        'Activar botÓn de contactos móvil
        Me.btnContactosMovil.Enabled = RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.IsConnectToMovil
        ' The mobile object outlives this form, so the handler added here must be removed in
        ' FormClosed.
        AddHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.EstadoAbierto, AddressOf ContactdoSerialPort
    End Sub

    Private Sub frmContactos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        RemoveHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.EstadoAbierto, AddressOf ContactdoSerialPort
    End Sub

    ''' <summary>
    ''' Only disables the button when the port reports it closed. Reconnecting does not re-enable it
    ''' while this form is open.
    ''' </summary>
    Private Sub ContactdoSerialPort(ByVal conectado As Boolean)
        If conectado = False Then
            Me.btnContactosMovil.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the search box and parses the list id from the start of the menu caption. Clearing
    ''' the text also restarts the search timer, so a second reload follows once the timer ticks.
    ''' </summary>
    Private Sub menuSelectLista(ByVal sender As Object, ByVal e As System.EventArgs)
        txtBuscarAgenda.Text = ""
        _idListaSeleccionada = CLng(sender.text.split(" - ")(0))

        CargarContactos()

    End Sub

    ''' <summary>
    ''' Zero means no list is selected. A positive value makes CargarContactos pre-select the
    ''' members of that list.
    ''' </summary>
    Private _idListaSeleccionada As Long
    ''' <summary>
    ''' Rebuilds the whole list from the database inside BeginUpdate/EndUpdate, applying the search
    ''' text and the selected list.
    ''' </summary>
    Private Sub CargarContactos()
        Me.Cursor = Cursors.WaitCursor
        UsrListView1.BeginUpdate()
        UsrListView1.Items.Clear()
        Dim ds As dataset2
        Dim lt As ListViewItem
        Dim sql As String = "SELECT Contactos.* ,0 as seleccionar FROM Contactos "
        Dim strWhere As String = ""
        ' Matches the text anywhere in the name or the mobile number. Single quotes are doubled,
        ' so "O'Neil" becomes 'O''Neil' in the statement.
        If Not txtBuscarAgenda.Text = "" Then strWhere = " WHERE nombre like '%" & txtBuscarAgenda.Text.Replace("'", "''") & "%' OR movil like '%" & txtBuscarAgenda.Text.Replace("'", "''") & "%'"
        ' The subquery counts rows linking the contact to the chosen list. For example, if contact
        ' 7 belongs to list 3, seleccionar is 1 and the row below starts selected. Without a list
        ' the column is the constant 0.
        If _idListaSeleccionada > 0 Then sql = "SELECT Contactos.* ,( select count(idcontacto) from Rel_ListaContactos_Contactos where IdListaContactos=" & _idListaSeleccionada & " and idcontacto=contactos.idcontacto) as seleccionar FROM Contactos"

        ds = Conexiones.BBDD.consulta(sql & strWhere & " Order By nombre")
        ' A null result still ends the update and restores the cursor, leaving the list empty.
        If ds Is Nothing Then
            UsrListView1.EndUpdate()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim dr As DataRow
        For Each dr In ds.Tables(0).Rows
            ' Appends the surname with a space only when it is not DBNull, so "Ana" plus "Pérez"
            ' shows "Ana Pérez" and "Ana" alone stays "Ana".
            lt = UsrListView1.Items.Add(dr("Nombre") & IIf(dr("Apellidos") Is System.DBNull.Value, "", " " & dr("Apellidos")), 4)
            lt.SubItems.Add(dr("movil"))
            'seleccionar
            lt.Tag = dr("idcontacto")
            lt.Selected = dr("seleccionar") > 0
        Next
        UsrListView1.EndUpdate()

        lblNumContactos.Text = UsrListView1.Items.Count & " contactos"
        ' The mobile column keeps a fixed 120 px and the name column takes the rest minus 140. At
        ' width 500 the columns get 360 and 120.
        If UsrListView1.Width > 140 Then
            UsrListView1.Columns(0).Width = UsrListView1.Width - 140
            UsrListView1.Columns(1).Width = 120
        Else
            UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Removing works for any selection size, but editing needs exactly one selected item, because
    ''' EditContact opens SelectedItems(0).
    ''' </summary>
    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        btnRemove.Enabled = UsrListView1.SelectedItems.Count > 0
        MenuDeleteContact.Enabled = btnRemove.Enabled
        MenuEditarContact.Enabled = UsrListView1.SelectedItems.Count = 1
        btnEdit.Enabled = MenuEditarContact.Enabled
        If Not RS232.AT_MOBILE_PERSISTENT.AT_MOBILE Is Nothing Then MenuSendToMovil.Enabled = btnRemove.Enabled And RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.IsConnectToMovil
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        DeleteContacts()
    End Sub


    Private Sub Panel3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint
        ' Draws the search icon stretched over the panel, 2 px short of its width and height.
        e.Graphics.DrawIcon(My.Resources.Resources.buscar, New Rectangle(0, 0, Me.Panel3.Width - 2, Me.Panel3.Height - 2))
    End Sub

    ''' <summary>
    ''' Turning the timer off and on restarts its countdown on every keystroke, so the search runs
    ''' only after typing pauses.
    ''' </summary>
    Private Sub txtBuscarAgenda_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBuscarAgenda.TextChanged
        timeBusqueda.Enabled = False
        timeBusqueda.Enabled = True
    End Sub

    Private Sub timeBusqueda_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timeBusqueda.Tick
        ' Stopped first, so each pause in typing triggers only one reload.
        timeBusqueda.Enabled = False
        CargarContactos()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddContact()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub MenuDeleteContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDeleteContact.Click
        DeleteContacts()
    End Sub
    ''' <summary>
    ''' Deletes each selected contact and logs it, then reloads once, raises ChangeContactos and
    ''' records a contact-change event. Nothing happens if nothing is selected or the user answers
    ''' No.
    ''' </summary>
    Private Sub DeleteContacts()
        If UsrListView1.SelectedItems.Count = 0 Then Exit Sub
        If MsgBox("¿Está seguro que desea eliminar los contactos seleccionados?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, ApplicationName) = MsgBoxResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            Dim lt As ListViewItem
            For Each lt In UsrListView1.SelectedItems
                Conexiones.BBDD.consulta("delete * from Contactos where idContacto=" & lt.Tag)
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Contacto Eliminado: " & lt.Text & " -> " & lt.SubItems(1).Text, Nothing)
            Next
            CargarContactos()
            RaiseEvent ChangeContactos()
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioContactos, "")
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' The edit dialog's ChangeContacto event is routed to Change_Contactos, which reloads the list
    ''' and re-raises ChangeContactos to this form's owner.
    ''' </summary>
    Private Sub AddContact()
        Dim fct As New frmContactoEdit
        AddHandler fct.ChangeContacto, AddressOf Change_Contactos
        fct.ShowDialog()
    End Sub

    Private Sub Change_Contactos()
        CargarContactos()
        RaiseEvent ChangeContactos()
    End Sub
    ''' <summary>
    ''' Opens the dialog for the first selected item. Every caller reaches it only when exactly one
    ''' item is selected.
    ''' </summary>
    Private Sub EditContact()
        Dim fct As New frmContactoEdit
        AddHandler fct.ChangeContacto, AddressOf Change_Contactos
        fct.IdContacto = CLng(UsrListView1.SelectedItems(0).Tag)
        fct.ShowDialog()
    End Sub

    Private Sub MenuNewContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuNewContact.Click
        AddContact()
    End Sub

    Private Sub MenuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        For Each lt As ListViewItem In UsrListView1.Items
            lt.Selected = True
        Next
    End Sub

    Private Sub MenuSelectNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSelectNone.Click
        For Each lt As ListViewItem In UsrListView1.Items
            lt.Selected = False
        Next
    End Sub

    Private Sub MenuEditarContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEditarContact.Click
        EditContact()
    End Sub

    ''' <summary>
    ''' Guarded by the menu state, so double-activation edits only when exactly one item is
    ''' selected.
    ''' </summary>
    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        If MenuEditarContact.Enabled Then EditContact()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        EditContact()
    End Sub

    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
        MenuSendToMovil.Enabled = RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.IsConnectToMovil
    End Sub

    Private Sub btnContactosMovil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContactosMovil.Click
        Dim f As New frmSelectContactMobile
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Selects the phone's SM storage before each write, then writes the displayed name and the
    ''' mobile column.
    ''' </summary>
    Private Sub MenuSendToMovilSM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSendToMovilSM.Click
        For Each lt As ListViewItem In UsrListView1.SelectedItems
            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.selectStoreAgenda("SM")
            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.ComandoAgendaEscribir(lt.Text, lt.SubItems(1).Text)
        Next
    End Sub

    Private Sub MenuSendToMovilME_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSendToMovilME.Click
        For Each lt As ListViewItem In UsrListView1.SelectedItems
            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.selectStoreAgenda("ME")
            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.ComandoAgendaEscribir(lt.Text, lt.SubItems(1).Text)
        Next
    End Sub

    ''' <summary>
    ''' Writes each contact twice, once to SM storage and once to ME storage, switching storage
    ''' before every write.
    ''' </summary>
    Private Sub MenuSendToMovilSMME_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSendToMovilSMME.Click
        For Each lt As ListViewItem In UsrListView1.SelectedItems
            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.selectStoreAgenda("SM")
            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.ComandoAgendaEscribir(lt.Text, lt.SubItems(1).Text)
            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.selectStoreAgenda("ME")
            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.ComandoAgendaEscribir(lt.Text, lt.SubItems(1).Text)
        Next
    End Sub
End Class
