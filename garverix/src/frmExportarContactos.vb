Option Explicit On
Imports System.Drawing
Imports System.IO
Public Class frmExportarContactos
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the list-selection submenu; it stays Nothing when there are no lists, so no submenu is
    ''' added.
    ''' </summary>
    Private mm As MenuItem

    Private Sub frmExportarContactos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.contacto2
        Me.ImageList1.Images.Add(My.Resources.icon_user)
        Me.ImageList1.Images.Add(My.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.button_ok)
        ' The images are appended in this order, so if ImageList1 starts empty they take indexes
        ' 0, 1 and 2 (user, cancel, ok); contact rows use index 0.
        btnCancelar.ImageIndex = 1
        btnAceptar.ImageIndex = 2
        ''
        ''Las listas----------------------------------------------
        ''
        Dim L As Lista
        Dim Ls As New Listas
        Dim nContactos As Long
        If Ls.Count > 0 Then
            mm = ContextMenu1.MenuItems.Add("Seleccionar contactos de una Lista")
            Dim mi As MenuItem
            ' Every entry's text starts with "id - ", which menuSelectLista parses back; id 0
            ' means all contacts.
            mi = mm.MenuItems.Add("0 - Todos", AddressOf menuSelectLista)
            mi = Nothing

            mm.Enabled = (mm.MenuItems.Count > 0)
            For Each L In Ls
                nContactos = L.Contactos.Count
                ' Lists without contacts get no entry; a list with id 3, named "Clientes" and
                ' holding 5 contacts, appears as "3 - Clientes (5 contactos)".
                If nContactos > 0 Then
                    mi = mm.MenuItems.Add(L.DR("idListaContactos") & " - " & L.DR("nombre") & " (" & nContactos & " contactos)", AddressOf menuSelectLista)
                    mi = Nothing
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' An id of 0 loads every contact; any other id loads that list's contacts. Each row shows
    ''' nombre and movil, starts checked and carries its Contacto in Tag, which exportar and the web
    ''' publishing path read back.
    ''' </summary>
    Public Sub cargarContactos(Optional ByVal idLista As Long = 0)

        ' Any exception is swallowed, so the view may be left partly filled, and the columns are
        ' still resized afterwards.
        Try
            If idLista = 0 Then ' Todos los contactos
                UsrListView1.Items.Clear()
                Dim Cs As New Contactos
                Dim C As Contacto
                Dim LVI As ListViewItem
                For Each C In Cs
                    LVI = UsrListView1.Items.Add(CStr(C.DR("nombre")), 0)
                    LVI.SubItems.Add(C.DR("movil"))
                    LVI.Checked = True
                    LVI.Tag = C
                Next
            Else
                Dim Lista As New Lista(idLista)
                Dim C As Contacto
                Dim LVI As ListViewItem
                If Not Lista Is Nothing Then
                    UsrListView1.Items.Clear()
                    For Each C In Lista.Contactos
                        LVI = UsrListView1.Items.Add(CStr(C.DR("nombre")), 0)
                        LVI.SubItems.Add(C.DR("movil"))
                        LVI.Checked = True
                        LVI.Tag = C
                    Next
                End If
            End If
        Catch ex As Exception
        End Try

        UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Private Sub menuSelectLista(ByVal sender As Object, ByVal e As EventArgs)

        cargarContactos(CLng(sender.text.split(" - ")(0)))

    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Tag "a" is only set after a successful export, turning this button into a close button.
        If btnAceptar.Tag = "a" Then
            Me.Close()
            Exit Sub
        End If

        Dim FE As New frmExportQuestion
        ' The third option is hidden, so only file export and web publishing can be chosen here.
        FE.RadioButton3.Visible = False
        If FE.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If FE.RadioButton1.Checked Then
                FE.Dispose()
                ' Cancelling the save dialog leaves the form unchanged, so the user can try again.
                If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                    Me.Cursor = Cursors.WaitCursor
                    btnAceptar.Enabled = False
                    ' Runs on the UI thread; the wait cursor and the disabled button cover its
                    ' duration.
                    Call exportar()
                    Label1.Text = "Exportación Finalizada."
                    btnAceptar.Text = "Cerrar"
                    btnAceptar.Tag = "a"
                    btnAceptar.Enabled = True
                    Me.Cursor = Cursors.Default
                End If
            ElseIf FE.RadioButton2.Checked Then
                Me.Cursor = Cursors.WaitCursor
                btnAceptar.Enabled = False
                btnCancelar.Enabled = False

                Dim Cuenta As Cuenta = CType(FE.cmbCuenta.SelectedItem, Cuenta)
                Dim s As New clsSendSMS(Cuenta, False, "")
                Dim Contactos As New Contactos
                ' Emptied so that only the contacts checked in the view are sent.
                Contactos.Clear()
                Dim LVI As ListViewItem
                For Each LVI In UsrListView1.CheckedItems
                    Contactos.Add(CType(LVI.Tag, Contacto))
                Next
                Label1.Text = "Realizando Exportación Melbeto SMS Web"
                ' TextBox1's trimmed text is passed only when RadioButton5 is checked, and
                ' ComboBox1's text only when RadioButton6 is; otherwise each is an empty string.
                If s.PublicarContactos(FE.cmbTipoExportacion.SelectedIndex, Contactos, IIf(FE.RadioButton5.Checked, FE.TextBox1.Text.Trim, ""), IIf(FE.RadioButton6.Checked, FE.ComboBox1.Text, "")) Then
                    Label1.Text = "Exportación Finalizada."
                    btnAceptar.Text = "Cerrar"
                    btnAceptar.Tag = "a"
                    btnAceptar.Enabled = True
                    Me.Cursor = Cursors.Default
                    ' An ERR of -1 is reported as a failure. Any other non-zero ERR is treated as
                    ' True and shown as an error count. In every one of these cases the form has
                    ' already switched to its close state.
                    If s.ResultadoLista.ERR = -1 Then
                        MsgBox("Fallo en la publicación de Contactos en la Web", MsgBoxStyle.Exclamation, ApplicationName)
                    ElseIf s.ResultadoLista.ERR Then
                        MsgBox("Publicación de contactos en la Web finalizada." & vbCrLf & _
                                "Se ha publicado " & s.ResultadoLista.ADD & " nuevos contactos" & _
                                IIf(s.ResultadoLista.UP > 0, " y se ha actualizado " & s.ResultadoLista.UP & " contactos", "") & _
                                "." & vbCrLf & _
                                "Se ha detectado " & s.ResultadoLista.ERR & " errores.", _
                                MsgBoxStyle.Exclamation, ApplicationName)
                    Else
                        MsgBox("Publicación de contactos en la Web finalizada." & vbCrLf & _
                                "Se ha publicado " & s.ResultadoLista.ADD & " nuevos contactos" & _
                                IIf(s.ResultadoLista.UP > 0, " y se ha actualizado " & s.ResultadoLista.UP & " contactos", "") & _
                                ".", _
                                MsgBoxStyle.Exclamation, ApplicationName)

                    End If
                Else
                    ' On failure the Tag is not set, so the accept button starts a new export next
                    ' time.
                    btnAceptar.Enabled = True
                    Me.Cursor = Cursors.Default
                    MsgBox("Fallo en la publicación de Contactos en la Web", MsgBoxStyle.Exclamation, ApplicationName)
                End If
                ' Cancel is re-enabled whatever the outcome.
                btnCancelar.Enabled = True
                FE.Dispose()
            ElseIf FE.RadioButton3.Checked Then
                FE.Dispose()
            End If
        Else
            FE.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Writes one line per checked item in the order
    ''' movil;nombre;apellidos;tratamiento;alias;sexo;localizacion;etiquetas;comentario. Items whose
    ''' DR is Nothing are skipped, but they still advance the progress bar, so it always reaches its
    ''' Maximum.
    ''' </summary>
    Private Sub exportar()
        ProgressBar1.Visible = True
        ProgressBar1.Maximum = UsrListView1.CheckedItems.Count
        ProgressBar1.Value = 0
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "-------------------------------------------------------------------", Nothing)
        ' Append is False, so an existing file is overwritten; the text uses the system default
        ' encoding.
        Dim sw As New StreamWriter(SaveFileDialog1.FileName, False, System.Text.Encoding.Default)
        Dim LVI As ListViewItem
        Dim C As Contacto
        For Each LVI In UsrListView1.CheckedItems
            C = CType(LVI.Tag, Contacto)
            If Not C.DR Is Nothing Then
                sw.WriteLine(C.DR("movil") & ";" & C.DR("nombre") & ";" & C.DR("apellidos") & ";" & C.DR("tratamiento") & ";" & C.DR("alias") & ";" & C.DR("sexo") & ";" & C.DR("localizacion") & ";" & C.DR("etiquetas") & ";" & C.DR("comentario"))
            End If
            ProgressBar1.Value += 1
        Next
        sw.Close()
        ' The logged count includes checked items skipped for having no DR.
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.sendMessageProgram, LOG.clsLogsEvent.eTipoLog._Info, CStr(UsrListView1.CheckedItems.Count) & " Contactos exportado al fichero " & SaveFileDialog1.FileName, Nothing)
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "-------------------------------------------------------------------", Nothing)
        ProgressBar1.Visible = False
    End Sub

    Private Sub MenuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        Dim LVI As ListViewItem
        For Each LVI In UsrListView1.Items
            ' Rows with image index 1 are left alone; rows from cargarContactos use index 0, so
            ' they are all checked.
            If LVI.ImageIndex <> 1 Then LVI.Checked = True
        Next
    End Sub

    Private Sub MenuSelectNonoe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSelectNonoe.Click
        Dim LVI As ListViewItem
        For Each LVI In UsrListView1.Items
            If LVI.ImageIndex <> 1 Then LVI.Checked = False
        Next
    End Sub

    Private Sub MenuSelectInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSelectInvert.Click
        Dim LVI As ListViewItem
        For Each LVI In UsrListView1.Items
            If LVI.ImageIndex <> 1 Then LVI.Checked = Not LVI.Checked
        Next
    End Sub

    Private Sub UsrListView1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.GotFocus
        ' Shown for 4000 ms every time the list gets focus.
        ToolTip1.Show("Pulse con el botón derecho sobre la lista para acceder a más funcionalidades", UsrListView1, 4000)
    End Sub

    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged

    End Sub
End Class
