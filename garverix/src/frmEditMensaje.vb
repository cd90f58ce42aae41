''' <summary>
''' A dialog for editing one queued message's destination number and text. The caller must call
''' idMensaje first: it stores the message id, the outbox flag and the list row that the other
''' handlers rely on. In outbox mode, the dialog loads the stored row and fills the account combo,
''' and each selection then refills the sender combo. Accepting validates the input, replaces
''' contact placeholders, writes the row back and refreshes the list row. In any other mode,
''' accepting only raises Change with the id, the number and the text, and leaves saving to the
''' event's handler.
''' </summary>
Public Class frmEditMensaje

    Private _idMensaje As Long
    Private _Bandeja As Boolean
    Private _lt As ListViewItem
    Public Event Change(ByVal id As Long, ByVal destinatario As String, ByVal mensaje As String)

    ''' <summary>
    ''' Must run before the form is shown. _idMensaje is set first because selecting an account in
    ''' ComboBox1 below fires ComboBox1_SelectedIndexChanged, which reloads the same message by that
    ''' id.
    ''' </summary>
    Public Sub idMensaje(ByVal idMensaje As Long, Optional ByVal IsBandejaSalida As Boolean = False, Optional ByVal lt As ListViewItem = Nothing)
        _idMensaje = idMensaje
        _Bandeja = IsBandejaSalida
        _lt = lt
        If _Bandeja Then
            Dim obj As New Cuentas
            ComboBox1.DisplayMember = "Texto3"
            Dim Mes As New BandejaSalida.MensajeBandejaSalida(_idMensaje)
            If Mes Is Nothing Then
                Me.Close()
                Exit Sub
            Else
                TextBox1.Text = Mes.DR.Item("destinatario")
                Me.CtrEnvioTexto1.txtMensaje.Text = Mes.DR.Item("mensaje")
                Me.CtrEnvioTexto1.TEXTChange()
                Dim found As Boolean = False
                Dim cm As Cuenta = Nothing
                ' Web accounts (Canal 0) are each added, and one is selected when its idcuenta
                ' matches the message's. Any other account only matters while the serial modem is
                ' connected. In that case a single Cuenta built from the modem's IdCuenta is added
                ' once, however many non-web accounts exist.
                For Each c As Cuenta In obj
                    If c.Canal = 0 Then  'Web
                        ComboBox1.Items.Add(c)
                        If c.DR.Item("idcuenta") = Mes.DR.Item("idcuenta") Then
                            ComboBox1.SelectedItem = c
                        End If
                    ElseIf RS232.AT_MOBILE.IsConnectToMovil Then  'GSM
                        If cm Is Nothing Then
                            cm = New Cuenta(RS232.AT_MOBILE.IdCuenta)
                            ComboBox1.Items.Add(cm)
                        End If
                        ' The modem account is selected only if nothing is chosen yet, so a web
                        ' match found earlier in the loop wins; a web match found later still
                        ' overrides it.
                        If c.DR.Item("idcuenta") = cm.DR.Item("idcuenta") AndAlso ComboBox1.Text = "" Then
                            ComboBox1.SelectedItem = cm
                        End If
                    End If
                Next
                Label2.Visible = True
                ComboBox1.Visible = True
            End If
        Else
            ' With the combo hidden, btnAceptar_Click skips its account check, and no account or
            ' sender is written.
            Label2.Visible = False
            ComboBox1.Visible = False
        End If
    End Sub

    Private Sub frmEditMensaje_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.texto
        ImageList1.Images.Add(My.Resources.button_ok)
        ImageList1.Images.Add(My.Resources.button_cancel)
        ' Indices 0 and 1 follow the order in which the two images were added just above.
        btnAceptar.ImageIndex = 0
        btnCancelar.ImageIndex = 1
        Me.CtrEnvioTexto1.disableGenero()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' An account is required only in outbox mode, the only mode that shows the combo.
        If ComboBox1.Visible And ComboBox1.Text = "" Then
            MsgBox("Debe de Seleccionar una Cuenta de envío", MsgBoxStyle.OkOnly, ApplicationName)
            Exit Sub
        End If

        Dim movil As New clsValidacionMovil
        ' Only Fallo = 2 blocks saving. Any other result goes ahead, and the box is overwritten
        ' with the NuevoMovil value returned by validandoMovil.
        Dim valmovil As clsValidacionMovil.VMovil = movil.validandoMovil(TextBox1.Text)
        If valmovil.Fallo = 2 Then
            MsgBox(valmovil.mensaje, MsgBoxStyle.OkOnly, ApplicationName)
            Exit Sub
        End If
        TextBox1.Text = valmovil.NuevoMovil

        ' Text drawn in DarkGray counts as not entered, the same as an empty box.
        If Me.CtrEnvioTexto1.txtMensaje.Text = "" Or Me.CtrEnvioTexto1.txtMensaje.ForeColor = Color.DarkGray Then
            MsgBox("El mensaje no puede ser vacio", MsgBoxStyle.Exclamation, ApplicationName)
            Exit Sub
        End If

        If _Bandeja Then
            ' Substitution runs only when the text seems to hold a placeholder: a "$" followed by
            ' two letters from the [a-z] range.
            If Me.CtrEnvioTexto1.txtMensaje.Text Like "*$[a-z][a-z]*" Then

                ' The contact is looked up by the destination number. If it is found, its values
                ' fill the placeholders; if not, every placeholder is simply removed.
                Dim con As New Contacto(TextBox1.Text, False, False, 0)
                If Not (con.DR Is Nothing) Then
                    Me.CtrEnvioTexto1.txtMensaje.Text = Me.SustituirTextoContacto(con.DR, Me.CtrEnvioTexto1.txtMensaje.Text)
                Else
                    Me.CtrEnvioTexto1.txtMensaje.Text = Me.SustituirTextoContacto(Me.CtrEnvioTexto1.txtMensaje.Text)
                End If
            End If

            ' The row is loaded again here instead of reusing the one read in idMensaje, and all
            ' five fields are overwritten on this copy.
            Dim Mes As New BandejaSalida.MensajeBandejaSalida(_idMensaje)
            Mes.DR.Item("destinatario") = TextBox1.Text
            Mes.DR.Item("mensaje") = Me.CtrEnvioTexto1.txtMensaje.Text
            Mes.DR.Item("idcuenta") = CType(ComboBox1.SelectedItem, Cuenta).DR.Item("idcuenta")
            Mes.DR.Item("remitente") = ComboBox2.Text
            ' On error the list row keeps its old text and the form stays open.
            If Mes.update().HayError Then
                MsgBox("No se pudo guardar el mensaje", MsgBoxStyle.Exclamation, ApplicationName)
            Else
                ' List columns: 1 is the destination, 2 is the account name plus the sender in
                ' parentheses when one is set, 3 is the part count and 4 is the text.
                _lt.SubItems(1).Text = TextBox1.Text
                _lt.SubItems(4).Text = Me.CtrEnvioTexto1.txtMensaje.Text
                _lt.SubItems(2).Text = CType(ComboBox1.SelectedItem, Cuenta).DR.Item("nombredecuenta") & IIf(ComboBox2.Text = "", "", " (" & ComboBox2.Text & ")")
                Dim length As Long = Me.CtrEnvioTexto1.txtMensaje.Text.Length
                ' For texts over 160 characters, a per-part overhead is added once and the parts
                ' are counted again. The overhead is 6 characters per part, or 8 when there are
                ' more than 9 parts. Example: a length of 310 gives 309\160+1 = 2 parts, so 12 is
                ' added to make 322, and 321\160+1 = 3 parts are shown.
                If length > 160 Then
                    Dim i As Integer = (length - 1) \ 160 + 1
                    If i > 9 Then
                        length += i * 8
                    Else
                        length += i * 6
                    End If

                    i = (length - 1) \ 160 + 1
                    _lt.SubItems(3).Text = i
                Else
                    _lt.SubItems(3).Text = "1"
                End If
                Me.Close()
            End If
        Else
            ' Outside the outbox, no placeholders are replaced and nothing is saved here. The
            ' handler gets the normalised number.
            RaiseEvent Change(_idMensaje, TextBox1.Text, Me.CtrEnvioTexto1.txtMensaje.Text)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Each $token is replaced with its contact column, or removed when that column is DBNull. The
    ''' column names do not always match the tokens: $móvil uses movil, $loc uses localizacion and
    ''' $notas uses comentario. The replacements run in sequence, so a value that itself contains a
    ''' later token is replaced again by that later step.
    ''' </summary>
    Private Function SustituirTextoContacto(ByVal contacto As DataRow, ByVal mensaje As String) As String
        Dim texto As String
        Dim mens As String = mensaje
        Dim newtext As String

        newtext = "$tratamiento"
        texto = "tratamiento"
        If contacto(texto) Is DBNull.Value Then
            mens = mens.Replace(newtext, "")
        Else
            mens = mens.Replace(newtext, contacto(texto))
        End If

        newtext = "$nombre"
        texto = "nombre"
        If contacto(texto) Is DBNull.Value Then
            mens = mens.Replace(newtext, "")
        Else
            mens = mens.Replace(newtext, contacto(texto))
        End If

        newtext = "$apellidos"
        texto = "apellidos"
        If contacto(texto) Is DBNull.Value Then
            mens = mens.Replace(newtext, "")
        Else
            mens = mens.Replace(newtext, contacto(texto))
        End If

        newtext = "$móvil"
        texto = "movil"
        If contacto(texto) Is DBNull.Value Then
            mens = mens.Replace(newtext, "")
        Else
            mens = mens.Replace(newtext, contacto(texto))
        End If

        newtext = "$alias"
        texto = "alias"
        If contacto(texto) Is DBNull.Value Then
            mens = mens.Replace(newtext, "")
        Else
            mens = mens.Replace(newtext, contacto(texto))
        End If

        newtext = "$email"
        texto = "email"
        If contacto(texto) Is DBNull.Value Then
            mens = mens.Replace(newtext, "")
        Else
            mens = mens.Replace(newtext, contacto(texto))
        End If

        newtext = "$loc"
        texto = "localizacion"
        If contacto(texto) Is DBNull.Value Then
            mens = mens.Replace(newtext, "")
        Else
            mens = mens.Replace(newtext, contacto(texto))
        End If

        newtext = "$etiquetas"
        texto = "etiquetas"
        If contacto(texto) Is DBNull.Value Then
            mens = mens.Replace(newtext, "")
        Else
            mens = mens.Replace(newtext, contacto(texto))
        End If

        newtext = "$notas"
        texto = "comentario"
        If contacto(texto) Is DBNull.Value Then
            mens = mens.Replace(newtext, "")
        Else
            mens = mens.Replace(newtext, contacto(texto))
        End If

        ' $tts is filled from the gender column. DBNull uses ToolStripTextBox3 as it is. A value
        ' starting with "H" uses box 1, one starting with "M" uses box 2, and anything else uses
        ' box 3. A chosen box whose text is in the InactiveCaption colour counts as empty, so the
        ' token is removed.
        If mens Like "*$tts*" Then
            newtext = "$tts"
            texto = "sexo"
            If contacto(texto) Is DBNull.Value Then
                mens = mens.Replace(newtext, Me.CtrEnvioTexto1.ToolStripTextBox3.Text)
            ElseIf CStr(contacto(texto)).StartsWith("H") Then
                If Me.CtrEnvioTexto1.ToolStripTextBox1.ForeColor = SystemColors.InactiveCaption Then
                    mens = mens.Replace(newtext, "")
                Else
                    mens = mens.Replace(newtext, Me.CtrEnvioTexto1.ToolStripTextBox1.Text)
                End If
            ElseIf CStr(contacto(texto)).StartsWith("M") Then
                If Me.CtrEnvioTexto1.ToolStripTextBox2.ForeColor = SystemColors.InactiveCaption Then
                    mens = mens.Replace(newtext, "")
                Else
                    mens = mens.Replace(newtext, Me.CtrEnvioTexto1.ToolStripTextBox2.Text)
                End If
            Else
                If Me.CtrEnvioTexto1.ToolStripTextBox3.ForeColor = SystemColors.InactiveCaption Then
                    mens = mens.Replace(newtext, "")
                Else
                    mens = mens.Replace(newtext, Me.CtrEnvioTexto1.ToolStripTextBox3.Text)
                End If
            End If
        End If

        ' Trim drops spaces left at either end when a token at the start or end of the text became
        ' empty.
        Return mens.Trim
    End Function

    ''' <summary>
    ''' Used when no contact matches. It strips all ten tokens, $tts included, and returns the
    ''' trimmed text.
    ''' </summary>
    Private Function SustituirTextoContacto(ByVal mensaje As String) As String
        SustituirTextoContacto = mensaje

        Dim newtext As String
        newtext = "$tratamiento"
        SustituirTextoContacto = SustituirTextoContacto.Replace(newtext, "")

        newtext = "$nombre"
        SustituirTextoContacto = SustituirTextoContacto.Replace(newtext, "")

        newtext = "$apellidos"
        SustituirTextoContacto = SustituirTextoContacto.Replace(newtext, "")

        newtext = "$móvil"
        SustituirTextoContacto = SustituirTextoContacto.Replace(newtext, "")

        newtext = "$alias"
        SustituirTextoContacto = SustituirTextoContacto.Replace(newtext, "")

        newtext = "$email"
        SustituirTextoContacto = SustituirTextoContacto.Replace(newtext, "")

        newtext = "$loc"
        SustituirTextoContacto = SustituirTextoContacto.Replace(newtext, "")

        newtext = "$etiquetas"
        SustituirTextoContacto = SustituirTextoContacto.Replace(newtext, "")

        newtext = "$notas"
        SustituirTextoContacto = SustituirTextoContacto.Replace(newtext, "")

        newtext = "$tts"
        SustituirTextoContacto = SustituirTextoContacto.Replace(newtext, "")

        Return SustituirTextoContacto.Trim

    End Function

    ''' <summary>
    ''' Owner-drawn account item. A highlighted entry in the open list, but not the edit area, gets
    ''' a color1 fill and a color2 border inside bounds shrunk by 1 pixel. Everything else gets a
    ''' plain white fill.
    ''' </summary>
    Private Sub ComboBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBox1.DrawItem
        Dim g As Graphics = e.Graphics
        Dim txtBrus As Brush = SystemBrushes.WindowText
        Dim selected As Boolean = ((e.State And DrawItemState.Selected) = DrawItemState.Selected)
        Dim cms As Boolean = ((e.State And DrawItemState.ComboBoxEdit) = DrawItemState.ComboBoxEdit)
        Dim rc As Rectangle = e.Bounds
        rc.Inflate(-1, -1)
        Dim bgBrus As Brush
        If selected And (Not cms) Then
            bgBrus = New SolidBrush(Colores.color1)
            g.FillRectangle(bgBrus, rc)
            Using p As New Pen(Colores.color2)
                g.DrawRectangle(p, rc)
            End Using
            bgBrus.Dispose()
        Else
            bgBrus = Brushes.White
            g.FillRectangle(bgBrus, e.Bounds)
        End If
        txtBrus = Nothing
        bgBrus = Nothing
        rc = Nothing

        Dim cmb As ComboBox = CType(sender, ComboBox)
        Dim nombreColor As String
        ' With no item, e.Index is -1 and reading Items(-1) throws, so the label and colour name
        ' fall back to an empty string.
        Try
            nombreColor = CType(cmb.Items(e.Index), Cuenta).Texto3
        Catch
            nombreColor = ""
        End Try
        Dim x As Integer = e.Bounds.Left + 20
        Dim y As Integer = e.Bounds.Top + 1
        ' Texto3 serves both as the shown label and as the colour name for the small swatch.
        Dim col = System.Drawing.Color.FromName(nombreColor)
        Dim br As New SolidBrush(col)

        If e.Index < 0 Then
            g.DrawImage(My.Resources.icon_user, e.Bounds.Left, e.Bounds.Top, 16, 16)
        ElseIf ComboBox1.Items(e.Index).canal = 0 Then
            g.DrawImage(My.Resources.icon_user, e.Bounds.Left, e.Bounds.Top, 16, 16)
        Else
            g.DrawImage(My.Resources.mobile, e.Bounds.Left, e.Bounds.Top, 16, 16)
        End If

        g.FillRectangle(br, x - 20, y + 2, 10, 10)
        br.Dispose()
        g.DrawString(nombreColor, ComboBox1.Font, Brushes.Black, x, y)
    End Sub

    ''' <summary>
    ''' Rebuilds the sender list each time the account changes. Accounts with Canal 1 get no sender
    ''' list and a disabled combo.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim cta As Cuenta = ComboBox1.SelectedItem
        ComboBox2.Items.Clear()
        ComboBox2.Enabled = Not (cta.Canal = 1)
        If Not ComboBox2.Enabled Then
            Exit Sub
        End If
        Dim Mes As New BandejaSalida.MensajeBandejaSalida(_idMensaje)
        Dim devolver As String = ""
        ' The stored sender is lowercased so that it matches the account's sender names without
        ' regard to case.
        If Not (Mes.DR.Item("remitente") Is DBNull.Value) Then devolver = CStr(Mes.DR.Item("remitente")).ToLower
        Dim obj As clsSendSMS = cta.sms
        Try
            For Each [rem] As dcXMLSendNet.XMLRemitente In obj.getRemitentes
                ComboBox2.Items.Add([rem].Remitente)
                If devolver = [rem].Remitente.ToLower Then
                    ComboBox2.Text = [rem].Remitente
                End If
            Next
            ' When the stored sender is not among the account's senders, the first one is chosen.
            If ComboBox2.Items.Count > 0 And ComboBox2.Text = "" Then
                ComboBox2.SelectedItem = ComboBox2.Items(0)
            End If
        Catch ex As Exception
            ' If reading the senders fails, the stored sender becomes the only choice. Add returns
            ' its index, which is selected directly, and the combo is locked.
            If ComboBox2.Text = "" AndAlso devolver <> "" Then ComboBox2.SelectedIndex = ComboBox2.Items.Add(CStr(Mes.DR.Item("remitente")))
            ComboBox2.Enabled = False
        End Try

    End Sub
End Class
