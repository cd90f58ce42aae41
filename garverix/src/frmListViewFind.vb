''' <summary>
''' Provides a find dialog that searches the rows of a ListView passed in from outside for text,
''' either in one chosen column or in any titled column. cargar must run first: it stores the list,
''' fills the column combo and builds the map from combo position to real column index. Button1
''' searches from the top for the first row whose cell contains the text, ignoring case. Button2
''' then continues from the row after the last match held in _INDEXF. Each match clears the old
''' selection, selects the row and scrolls it to the top.
''' </summary>
Public Class frmListViewFind
    Private _listview As ListView
    ''' <summary>
    ''' Index of the last matched row; Button2 starts scanning at the row after it.
    ''' </summary>
    Private _INDEXF As Integer = 0
    ''' <summary>
    ''' One-based list of column indexes, kept in step with the combo's items.
    ''' </summary>
    Private _cols As New Collection

    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Only columns with non-blank headers become searchable, so combo positions and column indexes
    ''' can differ.
    ''' </summary>
    Public Sub cargar(ByVal listview As ListView)
        _listview = listview
        Me.cmbCampos.Items.Clear()
        Me.Button2.Enabled = False

        For IND As Integer = 0 To _listview.Columns.Count - 1
            If _listview.Columns.Item(IND).Text.Trim <> "" Then
                cmbCampos.Items.Add(_listview.Columns.Item(IND))
                ' For headers "Name", "" and "Code", the combo gets Name and Code and _cols holds
                ' 0 and 2.
                _cols.Add(IND, IND)
            End If
        Next
    End Sub


    Private Sub frmListViewFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' A search is only allowed once the text holds more than whitespace.
    ''' </summary>
    Private Sub txtFind_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        If txtFind.Text.Trim <> "" Then
            Me.Button1.Enabled = True
        Else
            Me.Button1.Enabled = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim IND_ITM As Integer = 0
        Dim dato As String
        Dim dato2 As String
        Dim IND As Integer
        Dim miLVI As ListViewItem
        Dim milvis As ListViewItem.ListViewSubItem
        ' SelectedIndex -1 means no column was chosen, so every column listed in _cols is
        ' searched.
        IND_ITM = Me.cmbCampos.SelectedIndex
        If IND_ITM <> -1 Then
            ' Converts the zero-based combo position to the list's one-based position, which
            ' yields the real column index: picking Code (1) reads item 2, giving column 2.
            IND_ITM = _cols.Item(IND_ITM + 1)
        End If

        ' The previous selection is cleared so that only the new match is shown selected.
        For Each me_selected As ListViewItem In _listview.SelectedItems
            me_selected.Selected = False
        Next
        If IND_ITM = -1 Then
            For Each itm As ListViewItem In _listview.Items
                For IND = 1 To _cols.Count
                    ' Both sides are lowercased, so the match ignores case and can fall anywhere
                    ' in the cell.
                    If (itm.SubItems.Item(_cols.Item(IND)).Text.ToLower).Contains(txtFind.Text.ToLower) Then
                        _listview.TopItem = itm
                        itm.Selected = True
                        _INDEXF = itm.Index
                        ' A first match enables Button2 to continue searching after it.
                        Me.Button2.Enabled = True
                        Exit Sub
                    End If
                Next
            Next
        Else
            For Each itm As ListViewItem In _listview.Items
                If (itm.SubItems(IND_ITM).Text.ToLower).Contains(txtFind.Text.ToLower) Then
                    _listview.TopItem = itm
                    itm.Selected = True
                    _INDEXF = itm.Index
                    Me.Button2.Enabled = True
                    Exit Sub
                End If
            Next
        End If
        MsgBox("No se han encontrado más entradas con este criterio", MsgBoxStyle.Exclamation, "Fin busqueda")

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim IND_ITM As Integer = 0
        Dim IND As Integer
        Dim miLVI As ListViewItem
        Dim milvisf As ListViewItem.ListViewSubItem
        IND_ITM = Me.cmbCampos.SelectedIndex
        For Each me_selected As ListViewItem In _listview.SelectedItems
            me_selected.Selected = False
        Next
        If IND_ITM <> -1 Then
            IND_ITM = _cols.Item(IND_ITM + 1)
        End If
        If IND_ITM = -1 Then
            ' If the last match is the final row, this loop does not run and the search ends.
            For I = _INDEXF + 1 To _listview.Items.Count - 1
                miLVI = _listview.Items(I)
                For IND = 1 To _cols.Count
                    If (miLVI.SubItems.Item(_cols.Item(IND)).Text.ToLower).Contains(txtFind.Text.ToLower) Then
                        _listview.TopItem = miLVI
                        _INDEXF = I
                        miLVI.Selected = True
                        Exit Sub
                    End If
                Next
            Next
        Else
            For I = _INDEXF + 1 To _listview.Items.Count - 1
                miLVI = _listview.Items(I)
                If (miLVI.SubItems(IND_ITM).Text.ToLower).Contains(txtFind.Text.ToLower) Then
                    _listview.TopItem = miLVI
                    _INDEXF = I
                    miLVI.Selected = True
                    Exit Sub
                End If
            Next
        End If
        ' When nothing more is found, Button2 is disabled until Button1 finds a new first match.
        Me.Button2.Enabled = False
        MsgBox("No se han encontrado más entradas con este criterio", MsgBoxStyle.Exclamation, "Fin busqueda")

    End Sub
End Class
