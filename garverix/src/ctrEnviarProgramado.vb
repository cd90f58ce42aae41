''' <summary>
''' Lists the scheduled message tasks in UsrListView1, one row per task showing its name, message
''' count, next run and last run. On load it fills ImageList1, builds the list and subscribes to the
''' shared event source. A TareasProgramadasCFG event rebuilds the list, and each rebuild clears it
''' first.
''' </summary>
Public Class ctrEnviarProgramado


    Private Sub ctrEnviarProgramado_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The order of these adds fixes the image indexes: cancel 0, ok 1, add 2, remove 3, clock
        ' 4, which loadTareas uses for each row.
        Me.ImageList1.Images.Add(My.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.edit_add)
        Me.ImageList1.Images.Add(My.Resources.edit_remove)
        Me.ImageList1.Images.Add(My.Resources.icon_clock)
        Me.ImageList1.Images.Add(My.Resources.properties)
        Me.ImageList1.Images.Add(My.Resources.selection)


        Me.loadTareas()

        AddHandler Eventos.evento.EventReceived, AddressOf NuevoEvento
    End Sub

    Private Sub NuevoEvento(ByVal e As Eventos.clsEvent.eModoEvent, ByVal texto As String)
        Select Case e
            Case Eventos.clsEvent.eModoEvent.TareasProgramadasCFG
                Me.loadTareas()

        End Select
    End Sub

    Private Sub loadTareas()
        Dim cTareas As New TareaProgramada.TareasProgramadas
        Dim oTarea As TareaProgramada.TareaProgramada
        Dim lv As ListViewItem
        Dim n As TareaProgramada.NextTarea

        Me.UsrListView1.Items.Clear()
        For Each oTarea In cTareas
            lv = Me.UsrListView1.Items.Add(oTarea.DR("nombre"), 4)
            lv.SubItems.Add(oTarea.Mensajes.Count)
            ' The task id is stored in Tag so that a selected row can be matched back to its task.
            lv.Tag = oTarea.DR("idMensajeProgramado")
            If oTarea.DR("TareaProgramada") Then
                n = New TareaProgramada.NextTarea
                n.codigo = oTarea.DR("idMensajeProgramado")
                n.CalcularProximaTarea()
                If n.HayTarea Then
                    lv.SubItems.Add(n.FechaProximaTarea)
                    ' A last-run value not later than 01/01/1900 is shown as never run.
                    If n.UltimaTarea > "01/01/1900" Then
                        lv.SubItems.Add(n.UltimaTarea)
                    Else
                        lv.SubItems.Add("nunca")
                    End If

                Else
                    ' When no next run is found, the task is shown as finished with a blank
                    ' last-run cell.
                    lv.SubItems.Add("Finalizado")
                    lv.SubItems.Add("")
                End If
            Else
                ' Every branch adds two subitems so that each row has the same columns.
                lv.SubItems.Add("no")
                lv.SubItems.Add("")
            End If

        Next
        Me.UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub
End Class
