' Writes the reviewed preview rows of UsrListView1 into the contacts table and can link them to
' the groups checked in UsrListView2, finishing the import wizard. Each row's ImageIndex gives its
' status: 0 is a new contact, 6 an existing one to update and 1 a discarded row. Its Tag holds
' lines of "column TAB value", and for updates the first of these lines carries the contact id.
' Contacts are saved before the group relations, because the ids of new contacts are worked out
' from LastInsertId after that save. The other handlers fill the field combos from a source table,
' show help tooltips and fold or unfold a panel.
Imports garverix.Conexiones
Imports garverix.Eventos

Partial Public Class frmImportContact
    Inherits System.Windows.Forms.Form

    Public Structure VMovil
        Dim Fallo As Byte
        Dim NuevoMovil As String
        Dim mensaje As String
        Dim idContacto As Long
    End Structure

    ''' <summary>
    ''' Handler signatures without arguments, so listeners learn only that contacts or lists changed
    ''' and must reload on their own.
    ''' </summary>
    Public Delegate Sub changeContactosEventHandler()
    Public Delegate Sub changeListasEventHandler()

    ''' <summary>
    ''' Runs the import with the form disabled and a wait cursor. Application.DoEvents after each
    ''' row keeps the window painting, and the disabled form blocks input in the meantime. Both
    ''' exits leave _Paso at 10, and Cerrar is the only step left.
    ''' </summary>
    Private Sub ImportandoContactos()
        Dim dst As dataset2
        Dim nFallos As Long
        Me.Enabled = False

        Me.Cursor = Cursors.WaitCursor
        'eliminar los que no nos sirven
        For Each li As ListViewItem In New ArrayList(UsrListView1.Items)
            If li.ImageIndex = 1 Then
                li.Remove()
            ElseIf li.ImageIndex = 6 Then
                ' cmbUpdate index 0 means existing contacts stay untouched, so their rows are
                ' dropped here; index 1 fills only non-empty fields and index 2 overwrites all of
                ' them.
                If cmbUpdate.SelectedIndex = 0 Then
                    li.Remove()
                End If
            End If
        Next

        lblInfo.Text = "Importando " & UsrListView1.Items.Count & " contactos."
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = UsrListView1.Items.Count
        ProgressBar1.Visible = True
        ' The whole contacts table is loaded so new rows can be added and existing ones edited in
        ' memory, then saved together by the single Actualizar call after the loop.
        dst = BBDD.consulta("select * from contactos")
        If dst Is Nothing Then
            MsgBox("Error al conectar con la Base de Datos", , ApplicationName)
            Me.Close()
            Exit Sub
        End If

        Dim dtr As DataRow
        Dim vcampos() As String
        Dim campo() As String

        For Each li As ListViewItem In UsrListView1.Items
            li.SubItems(2).Text = ""
            If li.ImageIndex = 0 Then
                dtr = dst.Tables(0).NewRow
            ElseIf li.ImageIndex = 6 Then
                vcampos = Split(CStr(li.Tag), vbNewLine)
                ' For a Tag whose first line is "idcontacto TAB 42" this selects the row with
                ' idcontacto=42; that id must still be in the table, or indexing the empty result
                ' throws.
                dtr = dst.Tables(0).Select("idcontacto=" & Split(vcampos(0), vbTab)(1))(0)
            End If

            ' Mobile and name are cut to their first 50 characters, so a 60-character name keeps
            ' characters 1 to 50. They are always written, even on updates.
            If li.Text.Length > 50 Then
                dtr("movil") = Mid(li.Text, 1, 50)
            Else
                dtr("movil") = li.Text
            End If
            If li.SubItems(1).Text.Length > 50 Then
                dtr("nombre") = Mid(li.SubItems(1).Text, 1, 50)
            Else
                dtr("nombre") = li.SubItems(1).Text
            End If
            ' Blank lines and lines without a tab are skipped, and every column named in a line
            ' must exist in the contacts table.
            If li.Tag <> "" Then
                vcampos = Split(CStr(li.Tag), vbNewLine)
                For Each s As String In vcampos
                    If s.Trim = "" Then
                        Continue For
                    End If
                    campo = Split(s, vbTab)
                    If campo.Length > 1 Then
                        If li.ImageIndex = 6 Then
                            ' If the stored email is "a@b" and the Tag line is "email TAB" with an
                            ' empty value, mode 1 keeps "a@b" and mode 2 writes an empty string.
                            Select Case cmbUpdate.SelectedIndex
                                Case 1
                                    If campo(1) = "" Then Continue For
                                    dtr(campo(0)) = campo(1)
                                Case 2
                                    dtr(campo(0)) = campo(1)
                                Case Else
                                    Continue For
                            End Select
                        Else
                            dtr(campo(0)) = campo(1)
                        End If
                    End If
                Next
            End If
            If li.ImageIndex = 0 Then
                dst.Tables(0).Rows.Add(dtr)
                li.SubItems(2).Text = "Contacto agregado a la agenda."
            ElseIf li.ImageIndex = 6 Then
                li.SubItems(2).Text = "Contacto actualizado en la agenda."
            End If
            ' The guard stops Value from going past Maximum, which the ProgressBar rejects.
            If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value += 1
            Application.DoEvents()
        Next

        ' If the save fails, the form stops here with only Cerrar shown, and no group relations
        ' are written.
        dst.DB.Actualizar(dst)
        With dst.DB
            If .ErrorMensajes.HayError Then
                MsgBox("Error al realizar importación. " & vbNewLine & .ErrorMensajes.mensaje, , ApplicationName)
                btnSiguiente.Visible = True
                btnSiguiente.Text = "Cerrar"
                _Paso = 10
                Me.Cursor = Cursors.Default
                Me.Enabled = True
                Exit Sub
            End If
        End With

        'si importamos a grupos tienen que estar todos importados
        If UsrListView2.CheckedItems.Count > 0 Then
            ' Loads the relation table between contact lists and contacts so new links can be
            ' added in memory and saved at once.
            Dim dstrel As dataset2
            With BBDD
                dstrel = .consulta("select * from Rel_ListaContactos_Contactos")
                If dstrel Is Nothing = False Then
                    Dim reldtr As DataRow
                    ' Assumes the inserted contacts got consecutive ids ending at LastInsertId.
                    ' With 5 new items and LastInsertId 120, the new ids are 116 to 120. Updated
                    ' items keep the id held in their Tag.
                    Dim nNuevos As Long = 0
                    For Each c As ListViewItem In UsrListView1.Items
                        If c.ImageIndex = 0 Then nNuevos += 1
                    Next
                    Dim PrimerID As Long = dst.DB.LastInsertId - nNuevos + 1
                    lblInfo.Text &= vbNewLine & "Importando contactos a grupos"
                    For Each l As ListViewItem In UsrListView2.CheckedItems
                        ' Every checked group gets one relation row per contact in the list that it
                        ' does not hold yet, so 3 groups and 5 new contacts add 15 rows, saved in
                        ' one Actualizar call.
                        Dim index2 As Long = 0
                        For Each c As ListViewItem In UsrListView1.Items
                            reldtr = dstrel.Tables(0).NewRow
                            If c.ImageIndex = 6 Then
                                ' Takes the id from the Tag's first line, as the update loop does.
                                ' Only updated contacts can already belong to a group, so only
                                ' they are checked for an existing relation.
                                reldtr("idContacto") = CLng(Split(Split(CStr(c.Tag), vbNewLine)(0), vbTab)(1))
                                If dstrel.Tables(0).Select("IdListaContactos=" & l.Tag & " AND idContacto=" & reldtr("idContacto")).Length > 0 Then Continue For
                            Else
                                ' index2 starts again at 0 for each group, so each group gets the
                                ' same PrimerID-based ids for the new contacts.
                                reldtr("idContacto") = index2 + PrimerID
                                index2 += 1
                            End If
                            reldtr("IdListaContactos") = l.Tag
                            dstrel.Tables(0).Rows.Add(reldtr)
                            Application.DoEvents()
                        Next
                    Next
                    ' A failure here is only reported, and the import still finishes as successful
                    ' below.
                    dstrel.DB.Actualizar(dstrel)
                    If dstrel.DB.ErrorMensajes.HayError Then
                        MsgBox("Error al importar contactos a grupos. " & vbNewLine & dstrel.DB.ErrorMensajes.mensaje, , ApplicationName)
                    End If
                End If
            End With
        End If
        ' nFallos stays 0 in this method, so the count is every row left after the first
        ' filtering, new and updated alike.
        lblInfoNumImportar.Text = "Importación finalizada. Se han importado " & (UsrListView1.Items.Count - nFallos) & " contactos."
        lblInfo.Text = ""
        ProgressBar1.Visible = False

        btnAtras.Visible = False
        btnSiguiente.Visible = True
        btnSiguiente.Text = "Cerrar"
        btnSiguiente.ImageIndex = 0
        _Paso = 10
        ' changeContactos is raised after every completed contact save, and changeListas only when
        ' groups were checked.
        RaiseEvent changeContactos()
        evento.newLog(clsEvent.eModoEvent.CambioContactos, "")
        If UsrListView2.CheckedItems.Count > 0 Then
            BBDD.Cerrar()
            RaiseEvent changeListas()
        End If
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the name and mobile combos from the columns of the table chosen in the source file
    ''' named in txtFile, and passes the same names to asignarCamposExtras.
    ''' </summary>
    Private Sub cmbTabla_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTabla.SelectedIndexChanged
        Dim cn As DataTable
        Dim dtr As DataRow
        cmbCampoNom.Items.Clear()
        cmbCampoMov.Items.Clear()
        ' Only the name combo gets the "no tiene" entry, so a name column can be left out while
        ' the mobile must be a real column.
        cmbCampoNom.Items.Add("no tiene")
        Dim bdOrigen As New clsBBDD
        cn = bdOrigen.GetTableColumns(txtFile.Text, cmbTabla.Text)
        Application.DoEvents()
        Dim index As Int32
        ' The array has one slot per column, so a table with no columns gives an empty array.
        Dim campos(cn.Rows.Count - 1) As String
        For Each dtr In cn.Rows
            cmbCampoNom.Items.Add(dtr("COLUMN_NAME"))
            cmbCampoMov.Items.Add(dtr("COLUMN_NAME"))
            campos(index) = dtr("COLUMN_NAME")
            index += 1
        Next
        asignarCamposExtras(campos)
        bdOrigen.Cerrar()
        cmbCampoNom.Enabled = True
        cmbCampoMov.Enabled = True
    End Sub

    Private Sub btnHelpText1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpText1.MouseEnter
        Dim str As String
        str = "Seleccionar el delimitador de campos" & vbNewLine & "en el fichero que desea importar."
        ToolTip1.ShowAlways = True
        ' The offset places the tooltip above and to the right of the button; help texts on two
        ' lines use -80 and one-line texts use -60.
        ToolTip1.Show(str, sender, 5, -80)
    End Sub

    Private Sub btnHelpText2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpText2.MouseEnter
        Dim str As String
        str = "Número de columna que contiene el" & vbNewLine & "campo de número de móvil."
        ToolTip1.ShowAlways = True
        ToolTip1.Show(str, sender, 5, -80)
    End Sub

    Private Sub btnHelpText3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpText3.MouseEnter
        Dim str As String
        str = "Número de columna que contiene el" & vbNewLine & "campo del nombre del contacto."
        ToolTip1.ShowAlways = True
        ToolTip1.Show(str, sender, 5, -80)
    End Sub

    Private Sub btnHelpPrefix_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpPrefix.MouseEnter
        Dim str As String
        str = "Se aplicará a todos los números de la agenda" & vbNewLine & "que no tengan prefijo internacional."
        ToolTip1.ShowAlways = True
        ToolTip1.Show(str, sender, 5, -80)
    End Sub

    Private Sub btnHelpExcel1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpExcel1.MouseEnter
        Dim str As String
        str = "Nombre de la hoja Excel."
        ToolTip1.ShowAlways = True
        ToolTip1.Show(str, sender, 5, -60)
    End Sub

    Private Sub btnHelpExcel2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpExcel2.MouseEnter
        Dim str As String
        str = "Número de columna con el campo nombre."
        ToolTip1.ShowAlways = True
        ToolTip1.Show(str, sender, 5, -60)
    End Sub

    Private Sub btnHelpExcel3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpExcel3.MouseEnter
        Dim str As String
        str = "Número de columna con el campo móvil."
        ToolTip1.ShowAlways = True
        ToolTip1.Show(str, sender, 5, -60)
    End Sub

    Private Sub btnHelpAccess1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpAccess1.MouseEnter
        Dim str As String
        str = "Nombre de la tabla de la base de datos."
        ToolTip1.ShowAlways = True
        ToolTip1.Show(str, sender, 5, -60)
    End Sub

    Private Sub btnHelpAccess2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpAccess2.MouseEnter
        Dim str As String
        str = "Nombre del campo que contiene el móvil."
        ToolTip1.ShowAlways = True
        ToolTip1.Show(str, sender, 5, -60)
    End Sub

    Private Sub btnHelpAccess3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpAccess3.MouseEnter
        Dim str As String
        str = "Nombre del campo que contiene el nombre del contacto."
        ToolTip1.ShowAlways = True
        ToolTip1.Show(str, sender, 5, -60)
    End Sub

    ''' <summary>
    ''' Shared by every help button, it hides whichever tooltip is showing once the pointer leaves.
    ''' </summary>
    Private Sub btnHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpPrefix.MouseLeave, btnHelpText3.MouseLeave, btnHelpText2.MouseLeave, btnHelpText1.MouseLeave, btnHelpExcel3.MouseLeave, btnHelpExcel2.MouseLeave, btnHelpExcel1.MouseLeave, btnHelpAccess2.MouseLeave, btnHelpAccess1.MouseLeave, btnHelpAccess3.MouseLeave
        ToolTip1.ShowAlways = False
        ToolTip1.RemoveAll()
    End Sub

    ''' <summary>
    ''' Button1.ImageIndex is the fold state: 0 means folded and the click unfolds, 1 means unfolded
    ''' and the click folds.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Select Case Button1.ImageIndex
            Case 0 'extender
                ' The box grows down to 10 pixels above txtPrefijo, so with txtPrefijo.Top 300 and
                ' GroupBox1.Top 100 the height is 190. The bottom anchor then lets it grow with
                ' the form.
                GroupBox1.Height = txtPrefijo.Top - GroupBox1.Top - 10
                GroupBox1.Anchor = GroupBox1.Anchor Or AnchorStyles.Bottom
                ToolTip1.SetToolTip(GroupBox1, "")
                Panel5.Visible = True
                Button1.ImageIndex = 1
            Case 1 'contraer
                ' Folding drops the bottom anchor and sets a 22-pixel height, leaving only the
                ' header visible.
                GroupBox1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                ToolTip1.SetToolTip(GroupBox1, "Extender")
                GroupBox1.Height = 22
                Panel5.Visible = False
                Button1.ImageIndex = 0
        End Select
    End Sub

    Private Sub btnHelpText1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpText1.Click

    End Sub

    Private Sub btnHelpPrefix_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpPrefix.Click

    End Sub

    Private Sub btnHelpAccess1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpAccess1.Click

    End Sub

    Private Sub btnHelpExcel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpExcel1.Click

    End Sub
End Class
