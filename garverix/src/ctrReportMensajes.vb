''' <summary>
''' A user control that queries the dcXMLSend message report for one Cuenta and shows the results
''' one page at a time in UsrListView1. Cargar stores the account and runs the first query.
''' btnConsultar_Click builds a ReportFiltro from the period, order, page-size and report-id
''' controls, then fills the list and lblInfo. Paging state lives in nDesde, the 1-based index of
''' the first row shown; the three links move it and limpiar resets it to 1. Each filter handler
''' calls limpiar, so a change clears the results and restarts paging, except while _Load is False.
''' </summary>
Public Class ctrReportMensajes

    'Define el ultimo reultado devuelto
    Private nDesde As Long = 1
    ''' <summary>
    ''' Starts True, is set False by Cargar, and goes back to True at the end of the Load handler.
    ''' While it is False, limpiar does nothing and the period handlers leave txtBIdReport alone, so
    ''' initialising the controls cannot wipe the first results.
    ''' </summary>
    Private _Load As Boolean = True
    Private _cta As Cuenta

    ''' <summary>
    ''' Must run before any query, because btnConsultar_Click reads the user, password and client
    ''' code from _cta.
    ''' </summary>
    Public Sub Cargar(ByVal cta As Cuenta)

        _Load = False
        _cta = cta
        btnConsultar_Click(Nothing, Nothing)

    End Sub

    Private Sub ctrReportEnvio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Setting the pickers fires their ValueChanged handlers. _Load is set True only
        ' afterwards, so if Cargar already ran, those handlers keep its results.
        dtFInicial.Value = Now
        dtFFinal.Value = Now
        _Load = True
    End Sub

    Private Sub rbFIntervalo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFIntervalo.CheckedChanged
        If _Load Then txtBIdReport.Text = ""
        limpiar()
        ' The date pickers are editable only for the interval period, the only branch that passes
        ' them to the filter.
        dtFInicial.Enabled = rbFIntervalo.Checked
        dtFFinal.Enabled = rbFIntervalo.Checked
    End Sub

    Private Sub btnConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConsultar.Click

        Me.Cursor = Cursors.WaitCursor
        ' Lets the wait cursor repaint before the blocking report call.
        Application.DoEvents()

        UsrListView1.Items.Clear()

        Dim xml As New dcXMLSend.XMLSendClass
        xml.Usuario = _cta.DR("usuario")
        Dim crypt As New clsCrypt(clsCrypt.Providers.Rijndael)
        xml.Clave = crypt.Decrypt(_cta.DR("clave"), "ENCRYPTION_KEY_PLACEHOLDER")
        crypt = Nothing
        xml.CodCli = _cta.DR("codcli")

        Dim filtro As New dcXMLSend.ReportFiltro

        'Asignamos el periodo fecha
        If rbFDia.Checked Then
            filtro.PeriodoFecha = dcXMLSend.ePeriodo.fecha
        ElseIf rbFTodos.Checked Then
            filtro.PeriodoFecha = dcXMLSend.ePeriodo.todos
        ElseIf rbFMes.Checked Then
            filtro.PeriodoFecha = dcXMLSend.ePeriodo.mes
        ElseIf rbFSemana.Checked Then
            filtro.PeriodoFecha = dcXMLSend.ePeriodo.semana
        ElseIf rbFIntervalo.Checked Then
            filtro.PeriodoFecha = dcXMLSend.ePeriodo.intervalo
            filtro.AsignarPeriodoFecha(dtFInicial.Value, dtFFinal.Value)
        End If

        'Parámetros extra
        filtro.Ordenacion = IIf(rbOAsc.Checked, dcXMLSend.eOrden.ascendente, dcXMLSend.eOrden.descendente)
        ' A non-numeric page size falls back to 15. The range and the next and previous steps
        ' repeat this same rule, so all of them must change together.
        filtro.MaxNumeroResultados = IIf(IsNumeric(txtNMens.Text), txtNMens.Text, 15)
        filtro.nDesde = nDesde
        filtro.IdReport = IIf(IsNumeric(txtBIdReport.Text), txtBIdReport.Text, 0)

        ' The back links are set before the call, so they show whenever the page does not start at
        ' row 1, even if the query then fails.
        linkInicio.Visible = nDesde > 1
        linkAnteriores.Visible = linkInicio.Visible

        Dim res As dcXMLSend.ReportResultMensajes = xml.ReportMensajes(filtro)

        If res.Autentificado Then
            If Not res.HayError Then
                If res.nTotal = 0 Then
                    lblInfo.Text = "No hay envíos con estos criterios."
                Else
                    ' Last row shown, capped at nTotal. With page size 15 and 40 in total, nDesde
                    ' 1 gives rows 1 to 15, and nDesde 31 gives 45, which is cut to 40.
                    Dim hasta As Long = nDesde + IIf(IsNumeric(txtNMens.Text), txtNMens.Text, 15) - 1
                    If res.nTotal < hasta Then hasta = res.nTotal


                    lblInfo.Text = res.nTotal & " envíos en Total. Del " & nDesde & " al " & hasta

                    ' With nDesde 31, 10 rows and nTotal 40, the test is 40 >= 41, which is false,
                    ' so the next link hides on the last page.
                    linkSiguientes.Visible = res.nTotal >= nDesde + res.nFilas

                    For Each Mens As dcXMLSend.ReportResulMensajesItem In res.Mensajes
                        Dim it As ListViewItem

                        it = UsrListView1.Items.Add(Mens.Movil)

                        it.SubItems.Add(Mens.NombreContacto)
                        it.SubItems.Add(Mens.EstadoDescripcion)
                        it.SubItems.Add(Mens.NMens)
                        it.SubItems.Add(Mens.FechaEnviado)
                        it.SubItems.Add(Mens.FechaEntregado)
                        it.SubItems.Add(Mens.FechaConfirmacion)
                        it.SubItems.Add(Mens.Remitente)
                        it.SubItems.Add(Mens.TextoMensaje)

                        it.Tag = Mens.idSend
                        it.ToolTipText = Mens.TextoMensaje
                    Next
                End If
            Else
                lblInfo.Text = "Error en la cosulta: " & res.ErrorDescripcion
            End If
        Else
            lblInfo.Text = "Error de acceso: " & res.Comentario
        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub linkSiguientes_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkSiguientes.LinkClicked

        ' Advances by the current page size. Editing txtNMens resets nDesde to 1 through limpiar,
        ' so these steps stay on page boundaries.
        nDesde += IIf(IsNumeric(txtNMens.Text), txtNMens.Text, 15)
        btnConsultar_Click(Nothing, Nothing)

    End Sub

    Private Sub rbFTodos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFTodos.CheckedChanged
        ' Clearing txtBIdReport raises its TextChanged, which also calls limpiar. The direct call
        ' still covers a box that was already empty.
        If _Load Then txtBIdReport.Text = ""
        limpiar()
    End Sub

    Private Sub limpiar()
        If Not _Load Then Exit Sub
        UsrListView1.Items.Clear()
        lblInfo.Text = ""
        ' Because nDesde goes back to 1, any filter change restarts paging from the first row.
        nDesde = 1
        linkSiguientes.Visible = False
        linkInicio.Visible = False
        linkAnteriores.Visible = False
    End Sub

    Private Sub rbFDia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFDia.CheckedChanged
        If _Load Then txtBIdReport.Text = ""
        limpiar()
    End Sub

    Private Sub rbFSemana_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFSemana.CheckedChanged
        If _Load Then txtBIdReport.Text = ""
        limpiar()
    End Sub

    Private Sub rbFMes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFMes.CheckedChanged
        If _Load Then txtBIdReport.Text = ""
        limpiar()
    End Sub

    Private Sub dtFInicial_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtFInicial.ValueChanged
        If _Load Then txtBIdReport.Text = ""
        limpiar()
    End Sub

    Private Sub dtFFinal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtFFinal.ValueChanged
        If _Load Then txtBIdReport.Text = ""
        limpiar()
    End Sub

    Private Sub txtNMens_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNMens.TextChanged
        limpiar()
    End Sub

    Private Sub rbOAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOAsc.CheckedChanged
        limpiar()
    End Sub

    Private Sub rbODes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbODes.CheckedChanged
        limpiar()
    End Sub

    Private Sub linkInicio_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkInicio.LinkClicked
        nDesde = 1
        btnConsultar_Click(Nothing, Nothing)
    End Sub

    Private Sub linkAnteriores_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkAnteriores.LinkClicked
        ' Steps back one page. The link is only visible when nDesde > 1.
        nDesde -= IIf(IsNumeric(txtNMens.Text), txtNMens.Text, 15)
        btnConsultar_Click(Nothing, Nothing)
    End Sub

    Private Sub txtBIdReport_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBIdReport.TextChanged
        limpiar()
    End Sub

End Class
