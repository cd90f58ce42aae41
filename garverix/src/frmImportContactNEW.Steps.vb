' Runs the steps of a contact-import wizard. A step counter, _Paso, is moved by the Atrás and
' Siguiente buttons. selectPaso shows the panel for that step and runs the step's loading work
' only when moving forward, which _Atras tracks. When the Importar step is reached, ImportarDatos
' turns the field mapping controls into preview columns. Each column's Tag holds the field code, a
' line break, then the tab-separated source positions or free-text values. ImportarDatos also
' builds TablaNombres from the existing contacts and then dispatches to the reader for the source
' type. The clipboard reader uses those Tags to fill one list row per pasted line and marks each
' row as new, already present or wrong.
Imports dcFramework
Imports System.Web.HttpUtility
Imports System.Security.Cryptography
Imports System.Xml.XPath
Imports System.Int32
Imports System.Math
Partial Public Class frmImportContactNEW
    Inherits System.Windows.Forms.Form

#Region "Listas"
    ''' <summary>
    ''' Fills UsrListView3 with one row per contact list, showing its name and description with icon
    ''' 2. The list's IdListaContactos is kept in the item Tag so a selected row can be mapped back
    ''' to its list.
    ''' </summary>
    Private Sub loadListas()
        Dim col As New Listas

        UsrListView3.Items.Clear()
        For Each obj As Lista In col
            Dim li As ListViewItem = UsrListView3.Items.Add(obj.DR("Nombre"), 2)
            li.SubItems.Add(obj.DR("descripcion"))
            li.Tag = obj.DR("IdListaContactos")
        Next
        UsrListView3.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub
#End Region

#Region "Botonoes Atras y Siguiente 19/01/2015"
    ''' <summary>
    ''' Sets _Atras before stepping back so that selectPaso only shows the earlier panel. It does
    ''' not reload the table, sheet or text preview, or re-run the import.
    ''' </summary>
    Private Sub btnAtras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAtras.Click
        _Atras = True
        _Paso -= 1
        selectPaso()
    End Sub

    ''' <summary>
    ''' Acts on the current value of _Paso. Step 0 is reached by pressing Cancelar on step 1, and
    ''' step 5 by pressing Cerrar after saving, so both close the form.
    ''' </summary>
    Private Sub selectPaso()

        Select Case _Paso
            Case 0 'CANCELAR Y CERRAR
                Me.Close()
            Case 1
                visibilidadPasos(pnPaso1)
                btnAtras.Text = "Cancelar"
                btnSiguiente.Text = "Siguiente"
                btnSiguiente.Enabled = True
                btnAtras.ImageIndex = 1
                visibilidadPasos(pnPaso1)
            ' Picks the source type from the file extension alone, case-insensitively. .mdb and
            ' .mde count as a database, .xls and .xlsx as Excel, and anything else, including a
            ' clipboard paste, as delimited text.
            Case 2 '--> COMPROBAR EL TIPO DE ARCHIVO
                btnAtras.Text = "Atrás"
                btnAtras.ImageIndex = 5
                btnSiguiente.Text = "Siguiente"
                btnSiguiente.Enabled = True

                lblInfoCampo.Text = lblInfoFile.Text
                If txtFile.Text.ToLower.EndsWith(".mdb") Or txtFile.Text.ToLower.EndsWith(".mde") Then 'base de datos
                    pnTexto.Visible = False
                    pnBaseDatos.Visible = True
                    pnExcel.Visible = False
                    visibilidadPasos(pnPaso2)
                    ' The table list is loaded only on forward moves, so returning from step 3
                    ' keeps the choices already made on this panel.
                    If Not _Atras Then
                        selectTable()
                    End If
                ElseIf txtFile.Text.ToLower.EndsWith(".xls") Or txtFile.Text.ToLower.EndsWith(".xlsx") Then  'Excel
                    pnTexto.Visible = False
                    pnBaseDatos.Visible = False
                    pnExcel.Visible = True
                    visibilidadPasos(pnPaso2)
                    If Not _Atras Then
                        selectHoja()
                    End If
                Else 'fichero texto
                    pnTexto.Visible = True
                    pnBaseDatos.Visible = False
                    pnExcel.Visible = False
                    visibilidadPasos(pnPaso2)
                    If Not _Atras Then
                        If RadioButton2.Checked Then
                            'Le mete la seleccion por el clipboard
                            TextoClipBoardChangeDelimitador()
                        Else
                            'Le mete la selecion por el fichero
                            TextoChangeDelimitador()
                        End If
                    End If
                End If

            ' Step 3 turns the forward button into "Importar". The preview is rebuilt only on
            ' forward arrival, so stepping back from step 4 is not possible because btnAtras is
            ' hidden there.
            Case 3 '---->SELECCION DE CAMPOS
                btnAtras.Text = "Atrás"
                visibilidadPasos(pnPaso3)
                btnAtras.ImageIndex = 5
                btnSiguiente.ImageIndex = 0
                btnSiguiente.Text = "Importar"
                btnSiguiente.Enabled = True
                If Not _Atras Then
                    ImportarDatos()
                End If
            ' Saves the previewed rows first and only then swaps the buttons. Pressing the forward
            ' button again moves _Paso to 5, which closes the form.
            Case 4 '--> VALIDAR Y GRABAR LOS CONTACTOS
                ImportandoContactos()
                btnAtras.Visible = False
                btnSiguiente.Text = "Cerrar"
                btnSiguiente.Enabled = True
                btnSiguiente.ImageIndex = 0
            Case 5 'Cerrar el form
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Leaving step 2 requires exactly one mapping control set to the mobile field. For example,
    ''' zero or two mobile mappings show the message and keep _Paso at 2. The later parsing reads a
    ''' single position from the Móvil column Tag, so it depends on this check.
    ''' </summary>
    Private Sub btnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        If _Paso = 2 Then
            Dim cont As Int32 = 0
            'Comprobar el numero de telefonos seleccionados
            For Each ctr As ctrImportCampoNew In pnCampos.Controls
                If ctr.Campo = ctrImportCampoNew.ECampos.movil Then
                    cont += 1
                End If
            Next
            If cont <> 1 Then
                MsgBox("Debe seleccionar un Campo como móvil", MsgBoxStyle.Exclamation, ApplicationName)
                Exit Sub
            End If
        End If
        ' Clearing _Atras marks this as a forward move, so the next step loads its data.
        _Atras = False
        _Paso += 1
        selectPaso()
    End Sub
    ''' <summary>
    ''' Shows only the given step panel. When step 1 is shown, the clipboard option is refreshed
    ''' first.
    ''' </summary>
    Private Sub visibilidadPasos(ByVal sender As Panel)

        If sender.Name = pnPaso1.Name Then 'pnPaso1
            ' The clipboard choice is only offered while the clipboard holds text. If it becomes
            ' unavailable while selected, the file option is checked instead, so the wizard never
            ' continues with an empty paste.
            Me.RadioButton2.Enabled = Clipboard.ContainsText
            If Not Me.RadioButton2.Enabled And Me.RadioButton2.Checked Then
                Me.RadioButton1.Checked = True
            End If
        End If

        pnPaso1.Visible = False
        pnPaso2.Visible = False
        pnPaso3.Visible = False

        sender.Visible = True
    End Sub
#End Region

#Region "Importar"

    ''' <summary>
    ''' Rebuilds the preview columns from the mapping controls, reloads the existing contacts into
    ''' TablaNombres, and then runs the reader that matches the source type.
    ''' </summary>
    Private Sub ImportarDatos()

        UsrListView2.Items.Clear() '--> U nuevo rectángulo en blanco
        UsrListView2.Columns.Clear()

        ' -> Determino los campos que va a usar ColumnsID --> campo; Campo -> Posicion
        Dim TipoDato As ctrImportCampoNew.ECampos

        ' Keys are the field code as a numeric string, from CStr on the enum. Values are the
        ' mapped Tags of the controls, joined with tabs when several columns feed the same field.
        ' For example, name taken from columns 1 and 2 gives "1", a tab, then "2".
        Dim ColumnsID As New Hashtable 'Identifica que tipo de datos necesita cada columna
        For Each txt As ctrImportCampoNew In pnCampos.Controls
            ' A repeated field code, for example two columns both mapped to the name, is appended
            ' rather than rejected.
            If ColumnsID.ContainsKey(CStr(txt.Campo)) Then
                'Puede ser un telefono da igual lanza todas las columnas necesarias
                ColumnsID(CStr(txt.Campo)) = ColumnsID(CStr(txt.Campo)) & vbTab & txt.Tag
            Else
                ColumnsID.Add(CStr(txt.Campo), txt.Tag)
            End If
        Next
        ' -> Me aseguro que no hay ningun campo libre al que no haya que hacer caso
        For Each txt As ctrImportCampoLibre In GroupBox2.Controls
            If ColumnsID.ContainsKey(CStr(txt.Campo)) Then
                ' A free-text value is only used when something was typed. It is stored with the
                ' "<*<LIBRE>*>" marker, which is 11 characters long, so readers can tell it from a
                ' column position and strip it with Mid(…, 12).
                If txt.Dato.Length > 0 Then
                    ColumnsID(CStr(txt.Campo)) = ColumnsID(CStr(txt.Campo)) & vbTab & "<*<LIBRE>*>" & txt.Dato ' Si es un campo libre añado a la cadena que nos lo identifique y que se incrusta en el momento de la importación de datos
                End If
            Else
                If txt.Dato.Length > 0 Then
                    ColumnsID.Add(CStr(txt.Campo), "<*<LIBRE>*>" & txt.Dato)
                End If
            End If
        Next

        ' -> Genero mis columnas
        '* ponemos el movil
        If ColumnsID.ContainsKey(CStr(ctrImportCampoNew.ECampos.movil)) Then
            ' Móvil must be the first column, because the readers take the mobile position from
            ' Columns(0). The step-2 check guarantees that this mapping exists.
            Dim column As ColumnHeader = UsrListView2.Columns.Add("Móvil", 120) 'Todos los contactos se dan por buenos
            column.Tag = CStr(ctrImportCampoNew.ECampos.movil) & vbCrLf & ColumnsID(CStr(ctrImportCampoNew.ECampos.movil))
        End If

        '* ponemos el Nombre
        If ColumnsID.ContainsKey(CStr(ctrImportCampoNew.ECampos.nombre)) Then
            ' Nombre is always the second column, because the readers read Columns(1) for the
            ' name.
            Dim column As ColumnHeader = UsrListView2.Columns.Add("Nombre", 100)
            column.Tag = CStr(ctrImportCampoNew.ECampos.nombre) & vbCrLf & ColumnsID(CStr(ctrImportCampoNew.ECampos.nombre))
        Else
            ' With no name mapping, the Nombre column reuses the mobile's positions. The reader
            ' detects this and fills the name with the normalized mobile number.
            Dim column As ColumnHeader = UsrListView2.Columns.Add("Nombre", 100)
            column.Tag = CStr(ctrImportCampoNew.ECampos.nombre) & vbCrLf & ColumnsID(CStr(ctrImportCampoNew.ECampos.movil))
        End If

        '* ponemos el Apellido
        TipoDato = ctrImportCampoNew.ECampos.apellidos
        ' The optional fields follow in a fixed order, and each one gets a column only if it was
        ' mapped or given a free-text value. The reader fills all columns from index 2 up to the
        ' one before the last by reading their Tags, so this order needs no other bookkeeping.
        If ColumnsID.ContainsKey(CStr(TipoDato)) Then
            Dim column As ColumnHeader = UsrListView2.Columns.Add("Apellidos", 100)
            column.Tag = CStr(TipoDato) & vbCrLf & ColumnsID(CStr(TipoDato))
        End If

        '* ponemos el tratamiento
        TipoDato = ctrImportCampoNew.ECampos.tratamiento
        If ColumnsID.ContainsKey(CStr(TipoDato)) Then
            Dim column As ColumnHeader = UsrListView2.Columns.Add("Tratamiento", 100)
            column.Tag = CStr(TipoDato) & vbCrLf & ColumnsID(CStr(TipoDato))
        End If

        '* ponemos el Alias
        TipoDato = ctrImportCampoNew.ECampos.alias_
        If ColumnsID.ContainsKey(CStr(TipoDato)) Then
            Dim column As ColumnHeader = UsrListView2.Columns.Add("Alias", 100)
            column.Tag = CStr(TipoDato) & vbCrLf & ColumnsID(CStr(TipoDato))
        End If

        '* ponemos la SEXO
        TipoDato = ctrImportCampoNew.ECampos.sexo
        If ColumnsID.ContainsKey(CStr(TipoDato)) Then
            Dim column As ColumnHeader = UsrListView2.Columns.Add("Sexo", 100)
            column.Tag = CStr(TipoDato) & vbCrLf & ColumnsID(CStr(TipoDato))
        End If

        '* ponemos la EMail
        TipoDato = ctrImportCampoNew.ECampos.email
        If ColumnsID.ContainsKey(CStr(TipoDato)) Then
            Dim column As ColumnHeader = UsrListView2.Columns.Add("EMail", 100)
            column.Tag = CStr(TipoDato) & vbCrLf & ColumnsID(CStr(TipoDato))
        End If

        '* ponemos la Localización
        TipoDato = ctrImportCampoNew.ECampos.localizacion
        If ColumnsID.ContainsKey(CStr(TipoDato)) Then
            Dim column As ColumnHeader = UsrListView2.Columns.Add("Localización", 100)
            column.Tag = CStr(TipoDato) & vbCrLf & ColumnsID(CStr(TipoDato))
        End If

        '* ponemos la Etiquetas
        TipoDato = ctrImportCampoNew.ECampos.etiquetas
        If ColumnsID.ContainsKey(CStr(TipoDato)) Then
            Dim column As ColumnHeader = UsrListView2.Columns.Add("Etiquetas", 100)
            column.Tag = CStr(TipoDato) & vbCrLf & ColumnsID(CStr(TipoDato))
        End If

        '* ponemos la Notas
        TipoDato = ctrImportCampoNew.ECampos.notas
        If ColumnsID.ContainsKey(CStr(TipoDato)) Then
            Dim column As ColumnHeader = UsrListView2.Columns.Add("Notas", 100)
            column.Tag = CStr(TipoDato) & vbCrLf & ColumnsID(CStr(TipoDato))
        End If

        '* ponemos el codigo postal
        TipoDato = ctrImportCampoNew.ECampos.cp
        If ColumnsID.ContainsKey(CStr(TipoDato)) Then
            Dim column As ColumnHeader = UsrListView2.Columns.Add("CP", 100)
            column.Tag = CStr(TipoDato) & vbCrLf & ColumnsID(CStr(TipoDato))
        End If

        '* ponemos la Empresa
        TipoDato = ctrImportCampoNew.ECampos.empresa
        If ColumnsID.ContainsKey(CStr(TipoDato)) Then
            Dim column As ColumnHeader = UsrListView2.Columns.Add("Empresa", 100)
            column.Tag = CStr(TipoDato) & vbCrLf & ColumnsID(CStr(TipoDato))
        End If

        '* ponemos el Operador
        TipoDato = ctrImportCampoNew.ECampos.operador
        If ColumnsID.ContainsKey(CStr(TipoDato)) Then
            Dim column As ColumnHeader = UsrListView2.Columns.Add("Operador", 100)
            column.Tag = CStr(TipoDato) & vbCrLf & ColumnsID(CStr(TipoDato))
        End If

        '* ponemos la Fecha_Nacimiento
        TipoDato = ctrImportCampoNew.ECampos.fechanacimiento
        If ColumnsID.ContainsKey(CStr(TipoDato)) Then
            Dim column As ColumnHeader = UsrListView2.Columns.Add("Fecha Nacimiento", 100)
            column.Tag = CStr(TipoDato) & vbCrLf & ColumnsID(CStr(TipoDato))
        End If

        ' -> Columna de estado
        UsrListView2.Columns.Add("Estado", 120)

        'cargar datasource de telefonos y nombres de los Contactos
        TablaNombres = New DataTable
        ' TablaNombres holds one row per stored contact, with its id and a display text of the
        ' form "name surname <mobile>". It is handed to the validation of each imported line and
        ' dropped when the reader finishes.
        TablaNombres.Columns.Add("idContacto")
        TablaNombres.Columns.Add("nombre")

        ' Surnames that are DBNull or empty are skipped, so a contact with no surname becomes
        ' "name <mobile>" with no doubled space.
        Dim dst As DataSet = Conexiones.BBDD.Consulta("select idcontacto,nombre,apellidos,movil from contactos")
        For Each dr As DataRow In dst.Tables(0).Rows
            Dim dr2 As DataRow = TablaNombres.NewRow
            Dim cadenaNombre As String = dr("nombre")
            If dr("apellidos") IsNot DBNull.Value AndAlso dr("apellidos") <> "" Then
                cadenaNombre &= " " & CStr(dr("apellidos"))
            End If
            cadenaNombre &= " <" & CStr(dr("movil")) & ">"
            dr2("nombre") = cadenaNombre
            dr2("idcontacto") = dr("idcontacto")
            TablaNombres.Rows.Add(dr2)
        Next

        'Dspones del tipo de fichero
        If txtFile.Text.ToLower.EndsWith(".mdb") Or txtFile.Text.ToLower.EndsWith(".mde") Then 'base de datos
            ' Each reader fills UsrListView2 using the column Tags built above.
            ImportarDatosMDB()
        ElseIf txtFile.Text.ToLower.EndsWith(".xls") Or txtFile.Text.ToLower.EndsWith(".xlsx") Then  'Excel
            ImportarDatosExcel()
        Else
            If RadioButton2.Checked Then
                ImportarDatosTextoClipBoard()
            Else
                ImportarDatosTexto()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Parses the clipboard text captured in textoClipboard into preview rows, one per line, and
    ''' shows counts of new, updatable and wrong contacts.
    ''' </summary>
    Private Sub ImportarDatosTextoClipBoard()
        Dim linesBuenas, linesMalas As Int64
        LlblInfoProcess.Text = "Leyendo Contactos del fichero." '--> Info de progreso
        Me.Cursor = Cursors.WaitCursor

        Dim replaceLineas As String = textoClipboard
        ' Carriage returns are removed first so that Windows CR LF line ends split on LF alone and
        ' leave no stray CR at the end of the last field.
        replaceLineas = replaceLineas.Replace(Chr(13), "")  'Esto ES NECESARIO PARA IDENTIFICAR BIEN LOS SALTOS DE LINEA.
        Dim strTexto() As String = replaceLineas.Split(Chr(10))

        ProgressBar1.Minimum = 0
        ' The maximum is the number of lines, including a skipped header line. That header does
        ' not advance the bar.
        ProgressBar1.Maximum = strTexto.Length
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        Application.DoEvents()

        'Delimitador
        Dim delimitador As String = ";"
        ' The delimiter is chosen by the combo text. Any value other than the named options leaves
        ' the default ";".
        If cmbDelimitador.Text.ToLower = "otro" Then
            delimitador = txtDelimitador.Text
        ElseIf cmbDelimitador.Text.ToLower = "tabulador" Then
            delimitador = vbTab
        ElseIf cmbDelimitador.Text.ToLower = "coma" Then
            delimitador = ","
        ElseIf cmbDelimitador.Text.ToLower = "punto y coma" Then
            delimitador = ";"
        End If

        ' Both buttons stay disabled while parsing, because DoEvents inside the loop would
        ' otherwise let the user change step in the middle of a parse.
        btnAtras.Enabled = False 'Desahibilito los botones
        btnSiguiente.Enabled = False

        '-> Parseamos las lineas
        UsrListView2.BeginUpdate()
        ' When the header box is checked, this flag is true for the first line only, so that line
        ' is skipped and the flag is cleared.
        Dim primerCabecera As Boolean = CheckBox1.Checked '-> Esto es para determinar si ignoramos o no la primera linea

        For Each strLinea As String In strTexto
            If Not primerCabecera Then '-> Primera linea = cabeceras = porque directamente la ignoramos
                Dim array As String() = Split(strLinea, delimitador)
                ' Mapped positions are 1-based, so one is subtracted to get the array index. For
                ' example, a mobile in column 3 gives index 2.
                Dim nMovil As String = Split(UsrListView2.Columns(0).Tag, vbCrLf)(1) - 1

                ' Empty lines and rows with too few fields to reach the mobile column get no list
                ' item, but they still advance the progress bar.
                If array.Length > nMovil AndAlso strLinea <> "" Then
                    Dim Movil As String = array(nMovil)
                    Dim Nombre As String = ""

                    'Comprobar si el moivl es correcto
                    Dim valid As VMovil = validandoMovilNEW(Movil)
                    ' The normalized number replaces the raw field, and Fallo and mensaje are kept
                    ' for the Estado column.
                    Movil = valid.NuevoMovil
                    'Obtener el nombre
                    Dim Campos() As String = Split(Split(UsrListView2.Columns(1).Tag, vbCrLf)(1), vbTab)
                    ' A single source is either fixed text, the mobile's own position (which
                    ' happens when no name was mapped or the name shares the mobile column), or
                    ' one column read only if the line is long enough.
                    If Campos.Length = 1 Then
                        If Campos(0).StartsWith("<*<LIBRE>*>") Then
                            Nombre = Mid(Campos(0), 12)
                        ElseIf nMovil = Split(UsrListView2.Columns(1).Tag, vbCrLf)(1) - 1 Then
                            Nombre = Movil
                        Else
                            'Es una columna
                            If Campos(0).StartsWith("<*<LIBRE>*>") Then
                                Nombre = Mid(Campos(0), 12)
                            ElseIf array.Length >= Campos(0) Then
                                Nombre = array(Campos(0) - 1)
                            End If
                        End If
                    Else
                        ' Several sources are joined with single spaces, and empty fields are
                        ' skipped. For example, "Ana", "" and "Ruiz" give " Ana Ruiz", which is
                        ' trimmed below.
                        For Each Cmp As String In Campos
                            If Cmp.StartsWith("<*<LIBRE>*>") Then
                                Nombre &= " " & Mid(Cmp, 12)
                            Else
                                If array.Length >= Cmp Then
                                    Nombre &= IIf(array(Cmp - 1) = "", "", " " & array(Cmp - 1))
                                End If
                            End If
                        Next
                    End If
                    'comprobar Nombre
                    If Nombre = "" Then Nombre = Movil
                    ' A line whose name columns are all empty falls back to the mobile number.
                    Nombre = Nombre.Trim
                    Movil = Movil.Trim

                    'METER TODOS LOS DATOS
                    Dim index As ListViewItem = UsrListView2.Items.Add(Movil.Trim, 0)
                    ' The item text is the mobile number and the first subitem is the name. The
                    ' loop then adds Count − 2 blank subitems, so there is one subitem per column.
                    ' For example, with Móvil, Nombre, EMail and Estado, 3 To 4 adds two blanks,
                    ' and the last blank is Estado.
                    index.SubItems.Add(Nombre)
                    For cont As Integer = 3 To UsrListView2.Columns.Count
                        index.SubItems.Add("")
                    Next

                    ' Añadido 25/9/10
                    Select Case valid.Fallo
                        ' A wrong number greys the row, writes the reason into Estado, and counts
                        ' it as wrong.
                        Case 2 ' Error, telefono incorrecto
                            index.ImageIndex = 1
                            index.SubItems(index.SubItems.Count - 1).Text = "ERROR-" & valid.mensaje
                            index.ForeColor = Color.DarkGray
                            linesMalas += 1
                        Case 1 ' Ya existe, ponemos sus datos
                            index.SubItems(index.SubItems.Count - 1).Text = valid.mensaje
                        Case 0 'CORRECTO

                    End Select

                    ' nombre2 collects the text of the column whose field code is 3, if that
                    ' column exists, to pass to validandoIndices with the name and mobile.
                    Dim nombre2 As String = ""
                    ' More than three columns means there are optional fields between Nombre and
                    ' Estado. The loop covers index 2 up to Count − 2, so Estado is never
                    ' overwritten.
                    If UsrListView2.Columns.Count > 3 Then
                        For cont As Integer = 2 To UsrListView2.Columns.Count - 2
                            Dim CamposColumna() As String = Split(UsrListView2.Columns(cont).Tag, vbCrLf)
                            Dim Nombres As String = ""
                            For Each Cmp As String In Split(CamposColumna(1), vbTab)
                                If Cmp.StartsWith("<*<LIBRE>*>") Then
                                    ' Free-text values here are appended without a leading space,
                                    ' while column values get one. The whole value is trimmed
                                    ' afterwards.
                                    Nombres &= Mid(Cmp, 12)
                                Else
                                    If array.Length >= Cmp Then
                                        Nombres &= IIf(array(Cmp - 1) = "", "", " " & array(Cmp - 1))
                                    End If
                                End If
                            Next


                            index.SubItems(cont).Text = Nombres.Trim
                            If CamposColumna(0) = 3 Then
                                nombre2 = Nombres.Trim
                            End If
                        Next
                    End If

                    ' Checks the name, nombre2 and mobile against TablaNombres. Fallo 0 and 1 are
                    ' the only outcomes handled here.
                    Dim vm As VMovil = validandoIndices(Nombre, nombre2, Movil)

                    Select Case vm.Fallo
                        Case 0
                            ' On Fallo 0, the text returned in NuevoMovil is added to TablaNombres
                            ' under id "0", which keeps it in the same table as the stored
                            ' contacts for the lines that follow.
                            Dim drNew As DataRow = TablaNombres.NewRow
                            drNew("nombre") = vm.NuevoMovil
                            drNew("idContacto") = "0"
                            TablaNombres.Rows.Add(drNew)
                        Case 1
                            ' A row already marked wrong by the mobile check keeps its error, so
                            ' it is never counted as both wrong and updatable. Otherwise it gets
                            ' icon 6, the id of the existing contact in Tag, and counts as
                            ' updatable.
                            If index.ImageIndex <> 1 Then
                                index.SubItems(index.SubItems.Count - 1).Text = "Ya disponible en su agenda."
                                index.Tag = vm.idContacto
                                index.ImageIndex = 6
                                linesBuenas += 1
                            End If
                    End Select

                End If
                ' Lines that are too short or empty skip the block above but still advance the
                ' bar.
                Application.DoEvents()
                ProgressBar1.Value += 1
            Else
                primerCabecera = False
            End If
        Next

        ' New contacts are the rows that are neither updatable nor wrong. For example, 10 rows
        ' with 3 updatable and 2 wrong report 5 new.
        LlblInfoProcess.Text = "Contactos nuevos: " & (UsrListView2.Items.Count - linesBuenas - linesMalas) & "  Contactos actualizables: " & linesBuenas & "  Contactos incorrectos: " & linesMalas
        ' TablaNombres is released here and rebuilt by ImportarDatos on the next forward arrival
        ' at step 3.
        TablaNombres.Clear()
        TablaNombres = Nothing

        UsrListView2.EndUpdate()
        btnAtras.Enabled = True 'Habilito los botones
        btnSiguiente.Enabled = True
        UsrListView2.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

        Me.Cursor = Cursors.Default '--> Ya hemos acabado
        ProgressBar1.Visible = False
    End Sub
#End Region
End Class
