' Fills the import preview list view with contacts read either from a delimited text file
' (loadFile) or from a table queried through clsBBDD (loadAccess). Both routines first split the
' ctrImportCampo controls in Panel5 into imported columns (dicCol) and fixed texts (dicConst).
' They then validate each row's mobile number and add a ListViewItem whose image index marks it as
' valid or as an error. Extra fields go into the item's Tag as tab-separated key/value lines
' ending in a newline. Both routines end by writing the counts into lblInfo.
Imports System.IO
Imports garverix.Sistema
Imports System.Data.OleDb
Partial Public Class frmImportContact
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads txtFile as a delimited text file. Column choices in cmbCampoMovil, cmbCampoNombre and
    ''' each ctrImportCampo's ComboBox2 are 1-based field numbers, used with "- 1" as array indexes.
    ''' </summary>
    Private Sub loadFile()
        Dim delemitador As String

        ' Keyed by NombreColumna, so two controls with the same column name make Add throw before
        ' anything is read.
        Dim dicCol As New Hashtable
        Dim dicConst As New Hashtable

        For Each ctr As ctrImportCampo In Me.Panel5.Controls
            If ctr.TipoImportacion = ctrImportCampo.ETipoImportacion.Importar Then
                dicCol.Add(ctr.NombreColumna, ctr)
            ElseIf ctr.TipoImportacion = ctrImportCampo.ETipoImportacion.TextoFijo Then
                dicConst.Add(ctr.NombreColumna, ctr)
            End If
        Next


        UsrListView1.Items.Clear()

        Dim lecArc As StreamReader
        Dim texto As String
        Try
            ' Encoding.Default decodes the file with the system's default code page.
            lecArc = New StreamReader(File.OpenRead(txtFile.Text), System.Text.Encoding.Default)
            texto = lecArc.ReadToEnd
            lecArc.Close()
        Catch
            texto = ""
            MsgBox("Error :" & Err.Number & ControlChars.NewLine & Err.Description, MsgBoxStyle.Exclamation, ApplicationName)
            Exit Sub
        End Try
        ' Carriage returns are dropped so CRLF files split on LF alone, leaving no trailing CR in
        ' the last field. A final newline yields an empty last element, which the blank-line check
        ' skips.
        texto = texto.Replace(vbCr, "")
        Dim vec() As String = texto.Split(ControlChars.Lf)
        Dim ContActualizar As Long = 0, ContError As Long = 0

        Me.Cursor = Cursors.WaitCursor
        ' The maximum is the raw line count, blank lines included, and each line adds one, so the
        ' bar matches even when lines are skipped.
        ProgressBar1.Maximum = vec.Length
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True

        ' Any unrecognised delimiter choice falls back to a semicolon, the same as "punto y coma".
        Select Case cmbDelimitador.Text.ToLower
            Case "otro" : delemitador = txtDelimitador.Text
            Case "tabulador" : delemitador = vbTab
            Case "coma" : delemitador = ","
            Case "punto y coma" : delemitador = ";"
            Case Else : delemitador = ";"
        End Select

        For Each linea As String In vec
            Try
                ProgressBar1.Value += 1
            Catch ex As Exception

            End Try
            If linea.Trim = "" Then
                ' ignorar linea vacia
            Else
                Dim campos() As String = linea.Split(delemitador)

                ' A line with fewer fields than the mobile column number produces no row at all.
                ' For example, with column 3, "Ana;600123456" is skipped.
                If campos.Length >= cmbCampoMovil.Text Then
                    Dim tlf As String = campos(cmbCampoMovil.Text - 1).Trim ' principal
                    ' Fallo 0 is a normal number, 1 an adjusted number with a message and 2 an
                    ' invalid number. Image index 1 marks errors and 0 valid rows.
                    Dim movilInter As VMovil = validandoMovilNEW(tlf)
                    tlf = movilInter.NuevoMovil
                    Dim nombre As String
                    Dim item As ListViewItem
                    ' Error rows still show a name, falling back to the phone text when there is
                    ' no name column or the line is too short.
                    If movilInter.Fallo = 2 Then
                        If cmbCampoNombre.Text.ToLower = "no tiene" Then
                            nombre = tlf
                        Else
                            If campos.Length >= cmbCampoNombre.Text Then
                                nombre = campos(cmbCampoNombre.Text - 1).Trim
                            Else
                                nombre = tlf
                            End If
                        End If

                        item = UsrListView1.Items.Add(tlf, 1)
                        item.SubItems.Add(nombre)
                        item.SubItems.Add("ERROR-" & movilInter.mensaje)
                        item.ForeColor = Color.DarkGray
                        ContError += 1
                    ElseIf movilInter.Fallo = 0 Then
                        item = UsrListView1.Items.Add(tlf, 0)
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    ElseIf movilInter.Fallo = 1 Then
                        item = UsrListView1.Items.Add(movilInter.NuevoMovil, 0)
                        item.SubItems.Add("")
                        item.SubItems.Add(movilInter.mensaje)
                    End If
                    ' Only valid or adjusted numbers get a full name, a duplicate check and Tag
                    ' data. Error rows keep an empty Tag.
                    If movilInter.Fallo < 2 Then
                        Dim nombreFirst As String = ""
                        ' CtrImportCampo2 supplies the second part of the displayed name, either
                        ' fixed text or a field. Unlike the main name, the field is not trimmed.
                        Select Case Me.CtrImportCampo2.TipoImportacion
                            Case ctrImportCampo.ETipoImportacion.TextoFijo
                                nombreFirst = Me.CtrImportCampo2.TextoFijo.Trim
                            Case ctrImportCampo.ETipoImportacion.Importar
                                If campos.Length >= Me.CtrImportCampo2.ComboBox2.Text Then nombreFirst = campos(Me.CtrImportCampo2.ComboBox2.Text - 1)

                        End Select

                        If cmbCampoNombre.Text.ToLower = "no tiene" Then
                            nombre = movilInter.NuevoMovil
                        Else
                            If campos.Length >= cmbCampoNombre.Text Then
                                nombre = campos(cmbCampoNombre.Text - 1).Trim
                            Else
                                nombre = movilInter.NuevoMovil
                            End If
                        End If

                        ' Reset here so the idContacto line, when present, is always the first
                        ' line of the Tag and "nombre" follows it.
                        item.Tag = ""

                        ' Fallo 0 means the contact is new, and a row is added to TablaNombres
                        ' with idContacto "0". Fallo 1 means it is already in the agenda: it gets
                        ' image 6, is counted for update and its id is stored in the Tag.
                        Dim valido As VMovil = validandoIndices(nombre, nombreFirst, tlf)
                        Select Case valido.Fallo
                            Case 0
                                ' With nombre "Ana" and nombreFirst "Lopez" this shows "Ana
                                ' Lopez"; an empty nombreFirst leaves just "Ana".
                                item.SubItems(1).Text = nombre & IIf(nombreFirst = "", "", " " & nombreFirst)
                                Dim fila As DataRow
                                fila = TablaNombres.NewRow
                                fila.Item("nombre") = valido.NuevoMovil
                                fila.Item("idContacto") = "0"
                                TablaNombres.Rows.Add(fila)
                            Case 1
                                item.SubItems(1).Text = nombre & IIf(nombreFirst = "", "", " " & nombreFirst)
                                item.SubItems(2).Text = "Ya disponible en su agenda."

                                item.ImageIndex = 6
                                ContActualizar += 1
                                item.Tag = "idContacto" & vbTab & valido.idContacto & ControlChars.NewLine
                        End Select
                        item.Tag = item.Tag & "nombre" & vbTab & nombre & ControlChars.NewLine

                        ' An exception for one column, such as a field number beyond this line's
                        ' fields, is swallowed, so only that key is left out of the Tag.
                        If dicCol.Count > 0 Then
                            Dim cad As String

                            For Each col As String In dicCol.Keys
                                Try
                                    cad = campos((CType(dicCol.Item(col), ctrImportCampo).ComboBox2.Text) - 1)

                                    ' Sexo is normalised by first letter: "h..." becomes "Hombre",
                                    ' "m..." becomes "Mujer", anything else empty.
                                    If col = "Sexo" Then
                                        If cad.Trim.ToLower.StartsWith("h") Then
                                            cad = "Hombre"
                                        ElseIf cad.Trim.ToLower.StartsWith("m") Then
                                            cad = "Mujer"
                                        Else
                                            cad = ""
                                        End If
                                    End If
                                    ' Values longer than TamannoPermitidos are cut. With a limit
                                    ' of 5, "Gonzalez" is stored as "Gonza".
                                    If cad.Length > CType(dicCol.Item(col), ctrImportCampo).TamannoPermitidos Then
                                        item.Tag = item.Tag & col & vbTab & Mid(cad, 1, CType(dicCol.Item(col), ctrImportCampo).TamannoPermitidos) & ControlChars.NewLine
                                    Else
                                        item.Tag = item.Tag & col & vbTab & cad & ControlChars.NewLine
                                    End If
                                Catch ex As Exception

                                End Try
                            Next
                        End If

                        ' Fixed texts are written to every valid row's Tag with the same
                        ' truncation as imported columns.
                        If dicConst.Count > 0 Then
                            Dim cad As String

                            For Each col As String In dicConst.Keys
                                Try
                                    cad = CType(dicConst.Item(col), ctrImportCampo).TextoFijo

                                    If cad.Length > CType(dicConst.Item(col), ctrImportCampo).TamannoPermitidos Then
                                        item.Tag = item.Tag & col & vbTab & Mid(cad, 1, CType(dicConst.Item(col), ctrImportCampo).TamannoPermitidos) & ControlChars.NewLine
                                    Else
                                        item.Tag = item.Tag & col & vbTab & cad & ControlChars.NewLine
                                    End If
                                Catch ex As Exception

                                End Try
                            Next
                        End If

                    End If

                    ' hemos terminado 
                    ' ahora movemos la scrol hasta el elemento añadido
                    item.EnsureVisible()
                    ' Lets the form repaint the progress bar and the scrolled list while the loop
                    ' runs on the UI thread.
                    Application.DoEvents()
                End If
            End If
        Next

        ProgressBar1.Visible = False
        ' Importable rows are all rows minus errors and existing contacts. For example, 10 rows
        ' with 2 errors and 3 existing gives "Se importarán 5 contactos."
        lblInfo.Text = "Se importarán " & UsrListView1.Items.Count - ContError - ContActualizar & " contactos."
        ' The update button is enabled only when at least one row matched an existing contact.
        cmbUpdate.Enabled = False
        If ContActualizar > 0 Then
            lblInfo.Text = lblInfo.Text & " " & ContActualizar & " contactos ya en la agenda."
            cmbUpdate.Enabled = True
        End If

        If ContError > 0 Then
            lblInfo.Text = lblInfo.Text & " " & ContError & " contactos no cumplen los requisitos."
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads every row of the table chosen in cmbTabla from the database file in txtFile, picking
    ''' fields by column name rather than by position.
    ''' </summary>
    Private Sub loadAccess()
        Dim BBDD As clsBBDD
        Dim fila As DataRow
        Dim ds As DataSet

        Dim dicCol As New Hashtable
        Dim dicConst As New Hashtable
        Dim diccionario As Hashtable
        Dim diccionario2 As Hashtable
        For Each ctr As ctrImportCampo In Me.Panel5.Controls
            If ctr.TipoImportacion = ctrImportCampo.ETipoImportacion.Importar Then
                dicCol.Add(ctr.NombreColumna, ctr)
            ElseIf ctr.TipoImportacion = ctrImportCampo.ETipoImportacion.TextoFijo Then
                dicConst.Add(ctr.NombreColumna, ctr)
            End If
        Next

        Dim campos As String
        Dim Contador As Long

        campos = ""
        UsrListView1.Items.Clear()
        lblInfo.Text = ""
        BBDD = New clsBBDD
        ' Any "]" in the table name is doubled so the bracketed identifier stays closed. For
        ' example, "a]b" becomes "[a]]b]".
        ds = BBDD.consulta(txtFile.Text, "SELECT * FROM [" & cmbTabla.Text.Replace("]", "]]") & "]")

        ' A null result signals failure, and the details are read from BBDD.ErrorMensajes.
        If ds Is Nothing Then
            MsgBox("Error :" & BBDD.ErrorMensajes.numError & ControlChars.NewLine & BBDD.ErrorMensajes.mensaje, MsgBoxStyle.Exclamation, ApplicationName)
            BBDD = Nothing
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        diccionario2 = New Hashtable
        diccionario = New Hashtable

        ProgressBar1.Maximum = ds.Tables(0).Rows.Count
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        For Each fila In ds.Tables(0).Rows
            ProgressBar1.Value = ProgressBar1.Value + 1
            '0:normal, 1: el movil se ha obviado, 2:el movil es errone
            Dim m As VMovil
            ' ToString turns a null field into an empty string, which then goes through validation
            ' like any other value.
            campos = fila.Item(cmbCampoMov.Text).ToString
            Dim nombre As String
            If cmbCampoNom.Text.ToLower = "no tiene" Then
                nombre = campos
            Else
                nombre = fila.Item(cmbCampoNom.Text).ToString
            End If
            ' diccionario holds every normalised number accepted earlier in this run, and is
            ' passed to validandoMovil with each new number.
            m = validandoMovil(campos, diccionario)
            Dim item As ListViewItem
            If m.Fallo = 2 Then
                ' Error rows show the raw field, while accepted rows show the normalised number.
                item = UsrListView1.Items.Add(campos, 1)
                item.SubItems.Add(nombre)
                item.SubItems.Add("ERROR-" & m.mensaje)
                item.ForeColor = Color.DarkGray
                Contador += 1
            ElseIf m.Fallo = 0 Then
                item = UsrListView1.Items.Add(m.NuevoMovil, 0)
                item.SubItems.Add("")
                item.SubItems.Add("")

                diccionario.Add(m.NuevoMovil, m.NuevoMovil)
            ElseIf m.Fallo = 1 Then
                item = UsrListView1.Items.Add(m.NuevoMovil, 0)
                item.SubItems.Add("")
                item.SubItems.Add(m.mensaje)

                diccionario.Add(m.NuevoMovil, m.NuevoMovil)
            End If
            If m.Fallo < 2 Then
                ' Here the name is only passed through validandoNombre2, and on Fallo 0 the result
                ' is shown. There is no agenda lookup and no idContacto or "nombre" line in the
                ' Tag, unlike in loadFile.
                Dim v As VMovil = validandoNombre2(nombre, nombre)
                Select Case v.Fallo
                    Case 0
                        item.SubItems(1).Text = v.NuevoMovil
                End Select
            End If

            ' Set for error rows as well, so every row, valid or not, gets the column and
            ' fixed-text data.
            item.Tag = ""
            If dicCol.Count > 0 Then
                Dim cad As String

                For Each col As String In dicCol.Keys
                    Try
                        ' The control's ComboBox2 holds a column name here, not a field number. A
                        ' failed read or conversion skips just that key.
                        cad = fila.Item(CType(dicCol.Item(col), ctrImportCampo).ComboBox2.Text)

                        If col = "Sexo" Then
                            If cad.Trim.ToLower.StartsWith("h") Then
                                cad = "Hombre"
                            ElseIf cad.Trim.ToLower.StartsWith("m") Then
                                cad = "Mujer"
                            Else
                                cad = ""
                            End If
                        End If
                        If cad.Length > CType(dicCol.Item(col), ctrImportCampo).TamannoPermitidos Then
                            item.Tag = item.Tag & col & vbTab & Mid(cad, 1, CType(dicCol.Item(col), ctrImportCampo).TamannoPermitidos) & ControlChars.NewLine
                        Else
                            item.Tag = item.Tag & col & vbTab & cad & ControlChars.NewLine
                        End If
                    Catch ex As Exception

                    End Try
                Next
            End If

            If dicConst.Count > 0 Then
                Dim cad As String

                For Each col As String In dicConst.Keys
                    Try
                        cad = CType(dicConst.Item(col), ctrImportCampo).TextoFijo

                        If cad.Length > CType(dicConst.Item(col), ctrImportCampo).TamannoPermitidos Then
                            item.Tag = item.Tag & col & vbTab & Mid(cad, 1, CType(dicConst.Item(col), ctrImportCampo).TamannoPermitidos) & ControlChars.NewLine
                        Else
                            item.Tag = item.Tag & col & vbTab & cad & ControlChars.NewLine
                        End If
                    Catch ex As Exception

                    End Try
                Next
            End If
            ' hemos terminado 
            ' ahora movemos la scrol hasta el elemento añadido
            item.EnsureVisible()
            Application.DoEvents()
        Next
        ProgressBar1.Visible = False
        If Contador > 0 Then
            ' Only errors are subtracted here, because this path does not look for contacts
            ' already in the agenda.
            lblInfo.Text = "Se importarán " & UsrListView1.Items.Count - Contador & " contactos. " & Contador & " contactos no cumplen los requisitos."
        Else
            lblInfo.Text = "Se importarán " & UsrListView1.Items.Count - Contador & " contactos."
        End If

        fila = Nothing
        ds = Nothing
        BBDD = Nothing
        Me.Cursor = Cursors.Default
    End Sub

End Class
