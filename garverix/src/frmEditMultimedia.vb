''' <summary>
''' Edits the recipient, sending account and sender name of a stored multimedia message and lets its
''' media be viewed but not replaced. A caller must call idMensaje before the form is shown, because
''' that call sets the message id that the account combo's selection handler reads back from the
''' outbox. Choosing an account reloads the sender names. Accept then validates the number, writes
''' the fields back to the message row and updates the caller's list row.
''' </summary>
Public Class frmEditMultimedia

    Dim _idMensaje As Long
    Dim _Bandeja As Boolean
    ''' <summary>
    ''' Row in the caller's list that is refreshed after a save. Callers that pass IsBandejaSalida
    ''' as True must also pass it, because Accept writes into its subitems.
    ''' </summary>
    Dim _lt As ListViewItem

    Event Change(ByVal id As Long, ByVal destinatario As String, ByVal mensaje As String)

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' In outbox mode this fills the form from the stored message. In any other mode it only stores
    ''' the id, so Accept just closes the form.
    ''' </summary>
    Sub idMensaje(ByVal idMensaje As Long, Optional ByVal IsBandejaSalida As Boolean = False, Optional ByVal lt As ListViewItem = Nothing)
        Me.CtrEnvioMultimedia1.btnOpen.Enabled = False
        _idMensaje = idMensaje
        _Bandeja = IsBandejaSalida
        _lt = lt
        If _Bandeja Then
            Dim C = New Cuentas

            Me.ComboBox1.DisplayMember = "Texto3"
            Dim msg As New BandejaSalida.MensajeBandejaSalida(_idMensaje)
            Me.TextBox1.Text = msg.DR("destinatario")
            ' The stored text is split on "|", and its fields 1 and 2 go to the media control, so
            ' the message needs at least three fields.
            Me.CtrEnvioMultimedia1.Agregar_Multimedia(msg.DR("mensaje").split("|")(1), msg.DR("mensaje").split("|")(2))

            Dim FoundActiveCuenta As Boolean = False
            Dim ct As Cuenta = Nothing
            ' Channel-0 accounts are all listed. For other channels, a single account built from
            ' the connected device's id is added once, through the ct guard, and only while the
            ' device is connected. Setting SelectedItem raises SelectedIndexChanged, which depends
            ' on _idMensaje being set earlier.
            For Each cta As Cuenta In C
                If cta.Canal = 0 Then
                    Me.ComboBox1.Items.Add(cta)
                    If cta.DR("idcuenta") = msg.DR("idcuenta") Then
                        Me.ComboBox1.SelectedItem = cta
                    End If
                Else
                    If garverix.RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.IsConnectToMovil Then
                        If ct Is Nothing Then
                            ct = New Cuenta(garverix.RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.IdCuenta)
                            Me.ComboBox1.Items.Add(ct)
                        End If
                        ' The empty-text check stops a later match from replacing a selection that
                        ' was already made.
                        If cta.DR("idcuenta") = ct.DR("idcuenta") AndAlso Me.ComboBox1.Text = "" Then Me.ComboBox1.SelectedItem = ct
                    End If

                End If

            Next

        End If
    End Sub

    Private Sub frmEditMensaje_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.multimedia
        'agregar imagenes en el imagelist
        Me.ImageList1.Images.Add(My.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.button_cancel)

        Me.btnAceptar.ImageIndex = 0
        Me.btnCancelar.ImageIndex = 1
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        ' Empty text means that no account is selected.
        If Me.ComboBox1.Text = "" Then
            MsgBox("Debe seleccionar una Cuenta de Envío", MsgBoxStyle.OkOnly, ApplicationName)
            Exit Sub
        End If

        Dim v As New clsValidacionMovil
        Dim v2 As clsValidacionMovil.VMovil
        v2 = v.validandoMovil(Me.TextBox1.Text)
        ' Only a Fallo of 2 blocks the save. For any other result, the number is replaced by the
        ' normalized NuevoMovil.
        If v2.Fallo = 2 Then
            MsgBox(v2.mensaje, MsgBoxStyle.OkOnly, ApplicationName)
            Exit Sub
        Else
            Me.TextBox1.Text = v2.NuevoMovil
        End If

        If Me._Bandeja Then

            ' The message is reloaded, so only the recipient, account and sender change. The other
            ' columns keep their stored values.
            Dim msg As New BandejaSalida.MensajeBandejaSalida(_idMensaje)

            msg.DR("destinatario") = TextBox1.Text
            msg.DR("idcuenta") = CType(Me.ComboBox1.SelectedItem, Cuenta).DR("idcuenta")
            msg.DR("remitente") = Me.ComboBox2.Text
            ' On error the list row is left unchanged and the form stays open.
            If msg.update.HayError Then

                MsgBox("No se pudo guardar el mensaje", MsgBoxStyle.Exclamation, ApplicationName)

            Else

                ' Subitem 1 holds the recipient and subitem 2 holds the account's Texto2.
                _lt.SubItems(1).Text = Me.TextBox1.Text
                _lt.SubItems(2).Text = CType(Me.ComboBox1.SelectedItem, Cuenta).Texto2
                Me.Close()

            End If
        Else
            Me.Close()

        End If
    End Sub

    Private Sub ComboBox1_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBox1.DrawItem

        Dim g As Graphics = e.Graphics
        Dim brush As System.Drawing.Brush
        Dim brushfore As System.Drawing.Brush = System.Drawing.SystemBrushes.WindowText
        Dim isSelected As Boolean = (e.State And System.Windows.Forms.DrawItemState.Selected) <> 0
        Dim isComboEdit As Boolean = (e.State And System.Windows.Forms.DrawItemState.ComboBoxEdit) <> 0

        Dim rf As Rectangle = e.Bounds
        rf.Inflate(-1, -1)

        ' A highlighted list row gets a color1 fill with a color2 border, inset by 1 pixel. The
        ' edit box and unselected rows are painted white.
        If isSelected And Not isComboEdit Then
            brush = New SolidBrush(Colores.color1)
            g.FillRectangle(brush, rf)
            Using p As New Pen(Colores.color2)
                g.DrawRectangle(p, rf)
            End Using
            brush.Dispose()
        Else
            brush = Brushes.White
            g.FillRectangle(brush, e.Bounds)
        End If

        brushfore = Nothing
        brush = Nothing
        rf = Nothing

        Dim tstr As String
        Try
            ' e.Index is -1 when the edit box has no item, so the cast fails and the label becomes
            ' empty.
            tstr = CType(CType(sender, ComboBox).Items(e.Index), Cuenta).Texto3
        Catch ex As Exception
            tstr = ""
        End Try
        Dim nLeft As Integer = e.Bounds.Left + 20
        'Image
        Dim nTop As Integer = e.Bounds.Top + 1

        Dim brush1 As SolidBrush
        ' Texto3 is used both as a colour name and as the label. A name that FromName does not
        ' recognize gives a fully transparent swatch.
        Dim color As System.Drawing.Color = System.Drawing.Color.FromName(tstr)
        brush1 = New SolidBrush(color)
        If e.Index < 0 Then
            g.DrawImage(My.Resources.icon_user, e.Bounds.Left, e.Bounds.Top, 16, 16)
        Else
            If ComboBox1.Items(e.Index).canal = 0 Then
                g.DrawImage(My.Resources.icon_user, e.Bounds.Left, e.Bounds.Top, 16, 16)
            Else

                g.DrawImage(My.Resources.mobile, e.Bounds.Left, e.Bounds.Top, 16, 16)
            End If

        End If

        ' The 10x10 swatch is drawn at the left edge, 3 pixels down, over the 16x16 icon. The
        ' label starts 20 pixels to the right.
        g.FillRectangle(brush1, nLeft - 20, nTop + 2, 10, 10)
        brush1.Dispose()
        ' the text next to it
        g.DrawString(tstr, ComboBox1.Font, Brushes.Black, CSng(nLeft), CSng(nTop))

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        Dim msg As Cuenta = CType(Me.ComboBox1.SelectedItem, Cuenta)
        Me.ComboBox2.Items.Clear()
        ' Channel-1 accounts leave the sender combo empty and disabled.
        Me.ComboBox2.Enabled = Not msg.Canal = 1
        If Not Me.ComboBox2.Enabled Then Exit Sub

        Dim m As New BandejaSalida.MensajeBandejaSalida(_idMensaje)
        ' A DBNull sender becomes "", and the comparison ignores case. For example, a stored
        ' "Shop" matches a listed "SHOP".
        Dim [rem] As String = If(m.DR("remitente") Is System.DBNull.Value, "", CType(m.DR("remitente"), String).ToLower)

        Dim S As clsSendSMS = msg.sms()
        Try
            For Each rm As dcXMLSendNet.XMLRemitente In S.getRemitentes
                Me.ComboBox2.Items.Add(rm.Remitente)
                If [rem] = rm.Remitente.ToLower Then
                    Me.ComboBox2.Text = rm.Remitente
                End If

            Next

            ' If no listed sender matched the stored one, the first listed sender is chosen.
            If Me.ComboBox2.Items.Count > 0 And Me.ComboBox2.Text = "" Then
                Me.ComboBox2.SelectedItem = Me.ComboBox2.Items(0)
            End If
        Catch ex As Exception
            ' If the list cannot be loaded, the stored sender becomes the only item. Items.Add
            ' returns that item's index, which selects it, and the combo is then locked.
            If Me.ComboBox2.Text = "" AndAlso [rem] <> "" Then Me.ComboBox2.SelectedIndex = Me.ComboBox2.Items.Add(CStr(m.DR("remitente")))
            Me.ComboBox2.Enabled = False
        End Try
    End Sub
End Class
