''' <summary>
''' Lists the stored MensajePredefinido texts. Picking one (Seleccionar or double click) hands
''' its text to Agregar and closes.
''' </summary>
Public Class frmSelectMensajePredefinido

    Event Agregar(ByVal texto As String)

    Private Sub frmSelectMensajePredefinido_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each mensaje As MensajePredefinido In New MensajesPredefinidos
            lstMensajes.Items.Add(mensaje.DR.Item("Mensaje").ToString)
        Next
    End Sub

    Private Sub seleccionar()
        If lstMensajes.SelectedIndex < 0 Then Exit Sub
        RaiseEvent Agregar(CStr(lstMensajes.SelectedItem))
        Me.Close()
    End Sub

    Private Sub btnSeleccionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeleccionar.Click
        seleccionar()
    End Sub

    Private Sub lstMensajes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMensajes.DoubleClick
        seleccionar()
    End Sub

    Private Sub lstMensajes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMensajes.SelectedIndexChanged
        btnSeleccionar.Enabled = lstMensajes.SelectedIndex >= 0
    End Sub
End Class
