''' <summary>
''' Lets the user store one Google account address and password for the program. On load it fills
''' the fields from the first stored account, decrypting the password with the same Rijndael
''' provider and key string that the save step uses to encrypt it. Saving depends on a successful
''' check: btnComprobar authenticates the typed credentials and only then enables btnAceptar, while
''' any edit to either field disables it again. _IDCuenta carries the loaded account's id into the
''' save. Deleting removes the stored accounts after confirmation and logs the change.
''' </summary>
Public Class frmCuentaGoogle
    ''' <summary>
    ''' Stays 0 when no account was loaded, and that value is then passed to CuentaGoogle on save.
    ''' </summary>
    Private _IDCuenta As Long = 0
    Private Sub frmCuentaGoogle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.accounts2
        Me.ImageList1.Images.Add(My.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.edit_remove)
        Me.btnAceptar.ImageIndex = 0
        Me.btnCancelar.ImageIndex = 1
        Me.btnEliminar.ImageIndex = 2
        Me.txtGoogleMail.Focus()
        Me.txtGoogleMail.Select(0, 0)
        ' Saving starts disabled even when stored credentials are loaded below, because those text
        ' assignments also fire the TextChanged handlers that disable it.
        Me.btnAceptar.Enabled = False


        Dim _cuentas As New CuentasGoogle()
        ' Only the first account in the collection is read; any others are ignored here.
        If _cuentas.Count > 0 Then
            _IDCuenta = _cuentas(0).Id
            Me.txtGoogleMail.Text = _cuentas(0).DR("mail")
            Dim _decrypter As New clsCrypt(clsCrypt.Providers.Rijndael)
            ' Decrypt must use the same provider and key string as the Encrypt call in
            ' btnAceptar_Click, or the stored password cannot be read back.
            Me.txtGooglePassword.Text = _decrypter.Decrypt(_cuentas(0).DR("clave"), "ENCRYPTION_KEY_PLACEHOLDER")
            _decrypter = Nothing
            ' Delete is offered only when an account exists.
            Me.btnEliminar.Visible = True
        End If

    End Sub

    Private Sub btnComprobar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComprobar.Click
        Dim _contacts As New clsGoogleContacts(Me.txtGoogleMail.Text, Me.txtGooglePassword.Text)
        Me.Cursor = Cursors.WaitCursor
        Dim resultado As clsGoogleContacts.resultContacts = _contacts.Autentificar()
        Me.Cursor = Cursors.Default

        ' Only a successful login enables saving; on failure the message of resultado.Excepcion is
        ' shown.
        If resultado.logado Then
            Me.btnAceptar.Enabled = True
            MsgBox("El acceso a está cuenta es correcto", MsgBoxStyle.Information, "Acceso a Google correcto")
        Else
            Me.btnAceptar.Enabled = False
            MsgBox("No se ha podido acceder a la cuenta de Google GMail." & vbCrLf & _
            "Revise su cuenta de correo y contraseña." & vbCrLf & vbCrLf & _
            "Error: " & resultado.Excepcion.Message, MsgBoxStyle.Exclamation, "Acceso a Google fallido")
        End If

    End Sub

    Private Sub txtGoogleMail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGoogleMail.TextChanged
        ' Any edit invalidates an earlier successful check, so saving stays disabled until
        ' btnComprobar passes again.
        Me.btnComprobar.Enabled = (Me.txtGooglePassword.Text <> "") And (Me.txtGoogleMail.Text <> "")
        Me.btnAceptar.Enabled = False
    End Sub

    Private Sub txtGooglePassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGooglePassword.TextChanged
        Me.btnComprobar.Enabled = (Me.txtGooglePassword.Text <> "") And (Me.txtGoogleMail.Text <> "")
        Me.btnAceptar.Enabled = False
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' The id taken at load decides which record update writes to.
        Dim _cuentaGoogle As New CuentaGoogle(_IDCuenta)
        _cuentaGoogle.DR("mail") = Me.txtGoogleMail.Text
        Dim _crypter As New clsCrypt(clsCrypt.Providers.Rijndael)
        _cuentaGoogle.DR("clave") = _crypter.Encrypt(Me.txtGooglePassword.Text, "ENCRYPTION_KEY_PLACEHOLDER")
        _crypter = Nothing
        Dim res As Conexiones.MessageDB = _cuentaGoogle.update
        If res.HayError = False Then
            MsgBox("Recuerde!!!" & vbCrLf & vbCrLf & _
            "Si modifica la contraseña de su cuenta, deberá actualizar estos datos, para que el programa se comunique con su Agenda.", MsgBoxStyle.Exclamation, "Cuenta de Google alamacenada")
            ' The change is logged only when update reports no error; on error the form stays open
            ' so the user can retry.
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioCuentaGoogle, "")
            Me.Close()
        Else
            MsgBox("Error al guardar la información." & vbCrLf & vbCrLf & "Detalles: " & res.mensaje, MsgBoxStyle.Critical, "Error")
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        If MsgBox("Está seguro que desea eliminar la cuenta?", MsgBoxStyle.YesNo, "Confirmación") = MsgBoxResult.Yes Then
            Dim _cuentas As New CuentasGoogle()
            If _cuentas.Count > 0 Then
                ' Removal goes through the collection rather than by _IDCuenta.
                _cuentas.EliminarCuentas()

                ' This uses the same event code as a save and is told apart only by the "1" detail
                ' argument.
                Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioCuentaGoogle, "1")

                Me.Close()
            End If
        End If
    End Sub
End Class
