''' <summary>
''' Shows the messages stored on a mobile device reached through the RS232 AT-command object, either
''' received or sent according to SonMensajesEnviados. Load subscribes to the device's new-message
''' and progress events and starts a timer whose first tick runs the read, and each message the
''' device reports arrives through nuevoMensaje as a list row. Selected rows can be saved to the
''' mensajesmovil table, which raises Reload, or deleted from the device, which re-reads the list.
''' _store tells nuevoMensaje which storage is being read, and _stop keeps selection changes from
''' re-enabling buttons during a read.
''' </summary>
Public Class frmMobileMensajes


    ''' <summary>
    ''' Raised only when at least one selected message was written without a database error.
    ''' </summary>
    Public Event Reload()
    ''' <summary>
    ''' Storage name of the read in progress; it must be set before each read command because
    ''' nuevoMensaje picks the row icon from it.
    ''' </summary>
    Dim _store As String
    ''' <summary>
    ''' True while no read is running; a read sets it False so SelectedIndexChanged leaves the
    ''' buttons alone.
    ''' </summary>
    Dim _stop As Boolean = True
    Dim _IsSend As Boolean = False

    ''' <summary>
    ''' Also decides which read the timer runs; each set appends another suffix to the window title.
    ''' </summary>
    Public WriteOnly Property SonMensajesEnviados() As Boolean
        Set(ByVal value As Boolean)
            _IsSend = value

            Me.btnSeleccion.Visible = Not _IsSend
            If _IsSend Then
                Me.UsrListView1.Columns.Item(1).Text = "Para"
                Me.Text = Me.Text & " - Enviados"
            Else
                Me.UsrListView1.Columns.Item(1).Text = "De"
                Me.Text = Me.Text & " - Recibidos"
            End If
        End Set
    End Property
    ''' <summary>
    ''' The image order fixes the indices used elsewhere: rows use 2 (phone) and 3 (SIM), and
    ''' deletion switches on those same numbers.
    ''' </summary>
    Private Sub frmMobileMensajes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.mobile11
        ImageList1.Images.Add(My.Resources.button_ok)
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.mobile1)
        ImageList1.Images.Add(My.Resources.sim)
        ImageList1.Images.Add(My.Resources.selection)
        ImageList1.Images.Add(My.Resources.edit_remove)

        btnAceptar.ImageIndex = 0
        btnCancelar.ImageIndex = 1
        btnSeleccion.ImageIndex = 4
        btnEliminar.ImageIndex = 5


        ' Subscribing before the timer starts ensures rows raised during the first read reach the
        ' list.
        AddHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.NuevoMensajeRecibidoPeticion, AddressOf nuevoMensaje
        AddHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.Progess, AddressOf progress
        ' The first read is deferred to the timer tick so Load can return before the device is
        ' queried.
        Timer1.Enabled = True
    End Sub

    Private Sub progress(ByVal porcentaje As Integer)
        ' Only values strictly between 0 and 100 show the bar; 0 and 100 both hide it.
        If porcentaje > 0 And porcentaje < 100 Then
            Me.ProgressBar1.Visible = True
            Me.ProgressBar1.Value = porcentaje
        Else
            Me.ProgressBar1.Visible = False
        End If

    End Sub
    Private Sub loadMensajes()
        If _IsSend Then
            loadMensajesSalida()
        Else
            loadMensajesEntrada()
        End If
    End Sub
    Private Sub loadMensajesEntrada()
        _stop = False
        btnAceptar.Enabled = False
        btnCancelar.Enabled = False
        btnEliminar.Enabled = False
        btnSeleccion.Enabled = False
        Me.UsrListView1.Items.Clear()


        ' When the device reports MT storage a single read covers it; otherwise SM and then ME are
        ' read, with _store changed before each call so rows get the matching icon.
        If RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.AT_CMGL_STORE_MT Then
            _store = "MT"
            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.comandoLeerMensajes(_store)
        Else
            _store = "SM"
            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.comandoLeerMensajes(_store)
            _store = "ME"
            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.comandoLeerMensajes(_store)
        End If

        ' The count is set again after the reads, once every row raised during them is in the
        ' list.
        Me.lblInfo.Text = UsrListView1.Items.Count & " Mensajes"
        Me.UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        Me.UsrListView1.Sorting = Windows.Forms.SortOrder.Ascending
        Me.UsrListView1.SortingColumn(0)

        btnAceptar.Enabled = True
        btnCancelar.Enabled = True
        ' Right after Clear nothing is usually selected, so these two normally stay disabled until
        ' the user picks a row.
        btnSeleccion.Enabled = Me.UsrListView1.SelectedItems.Count > 0
        btnEliminar.Enabled = btnSeleccion.Enabled
        _stop = True
    End Sub
    Private Sub loadMensajesSalida()
        _stop = False
        btnAceptar.Enabled = False
        btnCancelar.Enabled = False
        btnEliminar.Enabled = False
        btnSeleccion.Enabled = False
        Me.UsrListView1.Items.Clear()


        If RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.AT_CMGL_STORE_MT Then
            _store = "MT"
            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.comandoLeerMensajesBandejaSalida(_store)
        Else
            ' Sent messages are read ME first, then SM, the reverse of the received order.
            _store = "ME"
            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.comandoLeerMensajesBandejaSalida(_store)
            _store = "SM"
            RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.comandoLeerMensajesBandejaSalida(_store)
        End If


        Me.lblInfo.Text = UsrListView1.Items.Count & " Mensajes"
        Me.UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        Me.UsrListView1.Sorting = Windows.Forms.SortOrder.Ascending
        Me.UsrListView1.SortingColumn(0)

        btnAceptar.Enabled = True
        btnCancelar.Enabled = True
        btnSeleccion.Enabled = Me.UsrListView1.SelectedItems.Count > 0
        btnEliminar.Enabled = btnSeleccion.Enabled
        _stop = True
    End Sub
    Private Overloads Sub nuevoMensaje(ByVal idMensaje As String, ByVal From As String, ByVal Mensaje As String, ByVal Fecha As String)

        ' The date is the first column; the item's Tag keeps the device id that deletion and the
        ' detail box use.
        Dim li As ListViewItem = UsrListView1.Items.Add(Fecha)
        ' Only "SM" gets the SIM icon 3; "MT" and "ME" both get the phone icon 2.
        If _store = "SM" Then
            li.ImageIndex = 3
        Else
            li.ImageIndex = 2
        End If
        li.Tag = idMensaje

        li.SubItems.Add(From)
        ' The visible text has line breaks turned into dots, e.g. "Hola" & vbCrLf & "adios" shows
        ' "Hola.adios", while the sub-item Tag keeps the full text for display and saving.
        li.SubItems.Add(Replace(Mensaje, vbCrLf, ".")).Tag = Mensaje
        li = Nothing
        lblInfo.Text = UsrListView1.Items.Count & " Mensajes"
    End Sub



    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub UsrListView1_Activo(ByVal lt As System.Windows.Forms.ListViewItem) Handles UsrListView1.Activo


        ' The body shown is the untouched text from the sub-item Tag.
        MsgBox("Mensaje recibido el " & lt.Text & vbCrLf & _
               "Desde: " & lt.SubItems(1).Text & vbCrLf & vbCrLf & _
               "Id: " & lt.Tag & vbCrLf & vbCrLf & _
               lt.SubItems(2).Tag, MsgBoxStyle.OkOnly, ApplicationName)
    End Sub

    Private Sub UsrListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrListView1.SelectedIndexChanged
        If _stop Then
            btnSeleccion.Enabled = Me.UsrListView1.SelectedItems.Count > 0
            btnEliminar.Enabled = btnSeleccion.Enabled

        End If
    End Sub


    Private Sub btnSeleccion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeleccion.Click
        Dim algo As Boolean = False

        For Each i As ListViewItem In Me.UsrListView1.SelectedItems
            ' Each selected item runs its own query, adds one row and saves it, so one failure
            ' does not stop the rest.
            Dim DB As dataset2 = Conexiones.BBDD.consulta("select * from mensajesmovil")

            Dim dr As DataRow = DB.Tables(0).NewRow

            dr.Item("fecha") = i.Text
            dr.Item("de") = i.SubItems.Item(1).Text
            dr.Item("mensaje") = i.SubItems.Item(2).Tag
            DB.Tables(0).Rows.Add(dr)

            DB.DB.Actualizar(DB)
            If Not DB.DB.ErrorMensajes.HayError Then
                algo = True
            End If

        Next
        If algo Then
            RaiseEvent Reload()
        End If
    End Sub

    Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        If Me.UsrListView1.SelectedItems.Count = 0 Then Exit Sub


        Dim texto As String = "¿Está seguro que desea eliminar estos mensajes de su móvil?"
        If MsgBox(texto, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, ApplicationName) <> MsgBoxResult.Yes Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        For Each i As ListViewItem In Me.UsrListView1.SelectedItems
            ' The row icon chooses the storage: 2 deletes from "ME", 3 from "SM", so rows read
            ' from MT are deleted from "ME"; ids "" or "0" are skipped.
            Select Case i.ImageIndex
                Case 2 'RECIBIDO
                    If CStr(i.Tag) <> "" And CStr(i.Tag) <> "0" Then
                        RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.comandoDeleteMensaje("ME", i.Tag)
                    End If
                Case 3 'SIM
                    If CStr(i.Tag) <> "" And CStr(i.Tag) <> "0" Then
                        RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.comandoDeleteMensaje("SM", i.Tag)
                    End If
            End Select
        Next
        Me.Cursor = Cursors.Default
        ' Re-reading the device refreshes the list, since the rows are not removed one by one.
        loadMensajes()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer first makes it fire once.
        Timer1.Enabled = False
        loadMensajes()

    End Sub

    Private Sub frmMobileMensajes_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Detaching stops device events from reaching the closed form's controls.
        RemoveHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.NuevoMensajeRecibidoPeticion, AddressOf nuevoMensaje
        RemoveHandler RS232.AT_MOBILE_PERSISTENT.AT_MOBILE.Progess, AddressOf progress
    End Sub
End Class
