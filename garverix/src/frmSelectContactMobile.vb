' Shows the phone-book contacts read from a mobile over the shared AT connection, taken from the
' SIM store ("SM"), the terminal store ("ME") or both, as chosen in ComboBox1. Reads go through
' readAgendaMovil, and the device raises FindAgenda once per contact; newContacto handles it by
' adding a list row and a cache entry. On the first open the timer starts a read; later opens
' rebuild the list from Cache.cacheAgendaMovil instead. Selected contacts leave through the
' NewContacts event, and further actions add, delete, export or import contacts. _CanStop and
' _Stopper let the cancel button stop a read that is running.
Imports System.IO
Imports System.Text


Public Class frmSelectContactMobile
    ''' <summary>
    ''' Raised by enviar with a Collection whose items are each a two-element string array holding
    ''' the name and then the number.
    ''' </summary>
    Public Event NewContacts(ByVal ct As Collection)
    ''' <summary>
    ''' Raised after an import dialog closes.
    ''' </summary>
    Public Event changeContactosyListas()

    ''' <summary>
    ''' Checked by resetear, which sends a device reset only while this is True and then clears it.
    ''' </summary>
    Private _RESETEAR As Boolean = False


    Private Sub frmSelectContactMobile_Disposed(ByVal sender As Object, _
                                                ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' frm_Load attaches this handler to the event of the shared AT_MOBILE object, and it is
        ' removed here so later phone-book reads stop calling into a disposed form.
        RemoveHandler garverix.RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.FindAgenda, AddressOf newContacto
    End Sub

    
    Private Sub frm_Load(ByVal sender As System.Object, _
                         ByVal e As System.EventArgs) Handles Me.Load
        ' Tag False makes ComboBox1_SelectedIndexChanged ignore the selection change caused by
        ' restoring the saved value below, so that change starts no read.
        Me.tmLoad.Tag = False

        'obtener configuracion
        Try
            Dim g As New clsConfig
            Me.ComboBox1.Text = g.read(clsConfig.TipoConfig.[global], "current_see_agenda_movil")
            g = Nothing
        Catch ex As Exception
            ' If the saved setting cannot be read, the first view option is used.
            Me.ComboBox1.Text = Me.ComboBox1.Items.Item(0)
        End Try

        Me.Icon = My.Resources.properties1
        Me.ImageList1.Images.Add(My.Resources.button_cancel) 'icono index = 0
        Me.ImageList1.Images.Add(My.Resources.button_ok) 'icono index = 1
        Me.ImageList1.Images.Add(My.Resources.edit_add) 'icono index = 2
        Me.ImageList1.Images.Add(My.Resources.edit_remove) 'icono index = 3
        Me.ImageList1.Images.Add(My.Resources.import) 'icono index = 4
        Me.ImageList1.Images.Add(My.Resources.actualizar1) 'icono index = 5

        ' The image index of a list item marks its store, with 0 for the terminal and 1 for the
        ' SIM; MenuContactosDelete_Click maps it back to "ME" or "SM".
        Me.ImageList2.Images.Add(My.Resources.mobile1) 'icono index = 0 
        Me.ImageList2.Images.Add(My.Resources.sim) 'icono index = 1

        Me.btnCancelar.ImageIndex = 0
        Me.btnAceptar.ImageIndex = 1
        Me.btnAdd.ImageIndex = 2
        Me.btnRemove.ImageIndex = 3
        Me.btnExport.ImageIndex = 4
        Me.btnImportar.ImageIndex = 4
        Me.btnActualizar.ImageIndex = 5

        AddHandler garverix.RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.FindAgenda, AddressOf newContacto

        ' With a cache present, the list is rebuilt without talking to the phone, and the timer
        ' stays off.
        If Cache.HayCacheAgendaMovil Then
            Me.tmLoad.Enabled = False

            Dim sect() As String


            For Each ct As String In Cache.cacheAgendaMovil
                ' Each cache entry is store, number, name and id joined by newlines, as
                ' newContacto writes it. For example "SM", "600", "Name", "5" gives an item
                ' showing Name with image 1, subitem 600 and tag "5", and adds one to the SIM
                ' count.
                sect = Split(ct, vbNewLine)
                Dim go As Integer = 0
                If sect(0) = "SM" Then
                    NumContactosSIM += 1
                    go = 1
                End If
                Dim lv As ListViewItem = UsrListView1.Items.Add(sect(2), go)
                lv.SubItems.Add(sect(1))
                lv.Tag = sect(3)
                lv = Nothing
            Next

            UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            infoAgenda()

            btnImportar.Enabled = True
            btnExport.Enabled = UsrListView1.Items.Count > 0
            btnRemove.Enabled = UsrListView1.SelectedItems.Count > 0

            ' From now on, changing ComboBox1 rereads the phone.
            Me.tmLoad.Tag = True
        Else
            ' No cache, so the timer runs readAgendaMovil after the form has loaded.
            Me.tmLoad.Enabled = True
        End If

     
    End Sub

    ''' <summary>
    ''' Store currently being read or written. newContacto uses it to pick the icon and the cache
    ''' prefix, so it must be set before each read.
    ''' </summary>
    Private _store As String = "SM"
    ''' <summary>
    ''' Clears the list and cache, then reads the SIM when SelectedIndex &gt; 0 and the terminal
    ''' when SelectedIndex &lt;&gt; 1. Index 0 reads only the terminal, 1 only the SIM, and 2 reads
    ''' both with the SIM first. Rows are filled during the reads by newContacto.
    ''' </summary>
    Private Sub readAgendaMovil()
        ' Clears any earlier cancel request so this read is not stopped at once.
        _Stopper = False
        Cache.cacheAgendaMovil.Clear()
        Me.ComboBox1.Enabled = False
        Me.btnAceptar.Enabled = False
        Me.btnAdd.Enabled = False
        Me.btnExport.Enabled = False
        Me.btnImportar.Enabled = False
        Me.btnRemove.Enabled = False
        Me.btnActualizar.Enabled = False

        ' Removing the context menu blocks delete, export and import while rows are still
        ' arriving.
        Me.UsrListView1.ContextMenu = Nothing
        Me.UsrListView1.Items.Clear()

        NumContactosSIM = 0

        If Me.ComboBox1.SelectedIndex > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Me._store = "SM"
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Visible = True
            Me.lblInfo.TextAlign = ContentAlignment.MiddleLeft
            Me.lblInfo.Text = "Cargando Contactos de la tarjeta SIM"
            NumContactosSIM = 0

            _CanStop = True
            With garverix.RS232.AT_MOBILE_PERSISTENT.AT_MOBILE
                .selectStoreAgenda(Me._store)
                Try
                    ' If the size cannot be converted, the bar keeps its previous maximum.
                    Me.ProgressBar1.Maximum = CInt(.AT_CPBR_CFG_TAMAGENDA)
                Catch ex As Exception

                End Try
                ' A block size of 0 means a single read of the whole store. Otherwise ranges are
                ' read from the initial index in block-sized steps; for example, start 1, size 250
                ' and block 50 read 1-50, 51-100 and so on up to 201-250.
                If CDbl(.BloqueAgenda) = 0 Then
                    .ComandoAgendaLeerSincronizado()
                Else
                    Dim i As Long
                    For i = CLng(.AT_CPBR_CFG_TAMAGENDAINI) To CLng(.AT_CPBR_CFG_TAMAGENDA) Step CLng(.BloqueAgenda)
                        ' _Stopper is set by btnCancelar_Click, so a cancel takes effect between
                        ' blocks.
                        If _Stopper Then Exit For
                        Try
                            Me.ProgressBar1.Value = i
                            ' DoEvents lets the cancel click and progress painting be processed
                            ' during the loop. A progress value above the maximum throws, and the
                            ' exception is ignored.
                            Application.DoEvents()
                        Catch ex As Exception

                        End Try
                        .ComandoAgendaLeerSincronizado(i, i + CDbl(.BloqueAgenda) - 1)
                    Next
                End If
            End With
            Me._CanStop = False

            Me.ProgressBar1.Visible = False
            Me.infoAgenda()
            Me.Cursor = Cursors.Default
        End If
        ' Terminal pass, for index 0 (terminal) or index 2 (both).
        If Me.ComboBox1.SelectedIndex <> 1 Then
            Me.Cursor = Cursors.WaitCursor
            Me._store = "ME"
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Visible = True
            Me.lblInfo.Text = "Cargando Contactos del Móvil"
            _CanStop = True

            With garverix.RS232.AT_MOBILE_PERSISTENT.AT_MOBILE
                .selectStoreAgenda(Me._store)
                Try
                    Me.ProgressBar1.Maximum = CInt(.AT_CPBR_CFG_TAMAGENDA)
                Catch ex As Exception

                End Try
                If CDbl(.BloqueAgenda) = 0 Then
                    .ComandoAgendaLeerSincronizado()
                Else
                    Dim i As Long
                    For i = CLng(.AT_CPBR_CFG_TAMAGENDAINI) To CLng(.AT_CPBR_CFG_TAMAGENDA) Step CLng(.BloqueAgenda)
                        If _Stopper Then Exit For
                        Try
                            Me.ProgressBar1.Value = i
                            Application.DoEvents()
                        Catch ex As Exception

                        End Try
                        .ComandoAgendaLeerSincronizado(i, i + CDbl(.BloqueAgenda) - 1)
                    Next
                End If
            End With

            _CanStop = False
            Me.ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default
        End If

        Me.infoAgenda()

        Me.ComboBox1.Enabled = True
        Me.btnActualizar.Enabled = True
        Me.btnAceptar.Enabled = True
        Me.btnAdd.Enabled = True
        Me.btnImportar.Enabled = True
        Me.btnExport.Enabled = UsrListView1.Items.Count > 0
        Me.btnRemove.Enabled = UsrListView1.SelectedItems.Count > 0

        Me.UsrListView1.ContextMenu = Me.ContextMenu1

        ' Set even when the read was cancelled, so the next open shows whatever was cached.
        Cache.HayCacheAgendaMovil = True
    End Sub


    ''' <summary>
    ''' Handles FindAgenda for each contact reported during a read. id is converted for the progress
    ''' bar, and a failed conversion is ignored.
    ''' </summary>
    Private Sub newContacto(ByVal id As String, ByVal nombre As String, ByVal movil As String, ByVal tamanyoAgenda As Integer)
        Me.ProgressBar1.Maximum = tamanyoAgenda
        Try
            Me.ProgressBar1.Value = id
        Catch ex As Exception

        End Try

        Dim go As Integer = 0
        If Me._store = "SM" Then
            go = 1
        End If


        ' Keeps only the text before the first slash, so "Name/Group" becomes "Name".
        If nombre.Contains("/") Then
            'eliminar los grupos
            nombre = nombre.Split(New Char() {"/"c})(0)
        End If

        ' Entries with an empty id or number are neither listed nor cached.
        If id <> "" And movil <> "" Then
            Dim lv As ListViewItem = Me.UsrListView1.Items.Add(nombre, go)
            lv.SubItems.Add(movil)
            lv.Tag = id
            lv = Nothing
            If go = 1 Then NumContactosSIM += 1

            ' Same format that frm_Load splits: store, number, name and id.
            Cache.cacheAgendaMovil.Add(_store & vbNewLine & movil & vbNewLine & nombre & vbNewLine & id)
        End If


        Application.DoEvents()
        UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub


    Private Sub MenuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        For Each li As ListViewItem In UsrListView1.Items
            li.Selected = True
        Next
    End Sub

    Private Sub MenuSelectNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSelectNone.Click
        For Each li As ListViewItem In UsrListView1.Items
            li.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Does nothing without a selection. ReDim creates a new array on each pass, so the Collection
    ''' items do not share one array.
    ''' </summary>
    Private Sub enviar()
        If UsrListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim col As New Collection
        Dim v() As String
        For Each li As ListViewItem In UsrListView1.SelectedItems
            ReDim v(1)
            v(0) = li.Text
            v(1) = li.SubItems(1).Text
            col.Add(v)
        Next
        RaiseEvent NewContacts(col)
    End Sub

    ''' <summary>
    ''' Activating an item works like Aceptar.
    ''' </summary>
    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        enviar()
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        enviar()
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' While a read runs, this stops the block loop, clears _Sincronizamos on the device object
        ' and sends a reset before closing.
        If _CanStop Then
            _Stopper = True
            garverix.RS232.AT_MOBILE_PERSISTENT.AT_MOBILE._Sincronizamos = False
            garverix.RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.ComandoReset()

        End If
        Me.Close()
    End Sub

    Private Sub ContextMenu1_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
        MenuContactosExportar.Enabled = UsrListView1.Items.Count > 0
        MenuContactosDelete.Enabled = UsrListView1.SelectedItems.Count > 0
        ' Import, like Delete, needs a selection.
        MenuContactosImportar.Enabled = MenuContactosDelete.Enabled
    End Sub

    
    ''' <summary>
    ''' Asks for confirmation, then deletes each selected contact from its own store. The store is
    ''' reselected only when it differs from the previous item's store, based on image index 0
    ''' ("ME") or 1 ("SM"). A row and its cache entry are removed only when the command succeeds and
    ''' Resultado is "OK"; a failed command shows an error telling the user to refresh.
    ''' </summary>
    Private Sub MenuContactosDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuContactosDelete.Click
        If MsgBox("¿Está seguro que desea eliminar los contactos seleccionados de su móvil?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, ApplicationName) <> Microsoft.VisualBasic.MsgBoxResult.Yes Then Exit Sub

        resetear()

        Me.ComboBox1.Enabled = False
        Me.btnAceptar.Enabled = False
        Me.btnAdd.Enabled = False
        Me.btnExport.Enabled = False
        Me.btnImportar.Enabled = False
        Me.btnRemove.Enabled = False
        Me.btnActualizar.Enabled = False

        Me.UsrListView1.ContextMenu = Nothing

        Dim lvStore As String = ""
        For Each li As ListViewItem In Me.UsrListView1.SelectedItems
            If lvStore <> IIf(li.ImageIndex = 0, "ME", "SM") Then
                lvStore = IIf(li.ImageIndex = 0, "ME", "SM")
                garverix.RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.selectStoreAgenda(lvStore)
            End If
            If garverix.RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.ComandoAgendaEliminar(li.Tag, li.Text, li.SubItems(1).Text) Then
                If garverix.RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.Resultado = "OK" Then
                    'eliminar del cache
                    Dim entrada As String = lvStore & vbNewLine & li.SubItems(1).Text & vbNewLine & li.Text & vbNewLine & CStr(li.Tag)
                    ' Collection indices start at 1 and shift after a Remove, so the loop walks
                    ' backwards to avoid skipping an entry.
                    For idx As Integer = Cache.cacheAgendaMovil.Count To 1 Step -1
                        If CStr(Cache.cacheAgendaMovil(idx)) = entrada Then Cache.cacheAgendaMovil.Remove(idx)
                    Next
                    Me.UsrListView1.Items.Remove(li)
                End If
            Else
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.messagebox, LOG.clsLogsEvent.eTipoLog._Error, "No es posible eliminar el contacto " & li.Text & "(" & li.SubItems(1).Text & ") Es posible que haya cambiado en su móvil. Actualice para poder eliminarlo.", Nothing)
            End If
        Next


        Me.ComboBox1.Enabled = True
        Me.btnActualizar.Enabled = True
        Me.btnAceptar.Enabled = True
        Me.btnAdd.Enabled = True
        Me.btnImportar.Enabled = True
        Me.btnExport.Enabled = UsrListView1.Items.Count > 0
        Me.btnRemove.Enabled = UsrListView1.SelectedItems.Count > 0

        Me.UsrListView1.ContextMenu = Me.ContextMenu1

    End Sub

    Private Sub MenuContactosExportar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuContactosExportar.Click
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            exportar()
            ' The count reported is every row in the list, which is what exportar writes.
            MsgBox("Exportación Finalizada." & vbCrLf & Me.UsrListView1.Items.Count & " mensajes exportados.", MsgBoxStyle.OkOnly, ApplicationName)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Writes one "number;name" line per row, selected or not, in the system default encoding.
    ''' File.Create overwrites an existing file, and Using closes it even on error.
    ''' </summary>
    Private Sub exportar()
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "-------------------------------------------------------------------", Nothing)

        Using csv As New System.IO.StreamWriter(System.IO.File.Create(SaveFileDialog1.FileName), System.Text.Encoding.Default)

            For Each li As ListViewItem In UsrListView1.Items
                csv.WriteLine(li.SubItems(1).Text & ";" & li.Text)
            Next
        End Using
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.messagebox, LOG.clsLogsEvent.eTipoLog._Info, UsrListView1.Items.Count & " Contactos del móvil exportado al fichero " & SaveFileDialog1.FileName, Nothing)
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "-------------------------------------------------------------------", Nothing)
    End Sub

    ''' <summary>
    ''' True only while readAgendaMovil is reading. Cancel and selection changes check it.
    ''' </summary>
    Private _CanStop As Boolean = False
    Private _Stopper As Boolean = False
    ''' <summary>
    ''' SIM rows in the list. infoAgenda subtracts it from the total to get the terminal count.
    ''' </summary>
    Private NumContactosSIM As Long = 0


    ''' <summary>
    ''' The store choice is remembered under the user setting "store_mobile", where "1" means SIM.
    ''' Empty names or numbers are rejected before anything is sent. After the write, the whole
    ''' phone book is reread so the new contact appears with its id.
    ''' </summary>
    Private Sub MenuContactosAgregar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuContactosAgregar.Click
        Dim nc As New garverix.frmDialogContacto
        Dim gg As New garverix.clsConfig
        nc.RadioButton1.Checked = gg.read(clsConfig.TipoConfig.usuario, "store_mobile") = "1"
        If nc.ShowDialog = DialogResult.OK Then
            If nc.txtNombre.Text.Trim = "" Then
                MsgBox("El campo de nombre del contacto no puede ser vacio", MsgBoxStyle.OkOnly, ApplicationName)
                Exit Sub
            End If
            If nc.txtMovil.Text.Trim = "" Then
                MsgBox("El campo de móvil del contacto no puede ser vacio", MsgBoxStyle.OkOnly, ApplicationName)
                Exit Sub
            End If

            resetear()


            If nc.RadioButton1.Checked Then
                Me._store = "SM"
                gg.write(clsConfig.TipoConfig.usuario, "store_mobile", "1")
            Else
                Me._store = "ME"
                gg.write(clsConfig.TipoConfig.usuario, "store_mobile", "0")
            End If
            gg = Nothing

            garverix.RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.selectStoreAgenda(Me._store)
            garverix.RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.ComandoAgendaEscribir(nc.txtNombre.Text, nc.txtMovil.Text)

            readAgendaMovil()
        End If
    End Sub

    Private Sub resetear()
        If _RESETEAR Then
            garverix.RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.ComandoReset()
            _RESETEAR = False
        End If
    End Sub

    ''' <summary>
    ''' One selection opens the edit form with "+" replaced by "00", so "+34600" becomes "0034600".
    ''' Several selections are passed to frmImportContact as name, tab, number lines; a row without
    ''' a name uses its number as the name, and rows with neither are skipped.
    ''' </summary>
    Private Sub MenuContactosImportar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuContactosImportar.Click
        If UsrListView1.SelectedItems.Count = 0 Then Exit Sub


        If UsrListView1.SelectedItems.Count = 1 Then
            Dim fce As New garverix.frmContactoEdit
            fce.txtMovil.Text = UsrListView1.SelectedItems(0).SubItems(1).Text.Replace("+", "00")
            Try
                fce.txtNombre.Text = UsrListView1.SelectedItems(0).Text
            Catch ex As Exception

            End Try

            fce.ShowDialog(Me)
            RaiseEvent changeContactosyListas()
        Else
            Dim AgendaAAgendar As String = ""
            For Each li As ListViewItem In UsrListView1.SelectedItems
                If li.Text = "" Then
                    If li.SubItems(1).Text <> "" Then
                        AgendaAAgendar &= li.SubItems(1).Text & vbTab & Replace(li.SubItems(1).Text, "+", "00") & vbNewLine
                    End If
                Else
                    AgendaAAgendar &= li.Text & vbTab & Replace(li.SubItems(1).Text, "+", "00") & vbNewLine
                End If
            Next

            Dim importForm As New frmImportContact
            importForm.SendContacto(AgendaAAgendar)
            importForm.ShowDialog(Me)
            RaiseEvent changeContactosyListas()
        End If
    End Sub

    Private Sub ClosingForm(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Sends the reset before the form closes, but only if _RESETEAR is set.
        Call resetear()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        MenuContactosAgregar_Click(Nothing, Nothing)
    End Sub


    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        ' While a read runs, selection changes do not re-enable buttons that readAgendaMovil has
        ' disabled.
        If Not _CanStop Then
            btnExport.Enabled = UsrListView1.Items.Count > 0
            btnRemove.Enabled = UsrListView1.SelectedItems.Count > 0
        End If
        MenuContactosImportar.Enabled = btnRemove.Enabled
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If UsrListView1.SelectedItems.Count = 0 Then Exit Sub
        Call MenuContactosDelete_Click(Nothing, Nothing)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        If UsrListView1.Items.Count = 0 Then Exit Sub
        Call MenuContactosExportar_Click(Nothing, Nothing)
    End Sub

    Private Sub btnImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportar.Click
        If UsrListView1.SelectedItems.Count = 0 Then Exit Sub
        Call MenuContactosImportar_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' One-shot timer. Setting Tag True first means later ComboBox1 changes trigger reads even if
    ''' this one fails. On an exception the controls are restored as at the end of a normal read,
    ''' and the message is shown.
    ''' </summary>
    Private Sub tmLoad_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmLoad.Tick
        tmLoad.Enabled = False
        Me.tmLoad.Tag = True
        Try
            Me.readAgendaMovil()
        Catch ex As Exception
            _CanStop = False
            Me.ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default
            Me.ComboBox1.Enabled = True
            Me.btnActualizar.Enabled = True
            Me.btnAceptar.Enabled = True
            Me.btnAdd.Enabled = True
            Me.btnImportar.Enabled = True
            Me.btnExport.Enabled = UsrListView1.Items.Count > 0
            Me.btnRemove.Enabled = UsrListView1.SelectedItems.Count > 0
            Me.UsrListView1.ContextMenu = Me.ContextMenu1
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.messagebox, LOG.clsLogsEvent.eTipoLog._Error, ex.Message, Nothing)
        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Ignored until loading is done, so restoring the saved value in frm_Load starts no read.
        If CBool(Me.tmLoad.Tag) Then Me.readAgendaMovil()
    End Sub

    Private Sub Closing_ME(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim g As New clsConfig
        ' Saves the chosen view, which frm_Load restores next time.
        g.write(clsConfig.TipoConfig.[global], "current_see_agenda_movil", ComboBox1.Text)
        g = Nothing
    End Sub

    Private Sub infoAgenda()
        Me.lblInfo.TextAlign = ContentAlignment.MiddleRight

        ' Index 0 is terminal, 1 is SIM and 2 is both. For example, 30 rows with 12 from the SIM
        ' show "SIM: 12 - Terminal: 18".
        Select Case ComboBox1.SelectedIndex
            Case 1
                lblInfo.Text = Me.UsrListView1.Items.Count & " contactos en su móvil (SIM)"
            Case 0
                lblInfo.Text = Me.UsrListView1.Items.Count & " contactos en su móvil (Terminal)"
            Case 2
                lblInfo.Text = Me.UsrListView1.Items.Count & " contactos en su móvil (SIM: " & NumContactosSIM & " - Terminal: " & UsrListView1.Items.Count - NumContactosSIM & ")"
        End Select
    End Sub

    Private Sub btnActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActualizar.Click
        ' Rereads the phone and replaces the cache.
        Me.readAgendaMovil()
    End Sub

    ''' <summary>
    ''' Empty handler for the form's own event. Other listeners still receive it.
    ''' </summary>
    Private Sub frmSelectContactMobile_NewContacts(ByVal ct As Collection) Handles Me.NewContacts
    End Sub
End Class
