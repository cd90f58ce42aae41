' Runs a stepwise wizard that imports contacts from a delimited text file, an Access database, an
' Excel workbook or a tab-separated list handed in by other code, and lets the user check a
' preview before importing. The shared field _Paso holds the current step: btnAtras_Click lowers
' it, btnSiguiente_Click checks the current step and raises it, and selectPaso shows whatever
' belongs to the new step. btnOpenFile_Click sets the Tag of pnTXT, PanelExcel and pnAccess as
' flags for the chosen source. The validation in btnSiguiente_Click and the loader chosen in
' selectPaso both read those flags, and _ContactosInternamente takes precedence over them.
Imports dcXMLSend.XMLSend
Imports System.Timers

Partial Public Class frmImportContact
    Inherits System.Windows.Forms.Form

#Region "Listas"
    ''' <summary>
    ''' Adds one freshly loaded list to UsrListView2 already checked and scrolled into view, so the
    ''' new list is selected for the import without reloading the whole view.
    ''' </summary>
    Private Sub NewLista(ByVal id As Long)
        Dim l As New Lista(id)

        Dim it As ListViewItem

        ' Image index 2 is the listas icon, since frmImportContact_Load adds images in the order
        ' ok, cancel, listas, buscar, forward, back, actualizar.
        it = UsrListView2.Items.Add(l.DR("Nombre"), 2)
        it.SubItems.Add(l.DR("descripcion"))
        ' The Tag keeps the list's IdListaContactos so a checked row can be traced back to its
        ' list.
        it.Tag = l.DR("IdListaContactos")
        it.Checked = True
        it.EnsureVisible()

        it = Nothing

        RaiseEvent changeListas()
        UsrListView2.AutoSizeColumn()
    End Sub
    ''' <summary>
    ''' Rebuilds UsrListView2 from every Lista in a new Listas collection, with the same columns,
    ''' icon and Tag that NewLista uses.
    ''' </summary>
    Private Sub loadListas()
        Dim o As Listas
        Dim l As Lista
        Dim it As ListViewItem

        o = New Listas

        UsrListView2.Items.Clear()
        For Each l In o
            it = UsrListView2.Items.Add(l.DR("Nombre"), 2)
            it.SubItems.Add(l.DR("descripcion"))
            it.Tag = l.DR("IdListaContactos")
            it = Nothing
        Next
        RaiseEvent changeListas()
        UsrListView2.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub
#End Region

    ''' <summary>
    ''' Entry point for contacts supplied as text by other code: it skips file selection by jumping
    ''' straight to step 2, where loadContactosInternos parses _listaContactosInternos.
    ''' </summary>
    Public Sub SendContacto(ByVal listaContactoImportar As String)
        ' Hiding the back button keeps the user from returning to step 1, which has no source for
        ' this mode.
        btnAtras.Visible = False

        Dim c As New clsConfig
        ' The prefix is reloaded here because step 1, which normally checks and normalises it, is
        ' never shown in this mode.
        txtPrefijo.Text = c.read(clsConfig.TipoConfig.usuario, "prefijointernacional")
        c = Nothing

        _ContactosInternamente = True
        _listaContactosInternos = listaContactoImportar
        ' _Paso must be set before selectPaso, which reads it to choose the panel.
        _Paso = 2
        selectPaso()
    End Sub

    Private Sub frmImportContact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.contacto2

        ' Selects the first entry of cmbUpdate as the default.
        cmbUpdate.SelectedIndex = 0

        Dim c As New clsConfig
        txtPrefijo.Text = c.read(clsConfig.TipoConfig.usuario, "prefijointernacional")
        c = Nothing

        ErrorProvider1.SetIconAlignment(txtFile, ErrorIconAlignment.MiddleLeft)
        ErrorProvider1.SetIconAlignment(txtPrefijo, ErrorIconAlignment.MiddleLeft)
        ErrorProvider1.SetIconAlignment(txtDelimitador, ErrorIconAlignment.MiddleRight)

        GroupBox1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBox1.Height = 22

        ' The order in which images are added fixes the ImageIndex values used throughout the
        ' form: 1 cancel, 3 search, 4 forward, 5 back.
        Me.ImageList1.Images.Add(My.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.listas)
        Me.ImageList1.Images.Add(My.Resources.buscar)
        Me.ImageList1.Images.Add(My.Resources.forward)
        Me.ImageList1.Images.Add(My.Resources.back)
        Me.ImageList1.Images.Add(My.Resources.actualizar)

        btnAtras.ImageIndex = 1
        btnSiguiente.ImageIndex = 4
        btnOpenFile.ImageIndex = 3

        ' For text files the name column may be "No tiene" (no name column), and both column
        ' pickers offer columns 1 to 30.
        cmbCampoNombre.Items.Add("No tiene")
        cmbCampoNombre.Text = "No tiene"
        For x As Integer = 1 To 30
            cmbCampoMovil.Items.Add(x)
            cmbCampoNombre.Items.Add(x)
        Next
        cmbCampoMovil.Text = "1"
        cmbDelimitador.Text = "Punto y Coma"

        ' The contact lists are loaded last, after the image list has been filled, because their
        ' rows use image index 2.
        loadListas()
    End Sub

    ''' <summary>
    ''' Picks the source type from the file extension, ignoring case. The visible panel and its Tag
    ''' flag are switched together, because later steps read only the Tag.
    ''' </summary>
    Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFile.Text = OpenFileDialog1.FileName
            If txtFile.Text.ToLower.EndsWith(".mdb") Or txtFile.Text.ToLower.EndsWith(".mde") Then
                ' .mdb and .mde are both treated as Access databases.
                pnTXT.Visible = False : pnTXT.Tag = False
                PanelExcel.Visible = False : PanelExcel.Tag = False
                pnAccess.Visible = True : pnAccess.Tag = True

                Dim dc As DataRow
                Dim dt As DataTable
                cmbTabla.Items.Clear()
                cmbCampoNom.Items.Clear()
                cmbCampoMov.Items.Clear()

                Dim b As clsBBDD
                b = New clsBBDD
                ' GetTables returns Nothing on failure, and the error number and message are then
                ' read from b.ErrorMensajes. Cerrar is called after both outcomes.
                dt = b.GetTables(txtFile.Text)
                If dt Is Nothing Then
                    MsgBox("Error :" & b.ErrorMensajes.numError & vbCrLf & b.ErrorMensajes.mensaje, MsgBoxStyle.Exclamation, ApplicationName)
                Else
                    For Each dc In dt.Rows
                        cmbTabla.Items.Add(dc("TABLE_NAME"))
                    Next
                End If

                b.Cerrar()

            ElseIf txtFile.Text.ToLower.EndsWith(".xls") Then
                ' For .xls files the column pickers offer 1 to 50 and include a "no tiene" choice
                ' for a missing name column.
                pnTXT.Visible = False : pnTXT.Tag = False
                PanelExcel.Visible = True : PanelExcel.Tag = True
                pnAccess.Visible = False : pnAccess.Tag = False

                cmbExcelHoja.Items.Clear()
                cmbExcelMovil.Items.Clear()
                cmbExcelNombre.Items.Clear()
                cmbExcelNombre.Items.Add("no tiene")
                ' Campos holds the strings "1" to "50", one per selectable column, and is passed
                ' on as the allowed columns of each field control.
                Dim Campos(49) As String
                For x As Integer = 1 To 50
                    cmbExcelMovil.Items.Add(x)
                    cmbExcelNombre.Items.Add(x)
                    Campos(x - 1) = x
                Next
                asignarCamposExtras(Campos)

                Dim Ex As Object              ' Excel object
                Dim libro
                Dim MiLibros As Object      ' Reference to the workbook

                Try
                    ' Excel is driven by late-bound COM automation, so this fails when Excel is
                    ' not installed. The panel has already been switched and filled when that
                    ' happens.
                    Ex = CreateObject("Excel.Application")
                Catch f As Exception
                    MsgBox("Para importar fihceros Excel, necesita disponer de este programa instalado en su sistema.", MsgBoxStyle.Exclamation, ApplicationName)
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "ABRIR EXCEL: " & f.ToString, Nothing)
                    Return
                End Try
                ' If the workbook cannot be opened, Excel is quit before returning so that the
                ' automation instance does not stay open.
                Try
                    With Ex.workbooks
                        MiLibros = .Open(txtFile.Text)
                    End With
                    libro = MiLibros
                Catch f As Exception
                    MsgBox("No es posible importar este libro.", MsgBoxStyle.Exclamation, ApplicationName)
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "ABRIR LIBOR EXCEL (" & txtFile.Text & "): " & f.ToString, Nothing)
                    Ex.Quit()
                    Return
                End Try

                Dim hou
                ' Only the sheet names are read here; the rows themselves are read later by
                ' loadExcel.
                For Each hou In libro.Worksheets
                    cmbExcelHoja.Items.Add(hou.Name)
                Next

                libro.Close()
            Else
                ' Any other extension is treated as a delimited text file, with 50 allowed
                ' columns.
                PanelExcel.Visible = False : PanelExcel.Tag = False
                pnTXT.Tag = True
                pnAccess.Tag = False
                pnTXT.Visible = True : pnAccess.Visible = False

                Dim Campos(49) As String
                For x As Integer = 1 To 50
                    Campos(x - 1) = x
                Next
                asignarCamposExtras(Campos)

            End If
        End If
    End Sub
    ''' <summary>
    ''' Every control in Panel5 is read as a ctrImportCampo, so the loop requires Panel5 to hold
    ''' only such controls.
    ''' </summary>
    Private Sub asignarCamposExtras(ByVal pepe() As String)
        Dim i As ctrImportCampo

        For Each i In Panel5.Controls
            ' A field mapped as Importar goes back to NoAsgnado, so a mapping made for an earlier
            ' file does not carry over to a source with different columns.
            If i.TipoImportacion = ctrImportCampo.ETipoImportacion.Importar Then i.TipoImportacion = ctrImportCampo.ETipoImportacion.NoAsgnado
            i.ColumnasPermitidos = pepe
        Next
    End Sub

    Private Sub cmbDelimitador_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDelimitador.SelectedIndexChanged
        ' The custom delimiter box is enabled only when "otro" is chosen, ignoring case.
        txtDelimitador.Enabled = (cmbDelimitador.Text.ToLower = "otro")
        If txtDelimitador.Enabled Then txtDelimitador.Focus()
    End Sub

#Region "Control de pasos"
    ''' <summary>
    ''' From step 1 this gives step 0, which closes the form; that is why the button reads
    ''' "Cancelar" on step 1.
    ''' </summary>
    Private Sub btnAtras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAtras.Click
        _Paso -= 1
        selectPaso()
    End Sub
    ''' <summary>
    ''' Each case returns early to keep the current step when a check fails. Only when all checks
    ''' pass does the code fall through to advance _Paso.
    ''' </summary>
    Private Sub btnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        '//si exite el fichero
        Select Case _Paso
            Case 1
                If pnTXT.Tag Then
                    ' Old error marks are cleared first, so that only the current failure is
                    ' shown.
                    ErrorProvider1.SetError(txtDelimitador, "")
                    ErrorProvider1.SetError(txtFile, "")
                    ErrorProvider1.SetError(txtPrefijo, "")

                    If txtDelimitador.Enabled And txtDelimitador.Text = "" Then
                        ErrorProvider1.SetError(txtDelimitador, "Seleccione un delimitador de campo")
                        txtDelimitador.Focus()
                        Return
                    End If

                    ' The prefix must be numeric with 2 or 4 digits. Four digits must start with
                    ' "00" (e.g. "0034"), and two digits are expanded, so "34" becomes "0034". A
                    ' length of 3 or of 5 or more is rejected.
                    If Not IsNumeric(txtPrefijo.Text) Then
                        ErrorProvider1.SetError(txtPrefijo, "Introduzca un prefijo internacional." & vbCrLf & "Ejemplo 0034 para España")
                        txtPrefijo.Focus()
                        Return
                    ElseIf txtPrefijo.Text.Length < 2 Then
                        ErrorProvider1.SetError(txtPrefijo, "Introduzca un prefijo internacional." & vbCrLf & "Ejemplo 0034 para España")
                        txtPrefijo.Focus()
                        Return
                    ElseIf txtPrefijo.Text.Length = 4 Then
                        If Mid(txtPrefijo.Text, 1, 2) <> "00" Then
                            ErrorProvider1.SetError(txtPrefijo, "Introduzca un prefijo internacional." & vbCrLf & "Ejemplo 0034 para España")
                            txtPrefijo.Focus()
                            Return
                        End If
                    ElseIf txtPrefijo.Text.Length = 2 Then
                        txtPrefijo.Text = "00" & txtPrefijo.Text
                    Else
                        ErrorProvider1.SetError(txtPrefijo, "Introduzca un prefijo internacional." & vbCrLf & "Ejemplo 0034 para España")
                        txtPrefijo.Focus()
                        Return
                    End If
                ElseIf PanelExcel.Tag Then
                    ' The Excel source needs a sheet, a mobile column and a name column.
                    ErrorProvider1.SetError(cmbExcelHoja, "")
                    ErrorProvider1.SetError(cmbExcelMovil, "")
                    ErrorProvider1.SetError(cmbExcelNombre, "")
                    ErrorProvider1.SetError(NumericUpDown2, "")

                    If cmbExcelHoja.Text = "" Then
                        ErrorProvider1.SetError(cmbExcelHoja, "Seleccione la tabla de la Base de Datos.")
                        cmbExcelHoja.Focus()
                        Return
                    ElseIf cmbExcelMovil.Text = "" Then
                        ErrorProvider1.SetError(cmbExcelMovil, "Seleccione el campo que contiene el móvil en la Base de Datos.")
                        cmbExcelMovil.Focus()
                        Return
                    ElseIf cmbExcelNombre.Text = "" Then
                        ErrorProvider1.SetError(cmbExcelNombre, "Seleccione el campo que contiene el nombre del contacto en la Base de Datos." & vbCrLf & "Si no esta disponible, seleccione el campo que contiene el mismo número de móvil.")
                        cmbExcelNombre.Focus()
                        Return
                    End If

                    ' An end row of 0 skips the range check. Otherwise the end row may not be
                    ' below the start row, so start 10 with end 5 is rejected.
                    If NumericUpDown2.Value > 0 And NumericUpDown2.Value < NumericUpDown1.Value Then
                        ErrorProvider1.SetError(NumericUpDown2, "La fila Final no puede ser inferior a la inicial.")
                        NumericUpDown2.Focus()
                        Return
                    End If
                Else
                    ' Neither flag is set, so this branch handles the Access source: a table, a
                    ' mobile field and a name field are required.
                    ErrorProvider1.SetError(cmbTabla, "")
                    ErrorProvider1.SetError(cmbCampoMov, "")
                    ErrorProvider1.SetError(cmbCampoNom, "")

                    If cmbTabla.Text = "" Then
                        ErrorProvider1.SetError(cmbTabla, "Seleccione la tabla de la Base de Datos.")
                        cmbTabla.Focus()
                        Return
                    ElseIf cmbCampoMov.Text = "" Then
                        ErrorProvider1.SetError(cmbCampoMov, "Seleccione el campo que contiene el móvil en la Base de Datos.")
                        cmbCampoMov.Focus()
                        Return
                    ElseIf cmbCampoNom.Text = "" Then
                        ErrorProvider1.SetError(cmbCampoNom, "Seleccione el campo que contiene el nombre del contacto en la Base de Datos." & vbCrLf & "Si no esta disponible, seleccione el campo que contiene el mismo número de móvil.")
                        cmbCampoNom.Focus()
                        Return
                    End If
                End If

                ' The file check runs for all three sources. The trimmed path is written back, so
                ' the loaders see the same value that was checked.
                txtFile.Text = txtFile.Text.Trim
                If txtFile.Text = "" Then
                    ErrorProvider1.SetError(txtFile, "Seleccione un fichero para importar")
                    txtFile.Focus()
                    Return
                ElseIf Not IO.File.Exists(txtFile.Text) Then
                    ErrorProvider1.SetError(txtFile, "El fichero seleccionado no existe")
                    Return
                End If

            Case 2
                ' Any answer but Yes stays on the preview, so the import in step 3 runs only after
                ' confirmation.
                If MsgBox("¿Está seguro que desea realizar la importación?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, ApplicationName) <> MsgBoxResult.Yes Then
                    Return
                End If

            ' Step 10 closes the form instead of advancing.
            Case 10
                Me.Close()
                Return
        End Select
        _Paso += 1
        selectPaso()
    End Sub
    ''' <summary>
    ''' Applies the panel, button texts and icons for _Paso. Step 2 builds the preview and step 3
    ''' runs the import.
    ''' </summary>
    Private Sub selectPaso()
        Select Case _Paso
            Case 0
                Me.Close()
            ' Step 1 shows source selection, and the left button acts as cancel.
            Case 1
                Panel1.Visible = True
                Panel2.Visible = False
                btnAtras.Text = "Cancelar"
                btnSiguiente.Text = "Siguiente"
                btnSiguiente.Enabled = True
                btnAtras.ImageIndex = 1
            Case 2
                Panel1.Visible = False
                Panel2.Visible = True
                btnAtras.Text = "Atrás"
                btnAtras.ImageIndex = 5
                btnSiguiente.Text = "Importar"
                ' "Importar" stays disabled while the preview loads and is re-enabled at the end
                ' of this case.
                btnSiguiente.Enabled = False

                UsrListView1.Items.Clear()
                UsrListView1.Columns.Clear()
                UsrListView1.Columns.Add("Móvil", 100, HorizontalAlignment.Left)
                UsrListView1.Columns.Add("Nombre", 120, HorizontalAlignment.Left)
                UsrListView1.Columns.Add("Estado", 120, HorizontalAlignment.Left)

                lblInfo.Text = "Leyendo y verificando contactos a importar"

                ' TablaNombres maps every existing contact id to a display name. For nombre "Ana",
                ' apellidos "Ruiz" and movil "600111222" it holds "Ana Ruiz <600111222>". The
                ' surname is left out when it is null or empty.
                TablaNombres = New DataTable
                TablaNombres.Columns.Add("idContacto")
                TablaNombres.Columns.Add("nombre")
                Dim ds As DataSet = Conexiones.BBDD.consulta("select idcontacto,nombre,apellidos,movil from contactos")
                Dim dr As DataRow
                Dim drt As DataRow
                Dim nombre As String
                For Each dr In ds.Tables(0).Rows
                    drt = TablaNombres.NewRow
                    nombre = dr("nombre")
                    If dr("apellidos") IsNot DBNull.Value AndAlso dr("apellidos") <> "" Then nombre &= " " & dr("apellidos")
                    nombre &= " <" & dr("movil") & ">"
                    drt("nombre") = nombre
                    drt("idcontacto") = dr("idcontacto")
                    TablaNombres.Rows.Add(drt)
                Next

                ' Contacts passed in by SendContacto take precedence over the panel flags. After
                ' that the order is text, then Excel, with Access as the fallback.
                If _ContactosInternamente Then
                    loadContactosInternos()
                    ' The status column takes the width left over after the mobile and name
                    ' columns, minus 4 pixels.
                    UsrListView1.Columns(2).Width = UsrListView1.Width - UsrListView1.Columns(0).Width - UsrListView1.Columns(1).Width - 4
                ElseIf pnTXT.Tag Then
                    loadFile()
                    UsrListView1.Columns(2).Width = UsrListView1.Width - UsrListView1.Columns(0).Width - UsrListView1.Columns(1).Width - 4
                ElseIf PanelExcel.Tag Then
                    loadExcel()
                    UsrListView1.Columns(2).Width = UsrListView1.Width - UsrListView1.Columns(0).Width - UsrListView1.Columns(1).Width - 4
                Else
                    loadAccess()
                    UsrListView1.Columns(2).Width = UsrListView1.Width - UsrListView1.Columns(0).Width - UsrListView1.Columns(1).Width - 4
                End If

                UsrListView2.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
                btnSiguiente.Enabled = True

            ' Step 3 runs the import itself.
            Case 3
                btnAtras.ImageIndex = 5
                ImportandoContactos()
                UsrListView2.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        End Select

    End Sub
#End Region

#Region "validado Internamente"
    ''' <summary>
    ''' Parses _listaContactosInternos into the preview. Each line is one contact with tab-separated
    ''' fields: field 0 is the name and field 1 the mobile. Each row is then checked with
    ''' validandoMovil and validandoNombre, which mark it as accepted, modified or rejected.
    ''' </summary>
    Private Sub loadContactosInternos()
        Dim listaContactos As String
        listaContactos = _listaContactosInternos

        Dim contacto As String

        Dim delimitadorCampoCamp As String

        UsrListView1.Items.Clear()

        ' Removing CR lets both CRLF and LF line endings split cleanly on LF.
        listaContactos = listaContactos.Replace(vbCr, "")
        Dim d As String()
        d = listaContactos.Split(vbLf)

        Dim contactoSplit() As String
        Dim it As ListViewItem
        Dim movil As String
        Dim nom As String
        Dim resvalidarNumero As VMovil
        Dim resValidarNombre As VMovil

        Dim cContactosError As Int64
        Me.Cursor = Cursors.WaitCursor
        Dim listaNombres As New Hashtable
        Dim listaMovile As New Hashtable

        ' The bar's maximum is the number of lines, blank ones included, and the loop steps it
        ' once per line, so it ends full.
        ProgressBar1.Maximum = d.Length
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True

        ' Chr(9) is the tab character.
        delimitadorCampoCamp = Chr(9)

        UsrListView1.BeginUpdate()
        For Each contacto In d
            ProgressBar1.Value += 1
            ' Blank lines, and lines with fewer than two fields, are skipped without being listed
            ' or counted as errors.
            If contacto.Trim <> "" Then
                contactoSplit = contacto.Split(delimitadorCampoCamp)
                If contactoSplit.Length >= 2 Then
                    movil = contactoSplit(1).Trim
                    ' Fallo 0 means the number is accepted, 1 means accepted after change
                    ' (NuevoMovil and a message are shown), and 2 means rejected. listaMovile
                    ' gathers the accepted numbers and is passed to every call.
                    resvalidarNumero = validandoMovil(movil, listaMovile)
                    movil = resvalidarNumero.NuevoMovil
                    ' A rejected number is listed greyed with the cancel icon, and its name is not
                    ' validated.
                    If resvalidarNumero.Fallo = 2 Then
                        nom = contactoSplit(0).Trim
                        it = UsrListView1.Items.Add(movil, 1)
                        it.SubItems.Add(nom)
                        it.SubItems.Add("ERROR-" & resvalidarNumero.mensaje)
                        it.ForeColor = Color.DarkGray
                        cContactosError += 1
                    ElseIf resvalidarNumero.Fallo = 0 Then
                        it = UsrListView1.Items.Add(movil, 0)
                        it.SubItems.Add("")
                        it.SubItems.Add("")
                        ' Hashtable.Add throws on a key that is already present, so each accepted
                        ' number must reach this point only once.
                        listaMovile.Add(movil, movil)
                    ElseIf resvalidarNumero.Fallo = 1 Then
                        it = UsrListView1.Items.Add(resvalidarNumero.NuevoMovil, 0)
                        it.SubItems.Add("")
                        it.SubItems.Add(resvalidarNumero.mensaje)
                        listaMovile.Add(movil, movil)
                    End If

                    ' For accepted numbers the name is validated next. The row is marked as an
                    ' error if the name fails, even though the number passed.
                    If resvalidarNumero.Fallo < 2 Then
                        nom = contactoSplit(0).Trim
                        it.SubItems(1).Text = nom

                        ' The returned name comes back in the NuevoMovil field. Names are stored
                        ' lowercased as keys in listaNombres, so names differing only in case
                        ' share one key.
                        resValidarNombre = validandoNombre(nom, listaNombres)
                        Select Case resValidarNombre.Fallo
                            Case 0
                                listaNombres.Add(resValidarNombre.NuevoMovil.ToLower, resValidarNombre.NuevoMovil)
                            Case 1
                                it.SubItems(1).Text = resValidarNombre.NuevoMovil
                                it.SubItems(2).Text = "Nombre del Contacto modificado"
                                listaNombres.Add(resValidarNombre.NuevoMovil.ToLower, resValidarNombre.NuevoMovil.ToLower)
                            Case 2
                                it.SubItems(2).Text = resValidarNombre.mensaje
                                ' A failed name switches the row to the cancel icon and greys it
                                ' out, the same as a rejected number.
                                it.ImageIndex = 1
                                it.ForeColor = Color.DarkGray
                                cContactosError += 1
                        End Select
                    End If
                End If
            End If
            ' DoEvents lets the progress bar repaint during a long list.
            Application.DoEvents()
        Next
        UsrListView1.EndUpdate()

        ProgressBar1.Visible = False
        ' The importable count is the listed rows minus the errors: 10 listed with 2 errors gives
        ' "Se importarán 8 contactos." followed by the error count.
        If cContactosError > 0 Then
            lblInfo.Text = "Se importarán " & UsrListView1.Items.Count - cContactosError & " contactos. " & cContactosError & " contactos no cumplen los requisitos."
        Else
            lblInfo.Text = "Se importarán " & UsrListView1.Items.Count - cContactosError & " contactos."
        End If
        Me.Cursor = Cursors.Default
    End Sub
#End Region

End Class
