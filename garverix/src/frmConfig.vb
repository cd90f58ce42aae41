' Loads user settings from clsConfig, the current user's Windows Run registry entry and two rows
' of the Configuracion table into the form's controls, and writes them back when the user accepts.
' The load handler must finish before _IsOpen becomes true, so that filling the server-mode
' checkbox does not raise its confirmation prompt. Accepting first runs validacion, which can
' rewrite the prefix text. It then saves the settings, updates the Run entry and stores the
' contacts flag. It re-encrypts the admin password only if it differs from the value kept in the
' field's Tag. Cancel closes the form without saving anything.
Option Explicit On 
Imports Microsoft.Win32
Imports Microsoft.VisualBasic

Public Class frmConfig
    ''' <summary>
    ''' Stays False while Load fills the controls and becomes True afterwards;
    ''' chkControl_CheckedChanged prompts only when it is True.
    ''' </summary>
    Private _IsOpen As Boolean = False

    Private Sub frmConfig_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Runs on every activation, not only the first, so focus returns to the prefix box each
        ' time the form is brought back to the front.
        txtPrefijoInternacional.Focus()
    End Sub

    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.properties1

        ' Images are appended in this order, so cancel lands at index 0 and ok at index 1; the two
        ' ImageIndex values below depend on it.
        Me.ImageList1.Images.Add(My.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.edit_add)
        Me.ImageList1.Images.Add(My.Resources.edit_remove)
        Me.ImageList1.Images.Add(My.Resources.listas)
        Me.btnAceptar.ImageIndex = 1
        Me.btnCancelar.ImageIndex = 0

        Dim config As New clsConfig

        'Obtenemos la configuracion actual
        txtPrefijoInternacional.Text = config.read(clsConfig.TipoConfig.usuario, "prefijointernacional")
        ' The box is checked when the stored value is "1", and the accept handler writes "1" when
        ' it is checked, so the value round-trips.
        chkNoReintetarMensajesFallidos.Checked = (config.read(clsConfig.TipoConfig.usuario, "reintentar_mensajes_fallidos") = "1")
        ' Only numeric strings are applied, so a missing or garbled value leaves the control at
        ' its designer default.
        If IsNumeric(config.read(clsConfig.TipoConfig.usuario, "lotes")) Then
            NumericUpDown1.Value = CDec(config.read(clsConfig.TipoConfig.usuario, "lotes"))
        End If
        If IsNumeric(config.read(clsConfig.TipoConfig.usuario, "intervalout")) Then
            NumericUpDown2.Value = CDec(config.read(clsConfig.TipoConfig.usuario, "intervalout"))
        End If
        chkRunMinimized.Checked = (config.read(clsConfig.TipoConfig.usuario, "runminimized") = "1")
        ' An empty or missing value selects the first player and "qt" selects the second; any
        ' other value leaves both radio buttons unset.
        RadioButton1.Checked = (config.read(clsConfig.TipoConfig.usuario, "reproductor") = "")
        RadioButton2.Checked = (config.read(clsConfig.TipoConfig.usuario, "reproductor") = "qt")
        chkLog.Checked = (config.read(clsConfig.TipoConfig.usuario, "log") = "1")
        chkControl.Checked = (config.read(clsConfig.TipoConfig.usuario, "modserver") = "1")
        chkDeshabilitarSSL.Checked = (config.read(clsConfig.TipoConfig.usuario, "disablessl") = "1")
        ' Compared against "0" rather than "1", so a missing key leaves long-message warnings on.
        chkAvisarMensajesLargos.Checked = Not config.read(clsConfig.TipoConfig.usuario, "avisomensajeslargo") = "0"

        Dim agendamostrar As String = config.read(clsConfig.TipoConfig.usuario, "agendamostrar")
        ' Empty selects the first entry; a non-integer or an index outside the list throws, and
        ' the catch falls back to entry 0.
        If agendamostrar = "" Then
            Me.cmbAgentaMostrar.SelectedIndex = 0
        Else
            Try
                Me.cmbAgentaMostrar.SelectedIndex = CInt(agendamostrar)
            Catch ex As Exception
                Me.cmbAgentaMostrar.SelectedIndex = 0
            End Try
        End If

        config = Nothing
        ' Set only after chkControl has been filled above, so loading a stored "1" does not raise
        ' the server-mode prompt.
        _IsOpen = True

        Dim run As String
        ' If the Run key is absent, rg is Nothing and the GetValue call throws. The empty catch
        ' then leaves run as Nothing, which compares unequal to the path, so the start-up box is
        ' unchecked.
        Dim rg As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey( _
                                                  "Software\Microsoft\Windows\CurrentVersion\Run", _
                                                  True)
        Try
            run = CType(rg.GetValue("MelbetoMensajesSMS"), String).ToLower
        Catch : End Try

        ' Both sides are lowercased, so a stored path that differs only in letter case still
        ' counts as registered.
        chkRunStart.Checked = (run = Application.ExecutablePath.ToLower)
        If rg IsNot Nothing Then rg.Close()

        'Obtenemos la contraseña de acceso a opciones de configuración
        Dim bbdd As clsBBDD = Conexiones.BBDD
        Dim ds As DataSet

        'Control datos contactos solo mis contactos
        ds = bbdd.consulta("SELECT valor FROM Configuracion WHERE clave=""sec_sctos""")
        ' A null result or an empty table both insert a default "0" row, so the UPDATE in the
        ' accept handler always has a row to change.
        If ds Is Nothing Then
            bbdd.consulta("INSERT INTO Configuracion values (""sec_sctos"",""0"")")
        Else
            If ds.Tables(0).Rows.Count = 0 Then
                bbdd.consulta("INSERT INTO Configuracion values (""sec_sctos"",""0"")")
            Else
                If ds.Tables(0).Rows(0)(0) = "1" Then
                    chkSoloMisContactos.Checked = True
                End If
            End If
        End If
        ds = Nothing

        Dim tmp As String
        ds = bbdd.consulta("SELECT valor FROM Configuracion WHERE clave=""padmin""")
        ' The stored password was encrypted at save as the "fini" value followed by the password.
        ' Load drops the first 10 characters of the decrypted text, so the two sides stay in step
        ' only while that prefix is 10 characters long.
        Dim cry As New clsCrypt(clsCrypt.Providers.Rijndael)
        tmp = cry.Decrypt(CStr(ds.Tables(0).Rows(0)("valor")), "yhabbazn")
        ' Tag keeps the loaded password so the accept handler can tell whether the user changed
        ' it.
        txtPassAdmin.Tag = Mid(tmp, 11)
        txtPassAdmin.Text = Mid(tmp, 11)
        txtPassAdmin2.Text = txtPassAdmin.Text
        txtPassAdmin2.Tag = txtPassAdmin2.Text
        bbdd = Nothing

        Dim QuickTime As RegistryKey
        ' If this registry key is absent, the second player option is disabled and labelled as not
        ' installed.
        QuickTime = Registry.LocalMachine.OpenSubKey("SOFTWARE\Apple Computer, Inc.\QuickTime")
        If QuickTime Is Nothing Then
            Me.RadioButton2.Enabled = False
            Me.RadioButton2.Text &= ". (No esta instalado)"
        Else
            Me.RadioButton2.Enabled = True
        End If
        Me.txtPrefijoInternacional.Focus()

    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        If validacion() Then
            Dim config As New clsConfig
            config.write(clsConfig.TipoConfig.usuario, "prefijointernacional", txtPrefijoInternacional.Text)
            ' The NumericUpDown values are stored as their decimal text, which the load handler
            ' reads back through IsNumeric and CDec.
            config.write(clsConfig.TipoConfig.usuario, "lotes", CStr(NumericUpDown1.Value))
            config.write(clsConfig.TipoConfig.usuario, "intervalout", CStr(NumericUpDown2.Value))
            config.write(clsConfig.TipoConfig.usuario, "runminimized", CStr(IIf(chkRunMinimized.Checked, "1", "0")))
            config.write(clsConfig.TipoConfig.usuario, "reintentar_mensajes_fallidos", CStr(IIf(chkNoReintetarMensajesFallidos.Checked, "1", "0")))
            config.write(clsConfig.TipoConfig.usuario, "log", CStr(IIf(chkLog.Checked, "1", "0")))
            config.write(clsConfig.TipoConfig.usuario, "disablessl", CStr(IIf(chkDeshabilitarSSL.Checked, "1", "0")))
            config.write(clsConfig.TipoConfig.usuario, "modserver", CStr(IIf(chkControl.Checked, "1", "0")))
            config.write(clsConfig.TipoConfig.usuario, "avisomensajeslargo", CStr(IIf(chkAvisarMensajesLargos.Checked, "1", "0")))
            config.write(clsConfig.TipoConfig.usuario, "agendamostrar", CStr(Me.cmbAgentaMostrar.SelectedIndex))

            ' The "1" or "0" string converts to True or False. The event log and LOG.SaveLog are
            ' updated here, so the running session picks up the change without a restart.
            ServerMode = CType(IIf(chkControl.Checked, "1", "0"), Boolean)
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.ChangeServeMode, CStr(IIf(chkControl.Checked, "1", "0")))
            LOG.SaveLog = chkLog.Checked

            If RadioButton1.Checked Then
                config.write(clsConfig.TipoConfig.usuario, "reproductor", "")
            ElseIf RadioButton2.Checked Then
                config.write(clsConfig.TipoConfig.usuario, "reproductor", "qt")
            End If
            config = Nothing

            'Arrancar la aplicación inicio de Windows
            '----------------------------------------------------------------------------------------------------------
            Dim run As String
            Dim rg As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey( _
                                                     "Software\Microsoft\Windows\CurrentVersion\Run", _
                                                     True)
            ' With no Run key, the key is created only if start-up is wanted; otherwise there is
            ' nothing to remove.
            If rg Is Nothing Then
                If chkRunStart.Checked Then
                    'registramos
                    rg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
                    rg.SetValue("MelbetoMensajesSMS", Application.ExecutablePath)
                    rg.Close()
                End If
            Else
                If chkRunStart.Checked Then
                    Try
                        run = CType(rg.GetValue("MelbetoMensajesSMS"), String).ToLower
                    Catch
                    End Try
                    ' The value is rewritten only when the stored path differs from this
                    ' executable's path, ignoring case; both branches close the key.
                    If run <> Application.ExecutablePath.ToLower Then
                        'registramos
                        rg.SetValue("MelbetoMensajesSMS", Application.ExecutablePath)
                        rg.Close()
                    Else
                        rg.Close()
                    End If
                Else
                    'eliminamos
                    Try
                        ' Passing False means a missing value does not raise; the empty catch
                        ' still covers other registry failures.
                        rg.DeleteValue("MelbetoMensajesSMS", False)
                    Catch
                    End Try
                    rg.Close()
                End If
            End If
            '----------------------------------------------------------------------------------------------------------

            Dim bbdd As clsBBDD = Conexiones.BBDD

            'guardamos el parametro 'Solo a mis contactos'
            bbdd.consulta("UPDATE Configuracion SET valor=""" & IIf(Me.chkSoloMisContactos.Checked, "1", "0") & """ WHERE clave='sec_sctos'")
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Modificado parametro de configuración: Solo a mis contactos -> " & CStr(IIf(Me.chkSoloMisContactos.Checked, "Yes", "No")), Nothing)

            'procesamos cambio de contraseña
            If txtPassAdmin.Text <> txtPassAdmin.Tag Then
                Dim cry As clsCrypt
                Dim ds As DataSet
                ds = Conexiones.BBDD.consulta("SELECT valor FROM configuracion WHERE clave=""fini""")
                cry = New clsCrypt(clsCrypt.Providers.Rijndael)
                ' The new plaintext is the current "fini" value followed by the password, which
                ' matches the 10-character strip in the load handler.
                Conexiones.BBDD.consulta("UPDATE configuracion SET valor=""" & _
                                         cry.Encrypt(CStr(ds.Tables(0).Rows(0)("valor") & Me.txtPassAdmin.Text), "yhabbazn") & _
                                         """ WHERE clave=""padmin""")
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Modificado parametro de configuración: Contraseña Administrador", Nothing)
                cry = Nothing
                ' Called only after the password row has been rewritten.
                SecurityD.SecurityD.reset()
            End If

            Me.Close()
        End If
    End Sub

    Private Function validacion() As Boolean
        ' Errors from an earlier failed attempt are cleared first, so only the current problem is
        ' flagged.
        Me.ErrorProvider1.SetError(txtPrefijoInternacional, "")
        Me.ErrorProvider1.SetError(txtPassAdmin, "")

        ' Trimmed in place, so the saved value is the trimmed text even when validation passes.
        txtPrefijoInternacional.Text = txtPrefijoInternacional.Text.Trim()

        ' An empty prefix is allowed. Otherwise it must be numeric and have either 2 digits or 4
        ' digits starting with "00". For example, "34" becomes "0034", "0034" passes, while "1234"
        ' and "034" are rejected.
        If txtPrefijoInternacional.Text <> "" Then
            If Not IsNumeric(txtPrefijoInternacional.Text) Then
                Me.TabControl1.SelectedTab = Me.TabPage1
                txtPrefijoInternacional.Focus()
                ErrorProvider1.SetError(txtPrefijoInternacional, "Introduzca un prefijo internacional." & vbCrLf & "Ejemplo 0034 para España")
                Return False
            End If
            If txtPrefijoInternacional.Text.Length < 2 Then
                Me.TabControl1.SelectedTab = Me.TabPage1
                txtPrefijoInternacional.Focus()
                ErrorProvider1.SetError(txtPrefijoInternacional, "Introduzca un prefijo internacional." & vbCrLf & "Ejemplo 0034 para España")
                Return False
            ElseIf txtPrefijoInternacional.Text.Length = 4 Then
                If Mid(txtPrefijoInternacional.Text, 1, 2) <> "00" Then
                    Me.TabControl1.SelectedTab = Me.TabPage1
                    txtPrefijoInternacional.Focus()
                    ErrorProvider1.SetError(txtPrefijoInternacional, "Introduzca un prefijo internacional." & vbCrLf & "Ejemplo 0034 para España")
                    Return False
                End If
            ElseIf txtPrefijoInternacional.Text.Length = 2 Then
                ' The two-digit form is expanded in the text box itself, so the accept handler
                ' saves the four-digit version.
                txtPrefijoInternacional.Text = "00" & txtPrefijoInternacional.Text
            Else
                Me.TabControl1.SelectedTab = Me.TabPage1
                txtPrefijoInternacional.Focus()
                ErrorProvider1.SetError(txtPrefijoInternacional, "Introduzca un prefijo internacional." & vbCrLf & "Ejemplo 0034 para España")
                Return False
            End If
        End If

        'Comprobamos la contraseña de administrador
        If txtPassAdmin.Text.Length > 0 And txtPassAdmin.Text.Length < 4 Then
            Me.TabControl1.SelectedTab = Me.TabPage1
            txtPassAdmin.Focus()
            ErrorProvider1.SetError(txtPassAdmin, "La contraseña debe tener al menos 4 carácteres")
            Return False
        ElseIf txtPassAdmin.Text <> txtPassAdmin2.Text Then
            Me.TabControl1.SelectedTab = Me.TabPage1
            txtPassAdmin.Focus()
            txtPassAdmin2.Text = ""
            ErrorProvider1.SetError(txtPassAdmin, "La contraseñas no coinciden")
            Return False
        End If

        Return True
    End Function

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Closes without touching clsConfig, the registry or the database, so every edit on the
        ' form is discarded.
        Me.Close()
    End Sub

    Private Sub chkControl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkControl.CheckedChanged
        ' The prompt shows only when the box is being checked after Load. Answering anything but
        ' Yes unchecks it, which raises this handler again with Checked False, so it does not
        ' loop.
        If _IsOpen And chkControl.Checked Then
            If MsgBox("Aplicar Modo Servidor" & vbCrLf & vbCrLf & _
                   "Ha marcado la opción modo servidor, de está forma podrá enviar todos los mensajes pendientes en la Bandeja de Salida." & vbCrLf & _
                   "Utilice está opción soló si usará este programa como emisor de mensajes," & vbCrLf & _
                   "en otro caso, si realiza envíos en entornos multiusuario, puede enviar mensajes duplicados." & vbCrLf & vbCrLf & _
                   "Melbeto no se responsabiliza de este hecho si tiene activada está opción" & vbCrLf & vbCrLf & _
                   "¿Desea habilitar está opción?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, MsgBoxStyle), _
                   Module1.ApplicationName) <> MsgBoxResult.Yes Then
                chkControl.Checked = False
            End If
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub
End Class
