' Lists scheduled message tasks and lets the user add, edit or delete them through a modal
' frmTareaProgramada dialog. The list is rebuilt after each dialog closes. Each row's Tag holds
' the task's idMensajeProgramado, and every action reads it back to identify the task. When
' EnvioManual is set to True, the form also works as a picker: the selection button, or activating
' a row, raises EnvioManualMensajeProgramado with the chosen id and then closes the form. Button
' and menu enablement is recomputed from the selection count after each load and each selection
' change.
Imports System.Windows.Forms

Public Class frmMensajesProgramados

    ''' <summary>
    ''' Carries the selected row's Tag id; subscribers handle it before the form closes.
    ''' </summary>
    Public Event EnvioManualMensajeProgramado(ByVal idTarea As Long)

    Private _EnvioManual As Boolean
    ''' <summary>
    ''' Setting True shows the selection button and turns on picker behaviour in row activation;
    ''' setting False never hides the button again.
    ''' </summary>
    Public WriteOnly Property EnvioManual() As Boolean
        Set(ByVal Value As Boolean)
            _EnvioManual = Value
            If _EnvioManual Then
                btnSelection.Visible = True
            End If
        End Set
    End Property

    Private Sub frmMensajesProgramados_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = My.Resources.reloj1

        ' The add order fixes the indices assigned below: 0 cancel, 2 add, 3 remove, 5 edit, 6
        ' selection, and 4 (page_text) is the row icon used in loadTareas.
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.button_ok)
        ImageList1.Images.Add(My.Resources.edit_add)
        ImageList1.Images.Add(My.Resources.edit_remove)
        ImageList1.Images.Add(My.Resources.page_text)
        ImageList1.Images.Add(My.Resources.properties)
        ImageList1.Images.Add(My.Resources.selection)

        btnCancelar.ImageIndex = 0
        btnAdd.ImageIndex = 2
        btnRemove.ImageIndex = 3
        btnEdit.ImageIndex = 5
        btnSelection.ImageIndex = 6

        loadTareas()
    End Sub

    Private Sub loadTareas()
        Dim lst As TareaProgramada.TareasProgramadas
        Dim t As TareaProgramada.TareaProgramada
        Dim it As ListViewItem

        ' The list is cleared and fully rebuilt on every call, giving columns name, message count,
        ' next run and last run.
        lst = New TareaProgramada.TareasProgramadas
        UsrListView1.Items.Clear()
        For Each t In lst
            it = UsrListView1.Items.Add(CStr(t.DR("nombre")), 4)
            it.SubItems.Add(CStr(t.Mensajes().Count))
            it.Tag = t.DR("idMensajeProgramado")
            ' Scheduled tasks take their dates from NextTarea, showing "Finalizado" once no run
            ' remains; unscheduled tasks show "no" with a blank last run.
            If CBool(t.DR("TareaProgramada")) Then
                Dim NT As New TareaProgramada.NextTarea
                NT.codigo = CLng(t.DR("idMensajeProgramado"))
                NT.CalcularProximaTarea()
                If NT.HayTarea Then
                    it.SubItems.Add(CStr(NT.FechaProximaTarea))
                    ' A last run not after 1 January 1900 is shown as "nunca", so that date acts
                    ' as the never-run marker.
                    If NT.UltimaTarea > CDate("01/01/1900") Then
                        it.SubItems.Add(CStr(NT.UltimaTarea))
                    Else
                        it.SubItems.Add("nunca")
                    End If
                Else
                    it.SubItems.Add("Finalizado")
                    it.SubItems.Add("")
                End If
            Else
                it.SubItems.Add("no")
                it.SubItems.Add("")
            End If
        Next
        ' Called directly so the buttons match the selection, which is empty after the rebuild.
        UsrListView1_SelectedIndexChanged(Nothing, Nothing)

        UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        ' Edit and select need exactly one row, while remove accepts one or more.
        btnEdit.Enabled = UsrListView1.SelectedItems.Count = 1
        btnSelection.Enabled = btnEdit.Enabled
        MenuEdit.Enabled = btnEdit.Enabled
        btnRemove.Enabled = UsrListView1.SelectedItems.Count > 0
        MenuRemove.Enabled = btnRemove.Enabled
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Close()
    End Sub

    Private Sub ADD()
        Dim frm As New frmTareaProgramada
        frm.ShowDialog()
        frm.Dispose()
        loadTareas()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ADD()
    End Sub

    Private Sub MenuAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAdd.Click
        ADD()
    End Sub

    Private Sub Delete()
        Dim T As TareaProgramada.TareaProgramada
        Dim it As ListViewItem

        If MsgBox("¿Está seguro que desea eliminar las tareas seleccionadas?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, ApplicationName()) = MsgBoxResult.Yes Then
            For Each it In UsrListView1.SelectedItems
                ' Each selected task is deleted by its Tag id before its row is removed from the
                ' list.
                T = New TareaProgramada.TareaProgramada(CLng(it.Tag))
                T.delete()
                it.Remove()
            Next
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Delete()
    End Sub

    Private Sub MenuRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuRemove.Click
        Delete()
    End Sub

    Private Sub Edit()
        Dim frm As New frmTareaProgramada
        ' The buttons and menu that call this are enabled only when exactly one row is selected.
        frm.idTarea = CLng(UsrListView1.SelectedItems(0).Tag)
        frm.ShowDialog()
        frm.Dispose()
        loadTareas()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Edit()
    End Sub

    Private Sub MenuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEdit.Click
        Edit()
    End Sub

    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        ' In picker mode, activating a single selected row returns its id; otherwise activation
        ' opens the editor.
        If _EnvioManual Then
            If UsrListView1.SelectedItems.Count = 1 Then
                RaiseEvent EnvioManualMensajeProgramado(CLng(UsrListView1.SelectedItems(0).Tag))
                Close()
            End If
        Else
            Edit()
        End If
    End Sub

    Private Sub btnSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelection.Click
        ' If several rows are selected, only the first is returned.
        If UsrListView1.SelectedItems.Count > 0 Then
            RaiseEvent EnvioManualMensajeProgramado(CLng(UsrListView1.SelectedItems(0).Tag))
            Close()
        End If
    End Sub

End Class
