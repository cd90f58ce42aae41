''' <summary>
''' Edits the received-SMS filter. Aceptar raises Filtrado with every field; an empty string means
''' no condition. The dates travel as short date text, which the caller reads back with CDate.
''' </summary>
Public Class frmFiltroSMSREcibidos

    Event Filtrado(ByVal maxLines As Long, ByVal Remitente As String, ByVal Texto As String, ByVal fechaini As String, ByVal fechafin As String, ByVal noleidos As Boolean)

    Public Sub cargar(ByVal maxLines As Long, ByVal Remitente As String, ByVal Texto As String, ByVal fechaini As String, ByVal fechafin As String, ByVal noleidos As Boolean)
        numMaxLines.Value = Math.Max(numMaxLines.Minimum, Math.Min(numMaxLines.Maximum, maxLines))
        txtRemitente.Text = Remitente
        txtTexto.Text = Texto
        ' The caller applies a date range only when both dates are given.
        chkFechas.Checked = (fechaini <> "" And fechafin <> "")
        If chkFechas.Checked Then
            dtpFechaIni.Value = CDate(fechaini)
            dtpFechaFin.Value = CDate(fechafin)
        End If
        chkNoLeidos.Checked = noleidos
    End Sub

    Private Sub chkFechas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFechas.CheckedChanged
        dtpFechaIni.Enabled = chkFechas.Checked
        dtpFechaFin.Enabled = chkFechas.Checked
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim fechaini As String = ""
        Dim fechafin As String = ""
        If chkFechas.Checked Then
            fechaini = dtpFechaIni.Value.ToShortDateString
            fechafin = dtpFechaFin.Value.ToShortDateString
        End If
        RaiseEvent Filtrado(CLng(numMaxLines.Value), txtRemitente.Text.Trim, txtTexto.Text.Trim, fechaini, fechafin, chkNoLeidos.Checked)
        Me.Close()
    End Sub
End Class
