' Edits one messaging account record. Setting IdCuenta loads the stored row into the controls,
' decrypts its password and fills the sender list through clsSendSMS. btnAceptar validates the
' form, checks the credentials with clsSendSMS and writes the row back through Cuenta.update. The
' host, the account id and the sender choice kept in clsConfig under "miremitente_" plus the id
' are shared by loading and saving. An id of 0 creates a new row on save, while any other id
' updates that account. The other buttons check credentials, open web pages for balance and data,
' or show help tooltips.
Imports dcXMLSendNet

Public Class frmCuenta

    ''' <summary>
    ''' Raised only after Cuenta.update reports no error, just before the form closes, so listeners
    ''' can reload their account lists.
    ''' </summary>
    Public Event changeCuenta()

    ''' <summary>
    ''' Host handed to every clsSendSMS this form builds; the IdCuenta setter fills it and stores ""
    ''' when the column is DBNull.
    ''' </summary>
    Private _HOST As String = ""
    ''' <summary>
    ''' Zero means a new account: btnAceptar then inserts a row and sets this field afterwards from
    ''' the new row's id.
    ''' </summary>
    Private _IdCuenta As Long = 0

    ''' <summary>
    ''' Establece el ID de cuenta a editar en el form.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property IdCuenta() As Long
        Get
            Return Me._IdCuenta
        End Get
        Set(ByVal Value As Long)
            ' Any failing line below is skipped and the next one runs, so a bad column leaves its
            ' control unchanged while the others still load.
            On Error Resume Next
            ' Set before getRemitentes runs at the end, because that method reads the saved sender
            ' under "miremitente_" plus this id.
            Me._IdCuenta = Value
            Dim c As New Cuenta(Value)
            Me.Text = "Cuenta - " & c.DR("NombreDeCuenta")
            Dim crypt As New clsCrypt(clsCrypt.Providers.Rijndael)
            ' The password is stored encrypted and decrypted with the same provider and key that
            ' btnAceptar uses to encrypt it.
            txtPassword.Text = crypt.Decrypt(c.DR("clave"), "ENCRYPTION_KEY_PLACEHOLDER")
            crypt = Nothing
            txtNombreCuenta.Text = c.DR("NombreDeCuenta")
            txtMensajeInicial.Text = c.DR("TextInicio")
            txtMensajeFinal.Text = c.DR("TextFinal")
            ' The "make principal" box shows only for accounts that are not already principal;
            ' btnAceptar reads it only while it is visible.
            CheckBox1.Visible = Not c.DR("principal")
            txtIdClient.Text = c.DR("codcli")

            txtEmailAcuse.Text = IIf(c.DR("EmailAcuse") Is System.DBNull.Value, "", c.DR("EmailAcuse"))

            _HOST = IIf(c.DR("host") Is System.DBNull.Value, "", c.DR("host"))
            'do i have a movil
            If c.DR("movil") <> "" Then
                lblMovil.Tag = True
                ' Strips the 0034 prefix for display, so "0034612345678" is shown as "612345678".
                If Mid(c.DR("movil"), 1, 4) = "0034" Then
                    lblMovil.Text = Mid(c.DR("movil"), 5)
                Else
                    lblMovil.Text = c.DR("movil")
                End If
                ' Label9's Tag keeps the shown number plus the instructions for changing it.
                Label9.Tag = lblMovil.Text & vbNewLine & "Si desea cambiar el móvil registrado, hay que enviar DM usuario contraseña al 5500 desde el movil a registrar."
            Else
                lblMovil.Tag = False
            End If
            txtUsuario.Text = c.DR("usuario")
            Button1.Enabled = True
            Button2.Enabled = True
            Label8.Visible = False

            ' Runs last, and it overwrites txtEmailAcuse with the address reported by clsSendSMS,
            ' replacing the value just loaded from the row.
            Me.getRemitentes()

        End Set
    End Property

    Public Sub EmailAcuse()

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub
    Private Sub frmCuenta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.accounts2

        ErrorProvider1.SetIconAlignment(txtPassword, ErrorIconAlignment.MiddleLeft)
        ErrorProvider1.SetIconAlignment(txtUsuario, ErrorIconAlignment.MiddleLeft)
        ImageList1.Images.Add(My.Resources.button_ok)
        ImageList1.Images.Add(My.Resources.button_cancel)
        ' The indices match the order of the two Add calls above: 0 is the OK image and 1 the
        ' cancel image.
        btnAceptar.ImageIndex = 0
        btnCancelar.ImageIndex = 1
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Nothing is sent or saved until the user, password and optional email fields pass
        ' validacion.
        If Not Me.validacion Then
            MsgBox("Se han encontrado errores en los datos del formulario", MsgBoxStyle.Exclamation, ApplicationName)
            Exit Sub
        End If

        ' Calling getSaldo is what fills Autenticado, LastSaldo and the other values read from sms
        ' further down this method.
        Dim sms As New clsSendSMS(txtUsuario.Text, txtPassword.Text, _HOST, 0)
        Dim saldo As Int32
        saldo = sms.getSaldo
        ' ACT 0 means failed access and 1 means not activated. In both cases the user may still
        ' save; any other value shows the balance.
        If sms.Autenticado.ACT = 0 Then
            lblEstado.Text = "Error de acceso"
            If MsgBox("Error al autentificar la cuenta " & txtUsuario.Text.ToUpper & vbNewLine & sms.Autenticado.Mensaje & vbNewLine & vbNewLine & "Desea continuar con los cambios?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, ApplicationName) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        ElseIf sms.Autenticado.ACT = 1 Then
            lblEstado.Text = "Cuenta no activada"
            If MsgBox("Error: La cuenta " & txtUsuario.Text.ToUpper & " no está activada." & vbNewLine & vbNewLine & "Desea continuar con los cambios?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, ApplicationName) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        Else
            lblEstado.Text = "Saldo actual: " & sms.LastSaldo & " créditos"
        End If

        Dim cs As New Cuentas
        Dim c As New Cuenta(_IdCuenta)
        c.DR("usuario") = txtUsuario.Text.Trim
        Dim crypt As New clsCrypt(clsCrypt.Providers.Rijndael)
        c.DR("clave") = crypt.Encrypt(txtPassword.Text, "ENCRYPTION_KEY_PLACEHOLDER")
        crypt = Nothing
        ' Defaults to 0 and is replaced only when sms.IdClient is numeric; the Try keeps a failing
        ' read from stopping the save.
        c.DR("codcli") = 0
        c.DR("NombreDeCuenta") = txtNombreCuenta.Text.Trim
        c.DR("TipoRemitente") = 1
        c.DR("TextInicio") = txtMensajeInicial.Text.Trim
        c.DR("TextFinal") = txtMensajeFinal.Text.Trim
        c.DR("controlSaldo") = sms.SaldoControl
        c.DR("saldo") = sms.LastSaldo
        Try
            If IsNumeric(sms.IdClient) Then c.DR("codcli") = sms.IdClient
        Catch ex As Exception
        End Try
        c.DR("movil") = sms.MovilRegistrado
        c.DR("EmailAcuse") = sms.EmailNot
        Dim dibujarPrincipal As Boolean = False
        ' New row: when cs.Count is zero, the first account saved becomes the principal one.
        If _IdCuenta = 0 Then
            c.DR("uid") = 0
            c.DR("TieneRecibidos") = 0
            c.DR("Principal") = (cs.Count = 0)
        Else
            ' Marks this row principal only when the user ticked the visible box; the other rows
            ' are cleared after a successful update.
            If Me.CheckBox1.Visible And Me.CheckBox1.Checked = True Then
                dibujarPrincipal = True
                c.DR("principal") = True
            End If
        End If
        Dim msg As Conexiones.MessageDB = c.update
        If msg.HayError Then
            MsgBox("Error: " & msg.numError & vbNewLine & msg.mensaje, MsgBoxStyle.Exclamation, ApplicationName)
            Exit Sub
        Else
            ' A new row's id comes from the last insert, so the sender key below is written as
            ' "miremitente_<new id>" instead of "miremitente_0".
            If _IdCuenta = 0 Then _IdCuenta = CType(c.DR.Table.DataSet, dataset2).DB.LastInsertId
            Dim cfig As New clsConfig
            ' Index 0 is the "no sender" placeholder, so choosing it stores an empty string.
            cfig.write(clsConfig.TipoConfig.usuario, "miremitente_" & _IdCuenta, IIf(cmbRemitentes.SelectedIndex = 0, "", cmbRemitentes.Text))
            cfig = Nothing
            If dibujarPrincipal Then
                ' Clears principal on every other row, so this account is the only principal one.
                Conexiones.BBDD.consulta("update cuentas set principal=false where idCuenta<>" & _IdCuenta)
            End If
        End If
        RaiseEvent changeCuenta()
        Me.Close()
    End Sub
    Private Function validacion() As Boolean
        ' Clears marks left by an earlier attempt, so only the first failing field below gets an
        ' error icon.
        ErrorProvider1.SetError(txtUsuario, "")
        ErrorProvider1.SetError(txtPassword, "")
        ErrorProvider1.SetError(txtEmailAcuse, "")

        ' An empty account name takes the user name instead of being rejected.
        If txtNombreCuenta.Text = "" Then
            txtNombreCuenta.Text = txtUsuario.Text
            TabControl1.SelectedTab = TabPage1
        End If
        If txtUsuario.Text = "" Then
            ErrorProvider1.SetError(txtUsuario, "Especifique el usuario.")
            TabControl1.SelectedTab = TabPage1
            txtUsuario.Focus()
            Return False
        End If
        If txtPassword.Text = "" Then
            ErrorProvider1.SetError(txtPassword, "Especifique la contraseña.")
            TabControl1.SelectedTab = TabPage1
            txtPassword.Focus()
            Return False
        End If
        ' The email is optional; it is checked only when it is not blank after trimming.
        If txtEmailAcuse.Text.Trim <> "" Then
            If Not System.Text.RegularExpressions.Regex.IsMatch(txtEmailAcuse.Text.Trim, "^.+\@(\[?)[a-zA-Z0-9\-\.]+\.([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$") Then
                ErrorProvider1.SetError(txtEmailAcuse, "El mail es incorrecto.")
                TabControl1.SelectedTab = TabPage1
                txtEmailAcuse.Focus()
                Return False
            End If
        End If

        Return True

    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Does nothing for an unsaved account or empty credentials, and opens the balance page
        ' only after getSaldo confirms authentication.
        If _IdCuenta > 0 And txtUsuario.Text <> "" And txtPassword.Text <> "" Then
            Dim sms As New clsSendSMS(txtUsuario.Text, txtPassword.Text, _HOST, 0)
            Dim saldo As Int32
            saldo = sms.getSaldo
            If sms.Autenticado.EstaAutenticado Then
                Dim wb As New frmWebBrowser
                wb.cargar(New Cuenta(_IdCuenta), frmWebBrowser.SitiosMelbeto.saldo)
                wb.ShowDialog(Me)
            Else
                MsgBox(sms.Autenticado.Mensaje, MsgBoxStyle.OkOnly, ApplicationName)
            End If
        End If
    End Sub

    Private Sub txtUsuario_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUsuario.TextChanged
        Try
        Catch ex As Exception

        End Try
        ' Mirrors txtPassword_TextChanged, so editing either field re-evaluates whether Comprobar
        ' can be pressed.
        btnComprobar.Enabled = txtPassword.Text.Trim <> "" And txtUsuario.Text.Trim <> ""

        If txtUsuario.Text.Trim <> "" Then
            btnHelpText1.Enabled = True
            btnHelpText2.Enabled = True
        Else
            btnHelpText1.Enabled = False
            btnHelpText2.Enabled = False
        End If

    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        btnComprobar.Enabled = txtPassword.Text.Trim <> "" And txtUsuario.Text.Trim <> ""
    End Sub

    Private Sub btnComprobar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComprobar.Click
        ' Uses trimmed credentials, while btnAceptar authenticates with the text exactly as typed.
        Dim sms As New clsSendSMS(txtUsuario.Text.Trim, txtPassword.Text.Trim, _HOST, 0)
        sms.getRemitentes()
        If sms.Autenticado.ACT = 2 Then
            lblEstado.Text = "Saldo actual: " & sms.LastSaldo & " créditos"

            If sms.MovilRegistrado <> "" Then
                lblMovil.Tag = True
                ' Guards the prefix strip: a value of "0034" alone is shown whole instead of
                ' becoming an empty string.
                If sms.MovilRegistrado.Length > 4 Then
                    If Mid(sms.MovilRegistrado, 1, 4) = "0034" Then
                        lblMovil.Text = Mid(sms.MovilRegistrado, 5)
                    Else
                        lblMovil.Text = sms.MovilRegistrado
                    End If
                Else
                    lblMovil.Text = sms.MovilRegistrado
                End If

            Else
                lblMovil.Text = "Registrar Móvil"
                lblMovil.Tag = False
            End If

            txtEmailAcuse.Text = sms.EmailNot

            ' Passes the client already used here, so getRemitentes reuses it instead of building
            ' a second one.
            Me.getRemitentes(sms)

            MsgBox("Acceso a la cuenta " & txtUsuario.Text.ToUpper & " satisfactorio." & vbNewLine, MsgBoxStyle.Information, ApplicationName)
        ElseIf sms.Autenticado.ACT = 0 Then
            lblEstado.Text = "Error de acceso"
            MsgBox("Error al autentificar la cuenta " & txtUsuario.Text.ToUpper & vbNewLine & sms.Autenticado.Mensaje, MsgBoxStyle.Exclamation, ApplicationName)
        ElseIf sms.Autenticado.ACT = 1 Then
            lblEstado.Text = "Cuenta no activada"
            MsgBox("Error: La cuenta " & txtUsuario.Text.ToUpper & " no está activada.", MsgBoxStyle.Exclamation, ApplicationName)
        End If
    End Sub

    ''' <summary>
    ''' With no argument it builds its own client from the current text boxes and _HOST, which must
    ''' already be set.
    ''' </summary>
    Private Sub getRemitentes(Optional ByVal smsB As clsSendSMS = Nothing)
        cmbRemitentes.Items.Clear()
        ' Item 0 is always the placeholder that stands for "no sender"; btnAceptar stores "" when
        ' it is selected.
        cmbRemitentes.Items.Add("Ningún remitente registrado")
        Dim rms As XMLRemitentes
        If smsB Is Nothing Then
            Dim sms As New clsSendSMS(txtUsuario.Text.Trim, txtPassword.Text.Trim, _HOST, 0)
            rms = sms.getRemitentes()
            txtEmailAcuse.Text = sms.EmailNot
        Else
            rms = smsB.getRemitentes
        End If
        Dim cfig As New clsConfig
        ' The stored choice for this account id; it is selected only if it still appears among the
        ' returned senders.
        Dim [rem] As String = cfig.read(clsConfig.TipoConfig.usuario, "miremitente_" & _IdCuenta)
        If Not rms Is Nothing Then
            For Each r As XMLRemitente In rms
                ' Lists only the senders marked as the user's own.
                If r.EsMiRemitente Then
                    cmbRemitentes.Items.Add(r.Remitente)
                    If [rem] = r.Remitente Then cmbRemitentes.Text = r.Remitente
                End If
            Next
        End If
        ' When nothing matched, or no senders came back, the placeholder at index 0 is selected.
        If cmbRemitentes.Text = "" Then cmbRemitentes.Text = cmbRemitentes.Items(0)

    End Sub

    Private Sub btnHelpText1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpText1.MouseEnter
        Dim helptext As String = "Para crear tu remitente, envía al 900.000.000: REMITENTE" & vbNewLine & txtUsuario.Text.Trim.ToUpper & " TU_CONTRASEÑA NOMBRE" & vbNewLine & "Envía este mensaje desde tu móvil, sustituyendo" & vbNewLine & "TU_CONTRASEÑA por el dato que corresponda y NOMBRE" & vbNewLine & "por el nombre de remitente que quieras tener."
        ToolTip2.ToolTipTitle = "Personalizar el remitente de tus mensajes."
        ToolTip2.ShowAlways = True
        ' A negative y offset places the tooltip above the button.
        ToolTip2.Show(helptext, sender, 5, -130)
    End Sub
    Private Sub btnHelpText2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpText2.MouseEnter
        Dim iposy As Integer = -150
        Dim helptext As String = ""
        If lblMovil.Tag Then
            helptext = "Para cambiar tu móvil asociado, envía al 900.000.000:" & vbNewLine & vbNewLine & "AUTORIZAR " & txtUsuario.Text.Trim.ToUpper & " TU_CONTRASEÑA" & vbNewLine & vbNewLine & "desde tu nuevo móvil." & vbNewLine & "Automáticamente quedará registrado."
        Else
            ' The unregistered text has more lines, so it is raised 20 pixels higher than the
            ' other one.
            iposy = -170
            helptext = "Registra tu móvil enviando al 900.000.000:" & vbNewLine & vbNewLine & "AUTORIZAR " & txtUsuario.Text.Trim.ToUpper & " TU_CONTRASEÑA" & vbNewLine & vbNewLine & "- podrás utilizar tu móvil como remitente de tus mensajes." & vbNewLine & "- podrás recuperar tu contraseña desde tu móvil."
        End If
        ToolTip2.ToolTipTitle = "Registrar Mi Móvil."
        ToolTip2.ShowAlways = True
        ToolTip2.Show(helptext, sender, 5, iposy)
    End Sub
    Private Sub btnHelpText3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpText3.MouseEnter
        Dim helptext As String = "Para activar un mail de acuse de recibo, acceda a su Panel de Control," & vbNewLine & " desde donde podrá asignar un mail de notificaciones." & vbNewLine & vbNewLine & "Pulse la pestaña ""Avanzada"", donde dispone de un enlace a su Panel de Control."
        ToolTip2.ToolTipTitle = "Activar email de acuse de recibo."
        ToolTip2.ShowAlways = True
        ToolTip2.Show(helptext, sender, 5, -100)
    End Sub
    Private Sub btnHelpText_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpText1.MouseLeave, btnHelpText2.MouseLeave, btnHelpText3.MouseLeave
        ' Shared by all three help buttons: leaving any of them hides whichever tooltip is
        ' showing.
        ToolTip2.ShowAlways = False
        ToolTip2.RemoveAll()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Same checks as Button1_Click, but it opens the account data page instead of the balance
        ' page.
        If _IdCuenta > 0 And txtUsuario.Text <> "" And txtPassword.Text <> "" Then
            Dim sms As New clsSendSMS(txtUsuario.Text, txtPassword.Text, _HOST, 0)
            Dim saldo As Int32
            saldo = sms.getSaldo
            If sms.Autenticado.EstaAutenticado Then
                Dim wb As New frmWebBrowser
                wb.cargar(New Cuenta(_IdCuenta), frmWebBrowser.SitiosMelbeto.datos)
                wb.ShowDialog(Me)
            Else
                MsgBox(sms.Autenticado.Mensaje, MsgBoxStyle.OkOnly, ApplicationName)
            End If
        End If

    End Sub

    Private Sub btnHelpText1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpText1.Click

    End Sub

    Private Sub btnHelpText2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpText2.Click

    End Sub

End Class
