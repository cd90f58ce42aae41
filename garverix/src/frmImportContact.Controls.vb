' Builds a preview of contacts to import from an Excel worksheet chosen on the form, and lets the
' user pick which rows to keep. loadExcel reads the sheet row by row through Excel automation.
' Each mobile number goes through validandoMovil and each name through validandoNombre2. The extra
' field values are gathered as tab-separated text in each list item's Tag. The result code Fallo
' is shared by every validator: 0 means accepted unchanged, 1 means accepted with a change or a
' notice, and 2 means rejected. The list-view handlers then keep rejected rows, which carry image
' index 1, from being selected or checked.
Imports garverix.Module1
Imports garverix.Module1.Preferences
Partial Public Class frmImportContact
#Region "Declarationes"
    Inherits System.Windows.Forms.Form

#End Region

    ''' <summary>
    ''' Fills UsrListView1 with one item per sheet row, plus a summary in lblInfo; rejected rows
    ''' stay visible but greyed.
    ''' </summary>
    Private Sub loadExcel()

        Dim objExcel As Object
        Dim objLibro As Object
        Dim objHoja As Object
        ' Keyed by each panel row's NombreColumna, so two panel rows with the same column name
        ' make Hashtable.Add throw before Excel is opened.
        Dim listaColumnas As New Hashtable
        Dim listaTextoFijo As New Hashtable
        Dim regInicio As Long
        Dim regFin As Long
        Dim regLine As Integer
        ' Holds the normalised numbers accepted so far in this run, so a repeated number later in
        ' the same sheet is rejected as a duplicate.
        Dim ListaDeImportacion As Hashtable

        ' Counts rejected rows (Fallo 2), not accepted ones; the summary subtracts it from the
        ' item count.
        Dim numCorrectos As Long
        Dim Error1 As Boolean

        'recogemos la lista de importación y los valores fijos
        For Each ctrFila As ctrImportCampo In Panel5.Controls
            If ctrFila.TipoImportacion = ctrImportCampo.ETipoImportacion.Importar Then
                listaColumnas.Add(ctrFila.NombreColumna, ctrFila)
            ElseIf ctrFila.TipoImportacion = ctrImportCampo.ETipoImportacion.TextoFijo Then
                listaTextoFijo.Add(ctrFila.NombreColumna, ctrFila)
            End If
        Next

        Dim miMovil As VMovil
        Dim mensaje As String = ""

        UsrListView1.Items.Clear()
        lblInfo.Text = ""


        '***
        '***  Cargar el libro excel
        '***
        Try
            objExcel = CreateObject("Excel.Application")
            objLibro = objExcel.Workbooks.Open(txtFile.Text)
            ' Excel collections are 1-based, so the zero-based combo index is shifted by one.
            objHoja = objLibro.Worksheets.item(cmbExcelHoja.SelectedIndex + 1)
        Catch ex As Exception
            MsgBox("Error al abrir el fichero Excel", MsgBoxStyle.Critical, ApplicationName)
            MsgBox(ex.ToString)
            If objLibro IsNot Nothing Then objLibro.Close()
            If objExcel IsNot Nothing Then objExcel.Quit()
            Exit Sub
        End Try

        Me.Cursor = Cursors.WaitCursor


        '
        'definimos los rangos de importación
        '
        ListaDeImportacion = New Hashtable
        regInicio = CType(Me.NumericUpDown1.Value, Long)
        regFin = CType(Me.NumericUpDown2.Value, Long)
        ' A negative start row becomes row 1.
        If regInicio < 0 Then regInicio = 1

        Dim lista As ListViewItem
        regLine = regInicio
        Error1 = False

        Dim car1 As String
        Dim car2 As String
        Dim miMovil2 As VMovil
        Dim numCorrectosX As Byte

        ' An end row of 0 means no upper limit: reading then stops only at an empty mobile cell or
        ' an empty name-plus-number pair.
        While (regLine <= regFin) Or (regFin = 0)

            ' An empty mobile cell ends the import even when an explicit end row has not been
            ' reached yet.
            If objHoja.cells(regLine, cmbExcelMovil.SelectedIndex + 1).value Is System.DBNull.Value Or objHoja.cells(regLine, cmbExcelMovil.SelectedIndex + 1).value Is Nothing Then Exit While


            car2 = objHoja.cells(regLine, cmbExcelMovil.SelectedIndex + 1).value

            ' When the sheet has no name column, the mobile number itself is used as the contact
            ' name.
            If cmbExcelNombre.Text.ToLower = "no tiene" Then
                car1 = car2
            Else
                car1 = objHoja.cells(regLine, cmbExcelNombre.SelectedIndex).value
            End If


            If regFin = 0 Then
                If ((car1 & car2) = "") Then Exit While
            End If


            'validando el contacto
            miMovil = validandoMovil(car2, ListaDeImportacion)

            ' Rejected rows keep the raw number and name and show the reason in the third column,
            ' with image index 1, which the selection handlers below rely on.
            If miMovil.Fallo = 2 Then
                lista = UsrListView1.Items.Add(car2, 1)
                lista.SubItems.Add(car1)
                lista.SubItems.Add("ERROR-" & miMovil.mensaje)

                lista.ForeColor = Color.DarkGray
                numCorrectos += 1
            ElseIf miMovil.Fallo = 0 Then
                lista = UsrListView1.Items.Add(miMovil.NuevoMovil, 0)
                lista.SubItems.Add("")
                lista.SubItems.Add("")


                ' validandoMovil already rejects numbers present in this table, so this Add cannot
                ' hit a duplicate key.
                ListaDeImportacion.Add(miMovil.NuevoMovil, miMovil.NuevoMovil)
            ElseIf miMovil.Fallo = 1 Then
                lista = UsrListView1.Items.Add(miMovil.NuevoMovil, 0)
                lista.SubItems.Add("")
                lista.SubItems.Add(miMovil.mensaje)
                ListaDeImportacion.Add(miMovil.NuevoMovil, miMovil.NuevoMovil)
            End If

            If miMovil.Fallo < 2 Then
                ' validandoNombre2 always returns Fallo 0, so the unique name it reserves replaces
                ' the name column on every accepted row.
                miMovil2 = validandoNombre2(car1, car1)
                numCorrectosX = miMovil2.Fallo

                Select Case numCorrectosX
                    Case 0
                        lista.SubItems(1).Text = miMovil2.NuevoMovil
                End Select
            End If

            lista.Tag = ""


            If listaColumnas.Count > 0 Then
                For Each attr As String In listaColumnas.Keys

                    Try
                        Dim c As String
                        ' The sheet column for each mapped field is the number typed in that panel
                        ' row's ComboBox2. A blank or non-numeric entry, or an empty cell (c is
                        ' Nothing), throws and is swallowed, and the field is simply left out of
                        ' the Tag.
                        c = objHoja.cells(regLine, CLng(CType(listaColumnas(attr), ctrImportCampo).ComboBox2.Text)).value

                        ' Gender values are reduced to their first letter: for example " hombre"
                        ' or "H" becomes Hombre, "m" becomes Mujer, and anything else becomes
                        ' empty.
                        If attr = "Sexo" Then
                            If c.Trim.ToLower.StartsWith("h") Then
                                c = "Hombre"
                            ElseIf c.Trim.ToLower.StartsWith("m") Then
                                c = "Mujer"
                            Else
                                c = ""
                            End If
                        End If

                        ' Values longer than the field's TamannoPermitidos are cut with Mid. For
                        ' example, with a limit of 5, "Madrid" is stored as "Madri".
                        If c.Length > (CType(listaColumnas(attr), ctrImportCampo)).TamannoPermitidos Then
                            lista.Tag = lista.Tag & attr & vbTab & Mid(c, 1, (CType(listaColumnas(attr), ctrImportCampo)).TamannoPermitidos) & vbCrLf
                        Else
                            lista.Tag = lista.Tag & attr & vbTab & c & vbCrLf
                        End If

                    Catch ex As Exception

                    End Try
                Next
            End If

            ' Fixed-text fields are appended to every row with the same truncation rule, after the
            ' sheet-mapped fields.
            If listaTextoFijo.Count > 0 Then
                For Each attr As String In listaTextoFijo.Keys
                    Try
                        Dim c As String
                        c = CType(listaTextoFijo(attr), ctrImportCampo).TextoFijo

                        If c.Length > (CType(listaTextoFijo(attr), ctrImportCampo)).TamannoPermitidos Then
                            lista.Tag = lista.Tag & attr & vbTab & Mid(c, 1, (CType(listaTextoFijo(attr), ctrImportCampo)).TamannoPermitidos) & vbCrLf
                        Else
                            lista.Tag = lista.Tag & attr & vbTab & c & vbCrLf
                        End If

                    Catch ex As Exception

                    End Try
                Next
            End If

            regLine += 1

            lista.EnsureVisible()
            ' Lets the form repaint and scroll while a long sheet is read.
            Application.DoEvents()
        End While

        If numCorrectos > 0 Then
            ' Example: 10 items with 3 rejected gives "Se importarán 7 contactos. 3 contactos no
            ' cumplen los requisitos."
            lblInfo.Text = "Se importarán " & UsrListView1.Items.Count - numCorrectos & " contactos. " & CStr(numCorrectos) & " contactos no cumplen los requisitos."
        Else
            lblInfo.Text = "Se importarán " & UsrListView1.Items.Count - numCorrectos & " contactos."
        End If

        objHoja = Nothing
        objLibro.Close()
        objLibro = Nothing

        ' Closing the workbook and quitting releases the Excel instance started by CreateObject.
        objExcel.Quit()
        objExcel = Nothing

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Normalises a number and classifies it. A leading "+" becomes "00", so "+34612345678" turns
    ''' into "0034612345678". Numbers without "00" get "00" if they start with "34", or else the
    ''' txtPrefijo text. Any result starting with "0034" must continue with 6 or 9 and be 13
    ''' characters long. Example: "612345678" with prefix "0034" gives "0034612345678" with Fallo 1.
    ''' </summary>
    Private Function validandoMovil(ByVal numero As String, ByVal listaImpotacion As Hashtable) As VMovil
        validandoMovil.Fallo = 0

        numero = numero.Replace("+", "00")
        validandoMovil.NuevoMovil = numero

        If numero = "" Then
            validandoMovil.Fallo = 2
            validandoMovil.mensaje = "No hay número de móvil"
        ElseIf Not IsNumeric(numero) Then
            validandoMovil.Fallo = 2
            validandoMovil.mensaje = "El móvil tiene un formato incorrecto"
        ElseIf numero.Length < 5 Then
            validandoMovil.Fallo = 2
            validandoMovil.mensaje = "Número de móvil incorrecto"
        ElseIf Mid(numero, 1, 2) <> "00" Then
            If Mid(numero, 1, 2) = "34" Then
                validandoMovil.NuevoMovil = "00" & numero
                validandoMovil.Fallo = 1
                validandoMovil.mensaje = "Se agrega al número el prefijo 00"
            Else
                validandoMovil.Fallo = 1
                validandoMovil.mensaje = "Se agrega al número el prefijo " & txtPrefijo.Text
                validandoMovil.NuevoMovil = txtPrefijo.Text & numero
            End If

        End If

        If Mid(validandoMovil.NuevoMovil, 1, 4) = "0034" Then
            If Not (Mid(validandoMovil.NuevoMovil, 1, 5) = "00346") And Not (Mid(validandoMovil.NuevoMovil, 1, 5) = "00349") Then
                validandoMovil.Fallo = 2
                validandoMovil.mensaje = "Número de móvil incorrecto."
            ElseIf validandoMovil.NuevoMovil.Length <> 13 Then
                validandoMovil.Fallo = 2
                validandoMovil.mensaje = "Número de móvil incorrecto."
            End If
        End If

        ' Duplicate checks run only on numbers still accepted: first against this import's table,
        ' then against the stored contacts, where a non-Nothing DR means the number exists.
        If validandoMovil.Fallo < 2 Then
            If listaImpotacion.ContainsKey(validandoMovil.NuevoMovil) Then
                validandoMovil.Fallo = 2
                validandoMovil.mensaje = "Este número de móvil ya esta incluido en su agenda"
            Else
                Dim c As New Contacto(validandoMovil.NuevoMovil, False, False, 0)
                If c.DR IsNot Nothing Then
                    validandoMovil.Fallo = 2
                    validandoMovil.mensaje = "Este número de móvil ya esta incluido en su agenda"
                ElseIf numero.Length > 15 Then
                    validandoMovil.Fallo = 2
                    validandoMovil.mensaje = "Este número de móvil tiene más caracteres de lo permitido"
                End If
                c = Nothing
            End If

        End If

        Return validandoMovil

    End Function

    ''' <summary>
    ''' Applies the same normalisation and Spanish-number rules as validandoMovil, without the
    ''' duplicate or length checks.
    ''' </summary>
    Private Function validandoMovilNEW(ByVal numero As String) As VMovil
        validandoMovilNEW.Fallo = 0

        numero = numero.Replace("+", "00")
        validandoMovilNEW.NuevoMovil = numero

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
            If Mid(numero, 1, 2) = "34" Then
                validandoMovilNEW.NuevoMovil = "00" & numero
                validandoMovilNEW.Fallo = 1
                validandoMovilNEW.mensaje = "Se agrega al número el prefijo 00"
            Else
                validandoMovilNEW.Fallo = 1
                validandoMovilNEW.mensaje = "Se agrega al número el prefijo " & txtPrefijo.Text
                validandoMovilNEW.NuevoMovil = txtPrefijo.Text & numero
            End If

        End If

        If Mid(validandoMovilNEW.NuevoMovil, 1, 4) = "0034" Then
            If Not (Mid(validandoMovilNEW.NuevoMovil, 1, 5) = "00346") And Not (Mid(validandoMovilNEW.NuevoMovil, 1, 5) = "00349") Then
                validandoMovilNEW.Fallo = 2
                validandoMovilNEW.mensaje = "Número de móvil incorrecto."
            ElseIf validandoMovilNEW.NuevoMovil.Length <> 13 Then
                validandoMovilNEW.Fallo = 2
                validandoMovilNEW.mensaje = "Número de móvil incorrecto."
            End If
        End If

        Return validandoMovilNEW

    End Function

    ''' <summary>
    ''' Builds "nombre apellido &lt;movil&gt;" (for example "Ana &lt;0034612345678&gt;" when the
    ''' surname is empty) and looks it up in TablaNombres. On a match it returns Fallo 1 with that
    ''' row's IdContacto.
    ''' </summary>
    Private Function validandoIndices(ByVal nombre As String, ByVal apellido As String, ByVal movil As String) As VMovil
        validandoIndices.Fallo = 0
        validandoIndices.NuevoMovil = nombre

        Dim nombreCompleto As String

        nombreCompleto = nombre

        If apellido <> "" Then
            nombreCompleto = nombreCompleto & " " & apellido
        End If

        nombreCompleto = nombreCompleto & " <" & movil & ">"
        validandoIndices.NuevoMovil = nombreCompleto

        ' Single quotes are doubled so the name can sit inside the DataTable.Select filter
        ' literal.
        If TablaNombres.Select("trim(nombre) ='" & Replace(nombreCompleto.Trim, "'", "''") & "'").Length > 0 Then
            validandoIndices.Fallo = 1
            validandoIndices.idContacto = TablaNombres.Select("trim(nombre) ='" & Replace(nombreCompleto.Trim, "'", "''") & "'")(0)("IdContacto")
        End If

        Return validandoIndices

    End Function

    ''' <summary>
    ''' Looks for a free name by appending a number and checking, in order, the stored contacts, the
    ''' stored lists and this import's table. It returns Fallo 1 if the name changed, and Fallo 2
    ''' after 99 unsuccessful attempts.
    ''' </summary>
    Private Function validandoNombre(ByVal nombre As String, ByVal listaImpotacion As Hashtable) As VMovil
        validandoNombre.Fallo = 0
        validandoNombre.NuevoMovil = nombre

        'validando en nombre de la agenda de contactos

        Dim ndx As Long
        Dim nombreCorrecto As Boolean = False
        ndx = 1

        'validando el nombre
        Dim vueltas As Long = 100
        While Not nombreCorrecto
            vueltas -= 1
            If vueltas < 1 Then
                validandoNombre.Fallo = 2
                validandoNombre.mensaje = "Este nombre esta asigando, es imposible asignar otro automáticamente"
                Exit Function
            End If


            If NombreEnAgendaContactos(validandoNombre.NuevoMovil) Then
                Dim ds As DataSet = Conexiones.BBDD.consulta("select * from contactos where nombre like """ & Replace(validandoNombre.NuevoMovil, """", """""") & "%""")
                If ds Is Nothing Then
                    validandoNombre.Fallo = 2
                    validandoNombre.mensaje = "Este nombre esta asigando, es imposible asignar otro automáticamente"
                    Exit Function
                End If

                ' The suffix jumps past every name sharing the prefix. For example, with "Ana" and
                ' "Ana1" stored, LIKE 'Ana%' returns 2 rows, so the next try is "Ana3" and ndx
                ' becomes 4.
                validandoNombre.NuevoMovil = nombre & CStr(ds.Tables(0).Rows.Count + ndx)
                ndx = ds.Tables(0).Rows.Count + ndx + 1

            ElseIf NombreEnAgendaListas(validandoNombre.NuevoMovil) Then
                Dim ds As DataSet = Conexiones.BBDD.consulta("select * from listaContactos where nombre like '" & Replace(validandoNombre.NuevoMovil, "'", "''") & "%'")
                If ds Is Nothing Then
                    validandoNombre.Fallo = 2
                    validandoNombre.mensaje = "Este nombre esta asigando, es imposible asignar otro automáticamente"
                    Exit Function
                End If

                validandoNombre.NuevoMovil = nombre & CStr(ds.Tables(0).Rows.Count + ndx)
                ndx = ds.Tables(0).Rows.Count + ndx + 1

            ElseIf listaImpotacion.ContainsKey(validandoNombre.NuevoMovil.ToLower) Then
                validandoNombre.NuevoMovil = nombre & CStr(ndx)
                ndx += 1

            Else
                If validandoNombre.NuevoMovil <> nombre Then
                    validandoNombre.Fallo = 1
                End If
                nombreCorrecto = True
            End If
        End While
    End Function

    ''' <summary>
    ''' Reserves a unique name in TablaNombres. If no row starts with the candidate, it is added and
    ''' returned. Otherwise the call repeats with nombrebase plus the match count. Example: with
    ''' only "Ana" present, "Ana%" matches 1, "Ana1%" matches 0, so "Ana1" is added and returned.
    ''' </summary>
    Private Function validandoNombre2(ByVal nombrebase As String, ByVal nombre As String) As VMovil
        validandoNombre2.Fallo = 0
        validandoNombre2.NuevoMovil = nombre

        'validando en nombre de la agenda de contactos

        Dim ndx As Long = TablaNombres.Select("nombre like '" & Replace(nombre, "'", "''") & "%'").Length
        If ndx = 0 Then
            TablaNombres.Rows.Add(nombre)
            Exit Function
        End If

        Return validandoNombre2(nombrebase, nombrebase & CStr(ndx))
    End Function

    ''' <summary>
    ''' A contact exists when the Contacto built from the name finds a row (DR is not Nothing).
    ''' </summary>
    Private Function NombreEnAgendaContactos(ByVal nombre As String) As Boolean
        Dim c As New Contacto(nombre, True, False, 0)
        If c.DR IsNot Nothing Then
            c = Nothing
            Return True
        End If
        c = Nothing
        Return False
    End Function

    ''' <summary>
    ''' Same existence test as above, against lists through Lista.
    ''' </summary>
    Private Function NombreEnAgendaListas(ByVal nombre As String) As Boolean
        Dim c As New Lista(nombre)
        If c.DR IsNot Nothing Then
            c = Nothing
            Return True
        End If
        c = Nothing
        Return False
    End Function

    ''' <summary>
    ''' Shows the field lines built into the item's Tag during loading.
    ''' </summary>
    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        MsgBox(lt.Tag)
    End Sub

    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        If UsrListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        ' Rejected rows (image index 1) are deselected as soon as they are selected.
        If UsrListView1.SelectedItems(0).ImageIndex = 1 Then
            UsrListView1.SelectedItems(0).Selected = False
        End If

    End Sub

    ''' <summary>
    ''' The three selection menus change check marks only on rows that were not rejected.
    ''' </summary>
    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        For Each lvi As ListViewItem In UsrListView1.Items
            If lvi.ImageIndex <> 1 Then lvi.Checked = True
        Next
    End Sub

    Private Sub MenuSelectNonoe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectNonoe.Click
        For Each lvi As ListViewItem In UsrListView1.Items
            If lvi.ImageIndex <> 1 Then lvi.Checked = False
        Next
    End Sub

    Private Sub MenuSelectInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectInvert.Click
        For Each lvi As ListViewItem In UsrListView1.Items
            If lvi.ImageIndex <> 1 Then lvi.Checked = Not (lvi.Checked)
        Next
    End Sub

    ''' <summary>
    ''' The NewLista handler is attached before the modal dialog opens, so a list created there
    ''' reaches this form. The dialog is disposed explicitly because ShowDialog does not dispose it.
    ''' </summary>
    Private Sub btnNewLista_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewLista.Click
        Dim sel As New frmLista
        AddHandler sel.NewLista, AddressOf Me.NewLista
        sel.ShowDialog()
        sel.Dispose()
    End Sub


End Class
