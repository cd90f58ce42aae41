''' <summary>
''' Shows a paged list of send reports for the account chosen in CtrViewCuenta1, fetched through one
''' dcXMLSend.XMLSendClass.ReportEnvio call per query with a filter built from the period radio
''' buttons, date pickers, order buttons and page-size box. The field nDesde holds the 1-based start
''' of the current page: the paging links move it and re-run btnConsultar_Click, while any change to
''' a filter control calls limpiar to clear results and return to the first page. Activating a row
''' opens frmReportMensajes for that report's messages.
''' </summary>
Public Class ctrReportEnvio
    ''' <summary>
    ''' 1-based position of the first result asked for; shared by the query, the three paging links
    ''' and limpiar.
    ''' </summary>
    Dim nDesde As Long = 1

    Private Sub ctrReportEnvio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CtrViewCuenta1.btnRecargar.Visible = False
        Me.dtFInicial.Value = Now
        Me.dtFFinal.Value = Now
    End Sub

    Private Sub rbFIntervalo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFIntervalo.CheckedChanged
        Call limpiar()
        ' The date pickers are editable only while the interval option is selected, and only that
        ' option sends their values.
        Me.dtFInicial.Enabled = Me.rbFIntervalo.Checked
        Me.dtFFinal.Enabled = Me.rbFIntervalo.Checked
    End Sub

    Private Sub btnConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConsultar.Click
        ' With no account selected the button does nothing, so no cursor change or list clearing
        ' happens.
        If CType(Me.CtrViewCuenta1.cmbCuentas.SelectedItem, Cuenta) Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor and the cleared list paint before the blocking service
        ' call.
        Application.DoEvents()
        Me.UsrListView1.Items.Clear()
        Dim x As New dcXMLSend.XMLSendClass
        With CType(Me.CtrViewCuenta1.cmbCuentas.SelectedItem, Cuenta)
            x.Usuario = .DR.Item("usuario")
            Dim cr As New clsCrypt(clsCrypt.Providers.Rijndael)
            ' The stored password is decrypted with the Rijndael provider before being sent.
            x.Clave = cr.Decrypt(.DR.Item("clave"), "ENCRYPTION_KEY_PLACEHOLDER")
            cr = Nothing
            x.CodCli = .DR.Item("codcli")
        End With
        Dim xf As New dcXMLSend.ReportFiltro
        '--- Periodo
        If Me.rbFDia.Checked Then
            xf.PeriodoFecha = dcXMLSend.ePeriodo.Hoy
        ElseIf Me.rbFTodos.Checked Then
            xf.PeriodoFecha = dcXMLSend.ePeriodo.Todos
        ElseIf Me.rbFMes.Checked Then
            xf.PeriodoFecha = dcXMLSend.ePeriodo.MesEnCurso
        ElseIf Me.rbFSemana.Checked Then
            xf.PeriodoFecha = dcXMLSend.ePeriodo.SemanaEnCurso
        ElseIf Me.rbFIntervalo.Checked Then
            xf.PeriodoFecha = dcXMLSend.ePeriodo.Intervalo
            xf.AsignarPeriodoFecha(Me.dtFInicial.Value, Me.dtFFinal.Value)
        End If
        '--- Orden
        xf.Ordenacion = IIf(Me.rbOAsc.Checked, dcXMLSend.eOrden.Ascendente, dcXMLSend.eOrden.Descendente)
        '--- nitems
        xf.MaxNumeroResultados = IIf(IsNumeric(Me.txtNMens.Text), Me.txtNMens.Text, 15)
        '--- Desde
        xf.nDesde = Me.nDesde
        ' The first-page and previous links are visible only when the current page does not start
        ' at 1.
        Me.linkInicio.Visible = (Me.nDesde > 1)
        Me.linkAnteriores.Visible = Me.linkInicio.Visible
        Dim xr As dcXMLSend.ReportResultEnvios = x.ReportEnvio(xf)

        ' Checks run in order: an authentication failure shows Comentario, a service error shows
        ' ErrorDescripcion, and only then are results shown or the empty message written.
        If xr.Autentificado Then
            If Not xr.HayError Then
                If xr.nTotal = 0 Then
                    Me.lblInfo.Text = "No hay envíos con estos criterios."
                Else
                    '--- Info
                    Dim nH As Long = Me.nDesde + IIf(IsNumeric(Me.txtNMens.Text), Me.txtNMens.Text, 15) - 1
                    ' Caps the upper bound at the total; with nDesde 16, page size 15 and nTotal
                    ' 22, the label reads "22 envíos en Total. Del 16 al 22".
                    If xr.nTotal < nH Then nH = xr.nTotal
                    Me.lblInfo.Text = xr.nTotal & " envíos en Total. " & "Del " & Me.nDesde & " al " & nH

                    ' More results exist when the total passes the last row shown; with nDesde 1,
                    ' 15 rows returned and nTotal 40, 40 >= 16 shows the link.
                    Me.linkSiguientes.Visible = (xr.nTotal >= Me.nDesde + xr.nFilas)
                    For Each f As dcXMLSend.ReportResultEnviosItem In xr.Envios
                        Dim lt As ListViewItem = Me.UsrListView1.Items.Add(f.IdReport)
                        lt.SubItems.Add(f.Estado)
                        lt.SubItems.Add(f.FechaEnviado)
                        lt.SubItems.Add(f.TotalMensajes)
                        lt.SubItems.Add(f.TotalCreditos)
                        lt.SubItems.Add(f.MErrores)
                        lt.SubItems.Add(f.MConfirmados)
                        ' The report ID is kept in Tag so the row activation handler can open that
                        ' report.
                        lt.Tag = f.IdReport
                    Next
                End If
            Else
                Me.lblInfo.Text = "Error en la cosulta: " & xr.ErrorDescripcion
            End If
        Else
            Me.lblInfo.Text = "Error de acceso: " & xr.Comentario
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub linkSiguientes_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles linkSiguientes.LinkClicked
        ' Advances by one page using the same size rule as the query, where non-numeric text
        ' counts as 15, then re-runs the query.
        Me.nDesde += IIf(IsNumeric(Me.txtNMens.Text), Me.txtNMens.Text, 15)
        Call btnConsultar_Click(Nothing, Nothing)
    End Sub

    Private Sub rbFTodos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFTodos.CheckedChanged
        Call limpiar()

    End Sub
    ''' <summary>
    ''' Clears results and paging state so that a new query starts from the first result.
    ''' </summary>
    Private Sub limpiar()
        Me.UsrListView1.Items.Clear()
        Me.lblInfo.Text = ""
        Me.nDesde = 1
        Me.linkSiguientes.Visible = False
        Me.linkInicio.Visible = False
        Me.linkAnteriores.Visible = False

    End Sub

    Private Sub rbFDia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFDia.CheckedChanged
        Call limpiar()
    End Sub

    Private Sub rbFSemana_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFSemana.CheckedChanged
        Call limpiar()
    End Sub

    Private Sub rbFMes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFMes.CheckedChanged
        Call limpiar()
    End Sub

    Private Sub dtFInicial_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtFInicial.ValueChanged
        Call limpiar()
    End Sub

    Private Sub dtFFinal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtFFinal.ValueChanged
        Call limpiar()
    End Sub

    ''' <summary>
    ''' Page offsets are computed from this size, so changing it must restart paging at 1.
    ''' </summary>
    Private Sub txtNMens_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNMens.TextChanged
        Call limpiar()
    End Sub

    Private Sub rbOAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOAsc.CheckedChanged
        Call limpiar()
    End Sub

    Private Sub rbODes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbODes.CheckedChanged
        Call limpiar()
    End Sub

    Private Sub linkInicio_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkInicio.LinkClicked
        Me.nDesde = 1
        Call btnConsultar_Click(Nothing, Nothing)

    End Sub

    Private Sub linkAnteriores_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkAnteriores.LinkClicked
        ' Steps back one page with the same size rule, then re-queries.
        Me.nDesde -= IIf(IsNumeric(Me.txtNMens.Text), Me.txtNMens.Text, 15)
        Call btnConsultar_Click(Nothing, Nothing)
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    ''' <summary>
    ''' Opens the message report with every period selected and the report ID from the row's Tag,
    ''' loads it for the same account under a wait cursor, and shows it modally.
    ''' </summary>
    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        Dim f1 As New frmReportMensajes
        f1.CtrReportMensajes1.rbFTodos.Checked = True
        f1.CtrReportMensajes1.txtBIdReport.Text = lt.Tag
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        f1.CtrReportMensajes1.Cargar(CType(Me.CtrViewCuenta1.cmbCuentas.SelectedItem, Cuenta))
        Me.Cursor = Cursors.Default
        f1.ShowDialog()
    End Sub

    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged

    End Sub

    Private Sub ctrReportEnvio_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Stretches the list to the control's right and bottom edges; any exception during
            ' resizing is swallowed.
            Me.UsrListView1.Width = Me.Width - Me.UsrListView1.Left - 2
            Me.UsrListView1.Height = Me.Height - Me.UsrListView1.Location.Y
        Catch ex As Exception
        End Try
    End Sub
End Class
