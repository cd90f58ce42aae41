''' <summary>
''' Explains how to register (or change) the mobile used as sender, with the account's user name
''' filled in.
''' </summary>
Public Class frmAyudaCambioMovil

    Public WriteOnly Property NombreUsuario() As String
        Set(ByVal value As String)
            lblAyuda.Text = "Para registrar o cambiar tu móvil asociado, envía al 900.000.000:" & vbNewLine & vbNewLine & _
                "AUTORIZAR " & value.Trim.ToUpper & " TU_CONTRASEÑA" & vbNewLine & vbNewLine & _
                "desde el móvil que quieras usar. Automáticamente quedará registrado y:" & vbNewLine & _
                "- podrás utilizar tu móvil como remitente de tus mensajes." & vbNewLine & _
                "- podrás recuperar tu contraseña desde tu móvil."
        End Set
    End Property
End Class
