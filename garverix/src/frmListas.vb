' Shows every contact list in a list view and lets the user add, edit, delete, publish, export or
' send a list to a phone. loadListas rebuilds the view from the Listas collection. Each item's Tag
' holds the list's idlistacontactos value, and later actions turn it into a Long to open a Lista
' or a child form. The selection handler decides which buttons and menu entries are active. Child
' edit forms raise ChangeLista, which reloads the view and re-raises changeListas for whoever owns
' this form.
Imports Microsoft.Win32
Imports System.Data.OleDb

Partial Public Class frmListas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller sets this account id, and PublicarLista passes it to the publish form together
    ''' with the selected list's id.
    ''' </summary>
    Public IdCuentaUsada As Long

    ''' <summary>
    ''' Raised after lists are deleted or a child form reports a change, so the owner can refresh
    ''' its own data.
    ''' </summary>
    Public Event changeListas()

    Private Sub frmListas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = My.Resources.listas2
        ' Indices follow the order of these Add calls: 0 cancel, 2 add, 3 remove, 4 the list-item
        ' icon, 5 edit, 7 publish; reordering them changes every button's image.
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.button_ok)
        ImageList1.Images.Add(My.Resources.edit_add)
        ImageList1.Images.Add(My.Resources.edit_remove)
        ImageList1.Images.Add(My.Resources.card_users)
        ImageList1.Images.Add(My.Resources.properties)
        ImageList1.Images.Add(My.Resources.recarga1)
        ImageList1.Images.Add(My.Resources.actualizar1)

        btnCancelar.ImageIndex = 0
        btnAdd.ImageIndex = 2
        btnRemove.ImageIndex = 3
        btnEdit.ImageIndex = 5
        btnPublicarLista.ImageIndex = 7
        loadListas()

    End Sub
    ''' <summary>
    ''' Clears and refills the whole view, showing name, description and contact count per list, so
    ''' every caller can just call it after any change.
    ''' </summary>
    Private Sub loadListas()
        Cursor = Cursors.WaitCursor
        UsrListView1.Items.Clear()
        For Each lista As Lista In New Listas
            Dim LT As ListViewItem = UsrListView1.Items.Add(CStr(lista.DR("Nombre")), 4)
            ' The list id kept here is what every other action reads back through CLng(Tag).
            LT.Tag = lista.DR("idlistacontactos")
            LT.SubItems.Add(lista.DR("Descripcion"))
            LT.SubItems.Add(CStr(lista.Contactos.Count))
            LT = Nothing
        Next
        ' The two fixed columns take 194 pixels, and the first column gets the rest. For example,
        ' a width of 500 gives the first column 302. At 198 or less, the columns size to their
        ' headers.
        If UsrListView1.Width > 198 Then
            UsrListView1.Columns(0).Width = UsrListView1.Width - 198
            UsrListView1.Columns(1).Width = 120
            UsrListView1.Columns(2).Width = 74
        Else
            UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub btnNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim FRM As New frmLista
        FRM.ShowDialog()
        loadListas()
    End Sub

    ''' <summary>
    ''' Edit needs exactly one selected item and remove needs at least one. Publish, export and the
    ''' menu entries also need that single list to have at least one contact, so a Lista is loaded
    ''' from the Tag to count its contacts.
    ''' </summary>
    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        btnEdit.Enabled = UsrListView1.SelectedItems.Count = 1
        btnRemove.Enabled = UsrListView1.SelectedItems.Count > 0
        MenuDeleteLista.Enabled = btnRemove.Enabled
        MenuEditarContact.Enabled = btnEdit.Enabled
        MenuPiblicarLista.Enabled = btnEdit.Enabled
        MenuExportarContactos.Enabled = btnEdit.Enabled
        btnPublicarLista.Enabled = btnEdit.Enabled

        If btnPublicarLista.Enabled Then
            Dim lis As New Lista(CLng(UsrListView1.SelectedItems(0).Tag))
            btnPublicarLista.Enabled = lis.Contactos.Count > 0
            MenuExportarContactos.Enabled = btnPublicarLista.Enabled

            MenuPiblicarLista.Enabled = btnPublicarLista.Enabled
            lis = Nothing
        End If
    End Sub


    Private Sub btnEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        editarLista()
    End Sub

    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        editarLista()
    End Sub

    Private Sub editarLista()
        ' Does nothing unless exactly one item is selected, so double-click and the button share
        ' the same guard.
        If UsrListView1.SelectedItems.Count <> 1 Then Exit Sub
        Dim frm As New frmLista()
        ' Both handlers are attached, so a change in the child form reloads this view and also
        ' raises changeListas.
        AddHandler frm.ChangeLista, AddressOf loadListas
        AddHandler frm.ChangeLista, AddressOf Change_lista
        frm.IdLista = CLng(UsrListView1.SelectedItems(0).Tag)
        frm.ShowDialog(Me)

    End Sub

    Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MsgBox("¿Está seguro de que desea eliminar los grupos seleccionados?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, ApplicationName) = MsgBoxResult.Yes Then
            Cursor = Cursors.WaitCursor
            For Each lt As ListViewItem In UsrListView1.SelectedItems
                Dim lista As New Lista(CLng(lt.Tag))
                lista.delete()
            Next
            loadListas()
            btnRemove.Enabled = False
        End If
    End Sub

    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        For Each lt As ListViewItem In UsrListView1.Items
            lt.Selected = True
        Next
    End Sub

    Private Sub MenuSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectNone.Click
        For Each lt As ListViewItem In UsrListView1.Items
            lt.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Each selected id is deleted and updated inside the loop. The event and the reload come only
    ''' after the loop, because loadListas clears the items that SelectedItems is enumerating.
    ''' </summary>
    Private Sub DeleteListas()
        If MsgBox("¿Está seguro que desea eliminar los grupos seleccionados?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, ApplicationName) = MsgBoxResult.Yes Then
            For Each lt As ListViewItem In UsrListView1.SelectedItems
                Dim lista As New Lista(CLng(lt.Tag))
                lista.delete()
                lista.update()
            Next
            RaiseEvent changeListas()
            loadListas()
        End If
    End Sub
    Private Sub Change_lista()
        RaiseEvent changeListas()
        loadListas()
    End Sub
    Private Sub AddLista()
        ' No IdLista is set, so the child form opens for a new list.
        Dim FrmLi As New frmLista()
        AddHandler FrmLi.ChangeLista, AddressOf Change_lista
        FrmLi.ShowDialog(Me)
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click, MenuNewLista.Click
        AddLista()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        DeleteListas()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, MenuEditarContact.Click
        editarLista()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads SelectedItems(0) without checking it. It is reached only through controls that the
    ''' selection handler enables for exactly one selected item.
    ''' </summary>
    Private Sub PublicarLista()
        Dim frm As New frmPublicarListaWeb()
        frm.cargar(CLng(UsrListView1.SelectedItems(0).Tag), IdCuentaUsada)
        frm.ShowDialog(Me)

    End Sub
    Private Sub btnPublicarLista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPublicarLista.Click
        PublicarLista()
    End Sub

    Private Sub MenuPiblicarLista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPiblicarLista.Click
        PublicarLista()
    End Sub

    Private Sub MenuExportarContactos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExportarContactos.Click
        Try
            Dim frm As New frmExportarContactos()
            ' Exports the contacts of the first selected list, which the selection handler ensures
            ' is the only one.
            frm.cargarContactos(CLng(UsrListView1.SelectedItems(0).Tag))
            frm.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuDeleteLista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDeleteLista.Click
        DeleteListas()
    End Sub

    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
        ' This is checked each time the menu opens, so it reflects the current phone connection
        ' and selection.
        MenuSendToMovil.Enabled = RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.IsConnectToMovil And UsrListView1.SelectedItems.Count = 1
    End Sub

    Private Sub MenuSendToMovil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSendToMovil.Click
        If UsrListView1.SelectedItems.Count = 1 Then
            Dim lista As New Lista(CLng(UsrListView1.SelectedItems(0).Tag))
            ' Writes each contact's Nombre and movil fields to the phone's address book, one
            ' command per contact, in collection order.
            For Each con As Contacto In lista.Contactos
                RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.ComandoAgendaEscribir(CStr(con.DR.Item("Nombre")), CStr(con.DR.Item("movil")))
            Next
        End If
    End Sub
End Class
