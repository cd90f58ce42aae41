''' <summary>
''' A dialog that creates or edits a message task: a description, a list of recipient and message
''' pairs and, for non-event tasks, an optional schedule held in CtrTarea1. The number of tab pages
''' doubles as the mode flag: setting EsEvento removes TabPage3, and many methods test for a count
''' of 2 to treat the record as an event. Setting idTarea loads the stored row and its messages into
''' the controls. While _idTarea is zero, added messages stay only in the list view and are written
''' after btnAceptar_Click inserts the task. Once an id exists, each add, edit and remove goes to
''' the database at once. A successful save raises changeTareas and closes the form.
''' </summary>
Public Class frmTareaProgramada
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads back True only while exactly two tab pages remain. Setting False changes nothing, and
    ''' setting True cannot be undone because TabPage3 is removed from the control.
    ''' </summary>
    Public Property EsEvento() As Boolean
        Get
            Return TabControl1.TabPages.Count = 2
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                If _idTarea = 0 Then
                    Me.Text = "SMS Evento - Nuevo"
                Else
                    Me.Text = "SMS Evento - Edición"
                End If
                lblInfo.Visible = False
                ' Removing the schedule tab is what switches the form into event mode, and every
                ' later check of TabPages.Count = 2 depends on it. Set this before the form loads
                ' so that Load skips the clock icon.
                TabControl1.TabPages.Remove(TabPage3)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Zero means the task has not been saved yet. In that state list rows carry no Tag id and
    ''' nothing is written until Aceptar.
    ''' </summary>
    Private _idTarea As Long
    Public Property idTarea() As Long
        Get
            Return _idTarea
        End Get
        Set(ByVal Value As Long)
            _idTarea = Value
            ' Only the event title is switched here; a non-event form keeps whatever title it
            ' already has.
            If Me.Text = "SMS Evento - Nuevo" Then
                Me.Text = "SMS Evento - Edición"
            End If

            Dim tarea As New TareaProgramada.TareaProgramada(_idTarea)
            With tarea
                ' When no row is found, the id falls back to zero, so a later save inserts a new
                ' record instead of updating one.
                If .DR Is Nothing Then
                    _idTarea = 0
                    Exit Property
                End If

                ' A true TareaProgramada column means the task is scheduled. Checking RadioButton2
                ' shows CtrTarea1 through its CheckedChanged handler.
                If .DR("TareaProgramada") Then
                    RadioButton2.Checked = True
                Else
                    RadioButton1.Checked = True
                End If

                Me.txtDescripcion.Text = .DR("Nombre")
                With CtrTarea1
                    ' A missing or mistyped schedule column ends this block silently, leaving the
                    ' remaining CtrTarea1 properties as they were. The description and messages
                    ' still load because they sit outside the Try.
                    Try
                        .Hora = Format(tarea.DR("hora"), "HH:mm")
                        .Periodicidad = tarea.DR("periodicidad")
                        .p_Fecha_Ini = tarea.DR("FechaIni")
                        .p_Fecha_Fin = tarea.DR("FechaFin")
                        Select Case .Periodicidad
                            Case ctrTarea.tPeriodicidad.UnaSolaVez
                                ' A one-off send keeps its date in FechaIni, which matches
                                ' btnAceptar_Click storing p_UnaSolaVez_Fecha into that column.
                                .p_UnaSolaVez_Fecha = tarea.DR("FechaIni")
                                .p_Fecha_Ini = tarea.DR("FechaIni")
                                .p_Fecha_Fin = tarea.DR("FechaFin")
                            Case ctrTarea.tPeriodicidad.diaria
                                .p_Diaria_Cada = tarea.DR("cada")
                            Case ctrTarea.tPeriodicidad.semanal
                                .p_Semanal_Cada = tarea.DR("cada")
                                .p_Semanal_Dias = tarea.DR("DiasSemana")
                            Case ctrTarea.tPeriodicidad.mensual
                                .p_Mensual_Es_Dia = tarea.DR("mensualesdia")
                                If .p_Mensual_Es_Dia Then
                                    .p_Mensual_Dia_Mes = tarea.DR("mensualdiames")
                                Else
                                    .p_Mensual_Num_Semana = tarea.DR("MensualNumSemana")
                                    .p_Mensual_dia_Semana = tarea.DR("MensualDiaSemana")
                                End If
                            Case ctrTarea.tPeriodicidad.anual
                                .p_Anual_Dia = tarea.DR("anualdia")
                                .p_Anual_Mes = tarea.DR("anualmes")
                        End Select
                    Catch ex As Exception
                    End Try
                End With

                Dim item As ListViewItem
                For Each TRP As TareaProgramada.TareaProgramadaMensaje In .Mensajes
                    ' Image 4 is the texto icon, the fifth image added in Load. The Tag holds the
                    ' message row id, which Remove, edit and ChangeMensaje use to reach the
                    ' database row.
                    item = Me.UsrListView1.Items.Add(TRP.DR("destinatario"), 4)
                    item.Tag = TRP.DR("idTareaProgramadaMensaje")
                    item.SubItems.Add(TRP.DR("mensaje"))
                Next
                Me.UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            End With

        End Set
    End Property

    Public Event changeTareas()

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub frmTareaProgramada_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.TabControl1.TabPages.Count <> 2 Then
            Me.Icon = My.Resources.reloj1
        End If

        ' The order of these Add calls fixes the indexes used below and by the list rows, for
        ' example 4 for texto and 5 for properties.
        Me.ImageList1.Images.Add(My.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.edit_add)
        Me.ImageList1.Images.Add(My.Resources.edit_remove)
        Me.ImageList1.Images.Add(My.Resources.texto)
        Me.ImageList1.Images.Add(My.Resources.properties)
        Me.btnCancelar.ImageIndex = 0
        Me.btnAceptar.ImageIndex = 1
        Me.btnAdd.ImageIndex = 2
        Me.btnRemove.ImageIndex = 3
        Me.btnEdit.ImageIndex = 5
        ' The message column takes the list width left after the recipient column, minus 4 pixels.
        Me.ColumnHeader2.Width = Me.UsrListView1.Width - Me.ColumnHeader1.Width - 4

    End Sub

    ''' <summary>
    ''' Handles frmSelectDestinario's AgregateMensales event. It adds one row per Hashtable key, all
    ''' with the same message text, and ignores the values. For an unsaved task the rows get no Tag.
    ''' For a saved task each pair is inserted at once and tagged with the LastInsertId read from
    ''' the dataset's connection right after addMensaje.
    ''' </summary>
    Private Sub AgregateMensales(ByVal moviles As Hashtable, ByVal mensaje As String)
        If _idTarea = 0 Then
            Dim mm As String
            Dim item As ListViewItem
            For Each mm In moviles.Keys
                item = Me.UsrListView1.Items.Add(mm, 4)
                item.SubItems.Add(mensaje)
            Next
            Exit Sub
        End If
        With New TareaProgramada.TareaProgramada(_idTarea)
            Dim mm As String
            Dim item As ListViewItem
            For Each mm In moviles.Keys
                .addMensaje(mm, mensaje)
                item = Me.UsrListView1.Items.Add(mm, 4)
                item.Tag = CType(.DR.Table.DataSet, dataset2).DB.LastInsertId
                item.SubItems.Add(mensaje)

            Next
        End With

    End Sub

    Private Sub ADD()
        With New frmSelectDestinario
            ' The handler is attached to this dialog instance only, so rows chosen there reach
            ' this form alone.
            AddHandler .AgregateMensales, AddressOf AgregateMensales
            .ShowDialog()
        End With
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ADD()
    End Sub

    Private Sub MenuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAdd.Click
        ADD()
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged, RadioButton2.CheckedChanged
        Me.CtrTarea1.Visible = Me.RadioButton2.Checked
    End Sub


    ''' <summary>
    ''' Rebuilds the summary label from CtrTarea1. It runs on every schedule change and, through
    ''' RadioButton1_CheckedChanged, whenever the scheduled or unscheduled choice flips.
    ''' </summary>
    Private Sub CtrTarea1_Change() Handles CtrTarea1.Change

        If RadioButton1.Checked Then
            Me.lblInfo.Text = "No está programado ningún mensaje."
            Exit Sub

        End If
        Dim txt As String
        Dim val As Integer
        Dim Cont As Integer
        With CtrTarea1
            Select Case .Periodicidad
                Case ctrTarea.tPeriodicidad.UnaSolaVez
                    txt = "Una sola vez" & vbCrLf & .p_UnaSolaVez_Fecha
                Case ctrTarea.tPeriodicidad.diaria
                    txt = "Diariamente" & vbCrLf & "Cada " & .p_Diaria_Cada & " día"
                    txt &= vbCrLf & "Fecha Inicio: " & .p_Fecha_Ini & vbCrLf
                    txt &= "Fecha Fin: " & .p_Fecha_Fin & vbCrLf
                Case ctrTarea.tPeriodicidad.semanal
                    txt = "Semanalmente" & vbCrLf & "Cada " & .p_Semanal_Cada & " semana" & vbCrLf & "cada: "
                    val = .p_Semanal_Dias
                    ' DiasSemana is a bit mask with bit 0 for Monday through bit 6 for Sunday.
                    ' Scanning from the highest bit and subtracting each power found lists the
                    ' days in descending order. For example, 21 = 16+4+1 gives "Viernes Miercoles
                    ' Lunes".
                    For Cont = 6 To 0 Step -1
                        If val >= 2 ^ Cont Then
                            Select Case Cont
                                Case 0
                                    txt &= "Lunes "
                                Case 1
                                    txt &= "Martes "
                                Case 2
                                    txt &= "Miercoles "
                                Case 3
                                    txt &= "Jueves "
                                Case 4
                                    txt &= "Viernes "
                                Case 5
                                    txt &= "Sabado "
                                Case 6
                                    txt &= "Dom "
                            End Select
                            val -= 2 ^ Cont
                        End If
                    Next
                    txt &= vbCrLf & "Fecha Inicio: " & .p_Fecha_Ini & vbCrLf
                    txt &= "Fecha Fin: " & .p_Fecha_Fin & vbCrLf
                Case ctrTarea.tPeriodicidad.mensual
                    txt = "Mensualmente" & vbCrLf
                    If .p_Mensual_Es_Dia Then
                        txt &= "cada " & .p_Mensual_Dia_Mes & " de cada mes"
                    Else
                        txt &= "El "
                        Select Case .p_Mensual_Num_Semana
                            Case ctrTarea.tNumSemana.primer
                                txt &= "primer "
                            Case ctrTarea.tNumSemana.segundo
                                txt &= "segundo "
                            Case ctrTarea.tNumSemana.tercer
                                txt &= "tercero "
                            Case ctrTarea.tNumSemana.cuarto
                                txt &= "cuarto "
                            Case ctrTarea.tNumSemana.ultimo
                                txt &= "último "
                        End Select

                        Select Case .p_Mensual_dia_Semana
                            Case ctrTarea.tDiasSemana.Lunes
                                txt &= "Lunes "
                            Case ctrTarea.tDiasSemana.Martes
                                txt &= "Martes "
                            Case ctrTarea.tDiasSemana.Miercoles
                                txt &= "Miercoles "
                            Case ctrTarea.tDiasSemana.Jueves
                                txt &= "Jueves "
                            Case ctrTarea.tDiasSemana.Viernes
                                txt &= "Viernes "
                            Case ctrTarea.tDiasSemana.Sabado
                                txt &= "Sabado "
                            Case ctrTarea.tDiasSemana.Domingo
                                txt &= "Domingo "
                        End Select
                        txt &= "de cada mes."
                    End If
                    ' Only the monthly summary starts with an extra blank line, because the line
                    ' break is prepended to the whole text.
                    txt = vbCrLf & txt & vbCrLf & "Fecha Inicio: " & .p_Fecha_Ini & vbCrLf
                    txt &= "Fecha Fin: " & .p_Fecha_Fin & vbCrLf
                Case ctrTarea.tPeriodicidad.anual
                    ' The month name comes from parsing "01/<mes>/2005" with CDate under the
                    ' current culture and formatting it as MMMM. The year only serves to build a
                    ' valid date.
                    txt = "Anualmente" & vbCrLf & "Dia: " & .p_Anual_Dia & " Mes:" & Format(CDate("01/" & .p_Anual_Mes & "/2005"), "MMMM")
                    txt &= vbCrLf & "Fecha Inicio: " & .p_Fecha_Ini & vbCrLf
                    txt &= "Fecha Fin: " & .p_Fecha_Fin & vbCrLf
            End Select
        End With
        Me.lblInfo.Text = txt

    End Sub

    ''' <summary>
    ''' Bound to both radio buttons so the label follows either choice.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        CtrTarea1_Change()
    End Sub

    ''' <summary>
    ''' Checks run in this order: a non-blank description, then at least one recipient (which opens
    ''' the selector), then, for a scheduled non-event task, at least one weekday in a weekly
    ''' schedule. For example, p_Semanal_Dias = 0 blocks the save and shows TabPage3.
    ''' </summary>
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        If Me.txtDescripcion.Text.Trim = "" Then
            Me.TabControl1.SelectedTab = TabPage1
            Me.txtDescripcion.Focus()
            If Me.TabControl1.TabPages.Count = 2 Then
                MsgBox("Rellene el campo descripción del evento.", MsgBoxStyle.Exclamation, ApplicationName)
            Else
                MsgBox("Rellene el campo descripción de la tarea.", MsgBoxStyle.Exclamation, ApplicationName)
            End If
            Exit Sub
        ElseIf Me.UsrListView1.Items.Count = 0 Then
            Me.TabControl1.SelectedTab = TabPage2
            If Me.TabControl1.TabPages.Count = 2 Then
                MsgBox("Agrege un contacto para este evento.", MsgBoxStyle.Exclamation, ApplicationName)
            Else
                MsgBox("Agrege un contacto para esta tarea.", MsgBoxStyle.Exclamation, ApplicationName)
            End If
            ADD()

            Exit Sub
        ElseIf Me.TabControl1.TabPages.Count > 2 AndAlso RadioButton2.Checked Then
            Select Case Me.CtrTarea1.Periodicidad
                Case ctrTarea.tPeriodicidad.semanal
                    If Me.CtrTarea1.p_Semanal_Dias = 0 Then
                        Me.TabControl1.SelectedTab = TabPage3
                        MsgBox("Seleccione al menos un día de la semana.", MsgBoxStyle.Exclamation, ApplicationName)
                        Exit Sub
                    End If
            End Select
        End If

        ' With _idTarea zero this builds a new row to insert; otherwise the existing row is
        ' overwritten.
        Dim tarea As New TareaProgramada.TareaProgramada(_idTarea)
        With tarea
            .DR("nombre") = Me.txtDescripcion.Text
            .DR("Esevento") = (Me.TabControl1.TabPages.Count = 2)
            ' Events and unscheduled tasks store only TareaProgramada = False. Their schedule
            ' columns are left untouched.
            If Me.RadioButton1.Checked = True Or Me.TabControl1.TabPages.Count = 2 Then
                .DR("TareaProgramada") = False
            Else
                .DR("TareaProgramada") = True
                With Me.CtrTarea1
                    tarea.DR("hora") = .Hora
                    tarea.DR("periodicidad") = .Periodicidad
                    tarea.DR("FechaIni") = .p_Fecha_Ini
                    tarea.DR("FechaFin") = .p_Fecha_Fin

                    Select Case .Periodicidad
                        Case ctrTarea.tPeriodicidad.UnaSolaVez
                            tarea.DR("FechaIni") = .p_UnaSolaVez_Fecha
                            tarea.DR("FechaFin") = .p_Fecha_Fin
                        Case ctrTarea.tPeriodicidad.diaria
                            tarea.DR("cada") = .p_Diaria_Cada
                        Case ctrTarea.tPeriodicidad.semanal
                            tarea.DR("cada") = .p_Semanal_Cada
                            tarea.DR("DiasSemana") = .p_Semanal_Dias
                        Case ctrTarea.tPeriodicidad.mensual
                            tarea.DR("mensualesdia") = .p_Mensual_Es_Dia
                            If .p_Mensual_Es_Dia Then
                                tarea.DR("mensualdiames") = .p_Mensual_Dia_Mes
                            Else
                                tarea.DR("MensualNumSemana") = .p_Mensual_Num_Semana
                                tarea.DR("MensualDiaSemana") = .p_Mensual_dia_Semana
                            End If
                        Case ctrTarea.tPeriodicidad.anual
                            tarea.DR("anualdia") = .p_Anual_Dia
                            tarea.DR("anualmes") = .p_Anual_Mes
                    End Select
                End With
            End If

            ' The update call reports failure through MessageDB rather than by throwing. On error
            ' the form stays open with its data intact.
            Dim MSG As Conexiones.MessageDB = .update
            If MSG.HayError Then
                MsgBox("Error: " & MSG.numError & "-" & MSG.mensaje, MsgBoxStyle.Exclamation, ApplicationName)
                Exit Sub

            End If
            ' For a new task, the id is read from the connection's LastInsertId right after
            ' update, and only then are the list rows saved as messages. Tasks that already
            ' existed skip this step because their messages were written as they were added.
            If Me._idTarea = 0 Then
                Me._idTarea = CType(.DR.Table.DataSet, dataset2).DB.LastInsertId
                .DR("idMensajeProgramado") = Me._idTarea
                Dim item As ListViewItem
                For Each item In Me.UsrListView1.Items
                    .addMensaje(item.Text, item.SubItems(1).Text)
                Next
            End If
        End With


        RaiseEvent changeTareas()
        Me.Close()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Rows are deleted from the database only for a saved task, using the Tag id. Rows of an
    ''' unsaved task simply leave the list.
    ''' </summary>
    Private Sub Remove()
        Dim item As ListViewItem
        For Each item In UsrListView1.SelectedItems
            If Me._idTarea > 0 Then
                With New TareaProgramada.TareaProgramadaMensaje(CType(item.Tag, Long))
                    .delete()
                End With
            End If

            item.Remove()
        Next
    End Sub
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Remove()
    End Sub

    Private Sub MenuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDelete.Click
        Remove()
    End Sub

    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        ' Edit needs exactly one selection because edit and ChangeMensaje both act on
        ' SelectedItems(0). Remove works on any non-empty selection.
        Me.btnEdit.Enabled = Me.UsrListView1.SelectedItems.Count = 1
        Me.btnRemove.Enabled = Me.UsrListView1.SelectedItems.Count > 0
        Me.MenuEdit.Enabled = Me.btnEdit.Enabled
        Me.MenuDelete.Enabled = Me.btnRemove.Enabled
    End Sub

    Private Sub edit()
        With New frmEditMensaje
            ' A row of an unsaved task has no Tag, and CType of Nothing to Long yields 0.
            .idMensaje(CType(Me.UsrListView1.SelectedItems(0).Tag, Long), False, Nothing)
            .CtrEnvioTexto1.txtMensaje.Text = Me.UsrListView1.SelectedItems(0).SubItems(1).Text
            .TextBox1.Text = Me.UsrListView1.SelectedItems(0).Text
            AddHandler .Change, AddressOf ChangeMensaje
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Called back by frmEditMensaje's Change event. The database is written only when the task is
    ''' saved; the list row is updated in every case. The method relies on SelectedItems(0) still
    ''' being the edited row, which holds because the editor is shown modally.
    ''' </summary>
    Private Sub ChangeMensaje(ByVal id As Long, ByVal destinatario As String, ByVal mensaje As String)
        If Me._idTarea > 0 Then
            With New TareaProgramada.TareaProgramadaMensaje(id)
                .DR("destinatario") = destinatario
                .DR("mensaje") = mensaje
                .update()
            End With
        End If

        Me.UsrListView1.SelectedItems(0).Text = destinatario
        Me.UsrListView1.SelectedItems(0).SubItems(1).Text = mensaje
        Return
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        edit()
    End Sub

    Private Sub MenuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEdit.Click
        edit()
    End Sub

    ''' <summary>
    ''' Activating a row through UsrListView1's Activo event opens the same editor as the Edit
    ''' button and menu.
    ''' </summary>
    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo
        edit()
    End Sub


End Class
