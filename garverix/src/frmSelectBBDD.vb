''' <summary>
''' Lets the user choose an existing database file or create a new one, and stores the chosen path
''' in user configuration under "pathdb". On load, the form reads that stored path into the text
''' box. Accepting writes the box's text back, while the create button builds a new database
''' structure at a file picked in a save dialog and then saves that path. Both of these also clear
''' "CONTROLENVIO" and delete the perfilesmoviles folder under the program path before closing, so
''' they leave configuration in the same state. Cancel closes without writing anything.
''' </summary>
Public Class frmSelectBBDD

    Private Sub btnOpenBBDD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenBBDD.Click

        ' The current path is used as the dialog's starting location only when it is non-empty;
        ' otherwise the dialog keeps its default location.
        If txtBaseDatos.Text <> "" Then
            OpenFileDialog1.InitialDirectory = txtBaseDatos.Text
        End If

        ' The text changes only on OK, so cancelling keeps the previous path, and nothing is saved
        ' until Aceptar is clicked.
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then txtBaseDatos.Text = OpenFileDialog1.FileName

    End Sub

    Private Sub frmSelectBBDD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.properties1
        ' Images are added in this order so that the indices noted in the trailing comments match
        ' the ImageIndex values assigned below; reordering them would change which icon each
        ' button shows.
        ImageList1.Images.Add(My.Resources.button_cancel)                       'Cancel     0
        ImageList1.Images.Add(My.Resources.button_ok)                           'OK         1
        ImageList1.Images.Add(My.Resources.edit_add)                            'Add        2
        ImageList1.Images.Add(My.Resources.edit_remove)                         'Remove     3
        ImageList1.Images.Add(My.Resources.listas)                              'Listas     4
        ImageList1.Images.Add(My.Resources.folder)                              'folder     5
        btnOpenBBDD.ImageIndex = 5
        btnAceptar.ImageIndex = 1
        Button1.ImageIndex = 2
        btnCancelar.ImageIndex = 0

        Dim CONFIGREGISTRY As New clsConfig
        ' The path shown comes from user-level configuration and is not checked for existence
        ' here.
        Me.txtBaseDatos.Text = CONFIGREGISTRY.read(clsConfig.TipoConfig.usuario, "pathdb")
        Me.txtBaseDatos.Tag = CONFIGREGISTRY.read(clsConfig.TipoConfig.usuario, "pathdb")

        CONFIGREGISTRY = Nothing
    End Sub


    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim CONFIGREGISTRY As New clsConfig
        CONFIGREGISTRY.write(clsConfig.TipoConfig.usuario, "pathdb", Me.txtBaseDatos.Text)
        ' CONTROLENVIO is reset to empty whenever a database path is saved, as Button1_Click also
        ' does.
        CONFIGREGISTRY.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", "")
        CONFIGREGISTRY = Nothing
        'Inicilaizamos prerequisitos y borramos el contenido de la carpeta perfilesmoviel
        'para que la próxima vez se genere de nuevo teniendo en cuenta los nuevos destinatarios
        Dim prereq As New clsPrerequisitos
        Try
            ' The recursive delete removes the whole folder; any failure, including a missing
            ' folder, is swallowed so the form still closes.
            System.IO.Directory.Delete(prereq.PathProgram & "perfilesmoviles", True)
        Catch ex As Exception
            'no hacemos nada, es posible que no exista la carpeta
        End Try
        prereq = Nothing

        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If txtBaseDatos.Text <> "" Then
            SaveFileDialog1.InitialDirectory = txtBaseDatos.Text
        End If
        ' This starts as OK and is switched to Cancel on each early exit below.
        Button1.DialogResult = Windows.Forms.DialogResult.OK

        SaveFileDialog1.FileName = "bdMelbetoMensajes.mdb"

        'abrimos pantalla
        If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Dim CONFIGREGISTRY As clsConfig

            ' For an existing file, the user must confirm. Yes deletes and recreates it; any other
            ' answer exits, leaving the file and the configuration untouched.
            If System.IO.File.Exists(SaveFileDialog1.FileName) Then
                If MsgBox("Esta Base de Datos ya Existe. ¿Desea borrar su contendo?", _
                            MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, ApplicationName) _
                            <> MsgBoxResult.Yes Then
                    Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Exit Sub
                End If
                Try
                    Kill(SaveFileDialog1.FileName)
                    ' Checking existence after Kill catches a delete that did not take effect
                    ' without throwing.
                    If System.IO.File.Exists(SaveFileDialog1.FileName) Then
                        MsgBox("Error al borrar la Base de Datos", MsgBoxStyle.Exclamation, ApplicationName)
                        Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
                        Exit Sub
                    End If
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    Dim CONFIGDB As New clsCreateMDB(SaveFileDialog1.FileName)
                    CONFIGDB.createEstructureCurrentVersion()
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                Catch ex As Exception
                    ' This catch also receives failures from creating the database structure,
                    ' which are reported with the same delete message.
                    MsgBox("Error al borrar la Base de Datos", MsgBoxStyle.Exclamation, ApplicationName)
                    Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Exit Sub
                End Try
            Else
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                Dim CONFIGDB As New clsCreateMDB(SaveFileDialog1.FileName)
                CONFIGDB.createEstructureCurrentVersion()
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If


            ' This is reached only after the structure was created, so the saved path always
            ' points to the new file.
            CONFIGREGISTRY = New clsConfig
            CONFIGREGISTRY.write(clsConfig.TipoConfig.usuario, "pathdb", SaveFileDialog1.FileName)
            CONFIGREGISTRY.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", "")
            CONFIGREGISTRY = Nothing
            'Inicilaizamos prerequisitos y borramos el contenido de la carpeta perfilesmoviel
            'para que la próxima vez se genere de nuevo teniendo en cuenta los nuevos destinatarios
            Dim prereq As New clsPrerequisitos
            Try
                System.IO.Directory.Delete(prereq.PathProgram & "perfilesmoviles", True)
            Catch ex As Exception
                'no hacemos nada, es posible que no exista la carpeta
            End Try
            prereq = Nothing

            Me.Close()
        End If


    End Sub
End Class
