' Implements a user control for composing an SMS text: a text box with a grey placeholder, a live
' character counter that adds the current account's start and end texts, and a notice giving the
' number of SMS parts once the total passes 160. The placeholder state is carried by the text
' box's DarkGray fore colour, which the Enter, Leave, TextChanged and ForeColorChanged handlers
' all test or set, so the order of their effects matters. Account changes and predefined-message
' changes arrive through the shared Eventos.evento object subscribed in Load. Menu items edit the
' text, insert $ tokens, manage predefined messages and save three gender labels in user
' configuration through clsConfig.
Imports System.Windows.Forms

Public Class ctrEnvioTexto

    ''' <summary>
    ''' Placeholder shown in grey when the box is empty; TextChanged strips it out if real text is
    ''' added while the box is still grey.
    ''' </summary>
    Const TextoDefecto As String = "Texto del mensaje."
    Private _textoINI, _textoFIN As String
    ''' <summary>
    ''' Extra characters that the account's start and end texts add to the message; every counter
    ''' update adds it to the box length.
    ''' </summary>
    Private _TAMColetilla As Long

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Clears only the text; unlike empty it does not restore the placeholder, though the
    ''' TextChanged handler still refreshes the counter.
    ''' </summary>
    Public Sub vaciar()
        txtMensaje.Text = ""
    End Sub

    Public Sub LoadCuenta(ByVal cuenta As Cuenta)
        _textoINI = cuenta.DR("TextInicio")
        _textoFIN = cuenta.DR("TextFinal")
        ' Each non-empty trimmed part adds its length plus one: start 'Hola' (4) with end 'Adiós'
        ' (5) gives 4+5+2 = 11, start 'Hola' alone gives 4+0+1 = 5, and both blank give 0.
        If _textoINI.Trim.Length = 0 And _textoFIN.Trim.Length = 0 Then
            _TAMColetilla = 0
        ElseIf _textoINI.Trim.Length = 0 And _textoFIN.Trim.Length > 0 Then
            _TAMColetilla = _textoINI.Trim.Length + _textoFIN.Trim.Length + 1
        ElseIf _textoINI.Trim.Length > 0 And _textoFIN.Trim.Length = 0 Then
            _TAMColetilla = _textoINI.Trim.Length + _textoFIN.Trim.Length + 1
        Else
            _TAMColetilla = _textoINI.Trim.Length + _textoFIN.Trim.Length + 2
        End If
        ' The counter is refreshed here because the account may change after text has already been
        ' typed.
        Dim tot As Long = txtMensaje.Text.Length + _TAMColetilla
        usrLabel3.Texto = "(" & tot & ")" & IIf(_TAMColetilla > 0, " Incluye inicio/fin", "")
    End Sub

    Private Sub ctrEnvioTexto_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.BackColorChanged
        ' Keeps the counter label's background matching the control's.
        usrLabel3.BackColor = Me.BackColor
    End Sub

    Private Sub ctrEnvioTexto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs the Leave logic first so an empty box starts with the grey placeholder and the save
        ' item disabled.
        txtMensaje_Leave(Nothing, Nothing)
        usrLabel3.ForeColor = Template.Colores.Texto2a
        Label1.ForeColor = Template.Colores.Texto1a

        loadPredefinidos()
        ' These handlers keep the coletilla and the predefined list in step with changes raised
        ' elsewhere in the program.
        AddHandler Eventos.evento.EventCuentaEnvioCambio, AddressOf CambioCuenta
        AddHandler Eventos.evento.EventReceived, AddressOf nuevoEvento
    End Sub

    ''' <summary>
    ''' Rebuilds the combo with a prompt at index 0 followed by each stored message; the combo is
    ''' disabled when there are none, and selecting index 0 keeps the prompt shown.
    ''' </summary>
    Private Sub loadPredefinidos()
        cmbPredefinidos.Items.Clear()
        cmbPredefinidos.Items.Add("Seleccionar mensaje predefinido")
        Dim lista As New MensajesPredefinidos
        cmbPredefinidos.Enabled = lista.Count > 0
        For Each item As MensajePredefinido In lista
            cmbPredefinidos.Items.Add(item.DR("mensaje"))
        Next
        cmbPredefinidos.SelectedItem = cmbPredefinidos.Items(0)
    End Sub

    Private Sub nuevoEvento(ByVal modoEvent As Eventos.clsEvent.eModoEvent, ByVal texto As String)
        ' Only CambioMensajesPredefinidos is acted on; every other event mode is ignored.
        Select Case modoEvent
            Case Eventos.clsEvent.eModoEvent.CambioMensajesPredefinidos
                loadPredefinidos()
        End Select
    End Sub

    Private Sub CambioCuenta(ByVal modoEvent As garverix.Eventos.clsEvent.eModoEvent, ByVal cuenta As Cuenta)
        If cuenta Is Nothing Then
            _textoINI = ""
            _textoFIN = ""
        Else
            ' Any failure reading the account fields is treated as the account having no start or
            ' end text.
            Try
                _textoINI = cuenta.DR("TextInicio")
                _textoFIN = cuenta.DR("TextFinal")
            Catch ex As Exception
                _textoINI = ""
                _textoFIN = ""
            End Try
            If _textoINI.Trim.Length = 0 And _textoFIN.Trim.Length = 0 Then
                _TAMColetilla = 0
            ElseIf _textoINI.Trim.Length = 0 And _textoFIN.Trim.Length > 0 Then
                _TAMColetilla = _textoINI.Trim.Length + _textoFIN.Trim.Length + 1
            ElseIf _textoINI.Trim.Length > 0 And _textoFIN.Trim.Length = 0 Then
                _TAMColetilla = _textoINI.Trim.Length + _textoFIN.Trim.Length + 1
            Else
                _TAMColetilla = _textoINI.Trim.Length + _textoFIN.Trim.Length + 2
            End If
            Dim tot As Long = txtMensaje.Text.Length + _TAMColetilla
            usrLabel3.Texto = "(" & tot & ")" & IIf(_TAMColetilla > 0, " Incluye inicio/fin", "")
            ' The SMS-count notice is shown only when the total exceeds 160.
            Label1.Visible = tot > 160
        End If
    End Sub

    Private Sub txtMensaje_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMensaje.Enter
        ' Grey means the placeholder is showing, so focusing the box clears it and switches to
        ' black before typing starts.
        If txtMensaje.ForeColor = Color.DarkGray Then
            txtMensaje.ForeColor = Color.Black
            txtMensaje.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Clears the text and then applies the Leave logic, which puts the placeholder back.
    ''' </summary>
    Public Sub empty()
        txtMensaje.Text = ""
        txtMensaje_Leave(Nothing, Nothing)
    End Sub

    Private Sub txtMensaje_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMensaje.Leave
        ' Setting the placeholder text raises TextChanged while the colour is not yet grey, which
        ' enables MenuItem11. For that reason, disabling it and applying the grey colour (which
        ' hides the counter through ForeColorChanged) must come after the assignment.
        If txtMensaje.Text = "" Then
            txtMensaje.Text = TextoDefecto
            txtMensaje.ForeColor = Color.DarkGray
            MenuItem11.Enabled = False
        End If
    End Sub

    Private Sub txtMensaje_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMensaje.TextChanged
        ' Text set in code while the box is grey, for example from the predefined combo, still
        ' contains the placeholder. The colour turns black before the Text assignment so the
        ' re-entrant TextChanged it raises skips this branch and only recounts.
        If txtMensaje.ForeColor = Color.DarkGray Then
            txtMensaje.ForeColor = Color.Black
            txtMensaje.Text = Replace(txtMensaje.Text, TextoDefecto, "")
        End If
        Dim tot As Long = txtMensaje.Text.Length + _TAMColetilla
        usrLabel3.Texto = "(" & tot & ")" & IIf(_TAMColetilla > 0, " Incluye inicio/fin", "")
        Label1.Visible = (tot > 160)
        If tot > 160 Then
            ' Integer ceiling division by 153: a total of 161 gives (160\153)+1 = 2, 306 gives 2,
            ' and 307 gives 3.
            Dim Peticiones_SMS As Integer = ((tot - 1) \ 153) + 1
            Label1.Text = "Necesita " & Peticiones_SMS & " SMS para enviar este mensaje"
        End If
        ' Save-as-predefined and select-all are offered only when the box holds text.
        MenuItem11.Enabled = txtMensaje.Text.Length > 0
        MenuItem8.Enabled = MenuItem11.Enabled
    End Sub

    ''' <summary>
    ''' Drops the coletilla, recounts on the plain text length, and lays Label1 out from x = 265 to
    ''' 2 pixels short of the control's right edge.
    ''' </summary>
    Public Sub TEXTChange()
        _TAMColetilla = 0
        txtMensaje_TextChanged(Nothing, Nothing)
        Label1.Left = 265
        Label1.Width = Me.Width - Label1.Left - 2
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        txtMensaje.Undo()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        txtMensaje.Cut()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        txtMensaje.Copy()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        txtMensaje.Paste()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        txtMensaje.Select(0, txtMensaje.Text.Length)
    End Sub

    Private Sub txtMensaje_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMensaje.MouseMove
        ' Cut and copy are enabled according to the selection as the mouse moves over the box.
        MenuItem3.Enabled = txtMensaje.SelectedText.Length > 0
        MenuItem4.Enabled = MenuItem3.Enabled
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        ' After confirmation, a MensajePredefinido created with 0 gets the current text in its
        ' mensaje field and is written with update; only a HayError result is reported to the
        ' user.
        If MsgBox("¿Está seguro que desea guardar este mensaje como Predefinido?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, ApplicationName) = MsgBoxResult.Yes Then
            Dim o As New MensajePredefinido(0)
            o.DR("mensaje") = txtMensaje.Text
            If o.update.HayError Then
                MsgBox("Error al grabar en el sistema", MsgBoxStyle.Exclamation, ApplicationName)
            End If
            o = Nothing
        End If
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        ' The dialog's Agregar event feeds the chosen text to agregarTexto; the form is shown
        ' modally and disposed once it closes.
        Dim frm As New frmSelectMensajePredefinido
        AddHandler frm.Agregar, AddressOf agregarTexto
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub agregarTexto(ByVal texto As String)
        ' Replaces, rather than appends to, the box text and puts the caret at the end.
        txtMensaje.Text = texto
        txtMensaje.SelectionStart = txtMensaje.Text.Length
    End Sub

    Public Sub repaint()
        usrLabel3.repaint()
    End Sub

    Private Sub cmbPredefinidos_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbPredefinidos.DrawItem
        Dim g As Graphics = e.Graphics
        Dim foreBrush As Brush = SystemBrushes.WindowText
        Dim isSelected As Boolean = (e.State And DrawItemState.Selected) <> 0
        ' The ComboBoxEdit flag marks the closed edit area, which is painted white even when its
        ' item is selected.
        Dim isCombo As Boolean = (e.State And DrawItemState.ComboBoxEdit) <> 0
        Dim rc As Rectangle = e.Bounds
        ' The highlight rectangle is inset 1 pixel so its border stays inside the item bounds.
        rc.Inflate(-1, -1)
        Dim backBrush As Brush
        If isSelected And Not isCombo Then
            backBrush = New SolidBrush(colores.color1)
            g.FillRectangle(backBrush, rc)
            Using p As New Pen(colores.color2)
                g.DrawRectangle(p, rc)
            End Using
            backBrush.Dispose()
        Else
            backBrush = Brushes.White
            g.FillRectangle(backBrush, e.Bounds)
        End If
        foreBrush = Nothing
        backBrush = Nothing
        rc = Nothing
        Dim clr As String
        Try
            ' An index of -1, given when there is no item to draw, makes the lookup throw, so the
            ' text falls back to empty.
            clr = cmbPredefinidos.Items(e.Index)
        Catch ex As Exception
            clr = ""
        End Try
        ' Text starts 20 pixels in, leaving room for the 16x16 icon drawn at the item's left edge.
        Dim x As Integer = e.Bounds.Left + 20
        Dim y As Integer = e.Bounds.Top + 1
        Dim c As Color = color.FromName(clr)
        Dim s As New SolidBrush(c)
        g.FillRectangle(s, x - 20, y + 2, 10, 10)
        s.Dispose()
        g.DrawImage(My.Resources.page_text, e.Bounds.Left, e.Bounds.Top, 16, 16)
        g.DrawString(clr, cmbPredefinidos.Font, Brushes.Black, x, y)
    End Sub

    Private Sub cmbPredefinidos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPredefinidos.SelectedIndexChanged
        ' Index 0 is the prompt. Any other choice appends its message and resets to the prompt,
        ' which raises this event again with index 0 and so does nothing.
        If cmbPredefinidos.SelectedIndex <> 0 Then
            txtMensaje.Text &= cmbPredefinidos.Items(cmbPredefinidos.SelectedIndex)
            cmbPredefinidos.SelectedItem = cmbPredefinidos.Items(0)
            txtMensaje.Focus()
            txtMensaje.SelectionStart = txtMensaje.Text.Length
        End If
    End Sub

    Private Sub txtMensaje_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMensaje.ForeColorChanged
        usrLabel3.Visible = txtMensaje.ForeColor <> Color.DarkGray
    End Sub

    ''' <summary>
    ''' This handler and the token handlers after it put a literal $ token at the caret, replacing
    ''' any selected text.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        txtMensaje.SelectedText = "$tratamiento"
    End Sub

    Private Sub NombreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NombreToolStripMenuItem.Click
        txtMensaje.SelectedText = "$nombre"
    End Sub

    Private Sub ApellidosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApellidosToolStripMenuItem.Click
        txtMensaje.SelectedText = "$apellidos"
    End Sub

    Private Sub MovilToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MovilToolStripMenuItem.Click
        txtMensaje.SelectedText = "$móvil"
    End Sub

    Private Sub AliasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AliasToolStripMenuItem.Click
        txtMensaje.SelectedText = "$alias"
    End Sub

    Private Sub EmailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailToolStripMenuItem.Click
        txtMensaje.SelectedText = "$email"
    End Sub

    Private Sub LocalizacionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocalizacionToolStripMenuItem.Click
        txtMensaje.SelectedText = "$loc"
    End Sub

    Private Sub EtiquetasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EtiquetasToolStripMenuItem.Click
        txtMensaje.SelectedText = "$etiquetas"
    End Sub

    Private Sub NotasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotasToolStripMenuItem.Click
        txtMensaje.SelectedText = "$notas"
    End Sub

    Private Sub InsertarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripMenuItem.Click
        txtMensaje.SelectedText = "$tts"
    End Sub

    Private Sub ToolStripTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.GotFocus, ToolStripTextBox2.GotFocus, ToolStripTextBox3.GotFocus
        ' An InactiveCaption fore colour marks a gender box still showing its default label, which
        ' gaining focus clears; sender is used late-bound because the handler serves all three
        ' boxes.
        If CType(sender.ForeColor, Color) = SystemColors.InactiveCaption Then
            sender.Text = ""
            sender.ForeColor = SystemColors.ControlText
        End If
    End Sub

    Private Sub ToolStripTextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.LostFocus
        ' An empty box goes back to its grey default label and stores an empty value under
        ' txtgeneroH, so disableGenero keeps the default next time; otherwise the typed text is
        ' stored.
        Dim c As New clsConfig
        If ToolStripTextBox1.Text = "" Then
            ToolStripTextBox1.Text = "Hombre"
            ToolStripTextBox1.ForeColor = SystemColors.InactiveCaption
            c.write(clsConfig.TipoConfig.usuario, "txtgeneroH", "")
        Else
            c.write(clsConfig.TipoConfig.usuario, "txtgeneroH", ToolStripTextBox1.Text)
        End If
        c = Nothing
    End Sub

    Private Sub ToolStripTextBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox2.LostFocus
        ' Same pattern as the first box, for the txtgeneroM key and the 'Mujer' label.
        Dim c As New clsConfig
        If ToolStripTextBox2.Text = "" Then
            ToolStripTextBox2.Text = "Mujer"
            ToolStripTextBox2.ForeColor = SystemColors.InactiveCaption
            c.write(clsConfig.TipoConfig.usuario, "txtgeneroM", "")
        Else
            c.write(clsConfig.TipoConfig.usuario, "txtgeneroM", ToolStripTextBox2.Text)
        End If
    End Sub

    Private Sub ToolStripTextBox3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox3.LostFocus
        ' Same pattern, for the txtgeneroND key and the 'N.D.' label.
        Dim c As New clsConfig
        If ToolStripTextBox3.Text = "" Then
            ToolStripTextBox3.Text = "N.D."
            ToolStripTextBox3.ForeColor = SystemColors.InactiveCaption
            c.write(clsConfig.TipoConfig.usuario, "txtgeneroND", "")
        Else
            c.write(clsConfig.TipoConfig.usuario, "txtgeneroND", ToolStripTextBox3.Text)
        End If
    End Sub

    Public Sub disableGenero()
        ' Locks the three gender boxes and fills each one from its saved value in normal colour;
        ' an empty saved value leaves the current label untouched.
        Dim c As New clsConfig
        ToolStripTextBox1.Enabled = False
        ToolStripTextBox2.Enabled = False
        ToolStripTextBox3.Enabled = False
        If c.read(clsConfig.TipoConfig.usuario, "txtgeneroH") <> "" Then
            ToolStripTextBox1.Text = c.read(clsConfig.TipoConfig.usuario, "txtgeneroH")
            ToolStripTextBox1.ForeColor = SystemColors.ControlText
        End If
        If c.read(clsConfig.TipoConfig.usuario, "txtgeneroM") <> "" Then
            ToolStripTextBox2.Text = c.read(clsConfig.TipoConfig.usuario, "txtgeneroM")
            ToolStripTextBox2.ForeColor = SystemColors.ControlText
        End If
        If c.read(clsConfig.TipoConfig.usuario, "txtgeneroND") <> "" Then
            ToolStripTextBox3.Text = c.read(clsConfig.TipoConfig.usuario, "txtgeneroND")
            ToolStripTextBox3.ForeColor = SystemColors.ControlText
        End If
        c = Nothing
    End Sub

    Private Sub CPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CPToolStripMenuItem.Click
        txtMensaje.SelectedText = "$cp"
    End Sub

    Private Sub EmpresaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmpresaToolStripMenuItem.Click
        txtMensaje.SelectedText = "$empresa"
    End Sub

    Private Sub OperadorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OperadorToolStripMenuItem.Click
        txtMensaje.SelectedText = "$operador"
    End Sub
End Class
