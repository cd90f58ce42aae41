''' <summary>
''' Lists the stored accounts in a list view and lets the user add, edit, delete, recharge, refresh
''' the balance of, or make principal the selected ones, or register a new one through a web form.
''' Each list item keeps the account id in its Tag, the user in column 1 and the balance in column
''' 2; every action reads those values back. After any change, CambioEnCuentas raises changeCuentas
''' and then reloads the list. Menu items and buttons share one handler per action, and selection
''' changes switch them on or off by how many items are selected.
''' </summary>
Public Class frmCuentas
    Inherits System.Windows.Forms.Form


    Private Sub frmCuentas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = My.Resources.accounts2

        ' Images are added in a fixed order, so the ImageIndex values below and the index 4 used
        ' for list items depend on it: 0 cancel, 2 add, 3 remove, 5 properties, 6 recarga, 7
        ' actualizar, 4 the user icon.
        Me.ImageList1.Images.Add(My.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.edit_add)
        Me.ImageList1.Images.Add(My.Resources.edit_remove)
        Me.ImageList1.Images.Add(My.Resources.icon_user)
        Me.ImageList1.Images.Add(My.Resources.properties)
        Me.ImageList1.Images.Add(My.Resources.recarga1)
        Me.ImageList1.Images.Add(My.Resources.actualizar1)

        Me.btnCancelar.ImageIndex = 0
        Me.btnAdd.ImageIndex = 2
        Me.btnRemove.ImageIndex = 3
        Me.btnEdit.ImageIndex = 5
        Me.btnRecarga.ImageIndex = 6
        Me.btnActualizar.ImageIndex = 7

        Me.loadCuentas()

    End Sub

    Private Sub loadCuentas()
        ' A failing statement is skipped and the next one runs, so EndUpdate and the cursor reset
        ' below are still reached even if a row cannot be read.
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor
        Me.UsrListView1.BeginUpdate()
        Me.UsrListView1.Items.Clear()

        Dim c As garverix.Cuenta
        Dim cs As garverix.Cuentas = New garverix.Cuentas

        Dim it As ListViewItem
        Dim nombre As String

        ' Each load creates a new Cuentas collection, so the list reflects whatever the database
        ' holds at that moment.
        For Each c In cs

            ' Only gateway rows (canal 0, or null as the wizard and web registration store it) are listed.
            If c.Canal = 0 Then
                    nombre = c.DR("NombreDeCuenta")
                    it = Me.UsrListView1.Items.Add(nombre, 4)
                    ' The principal account is shown in bold dark green so the user can tell which
                    ' one cannot be deleted.
                    If c.DR("Principal") Then
                        it.ForeColor = Color.DarkGreen
                        it.Font = New Font(it.Font.FontFamily, it.Font.Size, FontStyle.Bold)
                    End If
                    ' The id in Tag is what edit, delete, balance refresh and
                    ' EstablecerPredeterminada use to reopen the account.
                    it.Tag = c.DR("idCuenta")
                    it.SubItems.Add(c.DR("usuario"))
                    it.SubItems.Add(c.DR("saldo"))
            End If

        Next

        Me.UsrListView1.EndUpdate()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged

        ' Edit, recharge and set-default need exactly one item; delete accepts any non-zero count,
        ' so with 3 selected only delete and remove stay enabled.
        Me.MenuEditarCuenta.Enabled = (Me.UsrListView1.SelectedItems.Count = 1)
        Me.MenuRecargarCuenta.Enabled = (Me.UsrListView1.SelectedItems.Count = 1)
        Me.MenuPredeterminada.Enabled = (Me.UsrListView1.SelectedItems.Count = 1)

        Me.MenuDeleteCuenta.Enabled = (Me.UsrListView1.SelectedItems.Count > 0)
        Me.btnEdit.Enabled = Me.MenuEditarCuenta.Enabled
        Me.btnRemove.Enabled = Me.MenuDeleteCuenta.Enabled
        Me.btnRecarga.Enabled = Me.MenuRecargarCuenta.Enabled

    End Sub

    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        Dim lt As ListViewItem
        For Each lt In Me.UsrListView1.Items
            lt.Selected = True
        Next
    End Sub

    Private Sub MenuSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectNone.Click
        Dim lt As ListViewItem
        For Each lt In Me.UsrListView1.Items
            lt.Selected = False
        Next
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.addCuenta()
    End Sub

    Public Event changeCuentas()

    ''' <summary>
    ''' Handles frmCuenta's changeCuenta as well as local changes: the owner is notified before the
    ''' list is rebuilt.
    ''' </summary>
    Private Sub CambioEnCuentas()
        RaiseEvent changeCuentas()
        Me.loadCuentas()
    End Sub

    Private Sub addCuenta()
        Dim F As New frmCuenta
        AddHandler F.changeCuenta, AddressOf CambioEnCuentas
        F.ShowDialog(Me)
    End Sub

    Private Sub editCuenta()

        ' Reachable with nothing selected through the Activo event, so the controls are disabled
        ' again and the call stops; with several selected only the first is edited.
        If Me.UsrListView1.SelectedItems.Count = 0 Then
            Me.btnEdit.Enabled = False
            Me.MenuEditarCuenta.Enabled = False
            Exit Sub
        End If
        Dim f As New frmCuenta
        f.IdCuenta = Me.UsrListView1.SelectedItems(0).Tag
        AddHandler f.changeCuenta, AddressOf CambioEnCuentas
        f.ShowDialog(Me)

    End Sub

    Private Sub removeCuentas()

        If MsgBox("¿Está seguro de que desea eliminar las Cuentas seleccionadas?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, ApplicationName) = MsgBoxResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            Dim lt As ListViewItem
            ' g records whether anything was deleted, so the list is reloaded once, after the
            ' loop, and not at all if every selected account was principal.
            Dim g As Boolean = False
            For Each lt In Me.UsrListView1.SelectedItems
                Dim c As New garverix.Cuenta(CLng(lt.Tag))
                ' The principal account is skipped with a message, so selecting three items
                ' including the principal deletes two.
                If c.DR("Principal") Then
                    MsgBox("La Cuenta " & c.DR("NombreDeCuenta") & " no puede eliminarse mientras sea la Cuenta Principal", MsgBoxStyle.Exclamation, ApplicationName)
                Else
                    c.delete()
                    g = True
                End If
            Next
            If g Then Me.CambioEnCuentas()
            Me.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub ActualizarSaldo()
        Me.Cursor = Cursors.WaitCursor
        Dim lt As ListViewItem
        ' All listed accounts are queried, not just the selected ones.
        For Each lt In Me.UsrListView1.Items
            Dim c As New garverix.Cuenta(CLng(lt.Tag))
            Dim s As clsSendSMS = c.sms
            s.getSaldo()
            ' Balance and mobile are stored only when the service authenticated the account;
            ' otherwise the row keeps its old values.
            If s.Autenticado.EstaAutenticado Then
                c.DR("saldo") = s.LastSaldo
                lt.SubItems(2).Text = s.LastSaldo
                If s.MovilRegistrado <> "" Then c.DR("movil") = s.MovilRegistrado
                c.update()
            End If
            s = Nothing
            c = Nothing
        Next
        ' The reload at the end also resets the cursor, since loadCuentas sets it back to Default.
        Me.CambioEnCuentas()
    End Sub

    Private Sub EstablecerPredeterminada()
        If Me.UsrListView1.SelectedItems.Count <> 1 Then Exit Sub
        Dim bb As clsBBDD = Conexiones.BBDD
        ' All rows are cleared before the chosen one is set, which leaves exactly one principal;
        ' in the opposite order the new one would be cleared too.
        bb.consulta("update cuentas set principal=false")
        bb.consulta("update cuentas set principal=true where idCuenta=" & CLng(Me.UsrListView1.SelectedItems(0).Tag))
        Me.CambioEnCuentas()
    End Sub

    Private Sub recargarCuenta()
        If Me.UsrListView1.SelectedItems.Count <> 1 Then Exit Sub
        Dim p As New Process
        ' The user name from column 1 is appended to the query string and opened in the default
        ' browser.
        Process.Start("https://seguro.example/recargas/index.php?u=" & Me.UsrListView1.SelectedItems(0).SubItems(1).Text)
    End Sub

    Private Sub MenuNewCuenta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNewCuenta.Click
        Me.addCuenta()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Me.editCuenta()
    End Sub
    Private Sub MenuEditarCuenta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEditarCuenta.Click
        Me.editCuenta()
    End Sub


    Private Sub MenuDeleteCuenta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDeleteCuenta.Click
        Me.removeCuentas()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Me.removeCuentas()
    End Sub

    Private Sub MenuActualizarSaldo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuActualizarSaldo.Click
        Me.ActualizarSaldo()
    End Sub

    Private Sub btnActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActualizar.Click
        Me.ActualizarSaldo()
    End Sub

    Private Sub MenuPredeterminada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPredeterminada.Click
        Me.EstablecerPredeterminada()

    End Sub

    Private Sub MenuRecargarCuenta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRecargarCuenta.Click
        Me.recargarCuenta()
    End Sub

    Private Sub btnRecarga_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecarga.Click
        Me.recargarCuenta()
    End Sub

    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        Me.editCuenta()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btnRegistrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistrar.Click
        Dim F As New frmWebRegister
        AddHandler F.NewRegistro, AddressOf NewRegistro
        ' cargar runs before the dialog is shown, and NewRegistro receives the user name and
        ' password the form reports.
        F.cargar()
        F.ShowDialog()
    End Sub

    Private Sub NewRegistro(ByVal username As String, ByVal password As String)
        Dim cus As New Cuentas
        ' Id 0 gives a new account, and update stores it as a new record.
        Dim cu As New Cuenta(0)

        cu.DR("nombredecuenta") = username
        cu.DR("usuario") = username

        ' The password is encrypted with the Rijndael provider before it is written to the clave
        ' column.
        Dim cl As New clsCrypt(clsCrypt.Providers.Rijndael)
        cu.DR("clave") = cl.Encrypt(password, "ENCRYPTION_KEY_PLACEHOLDER")
        cl = Nothing

        cu.DR("tiporemitente") = 1
        cu.DR("textInicio") = ""
        cu.DR("textFinal") = ""
        cu.DR("Saldo") = 0
        cu.DR("ControlSaldo") = 0
        cu.DR("movil") = ""
        cu.DR("remitente") = ""
        ' cus was loaded before this account is saved, so the count excludes it: the very first
        ' registered account becomes principal, later ones do not.
        cu.DR("principal") = (cus.Count = 0)
        ' Canal is stored as null.
        cu.DR("canal") = DBNull.Value
        cu.update()

        ' Here the list is reloaded before the event is raised, the reverse of the order in
        ' CambioEnCuentas.
        Me.loadCuentas()
        RaiseEvent changeCuentas()

    End Sub

    Private Sub btnCancelar_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub
End Class
