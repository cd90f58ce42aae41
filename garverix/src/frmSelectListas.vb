' A selection dialog that lists either contacts not yet in a given contact list, or contact lists
' a given contact does not belong to, and lets the user check several of them. The caller first
' calls Cargar with the mode and the id, which sets the columns, title and icon and runs the first
' query through loadSeleccionables. Typing in TextBox1 restarts timeBusqueda, whose tick reruns
' the query with the text as a filter. On accept, the Tag values of the checked rows are raised
' through Seleccionados and the form closes. _TipoSeleccion and _Id, set only in Cargar, drive
' every query.
Imports System.Data.OleDb
Public Class frmSelectListas
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' Picks what the dialog lists: contacto shows rows from contactos, and lista shows rows from
    ''' ListaContactos, always excluding those already linked to _Id in
    ''' rel_listacontactos_contactos.
    ''' </summary>
    Enum FormularioTipoSeleccion
        contacto = 1
        lista = 2
    End Enum
    Private _TipoSeleccion As FormularioTipoSeleccion
    ''' <summary>Si tipo Seleccion = Contacto, _Id contactiene el id de la lista
    ''' Si tipoSeleccion = lista, _Id contiene el Id del contacto
    ''' </summary>
    Private _Id As Long

#End Region

#Region "Eventos"
    ''' <summary>
    ''' Carries the Tag of each checked item, which holds column 0 of the row it came from.
    ''' </summary>
    Public Event Seleccionados(ByVal ids() As Long)
#End Region

#Region "Funciones para Cargar Datos"
    ''' <summary>
    ''' Must run before the user sees data, because loadSeleccionables relies on _TipoSeleccion and
    ''' _Id set here. The title suffix is appended to the current Me.Text rather than replacing it.
    ''' </summary>
    Public Sub Cargar(ByVal TipoSeleccion As FormularioTipoSeleccion, ByVal id As Long)
        _TipoSeleccion = TipoSeleccion
        _Id = id
        TextBox1.Text = ""
        UsrListView1.Items.Clear()
        UsrListView1.Columns.Clear()
        Select Case _TipoSeleccion
            Case FormularioTipoSeleccion.contacto
                Me.Text = Me.Text & " Contactos"
                UsrListView1.Columns.Add("Nombre", 200, HorizontalAlignment.Left)
                UsrListView1.Columns.Add("Móvil", 150, HorizontalAlignment.Left)
                Me.Icon = My.Resources.contacto2
                ImageList1.Images.Add(My.Resources.card_user)
            Case FormularioTipoSeleccion.lista
                Me.Text = Me.Text & " Grupos"
                Me.Icon = My.Resources.listas2
                UsrListView1.Columns.Add("Nombre", 200, HorizontalAlignment.Left)
                UsrListView1.Columns.Add("Descripción", 200, HorizontalAlignment.Left)
                ImageList1.Images.Add(My.Resources.card_users)
        End Select
        loadSeleccionables()
    End Sub

    ''' <summary>
    ''' Builds the SQL from three pieces: the base query that excludes linked rows, an optional
    ''' search filter, and the ordering.
    ''' </summary>
    Private Sub loadSeleccionables()
        Dim sql3 As String = ""
        Dim sql2 As String = ""
        Dim sql4 As String = ""

        Select Case _TipoSeleccion
            Case FormularioTipoSeleccion.contacto
                If TextBox1.Text.Trim <> "" Then
                    ' Single quotes are doubled so the text stays inside the literal; for example,
                    ' typing O'Hara yields like '%O''Hara%'.
                    sql2 = " AND (nombre like '%" & TextBox1.Text.Trim.Replace("'", "''") & "%' OR movil like '%" & TextBox1.Text.Trim.Replace("'", "''") & "%')"
                End If
                sql3 = "SELECT * FROM contactos where not idcontacto in (select idcontacto from rel_listacontactos_contactos where idlistacontactos=" & _Id & ")"
                sql4 = " Order by Nombre"
            Case FormularioTipoSeleccion.lista
                If TextBox1.Text.Trim <> "" Then
                    sql2 = " AND (nombre like '%" & TextBox1.Text.Trim.Replace("'", "''") & "%' OR descripcion like '%" & TextBox1.Text.Trim.Replace("'", "''") & "%')"
                End If
                sql3 = "SELECT * FROM ListaContactos where not idlistacontactos in (select idlistacontactos from rel_listacontactos_contactos where idcontacto=" & _Id & ")"
                sql4 = " Order by Nombre"
        End Select
        ' The filter starts with AND, so it only works when appended after the WHERE clause of the
        ' base query and before ORDER BY.
        sql3 = sql3 & sql2 & sql4
        UsrListView1.Items.Clear()

        Dim ds3 As DataSet = Conexiones.BBDD.consulta(sql3)

        For Each drfila As DataRow In ds3.Tables(0).Rows
            Select Case _TipoSeleccion
                Case FormularioTipoSeleccion.contacto
                    ' When Apellidos is null, only nombre is shown; otherwise the two are joined
                    ' with a space, so nombre A and Apellidos B display as "A B".
                    Dim LvItm As ListViewItem = UsrListView1.Items.Add(drfila("nombre") & IIf(drfila("Apellidos") Is DBNull.Value, "", " " & drfila("Apellidos")), 3)
                    LvItm.SubItems.Add(drfila("movil"))
                    ' btnAceptar_Click reads this Tag back as the id to return.
                    LvItm.Tag = drfila(0)
                    LvItm = Nothing
                Case FormularioTipoSeleccion.lista
                    Dim LvItm As ListViewItem
                    LvItm = UsrListView1.Items.Add(drfila("nombre"), 3)
                    LvItm.SubItems.Add(drfila("descripcion"))
                    LvItm.Tag = drfila(0)
                    LvItm = Nothing
            End Select
        Next
        ds3 = Nothing
        ' Shading is reapplied after every fill, because the list was cleared and rebuilt above.
        Reaparence()
    End Sub
#End Region

#Region "LoadForm"

    Private Sub frmSelectListas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UsrListView1.ForeColor = Template.Colores.Texto1a
        TextBox1.ForeColor = Template.Colores.Texto1a
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.button_ok)
        ImageList1.Images.Add(My.Resources.card_user)
        ImageList1.Images.Add(My.Resources.card_users)

        btnCancelar.ImageIndex = 1
        btnAceptar.ImageIndex = 2


    End Sub

    ''' <summary>
    ''' Alternates row colours by position: items 0, 2 and 4 get LightGray, and items 1, 3 and 5 get
    ''' White.
    ''' </summary>
    Private Sub Reaparence()
        Dim contador As Long = 0
        For Each eItem As ListViewItem In UsrListView1.Items
            If contador Mod 2 = 0 Then
                eItem.BackColor = Color.LightGray
            Else
                eItem.BackColor = Color.White
            End If
            contador += 1
        Next
    End Sub

#End Region

#Region "Buttons Clicks"
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnRecarga_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        loadSeleccionables()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' The upper bound is Count - 1, so with nothing checked the array is empty and the event
        ' is still raised with zero ids.
        Dim ids(UsrListView1.CheckedItems.Count - 1) As Long
        Dim i As Long
        For Each Eitem As ListViewItem In UsrListView1.CheckedItems
            ids(i) = Eitem.Tag
            i += 1
        Next
        RaiseEvent Seleccionados(ids)
        Me.Close()
    End Sub


    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        For Each eItem As ListViewItem In UsrListView1.Items
            eItem.Checked = True
        Next
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        For Each eItem As ListViewItem In UsrListView1.CheckedItems
            eItem.Checked = False
        Next
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        For Each eItem As ListViewItem In UsrListView1.Items
            eItem.Checked = Not eItem.Checked
        Next
    End Sub

#End Region

#Region "Busquedas"

    Private Sub Panel3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint
        e.Graphics.DrawIcon(My.Resources.buscar, New Rectangle(0, 0, Panel3.Width - 2, Panel3.Height - 2))
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Toggling Enabled restarts the interval, so the query runs only after typing pauses for
        ' one full timer interval.
        timeBusqueda.Enabled = False
        timeBusqueda.Enabled = True
    End Sub

    Private Sub timeBusqueda_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timeBusqueda.Tick
        ' The timer is stopped first so that each pause in typing triggers a single reload.
        Me.timeBusqueda.Enabled = False
        Me.loadSeleccionables()
    End Sub
#End Region
End Class
