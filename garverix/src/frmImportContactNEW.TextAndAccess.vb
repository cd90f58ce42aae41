' Fills the contact import preview list from a delimited text file or from a database table,
' validating each phone number and building each row's name and extra columns from the mapping
' kept in each list column's Tag. Both routines follow the same path: lock the navigation buttons,
' read every source record, validate the phone with validandoMovilNEW, compose the name and middle
' columns, then check the contact with validandoIndices and record new names in TablaNombres. Each
' column Tag has a first part, a CRLF, and a second part holding tab-separated field references,
' where an entry prefixed with <*<LIBRE>*> is literal text. TablaNombres is cleared and set to
' Nothing at the end of each routine, so it has to be assigned again before another call.
Imports System.Windows.Forms

Partial Public Class frmImportContactNEW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Treats the file as one record per line, split by the chosen delimiter; the field references
    ''' in the column Tags are 1-based field positions.
    ''' </summary>
    Private Sub ImportarDatosTexto()
        Dim contactosInsertados As Long
        Dim contactosNoInsertados As Long

        LlblInfoProcess.Text = "Leyendo Contactos del fichero."
        Me.Cursor = Cursors.WaitCursor
        Dim delimitador As String


        ' The whole file is read at once with the system default encoding.
        Dim k As New IO.StreamReader(IO.File.OpenRead(txtFile.Text), System.Text.Encoding.Default)
        Dim contenido As String = k.ReadToEnd
        k.Close()

        ' Removing CR before splitting on LF handles both CRLF and LF line endings; a trailing
        ' newline leaves a final empty line, which the empty-line check below skips.
        contenido = contenido.Replace(vbCr, "")
        Dim fichero() As String = contenido.Split(vbLf)

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = fichero.Length
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        Application.DoEvents()

        ' Semicolon stays the delimiter when the combo text matches none of the known options;
        ' "otro" takes whatever is typed in txtDelimitador.
        delimitador = ";"
        If cmbDelimitador.Text.ToLower = "otro" Then
            delimitador = txtDelimitador.Text
        ElseIf cmbDelimitador.Text.ToLower = "tabulador" Then
            delimitador = vbTab
        ElseIf cmbDelimitador.Text.ToLower = "coma" Then
            delimitador = ","
        ElseIf cmbDelimitador.Text.ToLower = "punto y coma" Then
            delimitador = ";"
        End If


        btnAtras.Enabled = False
        btnSiguiente.Enabled = False
        UsrListView2.BeginUpdate()

        ' When checked, only the first line is treated as a header and skipped, and it does not
        ' advance the progress bar.
        Dim cabecera As Boolean = CheckBox1.Checked

        For Each Linea As String In fichero
            If cabecera = False Then
                Dim Exploded() As String
                Exploded = Split(Linea, delimitador)

                ' Example: a Tag second part of "3" gives posMovil 2, so the phone is the third
                ' field; posMovil is held as a string but converted implicitly for the comparison
                ' and the index.
                Dim posMovil As String = CDbl(Split(UsrListView2.Columns(0).Tag, vbCrLf)(1)) - 1
                ' Empty lines and lines with too few fields to reach the phone column are skipped,
                ' but still move the progress bar.
                If Exploded.Length > posMovil AndAlso Linea <> "" Then
                    Dim valor As String = Exploded(posMovil)
                    Dim nombre As String = ""
                    ' NuevoMovil carries the normalized number; Fallo 2 marks the row as an error
                    ' below, while Fallo 1 only shows its message.
                    Dim respuesta As VMovil = validandoMovilNEW(valor)
                    valor = respuesta.NuevoMovil
                    ' c2 holds the name column's references; a single reference and several
                    ' references are handled separately.
                    Dim c2() As String = Split(Split(UsrListView2.Columns(1).Tag, vbCrLf)(1), vbTab)
                    If c2.Length = 1 Then
                        If c2(0).StartsWith("<*<LIBRE>*>") Then
                            ' Mid from position 12 drops the 11-character <*<LIBRE>*> prefix, so
                            ' "<*<LIBRE>*>Cliente" gives "Cliente".
                            nombre = Mid(c2(0), 12)
                        ElseIf posMovil = CDbl(Split(UsrListView2.Columns(1).Tag, vbCrLf)(1)) - 1 Then
                            nombre = valor
                        ElseIf c2(0).StartsWith("<*<LIBRE>*>") Then
                            nombre = Mid(c2(0), 12)
                        ElseIf Exploded.Length >= CDbl(c2(0)) Then
                            nombre = Exploded(CInt(CDbl(c2(0)) - 1))
                        End If
                    Else
                        For Each c As String In c2
                            If c.StartsWith("<*<LIBRE>*>") Then
                                nombre &= " " & Mid(c, 12)
                            ElseIf Exploded.Length >= CDbl(c) Then
                                ' Empty fields add nothing, and each part gets a leading space
                                ' that the later Trim removes; spec "2<tab>4" on "a;Ana;x;Ruiz"
                                ' builds " Ana Ruiz", trimmed to "Ana Ruiz".
                                nombre &= IIf(Exploded(CDbl(c) - 1) = "", "", " " & Exploded(CDbl(c) - 1))
                            End If
                        Next

                    End If
                    If nombre = "" Then
                        nombre = valor
                    End If

                    nombre = nombre.Trim()
                    valor = valor.Trim()
                    Dim LI As ListViewItem
                    LI = UsrListView2.Items.Add(valor.Trim, 0)
                    LI.SubItems.Add(nombre)

                    ' Pads the item so its subitem count equals the column count; with 5 columns
                    ' that is text, name and 3 blanks, so index Count-1 is the status column
                    ' written below.
                    For i As Integer = 3 To UsrListView2.Columns.Count
                        LI.SubItems.Add("")
                    Next

                    If respuesta.Fallo = 2 Then
                        LI.ImageIndex = 1
                        LI.SubItems(LI.SubItems.Count - 1).Text = "ERROR-" & respuesta.mensaje
                        LI.ForeColor = Color.DarkGray
                        contactosNoInsertados += 1
                    ElseIf respuesta.Fallo = 1 Then
                        LI.SubItems(LI.SubItems.Count - 1).Text = respuesta.mensaje
                    End If

                    Dim apellidos2 As String = ""
                    ' Only columns 2 to Count-2 are filled from the mapping, which needs at least
                    ' four columns; the last column is kept for status messages. Literal entries
                    ' here are appended without a leading space.
                    If UsrListView2.Columns.Count > 3 Then
                        For i As Integer = 2 To UsrListView2.Columns.Count - 2
                            Dim c() As String = Split(UsrListView2.Columns(i).Tag, vbCrLf)
                            Dim texto As String = ""
                            For Each campo As String In Split(c(1), vbTab)
                                If campo.StartsWith("<*<LIBRE>*>") Then
                                    texto &= Mid(campo, 12)
                                ElseIf Exploded.Length >= CDbl(campo) Then
                                    texto &= IIf(Exploded(CDbl(campo) - 1) = "", "", " " & Exploded(CDbl(campo) - 1))
                                End If
                            Next
                            LI.SubItems(i).Text = texto.Trim()
                            ' The column whose Tag first part is 3 also supplies apellidos2 for
                            ' the agenda check.
                            If CDbl(c(0)) = 3 Then apellidos2 = texto.Trim()
                        Next

                    End If



                    ' Fallo 0 means a new contact whose NuevoMovil value is recorded in
                    ' TablaNombres; Fallo 1 means it is already in the agenda and returns its
                    ' idContacto.
                    Dim resp As VMovil = validandoIndices(nombre, apellidos2, valor)

                    Select Case resp.Fallo
                        Case 0
                            Dim fila As DataRow
                            fila = TablaNombres.NewRow
                            fila.Item("nombre") = resp.NuevoMovil
                            fila.Item("idContacto") = "0"

                            TablaNombres.Rows.Add(fila)
                        Case 1
                            ' A row already marked as a phone error keeps that marking and is not
                            ' counted as updatable, so the two counters never overlap.
                            If LI.ImageIndex <> 1 Then
                                LI.SubItems(LI.SubItems.Count - 1).Text = "Ya disponible en su agenda."
                                LI.Tag = resp.idContacto
                                LI.ImageIndex = 6
                                contactosInsertados += 1
                            End If
                    End Select

                End If
                ' DoEvents lets the progress bar repaint during the loop; the list itself stays
                ' frozen until EndUpdate.
                Application.DoEvents()
                ProgressBar1.Value += 1

            Else
                cabecera = False
            End If
        Next
        ' New contacts are derived as total items minus updatable minus incorrect; with 10 items,
        ' 3 updatable and 2 incorrect it shows 5 new. The total counts every item in the list.
        LlblInfoProcess.Text = "Contactos nuevos: " & (UsrListView2.Items.Count - contactosInsertados - contactosNoInsertados) & _
            "  Contactos actualizables: " & contactosInsertados & "  Contactos incorrectos: " & contactosNoInsertados
        TablaNombres.Clear()

        TablaNombres = Nothing
        UsrListView2.EndUpdate()
        btnAtras.Enabled = True
        btnSiguiente.Enabled = True

        ' Column widths are fitted to the headers here; the database routine does not resize them.
        UsrListView2.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        Me.Cursor = Cursors.Default
        ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Same flow as the text import, but the field references in the column Tags are column names
    ''' of the chosen table in the file named by txtFile.Text.
    ''' </summary>
    Private Sub ImportarDatosMDB()
        Dim contactosInsertados As Long
        Dim contactosNoInsertados As Long

        LlblInfoProcess.Text = "Leyendo Contactos."
        Me.Cursor = Cursors.WaitCursor

        Dim bbdd As New clsBBDD
        ' The table name is bracketed with any "]" doubled, so names with spaces or brackets stay
        ' one identifier.
        Dim ds As DataSet = bbdd.consulta(txtFile.Text, "Select * FROM [" & cmbTabla.Text.Replace("]", "]]") & "]")
        ' This exit comes before the buttons are disabled and BeginUpdate is called, so only the
        ' label and cursor need restoring.
        If ds Is Nothing Then
            MsgBox("No es posible leer la tabla " & cmbTabla.Text, MsgBoxStyle.Exclamation, ApplicationName())
            LlblInfoProcess.Text = ""
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = ds.Tables(0).Rows.Count
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        Application.DoEvents()

        btnAtras.Enabled = False
        btnSiguiente.Enabled = False

        UsrListView2.BeginUpdate()

        For Each fila As DataRow In ds.Tables(0).Rows
            Dim nombreCampo As String = Split(UsrListView2.Columns(0).Tag, vbCrLf)(1)
            ' Rows with a null phone are skipped entirely and do not advance the progress bar, so
            ' it can stop short of Maximum.
            If fila(nombreCampo) IsNot DBNull.Value Then
                Dim valor As String = CStr(fila(nombreCampo))
                Dim nombre As String = ""
                Dim respuesta As VMovil = validandoMovilNEW(valor)
                valor = respuesta.NuevoMovil.Trim()
                Dim c2() As String = Split(Split(UsrListView2.Columns(1).Tag, vbCrLf)(1), vbTab)
                If c2.Length = 1 Then
                    'campo libre o no campo? si es libre no hay probema.
                    If c2(0).StartsWith("<*<LIBRE>*>") Then
                        nombre = Mid(c2(0), 12)
                    ElseIf nombreCampo = c2(0) Then
                        'si es campo el tipo de dato tiene que ser el mismo
                        nombre = valor
                    ElseIf c2(0).StartsWith("<*<LIBRE>*>") Then
                        nombre = Mid(c2(0), 12)
                    Else
                        ' A null name column yields an empty name, which then falls back to the
                        ' phone.
                        nombre = IIf(fila(c2(0)) Is DBNull.Value, "", fila(c2(0)))
                    End If
                Else
                    For Each c As String In c2
                        If c.StartsWith("<*<LIBRE>*>") Then
                            nombre = nombre & " " & Mid(c, 12)
                        Else
                            ' Null columns add nothing; every other value is appended with a
                            ' leading space that the later Trim removes.
                            nombre = nombre & IIf(fila(c) Is DBNull.Value, "", " " & fila(c))
                        End If
                    Next
                End If
                If nombre = "" Then nombre = valor

                nombre = nombre.Trim()

                Dim LI As ListViewItem
                LI = UsrListView2.Items.Add(valor, 0)
                LI.SubItems.Add(nombre)
                For i As Integer = 3 To UsrListView2.Columns.Count
                    LI.SubItems.Add("")
                Next
                If respuesta.Fallo = 2 Then
                    LI.ImageIndex = 1
                    LI.SubItems(LI.SubItems.Count - 1).Text = "ERROR-" & respuesta.mensaje
                    LI.ForeColor = Color.DarkGray
                    contactosNoInsertados += 1
                ElseIf respuesta.Fallo = 1 Then
                    LI.SubItems(LI.SubItems.Count - 1).Text = respuesta.mensaje
                End If

                Dim apellidos2 As String = ""
                If UsrListView2.Columns.Count > 3 Then
                    For i As Integer = 2 To UsrListView2.Columns.Count - 2
                        Dim c() As String = Split(UsrListView2.Columns(i).Tag, vbCrLf)

                        Dim cadena As String = ""
                        For Each campo As String In Split(c(1), vbTab)
                            If campo.StartsWith("<*<LIBRE>*>") Then
                                cadena = cadena & Mid(campo, 12)

                            Else
                                ' Middle columns use the same rule: literal text appended as is,
                                ' non-null column values with a leading space.
                                cadena = cadena & IIf(fila(campo) Is DBNull.Value, "", " " & fila(campo))
                            End If
                        Next
                        LI.SubItems(i).Text = cadena.Trim()
                        If CDbl(c(0)) = 3 Then apellidos2 = cadena.Trim()

                    Next

                End If

                Dim res As VMovil = validandoIndices(nombre, apellidos2, valor)

                Select Case res.Fallo
                    Case 0
                        Dim filaT As DataRow
                        filaT = TablaNombres.NewRow
                        filaT.Item("nombre") = res.NuevoMovil
                        filaT.Item("idContacto") = "0"

                        TablaNombres.Rows.Add(filaT)
                    Case 1
                        ' Rows that failed phone validation keep their error marking and stay out
                        ' of the updatable count.
                        If LI.ImageIndex <> 1 Then
                            LI.SubItems(LI.SubItems.Count - 1).Text = "Ya disponible en su agenda."
                            LI.Tag = res.idContacto
                            LI.ImageIndex = 6
                            contactosInsertados += 1
                        End If

                End Select

                Application.DoEvents()
                ProgressBar1.Value += 1
            End If
        Next

        ' Same derivation as the text import: total items minus updatable minus incorrect gives
        ' the new contacts.
        LlblInfoProcess.Text = "Contactos nuevos: " & (UsrListView2.Items.Count - contactosInsertados - contactosNoInsertados) & "  Contactos actualizables: " & contactosInsertados & "  Contactos incorrectos: " & contactosNoInsertados
        TablaNombres.Clear()

        TablaNombres = Nothing
        UsrListView2.EndUpdate()
        btnAtras.Enabled = True
        btnSiguiente.Enabled = True
        Me.Cursor = Cursors.Default
        ProgressBar1.Visible = False

    End Sub
End Class
