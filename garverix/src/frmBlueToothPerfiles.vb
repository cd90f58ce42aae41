''' <summary>
''' Lists the mobile profile files stored in the program's "perfilesmoviles" folder, one row per
''' file with name, description and port columns, and shows in bold the row whose file name matches
''' the stored "movilperfil" setting. Add, copy and edit open profile editor dialogs whose newPerfil
''' and modifyPerfil events call back into this form to insert or update rows. The active profile's
''' name and port are kept in the user configuration, and that bold row is how removal recognizes
''' it. ChangePerfil is raised after add, edit and remove so the owner can refresh. Setting
''' Seleccionar makes the form a picker that closes with OK once a profile is chosen.
''' </summary>
Public Class frmBlueToothPerfiles


    ''' <summary>
    ''' Raised after rows are added, edited or removed; btnRemove_Click raises it even when the user
    ''' cancels the confirmation.
    ''' </summary>
    Public Event ChangePerfil()
    ''' <summary>
    ''' When True, activating a row or pressing btnPrincipal stores that profile and closes the form
    ''' with OK instead of staying open.
    ''' </summary>
    Private _Seleccionar As Boolean = False
    Public WriteOnly Property Seleccionar() As Boolean
        Set(ByVal value As Boolean)
            _Seleccionar = value
        End Set
    End Property
#Region " CARGAR DATOS - COMBOS ITEMS "

    ''' <summary>
    ''' Button icons are picked by their position in ImageList1, so the order of the Add calls fixes
    ''' them: 0 cancel, 2 add, 3 remove, 5 properties. Reordering the Add calls changes which icon
    ''' each button shows.
    ''' </summary>
    Private Sub frmBlueToothPerfiles_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = My.Resources.accounts2

        Me.ImageList1.Images.Add(My.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.edit_add)
        Me.ImageList1.Images.Add(My.Resources.edit_remove)
        Me.ImageList1.Images.Add(My.Resources.accounts2)
        Me.ImageList1.Images.Add(My.Resources.properties)

        Me.btnCancelar.ImageIndex = 0
        Me.btnAdd.ImageIndex = 2
        Me.btnRemove.ImageIndex = 3
        Me.btnEdit.ImageIndex = 5

        loadPerfiles()

    End Sub
    Private Sub loadPerfiles()

        UsrListView1.Items.Clear()
        Dim client As New Conexiones.clsConfig
        ' Appending "" turns a missing value into an empty string, so the ToUpper comparison below
        ' does not fail.
        Dim perfilActivo As String = client.read(clsConfig.TipoConfig.usuario, "movilperfil") & "" ' Nothing when no main profile was ever set
        Dim perfilpath As String
        With New clsPrerequisitos
            perfilpath = .PathProgram & "perfilesmoviles"
        End With
        If IO.Directory.Exists(perfilpath) = False Then
            IO.Directory.CreateDirectory(perfilpath)
        End If
        ' If the folder still does not exist, the list is left empty.
        If IO.Directory.Exists(perfilpath) = False Then
            Exit Sub
        End If

        For Each perfilfile As String In IO.Directory.GetFiles(perfilpath)
            perfilfile = IO.Path.GetFileName(perfilfile)

            With UsrListView1.Items.Add(perfilfile)
                ' The comparison ignores case. Bold marks the active profile, and btnRemove_Click
                ' relies on that when it decides whether to reset the configuration.
                If perfilfile.ToUpper = perfilActivo.ToUpper Then
                    .Font = New System.Drawing.Font(UsrListView1.Font, FontStyle.Bold)
                End If

                ' Each row is loaded by its file name. If a loaded profile lacks a key, that
                ' column gets "", so every row has its port at SubItems(2).
                Dim x As New clsPerfilesMoviles(perfilfile)
                If x.loadPerfil Then
                    If x.Datos.ContainsKey("descripcion") Then
                        .SubItems.Add(x.Datos("descripcion"))
                    Else
                        .SubItems.Add("")
                    End If
                    If x.Datos.ContainsKey("puerto") Then
                        .SubItems.Add(x.Datos("puerto"))
                    Else
                        .SubItems.Add("")
                    End If
                Else

                    ' A profile that fails to load gets empty description and port columns, so its
                    ' row still has a port column at index 2.
                    .SubItems.Add("")
                    .SubItems.Add("")
                End If

            End With

        Next

    End Sub

#End Region

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim dialogo As New frmPerfilesBase
        If dialogo.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Only a tree node with a Tag goes on. SelectNode runs on that node before DATA is
            ' passed to the new editor as its base schema.
            If Not dialogo.TreeView1.SelectedNode.Tag Is Nothing Then
                dialogo.SelectNode(dialogo.TreeView1.SelectedNode)
                Dim form As New frmBlueToothPerfil
                form.loadPeerfilBaseSchema(dialogo.DATA)
                AddHandler form.newPerfil, AddressOf Me.nuevoPerfil
                form.ShowDialog()
            End If

        End If
        dialogo = Nothing

    End Sub
    ''' <summary>
    ''' Handles newPerfil from the add and copy editors. It adds the row in the same name,
    ''' description, port layout that loadPerfiles uses.
    ''' </summary>
    Private Sub nuevoPerfil(ByVal n As String, ByVal d As String, ByVal p As String)
        With UsrListView1.Items.Add(n)
            .SubItems.Add(d)
            .SubItems.Add(p)
        End With

        ' A count of 1 means the list was empty before this row, so the new profile becomes the
        ' active one. Reloading then redraws it in bold.
        If UsrListView1.Items.Count = 1 Then
            With New Conexiones.clsConfig
                .write(clsConfig.TipoConfig.usuario, "movil", "1")
                .write(clsConfig.TipoConfig.usuario, "movilpuerto", UsrListView1.Items(0).SubItems(2).Text.ToUpper)
                .write(clsConfig.TipoConfig.usuario, "movilperfil", UsrListView1.Items(0).Text)
            End With
            Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioMovilPredeterminado, "")

            Me.loadPerfiles()
        End If

        RaiseEvent ChangePerfil()

    End Sub

    ''' <summary>
    ''' In selection mode, activating a row saves the selected row's port under "movilpuerto" and
    ''' its name under "movilperfil", then closes with OK. Otherwise it opens the editor.
    ''' </summary>
    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        If _Seleccionar = True Then


            With New Conexiones.clsConfig
                ' The values come from the first selected row, not from the lt argument.
                .write(clsConfig.TipoConfig.usuario, "movilpuerto", UsrListView1.SelectedItems(0).SubItems(2).Text.ToUpper)
                .write(clsConfig.TipoConfig.usuario, "movilperfil", UsrListView1.SelectedItems(0).Text)
            End With
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            Dim modifyPerfil As New frmBlueToothPerfil
            AddHandler modifyPerfil.modifyPerfil, AddressOf Me.modifyPerfil
            modifyPerfil.NombrePerfil = lt.Text
            modifyPerfil.ShowDialog()

        End If


    End Sub

    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        ' Edit and copy need exactly one selected row, remove needs at least one, and btnPrincipal
        ' also needs a non-empty list.
        Me.btnEdit.Enabled = (UsrListView1.SelectedItems.Count = 1)
        Me.btnRemove.Enabled = UsrListView1.SelectedItems.Count > 0
        Me.btnCopy.Enabled = btnEdit.Enabled
        Me.btnPrincipal.Enabled = UsrListView1.Items.Count > 0 And btnEdit.Enabled
    End Sub
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If UsrListView1.SelectedItems.Count = 0 Then
            Me.btnRemove.Enabled = False
            Exit Sub
        End If
        Dim Lt As ListViewItem

        ' The message-box style flags are combined with Or. Only a Yes answer deletes anything.
        If MsgBox("¿Está seguro que desea eliminar los perfiles seleccionados?", _
                  MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
            For Each Lt In UsrListView1.SelectedItems
                Dim perfil As New clsPerfilesMoviles(Lt.Text)

                If perfil.loadPerfil Then
                    ' A profile with an account must lose its account first. For example, cuenta
                    ' "42" parses to 42 and runs "delete from cuentas where canal=1 and
                    ' idcuenta=42". Text that does not parse as a Long skips the delete, and the
                    ' file and row stay.
                    If perfil.Datos.Item("cuenta") <> "" Then
                        Dim idCuenta As Long
                        Dim cuentaValida As Boolean = Long.TryParse(CStr(perfil.Datos.Item("cuenta")), idCuenta)
                        If cuentaValida Then Conexiones.BBDD.consulta("delete from cuentas where canal=1 and idcuenta=" & idCuenta)
                        ' The file is deleted only when the parse worked and the database reported
                        ' no error. Otherwise the profile stays.
                        If cuentaValida AndAlso Not Conexiones.BBDD.ErrorMensajes.HayError Then
                            perfil.borrarPerfil()
                            ' Removing the active profile closes any open mobile connection and
                            ' clears the stored port, profile name and "movil" flag.
                            If Lt.Font.Bold Then
                                If RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.IsConnectToMovil Then RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.close()
                                ' borrar conexiones asociadas al movil
                                With New Conexiones.clsConfig()
                                    .write(clsConfig.TipoConfig.usuario, "movilpuerto", "")
                                    .write(clsConfig.TipoConfig.usuario, "movil", "0")
                                    .write(clsConfig.TipoConfig.usuario, "movilperfil", "")
                                    Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioMovilPredeterminado, "")
                                End With
                            End If
                            ' Once the active row is gone, the first remaining row becomes active.
                            ' For example, if A (bold), B and C are removed down to B and C, B's
                            ' name and port are written and "movil" goes back to "1".
                            If Lt.Font.Bold Then
                                UsrListView1.Items.Remove(Lt)
                                If UsrListView1.Items.Count > 0 Then
                                    With New Conexiones.clsConfig()
                                        .write(clsConfig.TipoConfig.usuario, "movil", "1")
                                        .write(clsConfig.TipoConfig.usuario, "movilpuerto", UsrListView1.Items(0).SubItems(2).Text.ToUpper)
                                        .write(clsConfig.TipoConfig.usuario, "movilperfil", UsrListView1.Items(0).Text)
                                        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioMovilPredeterminado, "")
                                    End With
                                End If
                            Else
                                UsrListView1.Items.Remove(Lt)
                                Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioMovilPredeterminado, "")
                            End If
                        End If

                    Else
                        ' A profile with an empty account value is deleted without touching the
                        ' database.
                        perfil.borrarPerfil()
                        If Lt.Font.Bold Then
                            If RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.IsConnectToMovil Then RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.close()
                            ' borrar conexiones asociadas al movil
                            With New Conexiones.clsConfig()
                                .write(clsConfig.TipoConfig.usuario, "movilpuerto", "")
                                ' This branch clears only the port and profile name. It leaves the
                                ' "movil" flag as it was.
                                .write(clsConfig.TipoConfig.usuario, "movilperfil", "")
                                Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioMovilPredeterminado, "")
                            End With
                        End If
                        UsrListView1.Items.Remove(Lt)
                        ' Lt.Font can still be read after the row is removed, so this test still
                        ' tells whether it was the active profile.
                        If Lt.Font.Bold Then
                            If UsrListView1.Items.Count > 0 Then
                                With New Conexiones.clsConfig()
                                    .write(clsConfig.TipoConfig.usuario, "movilpuerto", UsrListView1.Items(0).SubItems(2).Text.ToUpper)
                                    .write(clsConfig.TipoConfig.usuario, "movilperfil", UsrListView1.Items(0).Text)
                                    Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioMovilPredeterminado, "")
                                End With
                            End If
                        End If

                    End If


                End If
            Next
        End If
        RaiseEvent ChangePerfil()

    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If UsrListView1.SelectedItems.Count = 0 Then
            Me.btnEdit.Enabled = False
            Exit Sub
        End If
        Dim modifyPerfil As New frmBlueToothPerfil
        AddHandler modifyPerfil.modifyPerfil, AddressOf Me.modifyPerfil
        modifyPerfil.NombrePerfil = UsrListView1.SelectedItems(0).Text
        modifyPerfil.ShowDialog()

    End Sub
    ''' <summary>
    ''' Handles modifyPerfil from the edit editor by updating the selected row in place. If no row
    ''' is selected any more, it reloads the whole list and does not raise ChangePerfil.
    ''' </summary>
    Private Sub modifyPerfil(ByVal n As String, ByVal d As String, ByVal p As String)
        If UsrListView1.SelectedItems.Count = 0 Then
            loadPerfiles()
            Exit Sub
        End If
        UsrListView1.SelectedItems(0).Text = n
        UsrListView1.SelectedItems(0).SubItems(1).Text = d
        UsrListView1.SelectedItems(0).SubItems(2).Text = p

        RaiseEvent ChangePerfil()
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        If UsrListView1.SelectedItems.Count = 0 Then
            Me.btnCopy.Enabled = False
            Exit Sub
        End If

        Dim modifyPerfil As New frmBlueToothPerfil
        ' The editor is given the source profile as a copy. Its result comes back through
        ' newPerfil, so a copy is inserted exactly like an added profile.
        modifyPerfil.NombrePerfilCopy = UsrListView1.SelectedItems(0).Text
        AddHandler modifyPerfil.newPerfil, AddressOf Me.nuevoPerfil
        modifyPerfil.ShowDialog()

    End Sub

    ''' <summary>
    ''' Makes the selected row the active profile by storing its port and name. Reloading moves the
    ''' bold to it. Unlike nuevoPerfil, this does not write the "movil" flag.
    ''' </summary>
    Private Sub btnPrincipal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrincipal.Click
        If UsrListView1.SelectedItems.Count = 0 Then Exit Sub
        With New Conexiones.clsConfig
            .write(clsConfig.TipoConfig.usuario, "movilpuerto", UsrListView1.SelectedItems(0).SubItems(2).Text.ToUpper)
            .write(clsConfig.TipoConfig.usuario, "movilperfil", UsrListView1.SelectedItems(0).Text)
        End With

        Me.loadPerfiles()
        Eventos.evento.newLog(Eventos.clsEvent.eModoEvent.CambioMovilPredeterminado, "")
        ' In picker mode, choosing the main profile also ends the dialog with OK.
        If _Seleccionar = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub


End Class
