' Edits one mobile-phone profile of AT commands and match patterns, lists the machine's serial
' ports for it, stores it and tests the connection. A caller fills the form before it loads, by
' setting NombrePerfil (edit) or NombrePerfilCopy (template), or by calling loadPeerfilBase or
' loadPeerfilBaseSchema. LeerDatos fills the fields and _puerto, and Load then builds the port
' list, checking the item equal to _puerto. Accept runs validacion, then SalvarPerfil, which
' creates a Cuenta row when _IdCuenta is 0 and writes the fields through EscribirDatos, and then
' raises newPerfil or modifyPerfil. A test first saves the profile if tracked fields changed, then
' connects through AT_MOBILE_CLASS, whose events update a modal progress dialog.
Imports System.Runtime.CompilerServices
Imports garverix.RS232
Imports System.Web
Imports System.Security.AccessControl
Imports System.Security.Permissions
Imports Microsoft.Win32
Public Class frmBlueToothPerfil


    ''' <summary>
    ''' Raised with the profile name, its description and the checked port's text, or an empty
    ''' string when no port is checked. newPerfil is raised when _NombrePerfil was empty;
    ''' modifyPerfil is raised otherwise.
    ''' </summary>
    Public Event newPerfil(ByVal nombre As String, ByVal descripcion As String, ByVal puerto As String)
    Public Event modifyPerfil(ByVal nombre As String, ByVal descripcion As String, ByVal puerto As String)

    ''' <summary>
    ''' Connection used by the port test. It is replaced on each test and closed on a failed
    ''' connect, on Closing and on Disposed; btnTestAgenda reuses it while it reports a connection.
    ''' </summary>
    Private WithEvents rs232 As AT_MOBILE_CLASS
    ''' <summary>
    ''' Set when the port choice or one of three tracked command fields changes after Load. btnTest
    ''' then saves before testing, because the connection reads the stored profile rather than the
    ''' form.
    ''' </summary>
    Private _GrabarAntesDeProbarPuerto As Boolean = False
    ''' <summary>
    ''' Stays False until the end of Load, so values written by LeerDatos and loadCOM while the form
    ''' is being built do not count as edits.
    ''' </summary>
    Private _PodemosGrabarAntesDeProbarPuerto As Boolean = False
    ''' <summary>
    ''' Name of the stored profile being edited; empty for a new profile or a copy. validacion and
    ''' btnAceptar_Click use emptiness to tell new from existing.
    ''' </summary>
    Private _NombrePerfil As String = ""
    ''' <summary>
    ''' Id of the Cuenta row tied to the profile; 0 means SalvarPerfil must create one before
    ''' writing the profile.
    ''' </summary>
    Private _IdCuenta As Long = 0
    ''' <summary>
    ''' Progress dialog shown by btnTest; the rs232 event handlers write the connection outcome to
    ''' its labels and enable its button.
    ''' </summary>
    Private frmProcess As garverix.frmProcessConnectMovil
    ''' <summary>
    ''' Last item checked in ListView1, unchecked when another one is checked so that at most one
    ''' port stays checked.
    ''' </summary>
    Private lvaxu As ListViewItem
    ''' <summary>
    ''' Port name read from the profile or last checked; loadCOM checks the list item whose text
    ''' equals this value in upper case.
    ''' </summary>
    Private _puerto As String = ""

    Public WriteOnly Property NombrePerfil() As String
        Set(ByVal value As String)
            ' Once the form has loaded, opening a stored profile starts with no pending changes;
            ' the TextChanged handlers can set the flag again if LeerDatos changes a tracked
            ' field.
            If _PodemosGrabarAntesDeProbarPuerto Then
                _GrabarAntesDeProbarPuerto = False
            End If
            ' A stored profile can be tested at once, and its name is locked because the name is
            ' the key the profile is loaded and saved under.
            btnTest.Enabled = True
            _NombrePerfil = value
            txtNombre.Text = value
            txtNombre.Enabled = False
            LeerDatos()
        End Set
    End Property
    ''' <summary>
    ''' Fills the fields from an existing profile to use as a template for a new one. _NombrePerfil
    ''' is cleared afterwards, so Accept checks the name for duplicates and raises newPerfil.
    ''' LeerDatos also sets _puerto and _IdCuenta from the source; _IdCuenta is cleared so the copy
    ''' gets a Cuenta row of its own (deleting a profile deletes its row).
    ''' </summary>
    Public WriteOnly Property NombrePerfilCopy() As String
        Set(ByVal value As String)
            _NombrePerfil = value
            LeerDatos()
            _NombrePerfil = ""
            _IdCuenta = 0
        End Set
    End Property
    ''' <summary>
    ''' Exceptions are swallowed, including the one raised when no test was ever run and rs232 is
    ''' still Nothing.
    ''' </summary>
    Private Sub frmBlueToothPerfil_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Try
            rs232.close()
            rs232 = Nothing
        Catch ex As Exception

        End Try
    End Sub
    Private Sub frmBlueToothPerfil_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.accounts2


        ' Default encoding list kept in the combo's Tag, set only when LeerDatos has not already
        ' put the profile's codificacion_movil value there; an unset Tag compares equal to an
        ' empty string in VB.
        If cmbCodificacion.Tag = "" Then cmbCodificacion.Tag = "UTF8|8859-1|ASCII|HEX"

        ' The order fixes the indexes used below and in loadCOM: 2 serial port, 3 Bluetooth, 4
        ' USB, while 0, 1 and 5 to 7 are button images.
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.button_ok)
        ImageList1.Images.Add(My.Resources.portserie)
        ImageList1.Images.Add(My.Resources.bluetooth)
        ImageList1.Images.Add(My.Resources.usb)
        ImageList1.Images.Add(My.Resources.actualizar1)
        ImageList1.Images.Add(My.Resources.edit_add)
        ImageList1.Images.Add(My.Resources.selection)

        ImageList2.Images.Add(My.Resources.mobile1)
        ImageList2.Images.Add(My.Resources.mobile11)

        btnCancelar.ImageIndex = 0
        btnAceptar.ImageIndex = 1

        btnRefrescar.ImageIndex = 5
        btnAddPuerto.ImageIndex = 6
        btnTest.ImageIndex = 7

        ' Skipped when a caller has already filled the list. Because it runs after a NombrePerfil
        ' set made before showing, the stored port ends up checked.
        If ListView1.Items.Count = 0 Then
            loadCOM()
        End If
        ' Set last, so field changes made while loading are not tracked as edits.
        _PodemosGrabarAntesDeProbarPuerto = True
    End Sub

    ''' <summary>
    ''' Rebuilds the port list from the registry. It first maps each device's AttachedTo port to its
    ''' FriendlyName, then adds one item per SERIALCOMM value whose name contains Device, choosing
    ''' the icon from that value name. Tag True marks a port with no matching friendly name. If the
    ''' registry can't be read, the framework's serial port names are used instead. Checking the
    ''' item equal to _puerto fires ListView1_ItemChecked.
    ''' </summary>
    Private Sub loadCOM()
        ListView1.Items.Clear()

        Try

            Dim k As RegistryKey, vn As String, cuerda As String
            Dim z As String
            Dim vls As String
            Dim rk As RegistryKey
            Dim sk As RegistryKey

            ' Device class key under ControlSet001; each subkey describes one installed device of
            ' that class. A missing key leaves the map empty and every port gets Tag True.
            rk = Registry.LocalMachine.OpenSubKey("SYSTEM\ControlSet001\Control\Class\{4D36E96D-E325-11CE-BFC1-08002BE10318}", False)
            Dim clavev As New Hashtable
        

            If Not rk Is Nothing Then
                For Each skn As String In rk.GetSubKeyNames()
                    sk = Registry.LocalMachine.OpenSubKey("SYSTEM\ControlSet001\Control\Class\{4D36E96D-E325-11CE-BFC1-08002BE10318}\" + skn, False)
                    ' Subkeys lacking AttachedTo or FriendlyName throw on ToString and are
                    ' skipped. A second subkey naming the same port makes Hashtable.Add throw, so
                    ' the first friendly name is kept.
                    Try
                        Dim clave As String = sk.GetValue("AttachedTo").ToString.ToUpper()
                        Dim vc As String = sk.GetValue("FriendlyName").ToString()
                        clavev.Add(clave, vc)
                    Catch ex As Exception
                        ' Sin driver
                    End Try

                Next

            End If

            k = Registry.LocalMachine.OpenSubKey("HARDWARE\DEVICEMAP\SERIALCOMM", False)
            If Not k Is Nothing Then
                For Each vn In k.GetValueNames
                    If InStr(vn, "Device") > 0 Then
                        vls = k.GetValue(vn).ToString
                        ' Drops one trailing non-digit character: a value of COM12x becomes COM12,
                        ' while COM12 stays as it is. An empty value makes Chars(-1) throw, which
                        ' lands in the outer handler and its fallback.
                        z = vls.Chars(vls.Length - 1)
                        cuerda = CStr(vls)
                        If Asc(z) < 48 Or Asc(z) > 57 Then
                            cuerda = Mid(cuerda, 1, cuerda.Length - 1)
                        End If

                        ' Value names containing bthmodem or porte get the Bluetooth icon, usbser
                        ' the USB icon, and anything else the serial port icon; the four branches
                        ' otherwise do the same work.
                        If InStr(vn.ToLower, "bthmodem") > 0 Then
                            Dim lv As ListViewItem = ListView1.Items.Add(cuerda, 3)
                            ' Tag False means a friendly name was found for this port; Tag True
                            ' means none was found, which EscribirDatos saves as wait_portadora
                            ' si.
                            If clavev.ContainsKey(cuerda) Then
                                lv.SubItems.Add(clavev(cuerda))
                                lv.Tag = False
                            Else
                                lv.SubItems.Add("")
                                lv.Tag = True
                            End If
                            ' Checking here fires ListView1_ItemChecked, which also writes this
                            ' item's text back into _puerto.
                            If cuerda = _puerto.ToUpper() Then
                                lv.Checked = True
                                lv.EnsureVisible()
                            End If

                            lv = Nothing
                        ElseIf InStr(vn.ToLower, "porte") > 0 Then
                            Dim lv As ListViewItem = ListView1.Items.Add(cuerda, 3)
                            If clavev.ContainsKey(cuerda) Then
                                lv.SubItems.Add(clavev(cuerda))
                                lv.Tag = False
                            Else
                                lv.SubItems.Add("")
                                lv.Tag = True
                            End If
                            If cuerda = _puerto.ToUpper() Then
                                lv.Checked = True
                                lv.EnsureVisible()
                            End If

                            lv = Nothing
                        ElseIf InStr(vn.ToLower, "usbser") > 0 Then
                            Dim lv As ListViewItem = ListView1.Items.Add(cuerda, 4)
                            If clavev.ContainsKey(cuerda) Then
                                lv.SubItems.Add(clavev(cuerda))
                                lv.Tag = False
                            Else
                                lv.SubItems.Add("")
                                lv.Tag = True

                            End If
                            If cuerda = _puerto.ToUpper() Then
                                lv.Checked = True
                                lv.EnsureVisible()
                            End If
                            lv = Nothing
                        Else
                            Dim lv As ListViewItem = ListView1.Items.Add(cuerda, 2)
                            If clavev.ContainsKey(cuerda) Then
                                lv.SubItems.Add(clavev(cuerda))

                                lv.Tag = False
                            Else
                                lv.SubItems.Add("")
                                lv.Tag = True
                            End If
                            If cuerda = _puerto.ToUpper() Then
                                lv.Checked = True
                                lv.EnsureVisible()
                            End If
                            lv = Nothing
                        End If
                    End If
                Next
                ' The stored port is not present on this machine, so it is added anyway, checked,
                ' and the profile keeps its port. Its Tag stays unset, which EscribirDatos writes
                ' as no.
                If ListView1.CheckedItems.Count = 0 AndAlso _puerto <> "" Then
                    Dim lv As ListViewItem = ListView1.Items.Add(_puerto.ToUpper(), 2)

                lv.SubItems.Add("")
                lv.Checked = True
                lv.EnsureVisible()
                lv = Nothing
            End If
            Else
                ' Without a SERIALCOMM key, only the stored port, if any, is listed.
                If _puerto <> "" Then
                    Dim lv As ListViewItem = ListView1.Items.Add(_puerto.ToUpper(), 2)

                    lv.SubItems.Add("")
                    lv.Checked = True
                    lv.EnsureVisible()
                    lv = Nothing
            End If
            End If
        Catch ez As System.Security.SecurityException
            ' Without registry access, the framework's port names are listed instead, all with the
            ' serial icon and Tag True. Items added before the exception remain in the list.
            Try
                For Each ports As String In My.Computer.Ports.SerialPortNames
                    Dim lv As ListViewItem = ListView1.Items.Add(ports, 2)
                    lv.SubItems.Add("")
                    lv.Tag = True
                    If ports = _puerto.ToUpper() Then
                        lv.Checked = True
                        lv.EnsureVisible()
                    End If

                    lv = Nothing
                Next
            Catch ex5 As Exception

        End Try
        Catch myerror As Exception

            ' Same fallback for any other failure, including an empty SERIALCOMM value.
            Try
                For Each ports As String In My.Computer.Ports.SerialPortNames
                    Dim lv As ListViewItem = ListView1.Items.Add(ports, 2)
                lv.SubItems.Add("")
                lv.Tag = True
                If ports = _puerto.ToUpper() Then
                    lv.Checked = True
                    lv.EnsureVisible()
                End If

                lv = Nothing
            Next
            Catch ex5 As Exception

            End Try

        End Try
    End Sub
    ''' <summary>
    ''' Handles both radio buttons: the notification command is editable only with RadioButton3, the
    ''' same condition validacion uses to require it.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton3.CheckedChanged
        txtComandoMensajesNotificacion.Enabled = RadioButton3.Checked
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Nothing is saved unless every check passes, and the form closes only after a successful
        ' save.
        If validacion() Then
            If SalvarPerfil() Then
                ' A non-empty _NombrePerfil means a stored profile was opened, or a test has just
                ' saved this one, so listeners update an entry instead of adding one.
                If _NombrePerfil.Trim <> "" Then
                    RaiseEvent modifyPerfil(txtNombre.Text, txtDescripcion.Text, IIf(ListView1.CheckedItems.Count = 0, "", ListView1.CheckedItems(0).Text))
                Else
                    RaiseEvent newPerfil(txtNombre.Text, txtDescripcion.Text, IIf(ListView1.CheckedItems.Count = 0, "", ListView1.CheckedItems(0).Text))
                End If
                Me.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks fields in a fixed order and stops at the first failure: it switches to the tab
    ''' holding the field, focuses it and shows a message. The command fields are compared with an
    ''' empty string without trimming, so a field of only spaces passes; only the name is trimmed.
    ''' </summary>
    Private Function validacion() As Boolean

        If txtNombre.Text.Trim = "" Then
            Me.TabControl1.SelectedTab = TabPage1
            txtNombre.Focus()
            MsgBox("Especifique el nombre del Perfil", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        ' Exactly one port must be checked, because EscribirDatos reads CheckedItems(0) without
        ' checking it again.
        If ListView1.CheckedItems.Count <> 1 Then
            Me.TabControl1.SelectedTab = TabPage1
            ListView1.Focus()
            MsgBox("Especifique el puerto asociado del móvil", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        If txtComandoFabricante.Text = "" Then
            Me.TabControl1.SelectedTab = TabPage1
            txtComandoFabricante.Focus()
            MsgBox("Especifique un comando para el fabricante, por defecto AT+CMGI", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        If txtMATCHFabricante.Text = "" Then
            Me.TabControl1.SelectedTab = TabPage1
            txtMATCHFabricante.Focus()
            MsgBox("Especifique la expresión de busqueda para el comando del fabricante, por defecto AT+CMGI", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        If txtComandoCFGAgenda.Text = "" Then
            Me.TabControl1.SelectedTab = TabPage2
            txtComandoCFGAgenda.Focus()
            MsgBox("Especifique un comando para leer la configuración de la Agenda", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        If txtMATCHCFGAgenda.Text = "" Then
            Me.TabControl1.SelectedTab = TabPage2
            txtMATCHCFGAgenda.Focus()
            MsgBox("Especifique la expresión de busqueda para el comando configuración de Agenda", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If

        ' The four position fields must be at least 1, while the block size checked further down
        ' may be 0.
        If npTamAgendaIni.Value < 1 Then
            Me.TabControl1.SelectedTab = TabPage2
            npTamAgendaIni.Focus()
            MsgBox("Valor incorrecto", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        If npTamAgenda.Value < 1 Then
            Me.TabControl1.SelectedTab = TabPage2
            npTamAgenda.Focus()
            MsgBox("Valor incorrecto", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        If npTamAgendaNombre.Value < 1 Then
            Me.TabControl1.SelectedTab = TabPage2
            npTamAgendaNombre.Focus()
            MsgBox("Valor incorrecto", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        If npTamAgendaMovil.Value < 1 Then
            Me.TabControl1.SelectedTab = TabPage2
            npTamAgendaMovil.Focus()
            MsgBox("Valor incorrecto", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If


        If txtComandoLeerAgenda.Text = "" Then
            Me.TabControl1.SelectedTab = TabPage2
            txtComandoLeerAgenda.Focus()
            MsgBox("Especifique un comando para leer la Agenda", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        If txtMATCHLeerAgenda.Text = "" Then
            Me.TabControl1.SelectedTab = TabPage2
            txtMATCHLeerAgenda.Focus()
            MsgBox("Especifique la expresión de busqueda para el comando leer Agenda", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        If txtComandoEscribirAgenda.Text = "" Then
            Me.TabControl1.SelectedTab = TabPage2
            txtComandoEscribirAgenda.Focus()
            MsgBox("Especifique un comando para escribir en la Agenda", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        If txtComandoBorrarAgenda.Text = "" Then
            Me.TabControl1.SelectedTab = TabPage2
            txtComandoBorrarAgenda.Focus()
            MsgBox("Especifique un comando para eliminar contacto de la Agenda", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        If txtCodificacionMovil.Text = "" Then
            Me.TabControl1.SelectedTab = TabPage2
            txtCodificacionMovil.Focus()
            MsgBox("Especifique la entrada de codificación de su Agenda", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        If txtComandoMensajesFormato.Text = "" Then
            Me.TabControl1.SelectedTab = TabPage3
            txtComandoMensajesFormato.Focus()
            MsgBox("Especifique un comando para determinar el formato de los mensajes", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        ' The notification and read commands are required only when RadioButton3 is chosen.
        If RadioButton3.Checked AndAlso txtComandoMensajesNotificacion.Text = "" Then
            Me.TabControl1.SelectedTab = TabPage3
            txtComandoMensajesNotificacion.Focus()
            MsgBox("Especifique un comando para notificación de nuevos mensajes", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        If RadioButton3.Checked AndAlso txtComandoMensajesLeer.Text = "" Then
            Me.TabControl1.SelectedTab = TabPage3
            txtComandoMensajesLeer.Focus()
            MsgBox("Especifique un comando para leer mensajes", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If
        If NumericUpDown1.Value < 0 Then
            Me.TabControl1.SelectedTab = TabPage4
            NumericUpDown1.Focus()
            MsgBox("El bloque especificado no es correcto.", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End If

        ' Only the manufacturer pattern is compiled here; an invalid pattern throws
        ' ArgumentException and stops the save on whatever tab is current.
        Try
            Dim a As New System.Text.RegularExpressions.Regex(txtMATCHFabricante.Text)

        Catch ex As Exception
            txtMATCHFabricante.Focus()
            MsgBox("La cadena de busqueda es incorrecta", MsgBoxStyle.Exclamation, ApplicationName)
            validacion = False
            Exit Function
        End Try
        ' For a stored profile, the duplicate lookup runs only when the name changed other than in
        ' case, so renaming Perfil1 to PERFIL1 is allowed. For a new profile, the lookup always
        ' runs.
        Dim c As New clsPerfilesMoviles(txtNombre.Text)
        If _NombrePerfil <> "" Then
            If _NombrePerfil.ToLower <> txtNombre.Text.ToLower Then
                If c.ExistePerfil() Then
                    Me.TabControl1.SelectedTab = TabPage1
                    txtNombre.Focus()
                    MsgBox("Este Perfil ya existe, especifique otro nombre", MsgBoxStyle.Exclamation, ApplicationName)
                    c = Nothing
                    validacion = False
                    Exit Function
                End If
            End If
        Else
            If c.ExistePerfil() Then
                Me.TabControl1.SelectedTab = TabPage1
                txtNombre.Focus()
                MsgBox("Este Perfil ya existe, especifique otro nombre", MsgBoxStyle.Exclamation, ApplicationName)
                c = Nothing
                validacion = False
                Exit Function
            End If
        End If

        c = Nothing
        validacion = True
    End Function
    ''' <summary>
    ''' Creates the Cuenta row on the first save and keeps its id in _IdCuenta, so later saves from
    ''' this form reuse it. It then writes every field under the name in txtNombre. It returns
    ''' False, after a message, when either step fails.
    ''' </summary>
    Private Function SalvarPerfil() As Boolean
        If _IdCuenta = 0 Then
            ' New account row filled with placeholder values and named after the profile.
            Dim c As New Cuenta(0)
            c.DR.Item("usuario") = txtNombre.Text
            c.DR.Item("clave") = ""
            c.DR.Item("nombredecuenta") = txtNombre.Text
            c.DR.Item("remitente") = ""
            c.DR.Item("textinicio") = ""
            c.DR.Item("textfinal") = ""
            c.DR.Item("movil") = ""
            c.DR.Item("saldo") = 0
            c.DR.Item("host") = ""
            c.DR.Item("tiporemitente") = 1
            c.DR.Item("controlsaldo") = 0
            c.DR.Item("codcli") = 0
            c.DR.Item("canal") = 1
            c.DR.Item("uid") = 0
            c.DR.Item("TieneRecibidos") = 0
            Dim mdf As Conexiones.MessageDB = c.update
            ' mdf.mensaje shows the database error before the generic message; _IdCuenta stays 0,
            ' so the next attempt tries to create the row again.
            If mdf.HayError Then
                MsgBox(mdf.mensaje)
                MsgBox("Error al crear el perfil", MsgBoxStyle.Exclamation, ApplicationName)
                Return False
            End If
            ' The id assigned by the insert is read back through the dataset that owns the row.
            _IdCuenta = DirectCast(c.DR.Table.DataSet, dataset2).DB.LastInsertId
        End If
        Dim datos As New Hashtable
        Dim p As New clsPerfilesMoviles(txtNombre.Text)

        ' EscribirDatos needs a checked port; validacion has already ensured there is exactly one.
        EscribirDatos(datos)
        p.Datos = datos

        If p.savePerfil Then
            p = Nothing
            Return True
        Else
            MsgBox("Error al crear el perfil", MsgBoxStyle.Exclamation, ApplicationName)
            p = Nothing
            Return False
        End If
    End Function
    ''' <summary>
    ''' Maps form fields to the profile's keys; LeerDatos and loadPeerfilBase read the same names
    ''' back. Hashtable.Add throws on a repeated key, so each new key must be unique in this method.
    ''' </summary>
    Private Sub EscribirDatos(ByRef datos As Hashtable)
        datos.Add("descripcion", txtDescripcion.Text)
        datos.Add("cuenta", _IdCuenta)
        datos.Add("puerto", ListView1.CheckedItems(0).Text)
        ' si when loadCOM found no friendly name for the port (Tag True); no when one was found,
        ' for a manually added port, or when the Tag is unset.
        datos.Add("wait_portadora", IIf(ListView1.CheckedItems(0).Tag, "si", "no"))
        datos.Add("startscript", txtComandoInicio.Text)
        datos.Add("cmd_fabricante", txtComandoFabricante.Text)
        datos.Add("match_fabricante", txtMATCHFabricante.Text)
        datos.Add("cmd_agenda_leer_configuracion", txtComandoCFGAgenda.Text)
        datos.Add("match_agenda_leer_configuracion", txtMATCHCFGAgenda.Text)
        datos.Add("pos_tam_agenda_ini", npTamAgendaIni.Value)
        datos.Add("pos_tam_agenda", npTamAgenda.Value)
        datos.Add("pos_tam_nombre", npTamAgendaNombre.Value)
        datos.Add("pos_tam_movil", npTamAgendaMovil.Value)
        datos.Add("cmd_agenda_leer", txtComandoLeerAgenda.Text)
        datos.Add("match_agenda_leer", txtMATCHLeerAgenda.Text)
        datos.Add("cmd_agenda_escribir", txtComandoEscribirAgenda.Text)
        datos.Add("cmd_agenda_borrar", txtComandoBorrarAgenda.Text)
        datos.Add("codificacion", cmbCodificacion.Text)
        datos.Add("codificacion_movil", txtCodificacionMovil.Text.Trim.ToUpper)
        datos.Add("cmd_sms_recibir_formato", txtComandoMensajesFormato.Text)
        ' 0 stands for no notification command; any other text is the command itself.
        If RadioButton1.Checked Then
            datos.Add("cmd_sms_recibir_notificacion", "0")
        Else
            datos.Add("cmd_sms_recibir_notificacion", txtComandoMensajesNotificacion.Text)
        End If
        datos.Add("cmd_sms_recibir_leer", txtComandoMensajesLeer.Text)
        datos.Add("cmd_sms_mensaje_mt", IIf(chkMT.Checked, "1", "0"))
        ' The storage and deletion keys are written only when one of their radio buttons is
        ' checked; otherwise the key is left out and readers get an empty string.
        If rbSlowReadMessagesStorage.Checked Then
            datos.Add("sms_mensaje_read_storage_slow", "1")
        Else
            If rbFastReadMessagesStorage.Checked Then
                datos.Add("sms_mensaje_read_storage_slow", "0")

            End If
        End If

        If RadioButton4.Checked Then
            datos.Add("sms_eliminar_mensaje_movil", "0")
        Else
            If RadioButton5.Checked Then
                datos.Add("sms_eliminar_mensaje_movil", "1")
            End If
        End If

        datos.Add("bloque_agenda", NumericUpDown1.Value)
        datos.Add("log", IIf(chkLog.Checked, "1", "0"))

    End Sub
    ''' <summary>
    ''' Fills the fields from a base profile opened with the constructor's second argument set. It
    ''' leaves puerto, cuenta, both encodings, storage mode and deletion mode as they are, and it
    ''' does not touch _NombrePerfil, so Accept still treats the form as new or existing as before.
    ''' It does nothing when loadPerfil fails.
    ''' </summary>
    Public Sub loadPeerfilBase(ByVal NombrePerfil As String)

        Dim valor As String
        Dim valor2 As String

        Dim p As New clsPerfilesMoviles(NombrePerfil, True)
        If Not p.loadPerfil Then
            Return
        End If

        txtDescripcion.Text = trataDato(p.Datos, "descripcion")
        txtComandoInicio.Text = trataDato(p.Datos, "startscript")
        txtComandoFabricante.Text = trataDato(p.Datos, "cmd_fabricante")
        txtMATCHFabricante.Text = trataDato(p.Datos, "match_fabricante")
       
        txtComandoCFGAgenda.Text = trataDato(p.Datos, "cmd_agenda_leer_configuracion")
        txtMATCHCFGAgenda.Text = trataDato(p.Datos, "match_agenda_leer_configuracion")
        ' Numeric fields take the stored text through implicit conversion; the text must be
        ' numeric and within the control's range, or an exception reaches the caller.
        npTamAgenda.Value = trataDato(p.Datos, "pos_tam_agenda")
        npTamAgendaIni.Value = trataDato(p.Datos, "pos_tam_agenda_ini")
        npTamAgendaNombre.Value = trataDato(p.Datos, "pos_tam_nombre")
        npTamAgendaMovil.Value = trataDato(p.Datos, "pos_tam_movil")
        txtComandoLeerAgenda.Text = trataDato(p.Datos, "cmd_agenda_leer")
        txtMATCHLeerAgenda.Text = trataDato(p.Datos, "match_agenda_leer")

        txtComandoEscribirAgenda.Text = trataDato(p.Datos, "cmd_agenda_escribir")
        txtComandoBorrarAgenda.Text = trataDato(p.Datos, "cmd_agenda_borrar")

        txtComandoMensajesFormato.Text = trataDato(p.Datos, "cmd_sms_recibir_formato")
        valor = trataDato(p.Datos, "cmd_sms_recibir_notificacion")
        ' 0 and 1 both select RadioButton1. Any other value, including an empty one for a missing
        ' key, selects RadioButton3 and becomes the command text; an empty command then fails
        ' validacion until one is typed.
        If valor = "0" Then
            RadioButton1.Checked = True
        ElseIf valor = "1" Then
            RadioButton1.Checked = True
        Else
            RadioButton3.Checked = True
            txtComandoMensajesNotificacion.Text = valor
        End If

        txtComandoMensajesLeer.Text = trataDato(p.Datos, "cmd_sms_recibir_leer")

        chkMT.Checked = trataDato(p.Datos, "cmd_sms_mensaje_mt") = "1"

        valor2 = trataDato(p.Datos, "bloque_agenda")
        ' A missing or non-numeric block size becomes 0.
        If Not IsNumeric(valor2) Then
            valor2 = 0
        End If
        NumericUpDown1.Value = valor2
        chkLog.Checked = IIf(trataDato(p.Datos, "log") = "1", True, False)
    End Sub
    ''' <summary>
    ''' Parses a text profile of CRLF-separated lines, each holding a key, a tab and a value:
    ''' cmd_fabricante, a tab and AT+CMGI sets txtComandoFabricante to AT+CMGI. Keys match without
    ''' regard to case. Blank lines, lines without a tab, extra tab-separated fields and unknown
    ''' keys are ignored. Puerto, cuenta, storage mode and deletion mode are never set here.
    ''' </summary>
    Public Sub loadPeerfilBaseSchema(ByVal perfil As String)

        Dim linea As String
        Dim d() As String
        For Each linea In Split(perfil, vbCrLf)
            If linea.Trim <> "" Then
                d = linea.Split(vbTab)
                If d.Length > 1 Then
                    Select Case d(0).ToLower
                        Case "descripcion" : txtDescripcion.Text = d(1)
                        Case "startscript" : txtComandoInicio.Text = d(1)
                        Case "cmd_fabricante" : txtComandoFabricante.Text = d(1)
                        Case "match_fabricante" : txtMATCHFabricante.Text = d(1)
                        Case "cmd_agenda_leer_configuracion" : txtComandoCFGAgenda.Text = d(1)
                        Case "match_agenda_leer_configuracion" : txtMATCHCFGAgenda.Text = d(1)
                        Case "pos_tam_agenda" : npTamAgenda.Value = d(1)
                        Case "pos_tam_agenda_ini" : npTamAgendaIni.Value = d(1)
                        Case "pos_tam_nombre" : npTamAgendaNombre.Value = d(1)
                        Case "pos_tam_movil" : npTamAgendaMovil.Value = d(1)
                        Case "cmd_agenda_leer" : txtComandoLeerAgenda.Text = d(1)
                        Case "match_agenda_leer" : txtMATCHLeerAgenda.Text = d(1)
                        ' Errors while setting the combo's text are ignored, and parsing continues
                        ' with the next line.
                        Case "codificacion"
                            Try
                                cmbCodificacion.Text = d(1)
                            Catch err As Exception

                            End Try
                        Case "codificacion_movil" : txtCodificacionMovil.Text = d(1)
                        Case "cmd_agenda_escribir" : txtComandoEscribirAgenda.Text = d(1)
                        Case "cmd_agenda_borrar" : txtComandoBorrarAgenda.Text = d(1)
                        Case "cmd_sms_recibir_formato" : txtComandoMensajesFormato.Text = d(1)
                        Case "cmd_sms_recibir_notificacion"
                            If d(1) = "0" Then
                                RadioButton1.Checked = True
                            ElseIf d(1) = "1" Then
                                RadioButton1.Checked = True
                            Else
                                RadioButton3.Checked = True
                                txtComandoMensajesNotificacion.Text = d(1)
                            End If

                        Case "cmd_sms_recibir_leer" : txtComandoMensajesLeer.Text = d(1)
                        Case "cmd_sms_mensaje_mt" : chkMT.Checked = (d(1) = "1")

                        ' Numeric keys convert implicitly; a non-numeric or out-of-range value
                        ' throws out of this method, leaving later lines unread.
                        Case "bloque_agenda" : NumericUpDown1.Value = d(1)
                        Case "log" : chkLog.Checked = (d(1) = "1")

                    End Select
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Loads the profile named _NombrePerfil and copies its stored keys into the form, plus _puerto
    ''' and _IdCuenta for loadCOM and SalvarPerfil. It returns without changing anything when
    ''' loadPerfil fails.
    ''' </summary>
    Private Sub LeerDatos()

        Dim p As New clsPerfilesMoviles(_NombrePerfil)
        If Not p.loadPerfil Then
            Return
        End If
        txtDescripcion.Text = trataDato(p.Datos, "descripcion")
        _puerto = trataDato(p.Datos, "puerto")
        ' Stored as text and converted to Long; a non-zero id makes SalvarPerfil skip creating a
        ' Cuenta row.
        _IdCuenta = trataDato(p.Datos, "cuenta")

        txtComandoInicio.Text = trataDato(p.Datos, "startscript")
        txtComandoFabricante.Text = trataDato(p.Datos, "cmd_fabricante")
        txtMATCHFabricante.Text = trataDato(p.Datos, "match_fabricante")
       
        txtComandoCFGAgenda.Text = trataDato(p.Datos, "cmd_agenda_leer_configuracion")
        txtMATCHCFGAgenda.Text = trataDato(p.Datos, "match_agenda_leer_configuracion")
        npTamAgenda.Value = trataDato(p.Datos, "pos_tam_agenda")
        ' Profiles without pos_tam_agenda_ini default to 1, the minimum validacion accepts.
        npTamAgendaIni.Value = IIf(trataDato(p.Datos, "pos_tam_agenda_ini") = "", 1, trataDato(p.Datos, "pos_tam_agenda_ini"))
        npTamAgendaNombre.Value = trataDato(p.Datos, "pos_tam_nombre")
        npTamAgendaMovil.Value = trataDato(p.Datos, "pos_tam_movil")
        txtComandoLeerAgenda.Text = trataDato(p.Datos, "cmd_agenda_leer")
        txtMATCHLeerAgenda.Text = trataDato(p.Datos, "match_agenda_leer")
        txtComandoEscribirAgenda.Text = trataDato(p.Datos, "cmd_agenda_escribir")
        txtComandoBorrarAgenda.Text = trataDato(p.Datos, "cmd_agenda_borrar")

        ' Errors from the encoding fields are swallowed. The Tag gets the phone's encoding value,
        ' so Load keeps it instead of setting its default list.
        Try
            cmbCodificacion.Text = trataDato(p.Datos, "codificacion")
            cmbCodificacion.Tag = trataDato(p.Datos, "codificacion_movil")
            txtCodificacionMovil.Text = trataDato(p.Datos, "codificacion_movil")
        Catch ex As Exception

        End Try

        txtComandoMensajesFormato.Text = trataDato(p.Datos, "cmd_sms_recibir_formato")
        Dim valor As String = trataDato(p.Datos, "cmd_sms_recibir_notificacion")
        If valor = "0" Then
            RadioButton1.Checked = True
        ElseIf valor = "1" Then
            RadioButton1.Checked = True
        Else
            RadioButton3.Checked = True
            txtComandoMensajesNotificacion.Text = valor
        End If
        txtComandoMensajesLeer.Text = trataDato(p.Datos, "cmd_sms_recibir_leer")

        ' A missing value, or any value other than 1, selects the fast read.
        valor = trataDato(p.Datos, "sms_mensaje_read_storage_slow")
        If valor = "1" Then
            rbSlowReadMessagesStorage.Checked = True
        Else
            rbFastReadMessagesStorage.Checked = True
        End If

        ' Deletion defaults to RadioButton4, which EscribirDatos writes back as 0.
        Dim valor2 As String = trataDato(p.Datos, "sms_eliminar_mensaje_movil")
        If valor2 = "1" Then
            RadioButton5.Checked = True
        Else
            RadioButton4.Checked = True
        End If

        ' An empty block size means 0.
        If trataDato(p.Datos, "bloque_agenda") = "" Then
            NumericUpDown1.Value = 0
        Else
            NumericUpDown1.Value = trataDato(p.Datos, "bloque_agenda")
        End If

        chkMT.Checked = (trataDato(p.Datos, "cmd_sms_mensaje_mt") = "1")
        chkLog.Checked = (trataDato(p.Datos, "log") = "1")

    End Sub

    ''' <summary>
    ''' Returns the stored value converted to String, or an empty string when the key is absent, so
    ''' callers test missing keys against an empty string.
    ''' </summary>
    Private Function trataDato(ByVal datos As Hashtable, ByVal clave As String) As String
        If datos.ContainsKey(clave) Then
            Return datos(clave)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Keeps a single checked port: the previously checked item is unchecked, which raises this
    ''' handler again with Checked False and returns at once. The first time, lvaxu is Nothing and
    ''' the exception is ignored.
    ''' </summary>
    Private Sub ListView1_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListView1.ItemChecked
        If e.Item.Checked = False Then
            Exit Sub
        End If
        Try
            lvaxu.Checked = False
        Catch ex As Exception

        End Try
        lvaxu = e.Item
        ' The checked text becomes _puerto; after Load, this also marks the profile for saving
        ' before the next test.
        _puerto = e.Item.Text

        If _PodemosGrabarAntesDeProbarPuerto Then
            _GrabarAntesDeProbarPuerto = True
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefrescar.Click
        loadCOM()
    End Sub

    ''' <summary>
    ''' Adds a typed port name and checks it, which unchecks the previous one through
    ''' ListView1_ItemChecked. Cancel or empty input returns an empty string and adds nothing.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPuerto.Click
        Dim puerto As String = InputBox("Escriba el puerto que desea agregar manualmente:", ApplicationName)
        If puerto = "" Then Exit Sub

        Dim lv As ListViewItem = ListView1.Items.Add(puerto, 2)
        ' Tag False saves this port with wait_portadora no.
        lv.Tag = False
        lv.SubItems.Add("")
        lv.Checked = True
        lv.EnsureVisible()
        lv = Nothing
        _puerto = puerto
        ' A manually added port can be tested right away; the test still saves first when the flag
        ' is set.
        btnTest.Enabled = True
    End Sub

    ''' <summary>
    ''' Makes sure the stored profile matches the form, then opens a fresh connection from the
    ''' stored profile and shows the progress dialog modally. rs232_EstadoAbierto and
    ''' rs232_ConectadoAMovil update that dialog with the outcome.
    ''' </summary>
    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        If _GrabarAntesDeProbarPuerto Then
            ' rs232.loadPerfil below reads the profile by this name from storage, not from the
            ' form, so unsaved edits would not be tested. After this assignment, validacion takes
            ' the existing-profile branch; a profile first saved here is still announced as new.
            Dim nuevo As Boolean = _NombrePerfil.Trim = ""
            ' Assigned before the prompt, so it stays set even if the user declines or validation
            ' fails.
            _NombrePerfil = txtNombre.Text
            If MsgBox("Para probar la conexión, debe guardar los datos del perfil." & vbCrLf & "¿Desea almacenar los cambios?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNoCancel, ApplicationName) <> MsgBoxResult.Yes Then
                Return
            End If
            ' The flag is not cleared after saving, so each later test in this form asks to save
            ' again.
            If validacion() Then
                If SalvarPerfil() Then
                    If Not nuevo Then
                        RaiseEvent modifyPerfil(txtNombre.Text, txtDescripcion.Text, IIf(ListView1.CheckedItems.Count = 0, "", ListView1.CheckedItems(0).Text))
                    Else
                        RaiseEvent newPerfil(txtNombre.Text, txtDescripcion.Text, IIf(ListView1.CheckedItems.Count = 0, "", ListView1.CheckedItems(0).Text))
                    End If
                Else
                    Return
                End If
            Else
                Return
            End If
        End If

        ' Each test replaces the connection; btnTestAgenda later uses whichever one this leaves.
        If Not rs232 Is Nothing Then
            rs232.close()
        End If
        rs232 = New garverix.RS232.AT_MOBILE_CLASS(Me)
        rs232.loadPerfil(_NombrePerfil)
        rs232.Connect()

        ' The event handlers reach this dialog through frmProcess and wrap their updates in Try,
        ' since Connect runs before the dialog exists.
        frmProcess = New frmProcessConnectMovil()
        frmProcess.Label1.Text = "Conectando ..."
        frmProcess.Label2.Text = "Espere mientras Melbeto Mensajes SMS conecta con móvil: " & txtNombre.Text
        frmProcess.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Only this field, the manufacturer command, its pattern and the port choice mark the profile
    ''' as needing a save before a test.
    ''' </summary>
    Private Sub txtComandoInicio_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComandoInicio.TextChanged
        If _PodemosGrabarAntesDeProbarPuerto Then
            _GrabarAntesDeProbarPuerto = True
        End If
    End Sub

    Private Sub txtComandoFabricante_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComandoFabricante.TextChanged
        If _PodemosGrabarAntesDeProbarPuerto Then
            _GrabarAntesDeProbarPuerto = True
        End If
    End Sub

    Private Sub txtMATCHFabricante_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMATCHFabricante.TextChanged
        If _PodemosGrabarAntesDeProbarPuerto Then
            _GrabarAntesDeProbarPuerto = True
        End If
    End Sub
    ''' <summary>
    ''' On success, reports the device description and enables the dialog's button. On failure,
    ''' reports the problem and closes the connection.
    ''' </summary>
    Private Sub rs232_ConectadoAMovil(ByVal conectado As Boolean, ByVal descripcion As String) Handles rs232.ConectadoAMovil
        If conectado Then
            Try
                frmProcess.Label1.Text = "Conexión al Móvil establecida."
                frmProcess.Label2.Text = "Conectado a " & descripcion & ""
                frmProcess.Button1.Visible = True
                frmProcess.Button1.Enabled = True
            Catch ex As Exception

            End Try
        Else
            Try
                frmProcess.Label1.Text = "No es posible conectar con el Móvil."
                frmProcess.Label2.Text = "Revise la conexión con su móvil y reiniciela si es necesario."
                frmProcess.Button1.Visible = True
                frmProcess.Button1.Enabled = True
            Catch ex As Exception

            End Try
            rs232.close()
        End If
    End Sub

    ''' <summary>
    ''' Closes the connection when the form closes; Disposed closes it again and ignores any error.
    ''' </summary>
    Private Sub closingMe(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Not rs232 Is Nothing Then
            rs232.close()
        End If
    End Sub

    Private Sub cmbCodificacion_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCodificacion.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' When the port opens, DispositivoCorrectoTest checks the device; when it does not open, the
    ''' failure is shown without closing rs232.
    ''' </summary>
    Private Sub rs232_EstadoAbierto(ByVal abierto As Boolean) Handles rs232.EstadoAbierto

        If abierto Then
            rs232.DispositivoCorrectoTest()
        Else
            Try
                frmProcess.Label1.Text = "No es posible conectar con el Móvil."
                frmProcess.Label2.Text = "Revise la conexión con su móvil y reiniciela si es necesario."
                frmProcess.Button1.Visible = True
                frmProcess.Button1.Enabled = True
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' The agenda test needs the connection left by a test from btnTest that is still reported as
    ''' connected.
    ''' </summary>
    Private Sub btnTestAgenda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestAgenda.Click
        If Not rs232 Is Nothing Then
            If rs232.IsConnectToMovil Then
                TestAgenda()
            Else
                MsgBox("Realice una prueba de conexión para realizar el Test (Pestaña General).", MsgBoxStyle.Exclamation, ApplicationName)

            End If
        Else
            MsgBox("Realice una prueba de conexión para realizar el Test (Pestaña General).", MsgBoxStyle.Exclamation, ApplicationName)

        End If
    End Sub

    ''' <summary>
    ''' Selects the phone memory (ME) and then the SIM (SM) phonebook, runs the configured command
    ''' for each and takes group 2 of the configured pattern as its size. It then lists the
    ''' character sets the phone reports. Each part is skipped if its command fails, and errors
    ''' inside a part are swallowed. The phonebook left selected afterwards is SM.
    ''' </summary>
    Private Sub TestAgenda()
        Dim t As String = ""
        If rs232.comandoGenerico("at+cpbs=""ME""", 4) Then
            If rs232.comandoGenerico(txtComandoCFGAgenda.Text, 4) Then
                Try
                    ' The pattern is compiled here rather than in validacion; an invalid one just
                    ' leaves this line out of the report.
                    Dim a As New System.Text.RegularExpressions.Regex(txtMATCHCFGAgenda.Text)
                    Dim c As System.Text.RegularExpressions.Match = a.Match(rs232.Respuesta)
                    t &= "Tamaño de la Agenda Móvil: " & c.Groups.Item(2).Value
                Catch ex As Exception

                End Try
            End If
        End If
        If rs232.comandoGenerico("at+cpbs=""SM""", 4) Then
            If rs232.comandoGenerico(txtComandoCFGAgenda.Text, 4) Then
                Try
                    Dim a As New System.Text.RegularExpressions.Regex(txtMATCHCFGAgenda.Text)
                    Dim c As System.Text.RegularExpressions.Match = a.Match(rs232.Respuesta)
                    t &= vbCrLf & "Tamaño de la Agenda SIM: " & c.Groups.Item(2).Value & vbCrLf
                Catch ex As Exception

                End Try
            End If
        End If
        If rs232.comandoGenerico("at+cscs=?", 4) Then
            Dim car As String = ""
            Try
                ' Mid from position 7 drops the first six characters. For a reply of +CSCS:
                ' ("GSM","UCS2"), removing the brackets and quotes and trimming leaves GSM,UCS2,
                ' which is listed as two lines.
                car = Mid(rs232.Respuesta.ToUpper, 7).Replace("(", "").Replace(")", "").Replace("""", "").Trim
                t &= vbCrLf & "Codificaciones permitidas:"
                For Each valor As String In car.Split(",")
                    t &= vbCrLf & vbTab & "- " & valor
                Next
            Catch ex As Exception

            End Try
        End If
        ' The report is shown only if at least one part produced text.
        If t <> "" Then
            MsgBox(t)
        End If

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

End Class
