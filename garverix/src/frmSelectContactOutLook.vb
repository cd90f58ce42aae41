' Shows contacts read through clsOutLookContact in a two-column list view and passes the user's
' selection back to the owner. Accepting, or activating an item, packs the selected rows into a
' Collection, raises NewContacts and closes the form. Import opens an edit form for one row or a
' bulk import form for several, then raises ChangeContactosYListas.
Imports System.Windows.Forms

Public Class frmSelectContactOutLook
    Inherits System.Windows.Forms.Form

    Public Event NewContacts(ByVal ct As Collection)
    Public Event ChangeContactosYListas()

    Private Sub frmSelectContactOutLook_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.properties1

        Me.ImageList1.Images.Add(My.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.import)

        ' Indices follow the order the images were added above: 0 cancel, 1 ok, 2 import.
        Me.btnCancelar.ImageIndex = 0
        Me.btnAceptar.ImageIndex = 1
        Me.btnImportar.ImageIndex = 2

        Try

            Dim OLContact As New clsOutLookContact

            ' Only an Ok result fills the list. Any exception from the contact source is
            ' swallowed, which leaves the rows added so far and still opens the form.
            If OLContact.ObtenerContactos = clsOutLookContact.OutLook_Contact_tSalida.Ok Then
                For Each ct As String() In OLContact.Contacts
                    ' Entries with an empty second field are skipped, so every row has a non-empty
                    ' second column for enviar and the import handler to read.
                    If ct(1) <> "" Then
                        Dim ltv As ListViewItem = Me.UsrListView1.Items.Add(ct(0))
                        ltv.SubItems.Add(ct(1))
                    End If
                Next
            End If

        Catch ex As Exception

        End Try

        Me.UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)


    End Sub

    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        For Each lt As ListViewItem In Me.UsrListView1.Items
            lt.Selected = True
        Next
    End Sub

    Private Sub MenuSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectNone.Click
        For Each lt As ListViewItem In Me.UsrListView1.Items
            lt.Selected = False
        Next
    End Sub

    Private Sub enviar()
        ' With nothing selected no event is raised, but the callers still close the form.
        If Me.UsrListView1.SelectedItems.Count = 0 Then Exit Sub

        Dim ct As New Collection


        For Each lt As ListViewItem In Me.UsrListView1.SelectedItems

            ' x(1) declares two elements: index 0 holds the name column and index 1 the second
            ' column.
            Dim x(1) As String

            x(0) = lt.Text
            x(1) = lt.SubItems(1).Text

            ct.Add(x)

        Next


        RaiseEvent NewContacts(ct)


    End Sub

    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        enviar()
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        enviar()
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        Me.btnImportar.Enabled = (Me.UsrListView1.SelectedItems.Count > 0)
    End Sub

    Private Sub btnImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportar.Click
        If Me.UsrListView1.SelectedItems.Count = 0 Then Exit Sub

        If Me.UsrListView1.SelectedItems.Count = 1 Then
            Dim FrmContacto As New frmContactoEdit
            FrmContacto.txtMovil.Text = Me.UsrListView1.SelectedItems(0).SubItems(1).Text
            Try
                FrmContacto.txtNombre.Text = Me.UsrListView1.SelectedItems(0).Text
            Catch ex As Exception

            End Try
            FrmContacto.ShowDialog(Me)
            ' Raised once the dialog closes, whatever the user did in it.
            RaiseEvent ChangeContactosYListas()
        Else

            Dim sContactos As String = ""

            For Each lt As ListViewItem In Me.UsrListView1.SelectedItems
                ' Each selected row becomes one line of name, tab, second field and vbNewLine, and
                ' all the lines go to the import form as one string.
                sContactos &= lt.Text & vbTab & lt.SubItems(1).Text & vbNewLine
            Next

            Dim FrmImportContact As New frmImportContact

            FrmImportContact.SendContacto(sContactos)

            FrmImportContact.ShowDialog(Me)
            RaiseEvent ChangeContactosYListas()

        End If
    End Sub
End Class
