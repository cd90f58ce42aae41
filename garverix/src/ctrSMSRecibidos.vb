' Shows received SMS messages from the SMSREcibidos table in ListView1, either grouped into one
' row per sender number or as one row per message, and passes the selected row to
' CtrConversacion1. cargar clears the list, rebuilds the columns for whichever grouping menu item
' is checked and calls the matching loader; the ungrouped loader is shaped by _Filtro, which the
' filter dialog sets through Filtrado. Read, unread and delete actions don't change rows directly:
' they raise events through evento.newLog, and NuevoEvento updates, removes or reloads rows when
' the completion event arrives. _LASTUID records the highest uid loaded, so a new-message event
' appends only newer rows. The NumMensajesSinLeer property keeps the unread label in step with row
' changes, and the Draw handlers paint backgrounds, text and read/unread icons themselves.
Imports System.Drawing.Drawing2D

Imports garverix.Conexiones
Imports dcXMLSend

Public Class ctrSMSRecibidos


    ''' <summary>
    ''' cargarConversacionesContactos skips any sender whose 00-prefixed number equals this value,
    ''' so it never appears as a conversation row.
    ''' </summary>
    Dim _MINUMERO As String

    ''' <summary>
    ''' Contact list taken from the parent form's agenda. The ungrouped loader searches its first
    ''' table by the "movil" column to show a contact name instead of a raw number.
    ''' </summary>
    Dim _Contactos As DataSet

    ''' <summary>
    ''' Highest uid among the rows loaded in the ungrouped view. CargarNuevos uses it so the query
    ''' returns only rows with a larger uid. cargar does not reset it.
    ''' </summary>
    Dim _LASTUID As Long = 0

    ''' <summary>
    ''' Backing field for the unread count shown in infoNoLeidos.
    ''' </summary>
    Dim _NumMensajesSinLeer As Long = 0
    ''' <summary>
    ''' Every write through this property refreshes the label. Because of that, the increments and
    ''' decrements made while loading rows, or when a row changes state, show up at once.
    ''' </summary>
    Private Property NumMensajesSinLeer() As Long
        Get
            Return _NumMensajesSinLeer
        End Get
        Set(ByVal value As Long)

            _NumMensajesSinLeer = value

            ChangemensajesLeidos()
        End Set
    End Property

    Private Sub ChangemensajesLeidos()
        ' A count of zero leaves the label empty; a count of 3 shows "(3)".
        If _NumMensajesSinLeer = 0 Then
            infoNoLeidos.Text = ""
        Else
            infoNoLeidos.Text = "(" & _NumMensajesSinLeer & ")"
        End If
    End Sub

    ''' <summary>
    ''' Full reload. It gets the contacts, shows the wait cursor, clears the rows, columns and
    ''' conversation pane, resets the unread count, and then builds the columns and rows for the
    ''' checked grouping. The virtual-number branch only sets the button text and adds no columns or
    ''' rows.
    ''' </summary>
    Sub cargar()

        ' If the parent form is not a frmMainNew, or is missing, the lookup throws. The empty
        ' catch then leaves _Contactos holding whatever it held before.
        Try
            _Contactos = CType(Me.ParentForm, frmMainNew).CtrAgenda1.MisContactos
        Catch ex As Exception

        End Try

        Cursor = Cursors.WaitCursor

        ' Lets the wait cursor appear before the query blocks the UI thread.
        Application.DoEvents()

        ' Each grouping uses a different set of columns, so the columns are cleared as well as the
        ' rows.
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        CtrConversacion1.limpiar()

        ' This writes the field, not the property, so ChangemensajesLeidos does not run here. The
        ' label changes the next time the count is set through the property.
        _NumMensajesSinLeer = 0
        info.Text = ""

        If (AgrupaAgrupoPorContactoToolStripMenuItem.Checked) Then
            AgruparToolStripSplitButton.Text = AgrupaAgrupoPorContactoToolStripMenuItem.Text


            ' These three columns match the grouped query's number, message count and latest date
            ' fields, in that order.
            ListView1.Columns.Add("Contacto", 140, HorizontalAlignment.Left)
            ListView1.Columns.Add("Nº Mensajes", 140, HorizontalAlignment.Right)
            ListView1.Columns.Add("Fecha última entrada", 140, HorizontalAlignment.Left)


            cargarConversacionesContactos()
        ElseIf (AgrupaAgruparPorNumeroVirtualToolStripMenuItem.Checked) Then
            AgruparToolStripSplitButton.Text = AgrupaAgruparPorNumeroVirtualToolStripMenuItem.Text


        ElseIf (AgrupaNoAgruparToolStripMenuItem.Checked) Then
            AgruparToolStripSplitButton.Text = AgrupaNoAgruparToolStripMenuItem.Text


            ' The 18-pixel column at index 2 holds the "*" status subitem that the draw handlers
            ' paint as a read or unread icon. cargarLeido, cargarNoLeido and eliminar read its Tag
            ' through SubItems(2).
            ListView1.Columns.Add("Id", 80, HorizontalAlignment.Left)
            ListView1.Columns.Add("Contacto", 140, HorizontalAlignment.Left)
            ListView1.Columns.Add("", 18, HorizontalAlignment.Center)
            ListView1.Columns.Add("Para", 140, HorizontalAlignment.Left)
            ListView1.Columns.Add("Fecha", 140, HorizontalAlignment.Left)
            ' The message column takes the width left over after the offset. For example, a list
            ' 800 pixels wide gives 242, and any width below 568 is raised to the 10-pixel floor.
            ' ListView1_Resize later sets this width again using its own offset.
            Dim w As Integer = ListView1.Width - 558
            If (w < 10) Then w = 10
            ListView1.Columns.Add("Mensaje", w, HorizontalAlignment.Left)

            ' A failure while loading is swallowed, so cargar still reaches the cursor reset
            ' below.
            Try
                cargarConversacionesNoAgrupadas()
            Catch ex As Exception

            End Try
        End If


        Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' The three grouping handlers keep exactly one menu item checked. They enable the filter
    ''' button only for the ungrouped view, which is the only loader that reads _Filtro, and then
    ''' reload.
    ''' </summary>
    Private Sub AgrupaAgruparPorRemietenteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgrupaAgruparPorNumeroVirtualToolStripMenuItem.Click
        AgrupaAgrupoPorContactoToolStripMenuItem.Checked = False
        AgrupaAgruparPorNumeroVirtualToolStripMenuItem.Checked = True
        AgrupaNoAgruparToolStripMenuItem.Checked = False
        ToolStripButton2.Enabled = False

        cargar()
    End Sub

    Private Sub AgrupaAgrupoPorDestinatarioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgrupaAgrupoPorContactoToolStripMenuItem.Click
        AgrupaAgrupoPorContactoToolStripMenuItem.Checked = True
        AgrupaAgruparPorNumeroVirtualToolStripMenuItem.Checked = False
        AgrupaNoAgruparToolStripMenuItem.Checked = False
        ToolStripButton2.Enabled = False

        cargar()
    End Sub

    Private Sub AgrupaNoAgruparToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgrupaNoAgruparToolStripMenuItem.Click
        AgrupaAgrupoPorContactoToolStripMenuItem.Checked = False
        AgrupaAgruparPorNumeroVirtualToolStripMenuItem.Checked = False
        AgrupaNoAgruparToolStripMenuItem.Checked = True
        ToolStripButton2.Enabled = True


        cargar()
    End Sub

    ''' <summary>
    ''' Builds a filtered query and appends one row per message to the list without clearing it, so
    ''' cargar must clear the list first for a full load. A non-zero UID only selects the
    ''' incremental query, which asks for rows above _LASTUID; the value passed is not itself used
    ''' in the SQL.
    ''' </summary>
    Sub cargarConversacionesNoAgrupadas(Optional ByVal UID As Long = 0)

        ' This has no try block, so a parent form that is not a frmMainNew throws to the caller.
        ' cargar catches that exception; CargarNuevos does not.
        _Contactos = CType(Me.ParentForm, frmMainNew).CtrAgenda1.MisContactos

        ' When there is no current account, the queries cover messages from every account.
        Dim _CuentaActiva As Cuenta = CType(Me.ParentForm, frmMainNew).CtrLog1.CtrRecepcionIMAP1.CurrentCuenta

        Dim BBDD As clsBBDD = Conexiones.BBDD

        Dim ds As DataSet


        Dim SQL As String


        Dim where As String = ""
        ' Matches the sender by substring and doubles single quotes for the SQL literal. For
        ' example, "612" becomes DE like '%612%'.
        If (_Filtro.Telefono <> "") Then
            where = "DE like '%" & Replace(_Filtro.Telefono, "'", "''") & "%'"
        End If


        ' This literal is delimited by double quotes, so embedded double quotes are doubled
        ' instead: ab"c becomes TEXTO like "%ab""c%".
        If (_Filtro.Texto <> "") Then
            If (where = "") Then
                where = "TEXTO like ""%" & Replace(_Filtro.Texto, """", """""") & "%"""
            Else
                where = where & " AND TEXTO like ""%" & Replace(_Filtro.Texto, """", """""") & "%"""
            End If
        End If

        ' The date range applies only when both dates are set. The dates are written as MM/dd/yyyy
        ' between # delimiters, and one day is added to the end date. As a result, messages with a
        ' time of day on the last selected day still fall inside BETWEEN.
        If _Filtro.FechaIni <> "" And _Filtro.FechaFin <> "" Then
            If where = "" Then
                where = "FechaMensaje " & _
                " BETWEEN #" & Format(CDate(_Filtro.FechaIni), "MM/dd/yyyy") & "# AND #" & _
                 Format(CDate(_Filtro.FechaFin).AddDays(1), "MM/dd/yyyy") & "#"

            Else
                where = where & _
                " AND FechaMensaje " & _
                " BETWEEN #" & Format(CDate(_Filtro.FechaIni), "MM/dd/yyyy") & "# AND #" & _
                 Format(CDate(_Filtro.FechaFin).AddDays(1), "MM/dd/yyyy") & "#"
            End If
        End If


        ' Flags 0 is treated as unread, which matches the loop below, where flags = 1 is drawn as
        ' read.
        If _Filtro.noleidos Then
            If where = "" Then
                where = "flags=0"
            Else
                where = where & "" & " AND flags=0"
            End If
        End If

        ' The filter text is kept in two forms. WW is a full "WHERE cond" clause for the query
        ' that adds nothing else. where becomes " cond AND " so other conditions can follow it.
        ' For example, a phone filter of 612 gives WW = "WHERE DE like '%612%'" and where = " DE
        ' like '%612%' AND ".
        Dim WW = ""
        If where <> "" Then
            WW = "WHERE " & where
            where = " " & where & " AND "
        End If

        ' There are four query shapes: with or without an active account, each as a full or
        ' incremental load. Every shape takes the newest MaxLine rows by descending uid, and Load
        ' sets MaxLine to 1000.
        If (_CuentaActiva Is Nothing) Then


            If (UID = 0) Then
                SQL = "Select top " & _Filtro.MaxLine & " * from SMSREcibidos " & WW & " order by uid desc"
            Else
                SQL = "Select top " & _Filtro.MaxLine & " * from SMSREcibidos where " & where & " uid>" & _LASTUID & " order by uid desc"
            End If

        Else
            ' The active-account label is written only in this branch.
            labelCuentaActiva.Text = "Cuenta Activa: " & _CuentaActiva.DR("usuario")
            If (UID = 0) Then
                SQL = "Select top " & _Filtro.MaxLine & " * from SMSREcibidos WHERE " & where & " idCuentaMelbetoSMS=" & _CuentaActiva.DR("idcuenta") & " order by uid desc"
            Else
                SQL = "Select top " & _Filtro.MaxLine & " * from SMSREcibidos where " & where & " uid>" & _LASTUID & " AND idCuentaMelbetoSMS=" & _CuentaActiva.DR("idcuenta") & " order by uid desc"
            End If

        End If

        ' If the query returns Nothing, the method leaves before BeginUpdate, so the list is not
        ' left frozen.
        ds = BBDD.consulta(SQL)

        If ds Is Nothing Then
            Exit Sub
        End If

        Dim num As Long = 0

        Dim total As Long = 0

        ' Suspends repainting while rows are added; EndUpdate below resumes it.
        ListView1.BeginUpdate()

        Dim item As ListViewItem


        Dim listarcontacto As String

        ' Rows whose DE is not numeric are skipped entirely. They get no list item, no unread
        ' count and no _LASTUID update.
        For Each dr As DataRow In ds.Tables(0).Rows

            If (IsNumeric(dr.Item("de"))) Then

                listarcontacto = CStr(dr.Item("de"))

                ' Numbers are prefixed with 00 before the lookup, so "612" is searched as "00612"
                ' in the movil column. The first matching contact wins.
                If Not listarcontacto.StartsWith("00") Then
                    listarcontacto = "00" & listarcontacto
                End If

                'busco el contacto
                Dim drc As DataRow = Nothing
                Dim nr() As DataRow = _Contactos.Tables(0).Select("movil = '" & listarcontacto & "'")
                If nr.Length > 0 Then
                    drc = nr(0)
                End If


                ' There are four branches: a known or unknown contact, each read or unread. Every
                ' branch keys and labels the item by uid with image 3, fills the contact column
                ' with the name or the raw number, and adds the tagged "*" status cell. Unread
                ' rows are bold and counted.
                If (drc Is Nothing) Then

                    If (dr.Item("flags") = 1) Then
                        ' The uid is used as the item key, which lets cargarLeido, cargarNoLeido
                        ' and eliminar find the row with IndexOfKey when an event carries that
                        ' uid.
                        item = ListView1.Items.Add(dr.Item("uid"), dr.Item("uid"), 3)

                        item.SubItems.Add(dr.Item("de"))

                        item.UseItemStyleForSubItems = True


                        Dim sui As ListViewItem.ListViewSubItem = item.SubItems.Add("*")
                        sui.Tag = "melbeto-leido"
                        sui = Nothing
                    Else
                        item = ListView1.Items.Add(dr.Item("uid"), dr.Item("uid"), 3)

                        item.SubItems.Add(dr.Item("de"))

                        item.UseItemStyleForSubItems = True
                        ' Bold marks a row as unread. ListView1_MouseDown checks Font.Bold to
                        ' decide whether a click asks to mark the message read or unread.
                        item.Font = New Font(item.Font, FontStyle.Bold)


                        item.SubItems.Add("*").Tag = "melbeto-noleido"

                        ' The count is raised through the property, so the label updates as each
                        ' unread row is added.
                        NumMensajesSinLeer = NumMensajesSinLeer + 1

                    End If


                Else
                    If (dr.Item("flags") = 1) Then
                        item = ListView1.Items.Add(dr.Item("uid"), dr.Item("uid"), 3)


                        item.SubItems.Add(drc.Item("Nombre"))


                        item.SubItems.Add("*").Tag = "melbeto-leido"
                    Else
                        item = ListView1.Items.Add(dr.Item("uid"), dr.Item("uid"), 3)

                        item.SubItems.Add(drc.Item("Nombre"))

                        item.Font = New Font(item.Font, FontStyle.Bold)


                        item.SubItems.Add("*").Tag = "melbeto-noleido"

                        NumMensajesSinLeer = NumMensajesSinLeer + 1
                    End If
                End If

                ' The item keeps the whole result row. The click, menu and activation handlers
                ' read "uid" and "de" from it later.
                item.Tag = dr


                ' For example, loading uids 120 and 118 while _LASTUID is 100 leaves it at 120, so
                ' the next incremental load asks for uid > 120.
                If (dr.Item("uid") > _LASTUID) Then
                    _LASTUID = dr.Item("uid")
                End If


                ' If PARA cannot be read as a string, an empty cell is added instead, so the date
                ' and message subitems stay under their own columns.
                Try
                    item.SubItems.Add(dr.Item("PARA"))
                Catch ex As Exception
                    item.SubItems.Add("")
                End Try


                item.SubItems.Add(dr.Item("fechamensaje"))

                item.SubItems.Add(dr.Item("texto"))


                ' These totals read result columns by position, so they depend on the column order
                ' of SMSREcibidos.
                total = total + dr.Item(1)


                If (dr.Item(4) > 0) Then
                    num = num + dr.Item(4)
                End If

            End If

        Next

        ListView1.EndUpdate()

        ' The count covers every item in the list, including rows appended by earlier incremental
        ' loads.
        info.Text = "Mensajes: " & ListView1.Items.Count
    End Sub

    ''' <summary>
    ''' The inner select maps each message to num = DE, tabl = date and recibidos = 1 - Flags, then
    ''' groups by number. This yields count, latest date, lowest flag (0 if any message is unread)
    ''' and unread total. For example, flags 1, 0, 0 give count 3, Flags 0, recibidos 2. Sorting by
    ''' Flags first puts conversations with unread messages at the top. This query ignores _Filtro
    ''' and the active account.
    ''' </summary>
    Sub cargarConversacionesContactos()

        Dim BBDD As clsBBDD = Conexiones.BBDD

        Dim ds As DataSet

        Dim tcountMensaje As Long = 0
        Dim tMensajes As Long = 0

        Dim SQL As String

        SQL = "SELECT * FROM " & _
"(SELECT Conversaciones.num, Count(Conversaciones.num) AS CuentaDenum, Max(Conversaciones.tabl)  AS tabl, " & _
"Min (Conversaciones.Flags) as Flags, sum(Conversaciones.recibidos) as recibidos FROM " & _
"(Select de as num, FechaMensaje as tabl,Flags,(1-Flags) as recibidos from SMSREcibidos )  AS Conversaciones GROUP BY Conversaciones.num) " & _
"ORDER BY Flags,tabl DESC"

        ds = BBDD.consulta(SQL)

        If ds Is Nothing Then
            Exit Sub
        End If

        Dim item As ListViewItem


        Dim listarcontacto As String

        For Each dr As DataRow In ds.Tables(0).Rows

            ' Non-numeric senders go to the branch below without a contact lookup and are not made
            ' bold for unread messages.
            If (IsNumeric(dr.Item(0))) Then

                listarcontacto = CStr(dr.Item(0))

                If Not listarcontacto.StartsWith("00") Then
                    listarcontacto = "00" & listarcontacto
                End If



                If (listarcontacto <> _MINUMERO) Then


                    ' A Contacto whose DR is Nothing is treated as a number with no matching
                    ' contact.
                    Dim contacto As New Contacto(True, _
                            listarcontacto)

                    If (contacto.DR Is Nothing) Then


                        ' Column 4 holds the unread total. When it is above zero, the label gets a
                        ' suffix and a bold font, for example "Name (2)".
                        If (dr.Item(4) = 0) Then
                            item = ListView1.Items.Add(dr.Item(0))
                            item.ImageIndex = 3

                        Else
                            item = ListView1.Items.Add(dr.Item(0) & " (" & dr.Item(4) & ")")
                            item.ImageIndex = 3
                            item.Font = New Font(item.Font, FontStyle.Bold)
                        End If

                    Else

                        If (dr.Item(4) = 0) Then
                            item = ListView1.Items.Add(contacto.DR("Nombre"))
                            item.ImageIndex = 3
                        Else


                            item = ListView1.Items.Add(contacto.DR("Nombre") & " (" & dr.Item(4) & ")")
                            item.ImageIndex = 3
                            item.Font = New Font(item.Font, FontStyle.Bold)

                        End If
                    End If

                    ' The tag holds the grouped row, and ActivadoItem reads the number from its
                    ' column 0. The tooltip shows the raw number even when the label is a contact
                    ' name.
                    item.Tag = dr
                    item.ToolTipText = dr.Item(0)


                    item.SubItems.Add(dr.Item(1))
                    item.SubItems.Add(dr.Item(2))


                    tMensajes = tMensajes + dr.Item(1)


                    If (dr.Item(4) > 0) Then
                        tcountMensaje = tcountMensaje + dr.Item(4)

                    End If


                End If
            Else
                item = ListView1.Items.Add(dr.Item(0))
                item.ImageIndex = 3

                item.Tag = dr
                item.ToolTipText = dr.Item(0)


                item.SubItems.Add(dr.Item(1))
                item.SubItems.Add(dr.Item(2))


                tMensajes = tMensajes + dr.Item(1)


                If (dr.Item(4) > 0) Then
                    tcountMensaje = tcountMensaje + dr.Item(4)

                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Opens the conversation for the activated row. The grouped view passes the number and the
    ''' item text, which may include the "(n)" suffix. The ungrouped view passes DE and the contact
    ''' column text. The virtual-number view does nothing.
    ''' </summary>
    Private Sub ActivadoItem(ByVal lt As ListViewItem)

        If AgrupaAgrupoPorContactoToolStripMenuItem.Checked Then


            CtrConversacion1.cargar(CType(lt.Tag, DataRow).Item(0), lt.Text)


        ElseIf AgrupaNoAgruparToolStripMenuItem.Checked Then

            CtrConversacion1.cargar(CType(lt.Tag, DataRow).Item("de"), lt.SubItems(1).Text)

        End If

    End Sub


    ''' <summary>
    ''' A left click on the status cell only sends a request: a bold (unread) row asks to be marked
    ''' read, and any other row asks to be marked unread. The row changes when NuevoEvento receives
    ''' the completion event, which also restores the cursor. A click outside any subitem leaves
    ''' SubItem as Nothing, and the catch ignores the resulting exception.
    ''' </summary>
    Private Sub ListView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseDown
        Try
            If (e.Button = Windows.Forms.MouseButtons.Left) Then

                Dim htit As ListViewHitTestInfo = ListView1.HitTest(e.X, e.Y)

                If CStr(htit.SubItem.Tag) = "melbeto-leido" Or _
                CStr(htit.SubItem.Tag) = "melbeto-noleido" Then

                    If htit.Item.Font.Bold Then
                        ListView1.Cursor = Cursors.WaitCursor
                        evento.newLog(clsEvent.eModoEvent.MarcarImapLeido, htit.Item.Tag("uid"))
                    Else
                        ListView1.Cursor = Cursors.WaitCursor
                        evento.newLog(clsEvent.eModoEvent.MarcarImapNoleido, htit.Item.Tag("uid"))
                    End If

                End If

            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' The context menu items are enabled whenever the list has rows, whatever the selection. A
    ''' single selected row loads its conversation; any other selection clears the pane.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        EliminarMensajesSeleccionadosToolStripMenuItem.Enabled = (ListView1.Items.Count > 0)
        MarcarComoLeidoToolStripMenuItem.Enabled = EliminarMensajesSeleccionadosToolStripMenuItem.Enabled
        MarcarSeleccionadosComoNoLeidosToolStripMenuItem.Enabled = EliminarMensajesSeleccionadosToolStripMenuItem.Enabled
        ImportarContactosSeleccionadosToolStripMenuItem.Enabled = EliminarMensajesSeleccionadosToolStripMenuItem.Enabled

        If (ListView1.SelectedItems.Count = 1) Then


            ActivadoItem(ListView1.SelectedItems(0))

        Else
            CtrConversacion1.limpiar()

        End If
    End Sub

    ''' <summary>
    ''' Subscribes to the shared event source and sets the default TOP limit used by the ungrouped
    ''' queries.
    ''' </summary>
    Private Sub ctrSMSRecibidos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddHandler evento.EventReceived, AddressOf NuevoEvento
        _Filtro.MaxLine = 1000
    End Sub


    ''' <summary>
    ''' The grouped view shows aggregate counts, so it is reloaded in full. Otherwise the row found
    ''' by uid is un-bolded, and the count drops only if the row was tagged unread. This means a
    ''' repeated event for the same uid does not lower it twice.
    ''' </summary>
    Private Sub cargarLeido(ByVal uid As String)
        If (AgrupaAgrupoPorContactoToolStripMenuItem.Checked) Then
            cargar()
        Else


            ' IndexOfKey returns -1 for a uid that is not in the list, for example one filtered
            ' out or beyond MaxLine, and the event is then ignored.
            Dim i As Integer = ListView1.Items.IndexOfKey(uid)

            If i > -1 Then
                With ListView1.Items(i)
                    .ImageIndex = 3
                    .Font = New Font(.Font, FontStyle.Regular)

                    If .SubItems(2).Tag = "melbeto-noleido" Then
                        NumMensajesSinLeer = NumMensajesSinLeer - 1
                    End If

                    .SubItems(2).Tag = "melbeto-leido"
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of cargarLeido: the row becomes bold, and the count rises only when the row was
    ''' tagged read.
    ''' </summary>
    Private Sub cargarNoLeido(ByVal uid As String)
        If (AgrupaAgrupoPorContactoToolStripMenuItem.Checked) Then
            cargar()
        Else


            Dim i As Integer = ListView1.Items.IndexOfKey(uid)

            If i > -1 Then
                With ListView1.Items(i)
                    .ImageIndex = 3
                    .Font = New Font(.Font, FontStyle.Bold)

                    If .SubItems(2).Tag = "melbeto-leido" Then
                        NumMensajesSinLeer = NumMensajesSinLeer + 1
                    End If

                    .SubItems(2).Tag = "melbeto-noleido"
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' The event text is looked up as a single uid key. The unread count is adjusted before Remove,
    ''' while the row's tag can still be read.
    ''' </summary>
    Private Sub eliminar(ByVal uid As String)
        If (AgrupaAgrupoPorContactoToolStripMenuItem.Checked) Then
            cargar()
        Else


            Dim i As Integer = ListView1.Items.IndexOfKey(uid)

            If i > -1 Then
                With ListView1.Items(i)
                    If .SubItems(2).Tag = "melbeto-noleido" Then
                        NumMensajesSinLeer = NumMensajesSinLeer - 1
                    End If
                    .Remove()
                    info.Text = "Mensajes: " & ListView1.Items.Count
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the grouped-by-contact view reloads in full. Any other view appends rows newer than
    ''' _LASTUID.
    ''' </summary>
    Private Sub CargarNuevos()
        If (AgrupaAgrupoPorContactoToolStripMenuItem.Checked) Then
            cargar()
        Else
            cargarConversacionesNoAgrupadas(_LASTUID)
        End If

    End Sub

    ''' <summary>
    ''' Dispatches events from evento. New messages trigger a load, and completion events update the
    ''' row and restore the wait cursor set by the request. Error events only restore the cursor,
    ''' and LeidoMensajeImap is ignored.
    ''' </summary>
    Private Sub NuevoEvento(ByVal e As Eventos.clsEvent. _
                       eModoEvent,
                       ByVal texto As String)

        Select Case e

            Case Eventos.clsEvent.eModoEvent.NuevoMensajeImap
                CargarNuevos()
            Case Eventos.clsEvent.eModoEvent.LeidoMensajeImap

            Case Eventos.clsEvent.eModoEvent.MarcadoLecturaListo
                cargarLeido(texto)
                ListView1.Cursor = Cursors.Default
            Case Eventos.clsEvent.eModoEvent.MarcadoNoLecturaListo
                cargarNoLeido(texto)
                ListView1.Cursor = Cursors.Default
            Case Eventos.clsEvent.eModoEvent.MarcadoLecturaError
                ListView1.Cursor = Cursors.Default
            Case Eventos.clsEvent.eModoEvent.MarcadoNoLecturaError
                ListView1.Cursor = Cursors.Default
            Case Eventos.clsEvent.eModoEvent.MensajesImapEliminado
                eliminar(texto)
                ListView1.Cursor = Cursors.Default
        End Select
    End Sub

    Private Sub usrListView_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles ListView1.DrawColumnHeader
        e.DrawDefault = True
    End Sub

    ''' <summary>
    ''' Only draws a frame in color2, inset by one pixel, around selected items. The cell contents
    ''' are painted by usrListView_DrawSubItem.
    ''' </summary>
    Private Sub usrListView_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles ListView1.DrawItem


        If e.Item.Selected Then

            Dim x As Rectangle = e.Item.Bounds

            x.Inflate(-1, -1)

            e.Graphics.DrawRectangle(New Pen(color2), x)

        End If

    End Sub


    ''' <summary>
    ''' Paints each cell. The last column and the other columns are handled separately, but both do
    ''' the same steps. First the background is filled: white, or a color1 band inset vertically by
    ''' one pixel when the row is selected. Then column 0 draws its text 18 pixels in, next to a
    ''' 16x16 icon. Status cells draw image 0 for read and image 1 for unread instead of their "*"
    ''' text. Other cells draw their text with line breaks replaced by one character, so it stays on
    ''' one line.
    ''' </summary>
    Private Sub usrListView_DrawSubItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles ListView1.DrawSubItem
        If e.ColumnIndex = ListView1.Columns.Count - 1 Then


            Dim back As LinearGradientBrush

            If Not e.Item.Selected Then


                If e.Item.Index Mod 2 = 0 Then
                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                Else

                    back = New LinearGradientBrush(e.Bounds, Color.LightGray, Color.White, LinearGradientMode.Horizontal)
                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)

                End If
            Else
                Dim x As Rectangle = e.Bounds


                x.Inflate(0, -1)
                Dim back2 As SolidBrush = New SolidBrush(color1)
                e.Graphics.FillRectangle(back2, x)
            End If

            If e.ColumnIndex = 1 Then
                MsgBox(e.SubItem.Text)
            End If

            ' Reached only when the first column is also the last one.
            If (e.ColumnIndex = 0) Then


                Select Case ListView1.Columns(e.ColumnIndex).TextAlign
                    Case HorizontalAlignment.Right

                        ' Right-aligned columns add the DirectionRightToLeft flag so the text
                        ' draws from the right.
                        e.Graphics.DrawString(Replace(e.SubItem.Text, vbNewLine, Chr(&H7F)), _
                        e.Item.Font, Brushes.Black, e.Bounds.Left + 18, e.Bounds.Top, _
                        New StringFormat(StringFormatFlags.LineLimit Or StringFormatFlags.DisplayFormatControl Or StringFormatFlags.DirectionRightToLeft))

                    Case Else

                        e.Graphics.DrawString(Replace(e.SubItem.Text, vbNewLine, Chr(&H7F)), _
                        e.Item.Font, Brushes.Black, e.Bounds.Left + 18, e.Bounds.Top, _
                        New StringFormat(StringFormatFlags.LineLimit Or StringFormatFlags.DisplayFormatControl))
                End Select


                e.Graphics.DrawImage(ListView1.SmallImageList.Images(Math.Min(e.Item.ImageIndex, ListView1.SmallImageList.Images.Count - 1)), e.Bounds.Left, e.Bounds.Top, 16, 16)

            Else

                ' The status icon is drawn at the subitem's own bounds, and the cell's "*" text is
                ' never drawn.
                If CStr(e.SubItem.Tag) = "melbeto-leido" Then
                    If (ListView1.SmallImageList IsNot Nothing) Then
                        e.Graphics.DrawImage(ListView1.SmallImageList.Images(0), e.SubItem.Bounds.Left, e.SubItem.Bounds.Top, 16, 16)
                    End If
                ElseIf CStr(e.SubItem.Tag) = "melbeto-noleido" Then
                    If (ListView1.SmallImageList IsNot Nothing) Then
                        e.Graphics.DrawImage(ListView1.SmallImageList.Images(1), e.SubItem.Bounds.Left, e.SubItem.Bounds.Top, 16, 16)
                    End If

                Else
                    Select Case ListView1.Columns(e.ColumnIndex).TextAlign
                        Case HorizontalAlignment.Right

                            e.Graphics.DrawString(Replace(e.SubItem.Text, vbNewLine, Chr(&H7F)), _
                            e.Item.Font, Brushes.Black, e.Bounds, _
                            New StringFormat(StringFormatFlags.LineLimit Or StringFormatFlags.DisplayFormatControl Or StringFormatFlags.DirectionRightToLeft))

                        Case Else

                            e.Graphics.DrawString(Replace(e.SubItem.Text, vbNewLine, Chr(&H7F)), _
                            e.Item.Font, Brushes.Black, e.Bounds, _
                            New StringFormat(StringFormatFlags.LineLimit Or StringFormatFlags.DisplayFormatControl))
                    End Select


                End If
            End If

        Else
            ' Columns before the last one; column 0 also draws the row icon.
            If e.ColumnIndex = 0 Then


                If Not e.Item.Selected Then


                    If e.Item.Index Mod 2 = 0 Then
                        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                    Else
                        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                    End If
                Else
                    Dim x As Rectangle = e.Bounds


                    x.Inflate(0, -1)
                    Dim back2 As SolidBrush = New SolidBrush(color1)
                    e.Graphics.FillRectangle(back2, x)
                End If

                ' The 18-pixel offset leaves room for the 16x16 icon drawn at the cell's left
                ' edge. The text here is drawn without replacing line breaks.
                Dim le As Integer = e.Bounds.Left + 18
                Dim t As Integer = e.Bounds.Top + 1

                Select Case ListView1.Columns(e.ColumnIndex).TextAlign
                    Case HorizontalAlignment.Right

                        e.Graphics.DrawString(e.SubItem.Text, _
                        e.Item.Font, Brushes.Black, e.Bounds.Left + 18, e.Bounds.Top + 1, _
                        New StringFormat(StringFormatFlags.LineLimit Or StringFormatFlags.DisplayFormatControl Or StringFormatFlags.DirectionRightToLeft))

                    Case Else

                        e.Graphics.DrawString(e.SubItem.Text, _
                        e.Item.Font, Brushes.Black, e.Bounds.Left + 18, e.Bounds.Top + 1, _
                        New StringFormat(StringFormatFlags.LineLimit Or StringFormatFlags.DisplayFormatControl))
                End Select

                ' Items use ImageIndex 3 of a 3-image list; .NET reads that back as the last image, Mono does not.
                If (ListView1.SmallImageList IsNot Nothing) Then
                    e.Graphics.DrawImage(ListView1.SmallImageList.Images(Math.Min(e.Item.ImageIndex, ListView1.SmallImageList.Images.Count - 1)), e.Bounds.Left, e.Bounds.Top, 16, 16)
                End If

            Else
                If Not e.Item.Selected Then


                    If e.Item.Index Mod 2 = 0 Then
                        e.Graphics.FillRectangle(Brushes.White, e.Bounds)

                    Else
                        Dim b As LinearGradientBrush = New LinearGradientBrush(e.Item.Bounds, Color.LightGray, Color.White, LinearGradientMode.Horizontal)
                        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                    End If
                Else
                    Dim x As Rectangle = e.Bounds


                    x.Inflate(0, -1)
                    Dim back2 As SolidBrush = New SolidBrush(color1)
                    e.Graphics.FillRectangle(back2, x)
                End If

                If CStr(e.SubItem.Tag) = "melbeto-leido" Then
                    If (ListView1.SmallImageList IsNot Nothing) Then
                        e.Graphics.DrawImage(ListView1.SmallImageList.Images(0), e.SubItem.Bounds.Left, e.SubItem.Bounds.Top, 16, 16)
                    End If
                ElseIf CStr(e.SubItem.Tag) = "melbeto-noleido" Then
                    If (ListView1.SmallImageList IsNot Nothing) Then
                        e.Graphics.DrawImage(ListView1.SmallImageList.Images(1), e.SubItem.Bounds.Left, e.SubItem.Bounds.Top, 16, 16)
                    End If

                Else
                    Select Case ListView1.Columns(e.ColumnIndex).TextAlign
                        Case HorizontalAlignment.Right

                            e.Graphics.DrawString(Replace(e.SubItem.Text, vbNewLine, Chr(&H7F)), _
                            e.Item.Font, Brushes.Black, e.Bounds, _
                            New StringFormat(StringFormatFlags.LineLimit Or StringFormatFlags.DisplayFormatControl Or StringFormatFlags.DirectionRightToLeft))

                        Case Else

                            e.Graphics.DrawString(Replace(e.SubItem.Text, vbNewLine, Chr(&H7F)), _
                            e.Item.Font, Brushes.Black, e.Bounds, _
                            New StringFormat(StringFormatFlags.LineLimit Or StringFormatFlags.DisplayFormatControl))
                    End Select


                End If

            End If


        End If

    End Sub

    ''' <summary>
    ''' Only the ungrouped view resizes the message column: width minus 418, applied only when above
    ''' 10. For example, 800 pixels gives 382. The try covers the case where the list has no
    ''' columns.
    ''' </summary>
    Private Sub ListView1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Resize
        If (AgrupaNoAgruparToolStripMenuItem.Checked) Then
            Dim w As Integer = ListView1.Width - 418
            Try
                If w > 10 Then ListView1.Columns(ListView1.Columns.Count - 1).Width = w
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Sends one mark-read request per selected row and shows the wait cursor until a completion
    ''' event arrives. Nothing happens in the grouped view.
    ''' </summary>
    Private Sub MarcarComoLeidoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarcarComoLeidoToolStripMenuItem.Click
        If (AgrupaAgrupoPorContactoToolStripMenuItem.Checked) Then

        ElseIf (AgrupaNoAgruparToolStripMenuItem.Checked) Then


            For Each lt As ListViewItem In ListView1.SelectedItems
                ListView1.Cursor = Cursors.WaitCursor
                evento.newLog(clsEvent.eModoEvent.MarcarImapLeido, lt.Tag("uid"))

            Next
        End If

    End Sub

    ''' <summary>
    ''' Same as marking read, but each request asks for the unread state.
    ''' </summary>
    Private Sub MarcarSeleccionadosComoNoLeidosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarcarSeleccionadosComoNoLeidosToolStripMenuItem.Click
        If (AgrupaAgrupoPorContactoToolStripMenuItem.Checked) Then

        ElseIf (AgrupaNoAgruparToolStripMenuItem.Checked) Then


            For Each lt As ListViewItem In ListView1.SelectedItems
                ListView1.Cursor = Cursors.WaitCursor
                evento.newLog(clsEvent.eModoEvent.MarcarImapNoleido, lt.Tag("uid"))
            Next
        End If

    End Sub

    ''' <summary>
    ''' After confirmation, the selected uids are joined with commas and sent in batches of 50 per
    ''' event. For example, 120 selected rows produce events with 50, 50 and 20 uids. The counter
    ''' resets to 50 after each send, and the final partial batch is sent after the loop.
    ''' </summary>
    Private Sub EliminarMensajesSeleccionadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarMensajesSeleccionadosToolStripMenuItem.Click

        If Not MsgBox("¿Está seguro que desea eliminar los mensajes sleccionados?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Eliminar mensajes") = MsgBoxResult.Yes Then Exit Sub

        If (AgrupaAgrupoPorContactoToolStripMenuItem.Checked) Then

        ElseIf (AgrupaNoAgruparToolStripMenuItem.Checked) Then

            Dim mns As String = ""
            Dim limit As Integer = 50
            For Each lt As ListViewItem In ListView1.SelectedItems
                ListView1.Cursor = Cursors.WaitCursor
                mns = mns & IIf(mns = "", lt.Tag("uid"), "," & lt.Tag("uid"))

                limit = limit - 1
                If limit = 0 Then
                    limit = 50
                    If (mns <> "") Then
                        evento.newLog(clsEvent.eModoEvent.MarcadoImapEliminado, mns)
                    End If
                    mns = ""
                End If
            Next
            If (mns <> "") Then
                evento.newLog(clsEvent.eModoEvent.MarcadoImapEliminado, mns)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting every row fires SelectedIndexChanged for each item.
    ''' </summary>
    Private Sub TodosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TodosToolStripMenuItem.Click
        For Each lt As ListViewItem In ListView1.Items
            lt.Selected = True
        Next
    End Sub

    Private Sub NingunoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NingunoToolStripMenuItem.Click
        For Each lt As ListViewItem In ListView1.SelectedItems
            lt.Selected = False
        Next
    End Sub


    ''' <summary>
    ''' Opens the find form over this list without blocking. ToolStripButton1 opens the same form
    ''' modally and disposes it afterwards.
    ''' </summary>
    Private Sub BuscarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuscarToolStripMenuItem.Click
        Dim lvbuscar As New frmListViewFind
        lvbuscar.cargar(ListView1)
        lvbuscar.Show()
    End Sub

    ''' <summary>
    ''' Starts from the row after the first selected one, or from index 1 when nothing is selected.
    ''' It searches item and subitem text for _textoBuscar without prefix matching and, on a hit,
    ''' selects only that row and scrolls to it. A blank search text does nothing.
    ''' </summary>
    Private Sub BuscarSiguienteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim indexinicio As Long = 1

        If ListView1.SelectedItems.Count > 0 Then
            indexinicio = ListView1.SelectedItems(0).Index + 1
        End If
        If _textoBuscar.Trim <> "" Then
            Dim ltem As ListViewItem

            ltem = ListView1.FindItemWithText(_textoBuscar, True, indexinicio, False)
            If Not ltem Is Nothing Then
                For Each lt As ListViewItem In ListView1.SelectedItems
                    lt.Selected = False
                Next
                ltem.Selected = True

                ltem.EnsureVisible()
            End If

        End If


    End Sub

    ''' <summary>
    ''' Builds one "number;contact column" line per selected row, joined by line feeds. The final
    ''' line feed is trimmed before the text goes to the import form. For example, two selected rows
    ''' give "a;x" and "b;y" on separate lines.
    ''' </summary>
    Private Sub ImportarContactosSeleccionadosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportarContactosSeleccionadosToolStripMenuItem.Click
        Dim txt As String = ""
        For Each lt As ListViewItem In ListView1.SelectedItems

            txt = txt & CType(lt.Tag, DataRow).Item("de") & ";" & lt.SubItems(1).Text & vbLf

        Next
        If txt <> "" Then
            txt = txt.Substring(0, txt.Length - 1)


            Dim fm As New frmImportContactNEW
            fm.importarEstosDatos(txt)
            fm.Show()
        Else
            MsgBox("No hay datos para importar a su agenda", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Assigning a new sorter makes the ListView sort at once, always ascending, using the type
    ''' detected for the column.
    ''' </summary>
    Public Sub SortingColumn(ByVal columnIndex As Integer)
        ListView1.ListViewItemSorter = New CmeSorter(columnIndex, DetectColumnType(ListView1, columnIndex), SortOrder.Ascending)
    End Sub

    ''' <summary>
    ''' The first non-empty cell sets the candidate type, trying a number before a date. Every later
    ''' non-empty cell must parse as that same type, or the whole column is text. Empty cells and
    ''' rows without that subitem are ignored. For example, "12" and "3.5" give number, "12" and
    ''' "abc" give text, and an all-empty column gives text. Parsing follows the current culture,
    ''' and Finally restores the cursor on every return path.
    ''' </summary>
    Public Function DetectColumnType(ByVal theListView As ListView, ByVal columnIndex As Integer) As CmeSorter.colType
        Dim isDate As Integer
        Dim isNumber As Integer

        If theListView Is Nothing Then Return CmeSorter.colType.colText
        If columnIndex < 0 Then Return CmeSorter.colType.colText


        Try
            theListView.Cursor = Cursors.WaitCursor

            Dim d As DateTime
            Dim n As Double

            For Each lvi As ListViewItem In theListView.Items
                If columnIndex < lvi.SubItems.Count Then
                    Dim cellText As String = lvi.SubItems(columnIndex).Text
                    If Len(cellText) > 0 Then
                        If isNumber > 0 Then
                            Try
                                n = Double.Parse(cellText)
                                ' continue with the loop
                            Catch
                                Return CmeSorter.colType.colText
                            End Try
                        ElseIf isDate > 0 Then
                            Try
                                d = DateTime.Parse(cellText)
                                ' continue with the loop
                            Catch
                                Return CmeSorter.colType.colText
                            End Try
                        Else
                            Try
                                n = Double.Parse(cellText)
                                isNumber += 1
                            Catch
                                Try
                                    d = DateTime.Parse(cellText)
                                    isDate += 1
                                Catch
                                    Return CmeSorter.colType.colText
                                End Try
                            End Try
                        End If
                    End If
                End If
            Next

            If isDate > 0 Then
                Return CmeSorter.colType.colDate
            ElseIf isNumber > 0 Then
                Return CmeSorter.colType.colNumber
            Else
                Return CmeSorter.colType.colText
            End If
        Finally
            theListView.Cursor = Cursors.Default
        End Try

    End Function

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim lvbuscar As New frmListViewFind
        lvbuscar.cargar(ListView1)
        lvbuscar.ShowDialog()
        lvbuscar.Dispose()

    End Sub

    ''' <summary>
    ''' The handler is attached before ShowDialog, so Filtrado runs while the modal dialog is open.
    ''' It is removed before the dialog is disposed. The current filter values prefill the dialog.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        Dim onf As New frmFiltroSMSREcibidos
        AddHandler onf.Filtrado, AddressOf Filtrado


        onf.cargar(_Filtro.MaxLine, _Filtro.Telefono, _Filtro.Texto, _Filtro.FechaIni, _Filtro.FechaFin, _Filtro.noleidos)
        onf.ShowDialog()

        RemoveHandler onf.Filtrado, AddressOf Filtrado
        onf.Dispose()
    End Sub

    ''' <summary>
    ''' Stores every filter value and then reloads; only the ungrouped loader applies them.
    ''' </summary>
    Private Sub Filtrado(ByVal maxLines As Long, ByVal Remitente As String, ByVal Texto As String, ByVal fechaini As String, ByVal fechafin As String, ByVal noleidos As Boolean)
        _Filtro.MaxLine = maxLines
        _Filtro.Telefono = Remitente
        _Filtro.Texto = Texto
        _Filtro.FechaIni = fechaini
        _Filtro.FechaFin = fechafin
        _Filtro.noleidos = noleidos

        cargar()

    End Sub


    ''' <summary>
    ''' Search text for the find-next handler.
    ''' </summary>
    Dim _textoBuscar As String = ""

    ''' <summary>
    ''' The string fields start as Nothing, which VB's "&lt;&gt;" compares as equal to "", so unset
    ''' fields add no condition. MaxLine stays 0 until Load sets 1000. The dates are strings
    ''' converted by CDate only when the query is built, and both must be set for the range to
    ''' apply.
    ''' </summary>
    Dim _Filtro As _TFiltro
    Friend Structure _TFiltro
        Dim MaxLine As Long
        Dim Telefono As String
        Dim FechaIni As String
        Dim FechaFin As String
        Dim Texto As String
        Dim noleidos As Boolean
    End Structure

End Class
