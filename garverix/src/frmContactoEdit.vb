' A Windows Forms editor for one contact. Setting IdContacto loads the stored row into the
' controls, adds a conversation tab and fills the list of groups. Accepting runs validar, which
' normalises the mobile number and rejects duplicates, and then AgregateContact writes the fields
' back and links the groups. For an unsaved contact (id 0), groups chosen in frmSelectListas live
' only in the list view until the first save reads their tags. For a saved contact, each pick or
' removal is written at once and the list is reloaded. ChangeContacto is raised after a successful
' save, and the conversation control is released on close.
Imports Google.GData.Client
Imports Google.GData.Extensions
Imports Google.Contacts
Imports System.Web.Mail
Imports System.Threading.Thread
Imports System.Globalization.CultureInfo
Imports System.Globalization.DateTimeFormatInfo
Imports garverix.Template


Public Class frmContactoEdit
    ''' <summary>
    ''' Raised only from AgregateContact, after update reports no error, so listeners can refresh
    ''' their contact data.
    ''' </summary>
    Public Event ChangeContacto()


    ''' <summary>
    ''' Setting this fills every control from the database, enables the add and accept buttons, and
    ''' adds a conversation tab. Setting it a second time would add a second tab.
    ''' </summary>
    Public Property IdContacto() As Long
        Get
            Return _IdContacto
        End Get
        Set(ByVal value As Long)
            _IdContacto = value
            Dim c As New Contacto(value)
            txtNombre.Text = c.DR("nombre")
            Text = "Contacto - " & txtNombre.Text & IIf(c.DR("Apellidos") Is DBNull.Value, "", " " & c.DR("Apellidos"))
            txtMovil.Text = c.DR("movil")
            ' Any failure reading or assigning the comment leaves the box empty instead of
            ' stopping the load.
            Try
                txtComentario.Text = c.DR("comentario")
            Catch ex As Exception
                txtComentario.Text = ""
            End Try
            Try
                If Not c.DR("tratamiento") Is DBNull.Value Then cmbTratamiento.Text = c.DR("tratamiento")
            Catch ex As Exception

            End Try
            If Not c.DR("Apellidos") Is DBNull.Value Then txtApellidos.Text = c.DR("Apellidos")
            If Not c.DR("Alias") Is DBNull.Value Then txtAlias.Text = c.DR("Alias")
            ' A null Sex value, or any failure assigning it, falls back to the first entry of
            ' cmbSexo.
            Try
                If Not c.DR("Sexo") Is DBNull.Value Then
                    cmbSexo.Text = c.DR("Sexo")
                Else
                    cmbSexo.SelectedIndex = 0
                End If
            Catch ex As Exception
                cmbSexo.SelectedIndex = 0
            End Try
            If Not c.DR("Email") Is DBNull.Value Then txtEmail.Text = c.DR("Email")
            If Not c.DR("Localizacion") Is DBNull.Value Then txtLocalizacion.Text = c.DR("Localizacion")
            If Not c.DR("Etiquetas") Is DBNull.Value Then txtEtiquetas.Text = c.DR("Etiquetas")
            ' The checkbox is ticked only when a date is stored. Its CheckedChanged handler
            ' enables the picker, and AgregateContact saves a date only while the picker is
            ' enabled. Exceptions here are swallowed, leaving both controls as they were.
            Try
                If Not c.DR("FechaNacimiento") Is DBNull.Value Then
                    dtpFechaNacimiento.Value = CDate(c.DR("FechaNacimiento"))
                    chkActivarFechaNacimiento.Checked = True
                Else
                    chkActivarFechaNacimiento.Checked = False
                End If
            Catch ex As Exception

            End Try

            If Not c.DR("CP") Is DBNull.Value Then txtCodigoPostal.Text = c.DR("CP")
            If Not c.DR("Empresa") Is DBNull.Value Then txtEmpresa.Text = c.DR("Empresa")
            If Not c.DR("Operador") Is DBNull.Value Then cmbOperador.Text = c.DR("Operador")
            btnAdd.Enabled = True
            btnAceptar.Enabled = True
            ' The Load handler calls loadListas again. Because loadListas clears the view first,
            ' the second call does not duplicate rows.
            loadListas()
            loadContactos(c)
            c = Nothing
        End Set
    End Property
    Private _IdContacto As Long
    Private _Conv As ctrConversacion
    ''' <summary>
    ''' Hosts a ctrConversacion in a new tab, filled from the contact's mobile and name. The control
    ''' is kept in _Conv so FormClosed can release it.
    ''' </summary>
    Private Sub loadContactos(ByVal contacto As Contacto)
        Dim tab As New TabPage("Conversación")
        _Conv = New ctrConversacion
        tab.Controls.Add(_Conv)
        TabControl1.TabPages.Add(tab)
        _Conv.Dock = DockStyle.Fill
        _Conv.cargar(contacto.DR("movil"), contacto.DR("nombre"))
    End Sub

    Private Sub frmContactoEdit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' _Conv is set only once IdContacto has been assigned, so a form for a new contact skips
        ' this.
        If Not _Conv Is Nothing Then _Conv.descargar()
    End Sub
    Private Sub frmContactoEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' For a new contact the picker starts at the current moment. For an existing one, the date
        ' loaded by the IdContacto setter is kept.
        If _IdContacto = 0 Then
            dtpFechaNacimiento.Value = Now
        End If
        Me.Icon = My.Resources.contacto2
        ErrorProvider1.SetIconAlignment(txtMovil, ErrorIconAlignment.MiddleLeft)
        ErrorProvider1.SetIconAlignment(txtNombre, ErrorIconAlignment.MiddleLeft)
        UsrListView1.ForeColor = Colores.Texto1a
        ' The order of these images fixes the indexes used below: 0 cancel, 1 ok, 2 add, 3 remove,
        ' 4 for the group rows added in loadListas and frmListas_Seleccionados.
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.button_ok)
        ImageList1.Images.Add(My.Resources.edit_add)
        ImageList1.Images.Add(My.Resources.edit_remove)
        ImageList1.Images.Add(My.Resources.listas)
        ImageList1.Images.Add(My.Resources.listas)
        btnAdd.ImageIndex = 2
        btnRemove.ImageIndex = 3
        btnAceptar.ImageIndex = 1
        btnCancelar.ImageIndex = 0
        If cmbSexo.Text = "" Then cmbSexo.SelectedIndex = 0
        txtNombre.Focus()
        UsrListView1.SortingColumn(0)
        loadListas()
    End Sub

    ''' <summary>
    ''' Rebuilds the view from the database. For an unsaved contact it only clears the view, so
    ''' callers skip it when _IdContacto is 0 to keep groups picked before the first save.
    ''' </summary>
    Private Sub loadListas()
        If UsrListView1.Items.Count <> 0 Then UsrListView1.Items.Clear()
        If _IdContacto = 0 Then Exit Sub
        Dim contacto As New Contacto(_IdContacto)
        Dim lista As Lista
        For Each lista In contacto.Listas
            Dim li As ListViewItem = UsrListView1.Items.Add(lista.DR("nombre"), 4)
            ' The Tag holds the first column of the group row. AgregateContact reads it with CLng
            ' as the group id, and DeleteListas passes it to removeLista.
            li.Tag = lista.DR(0)
            li.SubItems.Add(lista.DR("descripcion"))
            li = Nothing
        Next

        contacto = Nothing
        Reaparence()

        UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the controls into a Contacto for _IdContacto and saves it with update. Returns False
    ''' after showing the error, or True after the save and group linking. Error number 5 is
    ''' reported as a mobile number that already exists.
    ''' </summary>
    Private Function AgregateContact() As Boolean
        Dim contacto As New Contacto(_IdContacto)
        contacto.DR("nombre") = txtNombre.Text
        contacto.DR("movil") = txtMovil.Text
        contacto.DR("comentario") = txtComentario.Text
        contacto.DR("tratamiento") = cmbTratamiento.Text
        contacto.DR("Apellidos") = txtApellidos.Text
        contacto.DR("Alias") = txtAlias.Text
        contacto.DR("Sexo") = cmbSexo.Text
        contacto.DR("Email") = txtEmail.Text
        contacto.DR("Localizacion") = txtLocalizacion.Text
        contacto.DR("Etiquetas") = txtEtiquetas.Text
        ' The picker's Enabled state mirrors the birth-date checkbox, so an unticked box stores
        ' DBNull.
        If dtpFechaNacimiento.Enabled Then
            contacto.DR("FechaNacimiento") = dtpFechaNacimiento.Value
        Else
            contacto.DR("FechaNacimiento") = DBNull.Value
        End If

        contacto.DR("CP") = txtCodigoPostal.Text
        contacto.DR("Empresa") = txtEmpresa.Text
        contacto.DR("Operador") = cmbOperador.Text
        Dim messages = contacto.update()
        If messages.HayError Then
            If messages.numError = 5 Then
                MsgBox("Error el número de móvil ya existe." & messages.mensaje, MsgBoxStyle.OkOnly, ApplicationName())
            Else
                MsgBox("Error: " & messages.numError & vbNewLine & messages.mensaje, MsgBoxStyle.Exclamation, ApplicationName())
            End If
            contacto = Nothing
            Return False

        Else
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Nuevo Contacto: " & txtNombre.Text & " -> " & txtMovil.Text, Nothing)
            ' For a new contact the form takes the id of the row just inserted, so later group
            ' edits in this form use the saved record.
            If _IdContacto = 0 Then _IdContacto = CType(contacto.DR.Table.DataSet, dataset2).DB.LastInsertId
            ' Links every group shown in the list view, including those picked before the contact
            ' existed.
            For Each li As ListViewItem In UsrListView1.Items : contacto.addLista(CLng(li.Tag)) : Next

            RaiseEvent ChangeContacto()
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioContactos, "")
        End If
        Return True
    End Function
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' validar returns an empty string when the input is acceptable. The form closes only if
        ' the save also succeeds, so the user can correct the data after a database error.
        Dim msg As String = validar()
        If msg = "" Then
            If AgregateContact() Then Me.Close()
        Else
            MsgBox(msg, MsgBoxStyle.Exclamation, ApplicationName())
        End If
    End Sub


    ''' <summary>
    ''' Trims and normalises the mobile in the textbox and returns the first problem found, or an
    ''' empty string. For example, "+34612345678" becomes "0034612345678". "34612345678" gets "00"
    ''' prepended to reach the same value. "612345678" gets the user's configured international
    ''' prefix prepended.
    ''' </summary>
    Private Function validar() As String
        txtNombre.Text = txtNombre.Text.Trim
        txtMovil.Text = txtMovil.Text.Trim
        ErrorProvider1.SetError(txtMovil, "")
        ErrorProvider1.SetError(txtNombre, "")
        ' Replacing "+" before the numeric and length checks lets "+34…" pass as "0034…".
        txtMovil.Text = txtMovil.Text.Replace("+", "00")
        If txtMovil.Text = "" Then
            ErrorProvider1.SetError(txtMovil, "Debe rellenar el campo móvil")
            txtMovil.Focus()
            Return "Debe rellenar el campo móvil"
        ElseIf Not IsNumeric(txtMovil.Text) Then
            ErrorProvider1.SetError(txtMovil, "Introduzca un prefijo internacional." & vbNewLine & "Ejemplo 0034 para España")
            txtMovil.Focus()
            Return "Introduzca un prefijo internacional." & vbNewLine & "Ejemplo 0034 para España"
        ElseIf txtMovil.Text.Length < 5 Then
            ErrorProvider1.SetError(txtMovil, "Introduzca un prefijo internacional." & vbNewLine & "Ejemplo 0034 para España")
            txtMovil.Focus()
            Return "Introduzca un prefijo internacional." & vbNewLine & "Ejemplo 0034 para España"
        End If
        If Mid(txtMovil.Text, 1, 2) <> "00" Then
            If Mid(txtMovil.Text, 1, 2) = "34" Then
                txtMovil.Text = "00" & txtMovil.Text
            Else
                Dim cfg As New clsConfig
                txtMovil.Text = cfg.read(clsConfig.TipoConfig.usuario, "prefijointernacional") & txtMovil.Text
                cfg = Nothing
            End If
        End If
        ' Spanish numbers must start with 00346 or 00349 and be exactly 13 characters long, for
        ' example 0034 plus nine digits.
        If Mid(txtMovil.Text, 1, 4) = "0034" Then
            If (Mid(txtMovil.Text, 1, 5) <> "00346") And (Mid(txtMovil.Text, 1, 5) <> "00349") Then
                ErrorProvider1.SetError(txtMovil, "El móvil introducido no es correcto para España.")
                txtMovil.Focus()
                Return "El móvil introducido no es correcto para España."
            ElseIf txtMovil.Text.Length <> 13 Then
                ErrorProvider1.SetError(txtMovil, "El móvil introducido no es correcto para España.")
                txtMovil.Focus()
                Return "El móvil introducido no es correcto para España."
            End If
        End If
        ' An empty name is replaced by the normalised mobile number before the duplicate check.
        If txtNombre.Text = "" Then txtNombre.Text = txtMovil.Text

        ' Looks up a contact by full name and mobile. A row whose id differs from this form's id
        ' is a duplicate. For a new contact (id 0), any match is a duplicate.
        Dim contacto As New Contacto(Trim(txtNombre.Text & " " & txtApellidos.Text), txtMovil.Text)
        If Not contacto.DR Is Nothing Then
            If contacto.DR("idcontacto") <> _IdContacto Then
                ErrorProvider1.SetError(txtNombre, "Este contacto ya existe.")
                txtNombre.Focus()
                Return "Este contacto ya existe."
            End If
        End If
        contacto = Nothing
        Return ""
    End Function

    ''' <summary>
    ''' Opens the group selector modally. The chosen ids come back through the Seleccionados event
    ''' handled in frmListas_Seleccionados.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        frmListas = New frmSelectListas
        frmListas.Cargar(frmSelectListas.FormularioTipoSeleccion.lista, _IdContacto)
        frmListas.ShowDialog()
    End Sub
    ''' <summary>
    ''' Declared WithEvents so the Seleccionados handler attaches to each new selector created by
    ''' btnAdd or MenuNewContact.
    ''' </summary>
    Private WithEvents frmListas As frmSelectListas

    ''' <summary>
    ''' For an unsaved contact the groups are only shown, to be linked on save. For a saved contact
    ''' each group is linked at once and the view is rebuilt from the database.
    ''' </summary>
    Private Sub frmListas_Seleccionados(ByVal ids() As Long) Handles frmListas.Seleccionados
        For Each id As Long In ids
            If _IdContacto = 0 Then
                Dim lista As New Lista(id)
                Dim li As ListViewItem = UsrListView1.Items.Add(lista.DR("nombre"), 4)
                li.Tag = lista.DR(0)
                li.SubItems.Add(lista.DR("descripcion"))
                li = Nothing
            Else
                Dim contacto As New Contacto(_IdContacto)
                contacto.addLista(id)
                contacto = Nothing
            End If
        Next
        If _IdContacto > 0 Then loadListas()
    End Sub


    ''' <summary>
    ''' The remove button and the context-menu delete item are enabled only while at least one row
    ''' is selected.
    ''' </summary>
    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        btnRemove.Enabled = UsrListView1.SelectedItems.Count > 0
        MenuDeleteContact.Enabled = btnRemove.Enabled
    End Sub

    ''' <summary>
    ''' After confirmation, removes the selected groups. The database link is deleted only for a
    ''' saved contact. For an unsaved one, only the pending row is dropped.
    ''' </summary>
    Private Sub DeleteListas()
        If MsgBox("¿Está seguro, de eliminar los grupos seleccionados?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, ApplicationName()) = MsgBoxResult.Yes Then
            For Each li As ListViewItem In UsrListView1.SelectedItems
                If _IdContacto > 0 Then
                    Dim listas As New Contacto(_IdContacto)
                    listas.removeLista(li.Tag)
                    listas = Nothing
                End If
                li.Remove()
            Next
            btnRemove.Enabled = False
            If _IdContacto > 0 Then loadListas()
        End If
    End Sub
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        DeleteListas()
    End Sub

    ''' <summary>
    ''' Stripes the rows: rows at even positions (0, 2, …) get Colores.Texto1b and odd rows white.
    ''' Only loadListas calls it, so rows added before the first save are not striped.
    ''' </summary>
    Private Sub Reaparence()
        Dim i As Long = 0
        For Each li As ListViewItem In UsrListView1.Items
            If i Mod 2 = 0 Then
                li.BackColor = Colores.Texto1b
            Else
                li.BackColor = Color.White
            End If
            i += 1
        Next

    End Sub

    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        For Each li As ListViewItem In UsrListView1.Items
            li.Selected = True
        Next
    End Sub
    Private Sub MenuSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectNone.Click
        For Each li As ListViewItem In UsrListView1.Items
            li.Selected = False
        Next
    End Sub

    Private Sub MenuDeleteContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDeleteContact.Click
        DeleteListas()
    End Sub

    ''' <summary>
    ''' Opens the same group selector as btnAdd, with the same result handling.
    ''' </summary>
    Private Sub MenuNewContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNewContact.Click
        frmListas = New frmSelectListas
        frmListas.Cargar(frmSelectListas.FormularioTipoSeleccion.lista, _IdContacto)
        frmListas.ShowDialog()
    End Sub


    ''' <summary>
    ''' AgregateContact reads the picker's Enabled state to decide whether a birth date is saved.
    ''' </summary>
    Private Sub chkActivarFechaNacimiento_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActivarFechaNacimiento.CheckedChanged
        dtpFechaNacimiento.Enabled = chkActivarFechaNacimiento.Checked
    End Sub
End Class
