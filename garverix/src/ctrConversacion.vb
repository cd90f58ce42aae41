''' <summary>
''' Conversation with one number: messages received from it (SMSRecibidos) and sent to it
''' (Enviados), oldest first. Received ones are drawn on the right, sent ones on the left, with
''' the colours and text size chosen in frmConfigRecepcionMensajes (REG conv-*).
''' </summary>
Public Class ctrConversacion

    Private _ColorFondoRecibidos As Color = Color.LightBlue
    Private _ColorFondoEnviados As Color = Color.LightSalmon
    Private _Fuente As Font
    Private _FuenteFecha As Font

    Private _Numero As String = ""
    Private _Escuchando As Boolean = False
    Private _Lineas As New List(Of clsConversacion)

    Public Sub New()
        InitializeComponent()

        Dim config As New clsConfig
        Dim sizeFuente As Integer = 10
        Try
            Dim valor As String = config.read(clsConfig.TipoConfig.usuario, "conv-fondorecibidos")
            If valor <> "" Then _ColorFondoRecibidos = Color.FromArgb(CInt(valor))
            valor = config.read(clsConfig.TipoConfig.usuario, "conv-fondoenviados")
            If valor <> "" Then _ColorFondoEnviados = Color.FromArgb(CInt(valor))
            valor = config.read(clsConfig.TipoConfig.usuario, "conv-fuente-size")
            If valor <> "" Then sizeFuente = CInt(valor)
        Catch ex As Exception
        End Try
        _Fuente = New Font(ListBox1.Font.FontFamily, sizeFuente, FontStyle.Regular, GraphicsUnit.Pixel)
        _FuenteFecha = New Font(ListBox1.Font.FontFamily, 10, FontStyle.Italic, GraphicsUnit.Pixel)
    End Sub

    Public Sub limpiar()
        _Numero = ""
        _Lineas.Clear()
        lblTitulo.Text = ""
        ListBox1.Items.Clear()
    End Sub

    ''' <summary>
    ''' movil may come with or without the "00" prefix (contacts keep it, received senders may
    ''' not); both forms are looked up.
    ''' </summary>
    Public Sub cargar(ByVal movil As Object, ByVal nombre As Object)
        If Not _Escuchando Then
            AddHandler Eventos.evento.EventReceived, AddressOf NuevoEvento
            _Escuchando = True
        End If
        _Numero = CStr(movil).Trim
        lblTitulo.Text = "Conversación con " & CStr(nombre)
        recargar()
    End Sub

    ''' <summary>
    ''' Stops following new messages, for owners that close before the program ends.
    ''' </summary>
    Public Sub descargar()
        If _Escuchando Then
            RemoveHandler Eventos.evento.EventReceived, AddressOf NuevoEvento
            _Escuchando = False
        End If
        limpiar()
    End Sub

    Private Sub recargar()
        _Lineas.Clear()
        If _Numero <> "" Then
            Dim sinPrefijo As String = _Numero
            If sinPrefijo.StartsWith("00") Then sinPrefijo = sinPrefijo.Substring(2)
            Dim conPrefijo As String = "00" & sinPrefijo

            Try
                Dim cn = Conexiones.BBDD.conectar()
                If Not Conexiones.BBDD.errorConexion Then
                    Dim cmd = cn.CreateCommand()
                    cmd.CommandText = "SELECT * FROM (" & _
                        "SELECT Destinatario AS num, FechaEnvio AS fecha, Mensaje AS texto, 1 AS tipo, 0 AS uid, 1 AS Flags " & _
                        "FROM Enviados WHERE Destinatario=? OR Destinatario=? " & _
                        "UNION ALL " & _
                        "SELECT DE AS num, FechaMensaje AS fecha, TEXTO AS texto, 0 AS tipo, UID AS uid, Flags " & _
                        "FROM SMSRecibidos WHERE DE=? OR DE=?) AS Conversacion ORDER BY fecha"
                    cmd.Parameters.AddWithValue("p1", conPrefijo)
                    cmd.Parameters.AddWithValue("p2", sinPrefijo)
                    cmd.Parameters.AddWithValue("p3", conPrefijo)
                    cmd.Parameters.AddWithValue("p4", sinPrefijo)
                    Dim t As New DataTable
                    Using r = cmd.ExecuteReader()
                        t.Load(r)
                    End Using

                    For Each dr As DataRow In t.Rows
                        Dim lin As New clsConversacion
                        lin.Tipo = If(CInt(dr("tipo")) = 0, clsConversacion.ETipo.SMSREcibido, clsConversacion.ETipo.SMSEnviado)
                        lin.Numero = CStr(dr("num"))
                        lin.Fecha = CStr(dr("fecha"))
                        lin.Texto = If(dr("texto") Is DBNull.Value, "", CStr(dr("texto")))
                        lin.UID = CLng(dr("uid"))
                        lin.NoLeido = (CInt(dr("Flags")) = 0)
                        _Lineas.Add(lin)
                    Next
                End If
            Catch ex As Exception
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Conversación con " & _Numero & ": " & ex.Message, ex)
            End Try
        End If
        mostrar()
    End Sub

    ''' <summary>
    ''' Item heights are measured when items are added, so a width change adds them again.
    ''' </summary>
    Private Sub mostrar()
        ListBox1.BeginUpdate()
        ListBox1.Items.Clear()
        For Each lin As clsConversacion In _Lineas
            ListBox1.Items.Add(lin)
        Next
        ListBox1.EndUpdate()
        If ListBox1.Items.Count > 0 Then ListBox1.TopIndex = ListBox1.Items.Count - 1
    End Sub

    Private Sub NuevoEvento(ByVal e As Eventos.clsEvent.eModoEvent, ByVal texto As String)
        If _Numero = "" Then Exit Sub
        Select Case e
            Case Eventos.clsEvent.eModoEvent.NuevoMensajeImap, Eventos.clsEvent.eModoEvent.LeidoMensajeImap, _
                 Eventos.clsEvent.eModoEvent.MensajesImapEliminado, Eventos.clsEvent.eModoEvent.MarcadoLecturaListo, _
                 Eventos.clsEvent.eModoEvent.MarcadoNoLecturaListo
                recargar()
        End Select
    End Sub

    Private Function AnchoTexto() As Integer
        Return Math.Max(ListBox1.ClientSize.Width - 60, 40)
    End Function

    Private Sub ListBox1_MeasureItem(ByVal sender As Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles ListBox1.MeasureItem
        Dim lin As clsConversacion = CType(ListBox1.Items(e.Index), clsConversacion)
        Dim s As SizeF = e.Graphics.MeasureString(lin.Texto, _Fuente, AnchoTexto())
        e.ItemHeight = Math.Min(CInt(s.Height) + 34, 255)
    End Sub

    Private Sub ListBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox1.DrawItem
        If e.Index < 0 Then Exit Sub
        e.DrawBackground()
        Dim lin As clsConversacion = CType(ListBox1.Items(e.Index), clsConversacion)
        Dim recibido As Boolean = (lin.Tipo = clsConversacion.ETipo.SMSREcibido)

        Dim ancho As Integer = AnchoTexto()
        Dim s As SizeF = e.Graphics.MeasureString(lin.Texto, _Fuente, ancho)
        Dim burbuja As New Rectangle(e.Bounds.X + 5, e.Bounds.Y + 16, CInt(s.Width) + 12, e.Bounds.Height - 20)
        If recibido Then burbuja.X = e.Bounds.Right - burbuja.Width - 5

        Dim cabecera As String = If(recibido, "Recibido ", "Enviado ")
        Try
            cabecera &= Format(CDate(lin.Fecha), "dd/MM/yyyy HH:mm")
        Catch ex As Exception
            cabecera &= lin.Fecha
        End Try
        If recibido And lin.NoLeido Then cabecera &= " (no leído)"

        Dim fondo As New SolidBrush(If(recibido, _ColorFondoRecibidos, _ColorFondoEnviados))
        e.Graphics.FillRectangle(fondo, burbuja)
        fondo.Dispose()
        e.Graphics.DrawRectangle(Pens.Gray, burbuja)
        e.Graphics.DrawString(cabecera, _FuenteFecha, Brushes.DimGray, e.Bounds.X + 5, e.Bounds.Y + 2)
        e.Graphics.DrawString(lin.Texto, _Fuente, Brushes.DarkBlue, New RectangleF(burbuja.X + 6, burbuja.Y + 2, ancho, burbuja.Height - 2))
        e.DrawFocusRectangle()
    End Sub

    Private Sub ListBox1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.Resize
        If _Lineas.Count > 0 Then mostrar()
    End Sub
End Class
