''' <summary>
''' Shows one received message: header lines (name, value) and the text. Cerrar returns
''' DialogResult.Yes, which the caller takes as "read"; Responder asks the caller to reply.
''' </summary>
Public Class frmMensajeRecibido

    Event Responder()

    ''' <summary>
    ''' Values may come straight from a DataRow; DBNull shows as empty.
    ''' </summary>
    Public Sub newHeader(ByVal nombre As String, ByVal valor As Object)
        lvCabecera.Items.Add(nombre).SubItems.Add(Convert.ToString(valor))
    End Sub

    Public Sub Mensaje(ByVal texto As String)
        txtMensaje.Text = texto
    End Sub

    Private Sub btnResponder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResponder.Click
        RaiseEvent Responder()
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub
End Class
