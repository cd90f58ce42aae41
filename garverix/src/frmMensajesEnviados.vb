' Shows the sent-message history read from the database and lets the user filter, delete, resend
' or export it. loadMensajes builds a query from the date pickers, the radio button and the search
' box, then fills the list with one item per message; each item's Tag holds the message id.
' Delete, ReEnviar and ReEnviarSoloTexto read that Tag to load a MensajeEnviados record. The
' resend paths raise ReenviadosMensajes and close the form. Button and menu states follow the
' current selection through UsrListView1_SelectedIndexChanged.
Imports System.IO

Public Class frmMensajesEnviados


    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Raised with the stored recipient (or an empty string for text-only resend), the message text
    ''' and its numeric type; the form closes right after raising it.
    ''' </summary>
    Public Event ReenviadosMensajes(ByVal destinatario As String, ByVal mensaje As String, ByVal tipoMensaje As Integer)

    Public Sub New()
        InitializeComponent()
    End Sub

        Private Sub frmMensajesEnviados_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.mensajes1
        restoreControlSend()

        ' The order of Add sets the indices used below: list items take idtipomensaje - 1, so type
        ' 1 gets page_text and type 2 gets photo. The buttons use 6 (edit_remove), 8
        ' (button_cancel) and 9 (icon_history).
        Me.ImageList1.Images.Add(My.Resources.page_text)
        Me.ImageList1.Images.Add(My.Resources.photo)
        Me.ImageList1.Images.Add(My.Resources.audio)
        Me.ImageList1.Images.Add(My.Resources.video)
        Me.ImageList1.Images.Add(My.Resources.game)
        Me.ImageList1.Images.Add(My.Resources.wap)
        Me.ImageList1.Images.Add(My.Resources.edit_remove)
        Me.ImageList1.Images.Add(My.Resources.recarga1)
        Me.ImageList1.Images.Add(My.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.icon_history)

        Me.btnCancelar.ImageIndex = 8
        Me.btnRemove.ImageIndex = 6
        Me.btnReenvio.ImageIndex = 9

        Try
            ' The last column takes the width the other columns leave, minus 15. For example, a
            ' list 600 wide with columns of 100, 120 and 150 leaves 215.
            Me.ColumnHeader5.Width = Me.UsrListView1.Width - Me.ColumnHeader1.Width - Me.ColumnHeader2.Width - Me.ColumnHeader4.Width - 15
        Catch
        End Try


        Me.DateTimePicker1.Value = Now
        Me.DateTimePicker2.Value = Now
        loadMensajes()

    End Sub


    ''' <summary>
    ''' Rebuilds the whole list from the database and then refreshes the count label, the export
    ''' menu and the selection-dependent buttons.
    ''' </summary>
    Private Sub loadMensajes()

        Me.Cursor = Cursors.WaitCursor
        Me.UsrListView1.BeginUpdate()
        Me.UsrListView1.Items.Clear()

        Dim sql = "SELECT e.*,c.canal as canal, c.nombredecuenta as nombrecuenta FROM enviados as e, cuentas as c WHERE c.idcuenta=e.idcuenta"


        If Me.RadioButton2.Checked = True Then
            ' Dates are written month-first inside # delimiters. The end date gets one day added
            ' so the second picker's whole day is included: choosing the same day in both pickers
            ' gives a window from that midnight to the next.
            sql &= " AND ( e.FechaEnvio BETWEEN #" & Format(Me.DateTimePicker1.Value, "MM/dd/yyyy") & "# AND #" & Format(Me.DateTimePicker2.Value.AddDays(1), "MM/dd/yyyy") & "# )"
            If Me.txtFind.Text.Trim <> "" Then
                ' Single quotes are doubled so the search text stays inside the LIKE literal. It
                ' is matched against recipient, message and contact name.
                sql &= " AND ( e.Destinatario like '%" & Me.txtFind.Text.Replace("'", "''") & "%' OR Mensaje like '%" & Me.txtFind.Text.Replace("'", "''") & "%' OR e.NombreContacto like '%" & Me.txtFind.Text.Replace("'", "''") & "%' )"
            End If
        Else
            If Me.txtFind.Text.Trim <> "" Then
                sql &= " AND ( e.Destinatario like '%" & Me.txtFind.Text.Replace("'", "''") & "%' OR Mensaje like '%" & Me.txtFind.Text.Replace("'", "''") & "%' OR e.NombreContacto like '%" & Me.txtFind.Text.Replace("'", "''") & "%' )"
            End If
        End If
        sql &= " ORDER BY e.FechaEnvio"

        Dim DR As DataRow
        Dim DS As DataSet = BBDD.consulta(sql)
        ' When the query gives no DataSet, the list is left empty but the label, export menu and
        ' buttons are still reset, so they never show stale state.
        If DS Is Nothing Then
            Me.UsrListView1.EndUpdate()
            Me.lblInfo.Text = Me.UsrListView1.Items.Count & " Mensajes"
            Me.MenuExportarMensajes.Enabled = (Me.UsrListView1.Items.Count > 0)
            UsrListView1_SelectedIndexChanged(Nothing, Nothing)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim ls As ListViewItem
        For Each DR In DS.Tables(0).Rows
            ' The send date becomes the item text. The message type, shifted to zero-based, picks
            ' its icon from ImageList1.
            ls = Me.UsrListView1.Items.Add(CStr(DR("fechaenvio")), DR("idtipomensaje") - 1)

            ' The contact column stays blank when there is no contact name or when it just repeats
            ' the recipient.
            If DR("NombreContacto") Is DBNull.Value Then
                ls.SubItems.Add("")
                ls.SubItems.Add(DR("destinatario"))
            ElseIf DR("destinatario") = DR("NombreContacto") Then
                ls.SubItems.Add("")
                ls.SubItems.Add(DR("destinatario"))
            Else
                ls.SubItems.Add(DR("NombreContacto"))
                ls.SubItems.Add(DR("destinatario"))
            End If

            '2. Cuenta
            If DR("canal") Is DBNull.Value Then
                ' For a null or zero canal, a non-empty remitente is added in parentheses, e.g.
                ' account "Main" with sender "Shop" shows "Main (Shop)". Any other canal shows the
                ' account name alone.
                If DR("remitente") Is DBNull.Value Then
                    ls.SubItems.Add(DR("nombrecuenta"))
                ElseIf DR("remitente") = "" Then
                    ls.SubItems.Add(DR("nombrecuenta"))
                Else
                    ls.SubItems.Add(DR("nombrecuenta") & " (" & DR("remitente") & ")")
                End If
            ElseIf DR("canal") = 0 Then
                If DR("remitente") Is DBNull.Value Then
                    ls.SubItems.Add(DR("nombrecuenta"))
                ElseIf DR("remitente") = "" Then
                    ls.SubItems.Add(DR("nombrecuenta"))
                Else
                    ls.SubItems.Add(DR("nombrecuenta") & " (" & DR("remitente") & ")")
                End If
            Else
                ls.SubItems.Add(DR("nombrecuenta"))
            End If

            ls.SubItems.Add(DR("mensaje"))
            ' The message id kept here is what Delete, ReEnviar and ReEnviarSoloTexto use to
            ' reload the record.
            ls.Tag = CLng(DR("idMensajeEnviado"))
        Next

        Me.UsrListView1.EndUpdate()
        Me.lblInfo.Text = Me.UsrListView1.Items.Count & " Mensajes"
        Me.MenuExportarMensajes.Enabled = (Me.UsrListView1.Items.Count > 0)

        ' Columns are sized to their headers only on the normal path, not after an empty query.
        Me.UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        UsrListView1_SelectedIndexChanged(Nothing, Nothing)
        Me.Cursor = Cursors.Default

    End Sub


    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        Dim l As ListViewItem
        For Each l In Me.UsrListView1.Items
            l.Selected = True
        Next
    End Sub

    Private Sub MenuSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectNone.Click
        Dim l As ListViewItem
        For Each l In Me.UsrListView1.Items
            l.Selected = False
        Next
    End Sub

    Private Sub frmMensajesEnviados_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        On Error Resume Next
        Me.ColumnHeader5.Width = Me.UsrListView1.Width - Me.ColumnHeader1.Width - Me.ColumnHeader2.Width - Me.ColumnHeader4.Width - 15
    End Sub

    Private Sub btnFiltrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiltrar.Click
        loadMensajes()
    End Sub

    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        ' Resend needs exactly one selected item because it reads SelectedItems(0); delete works
        ' on any non-empty selection.
        Me.btnReenvio.Enabled = (Me.UsrListView1.SelectedItems.Count = 1)
        Me.btnRemove.Enabled = (Me.UsrListView1.SelectedItems.Count > 0)
        Me.MenuDelete.Enabled = Me.btnRemove.Enabled
        Me.MenuReSend.Enabled = Me.btnReenvio.Enabled
        Me.MenuReSendTexto.Enabled = Me.MenuReSend.Enabled

    End Sub


    ''' <summary>
    ''' Asks for confirmation, deletes each selected message through its own record object, then
    ''' reloads so the list matches the database.
    ''' </summary>
    Private Sub Delete()
        If MsgBox("¿Está seguro de que desea eliminar los mensajes seleccionados?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, ApplicationName()) <> MsgBoxResult.Yes Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim l As ListViewItem
        For Each l In Me.UsrListView1.SelectedItems
            Dim mens As New garverix.BandejaEnviados.MensajeEnviados(CLng(l.Tag))
            mens.delete()
        Next
        Me.Cursor = Cursors.Default
        loadMensajes()
    End Sub

    ''' <summary>
    ''' Any failure while loading the record or raising the event is swallowed, so the form then
    ''' stays open instead of closing.
    ''' </summary>
    Private Sub ReEnviar()
        Try
            Dim mens As New garverix.BandejaEnviados.MensajeEnviados(CLng(Me.UsrListView1.SelectedItems(0).Tag))
            RaiseEvent ReenviadosMensajes(mens.DR("Destinatario"), mens.DR("mensaje"), mens.DR("idtipomensaje"))
            Me.Close()
        Catch
        End Try
    End Sub

    Private Sub ReEnviarSoloTexto()
        Try
            Dim mens As New garverix.BandejaEnviados.MensajeEnviados(CLng(Me.UsrListView1.SelectedItems(0).Tag))
            ' The recipient is passed as an empty string so only the text and type are reused.
            RaiseEvent ReenviadosMensajes("", mens.DR("mensaje"), mens.DR("idtipomensaje"))

            Me.Close()
        Catch
        End Try

    End Sub


    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Delete()
    End Sub

    Private Sub btnReenvio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReenvio.Click
        ReEnviar()
    End Sub

    Private Sub MenuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDelete.Click
        Delete()
    End Sub

    Private Sub MenuReSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuReSend.Click
        Me.ReEnviar()
    End Sub

    ''' <summary>
    ''' Activating a list item resends it, the same as the resend button.
    ''' </summary>
    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        Me.ReEnviar()
    End Sub

    Private Sub MenuExportarMensajes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExportarMensajes.Click
        Dim resul As DialogResult = Me.SaveFileDialog1.ShowDialog()
        If resul = DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            ' The menu is disabled while writing and re-enabled in Finally, so a failed export
            ' still restores it and the cursor.
            Me.MenuExportarMensajes.Enabled = False
            Try
                exportar()
            Finally
                Me.MenuExportarMensajes.Enabled = True
                Me.Cursor = Cursors.Default
            End Try
        End If

    End Sub

    Private Sub exportar()
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "-------------------------------------------------------------------", Nothing)
        Dim lt As ListViewItem
        ' False overwrites any existing file, and the text is written in the system's default
        ' encoding.
        Dim sradfile As StreamWriter = New System.IO.StreamWriter(Me.SaveFileDialog1.FileName, False, System.Text.Encoding.Default)
        Try
            For Each lt In Me.UsrListView1.Items
                ' One line per list item, with five tab-separated fields: date, contact,
                ' recipient, account and message, in on-screen order. Filtered-out messages are
                ' therefore not exported.
                sradfile.WriteLine(lt.Text & Chr(9) & lt.SubItems(1).Text & Chr(9) & lt.SubItems(2).Text & Chr(9) & lt.SubItems(3).Text & Chr(9) & lt.SubItems(4).Text)
            Next
        Finally
            sradfile.Close()
        End Try
        ' The count logged is the number of list items, which matches the lines written.
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, Me.UsrListView1.Items.Count & " Mensajes Enviados exportado al fichero " & Me.SaveFileDialog1.FileName, Nothing)
        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "-------------------------------------------------------------------", Nothing)

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub


    Private Sub Timer1_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        ' Turning the timer off first makes each start of Timer1 cause a single reload.
        Timer1.Enabled = False
        loadMensajes()
    End Sub

    Private Sub MenuReSendTexto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuReSendTexto.Click
        ReEnviarSoloTexto()
    End Sub

End Class
