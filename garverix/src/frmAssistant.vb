''' <summary>
''' Runs a first-run setup wizard whose current step is held in _paso: step 2 picks how to obtain an
''' account, step 3 collects or shows the user name and password, and step 4 asks for an
''' international dialling prefix before closing. AccionSiguiente validates and acts on the current
''' step, then advances _paso, and selectPaso redraws the buttons and brings the matching panel to
''' the front. btnAtras_Click moves back the same way. Accounts are stored as Cuenta rows with a
''' Rijndael-encrypted password, taken either from the step-3 text boxes or from the NewRegistro
''' event raised by frmWebRegister. btnCambiarBBDD_Click points the configured "pathdb" at another
''' database file, restores the previous path if connecting or verification fails, and records the
''' outcome in the button's Tag.
''' </summary>
Public Class frmAssistant

    ''' <summary>
    ''' Current wizard step: AccionSiguiente handles values 1 to 4, and selectPaso draws panels for
    ''' 2 to 4.
    ''' </summary>
    Private _paso As Byte

    Private cfg As New clsConfig
    Private _idCuenta As Long
    ''' <summary>
    ''' When True, step 2 never preselects the import option, even if an old installation is
    ''' detected. Callers set it through the write-only OnlyCount property before the form loads.
    ''' </summary>
    Private _OnlyCount As Boolean = False
    Public WriteOnly Property OnlyCount() As Boolean
        Set(ByVal value As Boolean)
            _OnlyCount = value
        End Set
    End Property
    Private Sub frmAssistant_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.dms1

        btnSiguiente.Focus()
        ' A Tag of True means the current database path is accepted. btnCambiarBBDD_Click sets it
        ' to False on a failed connection or verification, and step 1 of AccionSiguiente refuses
        ' to advance while it is False.
        btnCambiarBBDD.Tag = True

        Dim pre As New clsPrerequisitos()

        ' Preloads the stored prefix so step 4 shows the saved value.
        txtPrefijoInternacional.Text = cfg.read(clsConfig.TipoConfig.usuario, "prefijointernacional")

        ' The wizard opens on the account-type step.
        _paso = 2
        selectPaso()
    End Sub

    Private Sub selectPaso()
        ' Rebuilt on every redraw so the label always reflects the "pathdb" currently in the user
        ' configuration.
        Me.Label2.Text = "La base de datos usada es la siguiente: " & vbNewLine & _
            cfg.read(clsConfig.TipoConfig.usuario, "pathdb") & vbNewLine & _
            "si desea modificar su ubcación pulse el botón 'Cambiar'"
        Select Case _paso
            Case 2
                Dim cls As New clsPrerequisitos
                ' The import option is shown and checked only when IsInstallOldMelbeto returns a
                ' non-empty string and OnlyCount is False. Otherwise web registration
                ' (RadioButton1) is preselected.
                If cls.IsInstallOldMelbeto <> "" And _OnlyCount = False Then
                    Me.RadioButton3.Visible = (cls.IsInstallOldMelbeto <> "")
                    Me.RadioButton3.Checked = Me.RadioButton3.Visible
                Else
                    Me.RadioButton1.Checked = True
                End If

                cls = Nothing
                ' On step 2 the back button reads "Cancelar" because btnAtras_Click closes the
                ' form from this step.
                Me.btnAtras.Text = "Cancelar"
                Me.btnSiguiente.Text = "Siguiente"
                pnTipoCuenta.BringToFront()
                pnTipoCuenta.Dock = DockStyle.Fill

            Case 3
                Me.btnAtras.Text = "Atrás"
                Me.btnSiguiente.Text = "Siguiente"
                pnCuenta.BringToFront()
                pnCuenta.Dock = DockStyle.Fill
                txtUsuario.Focus()

            Case 4
                ' Step 4 is the last step: Back is hidden, and "Finalizar" runs the prefix
                ' validation in AccionSiguiente and then closes the form.
                Me.btnAtras.Visible = False
                Me.btnSiguiente.Text = "Finalizar"
                pnOtro.BringToFront()
                pnOtro.Dock = DockStyle.Fill
                txtPrefijoInternacional.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Handler for frmWebRegister.cerrarprograma. It closes the wizard with DialogResult.Cancel so
    ''' the caller can tell that setup was abandoned.
    ''' </summary>
    Private Sub cerrarprograma2()
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each case either exits early on a validation failure, leaving _paso and the visible panel
    ''' unchanged, or updates _paso and falls through to selectPaso at the end.
    ''' </summary>
    Private Sub AccionSiguiente()
        Select Case _paso
            Case 1
                ' Step 1 goes to step 2 when no accounts exist yet, otherwise it skips straight to
                ' the prefix step.
                If Me.btnCambiarBBDD.Tag Then
                    Dim objCuentas As New Cuentas
                    If objCuentas.Count = 0 Then
                        _paso = 2
                    Else
                        _paso = 4
                    End If
                Else
                    MsgBox("Seleccione otra Base de Datos.", MsgBoxStyle.OkOnly, ApplicationName)
                    Exit Sub
                End If
            Case 2

                ' _paso is not changed here. If registration succeeds, the NewRegistro handler
                ' moves the wizard to step 3 while the dialog is open; otherwise step 2 is simply
                ' redrawn.
                If Me.RadioButton1.Checked Then
                    Dim fr As New frmWebRegister
                    AddHandler fr.NewRegistro, AddressOf NewRegistro
                    AddHandler fr.cerrarprograma, AddressOf cerrarprograma2
                    fr.cargar()
                    fr.ShowDialog()
                ElseIf Me.RadioButton2.Checked = True Then
                    Me.Label6.Visible = False
                    Me.txtUsuario.Enabled = True
                    Me.txtPassword.Enabled = True
                    Me._idCuenta = 0
                    _paso = 3
                Else
                    Dim f As New garverix.frmImportLastVersion
                    f.ShowDialog()
                    _paso = 4
                End If

            Case 3
                ' Disabled boxes mean NewRegistro has already stored this account, so only the
                ' prefix is reloaded before moving on.
                If txtUsuario.Enabled Then
                    If txtUsuario.Text.Trim = "" Then
                        MsgBox("Seleccione un usuario valido.", MsgBoxStyle.OkOnly, ApplicationName)
                        txtUsuario.Focus()
                        Exit Sub
                    End If
                    If txtPassword.Text.Trim = "" Then
                        MsgBox("Seleccione una contraseña valida.", MsgBoxStyle.OkOnly, ApplicationName)
                        txtPassword.Focus()
                        Exit Sub
                    End If

                    Dim objCuentas As New Cuentas
                    Dim DR As Cuenta
                    ' Same column set as NewRegistro: the new row is filled field by field and
                    ' then written by update().
                    DR = New Cuenta(0)
                    DR.DR.Item("nombredecuenta") = txtUsuario.Text
                    DR.DR.Item("usuario") = txtUsuario.Text

                    Dim crypt As New clsCrypt(clsCrypt.Providers.Rijndael)
                    DR.DR.Item("clave") = crypt.Encrypt(txtPassword.Text, "ENCRYPTION_KEY_PLACEHOLDER")
                    crypt = Nothing

                    DR.DR.Item("tiporemitente") = TipoRemitente.Telefonico
                    DR.DR.Item("textInicio") = ""
                    DR.DR.Item("textFinal") = ""
                    DR.DR.Item("Saldo") = 0
                    DR.DR.Item("ControlSaldo") = 0
                    DR.DR.Item("codcli") = 0
                    DR.DR.Item("movil") = ""
                    DR.DR.Item("remitente") = ""
                    ' The Cuentas collection is created before update(), so "principal" is True
                    ' only for the first account ever stored.
                    DR.DR.Item("principal") = objCuentas.Count = 0
                    DR.DR.Item("uid") = 0
                    DR.DR.Item("TieneRecibidos") = 0
                    DR.update()
                End If
                txtPrefijoInternacional.Text = cfg.read(clsConfig.TipoConfig.usuario, "prefijointernacional")
                _paso = 4

            Case 4
                ' An empty prefix is accepted as is. Otherwise it must be numeric and two or four
                ' digits long. For example, "34" becomes "0034", "0034" passes, and "1234", "034"
                ' or "00345" are rejected with a message.
                If txtPrefijoInternacional.Text <> "" Then
                    If IsNumeric(txtPrefijoInternacional.Text) = False Then
                        MsgBox("Introduzca un prefijo internacional." & vbNewLine & "Ejemplo 0034 para España.", _
                               MsgBoxStyle.OkOnly, ApplicationName)
                        Exit Sub
                    End If
                    If Len(txtPrefijoInternacional.Text) < 2 Then
                        MsgBox("Introduzca un prefijo internacional." & vbNewLine & "Ejemplo 0034 para España,", _
                               MsgBoxStyle.OkOnly, ApplicationName)
                        Exit Sub
                    ElseIf Len(txtPrefijoInternacional.Text) = 4 Then
                        If Mid(txtPrefijoInternacional.Text, 1, 2) <> "00" Then
                            MsgBox("Introduzca un prefijo internacional." & vbNewLine & "Ejemplo 0034 para España.", _
                                   MsgBoxStyle.OkOnly, ApplicationName)
                            Exit Sub
                        End If
                    ElseIf Len(txtPrefijoInternacional.Text) = 2 Then
                        txtPrefijoInternacional.Text = "00" & txtPrefijoInternacional.Text
                    Else
                        MsgBox("Introduzca un prefijo internacional." & vbNewLine & "Ejemplo 0034 para España,", _
                               MsgBoxStyle.OkOnly, ApplicationName)
                        Exit Sub
                    End If
                End If

                ' Closing does not stop execution, so selectPaso still runs once after this.
                Me.Close()
        End Select
        Me.selectPaso()

    End Sub

    Private Sub btnSiguiente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        AccionSiguiente()

    End Sub

    ''' <summary>
    ''' Raised by frmWebRegister after a successful web registration. It stores the returned
    ''' credentials as a new account and jumps the wizard to step 3, showing them read-only.
    ''' </summary>
    Private Sub NewRegistro(ByVal username As String, ByVal password As String)
        Dim objCuentas As New Cuentas
        Dim DR As Cuenta
        DR = New Cuenta(0)
        DR.DR.Item("nombredecuenta") = username
        DR.DR.Item("usuario") = username

        Dim crypt As clsCrypt
        crypt = New clsCrypt(clsCrypt.Providers.Rijndael)
        DR.DR.Item("clave") = crypt.Encrypt(password, "ENCRYPTION_KEY_PLACEHOLDER")
        crypt = Nothing

        DR.DR.Item("tiporemitente") = TipoRemitente.Telefonico
        DR.DR.Item("textInicio") = ""
        DR.DR.Item("textFinal") = ""
        DR.DR.Item("Saldo") = 0
        DR.DR.Item("codcli") = 0
        DR.DR.Item("ControlSaldo") = 0
        DR.DR.Item("movil") = ""
        DR.DR.Item("remitente") = ""
        DR.DR.Item("principal") = (objCuentas.Count = 0)
        DR.DR.Item("uid") = 0
        DR.DR.Item("TieneRecibidos") = 0
        DR.update()

        ' Reads the id of the row just inserted from the database behind the row's DataSet, which
        ' is cast to dataset2.
        Me._idCuenta = CType(DR.DR.Table.DataSet, dataset2).DB.LastInsertId
        Me._paso = 3
        Me.Label6.Visible = True
        Me.txtUsuario.Text = username
        Me.txtPassword.Text = password
        ' Disabling the boxes tells step 3 in AccionSiguiente not to insert the account a second
        ' time.
        Me.txtUsuario.Enabled = False
        Me.txtPassword.Enabled = False
        selectPaso()

    End Sub

    Private Sub btnCambiarBBDD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCambiarBBDD.Click
        If Me.OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim filebd As String = Me.OpenFileDialog1.FileName
            If IO.File.Exists(filebd) Then
                ' Kept so a rejected file can be undone and the previous database restored.
                Dim pathAnterior As String = cfg.read(clsConfig.TipoConfig.usuario, "pathdb")
                cfg.write(clsConfig.TipoConfig.usuario, "pathdb", filebd)
                Me.Label2.Text = "La base de datos usada es la siguiente: " & vbNewLine & _
                    cfg.read(clsConfig.TipoConfig.usuario, "pathdb") & vbNewLine & _
                    "si desea modificar su ubcación pulse el botón 'Cambiar'"
                ' The connection is fetched after the new path is written, and its ErrorMensajes
                ' decide whether the chosen file is kept.
                Dim bbdd As clsBBDD = Conexiones.BBDD
                Me.btnCambiarBBDD.Tag = True

                If bbdd.ErrorMensajes.HayError Then
                    MsgBox("Error al conectar con la Base de Datos." & vbNewLine & bbdd.ErrorMensajes.mensaje, _
                           , ApplicationName)
                    Me.btnCambiarBBDD.Tag = False
                Else
                    Dim cls As New clsPrerequisitos
                    ' ERR_BASE_DATOS_NOACTUALIZADA and any unlisted result leave the Tag True, so
                    ' the file is accepted. Only the two cases below reject it.
                    Select Case cls.verifyBBDD().ErrorNum
                        Case Header.ERRORES.ERR_BASE_DATOS_NOACTUALIZADA

                        Case Header.ERRORES.ERR_ACCESO_DATOS
                            MsgBox("La base de datos seleccionada no corresponde con esta aplicación.", _
                                   MsgBoxStyle.OkOnly, ApplicationName)
                            Me.btnCambiarBBDD.Tag = False
                        Case Header.ERRORES.ERR_BASE_DATOS_NOLOCALIZADA
                            MsgBox("La base de datos seleccionada no esta presente.", _
                                   MsgBoxStyle.OkOnly, ApplicationName)
                            Me.btnCambiarBBDD.Tag = False
                    End Select
                End If

                ' On rejection, the previous path is written back and the label is refreshed to
                ' show it again.
                If Not CBool(Me.btnCambiarBBDD.Tag) Then
                    cfg.write(clsConfig.TipoConfig.usuario, "pathdb", pathAnterior)
                    Me.Label2.Text = "La base de datos usada es la siguiente: " & vbNewLine & _
                        cfg.read(clsConfig.TipoConfig.usuario, "pathdb") & vbNewLine & _
                        "si desea modificar su ubcación pulse el botón 'Cambiar'"
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' From steps 1 and 2 the form closes; from steps 3 and 4 it steps back one panel and redraws.
    ''' </summary>
    Private Sub btnAtras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAtras.Click
        Select Case _paso
            Case 1
                Me.Close()
            Case 2
                Me.Close()
            Case 3
                _paso = 2
            Case 4
                _paso = 3
        End Select
        selectPaso()

    End Sub

End Class
