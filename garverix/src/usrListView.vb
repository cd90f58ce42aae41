''' <summary>
''' A ListView that adds column auto-sizing, type-aware sorting, striped owner-drawn rows and an
''' Activo event. A header click or SortingColumn call sends the column to DetectColumnType, which
''' scans that column's text; the detected type and the current Sorting order go into a new
''' CmeSorter assigned as ListViewItemSorter. The Draw handlers take effect only when OwnerDraw is
''' enabled. DrawColumnHeader leaves headers to the system, DrawItem outlines selected rows, and
''' DrawSubItem paints each cell's background, text and icon. Enter or a left double-click raises
''' Activo for a single selected item.
''' </summary>
Public Class usrListView
    Inherits ListView

    ''' <summary>
    ''' A width of -1 asks the ListView to size the column to its widest content, and the old width
    ''' is restored if that is narrower, so columns only grow. For example, a 120 px column whose
    ''' content needs 80 px returns to 120, while one needing 200 px stays at 200.
    ''' </summary>
    Public Sub AutoSizeColumn()
        For Each col As ColumnHeader In Me.Columns
            Dim currentWidth As Integer = col.Width
            col.Width = -1
            If col.Width < currentWidth Then
                col.Width = currentWidth
            End If
        Next
    End Sub

    ''' <summary>
    ''' Raised with the selected item only when exactly one item is selected. Zero or several
    ''' selected items raise nothing.
    ''' </summary>
    Public Event Activo(ByVal lt As ListViewItem)


    ''' <summary>
    ''' Performs the same sort as a header click but from code, and keeps the current ascending or
    ''' descending order.
    ''' </summary>
    Public Overloads Sub SortingColumn(ByVal columnIndex As Integer)
        Me.ListViewItemSorter = New CmeSorter(columnIndex, DetectColumnType(Me, columnIndex), Me.Sorting)
    End Sub


    ''' <summary>
    ''' Returns colText for a missing list or a negative index. Empty cells and rows too short to
    ''' have the column are skipped. The first non-empty cell fixes the type: Double if it parses,
    ''' else DateTime, else the scan stops with colText. Every later non-empty cell must then parse
    ''' as that same type, or the result is colText. For example, "12", "", "3.5" gives colNumber,
    ''' "12", "x" gives colText, and a column of only empty cells gives colText. Both parses use the
    ''' current culture.
    ''' </summary>
    Public Overloads Function DetectColumnType(ByVal theListView As System.Windows.Forms.ListView, ByVal columnIndex As Integer) As CmeSorter.colType
        If theListView Is Nothing Then
            Return CmeSorter.colType.colText
        End If
        If columnIndex < 0 Then
            Return CmeSorter.colType.colText
        End If
        Dim isNumber As Integer = 0
        Dim isDate As Integer = 0
        Dim ln As Double
        Dim dt As DateTime
        Try
            ' The wait cursor is reset by the Finally block even on the early Return paths.
            theListView.Cursor = Cursors.WaitCursor
            For Each li As ListViewItem In theListView.Items
                If columnIndex < li.SubItems.Count Then
                    Dim st As String = li.SubItems(columnIndex).Text
                    If Len(st) > 0 Then
                        ' Once the column is classed as numeric, each further cell is only checked
                        ' as a number. The first failure makes the whole column text.
                        If isNumber > 0 Then
                            Try
                                ln = Double.Parse(st)
                                Continue For
                            Catch
                                Return CmeSorter.colType.colText
                            End Try
                        End If
                        If isDate > 0 Then
                            Try
                                dt = DateTime.Parse(st)
                                Continue For
                            Catch
                                Return CmeSorter.colType.colText
                            End Try
                        End If
                        ' Only the first non-empty cell reaches here, and it is tried as a number
                        ' before a date. That sets exactly one counter, so isNumber and isDate are
                        ' never both above zero.
                        Try
                            ln = Double.Parse(st)
                            isNumber += 1
                        Catch
                            Try
                                dt = DateTime.Parse(st)
                                isDate += 1
                            Catch
                                Return CmeSorter.colType.colText
                            End Try
                        End Try
                    End If
                End If
            Next li
            ' With at most one counter set, the order of these two checks does not change the
            ' result.
            If isDate > 0 Then
                Return CmeSorter.colType.colDate
            End If
            If isNumber > 0 Then
                Return CmeSorter.colType.colNumber
            End If
            Return CmeSorter.colType.colText
        Finally
            theListView.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Me.Sorting is not toggled here, so repeated clicks on a header keep sorting in the same
    ''' direction.
    ''' </summary>
    Private Sub usrListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Me.ColumnClick
        ' Crear un nuevo ordenador utilizando la columna clickeada y la orden de
        ' clasificación actual del ListView:
        Me.ListViewItemSorter = New CmeSorter(e.Column, DetectColumnType(Me, e.Column), Me.Sorting)
    End Sub

#Region "EVENTOS PAINT-DRAW"

    Private Sub usrListView_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles Me.DrawColumnHeader
        e.DrawDefault = True
    End Sub

    Private Sub usrListView_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles Me.DrawItem
        ' Selected rows get a Colores.color2 outline inset by 1 px. The row backgrounds are
        ' painted in DrawSubItem.
        If e.Item.Selected Then
            Dim r As Rectangle = e.Item.Bounds
            r.Inflate(-1, -1)
            Using outlinePen As New Pen(Colores.color2)
                e.Graphics.DrawRectangle(outlinePen, r)
            End Using
        End If
    End Sub

    Private Sub usrListView_DrawSubItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles Me.DrawSubItem
        ' The last column gets a gradient on odd rows, and each CR-LF pair in its text is replaced
        ' with character 127 so the text stays on one line under LineLimit.
        If e.ColumnIndex = Me.Columns.Count - 1 Then
            If e.Item.Selected = False Then
                ' Even-indexed rows are white. Odd rows shade from LightGray on the left to White
                ' on the right.
                If (e.Item.Index Mod 2 = 0) Then
                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                Else
                    Using myBrush As New System.Drawing.Drawing2D.LinearGradientBrush(e.Bounds, Color.LightGray, Color.White, Drawing2D.LinearGradientMode.Horizontal)
                        e.Graphics.FillRectangle(myBrush, e.Bounds)
                    End Using
                End If
            Else
                ' The selection fill is shrunk by 1 px at the top and bottom.
                Dim rc As Rectangle = e.Bounds
                rc.Inflate(0, -1)
                e.Graphics.FillRectangle(New SolidBrush(Colores.color1), rc)
            End If
            ' Right-aligned columns draw with DirectionRightToLeft, which right-aligns text inside
            ' a rectangle. Other columns draw left to right.
            Using textBrush As New SolidBrush(e.Item.ForeColor), rtlFormat As New StringFormat(StringFormatFlags.DirectionRightToLeft Or StringFormatFlags.DisplayFormatControl Or StringFormatFlags.LineLimit), ltrFormat As New StringFormat(StringFormatFlags.DisplayFormatControl Or StringFormatFlags.LineLimit)
                ' When column 0 is also the last column, its text starts 18 px in, leaving room
                ' for the 16x16 icon drawn at the cell's left edge. It is drawn from a point, so
                ' it is not clipped to the cell.
                If e.ColumnIndex = 0 Then
                    Select Case Columns(e.ColumnIndex).TextAlign
                        Case HorizontalAlignment.Right
                            e.Graphics.DrawString(Replace(e.SubItem.Text, vbCrLf, Chr(127)), e.Item.Font, textBrush, e.Bounds.Left + 18, e.Bounds.Top, rtlFormat)
                        Case Else
                            e.Graphics.DrawString(Replace(e.SubItem.Text, vbCrLf, Chr(127)), e.Item.Font, textBrush, e.Bounds.Left + 18, e.Bounds.Top, ltrFormat)
                    End Select
                    ' The icon is drawn only when an image list is set and the item has a
                    ' non-negative ImageIndex.
                    If Me.SmallImageList IsNot Nothing AndAlso e.Item.ImageIndex >= 0 Then
                        e.Graphics.DrawImage(Me.SmallImageList.Images(e.Item.ImageIndex), e.Bounds.Left, e.Bounds.Top, 16, 16)
                    End If
                Else
                    Select Case Columns(e.ColumnIndex).TextAlign
                        Case HorizontalAlignment.Right
                            ' Drawing into e.Bounds clips the text to the cell.
                            e.Graphics.DrawString(Replace(e.SubItem.Text, vbCrLf, Chr(127)), e.Item.Font, textBrush, e.Bounds, rtlFormat)
                        Case Else
                            e.Graphics.DrawString(Replace(e.SubItem.Text, vbCrLf, Chr(127)), e.Item.Font, textBrush, e.Bounds, ltrFormat)
                    End Select
                End If
            End Using
        Else
            ' Column 0 here uses flat LightGray on odd rows instead of the gradient. Its text sits
            ' 1 px lower and keeps any line breaks.
            If e.ColumnIndex = 0 Then
                If e.Item.Selected = False Then
                    If (e.Item.Index Mod 2 = 0) Then
                        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                    Else
                        e.Graphics.FillRectangle(Brushes.LightGray, e.Bounds)
                    End If
                Else
                    Dim rc As Rectangle = e.Bounds
                    rc.Inflate(0, -1)
                    e.Graphics.FillRectangle(New SolidBrush(Colores.color1), rc)
                End If

                Dim x As Integer = e.Bounds.Left + 18
                Dim y As Integer = e.Bounds.Top + 1
                Select Case Columns(e.ColumnIndex).TextAlign
                    Case HorizontalAlignment.Right
                        e.Graphics.DrawString(e.SubItem.Text, e.Item.Font, New SolidBrush(e.Item.ForeColor), e.Bounds.Left + 18, e.Bounds.Top + 1, New StringFormat(StringFormatFlags.DirectionRightToLeft Or StringFormatFlags.DisplayFormatControl Or StringFormatFlags.LineLimit))
                    Case Else
                        e.Graphics.DrawString(e.SubItem.Text, e.Item.Font, New SolidBrush(e.Item.ForeColor), e.Bounds.Left + 18, e.Bounds.Top + 1, New StringFormat(StringFormatFlags.DisplayFormatControl Or StringFormatFlags.LineLimit))
                End Select
                If Me.SmallImageList IsNot Nothing AndAlso e.Item.ImageIndex >= 0 Then
                    e.Graphics.DrawImage(Me.SmallImageList.Images(e.Item.ImageIndex), e.Bounds.Left, e.Bounds.Top, 16, 16)
                End If
            Else
                ' Middle columns use flat LightGray on odd rows. The gradient appears only in the
                ' last column.
                If e.Item.Selected = False Then
                    If (e.Item.Index Mod 2 = 0) Then
                        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                    Else
                        Dim myBrush As New System.Drawing.Drawing2D.LinearGradientBrush(e.Item.Bounds, Color.LightGray, Color.White, Drawing2D.LinearGradientMode.Horizontal)
                        e.Graphics.FillRectangle(Brushes.LightGray, e.Bounds)
                    End If
                Else
                    Dim rc As Rectangle = e.Bounds
                    rc.Inflate(0, -1)
                    e.Graphics.FillRectangle(New SolidBrush(Colores.color1), rc)
                End If

                Select Case Columns(e.ColumnIndex).TextAlign
                    Case HorizontalAlignment.Right
                        e.Graphics.DrawString(Replace(e.SubItem.Text, vbCrLf, Chr(127)), e.Item.Font, New SolidBrush(e.Item.ForeColor), e.Bounds, New StringFormat(StringFormatFlags.DirectionRightToLeft Or StringFormatFlags.DisplayFormatControl Or StringFormatFlags.LineLimit))
                    Case Else
                        e.Graphics.DrawString(Replace(e.SubItem.Text, vbCrLf, Chr(127)), e.Item.Font, New SolidBrush(e.Item.ForeColor), e.Bounds, New StringFormat(StringFormatFlags.DisplayFormatControl Or StringFormatFlags.LineLimit))
                End Select
            End If

        End If
    End Sub

#End Region

    Private Sub usrListView_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character code 13 is the Enter key.
        If Asc(e.KeyChar) = 13 Then
            If Me.SelectedItems.Count = 1 Then
                RaiseEvent Activo(Me.SelectedItems(0))
            End If
        End If
    End Sub


    Private Sub InitializeComponent()
        ' 
        'usrListView
        ' 
        Me.FullRowSelect = True
        Me.HideSelection = False
        Me.View = System.Windows.Forms.View.Details

    End Sub

    Private Sub usrListView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Clicks equals 2 on the second press of a double-click, when the selection from the first
        ' click is already in place.
        If e.Clicks = 2 And e.Button = Windows.Forms.MouseButtons.Left Then
            If Me.SelectedItems.Count = 1 Then
                RaiseEvent Activo(Me.SelectedItems(0))
            End If
        End If
    End Sub

End Class
