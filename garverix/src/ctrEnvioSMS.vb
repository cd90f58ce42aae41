' Composes outgoing messages of several kinds (text, multimedia, WAP push, programmed tasks and
' events) in a tabbed user control and queues them as rows in the BandejaSalida table instead of
' sending them itself. A send starts in btnEnviar_Click, which checks the current account and
' dispatches on the selected tab to one send routine. Each routine resolves recipients through
' getDestinatarios into a Hashtable of mobile to display name, can drop numbers missing from
' contactos, builds the rows and saves them through DaSa.DB.Actualizar. The current account lives
' in _CTA and is replaced by the CambioCuenta event handler. The sender choice lives in
' cmbRemitenteMelbeto, backed by the _ColRemitente Hashtable that LoadRemitenteCTA rebuilds, and
' AddItemToList and FinishItemToList marshal onto the UI thread before touching that combo.
Imports dcXMLSendNet
Imports garverix.TareaProgramada
Imports System.Text.RegularExpressions
Imports garverix.clsUpLoadMultimedia
Imports garverix.SecurityD

''' <summary>
''' Each send routine reads _CTA.DR without its own checks, so it relies on btnEnviar_Click having
''' confirmed that an account and its data row exist first.
''' </summary>
Public Class ctrEnvioSMS


    ''' <summary>
    ''' This is keyed by the sender text shown in cmbRemitenteMelbeto, and each value is an
    ''' ERemitente. Every combo item added after loading must also go in here, since drawing,
    ''' selection and FinishItemToList look entries up by text.
    ''' </summary>
    Private _ColRemitente As Hashtable

    ''' <summary>
    ''' Set by the CambioCuenta event handler and replaced after balance updates or after chkAcuse
    ''' edits the account; it is Nothing until the first account event arrives, and then
    ''' getRemitente returns an empty string and btnEnviar_Click refuses to send.
    ''' </summary>
    Private _CTA As Cuenta 'cuenta a usar para el envio
    ''' <summary>
    ''' When True, message boxes and most warnings are suppressed. Enviar sets it only for the
    ''' length of one btnEnviar_Click call.
    ''' </summary>
    Private _enviarEnSilencio As Boolean = False 'envia sin molestar

    Private _SeEstaEnviando As Boolean = False

    Private _EstamosImagenCombo As Integer = 0
    ''' <summary>
    ''' Exposes the account last set by account events, or Nothing before any has arrived.
    ''' </summary>
    Public ReadOnly Property CuentaUsada() As Cuenta
        Get
            Return _CTA
        End Get
    End Property
    
    ''' <summary>
    ''' The setter copies the flag into the Tag of both child send controls. These are the same Tags
    ''' that Load sets to False and that the two concurrency handlers near the end overwrite.
    ''' </summary>
    Public Property SeEstaEnviando() As Boolean
        Get
            Return _SeEstaEnviando
        End Get
        Set(ByVal value As Boolean)
            _SeEstaEnviando = value
            CtrEnviarMensajesProgramados1.Tag = value
            CtrImportarMensajesAutomaticos1.Tag = value
        End Set
    End Property

    ''' <summary>
    ''' Devuelve el remitente definido
    ''' </summary>
    Public ReadOnly Property getRemitente() As String
        Get
            If _CTA Is Nothing Then Return ""
            ' A non-blank typed sender is used only while txtRemitente is visible, which
            ' cmbRemitenteMelbeto_SelectedIndexChanged allows only for the entry of kind All.
            ' Otherwise the combo text is the sender.
            If txtRemitente.Visible And txtRemitente.Text.Trim <> "" Then
                Return txtRemitente.Text
            Else
                Return cmbRemitenteMelbeto.Text
            End If

        End Get
    End Property

    ''' <summary>
    ''' One sender entry as stored in _ColRemitente: the text shown in the combo, its kind, whether
    ''' it may be chosen, and whether the server marked it as the default. Disabled entries are
    ''' drawn grey, and picking one opens a help dialog instead of making it the sender.
    ''' </summary>
    Friend Class ERemitente
        Public Property remitente() As String
            Get
                Return _remitente
            End Get
            Set(ByVal value As String)
                _remitente = value
            End Set
        End Property

        Public tipo As TRemitente
        Private _remitente As String

        ''' <summary>
        ''' False marks placeholder entries such as the custom-sender and mobile placeholders, which
        ''' the drawing and selection code treat as not selectable.
        ''' </summary>
        Public Enabled As Boolean
        ''' <summary>
        ''' Copied from the server's Predeterminado flag, and read only by the fallback choice at
        ''' the end of LoadRemitenteCTA.
        ''' </summary>
        Public Predefinido As Boolean

        ''' <summary>
        ''' Personalizado and Movil mark the account's own sender name and mobile, Generico marks
        ''' server or added entries, and All marks the entry that reveals txtRemitente for a typed
        ''' sender.
        ''' </summary>
        Public Enum TRemitente As Integer
            Personalizado = 1
            Movil = 2
            Generico = 3
            All = 4
        End Enum
    End Class

    ''' <summary>
    ''' Delegates matching AddItemToList and FinishItemToList, so each method can queue itself on
    ''' the control's thread when it is called from another thread.
    ''' </summary>
    Public Delegate Sub AddItemCallBack(ByVal Item As String)
    Public Delegate Sub AddItemFINISHCallBack()

    ''' <summary>
    ''' Pone el color de fondo de todos los Tab al mismo que del control
    ''' </summary>
    Private Sub ctrEnvioSMS_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.BackColorChanged
        ' The tabs are owner-drawn, and TabControl1_DrawItem paints its blank areas with
        ' Me.BackColor, so the pages and the group box must follow the control's colour or the
        ' seams would show.
        Me.TabPage1.BackColor = Me.BackColor

        Me.TabPage2.BackColor = Me.BackColor
        Me.TabPage3.BackColor = Me.BackColor
        Me.TabPage4.BackColor = Me.BackColor
        Me.TabPage5.BackColor = Me.BackColor
        Me.GroupBox1.BackColor = Me.BackColor
    End Sub


    Private Sub ctrEnvioSMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The order of these Add calls fixes each image's index: 0 refresh, 1 messages, 2 text, 3
        ' clock, 4 photo, 5 wap, 6 properties, 7 add, 8 events. Every ImageIndex assignment below
        ' depends on this order.
        ImageList1.Images.Add(My.Resources.action_refresh)
        ImageList1.Images.Add(My.Resources.mensajes)
        ImageList1.Images.Add(My.Resources.texto)
        ImageList1.Images.Add(My.Resources.reloj)
        ImageList1.Images.Add(My.Resources.Photo)
        ImageList1.Images.Add(My.Resources.wap)
        ImageList1.Images.Add(My.Resources.properties)
        ImageList1.Images.Add(My.Resources.edit_add)
        ImageList1.Images.Add(My.Resources.eventos_icon)

        Me.btnEnviar.ImageIndex = 1
        Me.btnEditTareas.ImageIndex = 6
        Me.Button1.ImageIndex = 6
        Me.Button4.ImageIndex = 7
        Me.btnNuevoSMSProgramado.ImageIndex = 7
        Me.Button1.ImageIndex = 6

        ' Tab image indexes 2 to 6 also act as the keys that TabControl1_SelectedIndexChanged
        ' switches on to decide where Panel1 and the recipient box go, so changing an icon here
        ' also changes that layout.
        TabPage1.ImageIndex = 2
        TabPage2.ImageIndex = 3
        TabPage3.ImageIndex = 4
        TabPage4.ImageIndex = 5
        TabPage5.ImageIndex = 6

        ' The WAP and multimedia editors are placed exactly over the text editor, so they share
        ' the same area of the form.
        CtrEnvioUrlWAP1.Location = CtrEnvioTexto1.Location
        CtrEnvioUrlWAP1.Size = CtrEnvioTexto1.Size

        CtrEnvioMultimedia1.Location = CtrEnvioTexto1.Location
        CtrEnvioMultimedia1.Size = CtrEnvioTexto1.Size

        ' Both child controls start with Tag False. SeEstaEnviando and the two concurrency
        ' handlers change these Tags later.
        Me.CtrImportarMensajesAutomaticos1.Tag = False
        Me.CtrEnviarMensajesProgramados1.Tag = False

        ' CambioCuenta is subscribed here for account events. The combo gets one default item so
        ' that it shows a sender before any account has loaded, while _ColRemitente stays Nothing
        ' until a load creates it.
        AddHandler evento.EventCuentaEnvioCambio, AddressOf CambioCuenta
        cmbRemitenteMelbeto.Items.Add("MelbetoSMS")
        cmbRemitenteMelbeto.Text = "MelbetoSMS"
    End Sub

    ''' <summary>
    ''' Adds one enabled Generico entry to both the combo and _ColRemitente and skips text that is
    ''' already present. When called from another thread it re-enters itself through Invoke, which
    ''' blocks until the UI thread has run it. _ColRemitente must already exist, so LoadRemitenteCTA
    ''' or LoadRemitenteCTA2 has to run first.
    ''' </summary>
    Public Sub AddItemToList(ByVal Item As String)
        If cmbRemitenteMelbeto.InvokeRequired Then
            Dim _AddItemCallBack As New AddItemCallBack(AddressOf AddItemToList)
            Me.Invoke(_AddItemCallBack, New Object() {Item})
        Else
            Dim r As New ERemitente
            r.remitente = Item
            r.tipo = ERemitente.TRemitente.Generico
            r.Enabled = True

            ' Hashtable keys compare exactly, so 'Ventas' and 'ventas' would become two separate
            ' entries.
            If Not _ColRemitente.ContainsKey(r.remitente) Then
                cmbRemitenteMelbeto.Items.Add(r.remitente)
                _ColRemitente.Add(r.remitente, r)

            End If


        End If

    End Sub
    ''' <summary>
    ''' Meant to run after a batch of AddItemToList calls: it enables the combo and picks a sender.
    ''' It reads _CTA.DR without testing _CTA for Nothing, so an account must already be set.
    ''' </summary>
    Public Sub FinishItemToList()
        If cmbRemitenteMelbeto.InvokeRequired Then
            Dim _AddItemCallBack As New AddItemFINISHCallBack(AddressOf FinishItemToList)
            ' Only an InvalidCastException from the cross-thread call is swallowed; any other
            ' exception reaches the caller.
            Try
                Me.cmbRemitenteMelbeto.Invoke(_AddItemCallBack)
            Catch ex As InvalidCastException
            End Try
        Else
            cmbRemitenteMelbeto.Enabled = True

            Dim MiRemitenteSeleccionado As Boolean = False

            If Not _CTA.DR Is Nothing Then
                Dim cfg As New clsConfig
                ' The saved sender is stored per account under 'remitente' plus the account id,
                ' for example 'remitente12' for account 12. This key is separate from the
                ' 'dremitente_' key that CambioCuenta writes.
                Dim Remitente As String = cfg.read(clsConfig.TipoConfig.usuario, "remitente" & Me._CTA.DR("idcuenta"))
                cfg = Nothing
                If Remitente <> "" Then

                    ' The match ignores case and outer spaces, so a saved ' ventas ' selects the
                    ' item 'Ventas'. Only items that are also keys of _ColRemitente are
                    ' considered.
                    For Each s As String In cmbRemitenteMelbeto.Items
                        If _ColRemitente.ContainsKey(s) Then
                            If s.ToLower.Trim = Remitente.ToLower.Trim Then
                                cmbRemitenteMelbeto.Text = s
                                MiRemitenteSeleccionado = True
                                Exit For
                            End If
                        End If
                    Next

                End If
            End If

            ' The fallback takes the first item if it is enabled, otherwise the second if enabled,
            ' otherwise the third whatever its state. With the three-entry list that
            ' LoadRemitenteCTA builds when the server returns nothing (custom and mobile
            ' placeholders disabled), this lands on the enabled third entry.
            If Not MiRemitenteSeleccionado Then
                If Not _ColRemitente Is Nothing Then
                    If _ColRemitente.ContainsKey(cmbRemitenteMelbeto.Items(0)) Then
                        If CType(_ColRemitente(cmbRemitenteMelbeto.Items(0)), ERemitente).Enabled Then
                            cmbRemitenteMelbeto.Text = CType(cmbRemitenteMelbeto.Items(0), String)
                        Else
                            If _ColRemitente.ContainsKey(cmbRemitenteMelbeto.Items(1)) Then
                                If CType(_ColRemitente(cmbRemitenteMelbeto.Items(1)), ERemitente).Enabled Then
                                    cmbRemitenteMelbeto.Text = CType(cmbRemitenteMelbeto.Items(1), String)
                                Else
                                    cmbRemitenteMelbeto.Text = CType(cmbRemitenteMelbeto.Items(2), String)
                                End If
                            End If
                        End If
                    End If
                End If

            End If
        End If


    End Sub
    ''' <summary>
    ''' Enables both child controls and subscribes cambiosaldo to the same account event that
    ''' CambioCuenta already handles, so that account events can reload the senders while the
    ''' account is still shown as not active.
    ''' </summary>
    Public Sub Cargar()
        CtrEnviarMensajesProgramados1.Enabled = True
        CtrImportarMensajesAutomaticos1.Enabled = True
        AddHandler evento.EventCuentaEnvioCambio, AddressOf cambiosaldo

    End Sub
    Private Sub cambiosaldo(ByVal e As clsEvent.eModoEvent, ByVal cta As Cuenta)
        ' An account event triggers a reload only while the not-activated panel covers the
        ' control. Once LoadRemitenteCTA finds the account active it hides the panel, and later
        ' events no longer reload from here.
        If PanelNoActiva.Visible Then
            LoadRemitenteCTA()
        End If
    End Sub
    ''' <summary>
    ''' Builds the sender list only from the account row: the custom sender from column remitente
    ''' and the mobile from column movil. Each is enabled when non-blank; otherwise a disabled
    ''' placeholder is added, and picking it opens a help dialog.
    ''' </summary>
    Private Sub LoadRemitenteCTA2()

        cmbRemitenteMelbeto.Items.Clear()

        _ColRemitente = New Hashtable

        If Not _CTA Is Nothing Then

            ' DBNull and a blank string lead to the same placeholder. Testing for DBNull first
            ' keeps Trim from ever receiving DBNull.
            If _CTA.DR("remitente") IsNot DBNull.Value Then
                If Trim(_CTA.DR("remitente")) <> "" Then
                    Dim r As New ERemitente
                    r.remitente = _CTA.DR("remitente").ToString
                    r.tipo = ERemitente.TRemitente.Personalizado
                    r.Enabled = True
                    If Not _ColRemitente.ContainsKey(r.remitente) Then
                        _ColRemitente.Add(r.remitente, r)

                        cmbRemitenteMelbeto.Items.Add(r.remitente)

                    End If
                Else
                    Dim r As New ERemitente
                    r.remitente = "Mi Remitente Personalizado"
                    r.tipo = ERemitente.TRemitente.Personalizado
                    r.Enabled = False
                    If Not _ColRemitente.ContainsKey(r.remitente) Then
                        _ColRemitente.Add(r.remitente, r)

                        cmbRemitenteMelbeto.Items.Add(r.remitente)

                    End If

                End If

            Else
                Dim r As New ERemitente
                r.remitente = "Mi Remitente Personalizado"
                r.tipo = ERemitente.TRemitente.Personalizado
                r.Enabled = False
                If Not _ColRemitente.ContainsKey(r.remitente) Then
                    _ColRemitente.Add(r.remitente, r)

                    cmbRemitenteMelbeto.Items.Add(r.remitente)

                End If

            End If

            If _CTA.DR("movil") IsNot DBNull.Value Then
                If Trim(_CTA.DR("movil")) <> "" Then
                    Dim r As New ERemitente
                    r.tipo = ERemitente.TRemitente.Movil
                    ' A leading 0034 is removed: '0034600111222' becomes '600111222', since Mid
                    ' starts at position 5. Numbers without that prefix are kept whole.
                    If Mid(_CTA.DR("movil"), 1, 4) = "0034" Then
                        r.remitente = Mid(_CTA.DR("movil"), 5)
                    Else
                        r.remitente = _CTA.DR("movil").ToString
                    End If

                    r.Enabled = True
                    If Not _ColRemitente.ContainsKey(r.remitente) Then
                        cmbRemitenteMelbeto.Items.Add(r.remitente)
                        _ColRemitente.Add(r.remitente, r)
                    End If
                Else
                    Dim r As New ERemitente
                    r.remitente = "Mi Móvil"
                    r.tipo = ERemitente.TRemitente.Movil
                    r.Enabled = False
                    If Not _ColRemitente.ContainsKey(r.remitente) Then
                        _ColRemitente.Add(r.remitente, r)
                        cmbRemitenteMelbeto.Items.Add(r.remitente)

                    End If

                End If

            Else
                Dim r As New ERemitente
                r.remitente = "Mi Móvil"
                r.tipo = ERemitente.TRemitente.Movil
                r.Enabled = False
                If Not _ColRemitente.ContainsKey(r.remitente) Then
                    _ColRemitente.Add(r.remitente, r)
                    cmbRemitenteMelbeto.Items.Add(r.remitente)

                End If
            End If


        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the sender list from the server for _CTA, restores the saved choice, and shows
    ''' PanelNoActiva when the server reports the account as not active. The combo and _ColRemitente
    ''' are cleared first, so entries added earlier by AddItemToList are lost and must be added
    ''' again.
    ''' </summary>
    Private Sub LoadRemitenteCTA()
        txtRemitente.Visible = False

        cmbRemitenteMelbeto.Items.Clear()

        _ColRemitente = New Hashtable
        PanelNoActiva.Visible = False
        If Not _CTA Is Nothing Then
            ' getRemitentes makes the server call, and the Autenticado and RC values read below
            ' come from that call, so they must only be read after it.
            Dim smsxml As New clsSendSMS(_CTA, False, "")

            Dim r As XMLRemitentes

            r = smsxml.getRemitentes

            ' ACT 2 with RC '1' adds the 'Otros ->' entry of kind All, whose selection reveals
            ' txtRemitente. The typed sender saved under 'dremitentep_' plus the account id is put
            ' back into txtRemitente, which stays hidden until that entry is chosen.
            If smsxml.Autenticado.ACT = 2 Then
                If smsxml.RC = "1" Then


                    Dim cfg As New clsConfig()
                    Dim remitentepersonificado As String = cfg.read(clsConfig.TipoConfig.usuario, "dremitentep_" & _CTA.DR("idCuenta"))
                    Dim remitente As String = cfg.read(clsConfig.TipoConfig.usuario, "dremitente_" & _CTA.DR("idCuenta"))
                   
                    Dim rs As New ERemitente
                    rs.remitente = "Otros ->"
                    rs.tipo = ERemitente.TRemitente.All
                    rs.Enabled = True


                    txtRemitente.Text = remitentepersonificado
                    If Not _ColRemitente.ContainsKey(rs.remitente) Then
                        rs.Enabled = True
                        _ColRemitente.Add(rs.remitente, rs)

                        cmbRemitenteMelbeto.Items.Add(rs.remitente)
                    End If
                    ' The entry is preselected only when the combo text saved for this account was
                    ' 'Otros ->'.
                    If remitente = rs.remitente Then
                        cmbRemitenteMelbeto.Text = rs.remitente
                    End If


                End If
            ElseIf smsxml.Autenticado.ACT = 1 Then
                ' ACT 1 makes PanelNoActiva cover the whole control. Its visibility is what lets
                ' cambiosaldo reload the senders on the next account event.
                Me.PanelNoActiva.Top = 0
                Me.PanelNoActiva.Left = 0
                Me.PanelNoActiva.Height = Me.Height
                Me.PanelNoActiva.Width = Me.Width
                Me.PanelNoActiva.BringToFront()
                Me.PanelNoActiva.Visible = True


            End If


            ' A missing list (Nothing) and an empty list both produce the same three entries, in
            ' this order: disabled custom placeholder, disabled mobile placeholder, enabled
            ' generic sender. The fallback selection below then picks the generic one, as it is
            ' the only enabled entry.
            If r Is Nothing Then
                Dim rs As New ERemitente
                rs.remitente = "Mi Remitente Personalizado"
                rs.tipo = ERemitente.TRemitente.Personalizado
                rs.Enabled = False
                If Not _ColRemitente.ContainsKey(rs.remitente) Then
                    _ColRemitente.Add(rs.remitente, rs)
                    cmbRemitenteMelbeto.Items.Add(rs.remitente)

                End If
                rs = New ERemitente
                rs.remitente = "Mi Móvil"
                rs.tipo = ERemitente.TRemitente.Movil
                rs.Enabled = False
                If Not _ColRemitente.ContainsKey(rs.remitente) Then
                    _ColRemitente.Add(rs.remitente, rs)
                    cmbRemitenteMelbeto.Items.Add(rs.remitente)

                End If

                rs = New ERemitente
                rs.remitente = "MelbetoSMS"
                rs.tipo = ERemitente.TRemitente.Generico
                rs.Enabled = True
                If Not _ColRemitente.ContainsKey(rs.remitente) Then
                    _ColRemitente.Add(rs.remitente, rs)
                    cmbRemitenteMelbeto.Items.Add(rs.remitente)

                End If

            ElseIf r.Count = 0 Then
                Dim rs As New ERemitente
                rs.remitente = "Mi Remitente Personalizado"
                rs.tipo = ERemitente.TRemitente.Personalizado
                rs.Enabled = False
                If Not _ColRemitente.ContainsKey(rs.remitente) Then
                    _ColRemitente.Add(rs.remitente, rs)
                    cmbRemitenteMelbeto.Items.Add(rs.remitente)

                End If
                rs = New ERemitente
                rs.remitente = "Mi Móvil"
                rs.tipo = ERemitente.TRemitente.Movil
                rs.Enabled = False
                If Not _ColRemitente.ContainsKey(rs.remitente) Then
                    _ColRemitente.Add(rs.remitente, rs)
                    cmbRemitenteMelbeto.Items.Add(rs.remitente)

                End If
                rs = New ERemitente
                rs.remitente = "MelbetoSMS"
                rs.tipo = ERemitente.TRemitente.Generico
                rs.Enabled = True
                If Not _ColRemitente.ContainsKey(rs.remitente) Then
                    _ColRemitente.Add(rs.remitente, rs)
                    cmbRemitenteMelbeto.Items.Add(rs.remitente)

                End If
            Else

                ' Here the typed sender is read under the 'miremitente_' key. Its only use is that
                ' a non-empty value blocks the preselection of generic entries further down.
                Dim cfg As New clsConfig()
                Dim remitentepersonificado As String = cfg.read(clsConfig.TipoConfig.usuario, "miremitente_" & _CTA.DR("idCuenta"))
                Dim remitente As String = cfg.read(clsConfig.TipoConfig.usuario, "dremitente_" & _CTA.DR("idCuenta"))

                For Each xr As XMLRemitente In r
                    ' Server entries flagged EsMiRemitente become enabled Personalizado entries
                    ' and are preselected whenever they match the saved text. All other entries
                    ' become Generico and carry the server's Predeterminado flag.
                    If xr.EsMiRemitente Then
                        Dim rs As New ERemitente
                        rs.remitente = xr.Remitente
                        rs.tipo = ERemitente.TRemitente.Personalizado
                        rs.Enabled = True
                        If Not _ColRemitente.ContainsKey(rs.remitente) Then
                            _ColRemitente.Add(rs.remitente, rs)

                            cmbRemitenteMelbeto.Items.Add(rs.remitente)
                            If remitente = rs.remitente Then
                                cmbRemitenteMelbeto.Text = rs.remitente
                            End If

                        End If
                    Else
                        Dim rs As New ERemitente
                        rs.remitente = xr.Remitente
                        rs.tipo = ERemitente.TRemitente.Generico
                        rs.Enabled = True
                        rs.Predefinido = xr.Predeterminado
                        If Not _ColRemitente.ContainsKey(rs.remitente) Then
                            _ColRemitente.Add(rs.remitente, rs)

                            cmbRemitenteMelbeto.Items.Add(rs.remitente)
                            ' A generic entry is preselected only if no typed sender is saved,
                            ' nothing is selected yet, and its text matches the saved text. An
                            ' own-sender entry that matched earlier is therefore never replaced.
                            If remitentepersonificado = "" And cmbRemitenteMelbeto.Text = "" And remitente = rs.remitente Then
                                cmbRemitenteMelbeto.Text = rs.remitente
                            End If


                        End If
                    End If
                Next
            End If

            ' With nothing selected, the first enabled entry in Hashtable enumeration order is
            ' taken, and any later enabled Predefinido entry replaces it. That order is not the
            ' order the items were added, so without a Predefinido entry the winner depends on
            ' hashing. Example: A enabled, B disabled, C enabled and Predefinido ends with C
            ' selected.
            If cmbRemitenteMelbeto.Text = "" Then
                Dim b As Boolean = False
                For Each pp As String In _ColRemitente.Keys
                    Dim rp As ERemitente = _ColRemitente(pp)
                    If rp.Enabled Then
                        If Not b Then
                            cmbRemitenteMelbeto.Text = rp.remitente
                            b = True
                        Else
                            If rp.Predefinido Then
                                cmbRemitenteMelbeto.Text = rp.remitente
                            End If

                        End If

                    End If


                Next

            End If

        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub



    ''' <summary>
    ''' Handles account events. CambioCuentaUsada saves the old account's sender choice, switches to
    ''' the new account and reloads its senders. CambioCuentaMovil switches without loading senders,
    ''' and ActualizarSaldo only refreshes _CTA.
    ''' </summary>
    Private Sub CambioCuenta(ByVal e As clsEvent.eModoEvent, ByVal c As Cuenta)
        Select Case e
            Case clsEvent.eModoEvent.CambioCuentaUsada

                If Not _CTA Is Nothing Then
                    If Not _CTA.DR Is Nothing Then
                        ' Settings are saved only for an INTERNET-channel account and only before
                        ' _CTA is replaced, because the keys use the old account id. If these two
                        ' steps were swapped, the old choice would be stored under the new
                        ' account.
                        If _CTA.Canal = os_tipocanal.INTERNET Then
                            Dim cfg As New clsConfig
                            cfg.write(clsConfig.TipoConfig.usuario, "dremitente_" & _CTA.DR("idcuenta"), cmbRemitenteMelbeto.Text)
                            ' The typed sender is kept only while its box is visible; otherwise an
                            ' empty string is stored, so a later load does not bring back an old
                            ' typed value.
                            If txtRemitente.Visible Then
                                cfg.write(clsConfig.TipoConfig.usuario, "dremitentep_" & _CTA.DR("idcuenta"), txtRemitente.Text)
                            Else
                                cfg.write(clsConfig.TipoConfig.usuario, "dremitentep_" & _CTA.DR("idcuenta"), "")
                            End If
                            cfg = Nothing

                            ' Unchecking the receipt box here raises chkAcuse_CheckedChanged,
                            ' which then raises ChangeAcuseRecibo with False.
                            If _CTA.DR("idcuenta") <> c.DR("idcuenta") Then chkAcuse.Checked = False
                        End If
                    End If
                End If

                _CTA = c
                ' Both child controls receive the new account id. c must have a data row, because
                ' DR('idcuenta') is read without a check.
                CtrEnviarMensajesProgramados1.IdCuentaUsada = _CTA.DR("idcuenta")
                CtrImportarMensajesAutomaticos1.IdCuentaUsada = _CTA.DR("idcuenta")
                Me.Button2.Visible = True
                Me.Button3.Visible = True
                Me.Label2.Visible = True
                Me.cmbRemitenteMelbeto.Visible = True
                Me.chkAcuse.Visible = True
               
                LoadRemitenteCTA()


            ' For this event the sender controls are hidden and no senders are loaded; the send
            ' routines also store a sender only for INTERNET-channel accounts.
            Case clsEvent.eModoEvent.CambioCuentaMovil
                Me.Button2.Visible = False
                Me.Button3.Visible = False
                Me.Label2.Visible = False
                Me.chkAcuse.Visible = False
                Me.cmbRemitenteMelbeto.Visible = False
                _CTA = c
                CtrEnviarMensajesProgramados1.IdCuentaUsada = _CTA.DR("idcuenta")
                CtrImportarMensajesAutomaticos1.IdCuentaUsada = _CTA.DR("idcuenta")

            Case clsEvent.eModoEvent.ActualizarSaldo
                If Not _CTA Is Nothing Then
                    If _CTA.DR Is Nothing Then Exit Sub
                    ' A balance update replaces _CTA only when it has the same account id, so an
                    ' update for another account leaves the current one in place. With no account
                    ' yet, the first update becomes the current account.
                    If _CTA.DR("idcuenta") = c.DR("idcuenta") Then _CTA = c
                Else

                    _CTA = c

                End If
        End Select
    End Sub

    ''' <summary>
    ''' Common entry point for every kind of send. It checks that an account and its row exist, asks
    ''' for confirmation on GSM accounts unless sending silently, and then dispatches on the
    ''' selected tab index.
    ''' </summary>
    Private Sub btnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnviar.Click


        If _CTA Is Nothing Then
            Dim Ctas As New Cuentas
            ' With no accounts at all the user is told to create one. With accounts but none
            ' selected, only a warning is logged. Both cases stop the send.
            If Ctas.Count() = 0 Then
                If Not _enviarEnSilencio Then
                    MsgBox("Para enviar SMS, debe de disponer de una cuenta.", MsgBoxStyle.Exclamation, ApplicationName)
                End If
            Else
                If Not _enviarEnSilencio Then
                    LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp Or log.clsLogsEvent.eModoLog.savefile, clsLogsEvent.eTipoLog._Warning, "Selecciones una cuenta para enviar el Mensaje.", Nothing)
                End If
            End If
            Exit Sub
        End If
        If _CTA.DR Is Nothing Then
            Dim Ctas As New Cuentas
            If Ctas.Count() = 0 Then
                If Not _enviarEnSilencio Then
                    MsgBox("Para enviar SMS, debe de disponer de una cuenta.", MsgBoxStyle.Exclamation, ApplicationName)
                End If
            Else
                If Not _enviarEnSilencio Then
                    LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp Or log.clsLogsEvent.eModoLog.savefile, clsLogsEvent.eTipoLog._Warning, "Selecciones una cuenta para enviar el Mensaje.", Nothing)
                End If
            End If
            Exit Sub
        End If

        If Not _enviarEnSilencio Then
            ' The GSM confirmation is skipped when sending silently, so Enviar never waits on this
            ' dialog. Any answer other than Yes cancels the send.
            If _CTA.Canal = os_tipocanal.GSM Then
                Dim cmv As New frmConfirmSendMovil()
                If cmv.ShowDialog(Me) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If
        End If


        ' Tab positions map to routines as follows: 0 text, 1 multimedia, 2 WAP, 3 programmed, 4
        ' events. Reordering the tabs changes which routine runs.
        Select Case TabControl1.SelectedIndex
            Case 0 'Texto
                sendTexto()
            Case 3 'Programado
                sendProgramado()

            Case 1 'Multimedia

                sendMultiMedia()

            Case 2 'Wap

                sendWapPush()
            Case 4 'Eventos
                sendEventos()

        End Select

    End Sub
    ''' <summary>
    ''' Runs the same path as the send button with prompts suppressed, then returns to normal mode.
    ''' </summary>
    Public Sub Enviar()
        _enviarEnSilencio = True
        btnEnviar_Click(Nothing, Nothing)
        _enviarEnSilencio = False
    End Sub

    ''' <summary>
    ''' Alternative recipient resolver. It splits the recipient box on ';', resolves each token as a
    ''' mobile number or as a contact name or list, and returns pairs of mobile and name. Unlike
    ''' getDestinatarios, it reports progress for each token.
    ''' </summary>
    Private Function getDestinatarios2() As Hashtable
        getDestinatarios2 = New Hashtable

        Dim contactos As String = CtrAutoCompleteTextBox1.TextBox1.Text
        ' Progress counts every token, empty ones included. 'a;b;' gives 3 tokens, so j goes 100,
        ' 200, 300 and the reported values are 33, 67 and 100.
        Dim num_total_contactos As Long = contactos.Split(";"c).Length
        Dim j As Long = 0

        For Each i As String In CtrAutoCompleteTextBox1.TextBox1.Text.Split(";"c)
            Dim contacto As String = i
            contacto = contacto.Trim

            If contacto <> "" Then

                ' Numeric tokens go to validandoMovil. If Fallo is 2, the text is looked up as a
                ' contact instead; any other result uses the normalised NuevoMovil as the key.
                If IsNumeric(contacto) Then
                    Dim ibn As Contacto
                    If Not getDestinatarios2.ContainsKey(contacto) Then
                        Dim clsf As New clsValidacionMovil
                        Dim vm As clsValidacionMovil.VMovil
                        vm = clsf.validandoMovil(contacto)
                        If vm.Fallo = 2 Then


                            ibn = New Contacto(contacto, True, False, 0)
                            If ibn.DR Is Nothing Then
                                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El número " & contacto & " no es valido: " & vm.mensaje, Nothing)
                            Else
                                If Not getDestinatarios2.ContainsKey(ibn.DR("movil")) Then
                                    getDestinatarios2.Add(ibn.DR("movil"), ibn.DR("nombre"))
                                Else
                                    LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El contacto " & contacto & " ya esta incluido en la agenda", Nothing)
                                End If


                            End If

                        Else
                            If Not getDestinatarios2.ContainsKey(vm.NuevoMovil) Then
                                Dim ibn2 As New Contacto(vm.NuevoMovil, False, False, 0)
                                If ibn2.DR Is Nothing Then
                                    getDestinatarios2.Add(vm.NuevoMovil, vm.NuevoMovil)
                                Else
                                    getDestinatarios2.Add(vm.NuevoMovil, ibn2.DR("nombre") & IIf(ibn2.DR("apellidos") Is DBNull.Value, "", " " & ibn2.DR("apellidos")))
                                End If
                            Else
                                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El número " & vm.NuevoMovil & " ya esta incluido", Nothing)

                            End If
                        End If
                    Else
                        LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El número " & contacto & " ya esta incluido", Nothing)
                    End If

                Else

                    ' A non-numeric token is tried as a contact first. If no contact matches, it
                    ' is tried as a list, and every member of the list is added.
                    Dim ibn As New Contacto(contacto, True, False, 0)

                    'en caso de que no existe el contacto consultaremos si el contacto es una lista
                    If Not ibn.DR Is Nothing Then
                        If Not getDestinatarios2.ContainsKey(ibn.DR("movil")) Then
                            getDestinatarios2.Add(ibn.DR("movil"), ibn.DR("nombre") & IIf(ibn.DR("apellidos") Is DBNull.Value, "", " " & ibn.DR("apellidos")))
                        Else
                            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El contacto " & contacto & " ya esta incluido", Nothing)
                        End If


                    Else
                        Dim ilsta As New Lista(contacto)
                        If Not ilsta.DR Is Nothing Then
                            Dim ic As Contacto
                            For Each ic In ilsta.Contactos
                                If Not getDestinatarios2.ContainsKey(ic.DR("movil")) Then
                                    getDestinatarios2.Add(ic.DR("movil"), ic.DR("nombre") & IIf(ic.DR("apellidos") Is DBNull.Value, "", " " & ic.DR("apellidos")))
                                Else
                                    LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El número " & ic.DR("movil") & " ya esta incluido", Nothing)
                                End If
                            Next
                        End If
                        ilsta = Nothing
                    End If

                    ibn = Nothing
                End If


            End If
            j = j + 100
            evento.newLog(clsEvent.eModoEvent.progressAction, CStr(CInt(j / num_total_contactos)))
        Next
    End Function
    ''' <summary>
    ''' Turns the semicolon-separated recipient box into a Hashtable keyed by mobile, with the
    ''' display name as the value. Duplicates are logged and not added, so each mobile appears once
    ''' and Count equals the number of rows to queue. Each token is tried in this order: 'name
    ''' &lt;number&gt;', 'list &lt;n contactos&gt;', a bare number, then free text matched against
    ''' contacts and lists, which can open a chooser dialog.
    ''' </summary>
    Private Function getDestinatarios() As Hashtable

        ' rex accepts a token ending in '<', 5 to 20 digits and '>', such as 'Ana <600111222>'.
        ' rexlista accepts a token ending in '<', 1 to 6 digits and ' contactos>', tested on the
        ' lowercased token, such as 'Clientes <12 contactos>'.
        Dim rex As New Regex("^*<\d{5,20}>$") ' devuelve un array de 2 elementos
        Dim rexlista As New Regex("^*<\d{1,6} contactos>$") ' devuelve un array de 2 elementos


        getDestinatarios = New Hashtable

        Dim contactos As String = CtrAutoCompleteTextBox1.TextBox1.Text
        Dim num_total_contactos As Long = contactos.Split(";"c).Length
        Dim j As Long = 0

        Dim cfg As New clsConfig

        ' The 'agendamostrar' setting defaults to '0' and is passed to the Contacto lookup in the
        ' angle-bracket case below.
        Dim mostraragendadefault As String = cfg.read(clsConfig.TipoConfig.usuario, "agendamostrar")
        If mostraragendadefault = "" Then
            mostraragendadefault = "0"
        End If

        cfg = Nothing

        For Each i As String In CtrAutoCompleteTextBox1.TextBox1.Text.Split(";"c)
            Dim contacto As String = i


            contacto = contacto.Trim

            ' Blank tokens, such as the one after a trailing ';', are skipped before any lookup
            ' and are not counted.
            If contacto = "" Then Continue For

            If rex.IsMatch(contacto) Then 'contiene <movil>
                Dim a() As String = contacto.Split("<"c)
                Dim nombre As String
                Dim movil As String
                ' Two parts means exactly one '<'. 'Ana <600111222>' splits into 'Ana ' and
                ' '600111222>', which gives the name 'Ana' and the mobile '600111222', taken as
                ' typed with no contact lookup.
                If a.Length = 2 Then
                    nombre = a(0).Trim
                    movil = a(1).Trim.Replace(">", "")
                    If Not getDestinatarios.ContainsKey(movil) Then
                        getDestinatarios.Add(movil, nombre)
                    Else
                        LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El contacto " & contacto & " ya esta incluido en la lista de destinatarios.", Nothing)

                    End If
                Else
                    ' With more than one '<', the last part is the mobile and the remaining parts
                    ' are joined again. 'a<b <600111222>' gives '<a<b ' and, after the leading '<'
                    ' is dropped and the text trimmed, the name 'a<b', which must then match a
                    ' contact.
                    movil = a(a.Length - 1).Trim.Replace(">", "")
                    nombre = ""
                    For ii As Integer = 0 To a.Length - 2
                        nombre = nombre & "<" & a(ii)
                    Next
                    If Not contacto.EndsWith("<") Then
                        nombre = nombre.Substring(1).Trim

                    End If


                    Dim inombre As New Contacto(nombre, CBool(movil), False, CInt(mostraragendadefault))
                    If inombre.DR Is Nothing Then
                        LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El contacto " & nombre & " no se encuentra en su agenda.", Nothing)
                    Else
                        If Not getDestinatarios.ContainsKey(inombre.DR("movil")) Then
                            getDestinatarios.Add(inombre.DR("movil"), inombre.DR("nombre"))
                        Else
                            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El contacto " & contacto & " ya esta incluido en la lista de destinatarios.", Nothing)
                        End If
                    End If

                End If

            ElseIf rexlista.IsMatch(contacto.ToLower) Then
                ' The list name is the text before the first '<', trimmed. 'Clientes <12
                ' contactos>' looks up the list 'Clientes'; the count inside the brackets is not
                ' used.
                Dim a() As String = contacto.Split("<"c)
                Dim L As New Lista(a(0).Trim)
                If Not L.DR Is Nothing Then
                    Dim c As Contacto
                    For Each c In L.Contactos
                        If Not getDestinatarios.ContainsKey(c.DR("movil")) Then
                            getDestinatarios.Add(c.DR("movil"), c.DR("nombre") & IIf(c.DR("apellidos") Is DBNull.Value, "", " " & c.DR("apellidos")))
                        Else
                            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El número " & c.DR("movil") & " ya esta incluido en la lista de destinatarios", Nothing)
                        End If
                    Next
                Else
                    LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "La lista " & contacto & " no se encuentra en su agenda.", Nothing)
                End If
                L = Nothing

            ElseIf IsNumeric(contacto) Then
                ' This duplicate test uses the number as typed, before validandoMovil normalises
                ' it.
                If Not getDestinatarios.ContainsKey(contacto) Then
                    Dim clsf As New clsValidacionMovil
                    Dim vm As clsValidacionMovil.VMovil
                    vm = clsf.validandoMovil(contacto)
                    ' If Fallo is 2, the number is not used as typed. It is tried as a contact,
                    ' then as a list whose name is numeric, and only then reported as invalid with
                    ' vm.mensaje.
                    If vm.Fallo = 2 Then


                        Dim ibn As New Contacto(contacto, True, False, 0)
                        If ibn.DR Is Nothing Then

                            ' para buscar una lista cuyo nombre es numerico
                            Dim L As New Lista(contacto)
                            If L.DR Is Nothing Then
                                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El número " & contacto & " no es valido: " & vm.mensaje, Nothing)
                            Else
                                Dim c As Contacto
                                For Each c In L.Contactos
                                    If Not getDestinatarios.ContainsKey(c.DR("movil")) Then
                                        getDestinatarios.Add(c.DR("movil"), c.DR("nombre") & IIf(c.DR("apellidos") Is DBNull.Value, "", " " & c.DR("apellidos")))
                                    Else
                                        LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El número " & c.DR("movil") & " ya esta incluido en la lista de destinatarios", Nothing)
                                    End If
                                Next
                            End If
                        Else
                            If Not getDestinatarios.ContainsKey(ibn.DR("movil")) Then
                                getDestinatarios.Add(ibn.DR("movil"), ibn.DR("nombre"))
                            Else
                                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El contacto " & contacto & " ya esta incluido en la lista de destinatarios.", Nothing)
                            End If
                        End If
                    Else
                        ' Otherwise the normalised vm.NuevoMovil is the key. Its display name
                        ' comes from the matching contact, or is the number itself when no contact
                        ' matches.
                        If Not getDestinatarios.ContainsKey(vm.NuevoMovil) Then
                            Dim ibn As New Contacto(vm.NuevoMovil, False, False, 0)
                            If ibn.DR Is Nothing Then
                                getDestinatarios.Add(vm.NuevoMovil, vm.NuevoMovil)
                            Else
                                getDestinatarios.Add(vm.NuevoMovil, ibn.DR("nombre") & IIf(ibn.DR("apellidos") Is DBNull.Value, "", " " & ibn.DR("apellidos")))
                            End If
                        Else
                            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El número " & vm.NuevoMovil & " ya esta incluido", Nothing)
                        End If
                    End If

                End If
            Else
                ' Free text is searched among contacts. No match falls back to a list with that
                ' name. One match opens frmSelectContactPara only if a list has the same name.
                ' Several matches always open it, with the list added as a choice when one exists.
                Dim ibn As New Contactos(contacto)

                '-->>> si hay 1 contacto / lista en especial 
                If ibn.Count = 0 Then

                    Dim L As New Lista(contacto)
                    If Not L.DR Is Nothing Then
                        Dim c As Contacto
                        For Each c In L.Contactos
                            If Not getDestinatarios.ContainsKey(c.DR("movil")) Then
                                getDestinatarios.Add(c.DR("movil"), c.DR("nombre") & IIf(c.DR("apellidos") Is DBNull.Value, "", " " & c.DR("apellidos")))
                            Else
                                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El número " & c.DR("movil") & " ya esta incluido en la lista de destinatarios", Nothing)
                            End If
                        Next
                    Else
                        LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El contacto " & contacto & " no se encuentra en la agenda.", Nothing)
                    End If

                ElseIf ibn.Count = 1 Then

                    ' The chooser is needed only when a list with the same name exists; otherwise
                    ' the single contact is added directly in the Else below.
                    Dim L As New Lista(contacto)
                    If Not L.DR Is Nothing Then
                        Dim sc As New frmSelectContactPara
                        sc.add(ibn.Item(0))
                        sc.addLista(L)
                        If sc.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ' The chooser's Tag is numeric when a list was picked: it is the list
                            ' id, loaded with Lista(CLng). Otherwise the Tag holds the picked
                            ' contact, read late-bound through Tag.DR.
                            If IsNumeric(sc.Tag) Then
                                Dim sl As New Lista(CLng(sc.Tag))

                                If Not sl.DR Is Nothing Then
                                    Dim c As Contacto
                                    For Each c In sl.Contactos
                                        If Not getDestinatarios.ContainsKey(c.DR("movil")) Then
                                            getDestinatarios.Add(c.DR("movil"), c.DR("nombre") & IIf(c.DR("apellidos") Is DBNull.Value, "", " " & c.DR("apellidos")))
                                        Else
                                            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El número " & c.DR("movil") & " ya esta incluido en la lista de destinatarios", Nothing)
                                        End If
                                    Next
                                End If
                            Else
                                ' A picked contact without a data row skips the token. Cancelling
                                ' the dialog adds nothing for this token.
                                If sc.Tag.DR Is Nothing Then Continue For
                                If Not getDestinatarios.ContainsKey(sc.Tag.DR("movil")) Then
                                    getDestinatarios.Add(sc.Tag.DR("movil"), sc.Tag.DR("nombre"))
                                Else
                                    LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El contacto " & sc.Tag.DR("movil") & " ya esta incluido en la lista de destinatarios.", Nothing)

                                End If
                            End If

                        End If

                    Else
                        If Not getDestinatarios.ContainsKey(ibn.Item(0).DR("movil")) Then
                            getDestinatarios.Add(ibn.Item(0).DR("movil"), ibn.Item(0).DR("nombre") & IIf(ibn.Item(0).DR("apellidos") Is DBNull.Value, "", " " & ibn.Item(0).DR("apellidos")))
                        Else
                            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El número " & ibn.Item(0).DR("movil") & " ya esta incluido en la lista de destinatarios", Nothing)
                        End If
                    End If


                Else 'hay mas de 1

                    ' Every matching contact is offered, so the user decides which one receives
                    ' the message. Nothing is added unless the dialog returns OK.
                    Dim sc As New frmSelectContactPara
                    For Each c As Contacto In ibn
                        sc.add(c)
                    Next

                    Dim L As New Lista(contacto)
                    If Not L.DR Is Nothing Then
                        sc.addLista(L)

                    End If

                    If sc.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If IsNumeric(sc.Tag) Then
                            Dim sl As New Lista(CLng(sc.Tag))

                            If Not sl.DR Is Nothing Then
                                Dim c As Contacto
                                For Each c In sl.Contactos
                                    If Not getDestinatarios.ContainsKey(c.DR("movil")) Then
                                        getDestinatarios.Add(c.DR("movil"), c.DR("nombre") & IIf(c.DR("apellidos") Is DBNull.Value, "", " " & c.DR("apellidos")))
                                    Else
                                        LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El número " & c.DR("movil") & " ya esta incluido en la lista de destinatarios", Nothing)
                                    End If
                                Next
                            End If

                        Else
                            If sc.Tag.DR Is Nothing Then Continue For
                            If Not getDestinatarios.ContainsKey(sc.Tag.DR("movil")) Then

                                getDestinatarios.Add(sc.Tag.DR("movil"), sc.Tag.DR("nombre"))
                            Else
                                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Warning, "El contacto " & sc.Tag.DR("movil") & " ya esta incluido en la lista de destinatarios.", Nothing)
                            End If
                        End If

                    End If
                End If

            End If
        Next

    End Function

    ''' <summary>
    ''' Queues one row of type 1 per resolved recipient, with the account's prefix and suffix around
    ''' the text. It fills contact tokens when the text contains them and writes to the database in
    ''' batches of 500.
    ''' </summary>
    Private Sub sendTexto()
        ' Grey text marks the editor's hint text, so it counts as empty in the same way as blank
        ' input.
        If CtrEnvioTexto1.txtMensaje.Text.Trim = "" Or (CtrEnvioTexto1.txtMensaje.ForeColor = Color.DarkGray) Then
            If Not _enviarEnSilencio Then
                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp Or log.clsLogsEvent.eModoLog.savefile, clsLogsEvent.eTipoLog._Warning, "Escriba el texto del mensaje.", Nothing)
            End If
            Exit Sub
        End If

        ' DoEvents lets the wait cursor appear before getDestinatarios runs, which may query the
        ' database and open dialogs.
        Me.Parent.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        Dim destinatarios As Hashtable = getDestinatarios()

        ' The send also stops when the recipient box shows grey hint text.
        If destinatarios.Count = 0 Or (CtrAutoCompleteTextBox1.TextBox1.ForeColor = Color.DarkGray) Then
            If Not _enviarEnSilencio Then
                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp Or log.clsLogsEvent.eModoLog.savefile, clsLogsEvent.eTipoLog._Warning, "Especifique lo/s destinatario/s del mensaje/s.", Nothing)
            End If
            Me.Parent.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Like requires a '$' followed by three letters a to z, as in '$nom' inside 'Hola
        ' $nombre'; only then is the contact looked up for substitution. '$cp' has just two
        ' letters after '$', so on its own it does not trigger this.
        Dim hayCampos As Boolean = CBool(CtrEnvioTexto1.txtMensaje.Text Like ("*$[a-z][a-z][a-z]*"))

        Dim filtroSecuritySMS As Boolean = False
        ' A 'sec_sctos' setting equal to '1' limits sending to numbers present in contactos. A
        ' missing row or a failed query leaves the filter off.
        Dim rs As DataSet = Conexiones.BBDD.consulta("SELECT valor FROM Configuracion WHERE clave=""sec_sctos""")
        If Not rs Is Nothing Then
            If rs.Tables(0).Rows.Count > 0 Then
                If rs.Tables(0).Rows(0).Item(0) = "1" Then
                    filtroSecuritySMS = True
                End If
                rs = Nothing
            End If
        End If

        Dim remitente As String = Me.getRemitente
        Dim DaSa As garverix.dataset2 = Conexiones.BBDD.consulta("select * from BandejaSalida")
        Dim registrosAcumulados As Long = 0
        Dim i As Long = 0

        Dim mensajecompleto As String = ""
        Dim avisomensajelargo As Boolean = False
        Dim movil As String

        For Each movil In destinatarios.Keys
            ' The full text is rebuilt from the editor for every recipient, so one contact's
            ' substitutions never carry over to the next. Example: prefix 'Hola', text '$nombre
            ' ok' and an empty suffix give 'Hola $nombre ok' before substitution.
            mensajecompleto = Trim(Me._CTA.DR("TextInicio") & " " & CtrEnvioTexto1.txtMensaje.Text.Trim & " " & Me._CTA.DR("TextFinal"))
            Dim enviaramovil As Boolean = True


            ' With the filter on, a number missing from contactos is skipped. When the query
            ' itself fails, the number is still queued, with its tokens blanked.
            If filtroSecuritySMS Then
                Dim irs As DataSet = Conexiones.BBDD.consulta("select * from contactos where movil=""" & movil.Replace("""", """""") & """")

                If Not irs Is Nothing Then

                    If irs.Tables(0).Rows.Count = 0 Then
                        enviaramovil = False
                        If hayCampos Then
                            mensajecompleto = SustituirTextoContacto(mensajecompleto)
                        End If
                    Else
                        If hayCampos Then
                            mensajecompleto = SustituirTextoContacto(irs.Tables(0).Rows(0), mensajecompleto)


                        End If
                    End If
                Else
                    If hayCampos Then
                        mensajecompleto = SustituirTextoContacto(mensajecompleto)
                    End If
                End If

            Else
                ' Without the filter, the contact query runs only when the text has tokens. If
                ' that query fails, the tokens are left as typed.
                If hayCampos Then
                    Dim irs As DataSet = Conexiones.BBDD.consulta("select * from contactos where movil=""" & movil.Replace("""", """""") & """")
                    If Not irs Is Nothing Then


                        If irs.Tables(0).Rows.Count > 0 Then

                            mensajecompleto = SustituirTextoContacto(irs.Tables(0).Rows(0), mensajecompleto)
                        Else

                            mensajecompleto = SustituirTextoContacto(mensajecompleto)

                        End If
                    End If
                End If
            End If


            If enviaramovil Then
                Dim newrw As DataRow = DaSa.Tables(0).NewRow()
                newrw("idCuenta") = _CTA.DR("idcuenta")
                newrw("idTipoMensaje") = 1
                newrw("Fecha") = Now()
                newrw("Destinatario") = movil
                newrw("Mensaje") = mensajecompleto
                ' Text longer than 160 characters sets the flag for a single warning after saving
                ' that the message needs more than one SMS. The row is queued unchanged.
                If mensajecompleto.Length > 160 Then
                    avisomensajelargo = True
                End If
                ' Only INTERNET-channel accounts store a sender; for other accounts the column
                ' gets an empty string.
                newrw("remitente") = IIf(Me._CTA.Canal = os_tipocanal.INTERNET, remitente, "")
                Dim _name As String = ""
                ' Emisor is the machine name followed by the SESSIONNAME variable, cut to the
                ' first 30 characters. For example, a 25-character machine name plus 'RDP-Tcp#3'
                ' makes 34 characters, of which 30 are kept. A failure here leaves the name empty
                ' or partial, and the row is still added.
                Try
                    _name = Environment.MachineName()
                    If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME")) Then
                        _name &= Environment.GetEnvironmentVariable("SESSIONNAME")
                    End If
                    If _name.Length > 30 Then
                        _name = Mid(_name, 1, 30)
                    End If

                Catch ex As Exception

                End Try
                newrw("Emisor") = _name
                newrw("NombreContacto") = destinatarios(movil)

                DaSa.Tables(0).Rows.Add(newrw)


            End If

            ' This counter counts recipients, not rows added, so the dataset is written every 500
            ' loop passes even when some were filtered. 1200 recipients give writes at 500 and
            ' 1000, plus the final write after the loop.
            registrosAcumulados = registrosAcumulados + 1
            If registrosAcumulados = 500 Then
                DaSa.DB.Actualizar(DaSa)
                If DaSa.DB.ErrorMensajes.HayError Then
                    LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Error, "Error al enviar a la Bandeja de Salida", Nothing)
                    LOG.log.newLog(log.clsLogsEvent.eModoLog.savefile, log.clsLogsEvent.eTipoLog._Error, "Error al enviar a la Bandeja de Salida. " & DaSa.DB.ErrorMensajes.mensaje, Nothing)


                End If
                registrosAcumulados = 0

            End If


            i = i + 100

            ' Progress adds 100 per recipient and divides by the total: 4 recipients report 25,
            ' 50, 75 and 100.
            evento.newLog(clsEvent.eModoEvent.progressAction, CInt(i / destinatarios.Count))
        Next
        ' The final write saves the rows added since the last batch. The count logged is
        ' destinatarios.Count, which also includes recipients skipped by the filter.
        DaSa.DB.Actualizar(DaSa)
        If DaSa.DB.ErrorMensajes.HayError Then
            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Error, "Error al enviar a la Bandeja de Salida", Nothing)
            LOG.log.newLog(log.clsLogsEvent.eModoLog.savefile, log.clsLogsEvent.eTipoLog._Error, "Error al enviar a la Bandeja de Salida. " & DaSa.DB.ErrorMensajes.mensaje, Nothing)
        Else
            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Info, destinatarios.Count & " mensajes nuevos en la Bandeja de Salida.", Nothing)
            LOG.log.newLog(log.clsLogsEvent.eModoLog.savefile, log.clsLogsEvent.eTipoLog._Info, destinatarios.Count & " mensajes nuevos en la Bandeja de Salida.", Nothing)

            If avisomensajelargo Then

                Dim cfg As New clsConfig
                ' The warning appears unless the user setting 'avisomensajeslargo' is exactly '0',
                ' so an unset value still shows it.
                If cfg.read(clsConfig.TipoConfig.usuario, "avisomensajeslargo") <> "0" Then
                    MsgBox("Atención se está agregando un mensajes que necesita enviar más de 1 SMS.", MsgBoxStyle.OkOnly, "Atención")
                End If
                cfg = Nothing
            End If

        End If

        ' The form is cleared whether or not the save failed, and the bandejasalida event tells
        ' listeners that the outbox changed.
        Me.CtrAutoCompleteTextBox1.TextBox1.Text = ""
        Me.CtrEnvioTexto1.txtMensaje.Text = ""
        Me.CtrAutoCompleteTextBox1.empty()
        Me.CtrEnvioTexto1.empty()
        evento.newLog(clsEvent.eModoEvent.bandejasalida, "")
        evento.newLog(clsEvent.eModoEvent.progressAction, 100)
        Me.Parent.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Replaces each $token with the matching contactos column, with DBNull giving an empty string.
    ''' Replace is case-sensitive, so '$Nombre' is left alone. Example: 'Hola $tratamiento $nombre'
    ''' with 'Sr.' and 'Luis' becomes 'Hola Sr. Luis'. The row must contain every column named here.
    ''' </summary>
    Private Function SustituirTextoContacto(ByVal contacto As DataRow, ByVal mensaje As String) As String
        Dim r As String

        SustituirTextoContacto = mensaje

        r = "$tratamiento"
        Dim c As String = "tratamiento"
        If contacto(c) Is DBNull.Value Then
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
        Else
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, contacto(c))
        End If

        r = "$nombre"
        c = "nombre"
        If contacto(c) Is DBNull.Value Then
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
        Else
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, contacto(c))
        End If


        r = "$apellidos"
        c = "apellidos"
        If contacto(c) Is DBNull.Value Then
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
        Else
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, contacto(c))
        End If

        ' The token has an accent ($móvil) while the column name does not (movil).
        r = "$móvil"
        c = "movil"
        If contacto(c) Is DBNull.Value Then
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
        Else
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, contacto(c))
        End If
        r = "$alias"
        c = "alias"
        If contacto(c) Is DBNull.Value Then
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
        Else
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, contacto(c))
        End If
        r = "$email"
        c = "email"
        If contacto(c) Is DBNull.Value Then
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
        Else
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, contacto(c))
        End If
        r = "$loc"
        c = "localizacion"
        If contacto(c) Is DBNull.Value Then
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
        Else
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, contacto(c))
        End If
        r = "$etiquetas"
        c = "etiquetas"
        If contacto(c) Is DBNull.Value Then
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
        Else
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, contacto(c))
        End If
        ' Tokens and column names do not always match: $notas reads comentario and $loc reads
        ' localizacion.
        r = "$notas"
        c = "comentario"
        If contacto(c) Is DBNull.Value Then
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
        Else
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, contacto(c))
        End If
        r = "$cp"
        c = "CP"
        If contacto(c) Is DBNull.Value Then
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
        Else
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, contacto(c))
        End If
        r = "$empresa"
        c = "Empresa"
        If contacto(c) Is DBNull.Value Then
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
        Else
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, contacto(c))
        End If

        r = "$operador"
        c = "Operador"
        If contacto(c) Is DBNull.Value Then
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
        Else
            SustituirTextoContacto = SustituirTextoContacto.Replace(r, contacto(c))
        End If

        ' $tts is filled from the three gendered text boxes in CtrEnvioTexto1. A sexo value
        ' starting with 'H' uses box 1, 'M' uses box 2, and anything else uses box 3. A box whose
        ' ForeColor is InactiveCaption counts as unset and gives an empty string. A DBNull sexo
        ' uses box 3's text without that check.
        If SustituirTextoContacto Like "*$tts*" Then
            r = "$tts"
            c = "sexo"

            If contacto(c) Is DBNull.Value Then ' si no está definido se usa el masculino.
                SustituirTextoContacto = SustituirTextoContacto.Replace(r, CtrEnvioTexto1.ToolStripTextBox3.Text)
            Else
                If CStr(contacto(c)).StartsWith("H") Then
                    If CtrEnvioTexto1.ToolStripTextBox1.ForeColor = SystemColors.InactiveCaption Then
                        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
                    Else
                        SustituirTextoContacto = SustituirTextoContacto.Replace(r, CtrEnvioTexto1.ToolStripTextBox1.Text)
                    End If
                ElseIf CStr(contacto(c)).StartsWith("M") Then
                    If CtrEnvioTexto1.ToolStripTextBox2.ForeColor = SystemColors.InactiveCaption Then
                        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
                    Else
                        SustituirTextoContacto = SustituirTextoContacto.Replace(r, CtrEnvioTexto1.ToolStripTextBox2.Text)
                    End If
                Else ' El campo está pero no se sabe el sexo ---> masculino
                    If CtrEnvioTexto1.ToolStripTextBox3.ForeColor = SystemColors.InactiveCaption Then
                        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
                    Else
                        SustituirTextoContacto = SustituirTextoContacto.Replace(r, CtrEnvioTexto1.ToolStripTextBox3.Text)
                    End If
                End If
            End If
        End If
        ' Trim removes spaces left at either end when a token at the edge becomes empty; for
        ' example, '$tratamiento Hola' with no tratamiento gives 'Hola'.
        Return SustituirTextoContacto.Trim
    End Function
    ''' <summary>
    ''' This is used when no contact row exists, and every listed token, "$tts" included, is
    ''' removed.
    ''' </summary>
    Private Function SustituirTextoContacto(ByVal mensaje As String) As String
        Dim r As String
        SustituirTextoContacto = mensaje

        r = "$tratamiento"
        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")

        r = "$nombre"
        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")

        r = "$apellidos"
        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")

        r = "$móvil"
        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")

        r = "$alias"
        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")

        r = "$email"
        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
        r = "$loc"
        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")

        r = "$etiquetas"
        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")

        r = "$notas"
        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")

        r = "$sexo"
        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")
        r = "$tts"
        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")

        r = "$cp"
        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")

        r = "$empresa"
        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")

        r = "$operador"
        SustituirTextoContacto = SustituirTextoContacto.Replace(r, "")

        Return SustituirTextoContacto.Trim
    End Function
    ''' <summary>
    ''' Queues one row of type 6 per resolved recipient, whose Mensaje holds a random code, the URL
    ''' and the title. No contact tokens are substituted.
    ''' </summary>
    Private Sub sendWapPush()
        If CtrEnvioUrlWAP1.txtURL.Text = "" Or CtrEnvioUrlWAP1.txtURL.Text = "http://" Then
            If Not _enviarEnSilencio Then
                MsgBox("Escriba una página Web para envíar.", MsgBoxStyle.Exclamation, ApplicationName)
            End If
            Exit Sub
        End If
        Dim destinatarios As Hashtable = getDestinatarios()

        If destinatarios.Count = 0 Then
            If Not _enviarEnSilencio Then
                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp Or log.clsLogsEvent.eModoLog.savefile, clsLogsEvent.eTipoLog._Warning, "Especifique lo/s destinatario/s del mensaje/s.", Nothing)
            End If
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim remitente As String = Me.getRemitente
        Dim DaSa As garverix.dataset2 = Conexiones.BBDD.consulta("select * from BandejaSalida")
        Dim i As Long = 0

        Dim filtroSecuritySMS As Boolean = False
        Dim rs As DataSet = Conexiones.BBDD.consulta("SELECT valor FROM Configuracion WHERE clave=""sec_sctos""")
        If Not rs Is Nothing Then
            If rs.Tables(0).Rows.Count > 0 Then
                If rs.Tables(0).Rows(0).Item(0) = "1" Then
                    filtroSecuritySMS = True
                End If
                rs = Nothing
            End If
        End If
        For Each movil As String In destinatarios.Keys

            Dim enviaramovil As Boolean = True


            ' Here the contact query runs only for the filter, because WAP rows take no contact
            ' data.
            If filtroSecuritySMS Then
                Dim irs As DataSet = Conexiones.BBDD.consulta("select * from contactos where movil=""" & movil.Replace("""", """""") & """")

                If Not irs Is Nothing Then

                    If irs.Tables(0).Rows.Count = 0 Then
                        enviaramovil = False
                    End If
                End If
            End If


            If enviaramovil Then
                Dim newrw As DataRow = DaSa.Tables(0).NewRow()
                newrw("idCuenta") = _CTA.DR("idcuenta")
                newrw("idTipoMensaje") = 6
                newrw("Fecha") = Now()
                newrw("Destinatario") = movil
                Dim msg As String = ""
                ' Each recipient gets a new ten-digit code, with Int(9 * Rnd()) giving digits 0 to
                ' 8. The row text has the form '600111222,0374815263:wp:URL:wp:TITLE'.
                Randomize()
                For ic As Integer = 1 To 10
                    msg = msg & Int((9 * Rnd()))
                Next
                newrw("Mensaje") = movil & "," & msg & ":wp:" & CtrEnvioUrlWAP1.txtURL.Text & ":wp:" & CtrEnvioUrlWAP1.txtTitulo.Text
                newrw("remitente") = IIf(Me._CTA.Canal = os_tipocanal.INTERNET, remitente, "")

                newrw("NombreContacto") = destinatarios(movil)
                Dim _name As String = ""
                Try
                    _name = Environment.MachineName()
                    If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME")) Then
                        _name &= Environment.GetEnvironmentVariable("SESSIONNAME")
                    End If

                    If _name.Length > 30 Then
                        _name = Mid(_name, 1, 30)
                    End If
                Catch ex As Exception

                End Try
                newrw("Emisor") = _name
                DaSa.Tables(0).Rows.Add(newrw)

                ' Progress rises only for queued rows, so when the filter drops numbers it stays
                ' below 100 until the final progress event.
                i = i + 100

                evento.newLog(clsEvent.eModoEvent.progressAction, CInt(i / destinatarios.Count))
            End If
        Next
        DaSa.DB.Actualizar(DaSa)
        If DaSa.DB.ErrorMensajes.HayError Then
            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Error, "Error al enviar a la Bandeja de Salida", Nothing)
            LOG.log.newLog(log.clsLogsEvent.eModoLog.savefile, log.clsLogsEvent.eTipoLog._Error, "Error al enviar a la Bandeja de Salida. " & DaSa.DB.ErrorMensajes.mensaje, Nothing)
        Else
            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Info, destinatarios.Count & " mensajes nuevos en la Bandeja de Salida.", Nothing)
            LOG.log.newLog(log.clsLogsEvent.eModoLog.savefile, log.clsLogsEvent.eTipoLog._Info, destinatarios.Count & " mensajes nuevos en la Bandeja de Salida.", Nothing)
        End If
        Me.CtrAutoCompleteTextBox1.TextBox1.Text = ""
        Me.CtrEnvioTexto1.empty()
        Me.CtrEnvioTexto1.txtMensaje.Text = ""
        evento.newLog(clsEvent.eModoEvent.bandejasalida, "")
        evento.newLog(clsEvent.eModoEvent.progressAction, 100)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uploads the chosen file once through clsUpLoadMultimedia, then queues one row per recipient
    ''' that refers to the code of the uploaded file. GSM accounts are refused.
    ''' </summary>
    Private Sub sendMultiMedia()

        Dim fallo As Boolean = True
        Dim sr As sRespuesta
        If Me._CTA.Canal = os_tipocanal.GSM Then
            If Not _enviarEnSilencio Then
                MsgBox("Los Mensajes MultiMedia solo están disponible para las cuentas Melbeto SMS." & vbNewLine & "Consigua mejores precios en: www.sms-gateway.example", MsgBoxStyle.Exclamation, "Atención!!!!")
            Else
                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp Or log.clsLogsEvent.eModoLog.savefile, log.clsLogsEvent.eTipoLog._Warning, "Los mensajes Multimedia solo están disponibles para las cuentas Melbeto Mensajes SMS", Nothing)
            End If
            Exit Sub
        End If

        ' btnOpen.Tag holds the path of the chosen file; an empty Tag means no file was picked.
        If CtrEnvioMultimedia1.btnOpen.Tag = "" Then
            If Not _enviarEnSilencio Then
                MsgBox("Seleccione un objeto Multimedia para enviar.", MsgBoxStyle.Exclamation, ApplicationName)
            End If
            Exit Sub
        Else

            Dim SU As New clsUpLoadMultimedia()

            ' The mailbox limits come from the server. If that request reports an error, the size
            ' checks below are skipped and the send continues.
            Dim conf As sConfiguracionBuzon = SU.ConfiguracionBuzon(_CTA)

            If conf.HayError Then
                If Not _enviarEnSilencio Then
                    LOG.log.newLog(log.clsLogsEvent.eModoLog.savefile, clsLogsEvent.eTipoLog._Error, "Error al comprobar los prerequisitos del buzón", Nothing)
                End If
            Else

                'Si el archivo es más grande que el tamaño Maximo permitido no se envía

                Dim kbframe As Long = 0
                Try
                    Using fs As System.IO.FileStream = System.IO.File.OpenRead(CStr(CtrEnvioMultimedia1.btnOpen.Tag))
                        ' The size in KB is the byte count divided by 1024 and rounded to a Long:
                        ' 1,572,864 bytes give 1536, and 1,500 bytes give 1. If the file cannot be
                        ' opened, kbframe stays 0 and both limit checks are skipped.
                        kbframe = (fs.Length / 1024)
                    End Using
                Catch ex As Exception

                End Try
                If kbframe > 0 Then
                    If kbframe > conf.Max_File_size Then
                        If Not _enviarEnSilencio Then
                            MsgBox("El tamaño del Archivo (" & kbframe & " Kbytes) que va a enviar, excede de lo permitido por el servidor (" & conf.Max_File_size & " Kbytes)", MsgBoxStyle.Exclamation, ApplicationName)
                        End If
                        Exit Sub
                    End If
                    ' This check compares the server's current mailbox use with its maximum and
                    ' does not add the new file's size.
                    If conf.Current_Size_Mailbox > conf.Max_Size_Mailbox Then
                        If Not _enviarEnSilencio Then
                            MsgBox("Su espacio de almacenamiento de Multimedia ha alcanzado su limite." & "Espere, este espacio será borrado automáticamente.", MsgBoxStyle.Exclamation, ApplicationName)
                        End If
                        Exit Sub
                    End If
                End If
            End If

        End If

        ' Recipients are resolved after the file checks, so a rejected file never opens recipient
        ' dialogs.
        Dim destinatarios As Hashtable = getDestinatarios()

        If destinatarios.Count = 0 Then
            If Not _enviarEnSilencio Then
                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp Or log.clsLogsEvent.eModoLog.savefile, clsLogsEvent.eTipoLog._Warning, "Especifique lo/s destinatario/s del mensaje/s.", Nothing)
            End If
            Exit Sub
        End If


        Me.Cursor = Cursors.WaitCursor

        Dim filtroSMS As Boolean = False
        Dim irs As DataSet = Conexiones.BBDD.consulta("SELECT valor FROM Configuracion WHERE clave=""sec_sctos""")
        If Not irs Is Nothing Then
            If irs.Tables(0).Rows.Count > 0 Then
                If irs.Tables(0).Rows(0).Item(0) = "1" Then
                    filtroSMS = True
                End If
                irs = Nothing
            End If
        End If


        Dim UploadOK As Boolean = False


        Dim remitente As String = Me.getRemitente
        Dim DaSa As garverix.dataset2 = Conexiones.BBDD.consulta("select * from BandejaSalida")
        Dim i As Long = 0


        For Each movil As String In destinatarios.Keys
            Dim enviaramovil As Boolean = True


            If filtroSMS Then

                irs = Conexiones.BBDD.consulta("select * from contactos where movil=""" & movil.Replace("""", """""") & """")

                If Not irs Is Nothing Then

                    If irs.Tables(0).Rows.Count = 0 Then
                        enviaramovil = False
                    End If
                End If
            End If


            If enviaramovil Then
                ' The upload happens at the first recipient that passes the filter, not before the
                ' loop, so nothing is uploaded if every number is filtered out. The sr from that
                ' upload is reused for every later row.
                If Not UploadOK Then
                    'Lanzamos la generación del mensaje
                    Dim frm As New frmProcesando
                    frm.Label2.Text = "enviando fichero al servidor ..."
                    frm.TopMost = True
                    frm.Top = Me.Top
                    frm.Left = Me.Left

                    ' The progress form is shown without blocking, and the upload call then blocks
                    ' the UI thread. DoEvents lets the label change appear first.
                    frm.Show()

                    Me.CtrEnvioMultimedia1.lblinfo.Text = "Enviando fichero al servidor." & vbNewLine & "Por favor Espere ..."
                    Application.DoEvents()

                    Dim subfile As New clsUpLoadMultimedia()

                    sr = subfile.UpLoad(_CTA, eTipoMultimedia.Foto, CStr(CtrEnvioMultimedia1.btnOpen.Tag))
                    Me.Controls.Remove(frm)
                    frm.Close()
                    frm = Nothing

                    Me.CtrEnvioMultimedia1.lblinfo.Text = "Seleccione un fichero multimedia para enviar."
                    Application.DoEvents()

                    ' fallo is True, so Case fallo is the upload error. Nothing has been queued
                    ' yet, and the send stops.
                    Select Case sr.HayError
                        Case fallo

                            MsgBox("Error al enviar el fichero Multimedia, consulte el log para más detalles.", MsgBoxStyle.Critical, ApplicationName)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        Case False

                            Dim newrw As DataRow = DaSa.Tables(0).NewRow()
                            newrw("idCuenta") = _CTA.DR("idCuenta")
                            ' The row type is the editor's tipo plus one, and Mensaje has the form
                            ' 'code|local path|title'.
                            newrw("idTipoMensaje") = CtrEnvioMultimedia1.tipo + 1
                            newrw("Fecha") = Now()
                            newrw("Destinatario") = movil
                            newrw("Mensaje") = (sr.CodeFile & "|" & Me.CtrEnvioMultimedia1.btnOpen.Tag & "|" & Me.CtrEnvioMultimedia1.txtTitulo.Text)
                            newrw("remitente") = IIf(Me._CTA.Canal = os_tipocanal.INTERNET, remitente, "")

                            newrw("NombreContacto") = destinatarios(movil)
                            Dim _name As String = ""
                            Try
                                _name = Environment.MachineName()
                                If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME")) Then
                                    _name &= Environment.GetEnvironmentVariable("SESSIONNAME")
                                End If

                                If _name.Length > 30 Then
                                    _name = Mid(_name, 1, 30)
                                End If
                            Catch ex As Exception

                            End Try
                            newrw("Emisor") = _name
                            DaSa.Tables(0).Rows.Add(newrw)

                            i = i + 100

                            evento.newLog(clsEvent.eModoEvent.progressAction, CInt(i / destinatarios.Count))
                            ' Setting UploadOK sends every later recipient to the plain
                            ' row-building code after this block.
                            UploadOK = True
                            Continue For
                        Case Else
                            Continue For
                    End Select
                End If


                ' This code handles every recipient after the first. Unlike the first row, it
                ' stores remitente without checking the channel; GSM accounts have already been
                ' turned away at the start.
                Dim newrw2 As DataRow = DaSa.Tables(0).NewRow()
                newrw2("idCuenta") = _CTA.DR("idCuenta")
                newrw2("idTipoMensaje") = CtrEnvioMultimedia1.tipo + 1
                newrw2("Fecha") = Now()
                newrw2("Destinatario") = movil
                newrw2("Mensaje") = (sr.CodeFile & "|" & Me.CtrEnvioMultimedia1.btnOpen.Tag & "|" & Me.CtrEnvioMultimedia1.txtTitulo.Text)
                newrw2("remitente") = remitente

                newrw2("NombreContacto") = destinatarios(movil)
                Dim _name2 As String = ""
                Try
                    _name2 = Environment.MachineName()
                    If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME")) Then
                        _name2 &= Environment.GetEnvironmentVariable("SESSIONNAME")
                    End If

                    If _name2.Length > 30 Then
                        _name2 = Mid(_name2, 1, 30)
                    End If
                Catch ex As Exception

                End Try
                newrw2("Emisor") = _name2
                DaSa.Tables(0).Rows.Add(newrw2)

                i = i + 100

                evento.newLog(clsEvent.eModoEvent.progressAction, CInt(i / destinatarios.Count))

            End If
        Next

        DaSa.DB.Actualizar(DaSa)
        If DaSa.DB.ErrorMensajes.HayError Then
            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Error, "Error al enviar a la Bandeja de Salida", Nothing)
            LOG.log.newLog(log.clsLogsEvent.eModoLog.savefile, log.clsLogsEvent.eTipoLog._Error, "Error al enviar a la Bandeja de Salida. " & DaSa.DB.ErrorMensajes.mensaje, Nothing)
        Else
            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Info, destinatarios.Count & " mensajes nuevos en la Bandeja de Salida.", Nothing)
            LOG.log.newLog(log.clsLogsEvent.eModoLog.savefile, log.clsLogsEvent.eTipoLog._Info, destinatarios.Count & " mensajes nuevos en la Bandeja de Salida.", Nothing)
        End If


        Me.CtrAutoCompleteTextBox1.TextBox1.Text = ""
        Me.CtrEnvioTexto1.txtMensaje.Text = ""
        Me.CtrEnvioTexto1.empty()

        evento.newLog(clsEvent.eModoEvent.bandejasalida, "")
        evento.newLog(clsEvent.eModoEvent.progressAction, 100)
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Queues the messages of the selected programmed task. Each row gets the task's text with the
    ''' account prefix and suffix and no token substitution. After a successful save, the task's
    ''' ultimatarea is stamped.
    ''' </summary>
    Private Sub sendProgramado()
        Dim i As Long = 0
        Dim tot As Long
        If CtrEnviarProgramado1.UsrListView1.SelectedItems.Count = 0 Then
            If Not _enviarEnSilencio Then
                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp Or log.clsLogsEvent.eModoLog.savefile, clsLogsEvent.eTipoLog._Warning, "Seleccione un Mensajes Programado de la Lista.", Nothing)
            End If
            Exit Sub
        End If

        ' The selected list item's Tag is the task id. Only the first selected item is used.
        Dim tp As New TareaProgramada.TareaProgramada(CLng(CtrEnviarProgramado1.UsrListView1.SelectedItems(0).Tag))

        If tp.DR Is Nothing Then
            If Not _enviarEnSilencio Then
                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Error, "Seleccione un Mensajes Programado de la Lista.", Nothing)
            End If
            If Not _enviarEnSilencio Then
                LOG.log.newLog(log.clsLogsEvent.eModoLog.savefile, log.clsLogsEvent.eTipoLog._Error, "Seleccione un Mensajes Programado de la Lista. Error en la Consulta.", Nothing)
            End If
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor

        Dim filtroSecuritySMS As Boolean = False
        Dim rs As DataSet = Conexiones.BBDD.consulta("SELECT valor FROM Configuracion WHERE clave=""sec_sctos""")
        If Not rs Is Nothing Then
            If rs.Tables(0).Rows.Count > 0 Then
                If rs.Tables(0).Rows(0).Item(0) = "1" Then
                    filtroSecuritySMS = True
                End If
                rs = Nothing
            End If
        End If
        Dim remitente As String = Me.getRemitente
        Dim DaSa As garverix.dataset2 = Conexiones.BBDD.consulta("select * from BandejaSalida")

        tot = tp.Mensajes.Count

        For Each m As TareaProgramadaMensaje In tp.Mensajes
            Dim enviaramovil As Boolean = True
            Dim irs As DataSet
            ' The contact query runs for every message, because its row also supplies
            ' NombreContacto. Only the security filter decides whether a missing contact stops the
            ' row.
            irs = Conexiones.BBDD.consulta("select * from contactos where movil=""" & m.DR("destinatario").ToString.Replace("""", """""") & """")
            If Not irs Is Nothing Then

                If irs.Tables(0).Rows.Count = 0 Then
                    If filtroSecuritySMS Then
                        enviaramovil = False
                    End If
                End If
            End If
            If enviaramovil Then
                Dim newrw As DataRow = DaSa.Tables(0).NewRow()
                newrw("idCuenta") = _CTA.DR("idcuenta")
                newrw("idTipoMensaje") = 1
                newrw("Fecha") = Now()
                newrw("Destinatario") = m.DR("destinatario")
                newrw("Mensaje") = Trim(Me._CTA.DR("TextInicio") & " " & Trim(m.DR("mensaje")) & " " & Me._CTA.DR("TextFinal"))
                newrw("remitente") = remitente

                ' When there is no matching contact, or the query failed, the destination number
                ' is also used as NombreContacto.
                If irs Is Nothing OrElse irs.Tables(0).Rows.Count = 0 Then
                    newrw("NombreContacto") = m.DR("destinatario")
                Else
                    newrw("NombreContacto") = irs.Tables(0).Rows(0).Item("nombre")
                End If
                Dim _name As String = ""
                Try
                    _name = Environment.MachineName()
                    If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME")) Then
                        _name &= Environment.GetEnvironmentVariable("SESSIONNAME")
                    End If

                    If _name.Length > 30 Then
                        _name = Mid(_name, 1, 30)
                    End If

                Catch ex As Exception

                End Try
                newrw("Emisor") = _name

                DaSa.Tables(0).Rows.Add(newrw)

                i = i + 100

                ' tot includes filtered messages. With 4 messages and one filtered, progress
                ' reports 25, 50 and 75, and the final 100 comes from the event after the loop.
                evento.newLog(clsEvent.eModoEvent.progressAction, CInt(i / tot))
            End If

        Next
        DaSa.DB.Actualizar(DaSa)
        If DaSa.DB.ErrorMensajes.HayError Then
            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Error, "Error al enviar a la Bandeja de Salida", Nothing)
            LOG.log.newLog(log.clsLogsEvent.eModoLog.savefile, log.clsLogsEvent.eTipoLog._Error, "Error al enviar a la Bandeja de Salida. " & DaSa.DB.ErrorMensajes.mensaje, Nothing)
        Else
            ' ultimatarea is stamped only after the outbox write succeeds, so a failed write
            ' leaves the task without a new timestamp.
            tp.DR("ultimatarea") = Now
            tp.update()
            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Info, tot & " mensajes nuevos en la Bandeja de Salida.", Nothing)
        End If

        Me.CtrAutoCompleteTextBox1.TextBox1.Text = ""
        Me.CtrEnvioTexto1.txtMensaje.Text = ""
        evento.newLog(clsEvent.eModoEvent.bandejasalida, "")
        evento.newLog(clsEvent.eModoEvent.progressAction, 100)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Follows the same flow as sendProgramado for the messages of an event loaded by
    ''' MensajeEvento, but each text goes through SustituirTextoContacto: with the contact row when
    ''' one is found, or with tokens blanked otherwise.
    ''' </summary>
    Private Sub sendEventos()
        Dim i As Long = 0
        Dim tot As Long
        ' An IdEvento of 0 means that no event is selected in CtrEnviarEvento1.
        If CtrEnviarEvento1.IdEvento = 0 Then
            If Not _enviarEnSilencio Then
                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp Or log.clsLogsEvent.eModoLog.savefile, clsLogsEvent.eTipoLog._Warning, "Seleccione un Evento de la Lista.", Nothing)
            End If
            Exit Sub
        End If

        Dim tp As New MensajeEvento(CtrEnviarEvento1.IdEvento)

        If tp.DR Is Nothing Then
            If Not _enviarEnSilencio Then
                LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Error, "Seleccione un Evento de la Lista.", Nothing)
            End If
            If Not _enviarEnSilencio Then
                LOG.log.newLog(log.clsLogsEvent.eModoLog.savefile, log.clsLogsEvent.eTipoLog._Error, "Seleccione un Evento de la Lista. Error en la Consulta.", Nothing)
            End If
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor

        Dim filtroSecuritySMS As Boolean = False
        Dim rs As DataSet = Conexiones.BBDD.consulta("SELECT valor FROM Configuracion WHERE clave=""sec_sctos""")
        If Not rs Is Nothing Then
            If rs.Tables(0).Rows.Count > 0 Then
                If rs.Tables(0).Rows(0).Item(0) = "1" Then
                    filtroSecuritySMS = True
                End If
                rs = Nothing
            End If
        End If
        Dim remitente As String = Me.getRemitente
        Dim DaSa As garverix.dataset2 = Conexiones.BBDD.consulta("select * from BandejaSalida")

        tot = tp.Mensajes.Count

        For Each m As TareaProgramadaMensaje In tp.Mensajes
            Dim enviaramovil As Boolean = True
            Dim irs As DataSet, mensajecentro As String
            irs = Conexiones.BBDD.consulta("select * from contactos where movil=""" & m.DR("destinatario").ToString.Replace("""", """""") & """")
            If Not irs Is Nothing Then

                If irs.Tables(0).Rows.Count = 0 Then
                    If filtroSecuritySMS Then
                        enviaramovil = False
                    End If
                End If
            End If
            If enviaramovil Then
                mensajecentro = Trim(Me._CTA.DR("TextInicio") & " " & Trim(m.DR("mensaje")) & " " & Me._CTA.DR("TextFinal"))


                Dim newrw As DataRow = DaSa.Tables(0).NewRow()
                newrw("idCuenta") = _CTA.DR("idcuenta")
                newrw("idTipoMensaje") = 1
                newrw("Fecha") = Now()
                newrw("Destinatario") = m.DR("destinatario")
                newrw("remitente") = IIf(Me._CTA.Canal = os_tipocanal.INTERNET, remitente, "")

                ' No result, no table and zero rows all use the number as the name and blank the
                ' tokens. Only a found row fills the tokens and builds the name from nombre plus
                ' apellidos.
                If irs Is Nothing Then
                    newrw("NombreContacto") = m.DR("destinatario")
                    newrw("Mensaje") = SustituirTextoContacto(mensajecentro)
                ElseIf irs.Tables(0) Is Nothing Then
                    newrw("NombreContacto") = m.DR("destinatario")
                    newrw("Mensaje") = SustituirTextoContacto(mensajecentro)
                ElseIf irs.Tables(0).Rows.Count = 0 Then
                    newrw("NombreContacto") = m.DR("destinatario")
                    newrw("Mensaje") = SustituirTextoContacto(mensajecentro)
                Else
                    newrw("Mensaje") = SustituirTextoContacto(irs.Tables(0).Rows(0), mensajecentro)
                    newrw("NombreContacto") = irs.Tables(0).Rows(0).Item("nombre") & IIf(irs.Tables(0).Rows(0).Item("apellidos") Is DBNull.Value, "", " " & irs.Tables(0).Rows(0).Item("apellidos"))
                End If
                Dim _name As String = ""
                Try
                    _name = Environment.MachineName()
                    If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SESSIONNAME")) Then
                        _name &= Environment.GetEnvironmentVariable("SESSIONNAME")
                    End If

                    If _name.Length > 30 Then
                        _name = Mid(_name, 1, 30)
                    End If

                Catch ex As Exception

                End Try
                newrw("Emisor") = _name

                DaSa.Tables(0).Rows.Add(newrw)

                i = i + 100

                evento.newLog(clsEvent.eModoEvent.progressAction, CInt(i / tot))
            End If

        Next
        DaSa.DB.Actualizar(DaSa)
        If DaSa.DB.ErrorMensajes.HayError Then
            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Error, "Error al enviar a la Bandeja de Salida", Nothing)
            LOG.log.newLog(log.clsLogsEvent.eModoLog.savefile, log.clsLogsEvent.eTipoLog._Error, "Error al enviar a la Bandeja de Salida. " & DaSa.DB.ErrorMensajes.mensaje, Nothing)
        Else
            tp.DR("ultimatarea") = Now
            tp.update()
            LOG.log.newLog(log.clsLogsEvent.eModoLog.viewapp, clsLogsEvent.eTipoLog._Info, tot & " mensajes nuevos en la Bandeja de Salida.", Nothing)
            LOG.log.newLog(log.clsLogsEvent.eModoLog.savefile, log.clsLogsEvent.eTipoLog._Info, tot & " mensajes nuevos en la Bandeja de Salida.", Nothing)
        End If

        Me.CtrAutoCompleteTextBox1.TextBox1.Text = ""
        Me.CtrEnvioTexto1.txtMensaje.Text = ""
        evento.newLog(clsEvent.eModoEvent.bandejasalida, "")
        evento.newLog(clsEvent.eModoEvent.progressAction, 100)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Draws one tab through DrawnTabPaget, then paints the top edge, the area to the right of tab
    ''' 4 and a 3-pixel strip on the left with BackColor to hide the default borders. GetTabRect(4)
    ''' requires at least five tabs.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem
        'Call the procedure to draw the current tab pages

        DrawnTabPaget(e, e.Index)

        'Rectangle along the top edge of the tabs

        Dim recMainTabRow As New Rectangle(0, 0, Me.TabControl1.Width, 2)

        'Rectangle to blank out the right hand side of the top row of tabs

        Dim recTopTab As Rectangle = Me.TabControl1.GetTabRect(4)

        ' The blank area starts at the right edge of the fifth tab and is twice the control's
        ' width, so it always reaches past the right edge; it is 2 pixels taller than the tab row.
        Dim recRahtTopBlank As New Rectangle(recTopTab.Right, 0, Me.TabControl1.Width * 2, recTopTab.Height + 2)

        'Rectangle to blank out the left side below the tabs

        Dim recLeftTopBlank As New Rectangle(0, Me.TabControl1.GetTabRect(4).Height, 3, Me.TabControl1.Height)

        'Draw the blank rectangles

        Using backBrush As New SolidBrush(Me.BackColor)
            e.Graphics.FillRectangle(backBrush, recMainTabRow)

            e.Graphics.FillRectangle(backBrush, recRahtTopBlank)

            e.Graphics.FillRectangle(backBrush, recLeftTopBlank)
        End Using

    End Sub
    Private Sub DrawnTabPaget(ByVal e As System.Windows.Forms.DrawItemEventArgs, ByVal index As Integer)
        'Select tab page and get tab rectagle

        Dim tabPage As TabPage = Me.TabControl1.TabPages(index)
        ' The tab rectangle is taken before any transform, so the rotation below can be centred on
        ' it.
        Dim tabRect As Rectangle = Me.TabControl1.GetTabRect(index)
        'Set brushes

        Dim greyBrush As New SolidBrush(Me.BackColor)

        Dim font As Font

        Dim normalBrush As New SolidBrush(Me.ForeColor)
        'Set string formatting options

        Dim format As New StringFormat
        format.Alignment = StringAlignment.Near
        format.LineAlignment = StringAlignment.Center

        'Check if tab is selected

        If ((e.State And DrawItemState.Selected) <> 0) Then
            'Selected tab

            tabRect.Inflate(2, 7)
            ' The Inflate(2, 7) just above enlarges the selected tab: an 80x24 rectangle becomes
            ' 84x38 and moves 2 left and 7 up. Both states use the same font.
            font = e.Font

        Else
            'Not selected so use normal settings

            font = e.Font

        End If

        'Check alignment

        If Me.TabControl1.Alignment = TabAlignment.Left Or Me.TabControl1.Alignment = TabAlignment.Right Then
            'Vertical alignment so rotate

            Dim rotatePoint As PointF
            ' Tabs aligned to a side are rotated about their centre, 270 degrees for Left and 90
            ' for Right, and the rectangle is rebuilt around the origin with width and height
            ' swapped. ResetTransform at the end undoes this before the next tab is drawn.
            Dim rotateAngle As Single = 90

            If Me.TabControl1.Alignment = TabAlignment.Left Then
                rotateAngle = 270

            End If
            'Create new point for rotation and rotate

            rotatePoint = New PointF(tabRect.Left + (tabRect.Width \ 2), tabRect.Top + (tabRect.Height \ 2))
            e.Graphics.TranslateTransform(rotatePoint.X, rotatePoint.Y)
            e.Graphics.RotateTransform(rotateAngle)
            'Create new tab rectangle and translate coorinates and rotate

            tabRect = New Rectangle(-tabRect.Height \ 2, -tabRect.Width \ 2, tabRect.Height, tabRect.Width)

        End If
        'Fill tab background

        e.Graphics.FillRectangle(greyBrush, tabRect)

        'Draw tab image and text

        If ((e.State And DrawItemState.Selected) <> 0) Then
            ' The icon sits 5 pixels in from the left, and 8 pixels down for the enlarged selected
            ' tab or 3 otherwise. tabPage.ImageIndex must be a valid index in ImageList1.
            e.Graphics.DrawImage(ImageList1.Images(tabPage.ImageIndex), tabRect.X + 5, tabRect.Y + 8)
        Else
            e.Graphics.DrawImage(ImageList1.Images(tabPage.ImageIndex), tabRect.X + 5, tabRect.Y + 3)

        End If

        ' The text starts 22 pixels to the right so that it does not overlap the icon.
        tabRect.X = tabRect.X + 22
        e.Graphics.DrawString(tabPage.Text, font, normalBrush, tabRect, format)

        e.Graphics.ResetTransform()
        'Dispose of objects
        greyBrush.Dispose()
        normalBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Panel1 and, for most pages, Label1 and CtrAutoCompleteTextBox1 are single controls moved
    ''' into whichever page is selected. Controls.Add on a new parent removes them from the old one.
    ''' The cases switch on the ImageIndex values set in Load.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Panel1.Dock = DockStyle.Bottom
        Select Case TabControl1.SelectedTab.ImageIndex
            Case 2
                TabPage1.Controls.Add(Panel1)
                TabPage1.Controls.Add(Label1)
                TabPage1.Controls.Add(CtrAutoCompleteTextBox1)
                CtrAutoCompleteTextBox1.BringToFront()

            ' Programmed sends take their recipients from the task. Only the sender strip is
            ' moved.
            Case 3
                TabPage2.Controls.Add(Panel1)

            Case 4
                TabPage3.Controls.Add(Panel1)
                TabPage3.Controls.Add(Label1)
                TabPage3.Controls.Add(CtrAutoCompleteTextBox1)
                CtrAutoCompleteTextBox1.BringToFront()


            Case 5
                TabPage4.Controls.Add(Panel1)
                TabPage4.Controls.Add(Label1)
                TabPage4.Controls.Add(CtrAutoCompleteTextBox1)
                CtrAutoCompleteTextBox1.BringToFront()

            ' On the page with image 6, Panel1 fills Panel3, and Button1 is brought to the front
            ' so it stays visible above Panel1.
            Case 6

                Panel1.Dock = DockStyle.Fill
                Panel3.Controls.Add(Panel1)
                Me.Button1.BringToFront()


            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Each sender-related change pushes the current getRemitente value into both child controls,
    ''' so their own sends use the same sender.
    ''' </summary>
    Private Sub rbRemitenteMelbetoSMS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRemitenteMelbetoSMS.CheckedChanged
        CtrEnviarMensajesProgramados1.remitente = Me.getRemitente
        CtrImportarMensajesAutomaticos1.remitente = Me.getRemitente

    End Sub

    Private Sub rbRemitenteMovil_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRemitenteMovil.CheckedChanged
        CtrEnviarMensajesProgramados1.remitente = Me.getRemitente
        CtrImportarMensajesAutomaticos1.remitente = Me.getRemitente
    End Sub

    Private Sub rbRemitentePersonal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRemitentePersonal.CheckedChanged
        CtrEnviarMensajesProgramados1.remitente = Me.getRemitente
        CtrImportarMensajesAutomaticos1.remitente = Me.getRemitente
    End Sub

    Private Sub txtRemitente_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRemitente.TextChanged
        CtrEnviarMensajesProgramados1.remitente = Me.getRemitente
        CtrImportarMensajesAutomaticos1.remitente = Me.getRemitente
    End Sub


    ''' <summary>
    ''' While programmed tasks are sending, the shared ConcurrenciaBandejaSalida flag is set, the
    ''' import control's Tag copies it, and the main window's outbox control is disabled. ParentForm
    ''' must be a frmMainNew, or the CType throws.
    ''' </summary>
    Private Sub CtrEnviarMensajesProgramados1_EstamosEnviandoTareasProgramadas(ByVal enviando As Boolean) Handles CtrEnviarMensajesProgramados1.EstamosEnviandoTareasProgramadas
        ConcurrenciaBandejaSalida = enviando
        CtrImportarMensajesAutomaticos1.Tag = enviando

        CType(Me.ParentForm, frmMainNew).CtrBandejaSalida1.Enabled = Not enviando

    End Sub
    ''' <summary>
    ''' The import path disables only the outbox's send button, not the whole outbox control, and
    ''' sets the Tag of the programmed-task control.
    ''' </summary>
    Private Sub CtrImportarMensajesAutomaticos1_EstamosEnviadoImportacionAutomatica(ByVal enviamos As Boolean) Handles CtrImportarMensajesAutomaticos1.EstamosEnviadoImportacionAutomatica
        ConcurrenciaBandejaSalida = enviamos
        CtrEnviarMensajesProgramados1.Tag = enviamos

        CType(Me.ParentForm, frmMainNew).CtrBandejaSalida1.btnSend.Enabled = Not enviamos
    End Sub

   
    ''' <summary>
    ''' Owner-draws one combo item using its _ColRemitente entry. Enabled entries get a highlight
    ''' box when selected and black text. Disabled entries get grey text on white, or white text on
    ''' dark grey when selected. Items that are not in _ColRemitente are drawn as disabled.
    ''' </summary>
    Private Sub cmbRemitenteMelbeto_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbRemitenteMelbeto.DrawItem
        Dim objBrush As SolidBrush

        Dim BrushForeGround As System.Drawing.Brush = System.Drawing.SystemBrushes.WindowText
        Dim blnTextBKIsSelected As Boolean = CBool(e.State And DrawItemState.Selected)
        Dim blnComboBoxEdit As Boolean = CBool(e.State And DrawItemState.ComboBoxEdit)
        Dim strText As String
        Try
            ' e.Index is -1 when there is no item to draw, so this lookup fails and the text is
            ' left empty.
            strText = CType(sender, ComboBox).Items(e.Index).ToString()
        Catch ex As Exception
            strText = ""
        End Try

        Dim enabled As Boolean = False
        Dim movil As Boolean = False
        Dim predefinido As Boolean = True
        If Not _ColRemitente Is Nothing Then
            If _ColRemitente.ContainsKey(strText) Then
                enabled = CType(_ColRemitente(strText), ERemitente).Enabled
                ' The flag names do not match the kinds: movil is true for Movil and
                ' Personalizado, and predefinido is true for Movil and All. So enabled entries
                ' draw comment_yellow for Movil or Personalizado, comment_new for All, and comment
                ' for Generico.
                movil = (CType(_ColRemitente(strText), ERemitente).tipo = ERemitente.TRemitente.Movil Or CType(_ColRemitente(strText), ERemitente).tipo = ERemitente.TRemitente.Personalizado)
                predefinido = (CType(_ColRemitente(strText), ERemitente).tipo = ERemitente.TRemitente.Movil Or CType(_ColRemitente(strText), ERemitente).tipo = ERemitente.TRemitente.All)
            End If
        End If

        Dim rect As Rectangle = e.Bounds
        rect.Inflate(-1, -1)


        If enabled Then

            If blnTextBKIsSelected And Not blnComboBoxEdit Then
                ' Background is selected, paint highlight color
                objBrush = New SolidBrush(color1)
                e.Graphics.FillRectangle(objBrush, rect)

                Dim blackPen As Pen = New Pen(color2)
                e.Graphics.DrawRectangle(blackPen, rect)
                blackPen = Nothing

                objBrush = Nothing
            Else
                ' Background is unselected, paint window color
                BrushForeGround = System.Drawing.Brushes.White
                e.Graphics.FillRectangle(BrushForeGround, e.Bounds)
                BrushForeGround = Nothing
            End If

        Else


            If blnTextBKIsSelected And Not blnComboBoxEdit Then
                ' Background is selected, paint highlight color
                BrushForeGround = System.Drawing.Brushes.DarkGray
                e.Graphics.FillRectangle(BrushForeGround, e.Bounds)

            Else
                ' Background is unselected, paint window color
                BrushForeGround = System.Drawing.Brushes.White
                e.Graphics.FillRectangle(BrushForeGround, e.Bounds)
            End If
            BrushForeGround = Nothing
        End If


        rect = Nothing

        Dim x As Integer = e.Bounds.Left + 20
        Dim y As Integer = e.Bounds.Top + 1

        ' A 10x10 square at the item's left edge is filled with the colour whose name equals the
        ' item text. It is drawn before the icon at the same corner.
        Dim fromName As System.Drawing.Color = Drawing.Color.FromName(strText)
        objBrush = New SolidBrush(fromName)

        e.Graphics.FillRectangle(objBrush, x - 20, y + 2, 10, 10)

        If enabled Then
            If movil Then
                e.Graphics.DrawImage(My.Resources.comment_yellow, e.Bounds.Left, e.Bounds.Top)
            ElseIf predefinido Then
                e.Graphics.DrawImage(My.Resources.comment_new, e.Bounds.Left, e.Bounds.Top)
            Else
                e.Graphics.DrawImage(My.Resources.comment, e.Bounds.Left, e.Bounds.Top)
            End If
            e.Graphics.DrawString(strText, cmbRemitenteMelbeto.Font, System.Drawing.Brushes.Black, x, y)
        Else
            e.Graphics.DrawImage(My.Resources.comment_new, e.Bounds.Left, e.Bounds.Top)
            If blnTextBKIsSelected And Not blnComboBoxEdit Then
                e.Graphics.DrawString(strText, cmbRemitenteMelbeto.Font, System.Drawing.Brushes.White, x, y)
            Else
                e.Graphics.DrawString(strText, cmbRemitenteMelbeto.Font, System.Drawing.Brushes.DarkGray, x, y)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Picking an entry shows txtRemitente only for the All entry. A disabled entry does not become
    ''' the sender: the combo text goes back to the programmed-task control's sender, if it has one,
    ''' and a help dialog for the custom sender or the mobile opens. An enabled pick is pushed to
    ''' both child controls.
    ''' </summary>
    Private Sub cmbRemitenteMelbeto_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRemitenteMelbeto.SelectedIndexChanged
        Dim siguiente As Boolean = False
        txtRemitente.Visible = False
        If Not _ColRemitente Is Nothing Then
            If _ColRemitente.ContainsKey(cmbRemitenteMelbeto.Text) Then
                siguiente = Not CType(_ColRemitente(cmbRemitenteMelbeto.Text), ERemitente).Enabled
                txtRemitente.Visible = (CType(_ColRemitente(cmbRemitenteMelbeto.Text), ERemitente).tipo = ERemitente.TRemitente.All)
            End If
        End If
        If Not siguiente Then
            CtrEnviarMensajesProgramados1.remitente = Me.getRemitente
            CtrImportarMensajesAutomaticos1.remitente = Me.getRemitente


        Else
            ' The chosen text is saved before the combo is reset, because the help dialog to open
            ' depends on the disabled entry's kind.
            Dim Remitente As String = cmbRemitenteMelbeto.Text
            If CtrEnviarMensajesProgramados1.remitente <> "" Then
                cmbRemitenteMelbeto.Text = CtrEnviarMensajesProgramados1.remitente
            End If

            Select Case CType(_ColRemitente(Remitente), ERemitente).tipo
                Case ERemitente.TRemitente.Personalizado
                    Dim r As New frmAyudaCambioRemitente
                    ' The help dialogs receive the account's user name, so _CTA must be set when a
                    ' disabled entry is picked.
                    r.NombreUsuario = _CTA.DR("usuario")
                    r.ShowDialog(Me)
                Case ERemitente.TRemitente.Movil
                    Dim r As New frmAyudaCambioMovil
                    r.NombreUsuario = _CTA.DR("usuario")
                    r.ShowDialog(Me)
            End Select


        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        LoadRemitenteCTA()
    End Sub

    Private Sub Button2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseEnter
        Dim msg As String
        Try
            ' The tooltip text includes the account's user name in upper case and is shown 180
            ' pixels above the button while the mouse stays over it; MouseLeave removes it.
            msg = "Para crear tu remitente, envía al 900.123.456:" & vbNewLine & _
                "REMITENTE " & CStr(_CTA.DR("usuario")).ToUpper & "  TU_CONTRASEÑA NOMBRE" & vbNewLine & _
                "Envía este mensaje desde tu móvil, substituyendo TU_CONTRASEÑA por el dato que corresponda " & _
                "y NOMBRE por el nombre de remitente que quieras tener." & vbNewLine & vbNewLine & _
                "Para que tu móvil figure como remitente, registralo. Envía al 900.123.456:" & vbNewLine & _
                "REMITENTE " & CStr(_CTA.DR("usuario")).ToUpper & "  TU_CONTRASEÑA" & vbNewLine & _
                "Envía este mensaje desde tu móvil, substituyendo TU_CONTRASEÑA por el dato que corresponda."

            ToolTip1.ShowAlways = True
            ToolTip1.Show(msg, Button2, 5, -180)
        Catch ex As Exception
            msg = "Para crear tu remitente, envía al 900.123.456:" & vbNewLine & _
               "REMITENTE " & CStr(_CTA.DR("usuario")).ToUpper & "  TU_CONTRASEÑA NOMBRE" & vbNewLine & _
               "Envía este mensaje desde tu móvil, substituyendo TU_CONTRASEÑA por el dato que corresponda " & _
               "y NOMBRE por el nombre de remitente que quieras tener." & vbNewLine & vbNewLine & _
               "Para que tu móvil figure como remitente, registralo. Envía al 900.123.456:" & vbNewLine & _
               "REMITENTE " & CStr(_CTA.DR("usuario")).ToUpper & "  TU_CONTRASEÑA" & vbNewLine & _
               "Envía este mensaje desde tu móvil, substituyendo TU_CONTRASEÑA por el dato que corresponda."

            ToolTip1.ShowAlways = True
            ToolTip1.Show(msg, Button2, 5, -180)
        End Try


    End Sub

    Private Sub Button2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseLeave
        ToolTip1.ShowAlways = False
        ToolTip1.RemoveAll()
    End Sub

    Private Sub btnEditTareas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTareas.Click
        ' SolicitarAcceso controls access to each of these editors; when it returns False, nothing
        ' opens.
        If SolicitarAcceso() Then
            Dim r As New frmMensajesProgramados()
            r.ShowDialog(Me)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If SolicitarAcceso() Then
            Dim r As New frmEventos()
            r.ShowDialog(Me)
        End If
    End Sub

    Private Sub CtrAutoCompleteTextBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles CtrAutoCompleteTextBox1.DragEnter

    End Sub

    Private Sub CtrAutoCompleteTextBox1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles CtrAutoCompleteTextBox1.DragOver

    End Sub

    Private Sub btnNuevoSMSProgramado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuevoSMSProgramado.Click
        If SolicitarAcceso() Then
            Dim f As New frmTareaProgramada
            f.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' after it returns.
            f.Dispose()
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If SolicitarAcceso() Then
            Dim f As New frmTareaProgramada()
            ' With EsEvento set to True, the same editor creates event messages, which sendEventos
            ' later reads through MensajeEvento.
            f.EsEvento = True
            f.ShowDialog()
            f.Dispose()
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim c As New clsHTTP
        ' Requests the activation mail for this account's user name with a 30,000 ms timeout. Only
        ' the returned fallo flag decides which message the user sees.
        If c.RequestHTTP("https://www.sms-gateway.example/AP/admin.AdminTelapp?action=DMregistrationrecordar&username=" & _CTA.DR("Usuario"), 30000).fallo Then
            MsgBox("Ha fallado la solicitud de activación. Intentelo más tarde.", MsgBoxStyle.Exclamation, ApplicationName)
        Else
            MsgBox("Solicitud Enviada a su correo." & vbNewLine & "Acceda a su cuenta de correo, en breves momentos obtendrá las instruciones para activar su cuenta." & vbNewLine & vbNewLine & "Cuando haya activado su cuenta pulse el botón verde de refrescar saldo situado más arriba para que el programa detecte que su cuenta ya ha sido activada.", MsgBoxStyle.Information, ApplicationName)
        End If
    End Sub

    ''' <summary>
    ''' Turning receipts on requires an account with EmailAcuse. If that field is DBNull or empty,
    ''' frmCuenta opens on it and the account is reloaded by id so the edited value is read. If it
    ''' is still empty, the box unchecks itself; that runs this handler again on the Else branch,
    ''' which raises ChangeAcuseRecibo with False.
    ''' </summary>
    Private Sub chkAcuse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAcuse.CheckedChanged
        If chkAcuse.Checked Then
            If _CTA Is Nothing Then
                MsgBox("Configure una cuenta en Melbeto Mensajes SMS.", MsgBoxStyle.Exclamation, ApplicationName)
                ' With no account, the user is sent to create one; the box stays checked and no
                ' event is raised.
                Dim f As New frmCuenta
                f.ShowDialog()
                Exit Sub
            Else
                If _CTA.DR Is Nothing Then Exit Sub
            End If

            If _CTA.DR("EmailAcuse") Is DBNull.Value Then
                MsgBox("Especifique la dirección de correo de Acuse de Recibo.", MsgBoxStyle.Exclamation, ApplicationName)
                Dim f As New frmCuenta
                f.IdCuenta = _CTA.DR("idcuenta")
                f.EmailAcuse()
                f.ShowDialog()

                ' Reloading builds a new Cuenta object that replaces the one CambioCuenta stored.
                ' This is needed because the dialog saved the e-mail to the database, not into the
                ' old row.
                _CTA = New Cuenta(CLng(_CTA.DR("idCuenta")))
            ElseIf _CTA.DR("EmailAcuse") = "" Then
                MsgBox("Especifique la dirección de correo de Acuse de Recibo.", MsgBoxStyle.Exclamation, ApplicationName)
                Dim f As New frmCuenta
                f.IdCuenta = _CTA.DR("idcuenta")
                f.EmailAcuse()
                f.ShowDialog()
                _CTA = New Cuenta(CLng(_CTA.DR("idCuenta")))

            End If

            If _CTA.DR("EmailAcuse") Is DBNull.Value Then
                chkAcuse.Checked = False
            ElseIf _CTA.DR("EmailAcuse") = "" Then
                chkAcuse.Checked = False
            Else
                evento.newLog(clsEvent.eModoEvent.ChangeAcuseRecibo, True)

            End If
            
        Else
            evento.newLog(clsEvent.eModoEvent.ChangeAcuseRecibo, False)

        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

    End Sub
End Class
