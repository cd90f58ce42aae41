' Shows the sending accounts in a combo box, keeps one of them active, and keeps that account's
' balance and authentication data up to date. On load it subscribes to serial-port,
' mobile-connection and application-wide events. Picking a combo item raises a change event
' through Eventos.evento, and cuentaActivada handles it by querying the account, saving it and
' rebuilding the list with loadCuentas. The field _idCuenta records the active account, and
' loadCuentas reselects whichever item matches it, so it has to be set before the list is rebuilt.
' Balance reports come in through cambioSaldo, which writes them back and logs a drop below the
' control amount or a zero balance.
Imports System.Windows.Forms

Public Class ctrViewCuenta
  Dim _Saldo As String
  Dim _Remitente As String
  Dim _Cuenta As String
  ''' <summary>
  ''' Id of the active account. A value of 0 means none is chosen: loadCuentas then falls back to
  ''' the principal or first account, and the recharge handlers open the page without a user.
  ''' </summary>
  Dim _idCuenta As Long
  ''' <summary>
  ''' Last id that loadCuentas matched among the canal 0 accounts. conexionPortSerial copies it back
  ''' into _idCuenta when the port closes, so the selection returns to a non-mobile account.
  ''' </summary>
  Dim _idcuentaMelbeto As Long = 0
  Dim _MenuCuentaMovil As MenuItem2
  ''' <summary>
  ''' The setter stores the id and selects the item whose idcuenta column matches it, or leaves the
  ''' selection as it is if none matches. Any index change this causes reaches ModificarCuentaActiva
  ''' with an id that already equals _idCuenta, so no change event is raised.
  ''' </summary>
  Public Property idCuenta() As Long
    Get
      Return _idCuenta
    End Get
    Set(ByVal Value As Long)
      _idCuenta = Value
      Dim cta As Cuenta
      For Each cta In cmbCuentas.Items
        If cta.DR("idcuenta") = _idCuenta Then
          cmbCuentas.SelectedItem = cta
        End If
      Next
    End Set
  End Property
  Public WriteOnly Property Cuenta() As String
    Set(ByVal Value As String)
      _Cuenta = Value
    End Set
  End Property
  Public WriteOnly Property Remitente() As String
    Set(ByVal Value As String)
      Try
        ' Late-bound reload of the selected account. Any failure, including having no selected
        ' item, is ignored before the value is stored.
        cmbCuentas.SelectedItem.reload()
      Catch ex As Exception
      End Try
      _Remitente = Value
    End Set
  End Property
  Public WriteOnly Property Saldo() As String
    Set(ByVal Value As String)
      _Saldo = Value
      Try
        ' Rebuilds the list from the default database and shows the selected item's Texto3. It
        ' then refreshes the caption of the menu item for the active account from a freshly loaded
        ' Cuenta. If nothing is selected, the exception skips every step after the rebuild.
        loadCuentas()
        Me.cmbCuentas.Text = cmbCuentas.SelectedItem.texto3
        For Each t As MenuItem2 In MenuCuenta.MenuItems
          If t.idCuenta = _idCuenta Then
            Dim Cta As New Cuenta(_idCuenta)
            t.Text = Cta.Texto
            Exit For
          End If
        Next
      Catch ex As Exception
        'Se genera un Error si la Cuenta no se ha modificado
      End Try
    End Set
  End Property

  Public Sub repaint()
  End Sub
  ''' <summary>
  ''' Index 1 is the second image added, the refresh icon. The event handlers are attached each time
  ''' Load runs.
  ''' </summary>
  Private Sub ctrViewCuenta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ImageList1.Images.Add(My.Resources.recarga1)
    ImageList1.Images.Add(My.Resources.actualizar)
    btnRecargar.ImageIndex = 1
    AddHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.EstadoAbierto, AddressOf conexionPortSerial
    AddHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.ConectadoAMovil, AddressOf conexionMobile
    AddHandler Eventos.evento.EventCuentaEnvioCambio, AddressOf cuentaActivada
    AddHandler Eventos.evento.EventCambioSaldo, AddressOf cambioSaldo
    AddHandler Eventos.evento.EventReceived, AddressOf cambioCFGCuenta
  End Sub
  Private Sub cambioCFGCuenta(ByVal e As Eventos.clsEvent.eModoEvent, ByVal texto As String)
    Select Case e
      Case Eventos.clsEvent.eModoEvent.CambioCuentaCFG
        ' A texto of "0" acts as a wildcard. With account 5 selected, texto "5" or "0" requests a
        ' balance refresh for 5, while "7" does nothing.
        If cmbCuentas.SelectedItem.dr("idcuenta") = texto Or texto = "0" Then
          Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.ActualizarSaldo, cmbCuentas.SelectedItem.dr("idcuenta"))
        End If
    End Select
  End Sub
  ''' <summary>
  ''' Reacts only to CambioSaldo2, and writes only when the balance or control amount differs from
  ''' the stored row. The warning fires only when the balance crosses below a positive control. For
  ''' example, stored 120, control 100, new 80 is logged; stored 90 is not, because it was already
  ''' below.
  ''' </summary>
  Private Sub cambioSaldo(ByVal e As Eventos.clsEvent.eModoEvent, ByVal Cuenta As Cuenta, ByVal saldo As Long, ByVal saldoControl As Long)
    Select Case e
      Case Eventos.clsEvent.eModoEvent.CambioSaldo2
        If Me.idCuenta = Cuenta.DR("idcuenta") Then
          If Cuenta.DR("saldo") <> saldo Or Cuenta.DR("controlSaldo") <> saldoControl Then
            If saldoControl > saldo And Cuenta.DR("saldo") >= saldoControl And saldoControl > 0 Then
              If saldoControl > 0 Then
                LOG.log.newLog(CType(3, LOG.clsLogsEvent.eModoLog), LOG.clsLogsEvent.eTipoLog._Error, "El saldo (" & saldo & ") actual de la cuenta " & Cuenta.DR("NombreDeCuenta") & ", esta por debajo del Saldo Control (" & saldoControl & ")", Nothing)
              End If
            End If
            Cuenta.DR("saldo") = saldo
            Cuenta.DR("controlSaldo") = saldoControl
            Cuenta.update()
            ' The rebuild reads from BBDDEnvio rather than the default database.
            loadCuentas(Conexiones.BBDDEnvio)
          End If
        Else
          If Cuenta.DR("saldo") <> saldo Or Cuenta.DR("controlSaldo") <> saldoControl Then
            If saldoControl > saldo And Cuenta.DR("saldo") >= saldoControl And saldoControl > 0 Then
              LOG.log.newLog(CType(3, LOG.clsLogsEvent.eModoLog), LOG.clsLogsEvent.eTipoLog._Error, "El saldo (" & saldo & ") actual de la cuenta " & Cuenta.DR("NombreDeCuenta") & ", esta por debajo del Saldo Control (" & saldoControl & ")", Nothing)
            End If
            Cuenta.DR("saldo") = saldo
            Cuenta.DR("controlSaldo") = saldoControl
            Cuenta.update()
            loadCuentas(Conexiones.BBDDEnvio)
          End If

        End If
        'Si el saldo es 0, loguea un mensaje.
        If saldo = 0 Then
          LOG.log.newLog(CType(3, LOG.clsLogsEvent.eModoLog), LOG.clsLogsEvent.eTipoLog._Error, "Saldo de la cuenta " & Cuenta.DR("NombreDeCuenta") & " agotado", Nothing)
        End If
    End Select
  End Sub
  Private Sub cuentaActivada(ByVal e As Eventos.clsEvent.eModoEvent, ByVal cta As Cuenta)
    Select Case e
      Case Eventos.clsEvent.eModoEvent.CambioCuentaUsada

        If _idCuenta <> cta.DR("idcuenta") Then    'Solo se cambia la cuenta, si no es la misma
          If cmbCuentas.Items.Contains(cta) Then cmbCuentas.SelectedItem = cta ' as on .NET: an account not (yet) in the list leaves the selection alone (Mono would clear it)
          ' _idCuenta is set before loadCuentas runs at the end of this branch, so the rebuilt
          ' list keeps this account selected.
          _idCuenta = cta.DR("idcuenta")
          Dim clsSms As clsSendSMS
          clsSms = cta.sms()
          Dim Saldo As Long = clsSms.getSaldo

          ' An authenticated, non-demo account gets vf set to "id|current time" encrypted with id
          ' plus user as the key. An unauthenticated account with a working connection has vf
          ' cleared. A connection failure leaves vf untouched.
          Dim TA As TAuth = clsSms.Autenticado()
          If TA.EstaAutenticado Then
            Try
              If CStr(cta.DR("usuario")).ToLower <> "demo" Then
                Dim c As New clsCrypt(clsCrypt.Providers.Rijndael)

                c.Encrypt(cta.DR("idcuenta") & "|" & Now, cta.DR("idcuenta") & cta.DR("usuario"))
                cta.DR("vf") = c.Encrypt(cta.DR("idcuenta") & "|" & Now, cta.DR("idcuenta") & cta.DR("usuario"))
                c = Nothing
              End If
            Catch ex As Exception

            End Try
          ElseIf Not clsSms.FalloConexion Then
            cta.DR("vf") = ""
          End If
          ' The queried balance is saved whatever the authentication result, and update errors are
          ' written to the log file.
          cta.DR("saldo") = Saldo
          Dim mdd As Conexiones.MessageDB = cta.update()
          If mdd.HayError Then
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "Error al actualizar Cuenta. " & mdd.mensaje, Nothing)
          End If
          loadCuentas()
          ' The refresh and recharge buttons are enabled for ordinary accounts and disabled in the
          ' mobile branch below.
          btnActualizar.Enabled = True
          btnRecargar.Enabled = True
        End If
      Case Eventos.clsEvent.eModoEvent.CambioCuentaMovil
        If _idCuenta <> cta.DR("idcuenta") Then    'Solo se cambia la cuenta, si no es la misma
          ' Unlike the CambioCuentaUsada branch, the item is assigned without first checking that
          ' it is in the list.
          cmbCuentas.SelectedItem = cta
          _idCuenta = cta.DR("idcuenta")
          Dim clsSms As clsSendSMS
          clsSms = cta.sms()

          loadCuentas()
          btnActualizar.Enabled = False
          btnRecargar.Enabled = False
        End If
      ' Runs for whatever account arrives, active or not. When authenticated it also stores the
      ' registered mobile and the client code, and a client code that does not convert to Long is
      ' skipped.
      Case Eventos.clsEvent.eModoEvent.ActualizarSaldo
        Dim clsSms As clsSendSMS = cta.sms()
        Dim SaldoH As Long = clsSms.getSaldo
        cta.DR("saldo") = SaldoH
        Dim TA As TAuth = clsSms.Autenticado()
        If TA.EstaAutenticado Then
          cta.DR("movil") = clsSms.MovilRegistrado
          Try
            cta.DR("codcli") = CLng(clsSms.IdClient)
          Catch ex As Exception
          End Try
          Try
            If CStr(cta.DR("usuario")).ToLower <> "demo" Then
              Dim c As New clsCrypt(clsCrypt.Providers.Rijndael)
              c.Encrypt(cta.DR("idcuenta") & "|" & Now, cta.DR("idcuenta") & cta.DR("usuario"))
              cta.DR("vf") = c.Encrypt(cta.DR("idcuenta") & "|" & Now, cta.DR("idcuenta") & cta.DR("usuario"))
              c = Nothing
            End If
          Catch ex As Exception
          End Try
        ElseIf Not clsSms.FalloConexion Then
          cta.DR("vf") = ""
        End If
        cta.update()
        loadCuentas()
    End Select
  End Sub
  ''' <summary>
  ''' A closed port restores the last non-mobile account and rebuilds the list.
  ''' </summary>
  Private Sub conexionPortSerial(ByVal conectado As Boolean)
    If conectado = False Then
      _idCuenta = _idcuentaMelbeto
      loadCuentas()
    End If
  End Sub
  Private Sub conexionMobile(ByVal conectado As Boolean, ByVal descripcion As String)
    If conectado = True Then
      loadCuentas()
    End If
  End Sub
  ''' <summary>
  ''' Clears the list and refills it with canal 0 accounts from the given database, or the default
  ''' one when bbdd is Nothing. When a mobile is connected, its account is appended. Each added item
  ''' whose id equals _idCuenta becomes selected.
  ''' </summary>
  Public Sub loadCuentas(Optional ByVal bbdd As clsBBDD = Nothing)
    Me.cmbCuentas.Items.Clear()
    Dim Cta As Cuenta
    Dim Ctas As New Cuentas(bbdd)
    Me.cmbCuentas.Enabled = True
    cmbCuentas.DisplayMember = "Texto3"
    For Each Cta In Ctas
      If Cta.Canal = 0 Then
        Me.cmbCuentas.Items.Add(Cta)
        If _idCuenta = Cta.DR("idcuenta") Then
          _idcuentaMelbeto = _idCuenta
          Me.cmbCuentas.SelectedItem = Cta
        End If
      End If
    Next
    If RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.IsConnectToMovil Then
      Dim Cta2 As New Cuenta(RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.IdCuenta)

      Me.cmbCuentas.Items.Add(Cta2)
      If _idCuenta = Cta2.DR("idcuenta") Then
        Me.cmbCuentas.SelectedItem = Cta2
      End If
    End If

    ' With no active id, the principal account is selected, or the first item when there is no
    ' principal account or its row is missing.
    If _idCuenta = 0 And cmbCuentas.Items.Count > 0 Then
      Dim ctaPrincipal As Cuenta = Ctas.CuentaPrincipal()
      If ctaPrincipal Is Nothing Then
        Me.cmbCuentas.SelectedItem = Me.cmbCuentas.Items.Item(0)
      ElseIf ctaPrincipal.DR Is Nothing Then
        Me.cmbCuentas.SelectedItem = Me.cmbCuentas.Items.Item(0)
      Else
        Dim posicion As Long = 0
        For Each ctaLoop As Cuenta In cmbCuentas.Items
          If ctaLoop.DR("idcuenta") = ctaPrincipal.DR("idcuenta") Then
            Me.cmbCuentas.SelectedItem = Me.cmbCuentas.Items.Item(CInt(posicion))
            Exit For
          End If
          posicion += 1
        Next
        Me.cmbCuentas.SelectedItem = ctaPrincipal
      End If
    End If
  End Sub
  ''' <summary>
  ''' The account menu is enabled only when BBDDEnvio holds more than one account, and it is removed
  ''' from the context menu in every case.
  ''' </summary>
  Public Sub loadCuentasEnvio()
    MenuCuenta.MenuItems.Clear()
    Dim Ctas As New Cuentas(Conexiones.BBDDEnvio)
    MenuCuenta.Enabled = Ctas.Count() > 1
    ContextMenu1.MenuItems.Remove(MenuCuenta)
    If MenuCuenta.Enabled Then
      For Each cta As Cuenta In Ctas
        If cta.DR("canal") Is DBNull.Value Then
        End If
      Next
    End If
  End Sub
  Private Sub ModificarCuentaActiva(ByVal cta As Cuenta)
    If _idCuenta <> cta.DR("idcuenta") Then       'Solo se cambia la cuenta, si no es la misma
      ' Canal 0 accounts raise CambioCuentaUsada and all others raise CambioCuentaMovil, which
      ' selects the matching branch in cuentaActivada.
      If cta.Canal = 0 Then
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioCuentaUsada, cta.DR("idCuenta"))
      Else
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioCuentaMovil, cta.DR("idCuenta"))
      End If
    End If
  End Sub
  Private Sub changeCuenta()
    Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioCuentaUsada, _idCuenta)
  End Sub
  Private Sub MenuActualizar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuActualizar.Click
    Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioCuentaUsada, _idCuenta)
  End Sub
  Private Sub MenuRecargar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuRecargar.Click
    ' With no active account the recharge page opens without a user. Otherwise the account's
    ' usuario is appended, read from a freshly loaded Cuenta.
    If _idCuenta = 0 Then
      Process.Start("https://recargas.example/recargas/index.php")
    Else
      Dim c As New Cuenta(_idCuenta)
      Process.Start("https://recargas.example/recargas/index.php?u=" & c.DR("usuario"))
      c = Nothing
    End If
  End Sub
  Private Sub ctrViewCuenta_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
  End Sub
  Public Sub Recargar()
    btnRecargar_Click(Nothing, Nothing)
  End Sub
  Private Sub btnRecargar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecargar.Click
    If _idCuenta = 0 Then
      Process.Start("https://recargas.example/recargas/index.php")
    Else
      ' Unlike MenuRecargar_Click, the user is read from the selected combo item.
      Process.Start("https://recargas.example/recargas/index.php?u=" & cmbCuentas.SelectedItem.DR("usuario"))
    End If
  End Sub
  ''' <summary>
  ''' Owner drawing: a selected list row, but not the edit area, gets a color1 fill and a color2
  ''' border inside bounds shrunk by one pixel, while other rows get a white fill. A 16x16 icon
  ''' marks canal 0 (or no item) as a user and anything else as a mobile, followed by a 10x10 swatch
  ''' and the text offset 20 pixels.
  ''' </summary>
  Private Sub cmbCuentas_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbCuentas.DrawItem
    Dim G As Graphics = e.Graphics
    Dim ForeColorBrush As Brush = SystemBrushes.WindowText
    Dim IsItemSelected As Boolean = ((e.State And DrawItemState.Selected) <> 0)
    Dim IsComboBoxEdit As Boolean = ((e.State And DrawItemState.ComboBoxEdit) <> 0)

    Dim r1 As Rectangle = e.Bounds
    r1.Inflate(-1, -1)

    ' Draw the background.
    Dim BackColorBrush As Brush
    If (IsItemSelected And Not IsComboBoxEdit) Then
      BackColorBrush = New SolidBrush(Colores.color1)
      G.FillRectangle(BackColorBrush, r1)
      BackColorBrush.Dispose()
      Using BorderPen As New Pen(Colores.color2)
        G.DrawRectangle(BorderPen, r1)
      End Using
    Else
      BackColorBrush = Brushes.White
      G.FillRectangle(BackColorBrush, e.Bounds)
    End If

    ForeColorBrush = Nothing
    BackColorBrush = Nothing
    r1 = Nothing


    Dim Texto As String
    Try
      ' e.Index is -1 when there is no item, so the lookup throws and the text falls back to
      ' empty.
      Texto = CType(CType(sender, ComboBox).Items(e.Index), Cuenta).Texto3
    Catch ex As Exception
      Texto = ""
    End Try
    Dim i1 As Integer = e.Bounds.Left + 20
    Dim i2 As Integer = e.Bounds.Top + 1
    ' The swatch colour is looked up from the item text. A name that is not a known colour gives a
    ' fully transparent swatch.
    Dim c As Color = Color.FromName(Texto)
    Dim MyBrush As SolidBrush = New SolidBrush(c)
    If e.Index < 0 Then
      G.DrawImage(My.Resources.icon_user, e.Bounds.Left, e.Bounds.Top, 16, 16)
    ElseIf cmbCuentas.Items(e.Index).canal = 0 Then
      G.DrawImage(My.Resources.icon_user, e.Bounds.Left, e.Bounds.Top, 16, 16)

    Else
      G.DrawImage(My.Resources.mobile, e.Bounds.Left, e.Bounds.Top, 16, 16)
    End If

    G.FillRectangle(MyBrush, i1 - 20, i2 + 2, 10, 10)
    MyBrush.Dispose()
    G.DrawString(Texto, cmbCuentas.Font, Brushes.Black, i1, i2)
  End Sub
  Private Sub cmbCuentas_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCuentas.SelectedIndexChanged
    ' Every selection change, including those made while loadCuentas rebuilds the list, passes
    ' through ModificarCuentaActiva.
    ModificarCuentaActiva(cmbCuentas.SelectedItem)
  End Sub
  '/// ACCION: <summary>Recupera el saldo de la cuenta</summary>
  Public Sub actualizarSaldo()
    Try 'Comprobamos que hay cuentas cargadas.
      Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.ActualizarSaldo, cmbCuentas.SelectedItem.dr("idcuenta"))
    Catch ex As Exception
      ' Reached when nothing is selected. The principal account of the default database is asked
      ' for its balance instead, and nothing happens if there is none.
      Dim Cs As New Cuentas()
      Dim C_Princ As Cuenta = Cs.CuentaPrincipal()

      If C_Princ IsNot Nothing Then
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.ActualizarSaldo, C_Princ.DR("idcuenta"))
      End If

    End Try
  End Sub

  Private Sub btnActualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnActualizar.Click
    actualizarSaldo()
  End Sub
  ''' <summary>
  ''' A menu item that carries an account id and channel. The Saldo setter finds the item to rename
  ''' by its idCuenta.
  ''' </summary>
  Private Class MenuItem2
    Inherits System.Windows.Forms.MenuItem
    Private _idCuenta As Long
    Private _canal As Long
    Public Sub New(ByVal caption As String, ByVal hd As System.EventHandler)
      MyBase.New(caption, hd)
    End Sub
    Public Property idCuenta() As Long
      Get
        Return _idCuenta
      End Get
      Set(ByVal Value As Long)
        _idCuenta = Value
      End Set
    End Property
    Public Property Canal() As Long
      Get
        Return _canal
      End Get
      Set(ByVal Value As Long)
        _canal = Value
      End Set
    End Property


  End Class
End Class
