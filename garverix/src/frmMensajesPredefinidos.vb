' Shows the stored predefined messages in a list and lets the user add, edit and delete them, or
' pick one to hand back to the caller. Each list item keeps the message text as its Text and the
' record id in its Tag; edit and delete read both back. Add and edit open a frmTexto dialog whose
' ChangeTexto event is wired to changeMensaje, which saves the text and reloads the list. When
' Seleccionable has been set, activating an item or pressing the selection button raises Agregar
' with the message text and closes the form.
Option Strict Off
Option Explicit On

Public Class frmMensajesPredefinidos
    Inherits System.Windows.Forms.Form

    Event Agregar(ByVal texto As String)
    ''' <summary>
    ''' Stays False unless the caller sets the write-only Seleccionable property. It decides whether
    ''' activating an item returns it or opens it for editing.
    ''' </summary>
    Private _Seleccionable As Boolean = False
    Private Sub frmMensajesPredefinidos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'cargo los iconos
        Me.Icon = My.Resources.mensajes1

        ' The order of these Add calls fixes the image indexes assigned to the buttons below, so
        ' reordering them changes every button icon.
        Me.ImageList1.Images.Add(My.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.edit_add)
        Me.ImageList1.Images.Add(My.Resources.edit_remove)
        Me.ImageList1.Images.Add(My.Resources.texto)
        Me.ImageList1.Images.Add(My.Resources.properties)
        Me.ImageList1.Images.Add(My.Resources.selection)

        Me.ImageList2.Images.Add(My.Resources.page_text)

        Me.btnCancelar.ImageIndex = 0
        Me.btnAdd.ImageIndex = 2
        Me.btnRemove.ImageIndex = 3
        Me.btnEdit.ImageIndex = 5
        Me.btnSelection.ImageIndex = 6

        Me.loadMensajes()


        ' Runs after the list is filled so the column width is computed with the items loaded.
        Me.UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

    End Sub

    Private Sub loadMensajes()

        Dim mensaje As MensajePredefinido

        Dim Mensajes As New MensajesPredefinidos

        Me.Cursor = Cursors.WaitCursor

        Me.UsrListView1.Items.Clear()

        ' The list is cleared and rebuilt from a fresh MensajesPredefinidos collection on every
        ' call, so any change made elsewhere shows up after a reload.
        For Each mensaje In Mensajes
            With Me.UsrListView1.Items.Add(mensaje.DR.Item("Mensaje"), 0)
                .Tag = mensaje.DR.Item("idMensajePredefinido")
            End With
        Next

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub addMensaje()
        Dim myForm As New frmTexto
        myForm.Requerido = True
        myForm.MaxTexto = 160
        ' Code 0 is used for a new message, where editing passes the selected item's Tag. The same
        ' changeMensaje handler therefore receives either 0 or an existing id.
        myForm.Codigo = 0
        myForm.Text = "Mensaje Predefinido"
        myForm.Etiqueta = "Inserte el texto para el nuevo mensaje"

        ' The handler is attached to this dialog instance only, and the dialog is disposed once
        ' ShowDialog returns.
        AddHandler myForm.ChangeTexto, AddressOf changeMensaje

        myForm.ShowDialog()
        myForm.Dispose()

    End Sub

    Private Sub editMensaje()

        ' Editing needs exactly one selected item, which matches the rule that enables btnEdit.
        If Me.UsrListView1.SelectedItems.Count <> 1 Then
            Exit Sub
        End If

        Dim myForm As New frmTexto
        myForm.Requerido = True
        myForm.Text = "Mensaje Predefinido"
        myForm.MaxTexto = 160
        myForm.Texto = Me.UsrListView1.SelectedItems(0).Text
        myForm.Codigo = Me.UsrListView1.SelectedItems(0).Tag
        myForm.Etiqueta = "Modifique el texto del mensaje:"

        AddHandler myForm.ChangeTexto, AddressOf changeMensaje

        myForm.ShowDialog()
        myForm.Dispose()
    End Sub

    Private Sub deleteMensaje()
        Dim lt As ListViewItem
        Dim mp As MensajePredefinido

        If MsgBox("¿Está seguro que desea eliminar los mensajes seleccionados?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, ApplicationName) = MsgBoxResult.Yes Then

            ' Each selected id is loaded, marked for deletion and saved one at a time. A failed
            ' save shows its error but the loop goes on with the remaining items, and the list is
            ' reloaded once at the end.
            For Each lt In Me.UsrListView1.SelectedItems
                mp = New MensajePredefinido(CLng(lt.Tag))
                mp.delete()


                Dim myResult As Conexiones.MessageDB = mp.update
                If myResult.HayError Then
                    MsgBox("Error: " & myResult.numError & ControlChars.NewLine & myResult.mensaje, MsgBoxStyle.Exclamation, ApplicationName())
                End If

            Next
            loadMensajes()
        End If


    End Sub

    Private Sub changeMensaje(ByVal codigo As Long, ByVal mensaje As String)

        ' For an edit the code is the item's Tag, and for a new message it is 0.
        Dim msg As New MensajePredefinido(codigo)
        msg.DR.Item("mensaje") = mensaje

        Dim myResult As Conexiones.MessageDB = msg.update

        If myResult.HayError Then
            MsgBox("Error: " & myResult.numError & ControlChars.NewLine & myResult.mensaje, MsgBoxStyle.Exclamation, ApplicationName())
        Else
            ' The list is reloaded only when the save succeeds, so after an error it still shows
            ' the old contents.
            loadMensajes()
        End If

    End Sub




#Region "Menu"
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        addMensaje()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        deleteMensaje()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        editMensaje()
    End Sub

    Private Sub MenuNewMensaje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNewMensaje.Click
        addMensaje()
    End Sub

    Private Sub MenuDeleteMensaje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDeleteMensaje.Click
        deleteMensaje()
    End Sub


    Private Sub MenuEditarMensaje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEditarMensaje.Click
        editMensaje()
    End Sub

    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        For Each myItem As ListViewItem In Me.UsrListView1.Items
            myItem.Selected = True
        Next
    End Sub

    Private Sub MenuSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectNone.Click
        For Each myItem As ListViewItem In Me.UsrListView1.Items
            myItem.Selected = False
        Next

    End Sub


#End Region

    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged

        ' For example, with two items selected, Edit and Selection are disabled while Remove stays
        ' enabled. With none selected, all three are disabled.
        Me.btnEdit.Enabled = (Me.UsrListView1.SelectedItems.Count = 1)
        Me.btnSelection.Enabled = Me.btnEdit.Enabled
        Me.btnRemove.Enabled = (Me.UsrListView1.SelectedItems.Count > 0)
        Me.MenuDeleteMensaje.Enabled = btnRemove.Enabled
        Me.MenuEditarMensaje.Enabled = btnEdit.Enabled

    End Sub

    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        If Me.UsrListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' In selection mode the first selected item's text is returned even when several are
        ' selected. Otherwise the item opens for editing, and editMensaje then does nothing unless
        ' exactly one item is selected.
        If Me._Seleccionable Then
            RaiseEvent Agregar(Me.UsrListView1.SelectedItems(0).Text)
            Me.Close()
        Else
            Me.editMensaje()
        End If

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelection.Click
        ' This guard still matters on the Click path even though the button is enabled only with
        ' one selection.
        If Me.UsrListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        RaiseEvent Agregar(Me.UsrListView1.SelectedItems(0).Text)
        Me.Close()
    End Sub

    Public WriteOnly Property Seleccionable() As Boolean
        Set(ByVal Value As Boolean)
            Me._Seleccionable = Value
            ' The selection button is shown whenever the property is set, including when it is set
            ' to False.
            Me.btnSelection.Visible = True
        End Set
    End Property
End Class
