' Shows the outbox table BandejaSalida in a list and sends its rows as SMS, either through a web
' sending class for each account and sender or through a connected phone. loadBandeja fills the
' list from the database and keeps lblCount.Tag as the running total of SMS segments.
' addMensajeTexto and Modificar adjust that total in place, and btnSend_Click checks it against
' the account's credit. A send runs on a background thread whose Thread object is kept in
' btnSend.Tag, so a second click cancels instead of starting another run. enviarSMSBandejaSalida
' walks the account/sender groups and hands each one to a per-group sender. The tmOut timer drives
' automatic sending, while the host locks sending through the Bloquear* methods and freezes
' editing through Modificar(Boolean).
Imports System.Runtime.InteropServices
Public Class ctrBandejaSalida
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Set once ActivarForzarEnvio has shown its warning, so the orange-row dialog appears only the
    ''' first time for this control instance.
    ''' </summary>
    Private _ControlEnvioEmergente As Boolean = False
    ''' <summary>
    ''' EnviarPendiente is raised only for manual sends. changeEstado asks the host to toggle
    ''' automatic sending. ProcesandoEnvio(True/False) brackets each send run.
    ''' </summary>
    Public Event EnviarPendiente()
    Public Event changeEstado()
    Public Event ProcesandoEnvio(ByVal estado As Boolean)
    ''' <summary>
    ''' One lock flag per source; _paraEnvio holds their OR and is what the timers test.
    ''' </summary>
    Private _paraEnvioTareaProgramada As Boolean
    Private _paraEnvioManualABandejaSalida As Boolean
    Private _paraEnvioImportacionAutomatica As Boolean
    Private _paraEnvio As Boolean
    ''' <summary>
    ''' Set only through Modificar(Boolean). While True, the selection, edit, delete and toggle
    ''' handlers return at once, and both timers skip sending.
    ''' </summary>
    Private _estamosEnviando As Boolean
    ''' <summary>
    ''' Cleared at the start of enviarSMSBandejaSalida and set by the cancel branch of
    ''' btnSend_Click. The group loop checks it after each account/sender group.
    ''' </summary>
    Private _cancelarEnvio As Boolean

    ''' <summary>
    ''' Each Bloquear* method records one source's lock and recomputes the combined state, so locks
    ''' from different sources stack. If the manual and scheduled locks are both set, clearing the
    ''' manual one leaves btnSend disabled until the scheduled one is cleared too.
    ''' </summary>
    Public Sub BloquearEnvioManualBandejaSalida(ByVal bloqueamos As Boolean)
        _paraEnvioManualABandejaSalida = bloqueamos
        BloquearEnvio()
    End Sub
    Public Sub BloquearEnvioTareaProgramada(ByVal bloqueamos As Boolean)
        _paraEnvioTareaProgramada = bloqueamos
        BloquearEnvio()
    End Sub
    Public Sub BloquearEnvioTareaEnvioAutomatico(ByVal bloqueamos As Boolean)
        _paraEnvioImportacionAutomatica = bloqueamos
        BloquearEnvio()
    End Sub

    ''' <summary>
    ''' tmOut_Tick and timerLoad_Tick also read _paraEnvio. A lock therefore stops automatic sending
    ''' even after a finished send thread sets btnSend.Enabled back to True.
    ''' </summary>
    Private Sub BloquearEnvio()
        _paraEnvio = _paraEnvioImportacionAutomatica Or _paraEnvioTareaProgramada Or _paraEnvioManualABandejaSalida
        btnSend.Enabled = Not _paraEnvio
    End Sub
    Public Sub repaint()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Set by tmOut_Tick just before it calls btnSend_Click. That call then skips EnviarPendiente,
    ''' and if credit runs short and the user declines, it switches automatic sending off.
    ''' btnSend_Click clears the flag again.
    ''' </summary>
    Private _EsEnvioAutomatico As Boolean
    ''' <summary>
    ''' Global delivery-receipt switch, updated by the ChangeAcuseRecibo event. A batch asks for
    ''' receipts only when this is True and the account has a non-empty EmailAcuse.
    ''' </summary>
    Private _AcuseRecibo As Boolean = False

    ''' <summary>
    ''' ListView and header message and flag values, named after the Win32 constants, for use with
    ''' the SendMessage declarations below.
    ''' </summary>
    Public Const LVM_GETHEADER = &H1000 + 31
    Public Const HDM_SETIMAGELIST = &H1200 + 8      '0x1208
    Public Const LVM_SETCOLUMN = (&H1000 + 26)      '0x101A
    Public Const LVCF_FMT = &H1
    Public Const LVCF_IMAGE = &H10
    Public Const LVCFMT_IMAGE = &H800


    Public Const LVM_FIRST As Long = &H1000
    Public Const LVM_SETITEM As Long = (LVM_FIRST + 6)
    Public Const LVM_SETEXTENDEDLISTVIEWSTYLE As Long = (LVM_FIRST + 54)
    Public Const LVM_GETEXTENDEDLISTVIEWSTYLE As Long = (LVM_FIRST + 55)
    Public Const LVS_EX_SUBITEMIMAGES As Long = &H2

    Public Const LVIF_IMAGE As Long = &H2

    ''' <summary>
    ''' Sender for the group currently going out over canal 0. It is kept in a field so the cancel
    ''' branch of btnSend_Click can set its Stopping flag from the UI thread.
    ''' </summary>
    Private _sms As clsSendSMS

    ''' <summary>
    ''' Phone sender for canal 1, created with the control and reused for every run. Its
    ''' MensajesEnviados event reloads the list.
    ''' </summary>
    Private WithEvents _smsM As New clsSendByMovil
    ''' <summary>
    ''' The three SendMessage overloads into user32 differ only in lParam: a plain integer, or an
    ''' LVCOLUMN or LVITEM structure passed by reference so the native side receives the structure's
    ''' address.
    ''' </summary>
    <DllImport("User32.dll")> Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As IntPtr
    End Function

    <DllImport("User32", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)> _
     Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Int32, ByVal wParam As Integer, ByRef lParam As LVCOLUMN) As IntPtr
    End Function

    <DllImport("User32", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Int32, ByVal wParam As Integer, ByRef lParam As LVITEM) As IntPtr
    End Function
    ''' <summary>
    ''' Sequential layout makes the fields marshal positionally, so their order and types must keep
    ''' matching the native column structure.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto, Pack:=8)> _
    Public Structure LVCOLUMN
        Dim mask As Int32
        Dim fmt As Int32
        Dim cx As Int32
        Dim pszText As IntPtr
        Dim cchTextMax As Int32
        Dim iSubItem As Int32
        Dim iImage As Int32
        Dim iOrder As Int32
    End Structure

    ''' <summary>
    ''' Passed by reference through the third SendMessage overload. Its fields are matched by
    ''' position, so they must stay in this order.
    ''' </summary>
    Public Structure LVITEM
        Dim Mask As Int32
        Dim Item As Int32
        Dim SubItem As Int32
        Dim State As Int32
        Dim StateMask As Int32
        Dim Text As String
        Dim TextMax As Int32
        Dim Image As Int32
        Dim Param As Int32
        Dim Indent As Int32
    End Structure

    ''' <summary>
    ''' Pairs an account with a collection of messages for it.
    ''' </summary>
    Private Structure Bloque
        Dim cuenta As Cuenta
        Dim Mensajes As SMS_Mensajes
    End Structure


    Sub New()

        ' Llamada necesaria a Windows Forms Designer.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
    ''' <summary>
    ''' Keeps the labels and buttons matching the control's background whenever the host changes it.
    ''' </summary>
    Private Sub ctrBandejaSalida_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged
        Me.lblCount.BackColor = Me.BackColor
        Me.lblEstadoEnvio.BackColor = Me.BackColor
        Me.btnEstadoEnvio.BackColor = Me.BackColor
        Me.btnEdit.BackColor = Me.BackColor
        Me.btnEstadoEnvio.BackColor = Me.BackColor
        Me.btnRemove.BackColor = Me.BackColor
        Me.btnSend.BackColor = Me.BackColor
    End Sub
    ''' <summary>
    ''' Image order matters. The buttons use indices 0, 1 and 9, and list rows use idTipoMensaje +
    ''' 2, so type 1 (text) maps to index 3 and type 6 (WAP) maps to index 8.
    ''' </summary>
    Private Sub ctrBandejaSalida_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        repaint()
        ImageList1.Images.Add(My.Resources.Resources.edit_remove)
        ImageList1.Images.Add(My.Resources.Resources.properties)
        ImageList1.Images.Add(My.Resources.Resources.accounts2)
        ImageList1.Images.Add(My.Resources.Resources.texto)
        ImageList1.Images.Add(My.Resources.Resources.photo)
        ImageList1.Images.Add(My.Resources.Resources.audio)
        ImageList1.Images.Add(My.Resources.Resources.video)
        ImageList1.Images.Add(My.Resources.Resources.game)
        ImageList1.Images.Add(My.Resources.Resources.wap)
        ImageList1.Images.Add(My.Resources.Resources.mensajes)

        ImageList2.Images.Add(My.Resources.Resources.process_time)
        ImageList2.Images.Add(My.Resources.Resources.process_time_off)

        ' The automatic-send interval comes from the intervalout setting, in seconds, with a floor
        ' of 15 s. For example, '30' gives 30000 ms, and '10' gives 10000, which is raised to
        ' 15000. A missing or non-numeric value keeps 60000. EventoTimer applies the same rule.
        Dim cf As New clsConfig
        Dim intervalo As Long = 60000
        If IsNumeric(cf.read(clsConfig.TipoConfig.usuario, "intervalout")) Then
            intervalo = 1000 * cf.read(clsConfig.TipoConfig.usuario, "intervalout")
            If intervalo < 15000 Then
                intervalo = 15000
            End If
        End If
        tmOut.Interval = intervalo

        btnRemove.ImageIndex = 0
        btnEdit.ImageIndex = 1
        btnEstadoEnvio.ImageIndex = 1


        btnSend.ImageIndex = 9
        ' Subscribes to the application-wide event hub, so other parts of the program can force a
        ' reload or change the receipt and server-mode state.
        AddHandler Eventos.evento.EventReceived, AddressOf recivedEvent
        AddHandler Eventos.evento.EventEnviarBOOL, AddressOf receiveServerMode
        loadBandeja()

    End Sub
    ''' <summary>
    ''' Only bandejasalida events matter here; the text argument is ignored.
    ''' </summary>
    Private Sub recivedEvent(ByVal tipoEvento As Eventos.clsEvent.eModoEvent, ByVal texto As String)
        Select Case tipoEvento
            Case garverix.Eventos.clsEvent.eModoEvent.bandejasalida
                loadBandeja()
        End Select
    End Sub

    ''' <summary>
    ''' A server-mode change triggers a reload because the row filter depends on ServerMode.
    ''' ChangeAcuseRecibo only stores the flag for the next send.
    ''' </summary>
    Private Sub receiveServerMode(ByVal tipoEvento As Eventos.clsEvent.eModoEvent, ByVal sm As Boolean)
        Select Case tipoEvento
            Case Eventos.clsEvent.eModoEvent.ChangeServeMode
                loadBandeja()
            Case Eventos.clsEvent.eModoEvent.ChangeAcuseRecibo
                _AcuseRecibo = sm
        End Select
    End Sub
    ''' <summary>
    ''' Rebuilds the whole list from the database and recomputes the segment total. When bbdd is
    ''' omitted, the shared Conexiones.BBDD connection is used; the send thread passes BBDDEnvio
    ''' instead.
    ''' </summary>
    Public Sub loadBandeja(Optional ByVal bbdd As clsBBDD = Nothing)
        ' The send thread reloads too; Mono's ListView breaks when two threads fill it at once.
        If Me.InvokeRequired Then Me.Invoke(New Action(Of clsBBDD)(AddressOf loadBandeja), bbdd) : Return
        If bbdd Is Nothing Then
            bbdd = Conexiones.BBDD
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim cc As New clsConfig
        ' When reintentar_mensajes_fallidos is '1', rows with earlier failed attempts are shown
        ' normally instead of dark red. This matches the sending code, which then includes them
        ' too.
        Dim rf As Boolean = (cc.read(clsConfig.TipoConfig.usuario, "reintentar_mensajes_fallidos") = "1")


        ' Hidden on every reload and shown again only if some row is still marked as failed.
        Me.MenuEnviarTodoIncluso.Visible = False
        cc = Nothing
        UsrListView1.Items.Clear()
        Dim cfg As New clsConfig
        Dim ControlEnvioDATOS As String = "0"
        ' CONTROLENVIO is the id threshold used to mark rows orange below. An empty setting counts
        ' as '0', meaning no threshold.
        Dim ControlEnvioINTERNO As String = cfg.read(clsConfig.TipoConfig.usuario, "CONTROLENVIO")
        If ControlEnvioINTERNO = "" Then ControlEnvioINTERNO = "0"
        If ControlEnvioDATOS = "" Then ControlEnvioDATOS = "0"
        cfg = Nothing
        Dim ds As dataset2
        ' In server mode every row is listed. Otherwise only rows whose emisor matches this
        ' machine's name are listed, which lets several clients share one outbox table.
        If (ServerMode) Then
            If Not bbdd Is Nothing Then
                If (ControlEnvioDATOS = "0") Then
                    ds = bbdd.consulta("select * from BandejaSalida  Order By idBandejaSalida")
                Else
                    ds = bbdd.consulta("select * from BandejaSalida where  idBandejaSalida>" & ControlEnvioDATOS & " Order By idBandejaSalida")
                End If
            End If

        Else
            If Not bbdd Is Nothing Then
                If (ControlEnvioDATOS = "0") Then
                    ' The emitter name is the machine name followed by SESSIONNAME when that
                    ' variable is set, cut to 30 characters. If anything throws, whatever was
                    ' built so far is kept. The same recipe is repeated wherever rows are filtered
                    ' or deleted by emisor, and the copies must stay identical for those filters
                    ' to match.
                    Dim pcname As String = ""

                    Try
                        pcname = Environment.MachineName

                        If (Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME"))) Then
                            pcname = pcname & Environment.GetEnvironmentVariable("SESSIONNAME")
                        End If
                        If pcname.Length > 30 Then
                            pcname = Mid(pcname, 1, 30)
                        End If
                    Catch ex As Exception

                    End Try
                    ds = bbdd.consulta("select * from BandejaSalida where emisor='" & Replace(pcname, "'", "''") & "' Order By idBandejaSalida")
                Else
                    Dim pcname As String = ""
                    Try
                        pcname = Environment.MachineName
                        If (Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME"))) Then
                            pcname = pcname & Environment.GetEnvironmentVariable("SESSIONNAME")
                        End If
                        If pcname.Length > 30 Then
                            pcname = Mid(pcname, 1, 30)
                        End If
                    Catch ex As Exception

                    End Try
                    ds = bbdd.consulta("select * from BandejaSalida where emisor='" & Replace(pcname, "'", "''") & "' and idBandejaSalida>" & ControlEnvioDATOS & " Order By idBandejaSalida")
                End If

            End If

        End If

        ' Returns with the list already cleared when the query produced no dataset.
        If ds Is Nothing Then Return
        Dim idcuenta As Long = 0
        Dim totalMsg As Long = 0
        UsrListView1.BeginUpdate()
        ' The Cuenta object is reused across consecutive rows of the same account. Rows come
        ' ordered by id, so the account is reloaded each time idcuenta changes between
        ' neighbouring rows.
        Dim Cuenta As Cuenta

        For Each row As DataRow In ds.Tables(0).Rows
            Dim LI As ListViewItem
            ' The image index is the message type plus 2. The Tag keeps the row's idBandejaSalida,
            ' which edit and delete use as the key.
            LI = UsrListView1.Items.Add(CStr(row!fecha), row!idTipoMensaje + 2)
            LI.Tag = row!idBandejaSalida

            Try

                ' Rows with a retry count are shown dark red when failed messages are not retried
                ' automatically, and the "send including failed" menu is revealed for them.
                If Not row!reintentos Is DBNull.Value AndAlso (row!reintentos > 0 And Not rf) Then
                    LI.ForeColor = Color.DarkRed
                    Me.MenuEnviarTodoIncluso.Visible = True
                End If
                ' The recipient column shows the contact name with the number in brackets. It
                ' shows just the number when there is no name or the name equals the number. Any
                ' error reading these fields falls back to the number.
                If row!NombreContacto Is DBNull.Value Then
                    LI.SubItems.Add(row!destinatario)

                Else
                    If row!NombreContacto = "" Then
                        LI.SubItems.Add(row!destinatario)

                    Else
                        If row!destinatario = row!NombreContacto Then

                            LI.SubItems.Add(row!destinatario)
                        Else
                            LI.SubItems.Add(row!NombreContacto & " (" & row!destinatario & ")")

                        End If
                    End If
                End If
            Catch
                LI.SubItems.Add(row!destinatario)
            End Try

            If row!idcuenta <> idcuenta Then
                idcuenta = row!idcuenta
                Cuenta = New Cuenta(CStr(row!IdCuenta), bbdd)
            End If
            ' The sender column shows the account name, plus the row's sender id in brackets when
            ' that is non-empty.
            If (row!remitente Is DBNull.Value) Then
                LI.SubItems.Add(Cuenta.DR!NombreDeCuenta)
            Else
                LI.SubItems.Add(Cuenta.DR!NombreDeCuenta & IIf(row!remitente = "", "", " (" & row!remitente & ")"))
            End If
            ' Segments column: a text longer than 160 characters counts (length - 1) \ 153 + 1
            ' parts. For example, 161 characters gives 2, 306 gives 2 and 307 gives 3. Texts of up
            ' to 160 characters, and every other type, count 1.
            Select Case CInt(row!idTipoMensaje)
                Case 1
                    Dim count As Long = CStr(row!mensaje).Length
                    If count > 160 Then
                        Dim count2 As Integer = (count - 1) \ 153 + 1
                        totalMsg = totalMsg + count2
                        LI.SubItems.Add(count2)
                    Else

                        totalMsg = totalMsg + 1

                        LI.SubItems.Add(1)
                    End If
                    LI.SubItems.Add(row!mensaje)
                Case 2

                    totalMsg = totalMsg + 1

                    LI.SubItems.Add(1)
                    ' Multimedia rows store fields separated by '|', and the list shows the second
                    ' field after a type tag.
                    LI.SubItems.Add("[FOTO] " & Split(row!mensaje, "|")(1))

                Case 3
                    totalMsg = totalMsg + 1

                    LI.SubItems.Add(1)
                    LI.SubItems.Add("[AUDIO] " & Split(row!mensaje, "|")(1))
                Case 4
                    totalMsg = totalMsg + 1

                    LI.SubItems.Add(1)
                    LI.SubItems.Add("[VIDEO] " & Split(row!mensaje, "|")(1))
                Case 5
                    totalMsg = totalMsg + 1

                    LI.SubItems.Add(1)
                    LI.SubItems.Add("[JUEGO] " & Split(row!mensaje, "|")(1))

                Case 6
                    totalMsg = totalMsg + 1

                    LI.SubItems.Add(1)
                    ' WAP rows store parts separated by ':wp:'. The list shows the third part,
                    ' then a colon, then the second part.
                    Dim wap As String = row!mensaje
                    Dim p() As String = Split(wap, ":wp:")
                    LI.SubItems.Add("[WAP] " & p(2) & ": " & p(1))
            End Select
            ' Reports the percentage of rows loaded so far; with 40 rows, the 10th row reports 25.
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.progressAction, CStr(CInt(100 * UsrListView1.Items.Count / ds.Tables(0).Rows.Count)))

            ' Rows with an id at or below CONTROLENVIO are left out by the sending queries. They are
            ' marked orange here and the warning is raised.
            If LI.Tag <= ControlEnvioINTERNO Then
                LI.ForeColor = Color.DarkOrange
                ActivarForzarEnvio()
            End If

        Next
        UsrListView1.EndUpdate()
        lblCount.Text = totalMsg & " Mensajes listos para enviar"
        lblCount.Visible = (UsrListView1.Items.Count > 0)

        ' lblCount.Tag becomes the segment total. addMensajeTexto and Modificar then adjust it
        ' without reloading, and btnSend_Click compares it with the account's credit.
        lblCount.Tag = totalMsg
        Me.MenuDeleteAllMessage.Enabled = (UsrListView1.Items.Count > 0)


        Me.Cursor = Cursors.Default
        ' Columns are sized to their headers; the Resize handler then recomputes ColumnHeader4's
        ' width.
        UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)


    End Sub

    ''' <summary>
    ''' Parameterless wrapper that always reloads through the shared connection.
    ''' </summary>
    Public Sub loadBandeja2()
        loadBandeja()
    End Sub
    ''' <summary>
    ''' Appends one message to the list and to the lblCount.Tag total without querying the outbox.
    ''' idBandejaSalida becomes the Tag that edit and delete use. Unlike loadBandeja, multimedia
    ''' text is shown exactly as passed.
    ''' </summary>
    Public Sub addMensajeTexto(ByVal idBandejaSalida As Long, ByVal idcuenta As Long, ByVal destinatario As String, ByVal mensaje As String, ByVal fecha As Date, Optional ByVal TipoMensaje As Integer = 1, Optional ByVal remitente As String = "")
        Dim LI As ListViewItem
        LI = UsrListView1.Items.Add(CStr(fecha), TipoMensaje + 2)
        LI.Tag = idBandejaSalida

        ' Looks up the contact by number. When the contact name equals the number, or reading it
        ' fails, only the number is shown. Otherwise the name, the surname if present, and the
        ' number in brackets are shown.
        Dim c As New Contacto(destinatario, False, True, 0)
        If c Is Nothing Then
            LI.SubItems.Add(destinatario)
        Else
            Try
                If c.DR!Nombre = destinatario Then

                    LI.SubItems.Add(destinatario)
                Else
                    LI.SubItems.Add(c.DR!Nombre & IIf(c.DR!Apellidos Is DBNull.Value, "", " " & c.DR!Apellidos) & " (" & destinatario & ")")

                End If
            Catch
                LI.SubItems.Add(destinatario)
            End Try
        End If


        ' The account is looked up by id alone to label the sender column.
        Dim CLX As New Cuenta(idcuenta)

        LI.SubItems.Add((CLX.DR!NombreDeCuenta & IIf(remitente = "", "", " (" & remitente & ")")))
        CLX = Nothing
        Select Case TipoMensaje
            Case 1
                Dim cons As Long = mensaje.Length
                If cons > 160 Then
                    Dim count2 As Integer = (cons - 1) \ 153 + 1
                    lblCount.Tag += count2
                    LI.SubItems.Add(count2)
                    ' Unless avisomensajeslargo is '0', a multi-part text triggers a warning. If
                    ' automatic sending is running, the user may switch it off through
                    ' CambiarEstadoEnvioAutomatico, which asks the host via changeEstado.
                    Dim cf As New clsConfig
                    If (cf.read(clsConfig.TipoConfig.usuario, "avisomensajeslargo") <> "0") Then
                        If tmOut.Enabled Then
                            If MsgBox("Atención se está agregando un mensajes que necesita enviar " & count2 & " SMS." & vbCrLf & "Los mensajes se van a enviar automaticamente, ¿desea desactivar esta opción?", MsgBoxStyle.YesNo, "Atención") = MsgBoxResult.Yes Then
                                CambiarEstadoEnvioAutomatico()

                            End If

                        Else

                            MsgBox("Atención se está agregando un mensajes que necesita enviar " & count2 & " SMS.", MsgBoxStyle.OkOnly, "Atención")

                        End If
                    End If
                    cf = Nothing

                Else
                    lblCount.Tag += 1
                    LI.SubItems.Add(1)

                End If
                LI.SubItems.Add(mensaje)


            ' Non-text types add one segment and show the message after a type tag.
            Case 2
                lblCount.Tag += 1
                LI.SubItems.Add(1)
                LI.SubItems.Add("[FOTO] " & mensaje)

            Case 3
                lblCount.Tag += 1
                LI.SubItems.Add(1)
                LI.SubItems.Add("[AUDIO] " & mensaje)

            Case 4
                lblCount.Tag += 1
                LI.SubItems.Add(1)
                LI.SubItems.Add("[VIDEO] " & mensaje)
            Case 5
                lblCount.Tag += 1
                LI.SubItems.Add(1)
                LI.SubItems.Add("[JUEGO] " & mensaje)

            Case 6
                lblCount.Tag += 1
                LI.SubItems.Add(1)
                LI.SubItems.Add("[WAP] " & mensaje)


        End Select
        ' Refreshes the count label from the running total rather than from a reload.
        UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        lblCount.Text = lblCount.Tag & " Mensajes listos para enviar"
        lblCount.Visible = (UsrListView1.Items.Count > 0)
        Me.MenuDeleteAllMessage.Enabled = (UsrListView1.Items.Count > 0)
    End Sub
    ''' <summary>
    ''' Edit needs exactly one selected row and delete needs at least one; the context menu follows
    ''' the buttons. While editing is frozen, the buttons keep the state Modificar(Boolean) gave
    ''' them.
    ''' </summary>
    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        If _estamosEnviando Then Return
        btnEdit.Enabled = (UsrListView1.SelectedItems.Count = 1)
        btnRemove.Enabled = (UsrListView1.SelectedItems.Count > 0)
        MenuDeleteMessage.Enabled = btnRemove.Enabled
        MenuModifyMessage.Enabled = btnEdit.Enabled
    End Sub

    ''' <summary>
    ''' Deletes the selected rows after confirmation. When every row is selected, a single statement
    ''' removes all of this machine's rows (or all rows in server mode) and the list is reloaded.
    ''' This matches the list, because the list holds exactly those rows.
    ''' </summary>
    Private Sub Eliminar()
        If _estamosEnviando Then Return
        If (MsgBox("¿Está seguro que desea eliminar los mensajes seleccionados?", _
                           MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, ApplicationName) <> MsgBoxResult.Yes) Then
            Exit Sub
        End If
        If UsrListView1.SelectedItems.Count = 0 Then Exit Sub
        Me.Cursor = Cursors.WaitCursor

        If UsrListView1.SelectedItems.Count = UsrListView1.Items.Count Then

            If Not ServerMode Then

                Dim pcname As String = ""
                Try
                    pcname = Environment.MachineName

                    If (Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME"))) Then
                        pcname = pcname & Environment.GetEnvironmentVariable("SESSIONNAME")
                    End If
                    If pcname.Length > 30 Then
                        pcname = Mid(pcname, 1, 30)
                    End If
                Catch ex As Exception

                End Try
                Conexiones.BBDD.consulta("delete * from bandejaSalida where emisor='" & Replace(pcname, "'", "''") & "'")
            Else
                Conexiones.BBDD.consulta("delete * from bandejaSalida")

            End If
            loadBandeja()
        Else

            ' Otherwise each row is deleted by its Tag id. k counts the deletes that reported no
            ' error and is logged both to the app view and to the log file.
            Dim k As Long
            For Each mbs As ListViewItem In UsrListView1.SelectedItems
                Conexiones.BBDD.consulta("delete * from bandejaSalida where idBandejaSalida=" & mbs.Tag)
                If Not Conexiones.BBDD.ErrorMensajes.HayError Then
                    k += 1
                End If

            Next
            LOG.log.newLog(garverix.LOG.clsLogsEvent.eModoLog.viewapp, garverix.LOG.clsLogsEvent.eTipoLog._Info, k & " mensajes eliminados de la Bandeja de Salida", Nothing)
            LOG.log.newLog(garverix.LOG.clsLogsEvent.eModoLog.savefile, garverix.LOG.clsLogsEvent.eTipoLog._Info, k & " mensajes eliminados de la Bandeja de Salida", Nothing)
            loadBandeja()
        End If

        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Unlike Eliminar, this removes every row of the table without an emisor filter, even outside
    ''' server mode.
    ''' </summary>
    Private Sub EliminarTodo()
        If _estamosEnviando Then Return
        If UsrListView1.Items.Count = 0 Then Exit Sub
        If (MsgBox("¿Está seguro que desea eliminar todos los mensajes de la bandeja de salida?", _
                           MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, ApplicationName) <> MsgBoxResult.Yes) Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Conexiones.BBDD.consulta("delete * from bandejaSalida")

        loadBandeja()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the editor that matches the row's type, recovered as ImageIndex - 2 because rows were
    ''' added with the type plus 2. Each editor receives the item itself along with its id.
    ''' </summary>
    Private Sub Modificar()
        If _estamosEnviando Then Return
        If (UsrListView1.SelectedItems.Count = 0) Then Exit Sub
        Dim lt As ListViewItem
        lt = UsrListView1.SelectedItems(0)
        Select Case lt.ImageIndex - 2
            Case 1

                ' The segment count in SubItems(3) is read before and after the dialog, and the
                ' difference moves the total. For example, 1 part becoming 3 adds 2 to
                ' lblCount.Tag.
                Dim cant As String = lt.SubItems(3).Text


                Dim fEditMsg As New frmEditMensaje
                fEditMsg.idMensaje(lt.Tag, True, lt)

                fEditMsg.ShowDialog()
                Dim c As Long = CDbl(lt.SubItems(3).Text) - CDbl(cant)
                lblCount.Tag += c
                lblCount.Text = lblCount.Tag & " Mensajes listos para enviar"
            Case 6
                Dim fEditMsg As New frmEditMensajeUrlWap
                fEditMsg.idMensaje(lt.Tag, True, lt)

                fEditMsg.ShowDialog()
            Case Else

                Dim fEditMsg As New frmEditMultimedia
                fEditMsg.idMensaje(lt.Tag, True, lt)
                fEditMsg.ShowDialog()


        End Select
    End Sub
    ''' <summary>
    ''' The button, the context menu and item activation all route to the same Eliminar/Modificar,
    ''' so their guards apply in one place.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        Eliminar()

    End Sub


    Private Sub MenuDeleteMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDeleteMessage.Click
        Eliminar()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        Modificar()

    End Sub
    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo

        Modificar()


    End Sub

    Private Sub MenuModifyMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuModifyMessage.Click
        Modificar()
    End Sub

    ''' <summary>
    ''' Selecting items one by one raises SelectedIndexChanged each time, which keeps the edit and
    ''' delete buttons in step.
    ''' </summary>
    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        For Each lvii As ListViewItem In UsrListView1.Items
            lvii.Selected = True
        Next
    End Sub

    Private Sub MenuSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectNone.Click
        For Each lvii As ListViewItem In UsrListView1.Items
            lvii.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Starts a send when btnSend.Tag is Nothing and cancels the running one otherwise. The Tag
    ''' holds the worker Thread until enviarSMSBandejaSalidaCompleto clears it. timerLoad is stopped
    ''' first so the startup prompt cannot fire as well.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        timerLoad.Enabled = False

        If btnSend.Tag Is Nothing Then

            ' Credit is checked only when there is a single account. If its balance is below the
            ' segment total, for example 40 credits for 55 segments, the user must agree to send
            ' until credit runs out. Declining an automatic send also switches automatic sending
            ' off.
            If lblCount.Visible AndAlso lblCount.Tag > 0 Then

                Dim cuentas As New Cuentas
                If cuentas.Count = 1 Then
                    If cuentas.CuentaPrincipal.sms.getSaldo < lblCount.Tag Then
                        If MsgBox(("Su cuenta tiene " & cuentas.CuentaPrincipal.sms.getSaldo & " créditos y está intentando enviar " & lblCount.Tag & " mensajes.") & vbCrLf & "No dispone de créditos suficientes para enviar todos los mensajes." & vbCrLf & vbCrLf & "¿Desea enviar los mensajes hasta agotar el saldo?", MsgBoxStyle.YesNo, "Información") <> MsgBoxResult.Yes Then
                            If _EsEnvioAutomatico Then
                                CambiarEstadoEnvioAutomatico()
                                _EsEnvioAutomatico = False
                                MsgBox("Se va a proceder a desactivar el envío automático de la Bandeja de Salida.", MsgBoxStyle.Information)

                            End If
                            Exit Sub
                        End If
                    End If
                End If
            End If

            Me.Cursor = Cursors.WaitCursor

            ' A manual send raises EnviarPendiente for the host. The automatic path instead clears
            ' _EsEnvioAutomatico and writes a log entry.
            If Not _EsEnvioAutomatico Then
                RaiseEvent EnviarPendiente()
            Else
                _EsEnvioAutomatico = False
                LOG.log.newLog(garverix.LOG.clsLogsEvent.eModoLog.savefile, garverix.LOG.clsLogsEvent.eTipoLog._Info, "Enviando Mensajes de la Bandeja de Salida Envío Manual", Nothing)

            End If
            RaiseEvent ProcesandoEnvio(True)


            btnSend.Text = "Cancelar"
            ' The worker sets btnSend properties directly, so cross-thread checks are turned off
            ' before it starts. IsBackground lets the process exit while the worker is still
            ' running.
            Control.CheckForIllegalCrossThreadCalls = False
            Dim t As System.Threading.Thread
            t = New System.Threading.Thread(AddressOf enviarSMSBandejaSalidaCompleto)
            t.IsBackground = True
            t.Start()
            btnSend.Tag = t
        Else
            ' Cancel: the button stays disabled until the worker ends, and the user may also turn
            ' automatic sending off. Both senders get Stopping; _sms is checked after each batch,
            ' and the group loop stops through _cancelarEnvio.
            Try
                btnSend.Enabled = False
                If btnEstadoEnvio.ImageIndex = 0 Then

                    If (MsgBox("Desea desactivar el envío automático?", _
                           MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, ApplicationName) = MsgBoxResult.Yes) Then
                        RaiseEvent changeEstado()
                    End If

                End If
                _cancelarEnvio = True
                If Not _sms Is Nothing Then _sms.Stopping = True
                If Not _smsM Is Nothing Then _smsM.Stopping = True
            Catch
            End Try

            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Worker entry point. It runs one full send, then restores the button so the next click starts
    ''' a new send, and reloads the list from the sending connection.
    ''' </summary>
    Private Sub enviarSMSBandejaSalidaCompleto()
        enviarSMSBandejaSalida(False, False)
        btnSend.Tag = Nothing
        btnSend.Enabled = True
        btnSend.Text = "Enviar Todo"
        loadBandeja(garverix.Conexiones.BBDDEnvio)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Called by the host to freeze editing. _estamosEnviando makes the UI handlers return early
    ''' and keeps tmOut and timerLoad from starting a send.
    ''' </summary>
    Public Sub Modificar(ByVal modificamos As Boolean)
        btnEdit.Enabled = Not modificamos
        btnEstadoEnvio.Enabled = Not modificamos
        btnRemove.Enabled = Not modificamos
        _estamosEnviando = modificamos
    End Sub
    ''' <summary>
    ''' Sends the outbox one account/sender group at a time. ByLote picks the variant that takes
    ''' only the first lote rows of each group. Fallidos also includes rows that have already
    ''' failed.
    ''' </summary>
    Private Sub enviarSMSBandejaSalida(Optional ByVal ByLote As Boolean = False, Optional ByVal Fallidos As Boolean = False)

        RaiseEvent ProcesandoEnvio(True)
        _cancelarEnvio = False
        _smsM.Stopping = False
        ' The sending connection is closed first. The LastSend timestamp write then doubles as a
        ' connectivity check: if it errors, the run stops before anything is sent.
        garverix.Conexiones.BBDDEnvio.Cerrar()
        Dim bbdd As clsBBDD = garverix.Conexiones.BBDDEnvio
        bbdd.consulta("update configuracion set valor='" & Now & "' where clave='LastSend'")
        If bbdd.ErrorMensajes.HayError Then
            MsgBox("Error de comprobación." & vbCrLf & "No es posible enviar los mensajes. Verifique que el acceso a la Base de Satos es correcto." & vbCrLf & "Error: " & bbdd.ErrorMensajes.mensaje, MsgBoxStyle.OkOnly, ApplicationName)
            RaiseEvent ProcesandoEnvio(False)
            Exit Sub
        End If
        ' Groups are ordered by their lowest id, so the account/sender that queued first is sent
        ' first. This query lists groups from all emitters; outside server mode, the per-group
        ' query applies the emisor filter.
        Dim ds As DataSet = bbdd.consulta("Select idcuenta,remitente  FROM BandejaSalida Group By idcuenta,remitente Order By min(idBandejaSalida)")
        If ds Is Nothing Then
            RaiseEvent ProcesandoEnvio(False)
            Exit Sub
        End If

        For Each row As DataRow In ds.Tables(0).Rows
            If ByLote Then
                EnviarSMSBandejaSalidaPorCuentasRemitentePorLote(row(0), row(1).ToString(), Fallidos)
            Else
                EnviarSMSBandejaSalidaPorCuentasRemitente(row(0), row(1).ToString(), Fallidos)
            End If
            If _cancelarEnvio Then Exit For
        Next
        ds = Nothing
        bbdd = Nothing

        ' The reload reaches the UI thread through loadBandeja's Invoke. ProcesandoEnvio(False)
        ' then tells the host the run has ended.
        loadBandeja(garverix.Conexiones.BBDDEnvio)


        RaiseEvent ProcesandoEnvio(False)

    End Sub
    ''' <summary>
    ''' Sends the pending rows of one account and sender id through the account's canal. Canal 0
    ''' sends in batches through clsSendSMS; canal 1 hands every row to the connected phone.
    ''' </summary>
    Private Function EnviarSMSBandejaSalidaPorCuentasRemitente(ByVal idcuenta As Long, ByVal remitente As String, Optional ByVal fallidos As Boolean = False) As Long
        ' The batch size is twice the lotes setting, or 50 when the setting is empty, non-numeric
        ' or negative, capped at 500. It is raised for large lists. For example, '30' gives 60 and
        ' '300' gives 500. With 600 listed rows, '30' gives 100. Over 4999 rows, any size below
        ' 500 becomes 500.
        Dim cfgLotes As New clsConfig
        Dim lote As Integer
        If cfgLotes.read(clsConfig.TipoConfig.usuario, "lotes") = "" Then
            lote = 50
        ElseIf Not IsNumeric(cfgLotes.read(clsConfig.TipoConfig.usuario, "lotes")) Then
            lote = 50
        Else
            lote = CInt(cfgLotes.read(clsConfig.TipoConfig.usuario, "lotes"))
            lote = lote * 2
        End If
        If lote < 0 Then lote = 50
        If lote > 500 Then lote = 500
        If lote < 100 AndAlso (UsrListView1.Items.Count > 499) Then
            lote = 100
        End If
        If lote < 500 AndAlso (UsrListView1.Items.Count > 4999) Then
            lote = 500
        End If
        Dim rf As Boolean = (cfgLotes.read(clsConfig.TipoConfig.usuario, "reintentar_mensajes_fallidos") = "1")


        Dim cuenta As New Cuenta(idcuenta, Conexiones.BBDDEnvio)
        If cuenta Is Nothing Then
            Return 0
        End If

        Dim canal As Integer

        ' A null canal counts as 0.
        If TypeOf cuenta.DR("canal") Is DBNull Then
            canal = 0
        Else
            canal = cuenta.DR("canal")
        End If

        ' The rows are read through a newly created clsBBDD, not the connection passed into
        ' Cuenta.
        Dim bbdd As New clsBBDD
        Dim cf As New clsConfig
        Dim ControlEnvioINTERNO As String = cf.read(clsConfig.TipoConfig.usuario, "CONTROLENVIO")
        If ControlEnvioINTERNO = "" Then ControlEnvioINTERNO = "0"
        cf = Nothing

        Dim pcname As String = ""
        Try
            pcname = Environment.MachineName

            If (Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME"))) Then
                pcname = pcname & Environment.GetEnvironmentVariable("SESSIONNAME")
            End If
            If pcname.Length > 30 Then
                pcname = Mid(pcname, 1, 30)
            End If
        Catch ex As Exception

        End Try


        Dim ds As DataSet
        ' Uses the same server-mode/emisor split as loadBandeja, narrowed to this account and
        ' sender. Rows are ordered by id so messages leave in the order they were queued.
        If (ServerMode) Then

            If (ControlEnvioINTERNO = "0") Then
                ds = bbdd.consulta("Select  * FROM BandejaSalida WHERE idcuenta=" & idcuenta & " and remitente='" & Replace(remitente, "'", "''") & "'  Order By idBandejaSalida")
            Else
                ds = bbdd.consulta("Select  * FROM BandejaSalida WHERE idcuenta=" & idcuenta & " and remitente='" & Replace(remitente, "'", "''") & "'  AND idBandejaSalida>" & ControlEnvioINTERNO & " Order By idBandejaSalida")
            End If
        Else
            If (ControlEnvioINTERNO = "0") Then
                ds = bbdd.consulta("Select  * FROM BandejaSalida WHERE idcuenta=" & idcuenta & " and remitente='" & Replace(remitente, "'", "''") & "' and Emisor='" & Replace(pcname, "'", "''") & "' Order By idBandejaSalida")
            Else
                ds = bbdd.consulta("Select  * FROM BandejaSalida WHERE idcuenta=" & idcuenta & " and remitente='" & Replace(remitente, "'", "''") & "' and Emisor='" & Replace(pcname, "'", "''") & "' AND idBandejaSalida>" & ControlEnvioINTERNO & " Order By idBandejaSalida")
            End If
        End If
        If ds Is Nothing Then

            Return 0
        End If

        If canal = 0 Then
            Dim sms As New clsSendSMS(cuenta, True, remitente)

            Randomize()
            ' One key per group: a yyyyMMddhhmmss timestamp plus two random hex fragments, shared
            ' by every batch of this group.
            Dim key As String = Now.ToString("yyyyMMddhhmmss") & Hex(CInt((Rnd() * 255) + 1)) & Hex(CInt((Rnd() * 255) + 1))
            ' _sms is published before sending so a cancel click can reach it. The sent counter is
            ' reset so the log lines count this group only.
            _sms = sms
            _sms.resetNumeroMensajesEnviados()
            Dim sMS_Mensajes As New SMS_Mensajes
            Dim sms_Mensaje As SMS_Mensaje
            For Each row As DataRow In ds.Tables(0).Rows
                sms_Mensaje = New SMS_Mensaje
                sms_Mensaje.destino = row!destinatario
                sms_Mensaje.mensaje = row!mensaje
                sms_Mensaje.Tipo = row!idTipoMensaje
                sms_Mensaje.key = row!idBandejaSalida

                ' The per-message sender is cleared when it equals the group's sender, and also
                ' when the comparison throws, for example on a null column.
                Try
                    If remitente <> row!remitente Then
                        sms_Mensaje.Remitente = row!remitente
                    Else
                        sms_Mensaje.Remitente = ""
                    End If
                Catch ex As Exception
                    sms_Mensaje.Remitente = ""
                End Try

                ' A row goes out when fallidos is set, when it has no earlier attempts, or when
                ' failed messages are retried. A null retry count throws in the comparison, and
                ' the row is then included.
                Dim flagEnvio As Boolean = False
                Try
                    If fallidos Then
                        flagEnvio = True
                    ElseIf row!reintentos < 1 Or rf Then
                        flagEnvio = True
                    End If
                Catch
                    flagEnvio = True
                End Try

                If flagEnvio Then
                    sMS_Mensajes.Add(sms_Mensaje)

                    ' A batch is sent once it holds more than lote messages, so with lote 60 each
                    ' full batch carries 61. After each batch, a Stopping flag set by a cancel
                    ' ends the group.
                    If sMS_Mensajes.Count > lote Then

                        ' Receipts are requested only if the global switch is on and the account
                        ' has a non-empty EmailAcuse, which becomes the receipt address. This is
                        ' decided again for every batch.
                        If _AcuseRecibo Then
                            If TypeOf cuenta.DR!EmailAcuse Is DBNull Then
                                _sms.AcuseRecibo = False
                            ElseIf cuenta.DR!EmailAcuse = "" Then
                                _sms.AcuseRecibo = False
                            Else
                                _sms.AcuseRecibo = _AcuseRecibo
                                _sms.EmailAcuseRecibo = cuenta.DR!EmailAcuse
                            End If
                        Else
                            _sms.AcuseRecibo = False
                        End If
                        _sms.SendByLote(sMS_Mensajes, key)
                        sMS_Mensajes.Clear()
                        LOG.log.newLog(garverix.LOG.clsLogsEvent.eModoLog.infoapp, garverix.LOG.clsLogsEvent.eTipoLog._Info, _sms.NumeroMensajesEnviados & " mensajes enviados. Saldo actual: " & _sms.LastSaldo, Nothing)

                        If _sms.Stopping Then
                            Exit For

                        End If

                    End If
                End If


            Next
            ' The remainder smaller than a full batch goes out as the last batch with the same key
            ' and the same receipt rule.
            If sMS_Mensajes.Count > 0 Then
                If _AcuseRecibo Then
                    If TypeOf cuenta.DR!EmailAcuse Is DBNull Then
                        _sms.AcuseRecibo = False
                    ElseIf cuenta.DR!EmailAcuse = "" Then
                        _sms.AcuseRecibo = False
                    Else
                        _sms.AcuseRecibo = _AcuseRecibo
                        _sms.EmailAcuseRecibo = cuenta.DR!EmailAcuse
                    End If
                Else
                    _sms.AcuseRecibo = False
                End If
                _sms.SendByLote(sMS_Mensajes, key)
                LOG.log.newLog(garverix.LOG.clsLogsEvent.eModoLog.infoapp, garverix.LOG.clsLogsEvent.eTipoLog._Info, _sms.NumeroMensajesEnviados & " mensajes enviados. Saldo actual: " & _sms.LastSaldo, Nothing)


            End If
        ElseIf canal = 1 Then
            ' Phone channel: every row of the group is queued regardless of retry state and
            ' without a per-message sender. If no phone is connected, the rows stay in the outbox
            ' and a warning is logged.
            If RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.IsConnectToMovil Then
                Dim sMS_Mensajes As New SMS_Mensajes
                Dim sms_Mensaje As SMS_Mensaje
                For Each row As DataRow In ds.Tables(0).Rows
                    sms_Mensaje = New SMS_Mensaje
                    sms_Mensaje.destino = row!destinatario
                    sms_Mensaje.mensaje = row!mensaje
                    sms_Mensaje.Tipo = row!idTipoMensaje
                    sms_Mensaje.key = row!idBandejaSalida
                    sms_Mensaje.Remitente = ""
                    sMS_Mensajes.Add(sms_Mensaje)
                Next
                If sMS_Mensajes.Count > 0 Then
                    ' Waits until the phone run reports Finalizado before this group returns, so
                    ' groups never overlap on the shared _smsM.
                    _smsM.Send(sMS_Mensajes)

                    ' Send returns before it has finished; the phone's replies come through Invoke on
                    ' the UI thread. The send thread just waits until Finalizado is set; on the UI
                    ' thread DoEvents keeps window messages flowing meanwhile.
                    While Not _smsM.Finalizado
                        If InvokeRequired Then System.Threading.Thread.Sleep(50) Else Application.DoEvents()
                    End While
                End If
            Else
                LOG.log.newLog(garverix.LOG.clsLogsEvent.eModoLog.infoapp, LOG.clsLogsEvent.eTipoLog._Warning, "No es posible enviar algunos mensajes de la Bandeja de Salida, ya que se deben enviar desde su móvil.", Nothing)

            End If

        End If
        ds = Nothing
        bbdd = Nothing
    End Function

    ''' <summary>
    ''' Lot variant: sends only the first lote rows of the group in a single SendByLote call. It
    ''' then raises CambioSaldo with the account id so balance displays can refresh.
    ''' </summary>
    Private Function EnviarSMSBandejaSalidaPorCuentasRemitentePorLote(ByVal idcuenta As Long, ByVal remitente As String, Optional ByVal Fallidos As Boolean = False) As Long
        ' Here lote is the lotes setting itself, or 25 when the setting is empty, non-numeric or
        ' negative, capped at 500. Below 100 it becomes 100 when more than 499 rows are listed;
        ' for example, '30' with 600 rows gives TOP 100.
        Dim cf As New clsConfig
        Dim rf As Boolean = (cf.read(clsConfig.TipoConfig.usuario, "reintentar_mensajes_fallidos") = "1")

        Dim lote As Integer
        If cf.read(clsConfig.TipoConfig.usuario, "lotes") = "" Then
            lote = 25
        ElseIf Not IsNumeric(cf.read(clsConfig.TipoConfig.usuario, "lotes")) Then
            lote = 25
        Else
            lote = CInt(cf.read(clsConfig.TipoConfig.usuario, "lotes"))
        End If

        If lote < 0 Then lote = 25
        If lote > 500 Then lote = 500

        If lote < 100 Then
            If UsrListView1.Items.Count > 499 Then
                lote = 100
            ElseIf UsrListView1.Items.Count > 4999 Then
                lote = 500
            End If
        End If

        ' Rows are read through the shared Conexiones.BBDD, while the account is loaded through
        ' BBDDEnvio.
        Dim bbdd As clsBBDD
        bbdd = Conexiones.BBDD
        Dim cfg As New clsConfig
        Dim ControlEnvioINTERNO As String = cfg.read(clsConfig.TipoConfig.usuario, "CONTROLENVIO")
        If ControlEnvioINTERNO = "" Then ControlEnvioINTERNO = "0"
        cfg = Nothing

        Dim pcname As String = ""
        Try
            pcname = Environment.MachineName
            If (Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME"))) Then
                pcname = pcname & Environment.GetEnvironmentVariable("SESSIONNAME")
            End If
            If pcname.Length > 30 Then
                pcname = Mid(pcname, 1, 30)
            End If
        Catch ex As Exception

        End Try


        Dim ds As DataSet
        If (ServerMode) Then
            If (ControlEnvioINTERNO = "0") Then
                ds = bbdd.consulta("Select TOP " & lote & " * FROM BandejaSalida WHERE idcuenta=" & idcuenta & " and remitente='" & Replace(remitente, "'", "''") & "' Order By idBandejaSalida")
            Else
                ds = bbdd.consulta("Select TOP " & lote & " * FROM BandejaSalida WHERE idcuenta=" & idcuenta & " and remitente='" & Replace(remitente, "'", "''") & "' AND idBandejaSalida>" & ControlEnvioINTERNO & " Order By idBandejaSalida")
            End If
        Else
            If (ControlEnvioINTERNO = "0") Then
                ds = bbdd.consulta("Select TOP " & lote & " * FROM BandejaSalida WHERE idcuenta=" & idcuenta & " and remitente='" & Replace(remitente, "'", "''") & "' and Emisor='" & Replace(pcname, "'", "''") & "' Order By idBandejaSalida")
            Else
                ds = bbdd.consulta("Select TOP " & lote & " * FROM BandejaSalida WHERE idcuenta=" & idcuenta & " and remitente='" & Replace(remitente, "'", "''") & "' and Emisor='" & Replace(pcname, "'", "''") & "' AND idBandejaSalida>" & ControlEnvioINTERNO & " Order By idBandejaSalida")
            End If
        End If

        If ds Is Nothing Then
            Return 0
        End If
        Dim cuenta As New Cuenta(idcuenta, Conexiones.BBDDEnvio)


        Dim groupSMS As New SMS_Mensajes
        Dim sms_Mensaje As SMS_Mensaje
        ' The inclusion rules match the batching variant, but each message keeps its own sender
        ' column while the group's sender goes to clsSendSMS.
        For Each row As DataRow In ds.Tables(0).Rows
            sms_Mensaje = New SMS_Mensaje
            sms_Mensaje.destino = row!destinatario
            sms_Mensaje.mensaje = row!mensaje
            sms_Mensaje.Tipo = row!idTipoMensaje
            sms_Mensaje.key = row!idBandejaSalida
            sms_Mensaje.Remitente = row!remitente
            Try
                If (Fallidos) Then
                    groupSMS.Add(sms_Mensaje)
                ElseIf (row!reintentos < 1 Or rf) Then
                    groupSMS.Add(sms_Mensaje)
                End If
            Catch
                groupSMS.Add(sms_Mensaje)
            End Try
        Next

        Dim sms As New clsSendSMS(cuenta, True, remitente)
        ' _sms is published so a cancel can set Stopping, even though this variant sends
        ' everything in one call.
        _sms = sms
        Randomize()

        Dim key As String = Now.ToString("yyyyMMddhhmmss") & Hex(CInt((Rnd() * 255) + 1)) & Hex(CInt((Rnd() * 255) + 1))

        sms.SendByLote(groupSMS, key)
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioSaldo, CStr(idcuenta))
        ds = Nothing
        bbdd = Nothing
    End Function
    ''' <summary>
    ''' Host callback that applies the automatic-send state. It stops the timer, recomputes the
    ''' interval with the Load rule, updates the label, icon and tooltip, and restarts the timer
    ''' only when sending is enabled. btnEstadoEnvio.Tag ends as True while automatic sending is
    ''' off, which timerLoad_Tick reads. For example, intervalout '20' shows "cada 20 sg.".
    ''' </summary>
    Public Sub EventoTimer(ByVal EnviarAutomaticamente As Boolean)

        tmOut.Enabled = False

        Dim cf As New clsConfig
        Dim intervalo As Long = 60000
        If IsNumeric(cf.read(clsConfig.TipoConfig.usuario, "intervalout")) Then
            intervalo = 1000 * cf.read(clsConfig.TipoConfig.usuario, "intervalout")
            If intervalo < 15000 Then
                intervalo = 15000
            End If
        End If
        If EnviarAutomaticamente Then
            lblEstadoEnvio.ForeColor = Color.Green

            btnEstadoEnvio.ImageIndex = 0

            lblEstadoEnvio.Text = "Envío Automático de SMS Activado cada " & intervalo / 1000 & " sg."
            ToolTip1.SetToolTip(btnEstadoEnvio, "Desactivar Envío Automático de SMS")
            btnEstadoEnvio.Tag = False
        Else
            btnEstadoEnvio.ImageIndex = 1

            lblEstadoEnvio.ForeColor = Color.Red
            lblEstadoEnvio.Text = "Envío Automático de SMS Desactivado"

            btnEstadoEnvio.Tag = True
            ToolTip1.SetToolTip(btnEstadoEnvio, "Activar Envío Automático de SMS")

        End If
        tmOut.Interval = intervalo
        tmOut.Enabled = EnviarAutomaticamente

    End Sub
    ''' <summary>
    ''' Skips the tick while btnSend is disabled, while any lock is set, or while editing is frozen.
    ''' Otherwise it marks the send as automatic and goes through btnSend_Click, so the credit check
    ''' applies.
    ''' </summary>
    Private Sub tmOut_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmOut.Tick
        If Not btnSend.Enabled Then Return
        If (_paraEnvio Or _estamosEnviando) Then Return
        _EsEnvioAutomatico = True

        LOG.log.newLog(garverix.LOG.clsLogsEvent.eModoLog.savefile, garverix.LOG.clsLogsEvent.eTipoLog._Info, "Enviando Mensajes de la Bandeja de Salida Envío Automático", Nothing)

        btnSend_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Sends synchronously on the UI thread, without the worker thread or btnSend.Tag.
    ''' </summary>
    Private Sub MenuSendMessagesAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (UsrListView1.Items.Count > 0) Then
            LOG.log.newLog(garverix.LOG.clsLogsEvent.eModoLog.savefile, garverix.LOG.clsLogsEvent.eTipoLog._Info, "Enviando Mensajes de la Bandeja de Salida Envío Manual", Nothing)

            enviarSMSBandejaSalida()

        End If
    End Sub

    ''' <summary>
    ''' Public entry point equivalent to pressing btnSend, including its cancel behaviour when a
    ''' send is already running.
    ''' </summary>
    Public Sub EnviarTodo()
        btnSend_Click(Nothing, Nothing)
    End Sub

    Private Sub ctrBandejaSalida_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' ColumnHeader4 takes the width left after the other three columns, minus 4 pixels. For
        ' example, a 600-pixel list with columns of 100, 150 and 80 leaves 266.
        Me.ColumnHeader4.Width = UsrListView1.Width - Me.ColumnHeader1.Width - Me.ColumnHeader2.Width - Me.ColumnHeader3.Width - 4

    End Sub
    Public Sub CambiarEstadoEnvioAutomatico()
        ' Goes through the button handler so the editing guard applies. The toggle itself is left
        ' to the host's handler for changeEstado.
        Me.btnEstadoEnvio_Click(Nothing, Nothing)
    End Sub
    Private Sub btnEstadoEnvio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstadoEnvio.Click
        If _estamosEnviando Then Return

        RaiseEvent changeEstado()

    End Sub


    ''' <summary>
    ''' One-shot startup prompt. When messages are waiting and automatic sending is off (Tag True),
    ''' the user can send them now or delete every listed row.
    ''' </summary>
    Private Sub timerLoad_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerLoad.Tick
        timerLoad.Enabled = False
        If (_paraEnvio Or _estamosEnviando) Then Return
        Dim aa As String
        If UsrListView1.Items.Count > 0 AndAlso btnEstadoEnvio.Tag Then
            If MsgBox("Dispone de " & lblCount.Tag & " mensajes en la bandeja de salida." & vbCrLf _
                         & "¿Desea enviarlos ahora?", MsgBoxStyle.YesNo, ApplicationName) = MsgBoxResult.Yes Then
                btnSend_Click(Nothing, Nothing)

            Else
                If btnEstadoEnvio.Tag = False Then
                    aa = "Se desactiva el envío de SMS automáticos." & vbCrLf
                End If
                If MsgBox(aa & "¿Desea Borrar los mensajes de la bandeja de salida?", _
                   MsgBoxStyle.YesNo, ApplicationName) = MsgBoxResult.Yes Then
                    ' Iterates over a copy of the items because rows are removed during the loop.
                    ' A list row is removed only when its database delete reported no error.
                    For Each lt As ListViewItem In New ArrayList(Me.UsrListView1.Items)
                        Dim msm As New BandejaSalida.MensajeBandejaSalida(CLng(lt.Tag))
                        msm.delete()
                        If Not msm.update.HayError Then
                            lt.Remove()
                        End If
                    Next
                    ' The label is rebuilt from the remaining row count.
                    lblCount.Text = UsrListView1.Items.Count & " Mensajes listos para enviar"
                    lblCount.Visible = (UsrListView1.Items.Count > 0)
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Sends including rows with earlier failures, synchronously on the UI thread, and without the
    ''' cancel support of the threaded path.
    ''' </summary>
    Private Sub MenuEnviarTodoIncluso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEnviarTodoIncluso.Click
        Me.Cursor = Cursors.WaitCursor
        enviarSMSBandejaSalida(False, True)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub MenuDeleteAllMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDeleteAllMessage.Click
        EliminarTodo()


    End Sub

    ''' <summary>
    ''' The phone sender reports completion; the list is reloaded so it reflects the outbox after
    ''' the phone run.
    ''' </summary>
    Private Sub _smsM_MensajesEnviados() Handles _smsM.MensajesEnviados
        loadBandeja()
    End Sub

    ''' <summary>
    ''' Delegate used to re-enter ActivarForzarEnvio on the UI thread.
    ''' </summary>
    Private Delegate Sub ActivarForzarEnvioD()

    ''' <summary>
    ''' Called from loadBandeja for each orange row, so possibly many times per reload. The flag
    ''' limits the dialog to a single showing, and Invoke moves the call to the UI thread when
    ''' needed.
    ''' </summary>
    Private Sub ActivarForzarEnvio()
        If Me.InvokeRequired Then
            Me.Invoke(New ActivarForzarEnvioD(AddressOf ActivarForzarEnvio))
            Exit Sub
        End If
        If _ControlEnvioEmergente = False Then

            _ControlEnvioEmergente = True
            MsgBox("Tiene mensajes marcados en color Naranja que no se pueden enviar." & vbCrLf & "El sistema dispone de un control que impide que los mensajes salgan duplicados." & vbCrLf & "Una de las causas puede ser por que su cuenta se haya quedado sin saldo y no se haya podido completar el envío.", MsgBoxStyle.Exclamation, "Melbeto SMS")
        End If

    End Sub

End Class
