' Reads contacts from a chosen Excel worksheet into a preview list, then writes that list into the
' contacts table and, optionally, into contact groups. ImportarDatosExcel drives Excel through
' late-bound COM. It builds one UsrListView2 row per sheet row and marks each row through its
' ImageIndex: 0 for new, 1 for invalid, 6 for already in the agenda, with the last column holding
' the status text. ImportandoContactos must run afterwards: it drops the invalid rows, inserts or
' updates rows according to that ImageIndex, then uses the stored ids to link contacts to the
' checked groups. Both methods rely on the column Tags, each holding a field id, then a line
' break, then tab-separated sheet columns or literal text.
Partial Public Class frmImportContactNEW
    Inherits System.Windows.Forms.Form

    Private Sub ImportarDatosExcel()
        LlblInfoProcess.Text = "Leyendo Contactos del fichero."
        Me.Cursor = Cursors.WaitCursor

        UsrListView1.Columns.Clear()
        ' Late binding avoids a compile-time Excel reference, so a missing Excel installation only
        ' shows up here as an exception.
        Dim ExcelApp
        Try
            ExcelApp = CreateObject("Excel.Application")
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Para importar fihceros Excel, necesita disponer de este programa instalado en su sistema.", MsgBoxStyle.Exclamation, ApplicationName)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "ABRIR EXCEL: " + ex.ToString, Nothing)
            Exit Sub
        End Try
        Dim ExcelLibro
        Try
            With ExcelApp.Workbooks()
                ExcelLibro = .Open(Me.txtFile.Text)
            End With

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("No es posible importar este libro.", MsgBoxStyle.Exclamation, ApplicationName)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "ABRIR LIBRO EXCEL (" + Me.txtFile.Text + "): " + ex.ToString, Nothing)
            ' Each failure path closes whatever it already opened before leaving, so no hidden
            ' Excel process is left running.
            ExcelApp.QUIT()
            Exit Sub
        End Try

        Dim oHoja
        Try
            ' Excel worksheets are numbered from 1 while the combo index starts at 0, so the first
            ' combo entry maps to sheet 1.
            oHoja = ExcelLibro.Worksheets.item(Me.cmbExcelHoja.SelectedIndex + 1)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("No es posible leer esta hoja.", MsgBoxStyle.Exclamation, ApplicationName)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "ABRIR HOJA EXCEL (" + Me.txtFile.Text + "): " + ex.ToString, Nothing)
            ExcelLibro.Close()
            ExcelApp.QUIT()
            Exit Sub
        End Try

        Dim inicioPosiciones As Long = Me.NumericUpDown1.Value
        ' This value is the last sheet row to read; 0 means reading continues until the mobile
        ' column has an empty cell.
        Dim totalPasadas As Long = Me.NumericUpDown2.Value
        If (inicioPosiciones) < 1 Then inicioPosiciones = 1

        Dim finColumnas As Long = Me.NumericUpDown3.Value
        If (finColumnas) < 1 Then finColumnas = 1

        Dim totalColumnas As Long = finColumnas + Me.UsrListView1.Columns.Count - 1
        Me.ProgressBar1.Minimum = 0
        Me.ProgressBar1.Maximum = totalPasadas
        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Visible = True
        Application.DoEvents()

        Dim contador As Integer = CInt(inicioPosiciones)
        btnAtras.Enabled = False
        btnSiguiente.Enabled = False
        UsrListView2.BeginUpdate()

        Dim numCamposUsados As Long = 0
        Dim repetidos As Long = 0
        ' Rows are read from inicioPosiciones to totalPasadas inclusive; for example, a start of 2
        ' and an end of 10 reads nine rows.
        While (contador <= totalPasadas) Or (totalPasadas = 0)


            ' The second Tag line of column 0 is the sheet column that holds the mobile number.
            Dim columnaInicio As String = Split(UsrListView2.Columns(0).Tag, vbCrLf)(1)
            If totalPasadas = 0 And oHoja.cells(contador, CInt(columnaInicio)).value Is Nothing Then Exit While
            Dim valorTotalMovil As String = oHoja.cells(contador, CInt(columnaInicio)).value & ""
            Dim valorTotallibre As String = ""
            ' The mobile number is normalised before use; its Fallo code and message drive the row
            ' state set below.
            Dim movil As VMovil = validandoMovilNEW(valorTotalMovil.Trim)
            valorTotalMovil = movil.NuevoMovil.Trim

            'calculamos el valor del campo libre
            Dim columnasLIBRES As String() = Split(Split(UsrListView2.Columns(1).Tag, vbCrLf)(1), vbTab)
            If columnasLIBRES.Length = 1 Then
                If columnasLIBRES(0).StartsWith("<*<LIBRE>*>") Then
                    valorTotallibre = Mid(columnasLIBRES(0), 12)
                ElseIf columnaInicio = Split(UsrListView2.Columns(1).Tag, vbCrLf)(1) Then
                    valorTotallibre = valorTotalMovil
                ElseIf columnasLIBRES(0).StartsWith("<*<LIBRE>*>") Then
                    valorTotallibre = Mid(columnasLIBRES(0), 12)
                Else
                    valorTotallibre = oHoja.cells(contador, CInt(columnasLIBRES(0))).value
                End If
            Else
                For Each c As String In columnasLIBRES
                    If c.StartsWith("<*<LIBRE>*>") Then
                        valorTotallibre &= " " & Mid(c, 12)
                    Else
                        ' Empty cells add nothing; any other cell adds a leading space, so sources
                        ' "2<tab>3" with "Ana" and "Ruiz" give " Ana Ruiz", which is trimmed
                        ' below.
                        valorTotallibre &= IIf(CStr(oHoja.cells(contador, CInt(c)).value) = "", "", " " & CStr(oHoja.cells(contador, CInt(c)).value))
                    End If
                Next

            End If
            ' A row with no name text falls back to its mobile number, so the name is never empty
            ' when a mobile exists.
            If valorTotallibre = "" Then valorTotallibre = valorTotalMovil
            valorTotallibre = valorTotallibre.Trim

            Dim it As ListViewItem = UsrListView2.Items.Add(valorTotalMovil, 0)
            it.SubItems.Add(valorTotallibre)
            ' Padding to Columns.Count subitems makes the last subitem the status column used
            ' throughout both methods.
            For i As Integer = 3 To UsrListView2.Columns.Count
                it.SubItems.Add("")
            Next

            ' Fallo 2 marks the row invalid (image 1); such rows are excluded from the import and
            ' are counted as incorrect.
            If movil.Fallo = 2 Then
                it.ImageIndex = 1
                it.SubItems(it.SubItems.Count - 1).Text = "ERROR-" & movil.mensaje
                it.ForeColor = Drawing.Color.DarkGray
                repetidos = repetidos + 1
            ElseIf movil.Fallo = 1 Then
                it.SubItems(it.SubItems.Count - 1).Text = movil.mensaje
            End If


            'Calculamos resto de los campos de cada contacto
            Dim apellidos As String = ""
            If UsrListView2.Columns.Count > 3 Then
                ' Columns 2 to Count-2 are the optional fields; the last column is left for status
                ' text. The first Tag line is the field id, and id 3 is the surname used for the
                ' duplicate check.
                For x As Integer = 2 To UsrListView2.Columns.Count - 2
                    Dim datosColumna As String() = Split(UsrListView2.Columns(x).Tag, vbCrLf)
                    Dim strTmp As String = ""

                    For Each c As String In Split(datosColumna(1), vbTab)
                        If c.StartsWith("<*<LIBRE>*>") Then
                            ' Unlike the cell values, literal text is appended here without a
                            ' separating space.
                            strTmp = strTmp & Mid(c, 12)
                        Else
                            strTmp = strTmp & IIf(CStr(oHoja.cells(contador, CInt(c)).value) = "", "", " " & CStr(oHoja.cells(contador, CInt(c)).value))
                        End If
                    Next
                    it.SubItems(x).Text = strTmp.Trim
                    If CDbl(datosColumna(0)) = 3 Then apellidos = strTmp.Trim
                Next

            End If

            ' The name, surname and mobile decide whether the contact is new (Fallo 0) or already
            ' known (Fallo 1, with its id in idContacto).
            Dim FalloIndices As VMovil = validandoIndices(valorTotallibre, apellidos, valorTotalMovil)

            Select Case FalloIndices.Fallo
                Case 0
                    'validado
                    Dim Fila As DataRow = TablaNombres.NewRow
                    ' Accepted names go into TablaNombres with id "0".
                    Fila("nombre") = FalloIndices.NuevoMovil
                    Fila("idContacto") = "0"
                    TablaNombres.Rows.Add(Fila)
                Case 1
                    ' Rows already marked invalid keep image 1; otherwise they become image 6 and
                    ' carry the existing contact id in Tag for the later update.
                    If it.ImageIndex <> 1 Then
                        it.SubItems(it.SubItems.Count - 1).Text = "Ya disponible en su agenda."
                        it.Tag = FalloIndices.idContacto
                        it.ImageIndex = 6
                        numCamposUsados = numCamposUsados + 1
                    End If
            End Select
            Application.DoEvents()
            contador = contador + 1
        End While

        oHoja = Nothing
        ExcelLibro.Close()
        ExcelApp.QUIT()

        ExcelLibro = Nothing
        ExcelApp = Nothing

        ' New contacts are whatever remains after removing updatable and invalid rows; for
        ' example, 10 rows with 3 updatable and 2 incorrect report 5 new.
        LlblInfoProcess.Text = "Contactos nuevos: " & (UsrListView2.Items.Count - numCamposUsados - repetidos) & "  Contactos actualizables: " & numCamposUsados & "  Contactos incorrectos: " & repetidos

        TablaNombres.Clear()
        ' TablaNombres is released here, so it must be created again before this method runs
        ' another time.
        TablaNombres = Nothing
        UsrListView2.EndUpdate()
        btnAtras.Enabled = True
        btnSiguiente.Enabled = True

        UsrListView2.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        Me.Cursor = Cursors.Default
        Me.ProgressBar1.Visible = False


    End Sub

    ''' <summary>
    ''' The form stays disabled for the whole import, so the list cannot change while rows are being
    ''' written.
    ''' </summary>
    Private Sub ImportandoContactos()
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Dim rs As dataset2
        Dim miRegistro As System.Windows.Forms.ListViewItem
        Dim contados As Long = 0
        Dim registros As Long = 0
        Dim EquivalenciasID As New Collections.Hashtable

        ' Iterating over an ArrayList copy lets invalid rows be removed without breaking the
        ' enumeration of the live collection.
        For Each miRegistro In New ArrayList(UsrListView2.Items)
            If miRegistro.ImageIndex = 1 Then
                miRegistro.Remove()
            End If
        Next
        LlblInfoProcess.Text = "Importando " & UsrListView2.Items.Count & " contactos."
        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Maximum = UsrListView2.Items.Count
        Me.ProgressBar1.Visible = True

        ' The whole contacts table is loaded so that existing contacts can be found by id and
        ' edited in memory before one save.
        rs = Conexiones.BBDD.consulta("select * from contactos")
        If rs Is Nothing Then
            MsgBox("Error al conectar con la Base de Datos", MsgBoxStyle.OkOnly, ApplicationName)
            Me.Close()
            Exit Sub
        End If
        Dim U As DataRow
        For Each miRegistro In UsrListView2.Items
            miRegistro.SubItems(UsrListView2.Columns.Count - 1).Text = ""
            ' Image 0 rows become new DataRows; image 6 rows reuse the table row with the stored
            ' id, so edits go straight into that row.
            If miRegistro.ImageIndex = 0 Then
                U = rs.Tables(0).NewRow
                contados = contados + 1
            ElseIf miRegistro.ImageIndex = 6 Then
                If rs.Tables(0).Select("idcontacto=" & miRegistro.Tag).Length = 0 Then
                    ' registros counts every image 6 row; it is used after the save to work out
                    ' the ids of the inserted rows.
                    registros = registros + 1
                    U = rs.Tables(0).NewRow
                Else
                    U = rs.Tables(0).Select("idcontacto=" & miRegistro.Tag)(0)
                    registros = registros + 1
                    contados = contados + 1
                End If

            End If


            ' Mobile and name are cut to 50 characters to fit their columns; the optional fields
            ' below use per-field limits.
            If miRegistro.Text.Length > 50 Then
                U("movil") = Mid(miRegistro.Text, 1, 50)
            Else
                U("movil") = miRegistro.Text
            End If
            If miRegistro.SubItems(1).Text.Length > 50 Then
                U("nombre") = Mid(miRegistro.SubItems(1).Text, 1, 50)
            Else
                U("nombre") = miRegistro.SubItems(1).Text
            End If

            Dim campo As String = ""
            Dim longitud As Integer = 0
            ' Each optional column's field id selects the database field and its maximum length; s
            ' = 1 marks the date field, which is converted rather than truncated.
            For i = 2 To UsrListView2.Columns.Count - 2
                Dim idColumna As Integer = Split(UsrListView2.Columns(i).Tag, vbCrLf)(0)
                Dim s As Integer = 0
                Select Case idColumna
                    Case 3
                        campo = "apellidos"
                        longitud = 40
                    Case 4
                        campo = "tratamiento"
                        longitud = 13
                    Case 5
                        campo = "alias"
                        longitud = 40
                    Case 6
                        campo = "sexo"
                        longitud = 10
                    Case 7
                        campo = "email"
                        longitud = 40
                    Case 8
                        campo = "localizacion"
                        longitud = 40
                    Case 9
                        campo = "etiquetas"
                        longitud = 40
                    Case 10
                        campo = "comentario"
                        longitud = 255
                    Case 11
                        campo = "CP"
                        longitud = 6
                    Case 12
                        campo = "Empresa"
                        longitud = 50
                    Case 13
                        campo = "Operador"
                        longitud = 30
                    Case 14
                        campo = "FechaNacimiento"
                        s = 1
                        longitud = 50
                    Case Else
                        campo = ""
                End Select
                If campo <> "" Then
                    Try
                        If s = 0 Then
                            If miRegistro.SubItems(i).Text.Length > longitud Then
                                U(campo) = Mid(miRegistro.SubItems(i).Text, 1, longitud)
                            Else
                                U(campo) = miRegistro.SubItems(i).Text
                            End If
                        ElseIf s = 1 Then
                            U(campo) = CDate(miRegistro.SubItems(i).Text)
                        ElseIf s = 2 Then
                            U(campo) = CLng(miRegistro.SubItems(i).Text)
                        End If
                    Catch ex As Exception
                        If s = 0 Then U(campo) = ""
                    End Try

                End If
            Next
            ' Only image 0 rows are appended; image 6 rows were edited in place and are saved by
            ' the same Actualizar call.
            If miRegistro.ImageIndex = 0 Then
                rs.Tables(0).Rows.Add(U)
                miRegistro.SubItems(UsrListView2.Columns.Count - 1).Text = "Contacto agregado a la agenda."
            ElseIf miRegistro.ImageIndex = 6 Then
                miRegistro.SubItems(UsrListView2.Columns.Count - 1).Text = "Contacto actualizado en la agenda."
            End If

            If Me.ProgressBar1.Value < Me.ProgressBar1.Maximum Then
                Me.ProgressBar1.Value = Me.ProgressBar1.Value + 1
            End If



            Application.DoEvents()
        Next
        ' New rows and edits are written in one call; errors are read from ErrorMensajes
        ' afterwards rather than thrown.
        rs.DB.Actualizar(rs)
        Dim CT As Integer = 0
        ' This treats the inserted ids as consecutive and ending at LastInsertId; for example,
        ' with 5 rows, 2 of them updatable, and LastInsertId 102, the result is 102-5+1+2 = 100,
        ' so the three new rows get 100, 101 and 102 in list order.
        registros = rs.DB.LastInsertId - UsrListView2.Items.Count + 1 + registros
        For Each miRegistro In UsrListView2.Items

            If miRegistro.ImageIndex <> 6 Then
                miRegistro.Tag = registros + CT
                CT = CT + 1
            End If

        Next
        With rs.DB
            ' This check comes after the ids are assigned, so on a failed save the row Tags may
            ' already hold ids that were never inserted.
            If .ErrorMensajes.HayError Then
                MsgBox("Error al realizar importación. " & vbCrLf & .ErrorMensajes.mensaje, MsgBoxStyle.OkOnly, ApplicationName)
                Me.Cursor = Cursors.Default
                Me.Enabled = True
                Exit Sub
            End If
        End With

        If Me.UsrListView3.CheckedItems.Count > 0 Then
            With Conexiones.BBDD
                'ACTUALIZAR LIstas contactos
                Dim rsListasContactos As dataset2 = .consulta("select * from Rel_ListaContactos_Contactos")
                If rsListasContactos IsNot Nothing Then
                    LlblInfoProcess.Text = LlblInfoProcess.Text & vbCrLf & "Importando contactos a grupos"
                    For Each regListaContactos As System.Windows.Forms.ListViewItem In Me.UsrListView3.CheckedItems
                        For Each miRegistro In UsrListView2.Items
                            ' Rows whose Tag is "0" get no group link; every other row is linked
                            ' to each checked group unless that pair already exists.
                            If miRegistro.Tag <> "0" Then
                                Dim regAsoc As DataRow = rsListasContactos.Tables(0).NewRow
                                Dim T As DataRow() = rsListasContactos.Tables(0).Select("IdListaContactos=" & regListaContactos.Tag & " AND idContacto=" & miRegistro.Tag)
                                If T.Length = 0 Then
                                    regAsoc("idContacto") = miRegistro.Tag
                                    regAsoc("IdListaContactos") = regListaContactos.Tag
                                    rsListasContactos.Tables(0).Rows.Add(regAsoc)
                                End If
                            End If

                            Application.DoEvents()
                        Next
                    Next

                    ' All new links are saved in one call; a failure is reported, but the import
                    ' still finishes and its summary is shown.
                    rsListasContactos.DB.Actualizar(rsListasContactos)
                    If rsListasContactos.DB.ErrorMensajes.HayError Then
                        MsgBox("Error al importar contactos a grupos. " & vbCrLf & rsListasContactos.DB.ErrorMensajes.mensaje, MsgBoxStyle.OkOnly, ApplicationName)
                    End If
                End If
            End With
        End If

        LlblInfoProcess.Text = "Importación finalizada. Se han importado " & contados & " contactos."

        Me.ProgressBar1.Visible = False
        btnAtras.Visible = False
        btnSiguiente.Visible = True
        ' Listeners are told that contacts changed; group listeners are told only when groups were
        ' touched, after the shared connection is closed.
        RaiseEvent changeContactos()
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioContactos, "")
        If Me.UsrListView3.CheckedItems.Count > 0 Then
            Conexiones.BBDD.Cerrar()
            RaiseEvent changeListas()
        End If
        Me.Cursor = Cursors.Default
        Me.Enabled = True

    End Sub
End Class
