' Drives the first steps of a contact import: choosing a source file, previewing its content and
' checking individual contacts. btnOpenFile_Click and txtFile_Leave both lead to
' seleccionFicheros, which sorts the file by extension into Access, Excel or plain text and
' enables btnSiguiente only when the source looks usable. At step 2 (_Paso), the two
' ChangeDelimitador routines split the text, or textoClipboard, into columns and rebuild the
' preview list and one field-mapping control per column. selectTable and selectHoja fill the table
' and worksheet pickers. validandoMovilNEW and validandoIndices return a VMovil whose Fallo code
' tells the caller whether to accept, adjust or reject a row.
Partial Public Class frmImportContactNEW
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Fallo is 0 when the number is accepted unchanged, 1 when a prefix was added and 2 when it is
    ''' rejected. NuevoMovil starts as the input with "+" turned into "00".
    ''' </summary>
    Private Function validandoMovilNEW(ByVal numero As String) As VMovil
        ' Fallo starts at 0, so a number that passes every branch unchanged is reported as
        ' accepted with no message.
        validandoMovilNEW.Fallo = 0


        ' "+" becomes "00" in the number that is checked and returned, so "+34612345678" is
        ' checked and stored as "0034612345678".
        numero = numero.Replace("+", "00")
        validandoMovilNEW.NuevoMovil = numero

        ' The checks run in order and only the first failing one applies, so an empty string never
        ' reaches the numeric or length tests.
        If numero = "" Then
            validandoMovilNEW.Fallo = 2
            validandoMovilNEW.mensaje = "No hay número de móvil"

        ElseIf Not IsNumeric(numero) Then
            validandoMovilNEW.Fallo = 2
            validandoMovilNEW.mensaje = "El móvil tiene un formato incorrecto"

        ElseIf numero.Length < 5 Then
            validandoMovilNEW.Fallo = 2
            validandoMovilNEW.mensaje = "Número de móvil incorrecto"

        ElseIf Mid(numero, 1, 2) <> "00" Then
            ' Movil Sin el codigo de pais
            If Mid(numero, 1, 2) = "34" Then
                ' A number that already starts with 34 only needs "00" in front; any other number
                ' without "00" gets whatever is typed in txtPrefijo, e.g. "612345678" with prefix
                ' "0034" becomes "0034612345678".
                validandoMovilNEW.NuevoMovil = "00" & numero
                validandoMovilNEW.Fallo = 1
                validandoMovilNEW.mensaje = "Se agrega al número el prefijo " & "00"
            Else
                validandoMovilNEW.Fallo = 1
                validandoMovilNEW.mensaje = "Se agrega al número el prefijo " & txtPrefijo.Text
                validandoMovilNEW.NuevoMovil = txtPrefijo.Text & numero
            End If

        End If

        ' The Spanish check runs on the final NuevoMovil, so it also applies to numbers that were
        ' prefixed above, and it can overwrite the message of an earlier rejection.
        If Mid(validandoMovilNEW.NuevoMovil, 1, 4) = "0034" Then
            ' Only numbers whose first digit after 0034 is 6 or 9 pass, e.g. "0034712345678" is
            ' rejected here.
            If Mid(validandoMovilNEW.NuevoMovil, 1, 5) <> "00346" And Mid(validandoMovilNEW.NuevoMovil, 1, 5) <> "00349" Then
                validandoMovilNEW.Fallo = 2
                validandoMovilNEW.mensaje = "Número de móvil incorrecto."

                GoTo salir
            End If

            ' 0034 plus nine digits gives 13 characters; "34612345678" becomes "0034612345678"
            ' (13) and passes with Fallo 1.
            If validandoMovilNEW.NuevoMovil.Length <> 13 Then
                validandoMovilNEW.Fallo = 2
                validandoMovilNEW.mensaje = "Número de móvil incorrecto."
                GoTo salir
            End If

        End If

salir:

    End Function

    Private Function validandoIndices(ByVal nombre As String, ByVal apellido As String, ByVal movil As String) As VMovil
        Dim resultado As String
        validandoIndices.Fallo = 0
        ' NuevoMovil carries the composed display key here, not a phone number; this first value
        ' is replaced below.
        validandoIndices.NuevoMovil = nombre

        resultado = nombre
        If apellido <> "" Then resultado += " " & apellido
        ' Key format is "nombre apellido <movil>", e.g. "Ana Pérez <0034612345678>", or "Ana
        ' <0034612345678>" when apellido is empty.
        resultado += " <" & movil & ">"
        validandoIndices.NuevoMovil = resultado


        ' Apostrophes are replaced by "*" so the quoted filter stays valid; a match therefore
        ' needs the stored name to hold "*" where the input has an apostrophe.
        If TablaNombres.Select("trim(nombre) ='" & resultado.Trim.Replace("'", "*") & "'").Length > 0 Then
            ' A match means the contact already exists: Fallo 1 and idContacto is taken from the
            ' first matching row, even if several rows match.
            validandoIndices.Fallo = 1
            validandoIndices.idContacto = CLng(TablaNombres.Select("trim(nombre) ='" & resultado.Trim.Replace("'", "*") & "'")(0).Item("IdContacto"))
            GoTo salir
        End If

salir:

    End Function
    Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtFile.Text = OpenFileDialog1.FileName
            seleccionFicheros()
        End If

    End Sub
    ''' <summary>
    ''' Re-run whenever the path may have changed; it rebuilds lblInfoFile from scratch and is the
    ''' only place in this code that enables btnSiguiente for a file source.
    ''' </summary>
    Private Sub seleccionFicheros()
        If txtFile.Text.Trim = "" Then
            Me.lblInfoFile.Text = ""
            btnSiguiente.Enabled = False
            Exit Sub
        Else
            If Not System.IO.File.Exists(txtFile.Text.Trim) Then
                MsgBox("No existe el fichero, " & txtFile.Text.Trim & ".", MsgBoxStyle.Exclamation, ApplicationName)
                btnSiguiente.Enabled = False
                Exit Sub
            End If
        End If

        ' Shows only the part after the last backslash, e.g. "C:\datos\lista.csv" gives
        ' "lista.csv".
        lblInfoFile.Text = "Fichero: " & Split(txtFile.Text, "\")(Split(txtFile.Text, "\").Length - 1)
        lblInfoFile.Text = lblInfoFile.Text & vbNewLine
        lblInfoFile.Text = lblInfoFile.Text & "Tamaño del fichero: " & TamañoFichero(txtFile.Text)

        If txtFile.Text.ToLower.EndsWith(".mdb") Or txtFile.Text.ToLower.EndsWith(".mde") Then
            lblInfoFile.Text = lblInfoFile.Text & vbNewLine
            lblInfoFile.Text = lblInfoFile.Text & vbNewLine
            lblInfoFile.Text = lblInfoFile.Text & "Base de Datos Microsoft Access:" & vbNewLine
            Dim objBBDD As New clsBBDD
            Dim tablas As DataTable
            Try
                tablas = objBBDD.GetTables(txtFile.Text)
                lblInfoFile.Text = lblInfoFile.Text & "Contiene: " & tablas.Rows.Count & " tablas." & vbNewLine
                ' A database with no tables cannot be imported, so Next stays disabled.
                btnSiguiente.Enabled = tablas.Rows.Count > 0
            Catch ex As Exception
                lblInfoFile.Text = lblInfoFile.Text & "Error al abrir la Base de Datos." & vbNewLine
                btnSiguiente.Enabled = False
            End Try
        ElseIf txtFile.Text.ToLower.EndsWith(".xls") Or txtFile.Text.ToLower.EndsWith(".xlsx") Then
            lblInfoFile.Text = lblInfoFile.Text & vbNewLine
            lblInfoFile.Text = lblInfoFile.Text & vbNewLine
            lblInfoFile.Text = lblInfoFile.Text & "Fichero de Microsoft Excel:" & vbNewLine
            ' Excel files are not opened here; their sheets are read later by selectHoja.
            btnSiguiente.Enabled = True

        Else
            lblInfoFile.Text = lblInfoFile.Text & vbNewLine
            lblInfoFile.Text = lblInfoFile.Text & vbNewLine
            lblInfoFile.Text = lblInfoFile.Text & "Fichero de Texto:" & vbNewLine
            Try
                Dim textFile As New System.IO.StreamReader(System.IO.File.OpenRead(txtFile.Text), System.Text.Encoding.Default)
                Dim Texto As String

                Texto = textFile.ReadToEnd
                Texto = Texto.Replace(vbCr, "")
                ' Carriage returns are dropped so CRLF and LF files count the same; a trailing
                ' newline adds one empty element, so "a\r\nb\r\n" counts 3 lines.
                lblInfoFile.Text = lblInfoFile.Text & "Contiene: " & Texto.Split(vbLf).Length & " lineas." & vbNewLine
                textFile.Close()
                btnSiguiente.Enabled = True
            Catch ex As Exception
                lblInfoFile.Text = lblInfoFile.Text & "Error al abrir el fichero." & vbNewLine
                btnSiguiente.Enabled = False
            End Try

        End If
    End Sub
    Private Function TamañoFichero(ByVal filename As String) As String
        Try
            Dim resultado As String = ""
            Dim tamaño As Long = New System.IO.FileInfo(filename).Length
            ' Files under 1024 bytes show "1 Kb"; files of 1024^3 bytes or more match no branch
            ' and get an empty string.
            If tamaño < 1024 Then
                resultado = "1 Kb"
            ElseIf tamaño < 1024 * 1024 Then
                ' Adding 0.5 before CInt mostly rounds up, e.g. 1100 bytes is 1.07 + 0.5 = 1.57,
                ' shown as "2 Kb".
                resultado = CInt(tamaño / 1024 + 0.5) & " Kb"
            ElseIf tamaño < 1024 * 1024 * 1024 Then
                resultado = CInt(tamaño / 1024 / 1024 + 0.5) & " Mb"
            End If
            Return resultado
        Catch ex As Exception
            ' Any failure reading the size, such as a missing file, shows "Desconocido" instead of
            ' throwing.
            Return "Desconocido"
        End Try
    End Function

    Private Sub txtFile_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFile.Leave
        seleccionFicheros()
    End Sub

    Private Sub TextoChangeDelimitador()

        ' Semicolon is kept when the combo text matches none of the known options.
        Dim delimitador As String = ";"
        Dim txttogrid As Long
        Dim resultado() As String
        Dim linea As String
        Dim item As ListViewItem
        Dim selprimera As Boolean

        Dim j As Integer
        Dim ctrCampo As ctrImportCampoNew

        If cmbDelimitador.Text.ToLower = "otro" Then
            delimitador = txtDelimitador.Text
        ElseIf cmbDelimitador.Text.ToLower = "tabulador" Then
            delimitador = vbTab
        ElseIf cmbDelimitador.Text.ToLower = "coma" Then
            delimitador = ","
        ElseIf cmbDelimitador.Text.ToLower = "punto y coma" Then
            delimitador = ";"
        End If
        ' The preview only exists on step 2; the delimiter is still resolved above but unused
        ' otherwise.
        If _Paso <> 2 Then Exit Sub

        Me.UsrListView1.Items.Clear()
        UsrListView1.Columns.Clear()
        pnCampos.Controls.Clear()
        txttogrid = 3
        Dim textFile As New System.IO.StreamReader(System.IO.File.OpenRead(txtFile.Text), System.Text.Encoding.Default)
        Dim Texto As String

        Texto = textFile.ReadToEnd
        textFile.Close()
        Texto = Texto.Replace(vbCr, "")
        selprimera = CheckBox1.Checked
        ' With CheckBox1 set, the very first line is skipped as a header even if it is blank.
        For Each linea In Texto.Split(vbLf)

            If selprimera Then
                selprimera = False

            Else


                If linea.Trim <> "" Then
                    resultado = Split(linea, delimitador)


                    ' The first non-empty data line fixes the column count; later lines with more
                    ' fields still add extra subitems but no columns or mapping controls.
                    If UsrListView1.Columns.Count = 0 Then
                        For j = 1 To resultado.Length
                            UsrListView1.Columns.Add("Campo" & j)

                            ctrCampo = New ctrImportCampoNew
                            ctrCampo.Campo = ctrImportCampoNew.ECampos.noImportar
                            ' Tag holds the 1-based column number that links each mapping control
                            ' to its field.
                            ctrCampo.Tag = j
                            ctrCampo.Left = 3
                            ctrCampo.Top = txttogrid


                            ctrCampo.Width = pnCampos.Width - ctrCampo.Left - 40
                            ' Controls are stacked from top 3 with a 3-pixel gap, e.g. height 25
                            ' places them at 3, 31, 59.
                            txttogrid = txttogrid + ctrCampo.Height + 3
                            ctrCampo.Nombre = "Campo" & j & ":"
                            ctrCampo.Ejemplo = "Ej: " & resultado(j - 1)
                            pnCampos.Controls.Add(ctrCampo)
                        Next

                    End If

                    item = UsrListView1.Items.Add(resultado(0))
                    If resultado.Length > 1 Then
                        For j = 1 To resultado.Length - 1
                            item.SubItems.Add(resultado(j))
                        Next
                    End If
                End If
                ' The preview stops after three data rows, so large files are not loaded into the
                ' list.
                If UsrListView1.Items.Count = 3 Then Exit For
            End If
        Next
        UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

    End Sub

    ''' <summary>
    ''' Same preview as TextoChangeDelimitador, but the source is textoClipboard instead of the file
    ''' on disk.
    ''' </summary>
    Private Sub TextoClipBoardChangeDelimitador()

        Dim delimitador As String = ";"
        Dim txttogrid As Long
        Dim resultado() As String
        Dim linea As String
        Dim item As ListViewItem
        Dim selprimera As Boolean

        Dim j As Integer
        Dim ctrCampo As ctrImportCampoNew

        If cmbDelimitador.Text.ToLower = "otro" Then
            delimitador = txtDelimitador.Text
        ElseIf cmbDelimitador.Text.ToLower = "tabulador" Then
            delimitador = vbTab
        ElseIf cmbDelimitador.Text.ToLower = "coma" Then
            delimitador = ","
        ElseIf cmbDelimitador.Text.ToLower = "punto y coma" Then
            delimitador = ";"
        End If
        If _Paso <> 2 Then Exit Sub

        Me.UsrListView1.Items.Clear()
        UsrListView1.Columns.Clear()
        pnCampos.Controls.Clear()
        txttogrid = 3

        Dim Texto As String = textoClipboard

        Texto = Texto.Replace(vbCr, "")
        selprimera = CheckBox1.Checked
        For Each linea In Texto.Split(vbLf)

            If selprimera Then
                selprimera = False

            Else


                If linea.Trim <> "" Then
                    resultado = Split(linea, delimitador)


                    If UsrListView1.Columns.Count = 0 Then
                        For j = 1 To resultado.Length
                            UsrListView1.Columns.Add("Campo" & j)

                            ctrCampo = New ctrImportCampoNew
                            ctrCampo.Campo = ctrImportCampoNew.ECampos.noImportar
                            ctrCampo.Tag = j
                            ctrCampo.Left = 3
                            ctrCampo.Top = txttogrid


                            ctrCampo.Width = pnCampos.Width - ctrCampo.Left - 40
                            txttogrid = txttogrid + ctrCampo.Height + 3
                            ctrCampo.Nombre = "Campo" & j & ":"
                            ctrCampo.Ejemplo = "Ej: " & resultado(j - 1)
                            If _importacionAutomatica Then
                                ' In automatic mode column j is mapped straight to entry j of the
                                ' control's combo, so the clipboard columns must follow that
                                ' order.
                                ctrCampo.ComboBox1.SelectedIndex = j
                            End If
                            pnCampos.Controls.Add(ctrCampo)
                        Next

                    End If

                    item = UsrListView1.Items.Add(resultado(0))
                    If resultado.Length > 1 Then
                        For j = 1 To resultado.Length - 1
                            item.SubItems.Add(resultado(j))
                        Next
                    End If
                End If
                If UsrListView1.Items.Count = 3 Then Exit For
            End If
        Next
        UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

        If _importacionAutomatica Then
            ' The flag is cleared only after the click handler returns, so that handler still sees
            ' automatic mode; clearing it makes later delimiter changes behave manually.
            btnSiguiente_Click(Nothing, Nothing)
            _importacionAutomatica = False
        End If

    End Sub
    Private Sub selectTable()
        Dim ts As DataTable
        Dim row As DataRow

        cmbTabla.Items.Clear()
        Dim objBBDD As New clsBBDD
        ts = objBBDD.GetTables(txtFile.Text)
        ' A Nothing result is treated as the failure signal, and the error number and message come
        ' from objBBDD.
        If ts Is Nothing Then
            MsgBox("Error Abriendo la Base de Datos:" & objBBDD.ErrorMensajes.numError & vbNewLine & objBBDD.ErrorMensajes.mensaje, MsgBoxStyle.Exclamation, ApplicationName)
        Else
            For Each row In ts.Rows
                cmbTabla.Items.Add(row("TABLE_NAME"))
            Next
        End If
        ' The connection is closed on both the success and the error path.
        objBBDD.Cerrar()
    End Sub

    Private Sub selectHoja()
        ' Declared without a type, so every Excel call is late bound and resolved at run time
        ' through COM.
        Dim exc
        Dim book
        Dim oSheet

        Me.Cursor = Cursors.WaitCursor

        cmbExcelHoja.Items.Clear()
        Try
            ' CreateObject fails when Excel is not installed, which is reported to the user and
            ' logged.
            exc = CreateObject("Excel.Application")
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Para importar fihceros Excel, necesita disponer de este programa instalado en su sistema.", MsgBoxStyle.Exclamation, ApplicationName)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "ABRIR EXCEL: " & ex.ToString, Nothing)
            Exit Sub
        End Try
        Try
            book = exc.Workbooks.Open(Me.txtFile.Text)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("No es posible importar este libro.", MsgBoxStyle.Exclamation, ApplicationName)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "ABRIR LIBOR EXCEL (" & Me.txtFile.Text & "): " & ex.ToString, Nothing)
            ' The Excel instance created above is quit before leaving so it is not left running
            ' after a failed open.
            exc.QUIT()

            Exit Sub
        End Try
        For Each oSheet In book.Worksheets
            cmbExcelHoja.Items.Add(oSheet.Name)
        Next
        ' Marks that the sheet list was reloaded for the current workbook.
        IsChangeExcel = True
        ' The workbook is only read for sheet names, so it is closed and Excel quit at once; the
        ' references are cleared afterwards.
        book.Close()
        exc.QUIT()
        book = Nothing
        exc = Nothing
        Me.Cursor = Cursors.Default
    End Sub
End Class
