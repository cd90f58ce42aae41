Imports garverix.Conexiones
Imports garverix.Eventos
Imports System.Drawing.Drawing2D
Imports garverix.BandejaEnviados
Imports garverix.Eventos.clsEvent

''' <summary>
''' Shows the SMS exchange with one phone number as owner-drawn bubbles. It rebuilds the list
''' whenever the event bus reports message changes, and it sends new texts through the gateway
''' client using the IMAP account's credentials.
''' </summary>
Public Class frmConversacion
    ''' <summary>
    ''' Default bubble colours and font size, used until frmConversacion_Load replaces them with
    ''' valid values from the user configuration.
    ''' </summary>
    Private _ColorFondoRecibidos As Color = Color.LightBlue
    Private _ColorFondoEnviados As Color = Color.LightSalmon
    Private _SizeFuente As Integer = 10
    ''' <summary>
    ''' The other party's number. It filters both halves of the conversation query and is the
    ''' destination and contact name of every message sent from this form.
    ''' </summary>
    Private _NUMERO As String
    ''' <summary>
    ''' The user's own number, sent as the remitter with each message and stored as Remitente in the
    ''' sent record.
    ''' </summary>
    Private _MINUMERO As String

    ''' <summary>
    ''' Entry point for callers. It stores both numbers and fills the list through the private
    ''' cargar(). Each call appends " mantenida con &lt;nombre&gt;" to the caption, so calling it
    ''' twice repeats the suffix.
    ''' </summary>
    Public Sub cargar(ByVal numero As String, ByVal minumero As String, ByVal nombre As String)
        Me.Text = Me.Text & " mantenida con " & nombre
        _NUMERO = numero
        _MINUMERO = minumero
        ' A sender number beginning with "00" loses its first four characters, so "0012345678"
        ' becomes "345678"; any other value is kept as given.
        If _MINUMERO.StartsWith("00") Then
            _MINUMERO = _MINUMERO.Substring(4)
        End If
        cargar()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch on every call. It is used at load, after each send and after
    ''' every bus event that changes messages, so any selection the user made is replaced by the
    ''' last row.
    ''' </summary>
    Private Sub cargar()
        Label1.Text = "Enviar mensaje a: " & _NUMERO
        ListBox1.Items.Clear()
        'cargamos enviados de la extension
        Dim numeroSql As String = Replace(_NUMERO, """", """""")
        ' Both branches project the same aliases so UNION ALL lines them up. Sent rows get
        ' constant Flags "1" (read), tipo 1, uid 0 and idreceptor 0, while received rows carry
        ' their real Flags, uid and idreceptor with tipo 0. Ordering the union by tabl interleaves
        ' both kinds by date.
        Dim strsql As String = "SELECT  * FROM (" & _
            "SELECT destinatario as num, FechaEnvio as tabl, ""1"" as Flags, ""0"" as recibidos,mensaje as texto," & _
                "1 as tipo,0 as idreceptor,0 as uid " & _
            "FROM Enviados " & _
            "Where destinatario=""" & numeroSql & """ " & _
            " UNION ALL " & _
            "Select de as num, FechaMensaje as tabl,Flags,(1-Flags) as recibidos,texto,0 as tipo,idreceptor, uid " & _
            "from SMSREcibidos " & _
            "WHERE de=""" & numeroSql & """ )  as Conversacion " & _
            "ORDER BY Conversacion.tabl"
        ' A Nothing result leaves the list empty, because it was already cleared above.
        Dim ds As DataSet = BBDD.consulta(strsql)
        If ds IsNot Nothing Then
            Dim Cuenta As Integer = 0
            For Each dr As DataRow In ds.Tables(0).Rows
                Dim linCon As New clsConversacion
                ' tipo 0 marks a row from SMSREcibidos and tipo 1 a row from Enviados; the
                ' comparison relies on VB's loose conversion of the column value.
                If dr("tipo") = "0" Then
                    linCon.Tipo = clsConversacion.ETipo.SMSREcibido
                Else
                    linCon.Tipo = clsConversacion.ETipo.SMSEnviado
                End If
                linCon.UID = CLng(dr("uid"))
                linCon.idReceptor = CLng(dr("idReceptor"))
                linCon.Numero = dr("num")
                linCon.Fecha = dr("tabl")
                linCon.Texto = dr("texto")
                ' Flags 0 means an unread received message. Sent rows can never be unread because
                ' their Flags is the constant "1".
                If dr("Flags") = 0 Then
                    linCon.NoLeido = True
                    Cuenta += 1
                Else
                    linCon.NoLeido = False
                End If
                ListBox1.Items.Add(linCon)
            Next dr
            ' Selecting the last item scrolls to the newest message. With no rows the index
            ' becomes -1, which leaves nothing selected.
            ListBox1.SelectedIndex = ListBox1.Items.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Handler for the shared event bus. New, read and deleted IMAP messages trigger a reload. A
    ''' finished mark request also reloads and clears the wait cursor set by
    ''' MarcarComoLeidoToolStripMenuItem_Click, while a failed one only clears the cursor.
    ''' </summary>
    Private Sub NuevoEvento(ByVal e As clsEvent.eModoEvent, ByVal texto As String)
        Select Case e
            Case clsEvent.eModoEvent.NuevoMensajeImap
                cargar()
            Case clsEvent.eModoEvent.LeidoMensajeImap
                cargar()
            Case clsEvent.eModoEvent.MarcadoLecturaListo
                'cargamos si ha marcado alguno como leido (de recibidos)
                cargar()
                Me.Cursor = Cursors.Default
            Case clsEvent.eModoEvent.MarcadoNoLecturaListo
                'cargamos si ha marcado alguno como leido (de recibidos)
                cargar()
                Me.Cursor = Cursors.Default
            Case clsEvent.eModoEvent.MarcadoLecturaError
                Me.Cursor = Cursors.Default
            Case clsEvent.eModoEvent.MarcadoNoLecturaError
                Me.Cursor = Cursors.Default
            Case clsEvent.eModoEvent.MensajesImapEliminado
                cargar()
        End Select
    End Sub

    ''' <summary>
    ''' Unsubscribing here stops the bus from calling NuevoEvento on a form that has already closed.
    ''' </summary>
    Private Sub frmConversacion_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        RemoveHandler evento.EventReceived, AddressOf NuevoEvento
    End Sub

    ''' <summary>
    ''' Subscribes to the bus first and then applies user settings. An empty or unparsable value is
    ''' silently ignored, so the field initialisers stay in force.
    ''' </summary>
    Private Sub frmConversacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddHandler evento.EventReceived, AddressOf NuevoEvento
        Dim config As New clsConfig
        Dim valor As String
        valor = config.read(clsConfig.TipoConfig.usuario, "conv-fondorecibidos")
        If valor <> "" Then
            Try
                ' Colours are stored as a single ARGB integer.
                _ColorFondoRecibidos = Color.FromArgb(CInt(valor))
            Catch ex As Exception
            End Try
        End If

        valor = config.read(clsConfig.TipoConfig.usuario, "conv-fondoenviados")
        If valor <> "" Then
            Try
                _ColorFondoEnviados = Color.FromArgb(CInt(valor))
            Catch ex As Exception
            End Try
        End If

        valor = config.read(clsConfig.TipoConfig.usuario, "conv-fuente-size")
        If valor <> "" Then
            Try
                _SizeFuente = CInt(valor)
                ' The size is in pixels. ListBox1_MeasureItem measures with ListBox1.Font, so this
                ' also changes row heights.
                ListBox1.Font = New Font(ListBox1.Font.FontFamily, _SizeFuente, FontStyle.Regular, GraphicsUnit.Pixel)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Acts only on an unread received message. It posts MarcadoLectura with the message UID on the
    ''' bus, and the list reflects the new state only after MarcadoLecturaListo comes back and
    ''' triggers a reload.
    ''' </summary>
    Private Sub marcarMensajeActualComoLeido()
        If ListBox1.SelectedIndex <> -1 Then
            Dim con As clsConversacion = CType(ListBox1.SelectedItem, clsConversacion)
            If con.NoLeido And con.Tipo = clsConversacion.ETipo.SMSREcibido Then
                evento.newLog(eModoEvent.MarcadoLectura, con.UID)
                ListBox1.Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of marcarMensajeActualComoLeido: it acts only on a read received message and posts
    ''' MarcadoNoLectura with its UID.
    ''' </summary>
    Private Sub marcarMensajeActualComoNoLeido()
        If ListBox1.SelectedIndex <> -1 Then
            Dim con As clsConversacion = CType(ListBox1.SelectedItem, clsConversacion)
            If Not con.NoLeido And con.Tipo = clsConversacion.ETipo.SMSREcibido Then
                evento.newLog(eModoEvent.MarcadoNoLectura, con.UID)
                ListBox1.Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a closed rounded outline clockwise from the top-left corner, moving one
    ''' diameter-sized arc box to each corner. For x=10, y=20, width=100, height=50 and diameter=20,
    ''' the arc boxes sit at (10,20), (90,20), (90,50) and (10,50).
    ''' </summary>
    Private Function DrawRoundedRectangle(ByVal m_intxAxis As Integer, ByVal m_intyAxis As Integer, ByVal m_intWidth As Integer, ByVal m_intHeight As Integer, ByVal m_diameter As Integer) As System.Drawing.Drawing2D.GraphicsPath
        ' Declare the graph's path and arc RectangleF
        Dim m_GraphicPath As New System.Drawing.Drawing2D.GraphicsPath
        Dim m_rectangleFarea As New RectangleF(m_intxAxis, m_intyAxis, m_intWidth, m_intHeight)
        Dim m_rectangleFArc As New RectangleF(m_rectangleFarea.Location, New SizeF(m_diameter, m_diameter))

        ' Draw top-left of arc
        m_GraphicPath.AddArc(m_rectangleFArc, 180, 90)
        ' Draw line from top-left to top-right
        m_GraphicPath.AddLine(m_intxAxis + CInt(m_diameter / 2), m_intyAxis, m_intxAxis + m_intWidth - CInt(m_diameter / 2), m_intyAxis)

        ' Draw top-right of Arc
        m_rectangleFArc.X = m_rectangleFarea.Right - m_diameter
        m_GraphicPath.AddArc(m_rectangleFArc, 270, 90)
        ' Draw Line from top-right to bottom-right
        m_GraphicPath.AddLine(m_intxAxis + m_intWidth, m_intyAxis + CInt(m_diameter / 2), m_intxAxis + m_intWidth, m_intyAxis + m_intHeight - CInt(m_diameter / 2))

        ' Draw bottom-right of arc
        m_rectangleFArc.Y = m_rectangleFarea.Bottom - m_diameter
        m_GraphicPath.AddArc(m_rectangleFArc, 0, 90)
        ' Draw Line from bottom left to bottom right
        m_GraphicPath.AddLine(m_intxAxis + CInt(m_diameter / 2), m_intyAxis + m_intHeight, m_intxAxis + m_intWidth - CInt(m_diameter / 2), m_intyAxis + m_intHeight)

        ' Draw bottom-left of arc
        m_rectangleFArc.X = m_rectangleFarea.Left
        m_GraphicPath.AddArc(m_rectangleFArc, 90, 90)
        ' Draw line from top-left to bottom-left
        m_GraphicPath.AddLine(m_intxAxis, m_intyAxis + CInt(m_diameter / 2), m_intxAxis, m_intyAxis + m_intHeight - CInt(m_diameter / 2))

        DrawRoundedRectangle = m_GraphicPath
    End Function

    ''' <summary>
    ''' Draws one row. The date caption goes at the top of the row, a shaded bubble sized to the
    ''' text sits under it, and a state icon goes at the top-right. Any exception is swallowed, so a
    ''' failing row is simply left partly drawn.
    ''' </summary>
    Private Sub ListBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox1.DrawItem
        Try

            Dim FechaRegistro As Long
            Dim objConversacion As clsConversacion = CType(ListBox1.Items(e.Index), clsConversacion)
            Dim BackColor As Color
            Dim txtFecha As String
            Dim TextColor As Color
            e.DrawBackground()
            Dim BrushText As Brush = New SolidBrush(TextColor)

            Select Case objConversacion.Tipo
                Case clsConversacion.ETipo.SMSEnviado
                    txtFecha = "Enviado "
                    BackColor = _ColorFondoEnviados
                Case clsConversacion.ETipo.SMSREcibido
                    txtFecha = "Recibido "
                    BackColor = _ColorFondoRecibidos
            End Select

            TextColor = Color.Black
            Dim objFila As clsConversacion = CType(ListBox1.Items(e.Index), clsConversacion)

            ' The text wraps at the list width minus 20, the same limit ListBox1_MeasureItem uses,
            ' so the bubble and the row height agree.
            Dim sizeText As SizeF = e.Graphics.MeasureString(objFila.Texto, ListBox1.Font, New SizeF(ListBox1.Width - 20, 2000))
            Dim Grec As Rectangle = e.Bounds
            ' Adds 30 pixels of padding around the measured text.
            Grec.Width = CInt(sizeText.Width + 30)
            Select Case objConversacion.Tipo
                Case clsConversacion.ETipo.SMSEnviado
                Case clsConversacion.ETipo.SMSREcibido
                    ' Received bubbles are right-aligned: bounds 300 wide with text 150 wide gives
                    ' X = 300 - 150 - 30 = 120. When the text is so wide that X goes negative, the
                    ' width shrinks by the overflow plus a small margin and X is pinned at 2.
                    Grec.X = e.Bounds.Width - sizeText.Width - 30
                    If Grec.X < 0 Then
                        Grec.Width = Grec.Width + Grec.X - 2.5
                        Grec.X = 2
                    End If
            End Select

            ' Shrinks the bubble 5 px per side horizontally and 15 px per side vertically. The top
            ' gap leaves room for the date caption inside the 45 px that MeasureItem adds.
            Grec.Inflate(-5, -15)
            Dim myBrush As System.Drawing.Drawing2D.GraphicsPath = DrawRoundedRectangle(Grec.X, Grec.Y, Grec.Width, Grec.Height, 20)
            ' A shadow copy of the outline, offset 4 px down and right. It is filled before the
            ' bubble so the bubble covers all but its edge.
            Dim myBrush2 As System.Drawing.Drawing2D.GraphicsPath = DrawRoundedRectangle(Grec.X + 4, Grec.Y + 4, Grec.Width, Grec.Height, 20)

            Dim bsb As Brush = New LinearGradientBrush(Grec, BackColor, Color.WhiteSmoke, LinearGradientMode.ForwardDiagonal)

            Dim pth As New System.Drawing.Drawing2D.GraphicsPath
            Dim vRec As Rectangle = Grec
            vRec.Inflate(10, 30)
            pth.AddRectangle(vRec)
            ' The fill fades from WhiteSmoke at the centre to the sent or received colour at the
            ' outline.
            Dim pgbr As New System.Drawing.Drawing2D.PathGradientBrush(myBrush)
            pgbr.CenterColor = Color.WhiteSmoke
            pgbr.SurroundColors = New Color() {BackColor}
            ' A selected row gets a white background and a darker gray shadow.
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                e.Graphics.FillPath(Brushes.Gray, myBrush2)
            Else
                e.Graphics.FillPath(Brushes.LightGray, myBrush2)
            End If
            e.Graphics.FillPath(pgbr, myBrush)


            BrushText.Dispose()
            BrushText = New SolidBrush(TextColor)
            ' The day difference is 0 for today and -1 for yesterday. Any other value falls back
            ' to the full date, where the backslashes keep "de", "del" and "s" as literal text.
            FechaRegistro = DateDiff(DateInterval.Day, Now().Date, CDate(objConversacion.Fecha).Date)
            If FechaRegistro = 0 Then
                txtFecha = txtFecha & "Hoy a las " & Format(CDate(objConversacion.Fecha), "HH:mm")
            ElseIf FechaRegistro = -1 Then
                txtFecha = txtFecha & "Ayer a las " & Format(CDate(objConversacion.Fecha), "HH:mm")
            Else
                txtFecha = txtFecha & " el " & Format(CDate(objConversacion.Fecha), "dd \de MMMM \del yyyy a la\s HH:mm")
            End If

            ' The date caption is drawn at 11 px bold when the row is selected and at 10 px italic
            ' otherwise.
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                Using fntFecha As New Font(e.Font.FontFamily, 11, FontStyle.Bold, GraphicsUnit.Pixel)
                    e.Graphics.DrawString(txtFecha, fntFecha, Brushes.DarkGray, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                End Using
            Else
                Using fntFecha As New Font(e.Font.FontFamily, 10, FontStyle.Italic, GraphicsUnit.Pixel)
                    e.Graphics.DrawString(txtFecha, fntFecha, Brushes.DarkGray, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                End Using
            End If
            Using fntTexto As New Font(e.Font.FontFamily, _SizeFuente, FontStyle.Regular, GraphicsUnit.Pixel)
                ' The message text is inset 5 px inside the bubble.
                e.Graphics.DrawString(objConversacion.Texto, fntTexto, Brushes.DarkBlue, New RectangleF(Grec.X + 5, Grec.Y + 5, Grec.Width - 10, Grec.Height))
            End Using
            ' A 16 px icon at the row's top-right shows whether the message was sent, is received
            ' and unread, or is received and read.
            Select Case objConversacion.Tipo
                Case clsConversacion.ETipo.SMSEnviado
                    e.Graphics.DrawImage(My.Resources.forward, New Rectangle(e.Bounds.Width - 18, e.Bounds.Y, 16, 16))
                Case clsConversacion.ETipo.SMSREcibido
                    If objConversacion.NoLeido Then
                        e.Graphics.DrawImage(My.Resources.email, New Rectangle(e.Bounds.Width - 18, e.Bounds.Y, 16, 16))
                    Else
                        e.Graphics.DrawImage(My.Resources.back, New Rectangle(e.Bounds.Width - 18, e.Bounds.Y, 16, 16))
                    End If
            End Select
            e.DrawFocusRectangle()
            BrushText.Dispose()
            bsb.Dispose()
            pgbr.Dispose()
            pth.Dispose()
            myBrush.Dispose()
            myBrush2.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Row height is the wrapped text height plus 45 px, using the same wrap width as DrawItem. For
    ''' text 30 px tall the row is 75 px, leaving a bubble 45 px tall after the inflate in DrawItem.
    ''' </summary>
    Private Sub ListBox1_MeasureItem(ByVal sender As Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles ListBox1.MeasureItem
        Dim lst As ListBox = CType(sender, ListBox)
        Dim objFila As clsConversacion = CType(lst.Items(e.Index), clsConversacion)
        Dim sizeText As SizeF = e.Graphics.MeasureString(objFila.Texto, lst.Font, New SizeF(lst.Width - 20, 3000))
        e.ItemHeight = CInt(sizeText.Height + 45)
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        Me.marcarMensajeActualComoLeido()
    End Sub

    ''' <summary>
    ''' Whitespace-only text keeps the send button disabled.
    ''' </summary>
    Private Sub txtTexto_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTexto.TextChanged
        Button1.Enabled = (txtTexto.Text.Trim <> "")
    End Sub

    ''' <summary>
    ''' Sends one message synchronously with the IMAP account's credentials. On success it
    ''' broadcasts the balance, stores a sent record and reloads the list; otherwise it shows an
    ''' error, and logs it when authentication failed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim objMelbetoXML As New dcXMLSendNet.XMLSendClass
        Dim objCuenta As Cuenta = (New Cuentas).CuentaImap
        objMelbetoXML.Usuario = objCuenta.DR.Item("usuario")
        Dim objCrypt As New clsCrypt(clsCrypt.Providers.Rijndael)
        ' The stored password is decrypted with the Rijndael provider before it is handed to the
        ' client.
        objMelbetoXML.Clave = objCrypt.Decrypt(objCuenta.DR.Item("clave"), "ENCRYPTION_KEY_PLACEHOLDER")
        Try
            ' A missing or unreadable Codcli is ignored and the client's CodId is left unset.
            objMelbetoXML.CodId = objCuenta.DR.Item("Codcli")
        Catch ex As Exception
        End Try

        Dim objconfig As New clsConfig
        Dim strProtocolo As String = "https"
        Try
            ' Plain http is used only when disablessl reads "1"; a failed read or an empty result
            ' keeps https.
            strProtocolo = IIf(objconfig.read(clsConfig.TipoConfig.usuario, "disablessl") = "1", "http", "https")
        Catch ex As Exception

        End Try
        If strProtocolo = "" Then strProtocolo = "https"
        objconfig = Nothing

        objMelbetoXML.URL = strProtocolo & "://www.smsgateway.example/AP/gatewayMessage.servlet.Servlet"
        objMelbetoXML.SendParam = "xml="
        objMelbetoXML.EnviarTodo = True
        ' Uses the first three dotted parts of ProductVersion, so the version must have at least
        ' three parts or this line throws.
        objMelbetoXML.App = Application.ProductName + " v" + Application.ProductVersion.Split(".")(0) + "." + Application.ProductVersion.Split(".")(1) + "." + Application.ProductVersion.Split(".")(2)

        ' The message is the only entry added, which is why results are later read from index 0.
        ' The text is trimmed before sending.
        objMelbetoXML.XMLMensajes.Add("1", _NUMERO, txtTexto.Text.Trim, _MINUMERO, "")

        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Conectando con cuenta " & objMelbetoXML.Usuario & " ...", Nothing)
        objMelbetoXML.SendXML("", "", False)
        ' Resultado "1" means the login was accepted; the per-message result is checked only after
        ' that.
        If objMelbetoXML.RXAutentificacion.Resultado = "1" Then
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Conexión establecida con cuenta " & objMelbetoXML.Usuario, Nothing)
            ' The balance is broadcast as "idcuenta|Saldo|SaldoControl", and only for a positive
            ' account id.
            If objCuenta.DR.Item("idcuenta") > 0 Then
                Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioSaldo2, objCuenta.DR.Item("idcuenta") & "|" & objMelbetoXML.RXAutentificacion.Saldo & "|" & objMelbetoXML.RXAutentificacion.SaldoControl)
            End If
            If objMelbetoXML.XMLMensajes(0).Resultado Then
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Info, "Mensaje enviado -> " & objMelbetoXML.XMLMensajes(0).Destino & " " & objMelbetoXML.XMLMensajes(0).Mensaje, Nothing)

                ' An id of 0 gives a new record in BBDDEnvio. The stored mensaje is the untrimmed
                ' text, while the sent text was trimmed.
                Dim msg As New MensajeEnviados(0, BBDDEnvio)
                msg.DR.Item("fechaEnvio") = Now()
                msg.DR.Item("idTipoMensaje") = "1"
                msg.DR.Item("idCuenta") = objCuenta.DR.Item("idcuenta")
                msg.DR.Item("NombreContacto") = _NUMERO
                msg.DR.Item("FechaEntradaBandejaSalida") = Now()
                msg.DR.Item("Remitente") = _MINUMERO
                msg.DR.Item("Destinatario") = _NUMERO
                msg.DR.Item("mensaje") = txtTexto.Text
                msg.DR.Item("crem") = objMelbetoXML.Usuario
                If msg.update.HayError Then
                End If
                msg = Nothing
                txtTexto.Text = ""
                MsgBox("Mensaje enviado", MsgBoxStyle.Information)
                Me.cargar()
            Else
                MsgBox("Error al enviar el mensaje", MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Error al enviar el mensaje", MsgBoxStyle.Exclamation)
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Error, "Error conexión a plataforma: cuenta " & objMelbetoXML.Usuario & " (" & objMelbetoXML.RXAutentificacion.Comentario & ")", Nothing)
        End If

    End Sub

    ''' <summary>
    ''' While a mark request is pending, shown by the wait cursor, the menu does not open. The check
    ''' mark means read, and it is cleared only when the selected item is an unread received
    ''' message.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If Me.Cursor = Cursors.WaitCursor Then
            e.Cancel = True
            Exit Sub
        End If

        Me.MarcarComoLeidoToolStripMenuItem.Checked = True
        If ListBox1.SelectedIndex <> -1 Then
            Dim con As clsConversacion = CType(ListBox1.SelectedItem, clsConversacion)
            If con.NoLeido And con.Tipo = clsConversacion.ETipo.SMSREcibido Then
                Me.MarcarComoLeidoToolStripMenuItem.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' A checked item means the message is already read, so the click marks it unread, and the
    ''' other way round. The wait cursor is reset at once when no received message is selected,
    ''' because no completion event will follow.
    ''' </summary>
    Private Sub MarcarComoLeidoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MarcarComoLeidoToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor
        If ListBox1.SelectedIndex = -1 OrElse CType(ListBox1.SelectedItem, clsConversacion).Tipo <> clsConversacion.ETipo.SMSREcibido Then
            Me.Cursor = Cursors.Default
        End If
        If Me.MarcarComoLeidoToolStripMenuItem.Checked Then
            Me.marcarMensajeActualComoNoLeido()
        Else
            Me.marcarMensajeActualComoLeido()
        End If
    End Sub

    ''' <summary>
    ''' A right click selects the row under the pointer so the context menu reflects that row.
    ''' Clicking below the last row yields -1 and clears the selection.
    ''' </summary>
    Private Sub ListBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                'seleccionamos el elemento que nos han pedido
                ListBox1.SelectedIndex = ListBox1.IndexFromPoint(e.X, e.Y)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Bubble widths and right alignment depend on the list width, so rows are redrawn on every
    ''' resize.
    ''' </summary>
    Private Sub frmConversacion_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ListBox1.Refresh()
    End Sub
End Class
