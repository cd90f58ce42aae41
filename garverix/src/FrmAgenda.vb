''' <summary>
''' A contact picker form that shows lists and contacts whose name contains the search text, then
''' returns the chosen rows to the caller through SelectContacts and closes. Typing restarts a
''' timer, so the rows are rebuilt only after input pauses. Accept sends every selected row, while
''' the list view's Activo event sends only the activated row. The Hashtable passed out uses each
''' row's display text as both key and value.
''' </summary>
Public Class frmAgenda

    Public Event SelectContacts(ByVal contactos As Hashtable)

    Private contactos As New Contactos
    Private listas As New Listas

    Dim ic_Buscar = My.Resources.buscar

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmAgenda_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.contacto2

        Me.ImageList1.Images.Add(My.Resources.listas)
        Me.ImageList1.Images.Add(My.Resources.contacto2)

        Me.ImageList1.Images.Add(My.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.button_cancel)

        ' Indices 2 and 3 depend on the order of the Add calls above, so reordering those calls
        ' changes these button icons.
        btnAceptar.ImageIndex = 2
        btnCancelar.ImageIndex = 3

        Me.CargarContactosYListas()
    End Sub

    Private Sub CargarContactosYListas()

        Me.Cursor = Windows.Forms.Cursors.WaitCursor

        Me.UsrListView1.Items.Clear()
        Me.UsrListView1.BeginUpdate()
        Dim lli As ListViewItem
        For Each L As Lista In listas
            ' When the search box is empty, InStr returns 1, so every non-empty name is shown.
            If InStr(L.DR("nombre"), Me.txtBuscarAgenda.Text) > 0 Then
                ' Image index 0 is the lists icon and index 1 is the contact icon, matching the
                ' Add order in Load.
                lli = Me.UsrListView1.Items.Add(L.DR("Nombre"), 0)
                lli.SubItems.Add(L.DR("descripcion"))
                lli.Tag = L
                lli = Nothing
            End If
        Next
        For Each c As Contacto In contactos
            If InStr(c.DR("nombre"), Me.txtBuscarAgenda.Text) > 0 Then
                ' A missing surname (DBNull) leaves only the name; for example, name X with
                ' surname Y shows "X Y".
                lli = Me.UsrListView1.Items.Add(c.DR("Nombre") & IIf(c.DR("Apellidos") Is DBNull.Value, "", " " & c.DR("Apellidos")), 1)
                lli.SubItems.Add(c.DR("movil"))
                lli = Nothing
            End If
        Next
        Me.UsrListView1.EndUpdate()
        Me.UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        Me.Cursor = Windows.Forms.Cursors.Default
    End Sub

    Private Sub txtBuscarAgenda_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBuscarAgenda.TextChanged
        ' Switching the timer off and on restarts its interval, so each keystroke pushes the
        ' reload back.
        timeBusqueda.Enabled = False
        timeBusqueda.Enabled = True
    End Sub

    Private Sub timeBusqueda_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timeBusqueda.Tick
        ' The timer is disabled first so each pause causes only one reload.
        timeBusqueda.Enabled = False
        Me.CargarContactosYListas()
    End Sub

    Private Sub Panel3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint
        With e.Graphics
            .DrawIcon(CType(Me.ic_Buscar, Icon), New Rectangle(0, 0, Panel3.Width - 2, Panel3.Height - 2))
        End With
    End Sub

    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        Dim item As ListViewItem
        For Each item In Me.UsrListView1.Items
            item.Selected = True
        Next
    End Sub

    Private Sub MenuSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectNone.Click
        Dim item As ListViewItem
        For Each item In Me.UsrListView1.Items
            item.Selected = False
        Next
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim item As ListViewItem
        Dim contactos As New Hashtable
        For Each item In Me.UsrListView1.SelectedItems
            ' A list and a contact with the same display text merge into one entry.
            If Not contactos.ContainsKey(item.Text) Then contactos.Add(item.Text, item.Text)
        Next

        RaiseEvent SelectContacts(contactos)

        Me.Close()

    End Sub
    ''' <summary>
    ''' Double-activating a row returns only that row, whatever else is selected.
    ''' </summary>
    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        Dim contactos As New Hashtable

        contactos.Add(lt.Text, lt.Text)

        RaiseEvent SelectContacts(contactos)
        Me.Close()

    End Sub

End Class
