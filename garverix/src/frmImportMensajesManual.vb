''' <summary>
''' Runs a two-step import wizard: it reads a delimited text file of mobile numbers, optional names
''' and message texts into a checked preview, then writes the accepted rows to the BandejaSalida
''' outbox and can also create contacts in the checked lists. _Paso holds the step. btnSiguiente
''' validates and advances, btnAtras steps back, and selectPaso builds each step's screen and runs
''' loadFile or the import. Preview rows with image index 1 are rejected and are dropped before
''' importing. Form must be assigned before the import step, and the chosen settings are saved to
''' the user configuration and reloaded on Load.
''' </summary>
Public Class frmImportMensajesManual
    ''' <summary>
    ''' Current wizard step: 1 is the settings panel, 2 the preview and 3 runs the import.
    ''' ImportandoMensajes sets it to 10 so the next Siguiente closes the form, and Atras from step
    ''' 1 brings it to 0, which selectPaso treats as closing.
    ''' </summary>
    Dim _Paso As Byte = 1
    ''' <summary>
    ''' Result of checking one line: Fallo 0 means the number is kept as is, 1 means it is kept
    ''' after a prefix was added (NuevoMovil holds the new number), and 2 means it is rejected.
    ''' mensaje holds the text shown in the Estado column.
    ''' </summary>
    Public Structure VMovil
        Dim Fallo As Byte
        Dim NuevoMovil As String
        Dim mensaje As String
    End Structure
    ''' <summary>
    ''' Raised so the owner can refresh its contacts, lists and outbox views after an import changes
    ''' them.
    ''' </summary>
    Public Event changeContactos()
    Public Event changeListas()
    Public Event changeBandejaSalida()

    ''' <summary>
    ''' Owner form, set through Form. ImportandoMensajes calls its getRemitenteEnvio, so it has to
    ''' be assigned before the wizard reaches step 3.
    ''' </summary>
    Private _form As frmMainNew
    'Id de la cuenta que se está usando.
    Public IdCuentaUsada As Long

    Public WriteOnly Property Form() As frmMainNew
        Set(ByVal value As frmMainNew)
            _form = value
        End Set
    End Property

    Private Sub cmbDelimitador_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDelimitador.SelectedIndexChanged
        ' Only the "Otro" choice uses the free-text delimiter. The lower-case comparison matches
        ' the one loadFile uses to pick the split character.
        txtDelimitador.Enabled = (cmbDelimitador.Text.ToLower = "otro")
        If txtDelimitador.Visible Then txtDelimitador.Focus()
    End Sub

    ''' <summary>
    ''' Adds images in the order that every ImageIndex in the form relies on: 0 ok, 1
    ''' cancel/rejected, 2 list, 3 search, 4 forward, 5 back, 6 messages. It then offers columns 1
    ''' to 30, restores the last settings written by saveConfig and fills the list picker.
    ''' </summary>
    Private Sub frmImportMensajesManual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Me.Icon = My.Resources.mensajes1
        ErrorProvider1.SetIconAlignment(txtFile, ErrorIconAlignment.MiddleLeft)
        ErrorProvider1.SetIconAlignment(txtPrefijo, ErrorIconAlignment.MiddleLeft)
        ErrorProvider1.SetIconAlignment(txtDelimitador, ErrorIconAlignment.MiddleRight)

        ImageList1.Images.Add(My.Resources.button_ok)
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.listas)
        ImageList1.Images.Add(My.Resources.buscar)
        ImageList1.Images.Add(My.Resources.forward)
        ImageList1.Images.Add(My.Resources.back)
        ImageList1.Images.Add(My.Resources.mensajes)
        btnOpenFile.ImageIndex = 3
        btnAtras.ImageIndex = 1
        btnSiguiente.ImageIndex = 4

        cmbCampoNombre.Items.Add("No tiene")
        cmbCampoNombre.Text = "No tiene"

        ' For cmbCampoMovil and cmbCampoMensaje, index 0 is column 1. cmbCampoNombre has "No
        ' tiene" at index 0, so its saved index equals the column number instead (index 1 is
        ' column 1).
        For i = 1 To 30
            cmbCampoMovil.Items.Add(i)
            cmbCampoMensaje.Items.Add(i)
            cmbCampoNombre.Items.Add(i)
        Next

        cmbCampoMovil.Text = "1"
        cmbDelimitador.Text = "Tabulador"

        Dim strTmp As String
        'Cargando valores de la configuracion
        Dim obj As New clsConfig

        txtPrefijo.Text = obj.read(clsConfig.TipoConfig.usuario, "prefijointernacional")

        strTmp = obj.read(clsConfig.TipoConfig.usuario, "import_man_file")
        txtFile.Text = strTmp

        strTmp = obj.read(clsConfig.TipoConfig.usuario, "import_man_tdelim")
        If strTmp = "" Then
            ' Saved values are combo indexes, not texts. An empty value selects the first item.
            cmbDelimitador.Text = CStr(cmbDelimitador.Items.Item(0))
        Else
            ' A stored value that is not a number or is out of range is swallowed here, leaving
            ' the combo with whatever text it already had.
            On Error Resume Next
            cmbDelimitador.Text = CStr(cmbDelimitador.Items.Item(CInt(strTmp)))
            On Error GoTo 0
        End If

        strTmp = obj.read(clsConfig.TipoConfig.usuario, "import_man_delim")
        txtDelimitador.Text = strTmp

        strTmp = obj.read(clsConfig.TipoConfig.usuario, "import_man_cmovil")
        If strTmp = "" Then
            cmbCampoMovil.Text = CStr(cmbCampoMovil.Items.Item(0))
        Else
            On Error Resume Next
            cmbCampoMovil.Text = CStr(cmbCampoMovil.Items.Item(CInt(strTmp)))
            On Error GoTo 0
        End If

        'Cargando valores de la configuracion
        strTmp = obj.read(clsConfig.TipoConfig.usuario, "import_man_cmensaje")
        If strTmp = "" Then
            ' With nothing saved, the message defaults to column 2 (index 1), next to the mobile
            ' in column 1.
            cmbCampoMensaje.Text = CStr(cmbCampoMensaje.Items.Item(1))
        Else
            On Error Resume Next
            cmbCampoMensaje.Text = CStr(cmbCampoMensaje.Items.Item(CInt(strTmp)))
            On Error GoTo 0
        End If

        'Cargando valores de la configuracion
        strTmp = obj.read(clsConfig.TipoConfig.usuario, "import_man_cnombre")
        If strTmp = "" Then
            cmbCampoNombre.Text = CStr(cmbCampoNombre.Items.Item(0))
        Else
            On Error Resume Next
            cmbCampoNombre.Text = CStr(cmbCampoNombre.Items.Item(CInt(strTmp)))
            On Error GoTo 0
        End If

        obj = Nothing


        ' Fills the target lists used when contacts are created along with the messages.
        loadListas()


    End Sub

    Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click
        ' The previous path is passed as the dialog's starting location.
        If txtFile.Text <> "" Then OpenFileDialog1.InitialDirectory = txtFile.Text
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtFile.Text = OpenFileDialog1.FileName
        End If

    End Sub

    ''' <summary>
    ''' Checks the current step and increments _Paso only if every check passes, then lets
    ''' selectPaso build the next screen. Each Exit Sub keeps the wizard on the same step with the
    ''' error shown beside the field.
    ''' </summary>
    Private Sub btnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click

        Select Case _Paso
            Case 1
                'Comprobando los campos son Correctos
                ErrorProvider1.SetError(txtDelimitador, "")
                ErrorProvider1.SetError(txtFile, "")
                ErrorProvider1.SetError(txtPrefijo, "")


                ' The delimiter text is required only when "Otro" has enabled it.
                If txtDelimitador.Enabled = True And txtDelimitador.Text = "" Then
                    'Seleccione un Delimitador
                    ErrorProvider1.SetError(txtDelimitador, "Seleccione un delimitador de campo")
                    txtDelimitador.Focus()
                    Exit Sub
                End If

                ' The prefix must be numeric, and then either four digits starting with 00 or two
                ' digits, which get 00 prepended. For example "34" becomes "0034", while "034"
                ' (length 3) and "1234" are refused.
                If Not IsNumeric(txtPrefijo.Text) Then
                    ErrorProvider1.SetError(txtPrefijo, "Introduzca un prefijo internacional." & vbNewLine & "Ejemplo 0034 para España")
                    txtPrefijo.Focus()
                    Exit Sub
                End If
                If txtPrefijo.Text.Length < 2 Then
                    ErrorProvider1.SetError(txtPrefijo, "Introduzca un prefijo internacional." & vbNewLine & "Ejemplo 0034 para España")
                    txtPrefijo.Focus()
                    Exit Sub
                ElseIf txtPrefijo.Text.Length = 4 Then
                    If Mid(txtPrefijo.Text, 1, 2) <> "00" Then
                        ErrorProvider1.SetError(txtPrefijo, "Introduzca un prefijo internacional." & vbNewLine & "Ejemplo 0034 para España")
                        txtPrefijo.Focus()
                        Exit Sub
                    End If
                ElseIf txtPrefijo.Text.Length = 2 Then
                    txtPrefijo.Text = "00" & txtPrefijo.Text
                Else
                    ErrorProvider1.SetError(txtPrefijo, "Introduzca un prefijo internacional." & vbNewLine & "Ejemplo 0034 para España")
                    txtPrefijo.Focus()
                    Exit Sub
                End If

                ' The trimmed path is written back into the box, so loadFile opens it and
                ' saveConfig stores it.
                txtFile.Text = txtFile.Text.Trim
                If txtFile.Text = "" Then
                    ErrorProvider1.SetError(txtFile, "Seleccione un fichero para importar")
                    txtFile.Focus()
                    Exit Sub
                ElseIf Not IO.File.Exists(txtFile.Text) Then
                    ErrorProvider1.SetError(txtFile, "El fichero seleccionado no existe")
                    Exit Sub
                End If

            Case 2
                ' Advancing from step 2 starts the import, so the user must confirm first.
                If MsgBox("¿Está seguro que desea realizar la importación?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, ApplicationName) <> MsgBoxResult.Yes Then Exit Sub
            ' Step 10 is set by ImportandoMensajes once the import is done; Siguiente then reads
            ' "Finalizar".
            Case 10
                Me.Close()
                Exit Sub
        End Select

        _Paso = CByte(_Paso + 1)
        selectPaso()

    End Sub
    ''' <summary>
    ''' Builds the screen for the new _Paso. Entering step 2 clears and reloads the preview from the
    ''' file every time, so going back, changing settings and coming forward again re-reads the file
    ''' with the new settings.
    ''' </summary>
    Private Sub selectPaso()
        btnAtras.ImageIndex = 5

        Select Case _Paso
            Case 0
                Me.Close()
            Case 1
                Panel1.Visible = True
                Panel2.Visible = False
                btnAtras.Text = "Cerrar"
                btnAtras.ImageIndex = 1
                btnSiguiente.Text = "Siguiente"
                btnSiguiente.Enabled = True
                btnSiguiente.ImageIndex = 4
            Case 2
                Panel1.Visible = False
                Panel2.Visible = True
                btnAtras.Text = "Atrás"
                btnSiguiente.Text = "Importar"
                btnSiguiente.ImageIndex = 6
                ' Stays disabled until loadFile finishes and re-enables it.
                btnSiguiente.Enabled = False

                UsrListView1.Items.Clear()
                UsrListView1.Columns.Clear()
                UsrListView1.Columns.Add("Móvil", 100, HorizontalAlignment.Left)
                UsrListView1.Columns.Add("Nombre", 100, HorizontalAlignment.Left)
                UsrListView1.Columns.Add("Mensaje", 120, HorizontalAlignment.Left)
                UsrListView1.Columns.Add("Estado", 120, HorizontalAlignment.Left)

                loadFile()
                UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            Case 3
                ' Messages are imported first. Contacts are then taken from the same preview,
                ' which ImportandoMensajes has already stripped of rejected rows.
                ImportandoMensajes()
                RaiseEvent changeBandejaSalida()

                ' Settings are persisted only once an import has actually run.
                saveConfig()

                If CheckBox1.Checked Then
                    lblInfo.Text = "Importando Contactos"
                    Application.DoEvents()
                    Dim oLT As ListViewItem
                    Dim Ex As Exception

                    ProgressBar1.Maximum = UsrListView1.Items.Count
                    ProgressBar1.Value = 0
                    ProgressBar1.Visible = True
                    For Each oLT In UsrListView1.Items
                        ImportarContacto(oLT)
                        ' Setting Value beyond Maximum raises an exception; the Try keeps that
                        ' from ending the contact loop.
                        Try
                            ProgressBar1.Value = ProgressBar1.Value + 1
                        Catch Ex
                        End Try

                    Next
                    ProgressBar1.Visible = False

                    RaiseEvent changeContactos()

                    Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioContactos, "")

                    ' changeListas is raised only when the picker shows at least one list.
                    If UsrListView2.Items.Count > 0 Then RaiseEvent changeListas()

                End If

                btnSiguiente.ImageIndex = 0
                btnSiguiente.Text = "Finalizar"

        End Select

    End Sub

    ''' <summary>
    ''' Stores each combo's SelectedIndex rather than its text, which is the form Load reads back
    ''' through Items.Item(index).
    ''' </summary>
    Private Sub saveConfig()
        Dim obj As New clsConfig
        obj.write(clsConfig.TipoConfig.usuario, "import_man_file", txtFile.Text)
        obj.write(clsConfig.TipoConfig.usuario, "import_man_tdelim", CStr(cmbDelimitador.SelectedIndex))
        obj.write(clsConfig.TipoConfig.usuario, "import_man_delim", txtDelimitador.Text)
        obj.write(clsConfig.TipoConfig.usuario, "import_man_cmovil", CStr(cmbCampoMovil.SelectedIndex))
        obj.write(clsConfig.TipoConfig.usuario, "import_man_cmensaje", CStr(cmbCampoMensaje.SelectedIndex))
        obj.write(clsConfig.TipoConfig.usuario, "import_man_cnombre", CStr(cmbCampoNombre.SelectedIndex))
        obj = Nothing

    End Sub

    Private Sub btnAtras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAtras.Click
        ' In step 1 this makes _Paso 0, and selectPaso closes the form.
        _Paso = CByte(_Paso - 1)
        selectPaso()

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Target lists are used only when contacts are imported too.
        btnNewLista.Enabled = CheckBox1.Checked
        UsrListView2.Enabled = CheckBox1.Checked
    End Sub

    ''' <summary>
    ''' Reads the whole file with the system default encoding and removes CR before splitting on LF,
    ''' so CRLF and LF files both give clean lines. Each non-blank line becomes at most one preview
    ''' row. Image index 0 marks an importable row and 1 a rejected one; the Estado column explains
    ''' an added prefix or the error.
    ''' </summary>
    Private Sub loadFile()
        Dim strLine As String
        Dim intErrorNum As Long
        UsrListView1.Items.Clear()

        lblInfo.Text = "Cargando mensajes y validación"

        Dim fileContent As String = ""
        Try
            Dim fileReader As System.IO.StreamReader
            fileReader = New System.IO.StreamReader(System.IO.File.OpenRead(txtFile.Text), System.Text.Encoding.Default)
            fileContent = fileReader.ReadToEnd
            fileReader.Close()
        Catch
            ' After a read error fileContent stays empty, so the loop sees one blank line and the
            ' preview ends up with no rows.
            MsgBox("Error :" & Err.Number & vbNewLine & Err.Description, MsgBoxStyle.Exclamation, ApplicationName)
        End Try

        UsrListView1.BeginUpdate()

        fileContent = fileContent.Replace(vbCr, "")

        Dim arrLines() As String = fileContent.Split(vbLf)


        Dim ArrLine() As String


        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False

        Dim strMovil As String
        Dim strNombre As String
        Dim strMensaje As String
        Dim ImpNominal As VMovil
        Dim lt As ListViewItem

        ' Maximum counts every line, blank ones included, because Value advances once per line.
        ProgressBar1.Maximum = arrLines.Length
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        For Each strLine In arrLines
            ProgressBar1.Value = ProgressBar1.Value + 1
            If strLine.Trim <> "" Then
                If cmbDelimitador.Text.ToLower = "otro" Then
                    ArrLine = strLine.Split(CChar(txtDelimitador.Text))
                ElseIf cmbDelimitador.Text.ToLower = "tabulador" Then
                    ArrLine = strLine.Split(vbTab)
                ElseIf cmbDelimitador.Text.ToLower = "coma" Then
                    ArrLine = strLine.Split(",")
                ElseIf cmbDelimitador.Text.ToLower = "punto y coma" Then
                    ArrLine = strLine.Split(";")
                End If

                ' Columns are 1-based, hence the -1 when indexing. A line with fewer fields than
                ' the mobile column is skipped and never appears in the preview.
                If ArrLine.Length >= CDbl(cmbCampoMovil.Text) Then
                    strMovil = ""
                    strNombre = ""
                    strMensaje = ""

                    strMovil = ArrLine(CInt(CDbl(cmbCampoMovil.Text) - 1)).Trim

                    ImpNominal = validandoMovil(strMovil)

                    'ERROR
                    If ImpNominal.Fallo = 2 Then
                        ' For a rejected number the raw text and the name are shown. The name
                        ' falls back to the number when there is no name column or the line is too
                        ' short to have one.
                        If cmbCampoNombre.Text.ToLower = "no tiene" Then
                            strNombre = strMovil

                        ElseIf ArrLine.Length >= CDbl(cmbCampoNombre.Text) Then
                            strNombre = ArrLine(CInt(CDbl(cmbCampoNombre.Text) - 1)).Trim
                        Else
                            strNombre = strMovil
                        End If

                        lt = UsrListView1.Items.Add(strMovil, 1)
                        lt.SubItems.Add(strNombre)
                        lt.SubItems.Add("")
                        lt.SubItems.Add("ERROR-" & ImpNominal.mensaje)
                        lt.ForeColor = Color.DarkGray
                        intErrorNum = intErrorNum + 1

                    ElseIf ImpNominal.Fallo = 0 Then
                        ' Accepted rows leave the name and message blank here; they are filled in
                        ' after the message check below.
                        lt = UsrListView1.Items.Add(strMovil, 0)
                        lt.SubItems.Add("")
                        lt.SubItems.Add("")
                        lt.SubItems.Add("")

                    ElseIf ImpNominal.Fallo = 1 Then
                        ' For a prefixed number, the corrected NuevoMovil becomes the row text,
                        ' which is what the import sends and saves as the contact's mobile.
                        lt = UsrListView1.Items.Add(ImpNominal.NuevoMovil, 0)
                        lt.SubItems.Add("")
                        lt.SubItems.Add("")
                        lt.SubItems.Add(ImpNominal.mensaje)

                    End If

                    ' A missing or empty message rejects the row even when the number was fine. It
                    ' overwrites the image index and Estado text and forces Fallo to 2, so the
                    ' block below leaves the name and message empty. These rejections are not
                    ' added to intErrorNum.
                    If ArrLine.Length >= CDbl(cmbCampoMensaje.Text) Then strMensaje = ArrLine(CInt(CDbl(cmbCampoMensaje.Text) - 1)).Trim
                    If strMensaje = "" Then
                        lt.ImageIndex = 1
                        ImpNominal.Fallo = 2
                        ImpNominal.mensaje = "Mensaje Vacio"
                        lt.SubItems(3).Text = "Error mensaje de texto vacio"
                    End If

                    If ImpNominal.Fallo < 2 Then
                        If cmbCampoNombre.Text.ToLower = "no tiene" Then
                            ' Without a name column, the contact name defaults to the normalised
                            ' number.
                            strNombre = ImpNominal.NuevoMovil

                        ElseIf ArrLine.Length >= CDbl(cmbCampoNombre.Text) Then
                            strNombre = ArrLine(CInt(CDbl(cmbCampoNombre.Text) - 1)).Trim
                        Else
                            strNombre = ImpNominal.NuevoMovil
                        End If

                        lt.SubItems(1).Text = strNombre
                        lt.SubItems(2).Text = strMensaje

                    End If

                End If
            End If
            ' Lets the progress bar repaint during long files; the form is disabled meanwhile, so
            ' its buttons cannot run here.
            Application.DoEvents()
        Next

        UsrListView1.EndUpdate()

        ProgressBar1.Visible = False

        lblInfo.Text = CStr(UsrListView1.Items.Count) + " mensajes para importar."
        If intErrorNum > 0 Then
            ' Only mobile-number rejections are counted, but the percentage is taken over all
            ' rows. For example, 3 errors among 12 rows gives 3*100/12 = 25, shown as "25%".
            lblInfo.Text = "Se han encontrado errores en la importación. " & intErrorNum & " (" & Format((CDbl(intErrorNum * 100) / UsrListView1.Items.Count), "###") & "%) no cumplen los requisitos."
        End If
        btnSiguiente.Enabled = True
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Checks stop at the first failure: empty, not numeric, shorter than 5 characters. A number
    ''' already starting with 00 is kept, one starting with 34 only gets 00 added, and any other
    ''' gets the txtPrefijo prefix. For example, with prefix 0034, "612345678" becomes
    ''' "0034612345678" with Fallo 1.
    ''' </summary>
    Private Function validandoMovil(ByVal numero As String) As VMovil
        'Numero de movil OK
        Dim imp As VMovil
        imp.Fallo = 0
        imp.NuevoMovil = numero

        If numero = "" Then
            imp.Fallo = 2
            imp.mensaje = "No hay número de móvil"
        ElseIf Not IsNumeric(numero) Then
            imp.Fallo = 2
            imp.mensaje = "El móvil tiene un formato incorrecto"
        ElseIf numero.Length < 5 Then
            imp.Fallo = 2
            imp.mensaje = "Número de móvil incorrecto"
        ElseIf Mid(numero, 1, 2) <> "00" Then
            If Mid(numero, 1, 2) = "34" Then
                imp.NuevoMovil = "00" & numero
                imp.Fallo = 1
                imp.mensaje = "Se agrega al número el prefijo 00"
            Else
                imp.Fallo = 1
                imp.mensaje = "Se agrega al número el prefijo " & txtPrefijo.Text
                imp.NuevoMovil = txtPrefijo.Text & numero
            End If

        End If

        ' Any result starting with 0034 must go on with 6 and be exactly 13 characters long. This
        ' can override an earlier Fallo of 0 or 1. For example, "0034612345678" passes, while
        ' "0034912345678" and "003461234" are rejected.
        If Mid(imp.NuevoMovil, 1, 4) = "0034" Then
            If Mid(imp.NuevoMovil, 1, 5) <> "00346" Then
                imp.Fallo = 2
                imp.mensaje = "Número de móvil incorrecto."
            ElseIf imp.NuevoMovil.Length <> 13 Then
                imp.Fallo = 2
                imp.mensaje = "Número de móvil incorrecto."
            End If
        End If

        Return imp

    End Function


    ''' <summary>
    ''' Wraps the name in a VMovil with Fallo 0 and NuevoMovil set to it. ImportarContacto calls the
    ''' single-argument overload further down.
    ''' </summary>
    Private Function validandoNombre(ByVal nombre As String, ByVal listaImpotacion As Hashtable) As VMovil
        Dim imp As VMovil
        imp.Fallo = 0
        imp.NuevoMovil = nombre

        Return imp


    End Function

    ''' <summary>
    ''' Looks the name up through the Contacto constructor; a DR that is not Nothing counts as a
    ''' match.
    ''' </summary>
    Private Function NombreEnAgendaContactos(ByVal nombre As String) As Boolean

        Dim oct As New Contacto(nombre, True, False, 0)
        If Not oct.DR Is Nothing Then
            'Existe el Contacto
            oct = Nothing
            Return True
        Else
            oct = Nothing
            Return False
        End If

    End Function
    ''' <summary>
    ''' Same lookup through the Lista constructor; a DR that is not Nothing counts as a match.
    ''' </summary>
    Private Function NombreEnAgendaListas(ByVal nombre As String) As Boolean
        Dim oln As New Lista(nombre)

        If Not oln.DR Is Nothing Then
            'Existe el Contacto
            oln = Nothing
            Return True
        Else
            oln = Nothing
            Return False
        End If

    End Function
    ''' <summary>
    ''' Refills the list picker from Listas. Each IdListaContactos is kept in the item's Tag, so
    ''' ImportarContacto can open the list by id. It also runs whenever frmLista reports a change.
    ''' </summary>
    Private Sub loadListas()
        Dim olns As New Listas
        Dim olm As Lista
        UsrListView2.Items.Clear()

        Dim lt As ListViewItem
        For Each olm In olns
            lt = UsrListView2.Items.Add(CStr(olm.DR("Nombre")), 2)

            lt.SubItems.Add(olm.DR("descripcion"))
            lt.Tag = olm.DR("IdListaContactos")
            lt = Nothing
        Next
        ' The owner is told as well, so its own list views match the picker.
        RaiseEvent changeListas()

        UsrListView2.AutoSizeColumn()

    End Sub

    ''' <summary>
    ''' While the dialog is open, every ChangeLista raised by frmLista reloads the picker, so a
    ''' newly created list can be checked straight away.
    ''' </summary>
    Private Sub btnNewLista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewLista.Click
        Dim frm As New frmLista
        AddHandler frm.ChangeLista, AddressOf Me.loadListas
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Removes rejected rows from the preview, builds one BandejaSalida row per remaining item, and
    ''' then calls Actualizar once for all of them, reporting its error state afterwards.
    ''' </summary>
    Private Sub ImportandoMensajes()
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Dim lt As ListViewItem
        Dim intCont As Long

        Dim BBDD As clsBBDD


        ' Iterates over a copy, because removing items from the ListView's own collection inside
        ' For Each would break the enumeration.
        For Each lt In New ArrayList(UsrListView1.Items)
            If lt.ImageIndex = 1 Then lt.Remove()
        Next

        lblInfo.Text = "Importando " & CStr(UsrListView1.Items.Count) & " mensajes"
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = UsrListView1.Items.Count
        ProgressBar1.Visible = True


        ' The account's TextInicio and TextFinal wrap every imported message.
        Dim objCuenta As New Cuenta(IdCuentaUsada)

        Dim remitente As String = _form.getRemitenteEnvio

        BBDD = Conexiones.BBDD

        'Para la bandeja de Envio si solo importa los contactos .
        'Necesito una bandeja de envio donde meter todos los mensajes.
        'Pero esto solo se ejecutará si se ha importado mensajes.
        'Se meterán en la bandeja de mensajes pendiente y tipo
        Dim ds2 As dataset2 = CType(BBDD.consulta("select * from BandejaSalida"), dataset2)


        For Each lt In UsrListView1.Items

            ' The loop only adds rows to the loaded table; nothing is passed to the database until
            ' ds2.DB.Actualizar after the loop.
            Dim dr As DataRow = ds2.Tables(0).NewRow

            dr("idcuenta") = IdCuentaUsada
            dr("idtipomensaje") = 1
            dr("fecha") = Now()
            dr("destinatario") = lt.Text
            dr("nombrecontacto") = lt.SubItems(1).Text
            dr("remitente") = remitente
            ' The message is TextInicio + the row's message + TextFinal, with every "$nombre"
            ' replaced by the row's name. For example, "Hola $nombre, " + "cita mañana" with the
            ' name "Cliente" gives "Hola Cliente, cita mañana".
            dr("mensaje") = CStr(objCuenta.DR("TextInicio") & lt.SubItems(2).Text & objCuenta.DR("TextFinal")).Replace("$nombre", lt.SubItems(1).Text)


            ' emisor is the machine name followed by SESSIONNAME when that variable is set, cut to
            ' 30 characters. If anything fails, whatever was built so far is kept.
            Dim sCompater As String = ""
            Try
                sCompater = Environment.MachineName
                If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME")) Then
                    sCompater &= Environment.GetEnvironmentVariable("SESSIONNAME")
                End If
                If sCompater.Length > 30 Then sCompater = Mid(sCompater, 1, 30)
            Catch ex As Exception

            End Try
            dr("emisor") = sCompater


            ds2.Tables(0).Rows.Add(dr)

            ' Guarded so Value never goes past Maximum.
            If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value = ProgressBar1.Value + 1
            Application.DoEvents()
        Next

        ds2.DB.Actualizar(ds2)

        With ds2.DB
            If .ErrorMensajes.HayError Then
                MsgBox("Error al importar mensajes", MsgBoxStyle.Exclamation, ApplicationName)
                lblInfo.Text = "Importación finalizada incorrectamente"
            Else
                lblInfo.Text = "Importación de " & CStr(UsrListView1.Items.Count) & " mensajes correctamente"
            End If
        End With

        lblInfoNumImportar.Text = "Importado " & CStr(UsrListView1.Items.Count - intCont) & " contactos"
        ProgressBar1.Visible = False


        ' Atras is hidden and _Paso is set to 10, so the next Siguiente closes the form. After
        ' this returns, selectPaso still saves the settings and may import contacts.
        btnAtras.Visible = False
        btnSiguiente.Visible = True
        btnSiguiente.Text = "Finalizar"
        _Paso = 10
        RaiseEvent changeContactos()

        Conexiones.BBDDEnvio.Cerrar()
        RaiseEvent changeBandejaSalida()

        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Creates one contact from a preview row, with the mobile and name cut to 50 characters and
    ''' the name made unique by validandoNombre. The new id is then added to every checked list. It
    ''' returns 1 when the mobile already exists or saving fails (the row is then greyed out) and 0
    ''' otherwise; the caller in selectPaso does not read the value.
    ''' </summary>
    Private Function ImportarContacto(ByVal lt As ListViewItem) As Long
        Dim oct As Contacto
        Dim ocn As Contacto
        If lt.Text.Length > 50 Then
            oct = New Contacto(Mid(lt.Text, 1, 50), False, False, 0)
        Else
            oct = New Contacto(lt.Text, False, False, 0)
        End If


        ' A lookup by mobile that finds a record means the number is already stored, so it is
        ' logged and no second contact is created.
        If Not oct.DR Is Nothing Then
            'El movil del Contacto ya existe.
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "Importación Mensajes Manual. Error importando contacto " & lt.Text & " ya existe", Nothing)
            Return 1
        End If

        ocn = New Contacto(0)
        If lt.Text.Length > 50 Then
            ocn.DR("movil") = Mid(lt.Text, 1, 50)
        Else
            ocn.DR("movil") = lt.Text
        End If

        If lt.SubItems(1).Text.Length > 50 Then
            ocn.DR("nombre") = Mid(lt.SubItems(1).Text, 1, 50)
        Else
            ocn.DR("nombre") = lt.SubItems(1).Text
        End If
        'Validando el Nombre
        Dim nnombre As String = validandoNombre(CStr(ocn.DR("nombre")))
        Dim ilpr As ListViewItem
        Dim oln As Lista
        Dim idContacto As Long
        ' An empty name from validandoNombre means no free name was found, so nothing is saved and
        ' 0 is still returned.
        If nnombre <> "" Then
            'EL nombre es único
            ocn.DR("nombre") = nnombre
            Dim Edip As Conexiones.MessageDB
            Edip = ocn.update()
            If Edip.HayError Then
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "Importación Mensajes Manual. Error importando contacto " & lt.Text & " - " & Edip.numError & ": " & Edip.mensaje, Nothing)
                lt.ImageIndex = 1
                lt.ForeColor = Color.DarkGray
                Return 1
            End If
            ' The id is read from LastInsertId right after update, so no other insert may run on
            ' that connection in between.
            idContacto = CType(ocn.DR.Table.DataSet, dataset2).DB.LastInsertId

            ' Each checked list is opened by the id kept in its Tag by loadListas.
            For Each ilpr In UsrListView2.CheckedItems
                oln = New Lista(CLng(ilpr.Tag))
                oln.addContacto(idContacto)
                oln = Nothing
            Next

            ocn = Nothing
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Rejected rows (image index 1) are left untouched by this and the other selection menu items.
    ''' </summary>
    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        Dim lt As ListViewItem
        For Each lt In UsrListView1.Items
            If lt.ImageIndex <> 1 Then lt.Checked = True
        Next
    End Sub

    Private Sub MenuSelectNonoe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectNonoe.Click
        Dim lt As ListViewItem
        For Each lt In UsrListView1.Items
            If lt.ImageIndex <> 1 Then lt.Checked = False
        Next
    End Sub

    Private Sub MenuSelectInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectInvert.Click
        Dim lt As ListViewItem
        For Each lt In UsrListView1.Items
            If lt.ImageIndex <> 1 Then lt.Checked = Not (lt.Checked)
        Next
    End Sub


    ''' <summary>
    ''' Finds an unused name. If contacts without surname have names starting with it, a number is
    ''' appended and the contact check is repeated; once none match, list names are checked the same
    ''' way. It returns "" when a query gives Nothing or after 99 rounds.
    ''' </summary>
    Private Function validandoNombre(ByVal nombre As String) As String
        Dim nnombre As String
        nnombre = nombre
        Dim exist As Boolean = False
        Dim intCont As Long = 1
        Dim intMax As Long = 100
        Do While Not exist ' la idea es que si no lo encuentra lo sacaremos invacio.
            intMax = intMax - 1
            If intMax < 1 Then Return ""

            'comprobando con solo letras, debido a que podria estar mal validado el numero.
            Dim BBDD As clsBBDD = Conexiones.BBDD
            ' Double quotes are doubled to fit the double-quoted literal. The trailing % makes
            ' this a prefix match, so "Cliente" also counts "Cliente1" and "Clientes".
            Dim strSelect As String = "select * from contactos where nombre like """ & nombre.Replace("""", """""") & "%"" and (Apellidos="""" or Apellidos Is Null)"
            Dim ds As DataSet
            ds = BBDD.consulta(strSelect)

            If ds Is Nothing Then Return ""

            'Esto vale para porque en la base de datos, la consulta "like 'texto%', me la devuelve sin atender las ñ
            If ds.Tables(0).Rows.Count > 0 Then
                ' The suffix is always added to the original name, never to an earlier candidate.
                ' For example, "Cliente" with 2 matches and intCont 1 becomes "Cliente3", and
                ' intCont becomes 4; if "Cliente3" then has 1 match, the next try is "Cliente5".
                nombre = nnombre & CStr(ds.Tables(0).Rows.Count + intCont)
                intCont = ds.Tables(0).Rows.Count + intCont + 1
                exist = False
            Else
                exist = True
            End If

            ' en este punto, nombre contendra el nuevo asunto
            If exist Then
                'Comprobando con codigo

                ds = BBDD.consulta("select * from listaContactos where nombre like '" & nombre.Replace("'", "''") & "%'")
                ' List names are checked with single quotes doubled instead. A hit renames the
                ' candidate and sends the loop back to the contact check with the new name.
                If ds Is Nothing Then Return ""
                If ds.Tables(0).Rows.Count > 0 Then
                    nombre = nnombre & CStr(ds.Tables(0).Rows.Count + intCont)
                    intCont = ds.Tables(0).Rows.Count + intCont + 1
                    exist = False
                Else
                    exist = True
                End If
            End If
        Loop

        Return nombre
    End Function
    'eventos que me provocan que provocado que no harían falta
    Private Sub btnHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpText1.MouseLeave, btnHelpText2.MouseLeave, btnHelpText3.MouseLeave, btnHelpText4.MouseLeave
        ' Leaving any help button removes the tooltip shown by the MouseEnter handlers below.
        ToolTip1.ShowAlways = False
        ToolTip1.RemoveAll()

    End Sub

    ''' <summary>
    ''' Each help button shows its hint on MouseEnter, placed 80 pixels above the button and 5 to
    ''' the right. This handler and the next three follow the same pattern whatever their names say.
    ''' </summary>
    Private Sub btnHelpText1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpText1.MouseEnter
        Dim strMensaje As String = "Seleccionar el delimitador de campos en el" & vbNewLine & "fichero a importar."

        ToolTip1.ShowAlways = True
        ToolTip1.Show(strMensaje, CType(sender, IWin32Window), 5, -80)
    End Sub
    Private Sub btnHelpText2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpText2.MouseEnter
        Dim strMensaje As String = "Número de columna que contiene el" & vbNewLine & "campo del móvil."

        ToolTip1.ShowAlways = True
        ToolTip1.Show(strMensaje, CType(sender, IWin32Window), 5, -80)

    End Sub

    Private Sub btnHelpText3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpText3.MouseEnter
        Dim strMensaje As String = "Número de columna que contiene el" & vbNewLine & "campo del mensaje."

        ToolTip1.ShowAlways = True
        ToolTip1.Show(strMensaje, CType(sender, IWin32Window), 5, -80)

    End Sub

    Private Sub btnHelpText4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpText4.MouseEnter
        Dim strMensaje As String = "Número de columna que contiene el" & vbNewLine & "campo del nombre del contacto."

        ToolTip1.ShowAlways = True
        ToolTip1.Show(strMensaje, CType(sender, IWin32Window), 5, -80)

    End Sub

    Private Sub btnHelpText1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpText1.Click

    End Sub
End Class
