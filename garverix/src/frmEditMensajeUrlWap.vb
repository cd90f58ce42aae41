' Edits a WAP link message (recipient, URL, title, sending account and sender) in a dialog.
' idMensaje must be called before the form is shown: in outbox mode it loads the stored message
' into the controls and fills the account list. Choosing an account refills the sender list
' through SelectedIndexChanged. Accept validates the input, then either writes the message back
' and refreshes the given list row, or raises Change so the caller can apply the values. The
' account list is owner-drawn with an icon and a colour swatch.
Imports garverix.BandejaSalida

Public Class frmEditMensajeUrlWap

    Private _idMensaje As Long
    ''' <summary>
    ''' _Bandeja decides whether Accept saves the message itself or raises Change. _lt is the outbox
    ''' row rewritten after a successful save, so it must be passed whenever IsBandejaSalida is
    ''' True.
    ''' </summary>
    Private _Bandeja As Boolean, _lt As ListViewItem
    ''' <summary>
    ''' mensaje arrives as "title: url", not in the stored ":wp:" format.
    ''' </summary>
    Public Event Change(ByVal id As Long, destinatario As String, mensaje As String)
    Public Sub idMensaje(idMensaje As Long, Optional IsBandejaSalida As Boolean = False, Optional ByVal lt As ListViewItem = Nothing)
        _idMensaje = idMensaje
        _Bandeja = IsBandejaSalida
        _lt = lt
        If _Bandeja Then
            Dim misCuentas As New Cuentas, tmpmensaje As MensajeBandejaSalida
            Me.ComboBox1.DisplayMember = "Texto3"

            tmpmensaje = New MensajeBandejaSalida(_idMensaje)
            Me.TextBox1.Text = tmpmensaje.DR("destinatario")
            Dim Mensajes() As String = Split(tmpmensaje.DR("mensaje"), ":wp:")
            Me.CtrEnvioUrlWAP1.txtTitulo.Text = Mensajes(2)
            Me.CtrEnvioUrlWAP1.txtURL.Text = Mensajes(1)

            Dim b As Boolean = False
            ' Accounts with Canal 0 are always listed and are preselected when they match the
            ' message's account. For any other account, the connected mobile's account is added
            ' once, and only while a mobile is connected. It is selected only if the looped
            ' account has the same id and nothing is selected yet.
            For Each tmpcuenta As Cuenta In misCuentas
                If tmpcuenta.Canal = 0 Then
                    Me.ComboBox1.Items.Add(tmpcuenta)
                    If tmpcuenta.DR("idcuenta") = tmpmensaje.DR("idcuenta") Then
                        ' Setting SelectedItem raises SelectedIndexChanged, which fills the sender
                        ' list for this account.
                        Me.ComboBox1.SelectedItem = tmpcuenta
                    End If
                Else
                    If RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.IsConnectToMovil Then
                        Dim tmpcuenta1 As New Cuenta(RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.IdCuenta)
                        If Not Me.ComboBox1.Items.Contains(tmpcuenta1) Then Me.ComboBox1.Items.Add(tmpcuenta1)
                        If tmpcuenta.DR("idcuenta") = tmpcuenta1.DR("idcuenta") AndAlso (ComboBox1.Text = "") Then
                            Me.ComboBox1.SelectedItem = tmpcuenta1
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub frmEditMensaje_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = My.Resources.wap
        Me.ImageList1.Images.Add(My.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.button_cancel)


        ' Indexes 0 and 1 follow the order in which the two images were added in this handler.
        Me.btnAceptar.ImageIndex = 0
        Me.btnCancelar.ImageIndex = 1

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' The checks run in order: account, then phone number, then URL. The first one that fails
        ' shows its message and leaves the dialog open.
        If ComboBox1.Text = "" Then
            MsgBox("Debe seleccionar una Cuenta de Envío", MsgBoxStyle.OkOnly, ApplicationName)
            Exit Sub
        End If

        Dim tmpnumero As New clsValidacionMovil, tmpnumero2 As clsValidacionMovil.VMovil
        tmpnumero2 = tmpnumero.validandoMovil(Me.TextBox1.Text)
        ' Only Fallo = 2 rejects the number. Any other result is accepted, and the box is
        ' overwritten with the normalised NuevoMovil.
        If tmpnumero2.Fallo = 2 Then
            MsgBox(tmpnumero2.mensaje, MsgBoxStyle.OkOnly, ApplicationName)
            Exit Sub
        End If
        Me.TextBox1.Text = tmpnumero2.NuevoMovil

        If Me.CtrEnvioUrlWAP1.txtURL.Text = "" Then
            MsgBox("El mensaje no puede ser vacio", MsgBoxStyle.Exclamation, ApplicationName)
            Exit Sub
        End If
        If Me.CtrEnvioUrlWAP1.txtURL.Text = "http://" Then
            MsgBox("El mensaje no puede ser vacio", MsgBoxStyle.Exclamation, ApplicationName)
            Exit Sub
        End If

        If _Bandeja Then 'Es Bandeja de Salida >> Actualizar 
            Dim tmpMensaje As New MensajeBandejaSalida(_idMensaje)
            ' The message is read again so that part 0 of the stored text survives the rewrite.
            Dim Mensajes() As String = Split(tmpMensaje.DR("mensaje"), ":wp:")
            tmpMensaje.DR("destinatario") = Me.TextBox1.Text
            tmpMensaje.DR("mensaje") = Mensajes(0) & ":wp:" & Me.CtrEnvioUrlWAP1.txtURL.Text & _
                ":wp:" & Me.CtrEnvioUrlWAP1.txtTitulo.Text
            tmpMensaje.DR("idcuenta") = CType(Me.ComboBox1.SelectedItem, Cuenta).DR("idcuenta")
            tmpMensaje.DR("remitente") = Me.ComboBox2.Text
            Dim d As Conexiones.MessageDB
            d = tmpMensaje.update()
            ' On error the list row keeps its old text and the dialog stays open.
            If d.HayError Then
                MsgBox("No se pudo guardar el mensaje", MsgBoxStyle.Exclamation, ApplicationName)
                Exit Sub
            Else
                ' Column 1 gets the recipient and column 4 gets "[WAP] title: url". Column 2 gets
                ' the account name with the sender in brackets when there is one; for example
                ' account "Main" and sender "Shop" give "Main (Shop)".
                _lt.SubItems(1).Text = Me.TextBox1.Text
                _lt.SubItems(4).Text = "[WAP] " & Me.CtrEnvioUrlWAP1.txtTitulo.Text & ": " & Me.CtrEnvioUrlWAP1.txtURL.Text
                _lt.SubItems(2).Text = CType(Me.ComboBox1.SelectedItem, Cuenta).DR("nombredecuenta") & _
                    IIf(Me.ComboBox2.Text = "", "", " (" & Me.ComboBox2.Text & ")")
            End If
            Me.Close()
        Else 'Si no es bandeja de salida
            ' Nothing is stored in this mode. The caller receives the validated number and the
            ' "title: url" text.
            RaiseEvent Change(_idMensaje, Me.TextBox1.Text, Me.CtrEnvioUrlWAP1.txtTitulo.Text & ": " & Me.CtrEnvioUrlWAP1.txtURL.Text)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The background is drawn first: the highlight colours for a selected row in the open list,
    ''' otherwise white. Next comes a 16x16 icon, with the user icon for Canal 0 or no item and the
    ''' mobile icon for other channels. Last are a 10x10 swatch coloured from Texto3, at the left
    ''' edge (Nameoffset - 20), and the Texto3 text 20 pixels in.
    ''' </summary>
    Private Sub ComboBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBox1.DrawItem
        Dim boxG As Graphics = e.Graphics
        Dim textBrush As System.Drawing.Brush, selected As Boolean, _
        backBrush As Brush, inComboEdit As Boolean, _
        rect As Rectangle, alto As Integer, anchoicono As Integer = 20

        textBrush = System.Drawing.SystemBrushes.WindowText

        selected = CBool(e.State And DrawItemState.Selected)
        inComboEdit = CBool(e.State And DrawItemState.ComboBoxEdit)

        rect = e.Bounds
        rect.Inflate(-1, -1)

        If selected And (Not inComboEdit) Then
            backBrush = New SolidBrush(colores.color1)
            boxG.FillRectangle(backBrush, rect)
            Using borderPen As New Pen(colores.color2)
                boxG.DrawRectangle(borderPen, rect)
            End Using
            backBrush.Dispose()
        Else
            backBrush = Brushes.White
            boxG.FillRectangle(backBrush, e.Bounds)
        End If

        textBrush = Nothing : backBrush = Nothing : rect = Nothing


        Dim NameColor As String
        Try
            ' e.Index is -1 when the edit area has no item, so the cast fails and the name falls
            ' back to an empty string.
            NameColor = CType(CType(sender, ComboBox).Items(e.Index), Cuenta).Texto3
        Catch
            NameColor = ""
        End Try
        Dim Nameoffset As Integer = e.Bounds.Left + anchoicono
        Dim YPosition As Integer = e.Bounds.Top + 1
        Dim SampleBrush As New SolidBrush(Color.FromName(NameColor))

        If e.Index < 0 Then
            boxG.DrawImage(My.Resources.icon_user, e.Bounds.Left, e.Bounds.Top, 16, 16)
        Else
            If Me.ComboBox1.Items(e.Index).canal = 0 Then
                boxG.DrawImage(My.Resources.icon_user, e.Bounds.Left, e.Bounds.Top, 16, 16)
            Else
                boxG.DrawImage(My.Resources.mobile, e.Bounds.Left, e.Bounds.Top, 16, 16)
            End If
        End If

        Dim ColorWidth As Integer = 10, ColorHeight As Integer = 10

        boxG.FillRectangle(SampleBrush, Nameoffset - 20, YPosition + 2, ColorWidth, ColorHeight)
        boxG.DrawString(NameColor, Me.ComboBox1.Font, Brushes.Black, Nameoffset, YPosition)
        SampleBrush.Dispose()

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim tmpcuenta As Cuenta = CType(Me.ComboBox1.SelectedItem, Cuenta)
        Me.ComboBox2.Items.Clear()
        ' Canal 1 accounts get no sender choice. The list is cleared, disabled and left empty.
        If tmpcuenta.Canal = 1 Then
            Me.ComboBox2.Enabled = False
        Else
            Me.ComboBox2.Enabled = True
        End If
        If Not Me.ComboBox2.Enabled Then Exit Sub

        Dim msj As New MensajeBandejaSalida(_idMensaje)

        ' A null stored sender becomes "", and a non-null one is lowercased so it can be matched
        ' case-insensitively against the account's senders.
        Dim remita As String = If(msj.DR("remitente") Is System.DBNull.Value, "", CStr(msj.DR("remitente")).ToLower)
        Dim midsms As clsSendSMS = tmpcuenta.sms
        Try
            For Each i As dcXMLSendNet.XMLRemitente In midsms.getRemitentes
                Me.ComboBox2.Items.Add(i.Remitente)
                If remita = i.Remitente.ToLower Then
                    Me.ComboBox2.Text = i.Remitente
                End If
            Next
            ' When the stored sender was not found, the first available sender is chosen by
            ' default.
            If Me.ComboBox2.Items.Count > 0 And Me.ComboBox2.Text = "" Then
                Me.ComboBox2.SelectedItem = Me.ComboBox2.Items(0)
            End If
        Catch ex As Exception
            ' If senders cannot be fetched, the list is just disabled and no error is shown.
            ' The stored sender is kept so saving does not clear it.
            If Me.ComboBox2.Text = "" AndAlso remita <> "" Then
                Me.ComboBox2.Items.Add(CStr(msj.DR("remitente")))
                Me.ComboBox2.SelectedIndex = Me.ComboBox2.Items.Count - 1
            End If
            Me.ComboBox2.Enabled = False
        End Try

    End Sub

End Class
