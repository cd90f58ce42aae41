Public Class frmConversaciones
    Private _MINUMERO As String = ""

    Private Sub frmConversaciones_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Without this the handler added in Load stays on Eventos.evento and would reload a closed
        ' form.
        RemoveHandler Eventos.evento.EventReceived, AddressOf NuevoEvento
    End Sub

    Private Sub frmConversaciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ImageList1.Images.Add(My.Resources.button_cancel)
        btnCancelar.ImageIndex = 0


        AddHandler Eventos.evento.EventReceived, AddressOf NuevoEvento
        Dim conf As New clsConfig
        Dim valor As String = conf.read(clsConfig.TipoConfig.usuario, "conv-mostrar")
        conf = Nothing
        If valor <> "" Then
            Try
                ' A value that is not a number or is out of range throws and falls back to 0.
                ' Setting the index raises SelectedIndexChanged, which loads the list and saves
                ' the setting.
                ComboBox1.SelectedIndex = CInt(valor)
            Catch ex As Exception
                ComboBox1.SelectedIndex = 0
            End Try

        Else
            ComboBox1.SelectedIndex = 0
        End If
      

        Exit Sub
    End Sub

    Private Sub NuevoEvento(ByVal e As Eventos.clsEvent.eModoEvent, ByVal texto As String)
        Select Case e

            Case Eventos.clsEvent.eModoEvent.NuevoMensajeImap, Eventos.clsEvent.eModoEvent.LeidoMensajeImap
                cargarConversaciones()

            Case Eventos.clsEvent.eModoEvent.MensajesImapEliminado
                cargarConversaciones()

        End Select
    End Sub
    Public Sub cargarConversaciones()
        Me.UsrListView1.Items.Clear()

        Dim bbdd As clsBBDD
        Dim SqlConversaciones As String
        If ComboBox1.SelectedIndex = 0 Then
            ' Unread received messages sum as 1 for Flags 0, while sent rows add "0", so column 4
            ' feeds "No Leidos". Min(Flags) is 0 when any message is unread, so those
            ' conversations sort first, newest first. Example: received rows with Flags 0, 1, 0
            ' give recibidos 2 and Flags 0.
            SqlConversaciones = "SELECT * FROM (" & _
            "SELECT Conversaciones.num, Count(Conversaciones.num) AS CuentaDenum, Max(Conversaciones.tabl)  AS tabl, Min (Conversaciones.Flags) as Flags, sum(Conversaciones.recibidos) as recibidos " & _
            "FROM (SELECT destinatario as num, FechaEnvio as tabl, ""1"" as Flags, ""0"" as recibidos  FROM Enviados " & _
            "UNION ALL Select de as num, FechaMensaje as tabl,Flags,(1-Flags) as recibidos from SMSREcibidos )  AS Conversaciones " & _
            "GROUP BY Conversaciones.num) ORDER BY Flags,tabl DESC"
        Else
            SqlConversaciones = "SELECT * FROM (" & _
            "SELECT Conversaciones.num, Count(Conversaciones.num) AS CuentaDenum, Max(Conversaciones.tabl)  AS tabl, Min (Conversaciones.Flags) as Flags, sum(Conversaciones.recibidos) as recibidos " & _
            "FROM (Select de as num, FechaMensaje as tabl,Flags,(1-Flags) as recibidos from SMSREcibidos )  AS Conversaciones " & _
            "GROUP BY Conversaciones.num) ORDER BY Flags,tabl DESC"
        End If

        bbdd = Conexiones.BBDD
        Dim dsTotales As DataSet

        dsTotales = bbdd.consulta(SqlConversaciones)
        ' With no result the list stays empty and Label1 keeps its previous totals.
        If dsTotales Is Nothing Then Exit Sub

        Dim mnoleidos As Long = 0
        Dim mnrototal As Long = 0


        ' Rows are read by position (0 num, 1 count, 2 last date, 4 unread), so the SELECT column
        ' order must stay as written.
        For Each r As DataRow In dsTotales.Tables(0).Rows
            Dim Nombre As String
            Dim item As ListViewItem

            ' Non-numeric senders skip the contact lookup and show as they are.
            If IsNumeric(r(0)) Then
                Nombre = r(0)
                ' The address book is searched with the "00" form, e.g. "34600" as "0034600", but
                ' Tag keeps the number as stored.
                If Not Nombre.StartsWith("00") Then Nombre = "00" & Nombre
                If Nombre <> _MINUMERO Then
                    Dim contact As New Contacto(True, Nombre)
                    If contact.DR Is Nothing Then
                        item = Me.UsrListView1.Items.Add(r(0))
                    Else
                        item = Me.UsrListView1.Items.Add(contact.DR("Nombre"))
                    End If

                    item.Tag = CStr(r(0))
                    item.ToolTipText = item.Tag

                    item.SubItems.Add(r(4))
                    item.SubItems.Add(r(1))
                    item.SubItems.Add(r(2))
                    mnrototal += r(1)
                    If r(4) > 0 Then
                        mnoleidos += r(4)
                    End If
                End If
            ElseIf (r(0) <> _MINUMERO) Then

                item = Me.UsrListView1.Items.Add(r(0))

                item.Tag = CStr(r(0))
                item.ToolTipText = item.Tag

                item.SubItems.Add(r(4))
                item.SubItems.Add(r(1))
                item.SubItems.Add(r(2))
                mnrototal += r(1)
                If r(4) > 0 Then
                    mnoleidos += r(4)
                End If
            End If

        Next

        Label1.Text = mnoleidos & " mensajes no leidos de " & mnrototal & " mensajes totales."
    End Sub

    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        Dim frm As New frmConversacion
        frm.cargar(lt.Tag, _MINUMERO, lt.Text)
        frm.ShowDialog()
    End Sub

    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If UsrListView1.SelectedItems.Count = 1 Then
            ' Text equals Tag only when no contact name was found, so only unknown numbers can be
            ' added.
            Me.AgregarContactoALaAgendaToolStripMenuItem.Enabled = UsrListView1.SelectedItems(0).Tag = UsrListView1.SelectedItems(0).Text
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub AgregarContactoALaAgendaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgregarContactoALaAgendaToolStripMenuItem.Click
        If UsrListView1.SelectedItems.Count = 1 Then
            Dim frmEdit As New frmContactoEdit
            frmEdit.txtMovil.Text = UsrListView1.SelectedItems(0).Tag
            frmEdit.ShowDialog()
            ' The list is reloaded so a newly added contact shows by name.
            Me.cargarConversaciones()
        End If

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        cargarConversaciones()
        Dim conf As New clsConfig
        conf.write(clsConfig.TipoConfig.usuario, "conv-mostrar", CStr(Me.ComboBox1.SelectedIndex))
        conf = Nothing
    End Sub
End Class
