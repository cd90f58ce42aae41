''' <summary>
''' Publishes the contacts of a local group to a web list of the given account through
''' clsSendSMS.PublicarLista. cargar must be called before the dialog is shown.
''' </summary>
Public Class frmPublicarListaWeb

    Private _Lista As Lista
    Private _IdCuenta As Long

    Public Sub cargar(ByVal idLista As Long, ByVal idCuenta As Long)
        _Lista = New Lista(idLista)
        _IdCuenta = idCuenta
        ' The web list takes the group's name unless the user changes it.
        txtNombreWeb.Text = _Lista.DR("Nombre")
        lblInfo.Text = "Se publicarán los contactos del grupo '" & _Lista.Texto & "' en una Lista WEB de la cuenta."
    End Sub

    Private Sub btnPublicar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPublicar.Click
        If txtNombreWeb.Text.Trim = "" Then
            MsgBox("El nombre de la Lista WEB no puede estar vacío.", MsgBoxStyle.Exclamation, ApplicationName)
            Exit Sub
        End If
        Dim cuenta As New Cuenta(_IdCuenta)
        If _IdCuenta <= 0 OrElse cuenta.DR Is Nothing OrElse cuenta.DR.RowState = DataRowState.Detached Then
            MsgBox("Seleccione una cuenta para publicar el grupo.", MsgBoxStyle.Exclamation, ApplicationName)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        btnPublicar.Enabled = False
        Dim s As New clsSendSMS(cuenta)
        Dim ok As Boolean = s.PublicarLista(_Lista, txtNombreWeb.Text.Trim, chkVaciar.Checked)
        Me.Cursor = Cursors.Default
        btnPublicar.Enabled = True

        If ok Then
            MsgBox("Publicación del grupo en la Web finalizada." & vbCrLf & _
                   "Se ha publicado " & s.ResultadoLista.ADD & " nuevos contactos" & _
                   IIf(s.ResultadoLista.UP > 0, " y se ha actualizado " & s.ResultadoLista.UP & " contactos", "") & "." & _
                   IIf(s.ResultadoLista.ERR > 0, vbCrLf & "Se ha detectado " & s.ResultadoLista.ERR & " errores.", ""), _
                   MsgBoxStyle.Information, ApplicationName)
            Me.Close()
        Else
            MsgBox("Fallo en la publicación del grupo en la Web.", MsgBoxStyle.Exclamation, ApplicationName)
        End If
    End Sub
End Class
