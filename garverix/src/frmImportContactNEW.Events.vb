' Event handlers for a contact-import form that preview a data source and set up one field-mapping
' control per source column. For Excel, changeExcel opens the workbook in txtFile.Text through
' late-bound COM automation. For a database, cmbTabla_SelectedIndexChanged queries the chosen
' table through clsBBDD. Both paths clear and rebuild pnCampos and UsrListView1, which are their
' shared output. Delimiter, checkbox and text edits re-parse the text source, using the clipboard
' when RadioButton2 is checked and the file otherwise. Range edits restart Timer1, so the Excel
' preview rebuilds once after the user pauses.
Imports System.IO

Partial Public Class frmImportContactNEW
    Inherits System.Windows.Forms.Form

    Public Delegate Sub changeContactosEventHandler()
    Public Delegate Sub changeListasEventHandler()

    ''' <summary>
    ''' Reads the sheet chosen in cmbExcelHoja using NumericUpDown3/4 as first/last column and
    ''' NumericUpDown1/2 as first/last row, where a last value of 0 means open-ended. Each failing
    ''' step shows a message, logs the exception, releases whatever it already opened and exits.
    ''' </summary>
    Private Sub changeExcel()
        ' Stops a pending debounced tick so a direct call from the sheet combo is not followed by
        ' a second rebuild.
        Timer1.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        '-- Obtenemos las columnas desde la hoja seleccionada.
        pnCampos.Controls.Clear()
        UsrListView1.Columns.Clear()

        ' Vertical position for the next mapping control; it starts at 3 px and grows by each
        ' control's height plus 3.
        Dim top As Long = 3
        Dim xlsApp As Object
        Dim xlBook As Object
        Dim xlSheet As Object
        Dim fCol As Long
        Dim lCol As Long
        Dim fFil As Long
        Dim lFil As Long

        Try
            ' Late-bound creation needs Excel registered on the machine, so a failure here is
            ' reported as Excel not being installed.
            xlsApp = CreateObject("Excel.Application")
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Para importar fihceros Excel, necesita disponer de este programa instalado en su sistema.", MsgBoxStyle.Exclamation, Module1.ApplicationName)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "ABRIR EXCEL: " & ex.ToString, Nothing)
            Exit Sub
        End Try

        Try
            xlBook = xlsApp.Workbooks.Open(txtFile.Text)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("No es posible importar este libro.", MsgBoxStyle.Exclamation, Module1.ApplicationName)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "ABRIR LIBRO EXCEL (" & txtFile.Text & "): " & ex.ToString, Nothing)
            xlsApp.QUIT()
            Exit Sub
        End Try

        Try
            ' The combo index is zero-based while the Worksheets collection is one-based, hence
            ' the +1.
            xlSheet = xlBook.Worksheets.item(cmbExcelHoja.SelectedIndex + 1)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("No es posible leer esta hoja.", MsgBoxStyle.Exclamation, Module1.ApplicationName)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "ABRIR HOJA EXCEL (" & txtFile.Text & "): " & ex.ToString, Nothing)
            xlBook.Close()
            xlsApp.QUIT()
            Exit Sub
        End Try
        '-- Columnas
        fCol = NumericUpDown3.Value
        lCol = NumericUpDown4.Value
        ' Negative start values fall back to column 1.
        If fCol < 0 Then fCol = 1
        Dim col As Integer = fCol
        fFil = NumericUpDown1.Value
        lFil = NumericUpDown2.Value
        If fFil < 0 Then fFil = 1
        UsrListView1.Columns.Clear()
        ' With a fixed last column the loop reads fCol..lCol. With lCol = 0 it stops at the first
        ' empty cell in row fFil; for example, fCol = 2 with B..D filled and E empty gives columns
        ' 2, 3 and 4.
        While col <= lCol Or lCol = 0
            If lCol = 0 And (xlSheet.cells(fFil, col).value Is System.DBNull.Value Or xlSheet.cells(fFil, col).value Is Nothing) Then Exit While

            ' The header Tag keeps the sheet column number so the preview column can be traced
            ' back to the sheet.
            UsrListView1.Columns.Add("Columna " & col).Tag = col
            Dim ctrCampo As ctrImportCampoNew = New ctrImportCampoNew
            ' Every column starts as not imported until the user picks a target field.
            ctrCampo.Campo = ctrImportCampoNew.ECampos.noImportar
            ctrCampo.Tag = col
            ctrCampo.Left = 3
            ctrCampo.Top = top
            ctrCampo.Width = pnCampos.Width - ctrCampo.Left - 40
            top += ctrCampo.Height + 3
            ctrCampo.Nombre = "Columna " & col
            ' The example value comes from the first row of the range, the same row that decides
            ' where an open-ended column scan ends.
            ctrCampo.Ejemplo = "Ej: " & CStr(xlSheet.cells(fFil, col).value)
            pnCampos.Controls.Add(ctrCampo)
            col += 1
        End While
        '-- Filas
        Dim IsEndFilas As Boolean = False
        ' After an open-ended scan this becomes the last column found: 3 columns from fCol = 2
        ' gives 3 + 2 - 1 = 4, so the row loop reads exactly the previewed columns.
        If lCol = 0 Then lCol = UsrListView1.Columns.Count + fCol - 1
        Dim fil As Integer = fFil
        Dim cnt As Integer = 0
        UsrListView1.Items.Clear()
        While fil <= lFil Or lFil = 0
            ' The preview shows at most three rows. With fFil = 1 and lFil = 2 only two rows are
            ' read, and with lFil = 0 reading stops at three.
            If cnt = 3 Then Exit While
            col = fCol
            Dim itm As ListViewItem
            ' The first column becomes the item text and the remaining columns become subitems,
            ' matching the header order.
            itm = UsrListView1.Items.Add(CStr(xlSheet.cells(fil, col).value))
            col = col + 1
            While col <= lCol
                itm.SubItems.Add(CStr(xlSheet.cells(fil, col).value))
                col += 1
            End While
            cnt += 1
            fil += 1
        End While

        UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

        ' Releases the sheet, closes the workbook and quits the Excel instance so no automation
        ' process is kept after the preview.
        xlSheet = Nothing
        xlBook.Close()
        xlsApp.QUIT()
        xlBook = Nothing
        xlsApp = Nothing
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling on the first tick makes the timer fire once per restart, acting as a debounce
        ' for the range controls.
        Timer1.Enabled = False
        changeExcel()
    End Sub

    Private Sub cmbDelimitador_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDelimitador.SelectedIndexChanged
        ' Re-parses the text source with the new delimiter, using the clipboard text when
        ' RadioButton2 is checked and the file otherwise.
        If RadioButton2.Checked Then
            TextoClipBoardChangeDelimitador()
        Else
            TextoChangeDelimitador()
        End If

        ' The free-text delimiter box is usable only when "otro" is selected, compared
        ' case-insensitively.
        txtDelimitador.Enabled = cmbDelimitador.Text.ToLower = "otro"
        If txtDelimitador.Enabled Then txtDelimitador.Focus()
    End Sub

    Private Sub btnHelpText1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpText1.MouseEnter
        Dim msg As String = "Seleccionar el delimitador de campos" & vbNewLine & "en el fichero que desea importar."
        ToolTip1.ShowAlways = True
        ' The negative vertical offset places the two-line tip above the button; single-line tips
        ' elsewhere use -60.
        ToolTip1.Show(msg, sender, 5, -80)
    End Sub

    Private Sub btnHelpAccess1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpAccess1.MouseEnter
        Dim msg As String = "Nombre de la tabla de la base de datos."
        ToolTip1.ShowAlways = True
        ToolTip1.Show(msg, sender, 5, -60)
    End Sub

    ''' <summary>
    ''' One MouseLeave handler serves all four help buttons and hides whichever tip is showing.
    ''' </summary>
    Private Sub btnHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpPrefix.MouseLeave, btnHelpText1.MouseLeave, btnHelpAccess1.MouseLeave, btnHelpExcel1.MouseLeave
        ToolTip1.ShowAlways = False
        ToolTip1.RemoveAll()
    End Sub

    Private Sub txtDelimitador_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDelimitador.TextChanged
        If RadioButton2.Checked Then
            TextoClipBoardChangeDelimitador()
        Else
            TextoChangeDelimitador()
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If RadioButton2.Checked Then
            TextoClipBoardChangeDelimitador()
        Else
            TextoChangeDelimitador()
        End If
    End Sub

    Private Sub btnHelpPrefix_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpPrefix.MouseEnter
        Dim msg As String = "Se aplicará a todos los números de la agenda" & vbNewLine & _
                                 "que no tengan prefijo internacional."

        ToolTip1.ShowAlways = True
        ToolTip1.Show(msg, sender, 5, -80)
    End Sub

    Private Sub btnHelpExcel1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpExcel1.MouseEnter
        Dim msg As String = "Nombre de la hoja Excel."
        ToolTip1.ShowAlways = True
        ToolTip1.Show(msg, sender, 5, -60)
    End Sub

    Private Sub cmbTabla_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTabla.SelectedIndexChanged
        '-- Obtenemos las columnas desde el select de las tablas.
        Dim BBDD As New clsBBDD
        ' GetTableColumns returns one row per column with a COLUMN_NAME field; these rows drive
        ' both the mapping controls and the preview cells.
        Dim dt As DataTable = BBDD.GetTableColumns(txtFile.Text, cmbTabla.Text)
        ' Lets the form process pending messages before the table query runs.
        System.Windows.Forms.Application.DoEvents()
        '-- Obtenemos los datos
        pnCampos.Controls.Clear()
        Dim top As Long = 3
        UsrListView1.Columns.Clear()
        UsrListView1.Items.Clear()
        ' Brackets the table name and doubles any "]", so "a]b" becomes [a]]b] and is still read
        ' as one identifier.
        Dim datos As DataSet = BBDD.consulta("Select * FROM [" & cmbTabla.Text.Replace("]", "]]") & "]")
        ' A Nothing result means the query failed; the message shows the error number and text
        ' held in ErrorMensajes.
        If datos Is Nothing Then
            MsgBox("No es posible leer la Tabla " & cmbTabla.Text & vbNewLine & BBDD.ErrorMensajes.numError & vbNewLine & BBDD.ErrorMensajes.mensaje, _
                    MsgBoxStyle.Exclamation, Module1.ApplicationName)
            Exit Sub
        End If
        If dt.Rows.Count = 0 Then
            MsgBox("La Tabla " & cmbTabla.Text & " no dispone de columnas.", MsgBoxStyle.Exclamation, Module1.ApplicationName)
            Exit Sub
        End If
        If datos.Tables(0).Rows.Count = 0 Then
            MsgBox("La Tabla " & cmbTabla.Text & " no dispone de filas.", MsgBoxStyle.Exclamation, Module1.ApplicationName)
            Exit Sub
        End If

        For Each xRowOrigen As DataRow In datos.Tables(0).Rows
            '-- Columnas
            If UsrListView1.Columns.Count = 0 Then
                Dim cont As Integer = 0
                For Each xRowDestino As DataRow In dt.Rows
                    UsrListView1.Columns.Add(xRowDestino.Item("COLUMN_NAME"), 120)

                    Dim ctrCampo As ctrImportCampoNew = New ctrImportCampoNew
                    ctrCampo.Campo = ctrImportCampoNew.ECampos.noImportar
                    ctrCampo.Tag = xRowDestino.Item("COLUMN_NAME")
                    ctrCampo.Left = 3
                    ctrCampo.Top = top
                    ctrCampo.Width = pnCampos.Width - ctrCampo.Left - 40
                    top += ctrCampo.Height + 3
                    ctrCampo.Nombre = xRowDestino.Item("COLUMN_NAME") & ":"
                    ' DBNull example values display as "null" so an empty column is still visible
                    ' as such.
                    ctrCampo.Ejemplo = "Ej: " & IIf(xRowOrigen.Item(xRowDestino.Item("COLUMN_NAME")) Is DBNull.Value, "null", xRowOrigen.Item(xRowDestino.Item("COLUMN_NAME")))
                    cont = cont + 1
                    pnCampos.Controls.Add(ctrCampo)
                Next
            End If
            '-- Filas
            Dim FilaDestino As ListViewItem = Nothing
            For Each xRowDestino As DataRow In dt.Rows
                ' The first table column becomes the item text and later ones become subitems,
                ' with DBNull shown as an empty string. Unlike the Excel path, every row of the
                ' table is listed.
                If FilaDestino Is Nothing Then
                    FilaDestino = UsrListView1.Items.Add(IIf(xRowOrigen.Item(xRowDestino.Item("COLUMN_NAME")) Is DBNull.Value, "", xRowOrigen.Item(xRowDestino.Item("COLUMN_NAME"))))
                Else
                    FilaDestino.SubItems.Add(IIf(xRowOrigen.Item(xRowDestino.Item("COLUMN_NAME")) Is DBNull.Value, "", xRowOrigen.Item(xRowDestino.Item("COLUMN_NAME"))))
                End If
            Next

        Next

        BBDD.Cerrar()
    End Sub

    Private Sub cmbExcelHoja_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExcelHoja.SelectedIndexChanged
        changeExcel()
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        NumericUpDown2.ValueChanged, _
        NumericUpDown1.ValueChanged, _
        NumericUpDown3.ValueChanged, _
        NumericUpDown4.ValueChanged
        ' Turning the timer off and on again resets its countdown, so a burst of value changes
        ' ends in a single changeExcel call after the last one.
        If IsChangeExcel Then
            Timer1.Enabled = False
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Receives the id of a list created in frmLista, reloads it, logs a list-change event and
    ''' appends it to UsrListView3 already checked, with image index 2 and its IdListaContactos in
    ''' Tag.
    ''' </summary>
    Private Sub NewLista(ByVal id As Long)
        Dim midr As New Lista(id)

        Call Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioLista, "")

        '-- Vamos añadiendo al ListView de Listas los que se van creando.
        Dim nLv As ListViewItem
        nLv = UsrListView3.Items.Add(midr.DR("Nombre"), 2)
        nLv.SubItems.Add(midr.DR("descripcion"))
        nLv.Tag = midr.DR("IdListaContactos")
        nLv.Checked = True
        nLv.EnsureVisible()
        nLv = Nothing

        ' Lets listeners outside the form know that the set of lists has changed.
        RaiseEvent changeListas()

        UsrListView3.AutoSizeColumn()
    End Sub

    Private Sub btnNewLista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewLista.Click
        Dim frm As New frmLista
        ' The handler is attached before ShowDialog so lists created while the dialog is open
        ' reach NewLista.
        AddHandler frm.NewLista, AddressOf NewLista
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            Try
                ' The raw clipboard text is kept in textoClipboard for parsing, while the label
                ' shows tabs as five spaces. A read exception is ignored, and btnSiguiente is
                ' enabled whether or not reading succeeds.
                textoClipboard = Clipboard.GetText()
                lblInfoClipboard.Text = Replace(textoClipboard, vbTab, "     ")
            Catch ex As Exception
            End Try

            btnSiguiente.Enabled = True
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            ' In file mode the next step stays disabled while the path is blank or points to no
            ' existing file. A valid path does not enable it here; it only enables the clipboard
            ' option when the clipboard holds text.
            If txtFile.Text.Trim = "" Then
                lblInfoFile.Text = ""
                btnSiguiente.Enabled = False
                Exit Sub
            ElseIf Not File.Exists(txtFile.Text.Trim) Then
                MsgBox("No existe el fichero, " & txtFile.Text.Trim & ".", MsgBoxStyle.Exclamation, Module1.ApplicationName)
                btnSiguiente.Enabled = False
                Exit Sub
            End If

            RadioButton2.Enabled = Clipboard.ContainsText
        End If
    End Sub

    Public Structure VMovil
        Dim Fallo As Byte
        Dim NuevoMovil As String
        Dim mensaje As String
        Dim idContacto As Long
    End Structure

End Class
