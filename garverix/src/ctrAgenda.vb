' Contact-picker control with four collapsible panes: the local database agenda with its contact
' groups, the phone's phonebook read through AT_MOBILE, Outlook contacts, and the Google contacts
' of the first configured account. Outlook and Google data are fetched on background threads and
' passed to the UI thread one entry at a time through ParentForm.Invoke as tab-separated strings,
' while phone entries arrive through the AT_MOBILE.FindAgenda event during readAgendaMovil.
' Picking contacts, through a list's Activo event or Enter on a multi-selection, publishes them
' with Eventos.evento.newLog as AddContactoEnEnvio. Search boxes restart timers, so a list is
' refiltered only after typing pauses. Parallel lists map combo positions to group ids: local
' combo index n uses _GrupoLocales(n - 3), and Google combo index n uses _GrupoGmail(n - 1).
Imports garverix.RS232
Public Class ctrAgenda
    ''' <summary>
    ''' Rows from the last loadContactos query, with columns idcontacto, nombre and movil. Each row
    ''' is stored as the Tag of its UsrListView1 item, and other methods read "movil" and
    ''' "idcontacto" from it.
    ''' </summary>
    Private _Contactos As DataSet
    Private _Listas As DataSet
    ''' <summary>
    ''' Set by conectado_a_movil when the phone link comes up or drops.
    ''' </summary>
    Private _IsNewMobileConecction As Boolean = False
    ''' <summary>
    ''' Outlook contacts are loaded the first time their pane is opened, and this flag stops
    ''' ToolStrip1_ItemClicked from loading them again.
    ''' </summary>
    Private _IsOutLookLoad As Boolean = False
    ''' <summary>
    ''' Plays the same role as _IsOutLookLoad for the Google groups pane.
    ''' </summary>
    Private _IsOutGoogle As Boolean = False
    ''' <summary>
    ''' Store code that readAgendaMovil is reading at the moment. newContacto checks it to choose
    ''' between the SIM icon (4) and the phone-memory icon (5).
    ''' </summary>
    Private _Store As String
    ''' <summary>
    ''' Copy of every phone entry, with columns Store, Nombre and Movil, rebuilt after each store
    ''' read. Timer4_Tick filters this table instead of reading the phone again.
    ''' </summary>
    Private _cacheAgendaMovil As New DataTable
    Private thGoogle As System.Threading.Thread
    Private thGOutLook As System.Threading.Thread
    ''' <summary>
    ''' True when the CambioCuentaGoogle event text was "1". It stops loadContactosGoogle from
    ''' opening the account dialog when no account exists.
    ''' </summary>
    Private _CuentaGoogleEliminada As Boolean = False
    ''' <summary>
    ''' Local group ids in the same order as cmbGruposLocal items from index 3 on. Combo index 3
    ''' matches element 0.
    ''' </summary>
    Private _GrupoLocales As New ArrayList
    ''' <summary>
    ''' Text of the last chosen local group. refreshListas uses it to select the same entry again
    ''' after the combo is rebuilt.
    ''' </summary>
    Private _GrupoLocalesSeleccionado As String
    Private _GrupoGmail As New ArrayList
    Private _GrupoGmailSeleccionado As Integer = 0
    Private Delegate Sub OutLookDelegate(ByVal c1 As String)
    ''' <summary>
    ''' Outlook entries keyed by the fourth tab field that enterOutLook receives. When two entries
    ''' share a key, only the first is kept.
    ''' </summary>
    Private _EntradasOutLook As New Hashtable
    ''' <summary>
    ''' True only while readAgendaMovil runs. newContacto ignores FindAgenda events at any other
    ''' time.
    ''' </summary>
    Private _CodeMovil As Boolean = False

    ''' <summary>
    ''' Loads the contacts on first access. When cmbGruposLocal is on index 2, loadContactos only
    ''' lists the groups, so this can still return Nothing.
    ''' </summary>
    Public ReadOnly Property MisContactos() As DataSet
        Get
            If _Contactos Is Nothing Then
                Call loadContactos()
            End If
            Return _Contactos
        End Get
    End Property
    Private Sub ctrAgenda_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnHelp.Tag = ToolStrip2
        Me.cmbStoreMovil.Items.Add("Memoria SIM")
        Me.cmbStoreMovil.Items.Add("Memoria Móvil")
        Me.cmbStoreMovil.Items.Add("Ambas Memoria")
        ' ImageList1 index order matters across the control: 0 is a contact, 1 is a group, 3 is
        ' Outlook, 4 is SIM, 5 is phone memory, 6 is add-contact and 7 is add-list. Several
        ' handlers tell item kinds apart by these numbers.
        ListViewAgendaActiva = Me.UsrListView1
        ImageList1.Images.Add(My.Resources.card_user)
        ImageList1.Images.Add(My.Resources.card_users)
        ImageList1.Images.Add(My.Resources.icon_info)
        ImageList1.Images.Add(My.Resources.outlook1)
        ImageList1.Images.Add(My.Resources.sim)
        ImageList1.Images.Add(My.Resources.mobile1)
        ImageList1.Images.Add(My.Resources.user_add)
        ImageList1.Images.Add(My.Resources.addlista)
        btnEditAgenda.ImageIndex = 0
        btnAddContacto.ImageIndex = 6
        btnEditGrupo.ImageIndex = 1

        ' DataTable.Columns.Add throws if the column already exists, so each add is wrapped to let
        ' a repeated Load go on.
        Try
            _cacheAgendaMovil.Columns.Add("Store")
        Catch ec As Exception
        End Try
        Try
            _cacheAgendaMovil.Columns.Add("Nombre")
        Catch ec As Exception
        End Try
        Try
            _cacheAgendaMovil.Columns.Add("Movil")
        Catch ec As Exception
        End Try

        ' Subscriptions to the application-wide event bus and to the phone link. Contact and list
        ' changes reload data, a new connection triggers a SIM read, and each phonebook entry
        ' found goes to newContacto.
        AddHandler Eventos.evento.EventReceived, AddressOf NuevoEvento
        AddHandler AT_MOBILE.ConectadoAMovil, AddressOf conectado_a_movil
        AddHandler AT_MOBILE.FindAgenda, AddressOf newContacto
        Me.UsrListView3.Sorting = SortOrder.Ascending
    End Sub
    ''' <summary>
    ''' On connect, selecting index 0 of cmbStoreMovil raises its SelectedIndexChanged handler,
    ''' which reads the SIM store. This happens only when the index actually changes.
    ''' </summary>
    Private Sub conectado_a_movil(ByVal conectado As Boolean, ByVal texto As String)
        If conectado Then
            _IsNewMobileConecction = True
            cmbStoreMovil.SelectedIndex = 0
        Else
            _IsNewMobileConecction = False
        End If
    End Sub
    Private Sub ctrAgenda_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Makes the single column fill each list, leaving a margin for the scrollbar.
        UsrListView1.Columns(0).Width = UsrListView1.Width - 25
        UsrListView3.Columns(0).Width = UsrListView3.Width - 15
        UsrListView4.Columns(0).Width = UsrListView4.Width - 15
        UsrListView5.Columns(0).Width = UsrListView4.Width - 15
    End Sub
    ''' <summary>
    ''' Reacts to events from other parts of the program. Contact changes reload the local list,
    ''' list changes reload the groups, and a Google account change reloads Google contacts.
    ''' </summary>
    Private Sub NuevoEvento(ByVal e As Eventos.clsEvent.eModoEvent, ByVal texto As String)
        Select Case e
            Case Eventos.clsEvent.eModoEvent.CambioContactos
                Call Me.loadContactos()
            Case Eventos.clsEvent.eModoEvent.CambioLista, Eventos.clsEvent.eModoEvent.ListaCGF
                Call loadListas()
            Case Eventos.clsEvent.eModoEvent.CambioCuentaGoogle
                ' Only the exact text "1" marks the account as removed.
                _CuentaGoogleEliminada = (texto = "1")
                loadContactosGoogle()
        End Select
    End Sub
    ''' <summary>
    ''' Stops any Google or Outlook loader thread that is still running. The thread fields hold only
    ''' the most recently started loader of each kind.
    ''' </summary>
    Public Function VamosASalir()
        If thGoogle IsNot Nothing Then
            If thGoogle.IsAlive Then
                thGoogle.Abort()
            End If
        End If
        If Me.thGOutLook IsNot Nothing Then
            If thGOutLook.IsAlive Then
                thGOutLook.Abort()
            End If
        End If
    End Function
    ''' <summary>
    ''' Rebuilds UsrListView1 from _Contactos, which must already be loaded. When a specific group
    ''' is chosen (combo index above 2), a bold header item with that group's name comes first, with
    ''' image 1 and no Tag. Every other item has image 0 and its DataRow as Tag.
    ''' </summary>
    Public Sub refreshContactos()
        Me.Cursor = Cursors.WaitCursor
        UsrListView1.BeginUpdate()
        UsrListView1.Items.Clear()
        Dim c As DataRow
        If cmbGruposLocal.SelectedIndex > 2 Then
            Dim ltemp As ListViewItem = UsrListView1.Items.Add(cmbGruposLocal.Items(cmbGruposLocal.SelectedIndex).ToString)
            ltemp.Font = New Font(UsrListView1.Font, Drawing.FontStyle.Bold)
            ltemp.ImageIndex = 1
            ltemp = Nothing
        End If
        If txtBuscarAgenda.Text.Trim = "" Then
            For Each c In _Contactos.Tables(0).Rows
                Dim ltemp As ListViewItem = UsrListView1.Items.Add(c("nombre"))
                ltemp.Tag = c
                ltemp.ImageIndex = 0
                ltemp = Nothing
            Next
        Else
            ' TextoLike makes any search text a valid filter expression. The '*' wildcards make this
            ' a substring match on name or number.
            Dim buscar As String = TextoLike(txtBuscarAgenda.Text.Trim)
            ' For example, searching "Ana" gives the filter nombre like '*Ana*' or movil like
            ' '*Ana*'.
            For Each c In _Contactos.Tables(0).Select("nombre like '*" & buscar & "*' or movil like '*" & buscar & "*'")
                Dim ltemp As ListViewItem = UsrListView1.Items.Add(c("nombre"))
                ltemp.Tag = c
                ltemp.ImageIndex = 0
                ltemp = Nothing
            Next
        End If
        Try
            UsrListView1.Columns(0).Width = UsrListView1.Width - 20
        Catch ec As Exception
        End Try

        UsrListView1.EndUpdate()
        ' Called with Nothing arguments to reset the detail labels and edit button, because the
        ' earlier selection was cleared with the items.
        UsrListView1_SelectedIndexChanged(Nothing, Nothing)
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>The text as a literal inside a LIKE filter: quotes doubled, * % [ ] bracketed.</summary>
    Private Shared Function TextoLike(ByVal texto As String) As String
        ' Example: "50%" becomes "50[%]" and "O'Neil" becomes "O''Neil", so neither can break the
        ' filter expression.
        Return System.Text.RegularExpressions.Regex.Replace(texto.Replace("'", "''"), "[\[\]*%]", "[$0]")
    End Function
    ''' <summary>
    ''' Reads the "agendamostrar" user setting to choose the name format, then queries either all
    ''' contacts or the members of the chosen group, and finally calls refreshContactos.
    ''' </summary>
    Public Sub loadContactos()
        Dim cg As New clsConfig
        Dim mostrarTodo As String = cg.read(clsConfig.TipoConfig.usuario, "agendamostrar")
        cg = Nothing
        ' Index 2 lists the groups themselves instead of contacts. A negative index means nothing
        ' has been selected yet and, like index 0 ("Nuevo Grupo"), is treated as "all contacts".
        If cmbGruposLocal.SelectedIndex = 2 Then
            refreshListasEnAgenda()
        ElseIf mostrarTodo = "1" Then
            If cmbGruposLocal.SelectedIndex < 2 Then
                ' With the setting "1", names read "surname, name" for the full list and "surname
                ' name" for a group. Otherwise they read "name surname". trim removes the padding
                ' left by an empty part.
                _Contactos = Conexiones.BBDD.consulta("select idcontacto,trim(apellidos & ', ' & nombre) as nombre,movil from contactos order by nombre")
            Else
                ' Combo index n maps to _GrupoLocales(n - 3) because the first three combo items
                ' are fixed. For example, index 5 selects the id of the third list loaded by
                ' loadListas.
                _Contactos = Conexiones.BBDD.consulta("select c.idcontacto,trim(c.apellidos & ' ' & c.nombre) as nombre,movil from contactos as c,Rel_ListaContactos_Contactos as r WHERE r.idContacto=c.IdContacto AND r.IdListaContactos=" & _GrupoLocales(cmbGruposLocal.SelectedIndex - 3) & " order by nombre")
            End If
            refreshContactos()
        Else
            If cmbGruposLocal.SelectedIndex < 2 Then
                _Contactos = Conexiones.BBDD.consulta("select idcontacto,trim(nombre & ' ' & apellidos) as nombre,movil from contactos order by nombre")
            Else
                _Contactos = Conexiones.BBDD.consulta("select c.idcontacto,trim(c.nombre & ' ' & c.apellidos) as nombre,movil from contactos as c,Rel_ListaContactos_Contactos as r WHERE r.idContacto=c.IdContacto AND r.IdListaContactos=" & _GrupoLocales(cmbGruposLocal.SelectedIndex - 3) & " order by nombre")
            End If
            refreshContactos()
        End If

    End Sub
    ''' <summary>
    ''' Fills UsrListView1 with one group item per real list entry in cmbGruposLocal, skipping the
    ''' three fixed entries. Each Tag is the group's display text, not its id.
    ''' </summary>
    Public Sub refreshListasEnAgenda()
        UsrListView1.Items.Clear()
        For l As Integer = 3 To cmbGruposLocal.Items.Count - 1
            Dim ltemp As ListViewItem = UsrListView1.Items.Add(cmbGruposLocal.Items(l).ToString)
            ltemp.Tag = cmbGruposLocal.Items(l).ToString
            ltemp.ImageIndex = 1
            ltemp = Nothing
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds cmbGruposLocal as three fixed entries followed by one "name &lt;n contactos&gt;"
    ''' entry per list row, keeping _GrupoLocales in the same order.
    ''' </summary>
    Public Sub refreshListas()
        cmbGruposLocal.Items.Clear()
        cmbGruposLocal.Items.Add("Nuevo Grupo")
        cmbGruposLocal.Items.Add("Todos los contactos")
        cmbGruposLocal.Items.Add("Mostrar Grupos")
        _GrupoLocales.Clear()
        Dim i As Long = 0
        Dim c As DataRow
        For Each c In _Listas.Tables(0).Rows
            cmbGruposLocal.Items.Add(CStr(c("nombre")) & " <" & CStr(c("numcontactos")) & " contactos>")
            _GrupoLocales.Add(c("IdListaContactos"))
            ' The saved text includes the member count. If the count has changed since it was
            ' saved, nothing matches and the fallback below applies.
            If _GrupoLocalesSeleccionado = CStr(c("nombre")) & " <" & CStr(c("numcontactos")) & " contactos>" Then
                cmbGruposLocal.Text = CStr(c("nombre")) & " <" & CStr(c("numcontactos")) & " contactos>"
            End If
        Next
        If _GrupoLocalesSeleccionado = "Mostrar Grupos" Then cmbGruposLocal.Text = "Mostrar Grupos"
        If cmbGruposLocal.Text = "" Then cmbGruposLocal.Text = "Todos los contactos"

    End Sub
    Public Sub loadListas()
        ' Counts members per list through an inner join with the relation table, so a list with no
        ' members yields no row and gets no combo entry.
        _Listas = Conexiones.BBDD.consulta("select listacontactos.IdListaContactos,listacontactos.nombre,count(Rel_ListaContactos_Contactos.IdListaContactos) as numcontactos from listacontactos,Rel_ListaContactos_Contactos WHERE  Rel_ListaContactos_Contactos.IdListaContactos=listacontactos.IdListaContactos group by listacontactos.IdListaContactos,listacontactos.nombre order by listacontactos.nombre")
        refreshListas()
    End Sub
    ''' <summary>
    ''' Clears the Outlook pane and starts a new loader thread. The timer for the Outlook search box
    ''' calls this too, so each search reloads from Outlook, and enterOutLook applies the filter.
    ''' </summary>
    Public Sub loadContactosOutLook()
        UsrListView3.Items.Clear()
        LabelOutLook.Visible = True
        LabelOutLook.Focus()
        thGOutLook = New Threading.Thread(AddressOf THOutLook)
        thGOutLook.Start()
    End Sub
    ''' <summary>
    ''' Runs off the UI thread, so every list change goes through ParentForm.Invoke. Each entry is
    ''' sent as "c(1) tab c(0) tab remaining tab c(2)". Entries with an empty c(1) are skipped. Any
    ''' exception ends the loader without a message.
    ''' </summary>
    Private Sub THOutLook()
        Try
            Dim Agenda As New clsOutLookContact
            Dim n As clsOutLookContact.OutLook_Contact_tSalida = Agenda.ObtenerContactos
            If n = clsOutLookContact.OutLook_Contact_tSalida.Ok Then
                Dim Contactos As Collection = Agenda.Contacts
                Dim c As String()
                Dim i As Long = 0
                For Each c In Contactos
                    If c(1) <> "" Then
                        Dim Entrada As New OutLookDelegate(AddressOf enterOutLook)
                        i = i + 1
                        ' The remaining count is Contactos.Count minus the entries sent so far.
                        ' With three contacts that are all sent, it goes 2, 1, 0.
                        Me.ParentForm.Invoke(Entrada, c(1) & vbTab & c(0) & vbTab & (Contactos.Count - i) & vbTab & c(2))
                    End If
                Next
            End If
            ' Hides the loading label once the loop ends, or right away when ObtenerContactos did
            ' not return Ok.
            Dim EntradaFin As New OutLookDelegate(AddressOf enterOutLookFinish)
            Me.ParentForm.Invoke(EntradaFin, "")
        Catch ec As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. After the split, c(0) becomes the item Tag, c(1) is the shown text
    ''' and the search target, c(2) is the remaining count, and c(3) is the key for
    ''' _EntradasOutLook.
    ''' </summary>
    Private Sub enterOutLook(ByVal c1 As String)
        Dim c As String() = Split(c1, vbTab)
        If _EntradasOutLook IsNot Nothing Then
            If Not _EntradasOutLook.ContainsKey(c(3)) Then
                _EntradasOutLook.Add(c(3), c(0) & vbTab & c(1))
            End If
        End If

        If txtBuscarAgendaOutLook.Text.Trim <> "" Then
            ' Case-insensitive substring test. InStr returns 0 when the search text is not found,
            ' so that entry is not shown.
            If InStr(c(1).ToLower, txtBuscarAgendaOutLook.Text.ToLower) < 1 Then
                Exit Sub
            End If
        End If
        Dim nuevo As ListViewItem = UsrListView3.Items.Add(c(1))
        nuevo.Tag = c(0)
        nuevo.ImageIndex = 3
        ' A remaining count of 0 marks the last entry, and the column is then fitted to the list
        ' width once.
        If CDbl(c(2)) = 0 Then
            UsrListView3.Columns(0).Width = UsrListView3.Width - 15
        End If
    End Sub
    Private Sub enterOutLookFinish(ByVal c1 As String)
        LabelOutLook.Visible = False
        txtBuscarAgendaOutLook.Focus()
    End Sub
    ''' <summary>
    ''' Reads only the SIM store ("SM") into the phone pane.
    ''' </summary>
    Public Sub loadContactosMovil()
        UsrListView4.Items.Clear()
        Call readAgendaMovil("SM")
    End Sub
    ''' <summary>
    ''' Selects the store, then asks the phone for its entries. Each one found raises FindAgenda,
    ''' which newContacto handles only while _CodeMovil is True. The search box is disabled while
    ''' the read runs.
    ''' </summary>
    Public Sub readAgendaMovil(ByVal store As String)
        TextBox1.Enabled = False
        TextBox1.Text = ""
        _CodeMovil = True
        _Store = store
        AT_MOBILE.selectStoreAgenda(store)
        ' A block size of 0 means one request for the whole phonebook.
        If AT_MOBILE.BloqueAgenda = 0 Then
            AT_MOBILE.ComandoAgendaLeerSincronizado()
        Else
            ' Otherwise it reads in fixed ranges. For example, a size of 250 with blocks of 100
            ' requests 1-100, 101-200 and 201-300, so the last range can go past the size.
            For i As Long = 1 To AT_MOBILE.AT_CPBR_CFG_TAMAGENDA Step AT_MOBILE.BloqueAgenda
                AT_MOBILE.ComandoAgendaLeerSincronizado(i, i + AT_MOBILE.BloqueAgenda - 1)
            Next
        End If
        _CodeMovil = False
        TextBox1.Enabled = True
    End Sub
    ''' <summary>
    ''' Adds one phone entry to UsrListView4. Entries with an empty id or number are dropped, and an
    ''' entry with no name shows its number instead. The Tag is always the number.
    ''' </summary>
    Private Sub newContacto(ByVal id As String, ByVal nombre As String, ByVal movil As String, ByVal tamanyoAgenda As Integer)
        If Not _CodeMovil Then Exit Sub
        Dim imagen As Integer = 5
        If _Store = "SM" Then
            imagen = 4
        End If
        ' Only the part before the first "/" is kept, so "Ana/M" shows as "Ana".
        If nombre.Contains("/") Then
            nombre = nombre.Split("/")(0)
        End If
        If id <> "" And movil <> "" Then
            If nombre.Trim = "" Then
                Dim ltemp As ListViewItem = UsrListView4.Items.Add(movil, imagen)
                ltemp.Tag = movil
                ltemp = Nothing
            Else
                Dim ltemp As ListViewItem = UsrListView4.Items.Add(nombre, imagen)
                ltemp.Tag = movil
                ltemp = Nothing
            End If

        End If
        ' Lets the UI repaint and handle input between entries while a long read runs.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Resets the Google group combo to its fixed first entry, then loads the groups on a
    ''' background thread if an account is configured.
    ''' </summary>
    Public Sub loadGruposGoogle()
        cmbGruposGmail.Items.Clear()
        _GrupoGmail.Clear()
        cmbGruposGmail.Items.Add("Todos los contactos")
        ' Selecting this entry raises cmbGruposGmail_SelectedIndexChanged, which loads the
        ' contacts of all groups.
        cmbGruposGmail.Text = "Todos los contactos"
        Dim CGs As New CuentasGoogle
        If CGs.Count > 0 Then
            LabelGoogle.Visible = True
            thGoogle = New Threading.Thread(AddressOf loadGruposGoogleTH)
            thGoogle.Start()
        End If
    End Sub
    ''' <summary>
    ''' Uses only the first configured account. For each group, it sends "label&lt;count
    ''' contactos&gt;" and the group id, joined by a tab, to EnterGroupGoogle. The label is the
    ''' title for user groups and the SystemGroup value for system groups. Getting the count runs
    ''' one contact query per group.
    ''' </summary>
    Public Sub loadGruposGoogleTH()
        Dim CGs As New CuentasGoogle
        If CGs.Count > 0 Then
            Try
                Dim CG As CuentaGoogle = CGs(0)
                Dim rg As clsGoogleContacts.resultGrupos = CG.AgendaGrupos
                If rg.logado Then
                    For Each a As Google.Contacts.Group In rg.Grupos.Entries

                        Dim Entrada As New OutLookDelegate(AddressOf EnterGroupGoogle)
                        If a.SystemGroup Is Nothing Then
                            Me.ParentForm.Invoke(Entrada, (a.Title.ToString() & "<" & CG.AgendaContactos(a.Id).Contactos.TotalResults & " contactos>" & vbTab & a.Id))
                        Else
                            Me.ParentForm.Invoke(Entrada, (a.SystemGroup.ToString() & "<" & CG.AgendaContactos(a.Id).Contactos.TotalResults & " contactos>" & vbTab & a.Id))
                        End If
                    Next
                End If
            Catch ec As Exception
                MsgBox(ec.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Adds the label to the combo and the id to _GrupoGmail in the same position, keeping combo
    ''' index n equal to _GrupoGmail(n - 1).
    ''' </summary>
    Public Sub EnterGroupGoogle(ByVal c1 As String)
        Dim str() As String = c1.Split(vbTab)
        cmbGruposGmail.Items.Add(str(0))
        _GrupoGmail.Add(str(1))
    End Sub
    ''' <summary>
    ''' Clears the Google pane and starts a loader thread for the group chosen in cmbGruposGmail.
    ''' With no account configured, it opens the account dialog unless the account was just removed.
    ''' </summary>
    Public Sub loadContactosGoogle()
        UsrListView5.Items.Clear()
        UsrListView5.Sorting = SortOrder.Descending
        UsrListView5.SortingColumn(0)
        Dim CGs As New CuentasGoogle
        If CGs.Count > 0 Then
            LabelGoogle.Visible = True
            thGoogle = New Threading.Thread(AddressOf loadContactosGoogleTH)
            thGoogle.Start()
        Else
            If Not _CuentaGoogleEliminada Then
                Dim FCG As New frmCuentaGoogle
                FCG.ShowDialog()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends one list entry per usable phone number of each contact through EnterGoogle, then calls
    ''' EnterGoogleFin. The finish step runs only when the account is logged in.
    ''' </summary>
    Public Sub loadContactosGoogleTH()
        Dim CGs As New CuentasGoogle
        If CGs.Count > 0 Then
            Try
                Dim CG As CuentaGoogle = CGs(0)
                Dim rg As clsGoogleContacts.resultContacts
                ' Selection 0 means all contacts. Any other index n uses the group id at
                ' _GrupoGmail(n - 1).
                If _GrupoGmailSeleccionado = 0 Then
                    rg = CG.AgendaContactos
                Else
                    rg = CG.AgendaContactos(_GrupoGmail(_GrupoGmailSeleccionado - 1))
                End If

                If rg.logado Then
                    For Each a As Google.Contacts.Contact In rg.Contactos.Entries
                        For Each m As Google.GData.Extensions.PhoneNumber In a.Phonenumbers
                            Dim str As String = m.Value
                            Dim esFax As Boolean = False
                            ' A number whose Rel ends in "fax" is skipped. If Rel cannot be read,
                            ' the exception is caught and the number is treated as not a fax.
                            Try
                                If m.Rel.ToLower.EndsWith("fax") Then
                                    esFax = True
                                End If
                            Catch ex As Exception

                            End Try
                            If Not esFax Then
                                ' Normalised number. For example, "+34600111222" becomes
                                ' "0034600111222", which is kept. "123#" becomes "123", which is
                                ' dropped because it needs more than 5 characters and must be
                                ' numeric.
                                str = str.Replace("+", "00").Replace("#", "")
                                If str.Length > 5 And IsNumeric(str) Then
                                    ' Label choice for a contact without a title: the first
                                    ' organisation name, then the first e-mail address, then the
                                    ' number alone. Continue For stops a number from being added a
                                    ' second time by a later fallback.
                                    If a.Title.Trim = "" Then
                                        Dim Entrada As New OutLookDelegate(AddressOf EnterGoogle)
                                        If a.Organizations.Count > 0 Then
                                            Try
                                                Me.ParentForm.Invoke(Entrada, (a.Organizations(0).Name & " " & m.Value & vbTab & str))
                                                Continue For
                                            Catch ec As Exception
                                                Me.ParentForm.Invoke(Entrada, m.Value & vbTab & str)
                                                Continue For
                                            End Try

                                        End If
                                        If a.Emails.Count > 0 Then
                                            Try
                                                Me.ParentForm.Invoke(Entrada, (a.Emails(0).Address & " " & m.Value & vbTab & str))
                                                Continue For
                                            Catch ec As Exception
                                                Me.ParentForm.Invoke(Entrada, m.Value & vbTab & str)
                                                Continue For
                                            End Try
                                        End If
                                        Me.ParentForm.Invoke(Entrada, m.Value & vbTab & str)
                                    Else
                                        Dim Entrada As New OutLookDelegate(AddressOf EnterGoogle)
                                        Try
                                            ' The label shows the original number, and the text
                                            ' after the tab is the normalised number, which
                                            ' becomes the item Tag.
                                            Me.ParentForm.Invoke(Entrada, (a.Title.Trim & " " & m.Value & vbTab & str))
                                        Catch ec As Exception
                                            Me.ParentForm.Invoke(Entrada, m.Value & vbTab & str)
                                        End Try
                                    End If
                                End If
                            End If
                        Next
                    Next
                    Dim EntradaFin As New OutLookDelegate(AddressOf EnterGoogleFin)
                    Me.ParentForm.Invoke(EntradaFin, "")
                End If
            Catch ec As Exception
                MsgBox(ec.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. It applies the Google search box as a case-insensitive substring
    ''' filter on the label, and stores the normalised number as Tag.
    ''' </summary>
    Public Sub EnterGoogle(ByVal c1 As String)
        Dim c As String() = Split(c1, vbTab)
        If txtBuscarAgendaGoogle.Text.Trim <> "" Then
            If InStr(c(0).ToLower, txtBuscarAgendaGoogle.Text.ToLower) < 1 Then Exit Sub
        End If
        Dim nuevo As ListViewItem = UsrListView5.Items.Add(c(0))
        nuevo.Tag = c(1)
        nuevo.ImageIndex = 0
    End Sub
    Public Sub EnterGoogleFin(ByVal c1 As String)
        UsrListView5.Columns(0).Width = UsrListView5.Width - 15
        LabelGoogle.Visible = False
    End Sub

    ''' <summary>
    ''' Accordion behaviour. The clicked toolstrip's TableLayoutPanel row picks the pane: 0 is
    ''' local, 2 is Google, 4 is phone and 6 is Outlook. Header rows are even and each content row
    ''' sits right below its header.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked, ToolStrip2.ItemClicked, ToolStrip4.ItemClicked, ToolStrip5.ItemClicked
        ToolStripButton1.Image = My.Resources.folder
        ToolStripButton2.Image = My.Resources.folder
        ToolStripButton3.Image = My.Resources.folder
        ToolStripButton4.Image = My.Resources.folder

        Dim Fila As Integer = TableLayoutPanel1.GetRow(sender)
        Select Case Fila
            Case 0
                ListViewAgendaActiva = UsrListView1
                ToolStripButton1.Image = My.Resources.folder_images
                ' The shared help button moves into the active header. Its Tag records that
                ' toolstrip so btnHelp_MouseEnter can place the tooltip on it.
                ToolStrip2.Items.Add(btnHelp)
                btnHelp.Tag = ToolStrip2
            Case 4
                ListViewAgendaActiva = UsrListView4
                ToolStripButton2.Image = My.Resources.folder_images
                ToolStrip4.Items.Add(btnHelp)
                btnHelp.Tag = ToolStrip4
            Case 6
                If Not _IsOutLookLoad Then
                    Call loadContactosOutLook()
                    _IsOutLookLoad = True
                End If
                ListViewAgendaActiva = UsrListView3
                ToolStripButton4.Image = My.Resources.folder_images
                ToolStrip1.Items.Add(btnHelp)
                btnHelp.Tag = ToolStrip1
            Case 2
                If Not _IsOutGoogle Then
                    Call loadGruposGoogle()
                    _IsOutGoogle = True
                End If
                ListViewAgendaActiva = UsrListView5
                ToolStripButton3.Image = My.Resources.folder_images
                ToolStrip5.Items.Add(btnHelp)
                btnHelp.Tag = ToolStrip5 'grupos google
        End Select

        ' Every header stays 24 pixels high. Only the content row under the chosen header takes
        ' all the spare height, and the others shrink to 0. Row i + 1 must exist for each even i,
        ' so RowCount must be even.
        For i As Integer = 0 To TableLayoutPanel1.RowCount - 1 Step 2
            If Fila = i Then
                TableLayoutPanel1.RowStyles(i).SizeType = SizeType.Absolute
                TableLayoutPanel1.RowStyles(i).Height = 24
                TableLayoutPanel1.RowStyles(i + 1).SizeType = SizeType.Percent
                TableLayoutPanel1.RowStyles(i + 1).Height = 100
            Else
                TableLayoutPanel1.RowStyles(i).SizeType = SizeType.Absolute
                TableLayoutPanel1.RowStyles(i).Height = 24
                TableLayoutPanel1.RowStyles(i + 1).SizeType = SizeType.Absolute
                TableLayoutPanel1.RowStyles(i + 1).Height = 0
            End If
        Next
    End Sub
    Private Sub txtBuscarAgenda_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBuscarAgenda.TextChanged
        ' Turning the timer off and on restarts its interval, so the refresh runs once after
        ' typing stops.
        Timer1.Enabled = False
        Timer1.Enabled = True
    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Call Me.refreshContactos()
    End Sub
    Private Sub btnEditAgenda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditAgenda.Click
        ' The Tag is the contact's DataRow. After the edit dialog raises ChangeContacto, the list
        ' is reloaded. With anything other than one item selected, the button is disabled instead.
        If UsrListView1.SelectedItems.Count = 1 Then
            Dim f As New frmContactoEdit
            f.IdContacto = UsrListView1.SelectedItems(0).Tag("idcontacto")
            AddHandler f.ChangeContacto, AddressOf loadContactos
            f.ShowDialog(Me)
        Else
            btnEditAgenda.Enabled = False
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call Me.loadContactosOutLook()
    End Sub
    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        ' Image 0 means a contact item whose Tag is a DataRow, so its number is added as "name
        ' <number>". Group items send only their text.
        If lt.ImageIndex = 0 Then
            Call Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.AddContactoEnEnvio, lt.Text & " <" & lt.Tag("movil") & ">")
        Else
            Call Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.AddContactoEnEnvio, lt.Text)
        End If
    End Sub
    Private Sub UsrListView5_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView5.Activo
        Call Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.AddContactoEnEnvio, lt.Tag)
    End Sub
    Private Sub UsrListView1_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles UsrListView1.ItemDrag, UsrListView3.ItemDrag, UsrListView4.ItemDrag, UsrListView5.ItemDrag
        ' Drags the whole selection of whichever of the four lists started the drag.
        Dim Items As ListView.SelectedListViewItemCollection = DirectCast(sender, usrListView).SelectedItems
        DirectCast(sender, usrListView).DoDragDrop(Items, DragDropEffects.Move)
    End Sub
    Private Sub UsrListView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UsrListView1.KeyUp
        If e.KeyCode = Keys.Enter Then
            Dim Texto As String = ""
            ' Only a multi-selection is sent here. Entries are joined as "; name <number>", and
            ' Mid from position 3 removes the leading "; ". For example, "; Ana <600>; Luis <700>"
            ' becomes "Ana <600>; Luis <700>".
            If sender.SelectedItems.count > 1 Then
                For Each lt As ListViewItem In sender.SelectedItems
                    If lt.ImageIndex = 0 Then
                        Texto &= "; " & lt.Text & " <" & lt.Tag("movil") & ">"
                    Else
                        Texto &= "; " & lt.Text
                    End If
                Next
                If Texto.Length > 2 Then
                    Call Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.AddContactoEnEnvio, Mid(Texto, 3))
                End If
            End If
        End If
    End Sub
    Private Sub UsrListView2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Dim Texto As String = ""
            If sender.SelectedItems.count > 1 Then
                For Each lt As ListViewItem In sender.SelectedItems
                    ' Each list's member count comes from a new Lista built from the id in the
                    ' item's Tag.
                    Dim l As New Lista(CLng(lt.Tag("idlistacontactos")))
                    Texto &= "; " & lt.Text & " <" & l.Contactos.Count & " contactos>"
                Next
                If Texto.Length > 2 Then
                    Call Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.AddContactoEnEnvio, Mid(Texto, 3))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Updates the detail labels and the edit buttons. One contact shows its name and number, one
    ''' group item shows its name, no selection clears the labels, and more than one shows the
    ''' count.
    ''' </summary>
    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        If UsrListView1.SelectedItems.Count = 1 Then
            If UsrListView1.SelectedItems(0).ImageIndex = 0 Then
                lblContactos1.Text = UsrListView1.SelectedItems(0).Text
                lblContactos2.Text = UsrListView1.SelectedItems(0).Tag("movil")
                btnEditAgenda.Enabled = True
            Else
                btnEditGrupo.Enabled = True
                lblContactos1.Text = UsrListView1.SelectedItems(0).Text
                lblContactos2.Text = ""
                btnEditAgenda.Enabled = False
            End If
        ElseIf UsrListView1.SelectedItems.Count = 0 Then
            lblContactos1.Text = ""
            lblContactos2.Text = ""
            btnEditAgenda.Enabled = False
        Else
            lblContactos1.Text = "Seleccionados:"
            lblContactos2.Text = UsrListView1.SelectedItems.Count & " contactos"
            btnEditAgenda.Enabled = False
        End If
    End Sub
    Private Sub UsrListView2_Activo(ByVal lt As System.Windows.Forms.ListViewItem)
        Dim l As New Lista(CLng(lt.Tag("idlistacontactos")))
        Call Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.AddContactoEnEnvio, lt.Text & " <" & l.Contactos.Count & " contactos>")

    End Sub
    Private Sub UsrListView3_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView3.Activo
        Call Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.AddContactoEnEnvio, lt.Tag)
    End Sub
    Private Sub UsrListView3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UsrListView3.KeyUp
        If e.KeyCode = Keys.Enter Then
            Dim Texto As String = ""
            ' Outlook items are sent by their Tag alone, joined with "; " as in
            ' UsrListView1_KeyUp.
            If sender.SelectedItems.count > 1 Then
                For Each lt As ListViewItem In sender.SelectedItems
                    Texto &= "; " & lt.Tag
                Next
                If Texto.Length > 2 Then
                    Call Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.AddContactoEnEnvio, Mid(Texto, 3))
                End If
            End If
        End If
    End Sub
    Private Sub UsrListView3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrListView3.SelectedIndexChanged
        If UsrListView3.SelectedItems.Count = 1 Then
            lblOutLook1.Text = UsrListView3.SelectedItems(0).Text
            lblOutLook2.Text = UsrListView3.SelectedItems(0).Tag
        ElseIf UsrListView3.SelectedItems.Count = 0 Then
            lblOutLook1.Text = ""
            lblOutLook2.Text = ""
        Else
            lblOutLook1.Text = "Seleccionados:"
            lblOutLook2.Text = UsrListView3.SelectedItems.Count & " contactos"
        End If
    End Sub
    Private Sub txtBuscarAgendaListas_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Timer2.Enabled = False
        Timer2.Enabled = True
    End Sub
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        Call Me.refreshListas()
    End Sub
    Private Sub txtBuscarAgendaOutLook_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBuscarAgendaOutLook.TextChanged
        Timer3.Enabled = False
        Timer3.Enabled = True
    End Sub
    Private Sub Timer3_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Timer3.Enabled = False
        Call Me.loadContactosOutLook()
    End Sub
    ''' <summary>
    ''' Reads the chosen store or stores while the phone is connected. Index 2 reads SIM and then
    ''' phone memory into the same list. The combo is disabled during the read so a second read
    ''' cannot start.
    ''' </summary>
    Private Sub cmbStoreMovil_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStoreMovil.SelectedIndexChanged
        If AT_MOBILE.IsConnectToMovil Then
            _cacheAgendaMovil.Rows.Clear()
            cmbStoreMovil.Enabled = False
            UsrListView4.Items.Clear()
            Select Case cmbStoreMovil.SelectedIndex
                Case 0
                    Call readAgendaMovil("SM")
                Case 1
                    Call readAgendaMovil("ME")
                Case 2
                    Call readAgendaMovil("SM")
                    Call readAgendaMovil("ME")
            End Select
            UsrListView4.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            ' Copies what was listed into _cacheAgendaMovil, rebuilding each entry's store from
            ' its icon (4 is SIM) because the list item does not hold it.
            For Each lt As ListViewItem In UsrListView4.Items
                Dim dr As DataRow = _cacheAgendaMovil.NewRow()
                dr("Store") = IIf(lt.ImageIndex = 4, "SM", "ME")
                dr("nombre") = lt.Text
                dr("movil") = lt.Tag
                _cacheAgendaMovil.Rows.Add(dr)
            Next

            cmbStoreMovil.Enabled = True
        End If
    End Sub
    Private Sub UsrListView4_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView4.Activo
        ' "+" is removed from the number before it is sent.
        Call Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.AddContactoEnEnvio, Replace(lt.Tag, "+", ""))
    End Sub
    Private Sub UsrListView4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrListView4.SelectedIndexChanged
        If UsrListView4.SelectedItems.Count = 1 Then
            lblMovil1.Text = UsrListView4.SelectedItems(0).Text
            lblMovil2.Text = UsrListView4.SelectedItems(0).Tag
        ElseIf UsrListView4.SelectedItems.Count = 0 Then
            lblMovil1.Text = ""
            lblMovil2.Text = ""
        Else
            lblMovil1.Text = "Seleccionados:"
            lblMovil2.Text = UsrListView4.SelectedItems.Count & " contactos"
        End If
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Timer4.Enabled = False
        Timer4.Enabled = True
    End Sub
    ''' <summary>
    ''' Rebuilds the phone pane from the cache without reading the phone again. The store column
    ''' chooses the icon, and an empty name shows the number.
    ''' </summary>
    Private Sub Timer4_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        Timer4.Enabled = False
        UsrListView4.Items.Clear()
        Dim imagen As Integer = 5

        ' '%' wildcards around TextoLike. An empty search gives '%%' and lists every cached row.
        ' Only the number filter uses trimmed text.
        For Each r As DataRow In _cacheAgendaMovil.Select("nombre like '%" & TextoLike(TextBox1.Text) & "%' or movil like '%" & TextoLike(TextBox1.Text.Trim) & "%'")
            If r("Store") = "SM" Then imagen = 4 Else imagen = 5
            If Trim(r("nombre")) = "" Then
                Dim ltemp As ListViewItem = UsrListView4.Items.Add(r("movil"))
                ltemp.Tag = r("movil")

                ltemp.ImageIndex = imagen
                ltemp = Nothing
            Else
                Dim ltemp As ListViewItem = UsrListView4.Items.Add(r("nombre"))
                ltemp.Tag = r("movil")
                ltemp.ImageIndex = imagen
                ltemp = Nothing
            End If
        Next
    End Sub
    ''' <summary>
    ''' Keeps the inner panels and the edit button the same colour as the layout panel.
    ''' </summary>
    Private Sub TableLayoutPanel1_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TableLayoutPanel1.BackColorChanged
        Me.Panel2.BackColor = TableLayoutPanel1.BackColor
        Me.Panel1.BackColor = TableLayoutPanel1.BackColor
        Me.Panel3.BackColor = TableLayoutPanel1.BackColor
        Me.Panel5.BackColor = TableLayoutPanel1.BackColor
        Me.Panel7.BackColor = TableLayoutPanel1.BackColor
        Me.Panel8.BackColor = TableLayoutPanel1.BackColor
        Me.Panel9.BackColor = TableLayoutPanel1.BackColor
        Me.Panel10.BackColor = TableLayoutPanel1.BackColor
        Me.Panel11.BackColor = TableLayoutPanel1.BackColor
        Me.Panel14.BackColor = TableLayoutPanel1.BackColor
        Me.Panel15.BackColor = TableLayoutPanel1.BackColor
        Me.Panel16.BackColor = TableLayoutPanel1.BackColor
        Me.Panel17.BackColor = TableLayoutPanel1.BackColor
        Me.Panel18.BackColor = TableLayoutPanel1.BackColor
        Me.Panel21.BackColor = TableLayoutPanel1.BackColor
        Me.Panel22.BackColor = TableLayoutPanel1.BackColor
        Me.btnEditAgenda.BackColor = TableLayoutPanel1.BackColor
    End Sub
    Private Sub btnHelp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.MouseEnter
        Dim Texto As String = "Para seleccionar un contacto, haga doble click sobre el contacto." & vbNewLine & "Para seleccionar un rango de contactos, seleccione el rango manteniendo pulsada la tecla 'shift' y pulse 'INTRO'." & vbNewLine & "Para seleccionar distintos contactos, mantenga pulsada la tecla 'Ctrl' y pulse 'INTRO' cuando haya completado la selección."
        ToolTip2.ShowAlways = True
        ' Shown on the toolstrip saved in btnHelp.Tag. The negative y offset puts the tooltip
        ' above the header.
        ToolTip2.Show(Texto, btnHelp.Tag, btnHelp.Bounds.Left, -110)
    End Sub
    Private Sub btnHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.MouseLeave
        ToolTip2.ShowAlways = False
        ToolTip2.RemoveAll()
    End Sub
    Private Sub Timer5_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer5.Tick
        Timer5.Enabled = False
        Call Me.loadContactosGoogle()
    End Sub
    Private Sub txtBuscarAgendaGoogle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBuscarAgendaGoogle.TextChanged
        Timer5.Enabled = False
        Timer5.Enabled = True
    End Sub
    Private Sub btnAddContacto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddContacto.Click
        Dim f As New frmContactoEdit
        ' The change is reported on the event bus as CambioContactos. NuevoEvento reloads the
        ' contacts when that kind of event arrives.
        AddHandler f.ChangeContacto, AddressOf Change_Contactos
        f.ShowDialog()
    End Sub
    Private Sub Change_Contactos()
        Call Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioContactos, "")
    End Sub
    Private Sub Change_lista()
        Call Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioLista, "")
    End Sub
    Private Sub btnAddLista_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim f As New frmLista
        AddHandler f.ChangeLista, AddressOf Change_lista
        f.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Owner-draws the local group combo. The three fixed entries are bold: "Nuevo Grupo" in grey
    ''' with the add icon, the other two in orange. Real groups are drawn in the plain font.
    ''' </summary>
    Private Sub cmbGruposLocal_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbGruposLocal.DrawItem
        Dim Fondo As Drawing.Graphics = e.Graphics
        Dim BrocistyBrush As Drawing.Brush = SystemBrushes.WindowText
        Dim Selected As Boolean = (e.State And DrawItemState.Selected) <> 0
        Dim ComboBoxEdit As Boolean = (e.State And DrawItemState.ComboBoxEdit) <> 0
        Dim ItemSelectionRect As Rectangle = e.Bounds
        ItemSelectionRect.Inflate(-1, -1)
        Dim Fondotona As Drawing.Brush
        If Selected And Not ComboBoxEdit Then
            Fondotona = New SolidBrush(Colores.color1)
            Fondo.FillRectangle(Fondotona, ItemSelectionRect)
            Fondo.DrawRectangle(New Drawing.Pen(Colores.color2), ItemSelectionRect)
        Else
            Fondotona = Brushes.White
            Fondo.FillRectangle(Fondotona, e.Bounds)
        End If
        Dim namestring As String
        Try
            ' While the edit box is drawn with no selection, e.Index is -1 and Items throws, so
            ' the text falls back to empty.
            namestring = CType(sender, ComboBox).Items(e.Index).ToString
        Catch ec As Exception
            namestring = ""
        End Try
        Dim xname As Integer = e.Bounds.Left + 20
        Dim yname As Integer = e.Bounds.Top + 1
        ' Color.FromName returns a transparent colour for text that is not a known colour name, so
        ' this square is only visible for such names.
        Dim col As Color = Color.FromName(namestring)
        Dim brushFill As SolidBrush = New SolidBrush(col)
        Fondo.FillRectangle(brushFill, xname - 20, yname + 2, 10, 10)
        If e.Index = 0 Then
            Dim tfontFalso As Font = New System.Drawing.Font(cmbGruposLocal.Font, FontStyle.Bold)
            Fondo.DrawImage(My.Resources.addlista, e.Bounds.Left, e.Bounds.Top, 15, 15)
            Fondo.DrawString(namestring, tfontFalso, Brushes.DarkGray, xname, yname)
        ElseIf e.Index = 1 Then
            Dim tfont As Font = New System.Drawing.Font(cmbGruposLocal.Font, FontStyle.Bold)
            Fondo.DrawImage(My.Resources.card_users, e.Bounds.Left, e.Bounds.Top, 15, 15)
            Fondo.DrawString(namestring, tfont, Brushes.DarkOrange, xname, yname)
        ElseIf e.Index = 2 Then
            Dim tfonta As Font = New System.Drawing.Font(cmbGruposLocal.Font, FontStyle.Bold)
            Fondo.DrawImage(My.Resources.card_users, e.Bounds.Left, e.Bounds.Top, 15, 15)
            Fondo.DrawString(namestring, tfonta, Brushes.DarkOrange, xname, yname)
        Else
            Fondo.DrawImage(My.Resources.card_users, e.Bounds.Left, e.Bounds.Top)
            Fondo.DrawString(namestring, cmbGruposLocal.Font, Brushes.Black, xname, yname)
        End If
    End Sub
    Private Sub cmbGruposLocal_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGruposLocal.SelectedIndexChanged
        ' Saved so refreshListas can select this entry again after rebuilding the combo.
        _GrupoLocalesSeleccionado = cmbGruposLocal.Text
        ' Index 0 opens the new-group dialog instead of loading contacts. Any other index clears
        ' the search and reloads. Clearing the search also restarts Timer1, so refreshContactos
        ' runs again once the timer fires.
        If cmbGruposLocal.SelectedIndex = 0 Then
            Dim f As New frmLista
            f.ShowDialog()
        Else
            txtBuscarAgenda.Text = ""
            loadContactos()
        End If

    End Sub
    Private Sub SeleccionarTodosLosContactosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeleccionarTodosLosContactosToolStripMenuItem.Click
        For Each l As ListViewItem In UsrListView1.Items
            l.Selected = True
        Next
    End Sub
    Private Sub NoSeleccionarNingúnContactoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoSeleccionarNingúnContactoToolStripMenuItem.Click
        For Each l As ListViewItem In UsrListView1.Items
            l.Selected = False
        Next
    End Sub
    Private Sub btnEditGrupo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditGrupo.Click
        Dim f As New frmLista
        ' Expects a real group to be chosen (combo index 3 or more), because index n maps to
        ' _GrupoLocales(n - 3).
        f.IdLista = _GrupoLocales(cmbGruposLocal.SelectedIndex - 3)
        f.ShowDialog()
    End Sub
    Private Sub cmbGruposGmail_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbGruposGmail.DrawItem
        Dim Fondo As Drawing.Graphics = e.Graphics
        Dim BrocistyBrush As Drawing.Brush = SystemBrushes.WindowText
        Dim Selected As Boolean = (e.State And DrawItemState.Selected) <> 0
        Dim ComboBoxEdit As Boolean = (e.State And DrawItemState.ComboBoxEdit) <> 0
        Dim ItemSelectionRect As Rectangle = e.Bounds
        ItemSelectionRect.Inflate(-1, -1)
        Dim Fondotona As Drawing.Brush
        If Selected And Not ComboBoxEdit Then
            Fondotona = New SolidBrush(Colores.color1)
            Fondo.FillRectangle(Fondotona, ItemSelectionRect)
            Fondo.DrawRectangle(New Drawing.Pen(Colores.color2), ItemSelectionRect)
        Else
            Fondotona = Brushes.White
            Fondo.FillRectangle(Fondotona, e.Bounds)
        End If
        Dim namestring As String
        Try
            namestring = CType(sender, ComboBox).Items(e.Index).ToString
        Catch ec As Exception
            namestring = ""
        End Try
        Dim xname As Integer = e.Bounds.Left + 20
        Dim yname As Integer = e.Bounds.Top + 1
        Dim col As Color = Color.FromName(namestring)
        Dim brushFill As SolidBrush = New SolidBrush(col)
        Fondo.FillRectangle(brushFill, xname - 20, yname + 2, 10, 10)
        If e.Index = 0 Then
            Dim tfont As Font = New System.Drawing.Font(cmbGruposGmail.Font, FontStyle.Bold)
            Fondo.DrawImage(My.Resources.card_users, e.Bounds.Left, e.Bounds.Top, 15, 15)
            Fondo.DrawString(namestring, tfont, Brushes.DarkOrange, xname, yname)
        Else
            Fondo.DrawImage(My.Resources.card_users, e.Bounds.Left, e.Bounds.Top)
            Fondo.DrawString(namestring, cmbGruposGmail.Font, Brushes.Black, xname, yname)
        End If
    End Sub
    Private Sub cmbGruposGmail_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGruposGmail.SelectedIndexChanged
        ' Index 0 means all contacts. loadContactosGoogle reads this value on its worker thread.
        _GrupoGmailSeleccionado = cmbGruposGmail.SelectedIndex
        loadContactosGoogle()
    End Sub
End Class
