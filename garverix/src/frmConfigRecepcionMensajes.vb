''' <summary>
''' Lets the user choose which SMS account receives incoming messages, set the bubble colors and
''' text size used to show conversations, and pick a notification sound, then saves these choices.
''' Load fills the account combo with SMS accounts and selects the one `Cuentas` reports as
''' receiving. It also reads saved values from `clsConfig` and adds three fixed messages to
''' `ListBox1`, which the MeasureItem and DrawItem handlers paint as rounded bubbles. The color
''' swatches and the font spinner update the fields that drawing reads, so the list repaints at
''' once. Accept writes the settings, checks the chosen account, offers a receiver login test
''' through `clsReceiverSMS`, and saves the account with `update`.
''' </summary>
Public Class frmConfigRecepcionMensajes

    Dim _IDCuenta As Long = 0
    ''' <summary>
    ''' Created only for the optional connection test in Accept, and set back to Nothing on each
    ''' path where the user declines to keep the account.
    ''' </summary>
    Dim imap As clsReceiverSMS
    ''' <summary>
    ''' Default bubble colors, kept when no saved value exists or the saved text is not a valid
    ''' integer.
    ''' </summary>
    Dim _ColorFondoRecibidos As Color = Color.LightBlue
    Dim _ColorFondoEnviados As Color = Color.LightSalmon
    ''' <summary>
    ''' Pixel size of message text in DrawItem, kept in step with `NumericUpDown1` by its
    ''' ValueChanged handler.
    ''' </summary>
    Dim _SizeFuente As Integer = 10
    ''' <summary>
    ''' Id of the account that was receiving when the form opened, or 0 if none; Accept compares it
    ''' with the chosen account to choose between a log entry and a restart notice.
    ''' </summary>
    Dim _CurrentAccount As Long


    Private Sub frmConfigRecepcionMensajes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _CurrentAccount = 0

        Me.Icon = My.Resources.Resources.accounts2
        ' Images get indices in the order they are added, so indices 0 and 1 below refer to the ok
        ' and cancel images.
        Me.ImageList1.Images.Add(My.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.edit_remove)

        Me.btnAceptar.ImageIndex = 0
        Me.btnCancelar.ImageIndex = 1

        Dim texto As String
        Dim ctas As New Cuentas
        ' Only accounts whose `Canal` is SMS are offered, so a receiving account of another
        ' channel is never preselected.
        For Each Cuenta As Cuenta In ctas
            If Cuenta.Canal = Cuenta.eTipoCuenta.SMS Then
                Me.cmbCuenta.Items.Add(Cuenta)
            End If
        Next
        Dim cta As Cuenta
        cta = ctas.CuentaImap

        ' Stays unchecked when there is no receiving account or it is not among the listed SMS
        ' accounts.
        Me.chkActivar.Checked = False
        If Not cta Is Nothing Then
            Dim x As Integer = 0
            ' Items are matched by `idcuenta` rather than by reference, and `x` counts positions
            ' because For Each gives no index; a match on the third item selects index 2.
            For Each c As Cuenta In Me.cmbCuenta.Items
                If c.DR("idcuenta") = cta.DR("idcuenta") Then
                    Me.chkActivar.Checked = True
                    Me.cmbCuenta.SelectedIndex = x
                    _CurrentAccount = CLng(cta.DR("idcuenta"))
                    Exit For
                End If
                x += 1

            Next
        End If

        ' Three fixed entries fill the list so the chosen colors and font size can be seen; they
        ' are one hour old, 23 minutes old and current.
        Dim conv1 As New clsConversacion
        conv1.Fecha = DateAdd(DateInterval.Hour, -1, Now())
        conv1.Tipo = clsConversacion.eTipo.SMSREcibido
        conv1.Numero = "Pedro"
        conv1.TextoAMostrar = "Pedro"
        conv1.NoLeido = False
        conv1.Texto = "Hola, pueden darme cita para mañana?."
        Me.ListBox1.Items.Add(conv1)

        Dim conv2 As New clsConversacion
        conv2.Fecha = DateAdd(DateInterval.Minute, -23, Now())
        conv2.Tipo = clsConversacion.eTipo.SMSEnviado
        conv2.Numero = "Pedro"
        conv2.TextoAMostrar = "Pedro"
        conv2.Texto = "Confirmenos la cita para mañana a las 9:30"
        Me.ListBox1.Items.Add(conv2)

        Dim conv3 As New clsConversacion
        conv3.Fecha = Now()
        conv3.Tipo = clsConversacion.eTipo.SMSREcibido
        conv3.Numero = "Pedro"
        conv3.TextoAMostrar = "Pedro"
        conv3.Texto = "Si, gracias por todo."
        Me.ListBox1.Items.Add(conv3)

        Dim conf As New clsConfig

        '---- color de fondo
        texto = conf.read(clsConfig.TipoConfig.usuario, "conv-fondorecibidos")
        ' An empty value means nothing was saved; a value `CInt` cannot convert throws inside the
        ' Try and the default color stays.
        If texto <> "" Then
            Try
                ' The value is the ARGB integer Accept writes with `ToArgb`; for example,
                ' -16776961 (0xFF0000FF) gives opaque blue.
                _ColorFondoRecibidos = Color.FromArgb(CInt(texto))
            Catch ex As Exception

            End Try
        End If

        texto = conf.read(clsConfig.TipoConfig.usuario, "conv-fondoenviados")
        If texto <> "" Then
            Try
                _ColorFondoEnviados = Color.FromArgb(CInt(texto))
            Catch ex As Exception

            End Try
        End If

        '--- tamaño fuente
        texto = conf.read(clsConfig.TipoConfig.usuario, "conv-fuente-size")
        If texto <> "" Then
            Try
                ' Setting `Value` raises ValueChanged, which updates `_SizeFuente` and the list
                ' font; a value outside the control's range throws and is ignored.
                Me.NumericUpDown1.Value = CInt(texto)
            Catch ex As Exception

            End Try
        End If

        '--- aviso sonoro de SMS
        Dim auda As String = conf.read(clsConfig.TipoConfig.usuario, "smsrecebidos_sonoro")
        ' Codes "1" to "4" select a radio button; any other text, including the "0" Accept writes
        ' when sound is off, leaves the box unchecked.
        Me.chkAvisoSonoro.Checked = True

        If auda = "1" Then
            Me.RadioButton1.Checked = True

        ElseIf auda = "2" Then
            Me.RadioButton2.Checked = True

        ElseIf auda = "3" Then
            Me.RadioButton3.Checked = True

        ElseIf auda = "4" Then
            Me.RadioButton4.Checked = True

        Else
            Me.chkAvisoSonoro.Checked = False

        End If

        ' aplicando estilos:
        Me.picFondoRecibidos.BackColor = _ColorFondoRecibidos
        ' The hand cursor marks the swatches as clickable; their Click handlers open
        ' `ColorDialog1`.
        Me.picFondoRecibidos.Cursor = Cursors.Hand
        Me.picFondoEnviados.BackColor = _ColorFondoEnviados
        Me.picFondoEnviados.Cursor = Cursors.Hand


    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Cursor = Cursors.WaitCursor
        ' `Panel1` is hidden at the start and shown again only when the chosen account turns out
        ' not to support receiving.
        Me.Panel1.Visible = False
        Dim conf As New clsConfig

        ' Colors are taken from the swatches, which the color handlers keep equal to the fields.
        conf.write(clsConfig.TipoConfig.usuario, "conv-fondorecibidos", Me.picFondoRecibidos.BackColor.ToArgb)
        conf.write(clsConfig.TipoConfig.usuario, "conv-fondoenviados", Me.picFondoEnviados.BackColor.ToArgb)
        ' `Value` is a Decimal, stored as text that Load reads back with `CInt`.
        conf.write(clsConfig.TipoConfig.usuario, "conv-fuente-size", Me.NumericUpDown1.Value)
        '--- avisos
        If Me.chkAvisoSonoro.Checked Then
            ' Codes 1 to 4 match the order Load reads; 0 is written when the box is off or no
            ' radio button is checked.
            If Me.RadioButton1.Checked Then
                conf.write(clsConfig.TipoConfig.usuario, "smsrecebidos_sonoro", 1)

            ElseIf Me.RadioButton2.Checked Then
                conf.write(clsConfig.TipoConfig.usuario, "smsrecebidos_sonoro", 2)

            ElseIf Me.RadioButton3.Checked Then
                conf.write(clsConfig.TipoConfig.usuario, "smsrecebidos_sonoro", 3)

            ElseIf Me.RadioButton4.Checked Then
                conf.write(clsConfig.TipoConfig.usuario, "smsrecebidos_sonoro", 4)

            Else
                conf.write(clsConfig.TipoConfig.usuario, "smsrecebidos_sonoro", 0)

            End If

        Else
            conf.write(clsConfig.TipoConfig.usuario, "smsrecebidos_sonoro", 0)

        End If


        conf = Nothing

        ' Nothing when the combo is empty or has no selection.
        Dim cuentaSel As Cuenta = Me.cmbCuenta.SelectedItem


        Dim cta As New Cuentas
        ' Remembered so that each abort path after a failed test can restore the previous
        ' receiving account.
        Dim cuentaAnterior As Cuenta = cta.CuentaImap
        ' The display settings above are already saved, so every early exit below keeps them.
        If Me.chkActivar.Checked Then
            If cuentaSel Is Nothing Then
                cta.ClearCuentaImap()
            Else
                ' `WithImap` is read only after `getSaldo` has run on the account's sms object.
                Dim sms As clsSendSMS = cuentaSel.sms()
                sms.getSaldo()
                If sms.WithImap Then
                    ' On success the account becomes the receiving one and its row is flagged
                    ' `TieneRecibidos` = 1; this change is persisted only by `update` further
                    ' down.
                    Call cta.SetCuentaImap(cuentaSel)
                    cuentaSel.DR("TieneRecibidos") = 1
                Else
                    ' The form stays open with `Panel1` visible and no account change saved;
                    ' `cmbCuenta` and `chkActivar` hide the panel again when changed.
                    Me.Panel1.Visible = True
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If

        Else
            cta.ClearCuentaImap()

        End If

        ' The test is offered only when an account is chosen and receiving is turned on.
        If Not cuentaSel Is Nothing And Me.chkActivar.Checked Then

            If MsgBox("¿Desea probar la cuenta?", MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Me.imap = New clsReceiverSMS

                ' The stored password in `clave` is encrypted and is decrypted with the Rijndael
                ' provider just before login.
                Dim u As String = CType(cuentaSel.DR("usuario"), String)
                Dim crypt As New clsCrypt(clsCrypt.Providers.Rijndael)
                Dim p As String = crypt.Decrypt(CStr(cuentaSel.DR("clave")), "ENCRYPTION_KEY_PLACEHOLDER")
                crypt = Nothing

                ' `Estado` selects one of four branches: logged in, unable to connect, not
                ' authenticated, or any other state, where `excepcion` supplies the error text.
                Dim rauth As clsReceiverSMS.RAuth = Me.imap.conectar(u, p)
                If rauth.Estado = clsReceiverSMS.EstadoAuth.Logado Then
                    ' The previous `NEXTUID` is kept before being zeroed for the fetch, because it
                    ' is the value written back if the user declines the messages already on the
                    ' server.
                    Dim U_id_server As String = Me.imap.NEXTUID   'anterior 
                    Me.imap.NEXTUID = 0
                    If Me.imap.GetNuevosCorreos Then
                        If Me.imap.MailBox.Exist > 0 Then
                            ' Only a No answer changes `UID`; for example, a saved `NEXTUID` of 58
                            ' stores 57, so those older messages are skipped.
                            If MsgBox("Conexión al servidor correcta." & vbNewLine & "Hemos detectado " & Me.imap.MailBox.Exist & " mensajes en el servidor." & vbNewLine & vbNewLine & "¿Desea recuperar estos mensajes?", MsgBoxStyle.Information + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                                cuentaSel.DR("UID") = U_id_server - 1 ' the column holds the last UID taken, not the next one
                            End If
                        Else
                            MsgBox("Conexión al servidor correcta.", MsgBoxStyle.Information)
                        End If
                    Else
                        MsgBox("Conexión al servidor correcta.", MsgBoxStyle.Information)
                    End If
                ElseIf rauth.Estado = clsReceiverSMS.EstadoAuth.ImposibleConectar Then
                    ' Declining returns without calling cuentaSel.update and puts back the
                    ' receiving account that was active before. Accepting falls through to the save step.
                    If MsgBox("no hemos podido conectar con el servidor." & vbNewLine & vbNewLine & "¿Desea crear la cuenta de todas formas?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical) <> MsgBoxResult.Yes Then
                        If cuentaAnterior Is Nothing Then cta.ClearCuentaImap() Else cta.SetCuentaImap(CLng(cuentaAnterior.DR("idCuenta")))
                        Me.imap = Nothing
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                ElseIf rauth.Estado = clsReceiverSMS.EstadoAuth.NoAutentificado Then
                    ' Same handling as the unable-to-connect branch, but the message says the
                    ' credentials were rejected.
                    If MsgBox("Los datos introducidos no son correctos, no se puede autentificar en el servidor." & vbNewLine & vbNewLine & "¿Desea crear la cuenta de todas formas?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical) <> MsgBoxResult.Yes Then
                        If cuentaAnterior Is Nothing Then cta.ClearCuentaImap() Else cta.SetCuentaImap(CLng(cuentaAnterior.DR("idCuenta")))
                        Me.imap = Nothing
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                Else
                    ' Any other state shows the exception message from `rauth`; declining restores
                    ' the previous account and exits without saving.
                    If MsgBox("no hemos podido conectar con el servidor." & vbNewLine & vbNewLine & "Error:" & rauth.excepcion.Message & vbNewLine & vbNewLine & "¿Desea crear la cuenta de todas formas?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical) <> MsgBoxResult.Yes Then
                        If cuentaAnterior Is Nothing Then cta.ClearCuentaImap() Else cta.SetCuentaImap(CLng(cuentaAnterior.DR("idCuenta")))
                        Me.imap = Nothing
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                End If

            End If

        End If

        ' Reached when no test was run, when the test passed, or when the user chose to keep the
        ' account anyway; `update` persists the row changes made above, such as `TieneRecibidos`
        ' and `UID`.
        If Not cuentaSel Is Nothing Then

            Dim msg As Conexiones.MessageDB = cuentaSel.update

            If Not msg.HayError Then

                ' With no receiving account at load a log event is enough; a different account
                ' than before needs a restart, and the same account just closes.
                If Me._CurrentAccount = 0 Then
                    Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioImap, "")

                ElseIf Not _CurrentAccount = cuentaSel.DR("idcuenta") Then
                    MsgBox("Reinicie el programa para aplicar los cambios", MsgBoxStyle.Exclamation)


                    Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CerrarPrograma, "")

                End If

                Me.Close()
            Else
                ' On a save error the form stays open so the user can retry or cancel.
                MsgBox("Error al guardar la información." & vbNewLine & vbNewLine & "Detalles: " & msg.mensaje, MsgBoxStyle.Critical, "Error")
            End If
        Else
            ' With no account chosen, the receiving account was cleared above whatever the
            ' checkbox state, so the form just closes.
            Me.Close()
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds a rounded outline from four quarter arcs of the given diameter joined by straight
    ''' edges; for x=0, y=0, width=100, height=50 and diameter=20, the corner boxes sit at (0,0),
    ''' (80,0), (80,30) and (0,30), each 20 by 20.
    ''' </summary>
    Private Function DrawRoundedRectangle(ByVal m_intxAxis As Integer, ByVal m_intyAxis As Integer, _
               ByVal m_intWidth As Integer, ByVal m_intHeight As Integer, ByVal m_diameter As Integer) _
               As System.Drawing.Drawing2D.GraphicsPath
        Dim graphicPath As New System.Drawing.Drawing2D.GraphicsPath()

        Dim rectangleF As New RectangleF(CSng(m_intxAxis), CSng(m_intyAxis), m_intWidth, m_intHeight)
        Dim pointF As PointF = rectangleF.Location
        Dim sizeF As New SizeF(m_diameter, m_diameter)
        Dim arc As New RectangleF(pointF, sizeF)

        graphicPath.AddArc(arc, 180, 90)

        ' Half the diameter is the corner radius, so with a diameter of 20 each straight edge
        ' starts and ends 10 px inside the corners.
        graphicPath.AddLine(CInt(m_intxAxis + CInt(m_diameter / 2)), CInt(m_intyAxis), CInt(m_intxAxis + m_intWidth - CInt(m_diameter / 2)), CInt(m_intyAxis))

        ' The same arc box is moved to each corner in turn: `Right` − diameter gives the top-right
        ' box, and the Y change below gives the bottom-right one.
        arc.X = rectangleF.Right - m_diameter
        graphicPath.AddArc(arc, 270, 90)

        graphicPath.AddLine(CInt(m_intxAxis + m_intWidth), CInt(m_intyAxis + CInt(m_diameter / 2)), CInt(m_intxAxis + m_intWidth), CInt(m_intyAxis + m_intHeight - CInt(m_diameter / 2)))

        arc.Y = rectangleF.Bottom - m_diameter
        graphicPath.AddArc(arc, 0, 90)

        graphicPath.AddLine(CInt(m_intxAxis + CInt(m_diameter / 2)), CInt(m_intyAxis + m_intHeight), CInt(m_intxAxis + m_intWidth - CInt(m_diameter / 2)), CInt(m_intyAxis + m_intHeight))

        arc.X = rectangleF.Left
        graphicPath.AddArc(arc, 90, 90)

        graphicPath.AddLine(CInt(m_intxAxis), CInt(m_intyAxis + CInt(m_diameter / 2)), CInt(m_intxAxis), CInt(m_intyAxis + m_intHeight - CInt(m_diameter / 2)))

        Return graphicPath

    End Function

    ''' <summary>
    ''' The whole painting runs inside a Try, so any exception, such as `e.Index` of -1 on an empty
    ''' list, leaves that item unpainted instead of raising.
    ''' </summary>
    Private Sub ListBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox1.DrawItem
        Try

            Dim conv As clsConversacion = CType(Me.ListBox1.Items.Item(e.Index), clsConversacion)

            e.DrawBackground()
            Dim txtColor As Color

            Dim bckColor1 As Color

            Dim brshText As Brush = New SolidBrush(txtColor)

            Dim txt As String


            ' Direction picks both the header word and the bubble color.
            Select Case conv.Tipo
                Case clsConversacion.eTipo.SMSEnviado
                    txt = "Enviado "
                    bckColor1 = Me._ColorFondoEnviados

                Case clsConversacion.eTipo.SMSREcibido
                    txt = "Recibido "
                    bckColor1 = Me._ColorFondoRecibidos

            End Select


            txtColor = Color.Black

            Dim c As clsConversacion = CType(Me.ListBox1.Items.Item(e.Index), clsConversacion)

            ' Measured with the same width limit and 2000 px height cap as MeasureItem, so bubble
            ' width and item height agree.
            Dim sf As SizeF = e.Graphics.MeasureString(c.Texto, Me.ListBox1.Font, New SizeF(Me.ListBox1.Width - 20, 2000))

            Dim rect As Rectangle = e.Bounds
            ' The bubble is the text width plus 30 px of padding.
            rect.Width = sf.Width + 30

            'transformando 
            Select Case conv.Tipo
                ' Sent bubbles stay at the left; received bubbles are pushed to the right edge.
                ' With a 300 px item and 180 px of text, X is 300 − 180 − 30 = 90.
                Case clsConversacion.eTipo.SMSEnviado
                Case clsConversacion.eTipo.SMSREcibido
                    rect.X = e.Bounds.Width - sf.Width - 30
                    ' Text too wide to fit moves the bubble to X = 2 and shrinks it. For 290 px of
                    ' text, X is −20 and the width is 320 − 20 − 2.5 = 297.5, stored as 298 in the
                    ' Integer width.
                    If rect.X < 0 Then
                        rect.Width = rect.Width + rect.X - 2.5
                        rect.X = 2
                    End If
            End Select

            ' Trims 5 px from each side and 15 px from top and bottom, leaving room above the
            ' bubble for the header line.
            rect.Inflate(-5, -15)

            Dim oCurverPath As Drawing2D.GraphicsPath = DrawRoundedRectangle(rect.X, rect.Y, rect.Width, rect.Height, 20)
            ' The shadow is the same shape moved 4 px right and down and is filled first, so only
            ' its offset edge shows past the bubble.
            Dim oBackroundShadowPath As Drawing2D.GraphicsPath = DrawRoundedRectangle(rect.X + 4, rect.Y + 4, rect.Width, rect.Height, 20)


            Dim backbrsh As Brush = New Drawing2D.LinearGradientBrush(rect, bckColor1, Color.WhiteSmoke, Drawing2D.LinearGradientMode.ForwardDiagonal)

            Dim oBackGroundPath As New Drawing2D.GraphicsPath

            Dim backrect As Rectangle = rect
            backrect.Inflate(10, 30)
            oBackGroundPath.AddRectangle(backrect)

            ' The bubble fades from WhiteSmoke at its center to the chosen color at its edge.
            Dim objPathGradientBrush As New Drawing2D.PathGradientBrush(oCurverPath)
            objPathGradientBrush.CenterColor = Color.WhiteSmoke
            objPathGradientBrush.SurroundColors = New Color() {bckColor1}

            ' A selected item gets a white background and a darker shadow.
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then

                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                e.Graphics.FillPath(Brushes.Gray, oBackroundShadowPath)
            Else

                e.Graphics.FillPath(Brushes.LightGray, oBackroundShadowPath)
            End If


            e.Graphics.FillPath(objPathGradientBrush, oCurverPath)


            brshText.Dispose()
            brshText = New SolidBrush(txtColor)

            ' Dates are compared without their time, so a message at 23:50 seen at 00:10 gives -1,
            ' "Ayer". Future dates fall through to the full date.
            Dim d As Long = DateDiff(DateInterval.Day, Now().Date, CType(c.Fecha, Date).Date)
            If d = 0 Then
                txt &= "Hoy a las " & Format(CType(c.Fecha, Date), "HH:mm")

            ElseIf d = -1 Then
                txt &= "Ayer a las " & Format(CType(c.Fecha, Date), "HH:mm")

            Else

                ' Backslashes make "de", "del" and the "s" of "las" literal text instead of format
                ' codes; month names follow the current culture.
                txt &= " el " & Format(CType(c.Fecha, Date), "dd \de MMMM \del yyyy a la\s HH:mm")

            End If

            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                ' The header goes at the top-left of the item: bold 11 px when selected, italic 10
                ' px otherwise.
                Using fntCabecera As New Font(e.Font.FontFamily, 11, FontStyle.Bold, GraphicsUnit.Pixel)
                    e.Graphics.DrawString(txt, fntCabecera, Brushes.DarkGray, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                End Using

            Else
                Using fntCabecera As New Font(e.Font.FontFamily, 10, FontStyle.Italic, GraphicsUnit.Pixel)
                    e.Graphics.DrawString(txt, fntCabecera, Brushes.DarkGray, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                End Using

            End If

            ' The message uses `_SizeFuente` pixels and sits 5 px inside the bubble.
            Using fntTexto As New Font(e.Font.FontFamily, Me._SizeFuente, FontStyle.Regular, GraphicsUnit.Pixel)
                e.Graphics.DrawString(c.Texto, fntTexto, Brushes.DarkBlue, New RectangleF(rect.X + 5, rect.Y + 5, rect.Width - 10, rect.Height))
            End Using

            '--- iconos
            Select Case c.Tipo
                Case clsConversacion.eTipo.SMSEnviado
                    e.Graphics.DrawImage(My.Resources.forward, New Rectangle(e.Bounds.Width - 18, e.Bounds.Y, 16, 16))

                Case clsConversacion.eTipo.SMSREcibido
                    If c.NoLeido Then
                        e.Graphics.DrawImage(My.Resources.email, New Rectangle(e.Bounds.Width - 18, e.Bounds.Y, 16, 16))
                    Else
                        e.Graphics.DrawImage(My.Resources.back, New Rectangle(e.Bounds.Width - 18, e.Bounds.Y, 16, 16))
                    End If
            End Select

            brshText.Dispose()
            backbrsh.Dispose()
            objPathGradientBrush.Dispose()
            oCurverPath.Dispose()
            oBackroundShadowPath.Dispose()
            oBackGroundPath.Dispose()

            e.DrawFocusRectangle()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The height is the wrapped text height plus 45 px, so 30 px of text gives 75; after the 15 px
    ''' top and bottom trim in DrawItem, the bubble is 45 px tall.
    ''' </summary>
    Private Sub ListBox1_MeasureItem(ByVal sender As Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles ListBox1.MeasureItem
        Dim lb As ListBox = CType(sender, ListBox)
        Dim c As clsConversacion = CType(lb.Items.Item(e.Index), clsConversacion)
        Dim sf As SizeF = e.Graphics.MeasureString(c.Texto, lb.Font, New SizeF(lb.Width - 20, 2000))
        e.ItemHeight = sf.Height + 45

    End Sub

    ''' <summary>
    ''' Cancelling the dialog leaves the color unchanged; OK updates the field and swatch and
    ''' repaints the list with the new color.
    ''' </summary>
    Private Sub picFondoRecibidos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picFondoRecibidos.Click
        If Me.ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            _ColorFondoRecibidos = Me.ColorDialog1.Color
            Me.picFondoRecibidos.BackColor = _ColorFondoRecibidos
            Me.ListBox1.Refresh()
        End If
    End Sub

    Private Sub picFondoEnviados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picFondoEnviados.Click
        If Me.ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            _ColorFondoEnviados = Me.ColorDialog1.Color
            Me.picFondoEnviados.BackColor = _ColorFondoEnviados

            Me.ListBox1.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Also runs when Load sets the saved size; the list font is set in pixels so text measurement
    ''' uses the new size.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        _SizeFuente = Convert.ToInt32(Me.NumericUpDown1.Value)
        Me.ListBox1.Font = New Font(Me.ListBox1.Font.FontFamily, _SizeFuente, FontStyle.Regular, GraphicsUnit.Pixel)
        Me.ListBox1.Refresh()

    End Sub

    ''' <summary>
    ''' Changing the account clears the "not supported" notice left by a previous Accept.
    ''' </summary>
    Private Sub cmbCuenta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCuenta.SelectedIndexChanged
        Me.Panel1.Visible = False
    End Sub

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub

    ''' <summary>
    ''' The account combo is editable only while receiving is enabled.
    ''' </summary>
    Private Sub chkActivar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActivar.CheckedChanged
        Me.cmbCuenta.Enabled = chkActivar.Checked
        Me.Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' One handler serves all four buttons and plays the system sound of whichever is checked, as a
    ''' preview.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged, RadioButton4.CheckedChanged
        If Me.RadioButton1.Checked Then
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)
        End If
        If Me.RadioButton2.Checked Then
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Beep)
        End If
        If Me.RadioButton3.Checked Then
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
        End If
        If Me.RadioButton4.Checked Then
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Hand)
        End If

    End Sub

    ''' <summary>
    ''' The controls in `GroupBox1` follow the sound checkbox, so they are disabled while sound is
    ''' off.
    ''' </summary>
    Private Sub chkAvisoSonoro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAvisoSonoro.CheckedChanged
        Me.GroupBox1.Enabled = Me.chkAvisoSonoro.Checked
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim Url As String = "https://www.sms-proveedor.example/ContratarNumeroTelefono/ContratarNumero.php?user="


        ' Opens the page with the selected account's `usuario` appended to the query. An account
        ' must be selected: with none, `SelectedItem` is Nothing and reading `DR` throws.
        System.Diagnostics.Process.Start(Url & CType(Me.cmbCuenta.SelectedItem, Cuenta).DR("usuario"))

    End Sub

End Class
