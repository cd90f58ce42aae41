''' <summary>
''' Wraps a text box that holds semicolon-separated recipients, with a drop-down list box of
''' suggestions taken from the items of ListViewAgendaActiva. On every key up except the arrows and
''' Enter, mostrarLista finds the segment at the caret, stores its bounds in ini and fin, and fills
''' ListBox1 with matching items. Enter in either control then splices the chosen suggestion back
''' between those bounds. Drag-and-drop, pasting and the EventReceived handler append entries
''' instead, adding a separator when one is needed. A dark-gray fore color marks the default text
''' shown in an empty box, and each path that adds real text first clears it and turns the color
''' black.
''' </summary>
Public Class ctrAutoCompleteTextBox


    ''' <summary>
    ''' ini and fin hold the start and end offsets of the segment being completed. mostrarLista sets
    ''' them, and both Enter handlers read them, so they only describe the text as it was at the
    ''' last refresh.
    ''' </summary>
    Private ini As Long = -1
    Private fin As Long = -1
    Private pos As Long = -1
    ''' <summary>
    ''' Default text that Leave shows in an empty box. TextChanged strips this exact string out of
    ''' any text added while it shows.
    ''' </summary>
    Private TextoDefecto As String = "número/s de móvil o Doble Click sobre contacto de la agenda."
    Private MostratDefecto As Boolean = True
    Private _TieneAgenda As Boolean = True
    Public Property TieneAgenda() As Boolean
        Get
            Return _TieneAgenda
        End Get
        Set(ByVal value As Boolean)
            _TieneAgenda = value
            ' Only the stored string changes here. The new wording appears the next time Leave or
            ' empty finds the box empty.
            If _TieneAgenda = False Then
                TextoDefecto = "Número/s de móvil."
            Else
                TextoDefecto = "número/s de móvil o Doble Click sobre contacto de la agenda."
            End If
        End Set
    End Property

    ''' <summary>
    ''' Runs the Leave logic directly after clearing, so the default text, gray color and hidden
    ''' list come back without a focus change.
    ''' </summary>
    Public Sub empty()
        Me.TextBox1.Text = ""
        TextBox1_Leave(Nothing, Nothing)
    End Sub

    Private Sub TextBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox1.DragDrop
        Dim i As Integer
        Dim item As System.Windows.Forms.ListViewItem
        Dim str As New Text.StringBuilder
        Dim listaagenda, listacontactos As Lista

        ' Entries are built only when the drag data offers the ListView selected-items format, so
        ' drops from other sources append nothing new.
        For i = 0 To e.Data.GetFormats().Length - 1
            If e.Data.GetFormats()(i).ToString = "System.Windows.Forms.ListView+SelectedListViewItemCollection" Then
                If ListViewAgendaActiva.Tag = "1" Then
                    For Each item In ListViewAgendaActiva.SelectedItems
                        If (Me.TextBox1.ForeColor = Color.DarkGray) Or (Me.TextBox1.Text.Trim = "") Or (Me.TextBox1.Text.Trim.EndsWith(";")) Then
                            If ListViewAgendaActiva.Name = "UsrListView1" Then
                                ' In UsrListView1, items with ImageIndex 0 get their tag's "movil"
                                ' value in angle brackets. For example "Ana" with movil "123"
                                ' becomes "Ana<123>; ", and other images give the name alone.
                                If item.ImageIndex = 0 Then
                                    str.Append(item.Text & "<" & item.Tag("movil") & ">" & "; ")
                                Else
                                    str.Append(item.Text & "; ")
                                End If
                            Else
                                ' For other list views, a Lista is built from the tag's
                                ' "idlistacontactos" and its contact count goes before the name,
                                ' e.g. " <3 contactos>Amigos; ".
                                listaagenda = New Lista(CLng(item.Tag("idlistacontactos")))
                                str.Append(" <" & listaagenda.Contactos.Count & " contactos>" & item.Text & "; ")
                            End If
                        Else
                            If ListViewAgendaActiva.Name = "UsrListView1" Then
                                If item.ImageIndex = 0 Then
                                    str.Append(item.Text & "<" & item.Tag("movil") & ">" & "; ")
                                Else
                                    str.Append(item.Text & "; ")
                                End If
                            Else
                                listacontactos = New Lista(CLng(item.Tag("idlistacontactos")))
                                str.Append(" <" & listacontactos.Contactos.Count & " contactos>" & item.Text & "; ")
                            End If
                        End If
                    Next
                Else
                    ' When the active list view's Tag isn't "1", each selected item's Tag is taken
                    ' as the entry text as it stands.
                    For Each item In ListViewAgendaActiva.SelectedItems
                        str.Append(item.Tag & "; ")
                    Next
                End If
            End If
        Next
        ' The default text is cleared first so the dropped entries don't land after it.
        If Me.TextBox1.ForeColor = Color.DarkGray Then
            Me.TextBox1.Text = ""
            Me.TextBox1.ForeColor = Color.Black
        End If
        ' "; " is inserted only when the current text is nonblank and doesn't already end in ";".
        ' For example, "Ana<123>" plus a dropped "Luis; " gives "Ana<123>; Luis; ".
        Me.TextBox1.Text = Me.TextBox1.Text & IIf(Me.TextBox1.Text.Trim.EndsWith(";") Or Me.TextBox1.Text.Trim = "", "", "; ") & str.ToString
    End Sub
    Private Sub TextBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox1.DragEnter
        Dim i As Integer
        ' Without this format the drag effect is left unset, so dropping other data is refused and
        ' DragDrop doesn't run.
        For i = 0 To e.Data.GetFormats().Length - 1
            If e.Data.GetFormats()(i).ToString = "System.Windows.Forms.ListView+SelectedListViewItemCollection" Then
                e.Effect = DragDropEffects.All
            End If
        Next
    End Sub

    Private Sub TextBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Enter
        If Me.TextBox1.ForeColor = Color.DarkGray Then
            Me.TextBox1.Text = ""
            Me.TextBox1.ForeColor = Color.Black
        End If
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' Ctrl+V goes through PegarToolStripMenuItem_Click so pasted lines are split and joined
        ' with ";". The key is then marked handled and the clipboard is emptied.
        If e.Control Then
            If e.KeyCode = Keys.V Then
                Call PegarToolStripMenuItem_Click(Nothing, Nothing)
                e.Handled = True
                Clipboard.Clear()
            End If
        End If

        ' Down past the last suggestion raises an error that On Error Resume Next skips, so the
        ' selection stays put. Up from the first sets the index to -1, which clears the selection.
        If e.KeyCode = Keys.Down Then
            On Error Resume Next
            ListBox1.SelectedIndex = ListBox1.SelectedIndex + 1
        ElseIf e.KeyCode = Keys.Up Then
            On Error Resume Next
            ListBox1.SelectedIndex = ListBox1.SelectedIndex - 1
        ElseIf e.KeyCode = Keys.Enter Then
            On Error Resume Next
            If Me.ListBox1.Visible Then
                ' The suggestion replaces the text from ini up to fin, and the caret moves to the
                ' end. Tracing "Ana; lu" gives ini 4 and fin 7, so picking "Luis" yields
                ' "Ana;Luis", dropping the space after the ";".
                If ListBox1.SelectedItem <> "" Then
                    Me.TextBox1.Text = Me.TextBox1.Text.Substring(0, ini) + ListBox1.SelectedItem + Me.TextBox1.Text.Substring(fin)
                    Me.ListBox1.Visible = False
                    Me.TextBox1.SelectionStart = Me.TextBox1.Text.Length
                End If
            End If
        Else
        End If
    End Sub

    Private Sub TextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
        ' Arrow keys and Enter are left out so moving through or accepting a suggestion doesn't
        ' rebuild the list underneath it.
        If e.KeyCode = Keys.Down Then
        ElseIf e.KeyCode = Keys.Up Then
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Call mostrarLista()
        End If
    End Sub

    Private Sub mostrarLista()
        If ListViewAgendaActiva Is Nothing Then
            Me.ListBox1.Visible = False
        Else
            If ListViewAgendaActiva.Items.Count = 0 Then
                Me.ListBox1.Visible = False
            Else
                Me.pos = Me.TextBox1.SelectionStart
                Me.fin = Me.TextBox1.Text.IndexOf(";", Me.TextBox1.SelectionStart)
                Me.ListBox1.Visible = False
                ' Suggestions are looked up only when the caret sits just before a ";" or at the
                ' very end with no ";" after it, so editing mid-segment keeps the list hidden.
                If Me.fin = Me.TextBox1.SelectionStart Or (Me.fin = -1 And Me.TextBox1.SelectionStart = Me.TextBox1.Text.Length) Then


                    Me.ListBox1.Items.Clear()
                    Me.ini = -1
                    Try
                        ' The backward search starts at the character before the caret. At caret 0
                        ' that start is -1, which can throw, and the catch leaves ini at -1.
                        Me.ini = Me.TextBox1.Text.LastIndexOf(";", Me.TextBox1.SelectionStart - 1)
                    Catch ex As Exception

                    End Try

                    ' ini moves past the previous ";" or falls back to 0. fin falls back to the
                    ' text length when no ";" follows the caret.
                    If Me.ini = -1 Then Me.ini = 0 Else Me.ini += 1
                    If Me.fin = -1 Then Me.fin = Me.TextBox1.Text.Length
                    ' Mid is 1-based, hence ini + 1. With "Ana; lu", ini 4 and fin 7 take " lu",
                    ' which is trimmed to "lu".
                    Dim txt As String = Mid(Me.TextBox1.Text, Me.ini + 1, Fin - Me.ini).Trim

                    Dim res As Boolean = False
                    Dim item As System.Windows.Forms.ListViewItem
                    Dim listaItem As Lista

                    For Each item In ListViewAgendaActiva.Items

                        ' An item matches when its text contains the segment ignoring case and
                        ' starts with the same letter. So "lu" matches "Lucas" but not "Salud",
                        ' and an empty segment matches nothing.
                        If ((InStr(1, LCase(item.Text), LCase(txt), CompareMethod.Text)) And (Mid(LCase(txt), 1, 1) = Mid(LCase(item.Text), 1, 1)) And (txt <> "")) Then
                            ' Suggestion text follows the list view's name. UsrListView1 adds the
                            ' mobile for ImageIndex 0, UsrListView2 adds the Lista contact count
                            ' after the name, and any other view gives the name alone.
                            If ListViewAgendaActiva.Name = "UsrListView1" Then
                                If item.ImageIndex = 0 Then
                                    Me.ListBox1.Items.Add(item.Text & " <" & item.Tag("movil") & ">")
                                Else
                                    Me.ListBox1.Items.Add(item.Text)
                                End If
                            ElseIf ListViewAgendaActiva.Name = "UsrListView2" Then
                                listaItem = New Lista(CLng(item.Tag("idlistacontactos")))
                                Me.ListBox1.Items.Add(item.Text & " <" & listaItem.Contactos.Count & " contactos>")
                            Else
                                Me.ListBox1.Items.Add(item.Text)
                            End If
                            res = True
                        End If
                    Next

                    ' The list shows only when at least one item matched, and its VisibleChanged
                    ' handler then resizes the control.
                    If res Then Me.ListBox1.Visible = True

                End If

            End If

        End If

    End Sub

    Private Sub ListBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox1.DrawItem

        Dim gr As Graphics
        gr = e.Graphics

        Dim tc As Brush
        tc = SystemBrushes.WindowText

        Dim RectBrush As Brush
        ' Selected rows get a Colores.Color1 fill and a Colores.Color2 border inside bounds shrunk
        ' by one pixel. Other rows are filled white over their full bounds.
        Dim IsSelected As Boolean = ((e.State And DrawItemState.Selected) = DrawItemState.Selected)
        Dim IsComboBoxEdit As Boolean = ((e.State And DrawItemState.ComboBoxEdit) = DrawItemState.ComboBoxEdit)
        Dim r As Rectangle = e.Bounds
        r.Inflate(-1, -1)

        If IsSelected And Not IsComboBoxEdit Then
            RectBrush = New SolidBrush(Colores.Color1)
            gr.FillRectangle(RectBrush, r)
            Using p As New Pen(Colores.Color2)
                gr.DrawRectangle(p, r)
            End Using
            RectBrush.Dispose()
        Else
            RectBrush = Brushes.White
            gr.FillRectangle(RectBrush, e.Bounds)
        End If

        tc = Nothing
        RectBrush = Nothing
        r = New Rectangle

        Dim item As String
        Try
            ' An index outside Items, such as -1 on an empty list, throws here, and the catch
            ' draws an empty string instead.
            item = DirectCast(sender, System.Windows.Forms.ListBox).Items(e.Index)
        Catch
            item = ""
        End Try

        Dim x As Integer = e.Bounds.Left + 1
        Dim y As Integer = e.Bounds.Top + 1
        Dim col As Color

        col = Color.FromName(item)

        Dim multiBrush As SolidBrush = New SolidBrush(col)

        e.Graphics.FillRectangle(multiBrush, x - 20, y + 2, 10, 10)
        multiBrush.Dispose()

        ' Text is drawn in black with the list box's font, one pixel in from the row's top-left
        ' corner.
        e.Graphics.DrawString(item, Me.ListBox1.Font, Brushes.Black, x, y)
    End Sub

    Private Sub ListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyDown
        ' Same splice as the text box's Enter, for when focus has moved into the list. It uses the
        ' ini and fin from the last mostrarLista.
        If e.KeyCode = Keys.Enter Then
            On Error Resume Next
            If Me.ListBox1.Visible Then
                If ListBox1.SelectedItem <> "" Then
                    Me.TextBox1.Text = Me.TextBox1.Text.Substring(0, ini) + ListBox1.SelectedItem + Me.TextBox1.Text.Substring(fin)
                    Me.ListBox1.Visible = False
                    Me.TextBox1.SelectionStart = Me.TextBox1.Text.Length
                End If
            End If
        Else
        End If
    End Sub

    Private Sub ListBox1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.VisibleChanged
        If Me.ListBox1.Visible Then
            Me.Height = 38
            ' 38 fits the text box alone, while 62, 78 and 88 make room for one, two, or three or
            ' more suggestion rows.
            If Me.ListBox1.Items.Count = 1 Then
                Me.Height = 62
            ElseIf Me.ListBox1.Items.Count = 2 Then
                Me.Height = 78
            Else
                Me.Height = 88
            End If
        Else
            Me.Height = 38
        End If

    End Sub

    Private Sub ctrAutoCompleteTextBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Subscribes NewEvento to evento.EventReceived, then applies the Leave logic so a box that
        ' starts empty shows the default text.
        AddHandler evento.EventReceived, AddressOf NewEvento
        Call TextBox1_Leave(Nothing, Nothing)
    End Sub

    Private Sub NewEvento(ByVal e As clsEvent.eModoEvent, ByVal texto As String)
        ' Only AddContactoEnEnvio is acted on. The default text is cleared, then texto becomes the
        ' whole text or is appended after "; " unless the text already ends in ";".
        Select Case e
            Case clsEvent.eModoEvent.AddContactoEnEnvio
                If Me.TextBox1.ForeColor = Color.DarkGray Then
                    Me.TextBox1.Text = ""
                    Me.TextBox1.ForeColor = Color.Black
                End If
                If Me.TextBox1.Text.Length = 0 Then
                    Me.TextBox1.Text = texto
                Else
                    Me.TextBox1.Text = Me.TextBox1.Text & IIf(Me.TextBox1.Text.Trim.EndsWith(";"), "", "; ") & texto
                End If
        End Select
    End Sub

    Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Leave
        If Me.TextBox1.Text = "" Then
            ' Text is set before the color turns gray, so the TextChanged it fires sees a black
            ' box and doesn't strip the default text straight back out.
            Me.TextBox1.Text = TextoDefecto
            Me.TextBox1.ForeColor = Color.DarkGray
        End If
        ' Leaving always hides the suggestions, even when the box keeps user text.
        Me.ListBox1.Visible = False
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If Me.TextBox1.ForeColor = Color.DarkGray Then
            Me.TextBox1.ForeColor = Color.Black
            ' Any text assigned while the placeholder is showing, such as a number set from another
            ' screen, has the placeholder removed from it here.
            Me.TextBox1.Text = Replace(Me.TextBox1.Text, TextoDefecto, "")
        End If
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Each menu item is enabled only when its action can do something: text on the clipboard,
        ' an undo step, or a selection.
        Me.PegarToolStripMenuItem.Enabled = Clipboard.ContainsText
        Me.DeshacerToolStripMenuItem.Enabled = Me.TextBox1.CanUndo
        Me.CortarToolStripMenuItem.Enabled = Me.TextBox1.SelectedText <> ""
        Me.CopiarToolStripMenuItem.Enabled = Me.TextBox1.SelectedText <> ""

    End Sub

    Private Sub DeshacerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeshacerToolStripMenuItem.Click
        If Me.TextBox1.CanUndo Then
            Me.TextBox1.Undo()
            ' Clearing the undo buffer makes CanUndo false, so the menu item stays disabled until
            ' the next edit.
            Me.TextBox1.ClearUndo()
        End If
    End Sub

    Private Sub CortarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripMenuItem.Click
        If Me.TextBox1.SelectedText <> "" Then Me.TextBox1.Cut()
    End Sub

    Private Sub CopiarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopiarToolStripMenuItem.Click

        If Me.TextBox1.SelectionLength > 0 Then Me.TextBox1.Copy()

    End Sub

    Private Sub PegarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PegarToolStripMenuItem.Click
        Dim s As String
        Dim a() As String
        ' Line feeds are removed and the text is split on carriage returns. Each nonblank trimmed
        ' line is appended with a ";" before it when needed, and every "+" in a line that starts
        ' with one becomes "00". For example "+12\r\n34" pasted into "Ana" gives "Ana;0012;34".
        If Clipboard.GetDataObject.GetDataPresent(DataFormats.Text) Then
            s = Clipboard.GetText
            s = s.Replace(vbLf, "")
            a = Split(s, vbCr)
            For Each s In a
                s = s.Trim
                If s.Length > 0 Then
                    If s.StartsWith("+") Then
                        s = s.Replace("+", "00")
                    End If
                    If Me.TextBox1.Text.Length > 0 And Not Me.TextBox1.Text.Trim.EndsWith(";") Then
                        Me.TextBox1.AppendText(";")
                    End If
                    Me.TextBox1.AppendText(s)
                End If
            Next
        End If

    End Sub

    Private Sub SeleccionarTodoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeleccionarTodoToolStripMenuItem.Click

        ' Selects the whole text, including the default text when it is showing.
        Me.TextBox1.SelectAll()

    End Sub

End Class
