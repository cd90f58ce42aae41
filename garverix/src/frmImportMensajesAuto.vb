''' <summary>
''' Configures automatic message import by restoring each user setting from clsConfig at load and
''' writing it back under the same "import_aut_*" keys when btnSiguiente is pressed. Combo choices
''' are stored as item indexes and restored by indexing Items, so the order of items added in the
''' load handler must stay the same on both sides. The contact-list view is rebuilt by loadListas
''' from every Lista, with checks taken from a ";"-separated id list saved in the configuration.
''' That method also runs when frmLista raises ChangeLista, and it raises changeListas after each
''' rebuild.
''' </summary>
Public Class frmImportMensajesAuto
    Inherits System.Windows.Forms.Form

    Event changeListas()

    Structure VMovil
        Dim Fallo As Byte
        Dim NuevoMovil As String
        Dim mensaje As String
    End Structure

    Public IdCuentaUsada As Long

    Private Sub frmImportMensajesAuto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        Dim sfile As String
        Dim oConfig As clsConfig


        Me.Icon = My.Resources.mensajes1

        ErrorProvider1.SetIconAlignment(txtFile, ErrorIconAlignment.MiddleLeft)
        ErrorProvider1.SetIconAlignment(txtDelimitador, ErrorIconAlignment.MiddleRight)

        ImageList1.Images.Add(My.Resources.button_ok)
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.listas)
        ImageList1.Images.Add(My.Resources.buscar)

        'Botones
        btnSiguiente.ImageIndex = 0
        btnAtras.ImageIndex = 1
        btnOpenFile.ImageIndex = 3

        'cargo combos de campos
        cmbCampoNombre.Items.Add("No tiene")
        cmbCampoNombre.Text = "No tiene"
        ' cmbCampoMovil and cmbCampoMensaje hold 1..30 from index 0, so index n means column n+1.
        ' cmbCampoNombre has "No tiene" at index 0, so its index n means column n: a saved "2"
        ' selects 3 in the first two combos but 2 here.
        For I = 1 To 30
            cmbCampoMovil.Items.Add(I)
            cmbCampoMensaje.Items.Add(I)
            cmbCampoNombre.Items.Add(I)
        Next

        cmbInterval.Items.Add("5 segundos")
        cmbInterval.Items.Add("10 segundos")
        cmbInterval.Items.Add("20 segundos")
        cmbInterval.Items.Add("30 segundos")
        cmbInterval.Items.Add("45 segundos")
        cmbInterval.Items.Add("60 segundos")


        oConfig = New clsConfig

        ' Only the exact value "1" checks the box; an empty or other value leaves it unchecked.
        Me.CheckBox2.Checked = IIf(oConfig.read(clsConfig.TipoConfig.usuario, "import_aut_active") = "1", True, False)

        sfile = oConfig.read(clsConfig.TipoConfig.usuario, "import_aut_file")
        txtFile.Text = sfile

        sfile = oConfig.read(clsConfig.TipoConfig.usuario, "import_aut_tdelim")
        If sfile = "" Then
            cmbDelimitador.Text = cmbDelimitador.Items(0)
        Else
            ' A non-numeric or out-of-range saved index, including -1, makes this assignment fail
            ' and be skipped, so the combo keeps its earlier text and loading goes on.
            On Error Resume Next
            cmbDelimitador.Text = cmbDelimitador.Items(CInt(sfile))
            On Error GoTo 0
        End If
        sfile = oConfig.read(clsConfig.TipoConfig.usuario, "import_aut_delim")
        txtDelimitador.Text = sfile

        sfile = oConfig.read(clsConfig.TipoConfig.usuario, "import_aut_cmovil")
        If sfile = "" Then
            cmbCampoMovil.Text = cmbCampoMovil.Items(0)
        Else
            On Error Resume Next
            cmbCampoMovil.Text = cmbCampoMovil.Items(CInt(sfile))
            On Error GoTo 0
        End If
        sfile = oConfig.read(clsConfig.TipoConfig.usuario, "import_aut_cmensaje")
        If sfile = "" Then
            ' When nothing is saved, the message defaults to column 2 while the mobile number
            ' defaults to column 1.
            cmbCampoMensaje.Text = cmbCampoMensaje.Items(1)
        Else
            On Error Resume Next
            cmbCampoMensaje.Text = cmbCampoMensaje.Items(CInt(sfile))
            On Error GoTo 0
        End If
        sfile = oConfig.read(clsConfig.TipoConfig.usuario, "import_aut_cnombre")
        If sfile = "" Then
            cmbCampoNombre.Text = cmbCampoNombre.Items(0)
        Else
            On Error Resume Next
            cmbCampoNombre.Text = cmbCampoNombre.Items(CInt(sfile))
            On Error GoTo 0
        End If
        sfile = oConfig.read(clsConfig.TipoConfig.usuario, "import_aut_interval")
        If sfile = "" Then
            ' The saved value is an index into the six entries above, not a number of seconds;
            ' index 0 is 5 seconds.
            cmbInterval.Text = cmbInterval.Items(5) '60 seg por defecto
        Else
            On Error Resume Next
            cmbInterval.Text = cmbInterval.Items(CInt(sfile))
            On Error GoTo 0
        End If

        Me.CheckBox1.Checked = IIf(oConfig.read(clsConfig.TipoConfig.usuario, "import_aut_importcontact") = "1", True, False)

        oConfig = Nothing

        Me.loadListas()

    End Sub

    ''' <summary>
    ''' Re-reads the saved selection each time, so checks made in the view since the last save are
    ''' replaced by the stored ones.
    ''' </summary>
    Private Sub loadListas()
        Dim oListas As New Listas
        Dim oListini As Lista
        Dim oConfig As clsConfig
        Dim items As String, item As String
        Dim Lit As ListViewItem
        Dim tmp() As String

        Me.UsrListView2.Items.Clear()

        oConfig = New clsConfig

        ' Stays in force for the rest of the method, so a failing read, split or column lookup
        ' skips that statement instead of stopping the rebuild.
        On Error Resume Next
        items = oConfig.read(clsConfig.TipoConfig.usuario, "import_aut_importlistas")
        tmp = items.Split(";")


        For Each oListini In oListas
            ' Image index 2 is the lists icon, the third image added at load.
            Lit = Me.UsrListView2.Items.Add(oListini.DR.Item("Nombre"), 2)
            Lit.SubItems.Add(oListini.DR.Item("descripcion"))
            Lit.Tag = oListini.DR.Item("IdListaContactos")

            ' Non-numeric pieces, such as the single empty piece from an empty setting, never
            ' match. A saved "3;7" checks the lists whose IdListaContactos is 3 or 7.
            For Each item In tmp
                If IsNumeric(item) Then
                    If Lit.Tag = CLng(item) Then
                        Lit.Checked = True
                        Exit For
                    End If

                End If

            Next

            Lit = Nothing
        Next

        oConfig = Nothing
        ' Raised only after the view is fully rebuilt, so handlers see the new contents.
        RaiseEvent changeListas()
        Me.UsrListView2.AutoSizeColumn()
    End Sub


    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        Me.Panel1.Enabled = CheckBox2.Checked
    End Sub


    Private Sub cmbDelimitador_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDelimitador.SelectedIndexChanged
        ' The free-text delimiter box appears only for the "otro" choice, matched without regard
        ' to case.
        txtDelimitador.Visible = (cmbDelimitador.Text.ToLower = "otro")
        If txtDelimitador.Visible Then
            txtDelimitador.Focus()
        End If
    End Sub

 
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Me.btnNewLista.Enabled = CheckBox1.Checked
        Me.UsrListView2.Enabled = CheckBox1.Checked
    End Sub

    Private Sub btnNewLista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewLista.Click

        Dim frm As New frmLista
        ' Rebuilds the view whenever the dialog reports a list change, so a newly created list
        ' appears here.
        AddHandler frm.ChangeLista, AddressOf Me.loadListas
        frm.ShowDialog()
    End Sub

    Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click
        ' The current path is offered as the dialog's starting point.
        If txtFile.Text <> "" Then OpenFileDialog1.InitialDirectory = txtFile.Text
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtFile.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub btnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click

        Dim oConfig As clsConfig
        Dim tmp As String
        Dim oLit As ListViewItem


        ErrorProvider1.SetError(Me.txtDelimitador, "")
        ErrorProvider1.SetError(Me.txtFile, "")

        If CheckBox2.Checked Then

            ' The free-text delimiter is required only when it is visible, that is when "otro" is
            ' chosen.
            If txtDelimitador.Visible And txtDelimitador.Text = "" Then
                ErrorProvider1.SetError(txtDelimitador, "Seleccione un delimitador de campo")
                txtDelimitador.Focus()
                Exit Sub
            End If

            txtFile.Text = txtFile.Text.Trim
            If txtFile.Text = "" Then
                ErrorProvider1.SetError(txtFile, "Seleccione un fichero para importar")
                txtFile.Focus()
                Exit Sub
            End If

            oConfig = New clsConfig
            ' Within this branch the box is checked, so this always stores "1".
            oConfig.write(clsConfig.TipoConfig.usuario, "import_aut_active", IIf(CheckBox2.Checked, "1", "0"))
            oConfig.write(clsConfig.TipoConfig.usuario, "import_aut_file", txtFile.Text)
            ' SelectedIndex is -1 when no item is selected; the load handler then fails to index
            ' Items and keeps the previous text.
            oConfig.write(clsConfig.TipoConfig.usuario, "import_aut_tdelim", cmbDelimitador.SelectedIndex)
            oConfig.write(clsConfig.TipoConfig.usuario, "import_aut_delim", txtDelimitador.Text)
            oConfig.write(clsConfig.TipoConfig.usuario, "import_aut_cmovil", cmbCampoMovil.SelectedIndex)
            oConfig.write(clsConfig.TipoConfig.usuario, "import_aut_cmensaje", cmbCampoMensaje.SelectedIndex)
            oConfig.write(clsConfig.TipoConfig.usuario, "import_aut_cnombre", cmbCampoNombre.SelectedIndex)
            oConfig.write(clsConfig.TipoConfig.usuario, "import_aut_interval", cmbInterval.SelectedIndex)
            oConfig.write(clsConfig.TipoConfig.usuario, "import_aut_importcontact", IIf(CheckBox1.Checked, "1", "0"))

            ' tmp starts as Nothing, which &= treats as empty, so ids 3 and 7 build ";3;7".
            For Each oLit In Me.UsrListView2.CheckedItems()
                tmp &= ";" & oLit.Tag
            Next
            If tmp <> "" Then
                ' Mid drops the leading ";" to give "3;7", the form loadListas splits.
                oConfig.write(clsConfig.TipoConfig.usuario, "import_aut_importlistas", Mid(tmp, 2))
            Else
                oConfig.write(clsConfig.TipoConfig.usuario, "import_aut_importlistas", "")
            End If

            oConfig = Nothing
        Else
            ' With import disabled only the active flag is written as "0"; all other saved
            ' settings stay as they were.
            oConfig = New clsConfig
            oConfig.write(clsConfig.TipoConfig.usuario, "import_aut_active", IIf(CheckBox2.Checked, "1", "0"))
            oConfig = Nothing
        End If

        Me.Close()

    End Sub


End Class
