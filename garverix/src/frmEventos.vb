' Lists the scheduled event messages, one row per event showing its name and message count, with
' the event's id kept in the row. Adding and editing both open frmTareaProgramada as a modal
' dialog in event mode and then rebuild the whole list. Deleting asks for confirmation, then
' deletes each selected task and removes its row. Buttons and menu items share the same routines,
' and their enabled state follows the current selection.
Imports System.Windows.Forms
Public Class frmEventos


    Private Sub frmEventos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order of these images sets their indices: the buttons below use 0, 2, 3 and 5, and
        ' list rows use 4.
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.button_ok)
        ImageList1.Images.Add(My.Resources.edit_add)
        ImageList1.Images.Add(My.Resources.edit_remove)
        ImageList1.Images.Add(My.Resources.eventos_icon)
        ImageList1.Images.Add(My.Resources.properties)
        ImageList1.Images.Add(My.Resources.selection)


        btnCancelar.ImageIndex = 0
        btnAdd.ImageIndex = 2
        btnRemove.ImageIndex = 3
        btnEdit.ImageIndex = 5

        loadEventos()

    End Sub
    Private Sub loadEventos()
        Dim lt As ListViewItem
        Dim ev As New garverix.TareaProgramada.MensajesEventos
        UsrListView1.Items.Clear()
        For Each obj As garverix.TareaProgramada.MensajeEvento In ev
            ' Row text comes from the event's "nombre" field, with image index 4.
            lt = UsrListView1.Items.Add(obj.DR.Item("nombre"), 4)
            lt.SubItems.Add(obj.Mensajes.Count)
            ' Delete and Edit later read the event id back from Tag.
            lt.Tag = obj.DR.Item("idMensajeProgramado")
        Next

        ' After Clear nothing is selected, so calling the handler here disables edit and remove.
        UsrListView1_SelectedIndexChanged(Nothing, Nothing)
        UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

    End Sub

    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        ' Edit reads only SelectedItems(0), so it needs exactly one selected row, while remove
        ' accepts one or more.
        btnEdit.Enabled = UsrListView1.SelectedItems.Count = 1
        MenuEdit.Enabled = btnEdit.Enabled
        btnRemove.Enabled = UsrListView1.SelectedItems.Count > 0
        MenuRemove.Enabled = btnRemove.Enabled
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub
    Private Sub ADD()
        Dim frm As New frmTareaProgramada
        frm.EsEvento = True
        frm.ShowDialog()
        frm.Dispose()
        ' The list is rebuilt whatever the dialog's outcome.
        loadEventos()
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ADD()
    End Sub

    Private Sub MenuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAdd.Click
        ADD()
    End Sub

    Private Sub Delete()
        If MsgBox("¿Está seguro que desea eliminar las tareas seleccionadas?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, ApplicationName) = MsgBoxResult.Yes Then
            Dim tarea As garverix.TareaProgramada.TareaProgramada
            For Each lt As ListViewItem In UsrListView1.SelectedItems
                ' The task is rebuilt from the row's stored id and deleted, then only its row is
                ' removed, without reloading the list.
                tarea = New garverix.TareaProgramada.TareaProgramada(CLng(lt.Tag))
                tarea.delete()
                lt.Remove()
            Next
        End If

    End Sub
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Delete()
    End Sub

    Private Sub MenuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRemove.Click
        Delete()
    End Sub
    Private Sub Edit()
        Dim frm As New frmTareaProgramada
        frm.EsEvento = True
        frm.idTarea = UsrListView1.SelectedItems(0).Tag
        frm.ShowDialog()
        frm.Dispose()
        loadEventos()
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Edit()
    End Sub


    Private Sub MenuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEdit.Click
        Edit()
    End Sub

    ''' <summary>
    ''' Activating a row in the list view also opens the editor.
    ''' </summary>
    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        Edit()
    End Sub
End Class
