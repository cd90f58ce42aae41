' Fills the events combo box with the names of the scheduled event messages and exposes the id of
' whichever one the user picks. On load it adds an icon, builds the list and subscribes to the
' global event source, rebuilding the list whenever a scheduled-task or event configuration event
' arrives. Each load keeps the message objects in a Collection in the same order as the combo
' items, so a combo index can be mapped back to its object. Items are owner-drawn with a page
' icon, a colour swatch and the item text.
Imports Eventos
Imports System.Data.OleDb
Imports garverix.TareaProgramada

Public Class ctrEnviarEvento

    ''' <summary>
    ''' Holds the MensajeEvento objects in the order their names were added to cmbEnventos; it is
    ''' replaced, not appended to, on every reload.
    ''' </summary>
    Private _colecion As Collection
    Private _IdEvento As Long = 0
    Public ReadOnly Property IdEvento() As Long
        Get
            Return _IdEvento
        End Get
    End Property

    Private Sub ctrEnviarEvento_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    Private Sub ctrEnviarProgramado_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ImageList1.Images.Add(My.Resources.eventos_icon)

        loadEventos()

        AddHandler evento.EventReceived, AddressOf NuevoEvento
    End Sub

    Private Sub NuevoEvento(ByVal e As clsEvent.eModoEvent, ByVal texto As String)
        Select Case e
            Case clsEvent.eModoEvent.TareasProgramadasCFG, clsEvent.eModoEvent.EventosCFG
                loadEventos()
        End Select
    End Sub

    Private Sub loadEventos()
        Dim tareasProgramadas As New TareaProgramada.MensajesEventos

        cmbEnventos.Items.Clear()
        ' The combo items and the collection are cleared and rebuilt together so their positions
        ' stay aligned.
        _colecion = New Collection

        For Each tarea As TareaProgramada.MensajeEvento In tareasProgramadas
            _colecion.Add(tarea)
            cmbEnventos.Items.Add(tarea.Nombre)
        Next

    End Sub
    ''' <summary>
    ''' Paints one combo item: a coloured, bordered background when it is selected in the drop-down
    ''' list, otherwise white, then the icon, swatch and text.
    ''' </summary>
    Private Sub cmbEnventos_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbEnventos.DrawItem
        Dim g As Graphics = e.Graphics
        Dim textBrush As Brush = SystemBrushes.WindowText
        Dim Selected As Boolean = (e.State And DrawItemState.Selected) <> 0
        Dim ComboBoxEdit As Boolean = (e.State And DrawItemState.ComboBoxEdit) <> 0

        Dim rect As Rectangle = e.Bounds
        rect.Inflate(-1, -1)

        ' fondo del item
        Dim bkBrush As Brush
        If Selected And Not ComboBoxEdit Then
            bkBrush = New SolidBrush(Colores.color1)
            g.FillRectangle(bkBrush, rect)
            bkBrush.Dispose()
            Using borderPen As New Pen(Colores.color2)
                g.DrawRectangle(borderPen, rect)
            End Using
        Else
            bkBrush = Brushes.White
            g.FillRectangle(bkBrush, e.Bounds)
        End If
        textBrush = Nothing
        bkBrush = Nothing
        rect = Nothing
        ' texto del item
        Dim valor As String
        ' Reading Items.Item(-1) throws when there is no item to draw (index -1), so the text
        ' falls back to an empty string.
        Try
            valor = CType(sender, ComboBox).Items.Item(e.Index)
        Catch ex As Exception
            valor = ""
        End Try
        Dim x As Integer = e.Bounds.Left + 20
        Dim y As Integer = e.Bounds.Top + 1

        ' The swatch colour is looked up by treating the item text as a known colour name.
        Dim _color As Color = Color.FromName(valor)
        Dim myBrush As New SolidBrush(_color)

        If e.Index < 0 Then
            g.DrawImage(My.Resources.page_text, e.Bounds.Left, e.Bounds.Top, 16, 16)
        Else
            g.DrawImage(My.Resources.page_text, e.Bounds.Left, e.Bounds.Top, 16, 16)
        End If

        g.FillRectangle(myBrush, x - 20, y + 2, 10, 10)
        myBrush.Dispose()

        g.DrawString(valor, CType(sender, ComboBox).Font, Brushes.Black, x, y)
    End Sub

    Private Sub cmbEnventos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEnventos.SelectedIndexChanged
        ' Collection is one-based, so combo index 0 maps to item 1; this relies on loadEventos
        ' having filled both in the same order.
        _IdEvento = CType(_colecion.Item(cmbEnventos.SelectedIndex + 1), TareaProgramada.MensajeEvento).DR("IdMensajeProgramado")
    End Sub
End Class
