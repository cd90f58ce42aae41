''' <summary>
''' A contact search form builds a WHERE clause from its filter boxes, runs it against the contactos
''' table and lists the matches in UsrListView1, with the mobile number as the item text and
''' idcontacto in Tag. The delete, list, send and export buttons act on those Tag ids, either for
''' every shown row or only the selected ones, chosen through frmSelectLVmodo. After a delete or a
''' list association, _CargamosLista is set and the search is rerun, so the rows and both list
''' combos are rebuilt. _LISTASeleccionada carries the list filter across that rebuild so
''' cargarListas can select it again.
''' </summary>
Public Class frmBusquedaAvanzada
    ''' <summary>
    ''' Raised once per contact by btnSend_Click, with text shaped as "nombre
    ''' apellidos&lt;movil&gt;".
    ''' </summary>
    Public Event Enviar(ByVal movil As String)

    ''' <summary>
    ''' Set by btnEliminar_Click and btnLista_Click so that the search they rerun also reloads the
    ''' list combos; Button1_Click clears it once it has reloaded them.
    ''' </summary>
    Private _CargamosLista As Boolean = False
    ''' <summary>
    ''' Id of the list used as a filter in the last search, or 0 when no list was used; cargarListas
    ''' reselects that list after rebuilding the combo.
    ''' </summary>
    Private _LISTASeleccionada As Long = 0
    Private _SoloExportar As Boolean = False

    ''' <summary>
    ''' Runs a search with whatever is in the filter boxes, then the export flow; Button2_Click
    ''' exits quietly if the search found no rows.
    ''' </summary>
    Public Sub SoloExportar()
        _SoloExportar = True
        ' Index 0 of cmbLogico gives "and", and index 0 of cmbSexo adds no sex clause.
        cmbLogico.SelectedIndex = 0
        cmbSexo.SelectedIndex = 0

        Button1_Click(Nothing, Nothing)
        Button2_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Each image's index in ImageList1 is its position in the add order below, and the ImageIndex
    ''' values set further down depend on that order; index 0 is also the icon Button1_Click gives
    ''' every result row.
    ''' </summary>
    Private Sub frmBusquedaAvanzada_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'cargamos iconos de esta ventana...
        ImageList1.Images.Add(My.Resources.card_user)
        ImageList1.Images.Add(My.Resources.buscar)
        ImageList1.Images.Add(My.Resources.export)
        ImageList1.Images.Add(My.Resources.edit_remove)
        ImageList1.Images.Add(My.Resources.mensajes)
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.import)


        ' las acciones
        Button1.ImageIndex = 1
        Button2.ImageIndex = 2

        ' These numbers point at the images added above, so inserting or reordering an image
        ' shifts which icon each button shows.
        btnEliminar.ImageIndex = 3
        btnSend.ImageIndex = 4
        btnCerrar.ImageIndex = 5
        btnLista.ImageIndex = 6

        cmbLogico.SelectedIndex = 0
        cmbSexo.SelectedIndex = 0

        ' The second column takes the rest of the list view's width after the first column, less a
        ' 30 pixel margin.
        ColumnHeader2.Width = UsrListView1.Width - ColumnHeader1.Width - 30

        cargarListas()
    End Sub

    ''' <summary>
    ''' Both combos are rebuilt from a new Listas collection. cmbListas starts with an empty entry
    ''' that means no list filter. cmbListaAsociar starts with "Ninguna" at index 0 and "Nueva
    ''' Lista" at index 1, so real lists begin at index 2; cmbListaAsociar_SelectedIndexChanged and
    ''' btnLista_Click rely on those two positions.
    ''' </summary>
    Private Sub cargarListas()

        Dim l As Lista

        cmbListas.Items.Clear()
        cmbListaAsociar.Items.Clear()


        Dim todasListas As New Listas


        ' Lista items show their Texto member, while the plain string entries show as they are.
        cmbListas.DisplayMember = "Texto"
        cmbListaAsociar.DisplayMember = "Texto"

        cmbListas.Items.Add("")

        cmbListaAsociar.Items.Add("Ninguna")
        cmbListaAsociar.Items.Add("Nueva Lista")

        For Each l In todasListas
            cmbListas.Items.Add(l)
            cmbListaAsociar.Items.Add(l)

            ' Selects the list that the previous search filtered by, so a search rerun after a
            ' delete or association keeps the same list filter.
            If _LISTASeleccionada = l.DR("idListaContactos") Then
                cmbListas.SelectedItem = l
            End If
        Next

        ' With no remembered list, the empty entry is selected, which Button1_Click reads as no
        ' list filter.
        If _LISTASeleccionada = 0 Then
            cmbListas.SelectedIndex = 0
        End If
        ' The association combo always returns to "Ninguna", and its change handler then disables
        ' btnLista.
        cmbListaAsociar.SelectedIndex = 0

    End Sub

    Private Sub frmBusquedaAvanzada_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Any error from setting the width below is skipped, so a resize never stops on it.
        On Error Resume Next

        ' Uses the same width rule as the Load handler.
        ColumnHeader2.Width = UsrListView1.Width - ColumnHeader1.Width - 30
    End Sub

    ''' <summary>
    ''' Each filter group is built as its own string. The groups are then wrapped in parentheses and
    ''' joined with the and/or chosen in cmbLogico. The query runs once, and the list view is
    ''' refilled from the rows it returns.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The button stays disabled until the end of the method. DoEvents lets the cursor and
        ' "Buscando ..." label repaint before the query blocks the form.
        Button1.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        lblInfo.Text = "Buscando ..."

        Application.DoEvents()

        UsrListView1.Items.Clear()


#Region "Varialbes Búsqueda"

        Dim queryWhere As String = ""
        Dim queryWhereCualquiera As String = ""
        Dim queryCP As String = ""
        Dim queryLista As String = ""
        Dim queryFN As String = ""
        Dim queryEdad As String = ""
        Dim queryEmpresa As String = ""


        Dim queryWhereSexo As String = ""

        Dim logico As String = ""
        Dim auxtxt As String = ""

        Dim queryFinal As String = ""


        ' Index 0 gives "and" and index 1 gives "or"; the chosen word joins both the single-field
        ' clauses and the groups combined at the end.
        Select Case cmbLogico.SelectedIndex
            Case 0
                logico = "and"
            Case 1
                logico = "or"
        End Select

#End Region
#Region "Textos"
        ' Each non-empty box adds a LIKE clause joined by logico. For example, nombre "Ana" and
        ' apellidos "Ruiz" under "and" give "(nombre like '%Ana%') and (apellidos like '%Ruiz%')".
        WhereCreateTXT("tratamiento", txtTratamiento.Text, queryWhere, logico)
        WhereCreateTXT("nombre", txtNombre.Text, queryWhere, logico)
        WhereCreateTXT("apellidos", txtApellidos.Text, queryWhere, logico)
        WhereCreateTXT("movil", txtMovil.Text, queryWhere, logico)
        WhereCreateTXT("alias", txtAlias.Text, queryWhere, logico)
        WhereCreateTXT("etiquetas", txtEtiquetas.Text, queryWhere, logico)
        WhereCreateTXT("email", txtEmail.Text, queryWhere, logico)
        WhereCreateTXT("localizacion", txtLocalizacion.Text, queryWhere, logico)
        WhereCreateTXT("comentario", txtNotas.Text, queryWhere, logico)
        WhereCreateTXT("Empresa", txtEmpresa.Text, queryWhere, logico)
        ' The Operador filter reads the text of cmdOperador.
        WhereCreateTXT("Operador", cmdOperador.Text, queryWhere, logico)

        'Cualquiera Campo------------------


        WhereCreateCualquiera("tratamiento", txtCualquiera.Text, queryWhereCualquiera)
        ' The same text is tried against every field and always joined with OR, so a match in any
        ' one field is enough. The group as a whole is joined to the others with logico.
        WhereCreateCualquiera("nombre", txtCualquiera.Text, queryWhereCualquiera)
        WhereCreateCualquiera("apellidos", txtCualquiera.Text, queryWhereCualquiera)
        WhereCreateCualquiera("movil", txtCualquiera.Text, queryWhereCualquiera)
        WhereCreateCualquiera("alias", txtCualquiera.Text, queryWhereCualquiera)
        WhereCreateCualquiera("etiquetas", txtCualquiera.Text, queryWhereCualquiera)
        WhereCreateCualquiera("email", txtCualquiera.Text, queryWhereCualquiera)
        WhereCreateCualquiera("localizacion", txtCualquiera.Text, queryWhereCualquiera)
        WhereCreateCualquiera("comentario", txtCualquiera.Text, queryWhereCualquiera)
        WhereCreateCualquiera("Empresa", txtCualquiera.Text, queryWhereCualquiera)
        WhereCreateCualquiera("Operador", txtCualquiera.Text, queryWhereCualquiera)

#End Region
#Region "Otros campos"
        ' Index 1 keeps values starting with h, index 2 keeps values starting with m, and index 0
        ' adds no clause.
        Select Case cmbSexo.SelectedIndex
            Case 1 : queryWhereSexo = "(sexo like 'h%')"
            Case 2 : queryWhereSexo = "(sexo like 'm%')"
        End Select

        ' A non-empty combo text means a Lista item is selected. Its id filters through the
        ' relation table, and the id is also remembered for cargarListas.
        If cmbListas.Text <> "" Then
            Dim idLista As Long
            idLista = CType(cmbListas.SelectedItem, garverix.Lista).DR("IdListaContactos")
            queryLista = "idContacto in (select idcontacto from Rel_ListaContactos_Contactos where IdListaContactos=" & idLista & ")"
            _LISTASeleccionada = idLista
        Else
            _LISTASeleccionada = 0
        End If


#End Region
#Region "Codigos Postales"

        ' Both bounds give an inclusive range, and one bound gives a single comparison. For
        ' example, 28000 and 28999 give "(CP>=28000 AND CP<=28999)". A bound that is not numeric
        ' clears its box and adds no CP clause; when both are filled, one bad value clears both
        ' boxes.
        If txtCPMin.Text <> "" And txtCPMax.Text <> "" Then

            If IsNumeric(txtCPMin.Text) And IsNumeric(txtCPMax.Text) Then
                queryCP = "(CP>=" & txtCPMin.Text & " AND CP<=" & txtCPMax.Text & ")"
            Else
                txtCPMin.Text = ""
                txtCPMax.Text = ""
            End If

        ElseIf txtCPMin.Text <> "" Then

            If IsNumeric(txtCPMin.Text) Then
                queryCP = "(CP>=" & txtCPMin.Text & ")"
            Else
                txtCPMin.Text = ""
            End If

        ElseIf txtCPMax.Text <> "" Then

            If IsNumeric(txtCPMax.Text) Then
                queryCP = "(CP<=" & txtCPMax.Text & ")"
            Else
                txtCPMax.Text = ""
            End If

        End If


#End Region
#Region "Fechas"
        If dtpFNacMin.Enabled And dtpFNacMax.Enabled Then
            ' The upper date is moved one day later and left out of the range, so contacts born
            ' on the chosen last day still match even if the stored value has a time of day. The
            ' dates are written month first inside # marks, which is how the query text reads date
            ' literals.
            queryFN = "(FECHANACIMIENTO >=#" & Format(dtpFNacMin.Value, "MM/dd/yyyy") & "# AND FECHANACIMIENTO <#" & Format(dtpFNacMax.Value.AddDays(1), "MM/dd/yyyy") & "#)"
        ElseIf dtpFNacMin.Enabled Then
            ' A picker counts as a bound only while it is enabled, and the LinkLabels toggle that
            ' state.
            queryFN = "(FECHANACIMIENTO >=#" & Format(dtpFNacMin.Value, "MM/dd/yyyy") & "#)"
        ElseIf dtpFNacMax.Enabled Then
            ' Used alone, the upper bound compares with <= on the chosen date itself, without
            ' moving it to the next day as the paired case does.
            queryFN = "(FECHANACIMIENTO <=#" & Format(dtpFNacMax.Value, "MM/dd/yyyy") & "#)"
        End If

        ' Age boxes that are not numeric are emptied, so they act as if no age was given.
        If Not IsNumeric(txtEdadMin.Text) Then
            txtEdadMin.Text = ""
        End If

        If Not IsNumeric(txtEdadMax.Text) Then
            txtEdadMax.Text = ""
        End If


        If txtEdadMin.Text <> "" And txtEdadMax.Text <> "" Then

            ' An age becomes a birth date by subtracting that many years from now. With minimum 20
            ' and maximum 30, f1 is 20 years back and f2 is 30 years back, so f2 is the earlier
            ' date. Both are passed to BETWEEN in that order.
            Dim f1 As Date = DateAdd(DateInterval.Year, -CInt(txtEdadMin.Text), Now)
            Dim f2 As Date = DateAdd(DateInterval.Year, -CInt(txtEdadMax.Text), Now)

            queryEdad = "(FECHANACIMIENTO BETWEEN #" & Format(f1, "MM/dd/yyyy") & "# AND #" & Format(f2, "MM/dd/yyyy") & "#)"

        ElseIf txtEdadMin.Text <> "" Then

            ' Only a minimum age: the contact must be born on or before the date that many years
            ' back.
            Dim f1 As Date = DateAdd(DateInterval.Year, -CInt(txtEdadMin.Text), Now)

            queryEdad = "(FECHANACIMIENTO <=#" & Format(f1, "MM/dd/yyyy") & "#)"

        ElseIf txtEdadMax.Text <> "" Then

            ' Only a maximum age: the contact must be born on or after the date that many years
            ' back.
            Dim f1 As Date = DateAdd(DateInterval.Year, -CInt(txtEdadMax.Text), Now)

            queryEdad = "(FECHANACIMIENTO >=#" & Format(f1, "MM/dd/yyyy") & "#)"

        End If

#End Region

        ' The groups are appended in a fixed order. A group gets the logico joiner only when
        ' something is already in queryFinal, so the first non-empty group never starts with "and"
        ' or "or". Under "or", matching any one group is enough.
        If queryWhere <> "" Then queryFinal = " (" & queryWhere & ") "
        If queryWhereCualquiera <> "" Then
            If queryFinal <> "" Then
                queryFinal = queryFinal & " " & logico & " "
            End If
            queryFinal = queryFinal & " (" & queryWhereCualquiera & ") "
        End If

        If queryWhereSexo <> "" Then
            If queryFinal <> "" Then
                queryFinal = queryFinal & " " & logico & " "
            End If
            queryFinal = queryFinal & " (" & queryWhereSexo & ") "
        End If

        If queryLista <> "" Then
            If queryFinal <> "" Then
                queryFinal = queryFinal & " " & logico & " "
            End If
            queryFinal = queryFinal & " (" & queryLista & ") "
        End If

        If queryCP <> "" Then
            If queryFinal <> "" Then
                queryFinal = queryFinal & " " & logico & " "
            End If
            queryFinal = queryFinal & " (" & queryCP & ") "
        End If
        If queryFN <> "" Then
            If queryFinal <> "" Then
                queryFinal = queryFinal & " " & logico & " "
            End If
            queryFinal = queryFinal & " (" & queryFN & ") "
        End If

        If queryEdad <> "" Then
            If queryFinal <> "" Then
                queryFinal = queryFinal & " " & logico & " "
            End If
            queryFinal = queryFinal & " (" & queryEdad & ") "
        End If

        If queryEmpresa <> "" Then
            If queryFinal <> "" Then
                queryFinal = queryFinal & " " & logico & " "
            End If
            queryFinal = queryFinal & " (" & queryEmpresa & ") "
        End If



        'Ejecución de la consulta.
        If queryFinal <> "" Then queryFinal = " WHERE " & queryFinal
        ' With every filter empty, no WHERE is added and all contacts are returned.
        Dim ds As DataSet = Conexiones.BBDD.consulta("SELECT * FROM contactos" & queryFinal)

        ' When a DataSet comes back, each row becomes an item with icon 0 and the mobile as text.
        ' Tag holds idcontacto, which every action button later reads.
        If Not ds Is Nothing Then
            For Each dr As DataRow In ds.Tables(0).Rows
                Dim a As ListViewItem
                a = UsrListView1.Items.Add(CStr(dr("movil")), 0)
                a.Tag = dr("idcontacto")

                ' A null surname shows only the first name, without a trailing space.
                If dr("apellidos") Is System.DBNull.Value Then
                    a.SubItems.Add(dr("nombre"))
                Else
                    a.SubItems.Add(dr("nombre") & " " & dr("apellidos"))
                End If
            Next
        End If

        ' The count shown is the number of rows now in the list view.
        lblInfo.Text = UsrListView1.Items.Count & " Contactos encontrados."

        ' The list combos are reloaded only after a delete or an association, because those can
        ' create lists or change their members.
        If _CargamosLista Then
            _CargamosLista = False
            cargarListas()
        End If

        Button1.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds one LIKE clause to the ByRef string, joined by Logico when the string already has
    ''' clauses. Single quotes are doubled so the text stays inside one literal: O'Neil becomes
    ''' '%O''Neil%'. Blank text adds nothing.
    ''' </summary>
    Private Sub WhereCreateTXT(ByVal campoBBDD As String, ByVal txt As String, ByRef where As String, ByVal Logico As String)
        If txt.Trim <> "" Then
            If where <> "" Then
                where &= " " & Logico & " (" & campoBBDD & " like '%" & txt.Trim.Replace("'", "''") & "%')"
            Else
                where = "(" & campoBBDD & " like '%" & txt.Trim.Replace("'", "''") & "%')"
            End If
        End If
    End Sub

    Private Sub WhereCreateCheck(ByVal campoBBDD As String, ByVal txt As String, ByRef where As String, ByVal Logico As String)
        If txt.Trim <> "" Then
            If where <> "" Then
                where &= " " & Logico & " (" & campoBBDD & "=" & txt.Trim & ")"
            Else
                where = "(" & campoBBDD & "=" & txt.Trim & ")"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like WhereCreateTXT, but the joiner is always OR.
    ''' </summary>
    Private Sub WhereCreateCualquiera(ByVal campoBBDD As String, ByVal txt As String, ByRef where As String)
        If txt.Trim <> "" Then
            If where <> "" Then
                where &= " OR (" & campoBBDD & " like '%" & txt.Trim.Replace("'", "''") & "%')"
            Else
                where = "(" & campoBBDD & " like '%" & txt.Trim.Replace("'", "''") & "%')"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the edit dialog modally for the contact whose id is in the activated item's Tag.
    ''' </summary>
    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        Dim a As New frmContactoEdit

        a.IdContacto = lt.Tag
        a.ShowDialog()
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' With a selection, the dialog result Yes means all shown rows, No means only the selected
    ''' rows, and Cancel stops. Any choice is then confirmed. Each id is deleted with its own query
    ''' and logged. A CambioContactos event is raised, and the search is rerun.
    ''' </summary>
    Private Sub btnEliminar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        If UsrListView1.Items.Count = 0 Then Exit Sub

        Dim ListaBorrar As Object
        ' ListaBorrar is Object so it can hold either the full item collection or the selected
        ' items; its Count is resolved at run time.
        ListaBorrar = UsrListView1.Items


        If UsrListView1.SelectedItems.Count > 0 Then

            'Preguntamos si quiere eliminar todos o los seleccionados
            Dim SelectLV As New frmSelectLVmodo()

            SelectLV.Icon = Me.Icon
            SelectLV.Text = "Seleccione que Contactos desea eliminar"
            SelectLV.RadioButton1.Text = "Eliminar los " & UsrListView1.Items.Count & " Contactos buscados."
            SelectLV.RadioButton2.Text = "Eliminar sólo los " & UsrListView1.SelectedItems.Count & " Contacto/s seleccionados."

            Select Case SelectLV.ShowDialog(Me)
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
                Case Windows.Forms.DialogResult.Yes
                    ListaBorrar = UsrListView1.Items
                    If MsgBox("¿Está seguro que desea eliminar los " & ListaBorrar.count & " contactos?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, ApplicationName) <> MsgBoxResult.Yes Then Exit Sub
                Case Windows.Forms.DialogResult.No
                    ListaBorrar = UsrListView1.SelectedItems
                    If MsgBox("¿Está seguro que desea eliminar los " & ListaBorrar.count & " contactos?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, ApplicationName) <> MsgBoxResult.Yes Then Exit Sub
            End Select

        Else
            If MsgBox("¿Está seguro que desea eliminar los " & ListaBorrar.count & " contactos buscados?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, ApplicationName) <> MsgBoxResult.Yes Then Exit Sub
        End If


        Me.Cursor = Cursors.WaitCursor

        btnEliminar.Enabled = False
        lblInfo.Text = "Eliminando Contactos ..."

        ' Lets the disabled button, cursor and label repaint before the deletes run.
        Application.DoEvents()

        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "-------------------------------------------------------------------", Nothing)
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Eliminando contactos - Busqueda Avanzada", Nothing)
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "-------------------------------------------------------------------", Nothing)

        Dim a As ListViewItem
        ' The list view is not changed inside this loop; the deleted rows disappear only when the
        ' search reruns.
        For Each a In ListaBorrar
            Conexiones.BBDD.consulta("delete * from Contactos where idContacto=" & a.Tag)
            ' SubItems(1) is the name column filled by Button1_Click.
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Contacto Eliminado: " & a.Text & " -> " & a.SubItems(1).Text, Nothing)

        Next

        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "-------------------------------------------------------------------", Nothing)

        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioContactos, "")

        ' Makes the rerun search reload the list combos too.
        _CargamosLista = True

        Me.Cursor = Cursors.Default
        btnEliminar.Enabled = True
        ' Reruns the search with the same filters, so the deleted rows drop out of the view.
        Button1_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' "Nueva Lista" at index 1 is the only entry that enables the name box; any entry after
    ''' "Ninguna" enables the button.
    ''' </summary>
    Private Sub cmbListaAsociar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbListaAsociar.SelectedIndexChanged
        txtNuevaLista.Enabled = (cmbListaAsociar.SelectedIndex = 1)
        btnLista.Enabled = (cmbListaAsociar.SelectedIndex > 0)
    End Sub

    ''' <summary>
    ''' Uses the same all-or-selected choice and confirmation as the delete button. The target list
    ''' is then created or taken from the combo, and each Tag id is added to it.
    ''' </summary>
    Private Sub btnLista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLista.Click
        If UsrListView1.Items.Count = 0 Then Exit Sub

        Dim ListaAsociar As Object
        ListaAsociar = UsrListView1.Items


        If UsrListView1.SelectedItems.Count > 0 Then

            'Preguntamos si quiere asociar todos o los seleccionados
            Dim SelectLV As New frmSelectLVmodo()

            SelectLV.Icon = Me.Icon
            SelectLV.Text = "Seleccione que Contactos para la Lista"
            SelectLV.RadioButton1.Text = "Asociar los " & UsrListView1.Items.Count & " Contactos buscados."
            SelectLV.RadioButton2.Text = "Asociar sólo los " & UsrListView1.SelectedItems.Count & " Contacto/s seleccionados."

            Select Case SelectLV.ShowDialog(Me)
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
                Case Windows.Forms.DialogResult.Yes
                    ListaAsociar = UsrListView1.Items
                    If MsgBox("¿Está seguro que desea asociar los " & ListaAsociar.count & " contactos a la lista?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, ApplicationName) <> MsgBoxResult.Yes Then Exit Sub
                Case Windows.Forms.DialogResult.No
                    ListaAsociar = UsrListView1.SelectedItems
                    If MsgBox("¿Está seguro que desea asociar los " & ListaAsociar.count & " contactos seleccionados de la lista?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, ApplicationName) <> MsgBoxResult.Yes Then Exit Sub
            End Select

        Else
            If MsgBox("¿Está seguro que desea asociar los " & ListaAsociar.count & " contactos a la lista?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, ApplicationName) <> MsgBoxResult.Yes Then Exit Sub
        End If

        'Seleccionamos o creamos la Lista
        Dim idLista As Long = 0
        Dim lst As garverix.Lista

        ' A new list needs a name. It is saved through Lista(0).update, and its id is taken from
        ' the last insert, so nothing may insert in between.
        If cmbListaAsociar.SelectedIndex = 1 Then
            If txtNuevaLista.Text.Trim = "" Then
                MsgBox("Debe especificar el Nombre de la nueva Lista.", MsgBoxStyle.Exclamation, ApplicationName)
                txtNuevaLista.Focus()
                Exit Sub
            End If

            lst = New Lista(0)

            lst.DR("nombre") = txtNuevaLista.Text
            lst.DR("Descripcion") = ""

            Dim resultado As Conexiones.MessageDB = lst.update
            If resultado.HayError Then
                MsgBox("Error: no es posible crear la lista. Detalles:" & vbCrLf & resultado.numError & vbCrLf & resultado.mensaje, MsgBoxStyle.Exclamation, ApplicationName)
                Exit Sub
            Else
                idLista = CType(lst.DR.Table.DataSet, dataset2).DB.LastInsertId
            End If
        Else
            ' For an existing list, the id comes from the Lista item selected in the combo.
            idLista = CType(cmbListaAsociar.SelectedItem, garverix.Lista).DR("IdListaContactos")
        End If

        Me.Cursor = Cursors.WaitCursor
        btnLista.Enabled = False
        lblInfo.Text = "Asociando Contactos ..."

        Application.DoEvents()

        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "-------------------------------------------------------------------", Nothing)
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Asociando contactos a listas - Busqueda Avanzada", Nothing)
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "-------------------------------------------------------------------", Nothing)

        ' The list is loaded again by id, so new and existing lists follow the same path.
        lst = New Lista(idLista)

        Dim a As ListViewItem
        For Each a In ListaAsociar
            lst.addContacto(CLng(a.Tag))
        Next

        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "-------------------------------------------------------------------", Nothing)
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioLista, "")

        ' The name box is cleared, and the flag makes the rerun search reload the combos so a
        ' newly created list appears in them.
        txtNuevaLista.Text = ""
        _CargamosLista = True

        Me.Cursor = Cursors.Default
        btnLista.Enabled = True
        Button1_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Sends need no confirmation. Each contact is loaded by its Tag id, and Enviar is raised with
    ''' "nombre apellidos&lt;movil&gt;". For example, "Ana", "Ruiz" and mobile m give "Ana
    ''' Ruiz&lt;m&gt;"; with a null surname the text is "Ana &lt;m&gt;", since Trim only strips the
    ''' ends.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If UsrListView1.Items.Count = 0 Then
            MsgBox("No tiene contactos para enviar mensajes.", MsgBoxStyle.Exclamation, ApplicationName)
            Exit Sub
        End If

        Dim ListaEnviar As Object
        ListaEnviar = UsrListView1.Items

        If UsrListView1.SelectedItems.Count > 0 Then


            'Preguntamos si quiere enviar a todos o a los seleccionados
            Dim SelectLV As New frmSelectLVmodo()

            SelectLV.Icon = Me.Icon
            SelectLV.Text = "Seleccione los Contatactos"
            SelectLV.RadioButton1.Text = "Enviar a los " & UsrListView1.Items.Count & " Contactos buscados."
            SelectLV.RadioButton2.Text = "Enviar sólo a los " & UsrListView1.SelectedItems.Count & " Contacto/s seleccionados."

            Select Case SelectLV.ShowDialog(Me)
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
                Case Windows.Forms.DialogResult.Yes
                    ListaEnviar = UsrListView1.Items
                Case Windows.Forms.DialogResult.No
                    ListaEnviar = UsrListView1.SelectedItems
            End Select

        End If


        Dim a As ListViewItem
        Dim c As Contacto
        For Each a In ListaEnviar
            c = New Contacto(CLng(a.Tag))

            RaiseEvent Enviar(Trim(c.DR("nombre") & " " & IIf(c.DR("apellidos") Is System.DBNull.Value, "", c.DR("apellidos")) & "<" & a.Text & ">"))

            c = Nothing
        Next


        ' The form closes only after every Enviar has been raised.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uses the same all-or-selected choice as the other actions. frmExportQuestion then picks the
    ''' target: RadioButton1 writes a file chosen in SaveFileDialog1, and RadioButton2 publishes to
    ''' the web through clsSendSMS with the chosen account.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        If UsrListView1.Items.Count = 0 Then Exit Sub

        Dim listaexportarV As Object
        listaexportarV = UsrListView1.Items

        If UsrListView1.SelectedItems.Count > 0 Then


            'Preguntamos si quiere exportar todos o los seleccionados
            Dim SelectLV As New frmSelectLVmodo()

            SelectLV.Icon = Me.Icon
            SelectLV.Text = "Seleccione los Contactos a Exportar"
            SelectLV.RadioButton1.Text = "Exportar a los " & UsrListView1.Items.Count & " Contactos buscados."
            SelectLV.RadioButton2.Text = "Exportar sólo a los " & UsrListView1.SelectedItems.Count & " Contacto/s seleccionados."

            Select Case SelectLV.ShowDialog(Me)
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
                Case Windows.Forms.DialogResult.Yes
                    listaexportarV = UsrListView1.Items
                Case Windows.Forms.DialogResult.No
                    listaexportarV = UsrListView1.SelectedItems
            End Select
        End If

        Dim EXPdialog As New frmExportQuestion
        ' RadioButton3 is hidden, so only the two targets handled below can be picked.
        EXPdialog.RadioButton3.Visible = False
        If EXPdialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            If EXPdialog.RadioButton1.Checked Then
                If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Me.Cursor = Cursors.WaitCursor
                    lblInfo.Text = "Exportando Contactos ..."

                    Application.DoEvents()

                    ' exportar reads SaveFileDialog1.FileName, so it must run after the dialog has
                    ' returned OK.
                    exportar(listaexportarV)

                    lblInfo.Text = "Exportando Finalizada."

                    Me.Cursor = Cursors.Default
                End If
            ElseIf EXPdialog.RadioButton2.Checked Then

                Me.Cursor = Cursors.WaitCursor

                ' Each contact is loaded from its Tag id into a Contactos collection before
                ' publishing.
                Dim cta As Cuenta = CType(EXPdialog.cmbCuenta.SelectedItem, garverix.Cuenta)
                Dim s As New garverix.clsSendSMS(cta, False, "")
                Dim l As New Contactos

                l.Clear()
                Dim a As ListViewItem
                Dim c As Contacto

                For Each a In listaexportarV
                    c = New Contacto(CLng(a.Tag))

                    l.Add(c)
                Next


                lblInfo.Text = "Realizando Exportación Melbeto SMS Web"


                ' The extra arguments are the TextBox1 text when RadioButton5 is checked and the
                ' ComboBox1 text when RadioButton6 is checked; otherwise an empty string is
                ' passed.
                If s.PublicarContactos(EXPdialog.cmbTipoExportacion.SelectedIndex, l, IIf(EXPdialog.RadioButton5.Checked, EXPdialog.TextBox1.Text.Trim, ""), IIf(EXPdialog.RadioButton6.Checked, EXPdialog.ComboBox1.Text, "")) Then
                    lblInfo.Text = "Exportación Finalizada."
                    Me.Cursor = Cursors.Default

                    ' ResultadoLista.ERR of -1 means the publish failed, 0 means no errors, and a
                    ' larger value is shown as the error count next to the added (ADD) and updated
                    ' (UP) counts.
                    If s.ResultadoLista.ERR = -1 Then
                        MsgBox("Fallo en la publicación de Contactos en la Web", MsgBoxStyle.Exclamation, ApplicationName)
                    Else
                        If s.ResultadoLista.ERR = 0 Then

                            MsgBox("Publicación de contactos en la Web finalizada." & vbCrLf & "Se ha publicado " & s.ResultadoLista.ADD & " nuevos contactos" & IIf(s.ResultadoLista.UP > 0, " y se ha actualizado " & s.ResultadoLista.UP & " contactos", "") & ".", MsgBoxStyle.Exclamation, ApplicationName)

                        Else

                            MsgBox("Publicación de contactos en la Web finalizada." & vbCrLf & "Se ha publicado " & s.ResultadoLista.ADD & " nuevos contactos" & IIf(s.ResultadoLista.UP > 0, " y se ha actualizado " & s.ResultadoLista.UP & " contactos", "") & "." & vbCrLf & "Se ha detectado " & s.ResultadoLista.ERR & " errores.", MsgBoxStyle.Exclamation, ApplicationName)

                        End If
                    End If

                Else
                    Me.Cursor = Cursors.Default
                    MsgBox("Fallo en la publicación de Contactos en la Web", MsgBoxStyle.Exclamation, ApplicationName)

                End If


            End If

        End If

    End Sub


    ''' <summary>
    ''' Writes one line per contact with nine fields separated by semicolons: movil, nombre,
    ''' apellidos, tratamiento, alias, sexo, localizacion, etiquetas, comentario. The file is
    ''' created anew and written in the system default encoding. Contacts whose DR is Nothing are
    ''' skipped, but the logged count is listaV.Count.
    ''' </summary>
    Private Sub exportar(ByVal listaV As Object)

        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "-------------------------------------------------------------------", Nothing)
        Dim a As ListViewItem
        Dim arch As New System.IO.StreamWriter(System.IO.File.Create(SaveFileDialog1.FileName), System.Text.Encoding.Default)

        Dim c As Contacto
        For Each a In listaV
            c = New Contacto(CLng(a.Tag))

            If Not c.DR Is Nothing Then
                arch.WriteLine(c.DR("movil") & ";" & c.DR("nombre") & ";" & c.DR("apellidos") & ";" & _
                               c.DR("tratamiento") & ";" & c.DR("alias") & ";" & c.DR("sexo") & ";" & _
                               c.DR("localizacion") & ";" & c.DR("etiquetas") & ";" & c.DR("comentario"))
            End If
        Next


        ' Closing the writer flushes the lines to disk before the count is logged.
        arch.Close()
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.ALL, LOG.clsLogsEvent.eTipoLog._Info, listaV.Count & " Contactos exportado al fichero " & SaveFileDialog1.FileName, Nothing)
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "-------------------------------------------------------------------", Nothing)
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Toggling Enabled switches this bound on or off, because Button1_Click uses only enabled
        ' pickers.
        dtpFNacMin.Enabled = Not dtpFNacMin.Enabled
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Toggles the upper birth date bound in the same way.
        dtpFNacMax.Enabled = Not dtpFNacMax.Enabled
    End Sub
End Class
