' Handles the main window's menu and toolbar commands and defines two custom ToolStrip renderers.
' Three of the dialog commands open only when SecurityD.SecurityD.SolicitarAcceso allows it and
' _EstamosEnviando is False, so those windows stay shut while a send is running. The
' advanced-search dialog passes numbers back through agregarDestinatarioSendMsg into the recipient
' box of CtrEnvioSMS1. The account selected in CtrViewCuenta1 supplies the data for the
' delivery-status browser and the top-up link. The nested renderers ea and eaa draw by handling
' their own Render events: ea paints toolbar buttons, separators and background, and eaa paints
' menu highlights, text colours, separators and borders.
Option Strict Off


Imports System.Data.SqlClient
Imports System.Threading
Imports System.text
Imports System.Drawing.Drawing2D
Imports dcxmlsendnet
Imports System.Net.Sockets.Socket
Imports System.Net.Sockets


Partial Public Class frmMainNew
    Inherits System.Windows.Forms.Form

    Private Sub SalirToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem3.Click
        Dim _titleMsg = Module1.ApplicationName
        Dim mensaje = "¿Está seguro que desea salir de la Melbeto Mensajes SMS?"
        ' The form closes only when the user answers Yes; any other answer leaves it open.
        If MsgBox(mensaje, CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, MsgBoxStyle), _titleMsg) = MsgBoxResult.Yes Then
            Me.Close()
        End If

    End Sub

    Friend Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click
        ' Because this uses And rather than AndAlso, SolicitarAcceso is called even when a send is
        ' in progress; the dialog opens only if both sides hold.
        If SecurityD.SecurityD.SolicitarAcceso And _EstamosEnviando = False Then
            Dim _frm = New frmCuentas()
            ' reloadCuentas runs whenever the accounts dialog raises changeCuentas, so the main
            ' form can pick up edited accounts.
            AddHandler _frm.changeCuentas, AddressOf reloadCuentas
            _frm.ShowDialog()
        End If
    End Sub

    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        If SecurityD.SecurityD.SolicitarAcceso And _EstamosEnviando = False Then
            Dim _frm = New frmBusquedaAvanzada()

            ' The handler is attached only while the modal dialog is open and is detached once
            ' ShowDialog returns, so each number the dialog sends while open goes into the
            ' recipient box.
            AddHandler _frm.Enviar, AddressOf agregarDestinatarioSendMsg
            _frm.ShowDialog()
            RemoveHandler _frm.Enviar, AddressOf agregarDestinatarioSendMsg
        End If
    End Sub

    ''' <summary>
    ''' Appends one mobile number to the recipient text. Text drawn in DarkGray is treated as not
    ''' real input and cleared first. Example: empty box plus 600111222 gives "600111222"; then
    ''' adding 600333444 gives "600111222; 600333444"; a box holding "600111222;" gets the number
    ''' appended with no extra separator.
    ''' </summary>
    Private Sub agregarDestinatarioSendMsg(ByVal movil As String)
        If CtrEnvioSMS1.CtrAutoCompleteTextBox1.TextBox1.ForeColor = Color.DarkGray Then CtrEnvioSMS1.CtrAutoCompleteTextBox1.TextBox1.Text = ""

        If CtrEnvioSMS1.CtrAutoCompleteTextBox1.TextBox1.Text.Trim = "" Then
            CtrEnvioSMS1.CtrAutoCompleteTextBox1.TextBox1.Text = movil
        ElseIf CtrEnvioSMS1.CtrAutoCompleteTextBox1.TextBox1.Text.Trim.EndsWith(";") Then
            CtrEnvioSMS1.CtrAutoCompleteTextBox1.TextBox1.Text = CtrEnvioSMS1.CtrAutoCompleteTextBox1.TextBox1.Text & movil
        Else
            CtrEnvioSMS1.CtrAutoCompleteTextBox1.TextBox1.Text = CtrEnvioSMS1.CtrAutoCompleteTextBox1.TextBox1.Text & "; " & movil

        End If

    End Sub

    Private Sub VerEstadoDeEntregaDeLosMensajesEnviadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerEstadoDeEntregaDeLosMensajesEnviadosToolStripMenuItem.Click
        If SecurityD.SecurityD.SolicitarAcceso And _EstamosEnviando = False Then
            Try
                ' Any failure here, including a problem with the selected account, is caught and
                ' ignored, so the browser window simply does not appear.
                Dim _Cuenta = DirectCast(Me.CtrViewCuenta1.cmbCuentas.SelectedItem, Cuenta)
                Dim _frm = New frmWebBrowser
                _frm.cargar(_Cuenta, frmWebBrowser.SitiosMelbeto.mensajesenviados)
                _frm.WindowState = FormWindowState.Normal
                _frm.StartPosition = FormStartPosition.CenterParent
                _frm.ShowDialog(Me)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click
        Dim _newfrm = New frmCuentaGoogle
        _newfrm.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        Dim _newfrm = New frmConfigRecepcionMensajes
        _newfrm.ShowDialog()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Try
            ' Option Strict Off lets the selected Object be assigned to Cuenta without a cast;
            ' with no selection, reading _Cuenta.DR throws and the Catch opens the page without
            ' the user parameter.
            Dim _Cuenta As Cuenta = Me.CtrViewCuenta1.cmbCuentas.SelectedItem
            Process.Start("https://pagos.example/recargas/index.php?u=" & _Cuenta.DR("usuario"))
        Catch ex As Exception
            Process.Start("https://pagos.example/recargas/index.php")
        End Try

    End Sub

    ''' <summary>
    ''' Switches the view to the report panel: Panel1 is hidden and Panel2 shown, and the other
    ''' three buttons are unchecked so only this one looks active.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        SplitContainer5.Panel1Collapsed = True
        SplitContainer5.Panel2Collapsed = False
        ToolStripButton6.Checked = False
        ToolStripButton4.Checked = False
        ToolStripButton7.Checked = False
        ToolStripButton9.Checked = True

        ' The report and its account view are refreshed and the balance reloaded each time the
        ' panel is shown.
        Me.CtrReportEnvio1.Refresh()
        Me.CtrReportEnvio1.CtrViewCuenta1.Refresh()
        Me.CtrReportEnvio1.CtrViewCuenta1.actualizarSaldo()
    End Sub

    Private Sub TimerSound_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSound.Tick
        ' Disabling the timer on its first tick makes it a one-shot delay before _CanSound becomes
        ' True again.
        TimerSound.Enabled = False
        _CanSound = True
    End Sub

    ''' <summary>
    ''' Renderer for toolbars. It draws through handlers on its own events, raised by the base
    ''' ToolStripRenderer as each part is painted.
    ''' </summary>
    Public Class ea
        Inherits ToolStripRenderer

        Private color1 As Color = Color.FromArgb(&H66, &H99, &HCC)
        Private color2 As Color = Color.FromArgb(231, 231, 243)

        Private Sub ea_RenderButtonBackground(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs) Handles Me.RenderButtonBackground
            ' The cast assumes the item is a ToolStripButton; any other item type raises
            ' InvalidCastException here.
            If DirectCast(e.Item, ToolStripButton).Checked Then
                Dim b As LinearGradientBrush
                ' Angle 90 gives a vertical gradient from DarkGray to the strip's BackColor, with
                ' a DarkGray outline inset by one pixel.
                b = New LinearGradientBrush(e.Item.Bounds, System.Drawing.Color.DarkGray, e.ToolStrip.BackColor, 90)
                e.Graphics.FillRectangle(b, 0, 0, e.Item.Width, e.Item.Height)
                e.Graphics.DrawRectangle(New Pen(System.Drawing.Color.DarkGray), 1, 1, e.Item.Width - 2, e.Item.Height - 2)
            ElseIf e.Item.Selected Then
                Dim b As New SolidBrush(System.Drawing.Color.DarkGray)
                e.Graphics.FillRectangle(b, 0, 0, e.Item.Width - 2, e.Item.Height - 2)
                e.Graphics.DrawRectangle(New Pen(System.Drawing.Color.LightGray), 1, 1, e.Item.Width - 2, e.Item.Height - 2)
            End If
        End Sub

        Private Sub ea_RenderDropDownButtonBackground(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs) Handles Me.RenderDropDownButtonBackground
            ' Drop-down buttons get a gray-to-black gradient when they sit inside a drop-down, and
            ' red-to-black when they sit on the strip itself.
            If e.Item.IsOnDropDown Then
                Dim b As LinearGradientBrush
                b = New LinearGradientBrush(e.Item.Bounds, System.Drawing.Color.Gray, System.Drawing.Color.Black, 90)
                e.Graphics.FillRectangle(b, 0, 0, e.Item.Width, e.Item.Height)
            Else
                Dim b As LinearGradientBrush
                b = New LinearGradientBrush(e.Item.Bounds, System.Drawing.Color.Red, System.Drawing.Color.Black, 90)
                e.Graphics.FillRectangle(b, 0, 0, e.Item.Width, e.Item.Height)
            End If
        End Sub

        Private Sub ea_RenderItemText(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemTextRenderEventArgs) Handles Me.RenderItemText
            ' Both branches set black, so text colour does not change with state; And evaluates
            ' the cast even when the item is not selected, so every item needs to be a
            ' ToolStripButton.
            If e.Item.Selected And Not (DirectCast(e.Item, ToolStripButton).Checked) Then
                e.Item.ForeColor = System.Drawing.Color.Black
            Else
                e.Item.ForeColor = System.Drawing.Color.Black
            End If
        End Sub

        Private Sub ea_RenderSeparator(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripSeparatorRenderEventArgs) Handles Me.RenderSeparator
            Using p As New Pen(System.Drawing.Color.LightGray)
                Dim p1, p2 As Point
                ' On a vertical strip the separator is a horizontal line through the middle;
                ' otherwise a vertical one. Example: a 6x25 separator on a horizontal strip draws
                ' from (3,0) to (3,25), using integer division.
                If e.ToolStrip.Orientation = Orientation.Vertical Then
                    p1 = New Point(0, e.Item.Height \ 2)
                    p2 = New Point(e.Item.Width, e.Item.Height \ 2)
                Else
                    p1 = New Point(e.Item.Width \ 2, 0)
                    p2 = New Point(e.Item.Width \ 2, e.Item.Height)
                End If
                e.Graphics.DrawLine(p, p1, p2)
            End Using
        End Sub


        Private Sub e_RenderToolStripBackground(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripRenderEventArgs) Handles Me.RenderToolStripBackground
            Dim b As LinearGradientBrush
            ' Both gradient colours are the strip's BackColor, so the result is a plain fill in
            ' that colour.
            b = New LinearGradientBrush(e.AffectedBounds, e.ToolStrip.BackColor, e.ToolStrip.BackColor, 90)
            e.Graphics.FillRectangle(b, e.AffectedBounds)
            b.Dispose()
        End Sub
    End Class


    ''' <summary>
    ''' Renderer for menus: selected items turn blue with a light-blue highlight, and separators are
    ''' drawn white.
    ''' </summary>
    Public Class eaa
        Inherits ToolStripRenderer

        Private color1 As Color = Color.FromArgb(&H66, &H99, &HCC)
        Private color2 As Color = Color.FromArgb(231, 231, 243)

        Private Sub ea_RenderItemText(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemTextRenderEventArgs) Handles Me.RenderItemText
            If e.Item.Selected Then
                e.Item.ForeColor = System.Drawing.Color.Blue
            Else
                e.Item.ForeColor = System.Drawing.Color.Black
            End If

        End Sub

        Private Sub ea_RenderMenuItemBackground(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs) Handles Me.RenderMenuItemBackground
            ' Only items that are both selected and enabled get the highlight; disabled items keep
            ' the plain background.
            If e.Item.Selected And e.Item.Enabled Then
                Dim b As New SolidBrush(System.Drawing.Color.LightBlue)
                e.Graphics.FillRectangle(b, 0, 0, e.Item.Width, e.Item.Height)
                e.Graphics.DrawRectangle(New Pen(System.Drawing.Color.Blue), 1, 1, e.Item.Width - 2, e.Item.Height - 3)
            End If
        End Sub

        Private Sub eaa_RenderSeparator(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripSeparatorRenderEventArgs) Handles Me.RenderSeparator
            Using p As New Pen(System.Drawing.Color.White)
                Dim p1, p2 As Point
                ' The orientation rule is the reverse of ea's: a vertical strip gets a vertical
                ' line at mid-width and a horizontal strip a horizontal line at mid-height.
                If e.ToolStrip.Orientation = Orientation.Vertical Then
                    p1 = New Point(e.Item.Width \ 2, 0)
                    p2 = New Point(e.Item.Width \ 2, e.Item.Height)
                Else
                    p1 = New Point(0, e.Item.Height \ 2)
                    p2 = New Point(e.Item.Width, e.Item.Height \ 2)
                End If
                e.Graphics.DrawLine(p, p1, p2)
            End Using
        End Sub


        Private Sub e_RenderToolStripBackground(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripRenderEventArgs) Handles Me.RenderToolStripBackground
            ' Strips whose lowercased Name equals the compared literal also get a 20-pixel white
            ' column along the left edge; all others get just the BackColor fill.
            If e.ToolStrip.Name.ToLower = "" Then
                Dim b = New SolidBrush(e.ToolStrip.BackColor)
                e.Graphics.FillRectangle(b, e.AffectedBounds)

                e.Graphics.FillRectangle(New SolidBrush(Color.White), e.AffectedBounds.Left, e.AffectedBounds.Top, 20, e.AffectedBounds.Height)

                b.Dispose()
            Else
                Dim b = New SolidBrush(e.ToolStrip.BackColor)
                e.Graphics.FillRectangle(b, e.AffectedBounds)

                b.Dispose()
            End If
        End Sub

        Private Sub eaa_RenderToolStripBorder(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripRenderEventArgs) Handles Me.RenderToolStripBorder
            ' Uses the same Name test as the background handler. Inflate(-2,-2) shrinks the bounds
            ' on every side, so bounds at (0,0) of 100x50 give a DarkBlue rectangle at (2,2) of
            ' 96x46.
            If e.ToolStrip.Name.ToLower = "" Then
                Dim b = e.AffectedBounds
                b.Inflate(-2, -2)
                e.Graphics.DrawRectangle(System.Drawing.Pens.DarkBlue, b)
            End If

        End Sub
    End Class

    ''' <summary>
    ''' Delegate type for a Sub that takes no arguments and returns nothing.
    ''' </summary>
    Private Delegate Sub SMSPremiumLoadDelegate()

End Class
