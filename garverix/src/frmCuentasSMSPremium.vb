' Shows the SMS premium accounts in a list view and lets the user add, edit or delete them.
' loadCuentas rebuilds the list from a fresh CuentasSMSPremium collection. Add and edit open
' frmCuentaSMSPremium modally and hook its ChangeCuenta event to loadCuentas, so the list
' refreshes after a save. New account ids are passed to outside listeners through
' AddCuentaSMSPremium, and deleted ids through DeleteCuentaSMSPremium. Selection changes decide
' which edit and delete controls are enabled.
Imports garverix.SMSPremium
Public Class frmCuentasSMSPremium
    Inherits System.Windows.Forms.Form

    Public Event DeleteCuentaSMSPremium(ByVal id As Long)
    Public Event AddCuentaSMSPremium(ByVal id As Long)

    Private Sub frmCuentasSMSPremium_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.accounts2

        ' The order of these images sets their indices: 0 cancel, 2 add, 3 remove, 5 properties,
        ' and 4 for every list row, so reordering them changes the icons below.
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.button_ok)
        ImageList1.Images.Add(My.Resources.edit_add)
        ImageList1.Images.Add(My.Resources.edit_remove)
        ImageList1.Images.Add(My.Resources.accounts2)
        ImageList1.Images.Add(My.Resources.properties)

        btnCancelar.ImageIndex = 0
        btnAdd.ImageIndex = 2
        btnRemove.ImageIndex = 3
        btnEdit.ImageIndex = 5

        loadCuentas()
    End Sub

    Private Sub loadCuentas()
        ' With Resume Next, a failing statement is skipped and the loop carries on, so a bad row
        ' can leave a partly filled item while the cursor is still restored at the end.
        On Error Resume Next
        Dim cts As CuentasSMSPremium
        Dim ct As CuentaSMSPremium
        Dim cuenta As String

        Me.Cursor = Cursors.WaitCursor

        UsrListView1.BeginUpdate()
        UsrListView1.Items.Clear()
        cts = New CuentasSMSPremium

        For Each ct In cts
            cuenta = ct.DR("NombreDeCuenta")

            With UsrListView1.Items.Add(ct.DR("descripcion"), 4)
                ' The account id kept in Tag is what editCuenta and removeCuentas read back to
                ' open or delete the record.
                .Tag = ct.DR("idcuentaSMSPremium")
                .SubItems.Add(ct.DR("cuenta"))
                .SubItems.Add(ct.DR("palabra"))
            End With
        Next ct
        cts = Nothing
        UsrListView1.EndUpdate()
        ' Called by hand because the handler ignores its arguments; after Clear it re-syncs the
        ' edit and delete controls with the now empty selection.
        UsrListView1_SelectedIndexChanged(Nothing, Nothing)
        UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub nuevaCuentaSMSPremium(ByVal id As Long)
        RaiseEvent AddCuentaSMSPremium(id)
    End Sub

    Private Sub ADD()
        Dim frm As New frmCuentaSMSPremium
        AddHandler frm.ChangeCuenta, AddressOf loadCuentas
        AddHandler frm.NewCuentaSMSPremium, AddressOf nuevaCuentaSMSPremium
        frm.ShowDialog()
        frm.Dispose()
        ' The log entry is written once the dialog closes, whether or not an account was saved.
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.SMSPremium, "")
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click, MenuNewCuenta.Click
        ADD()
    End Sub

    Private Sub editCuenta()
        Dim f As New frmCuentaSMSPremium
        ' SelectedItems(0) needs at least one selected row; the edit button and menu are enabled
        ' only when exactly one row is selected.
        f.idCuenta = UsrListView1.SelectedItems(0).Tag

        AddHandler f.ChangeCuenta, AddressOf loadCuentas
        f.ShowDialog(Me)
        f.Dispose()
    End Sub

    Private Sub removeCuentas()
        ' Style 52 is Yes/No buttons (4) plus the exclamation icon (48).
        If MsgBox("¿Está seguro de que desea eliminar las Cuentas seleccionadas?" & vbNewLine & _
            "Támbien se borrarán todos los mensajes recibidos en las cuentas" & _
            " seleccionadas.", 52, ApplicationName()) = MsgBoxResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            Dim cta As CuentaSMSPremium
            Dim lt As ListViewItem
            For Each lt In UsrListView1.SelectedItems
                cta = New CuentaSMSPremium(CLng(lt.Tag))
                ' Listeners get each id before that account's delete runs.
                RaiseEvent DeleteCuentaSMSPremium(lt.Tag)
                cta.delete()

            Next
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.SMSPremium, "")

            ' Rebuilding the list drops the deleted rows and, through the selection handler,
            ' disables edit and delete again.
            loadCuentas()
        End If
    End Sub
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        removeCuentas()
    End Sub

    Private Sub MenuDeleteCuenta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDeleteCuenta.Click
        removeCuentas()
    End Sub

    Private Sub MenuEditarCuenta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEditarCuenta.Click
        editCuenta()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        editCuenta()
    End Sub

    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        ' Edit needs exactly one selected row, while delete accepts one or more; the buttons
        ' mirror the menu items.
        MenuEditarCuenta.Enabled = (UsrListView1.SelectedItems.Count = 1)
        MenuDeleteCuenta.Enabled = (UsrListView1.SelectedItems.Count > 0)
        btnEdit.Enabled = MenuEditarCuenta.Enabled
        btnRemove.Enabled = MenuDeleteCuenta.Enabled

    End Sub

    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        Dim lt As ListViewItem
        For Each lt In UsrListView1.Items
            lt.Selected = True
        Next
    End Sub

    Private Sub MenuSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectNone.Click
        Dim lt As ListViewItem
        For Each lt In UsrListView1.Items
            lt.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Activo on the list view opens the edit dialog for the selected account.
    ''' </summary>
    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        editCuenta()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub
End Class
