' Checks the Enviar click for recipients and a message, then walks the semicolon-separated
' recipients; Load supplies the button icons.
Imports garverix.Module1
Public Class frmResponder

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnviar.Click


        If txtDestinatarios.Text = "" Then
            MsgBox("No hay destinatarios", MsgBoxStyle.Critical, ApplicationName)
            ' None stops a modally shown form from closing after a failed check.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        ' Trim makes an all-space message count as empty.
        If Me.CtrEnvioTexto1.Text.Trim = "" Then
            MsgBox("Seleccione el mensaje a enviar", MsgBoxStyle.Exclamation, ApplicationName)
            CtrEnvioTexto1.Focus()
            CtrEnvioTexto1.txtMensaje.Focus()
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If


        Dim numero As String
        ' For example, "123;456" yields "123" then "456"; a trailing semicolon adds an empty
        ' entry.
        For Each numero In txtDestinatarios.Text.Split(";"c)

        Next

    End Sub

    Private Sub frmResponder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Add order sets indexes: 0 is cancel, 1 is mensajes, matching the ImageIndex values
        ' below.
        Me.ImageList1.Images.Add(My.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.mensajes)
        Me.btnEnviar.ImageIndex = 1
        Me.btnCancelar.ImageIndex = 0


    End Sub
End Class
