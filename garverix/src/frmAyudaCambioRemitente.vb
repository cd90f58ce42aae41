''' <summary>
''' Explains how to get a custom sender on the platform, with the account's user name filled in.
''' </summary>
Public Class frmAyudaCambioRemitente

    Public WriteOnly Property NombreUsuario() As String
        Set(ByVal value As String)
            lblAyuda.Text = "Para crear tu remitente, envía al 900.000.000:" & vbNewLine & vbNewLine & _
                "REMITENTE " & value.Trim.ToUpper & " TU_CONTRASEÑA NOMBRE" & vbNewLine & vbNewLine & _
                "Envía este mensaje desde tu móvil, sustituyendo TU_CONTRASEÑA por el dato que corresponda " & _
                "y NOMBRE por el nombre de remitente que quieras tener." & vbNewLine & _
                "Después pulsa el botón ""Actualizar remitentes"" para verlo en la lista."
        End Set
    End Property
End Class
