''' <summary>
''' A form for answering one received message, which is identified by the form's Tag, sent to the
''' phone number in lblTelefono, and for showing that number's earlier messages and replies. On load
''' it fills the history list. On accept it posts the reply over HTTP using the account held in
''' lblTelefono.Tag, then reads the XML answer. It raises Respondido only when both the
''' authentication result and the message result are nonzero. The caller must set Tag,
''' lblTelefono.Text and lblTelefono.Tag before the form loads.
''' </summary>
Public Class frmRespuestaAsincrona

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#End Region
    ''' <summary>
    ''' Raised only after the server accepts the reply, just before the form closes.
    ''' </summary>
    Event Respondido(ByVal texto As String, ByVal idMensaje As Long)
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim encriptacion As clsCrypt
        Dim servidorAPP As String
        Dim objPostHTTP As New clsHTTP
        Dim contraseña As String
        Dim postData As String
        Dim resultado As clsHTTP.TResultado
        ' lblTelefono.Tag must hold a CuentaSMSPremium, whose DR row supplies the account, the
        ' stored password and an optional host.
        Dim cuenta As SMSPremium.CuentaSMSPremium = Me.lblTelefono.Tag
        encriptacion = New clsCrypt(clsCrypt.Providers.Rijndael)
        contraseña = encriptacion.Decrypt(cuenta.DR.Item("contraseña"), "CLAVE_CIFRADO")
        encriptacion = Nothing
        ' Each value is percent-escaped so an & or = inside the text cannot split the body; for
        ' example "a&b" is sent as "a%26b".
        postData = "usuario=" & CodificarValor(cuenta.DR.Item("cuenta")) & "&clave=" & CodificarValor(contraseña) & "&destino=" & CodificarValor(Me.lblTelefono.Text) & "&id=" & CodificarValor(Me.Tag) & "&texto=" & CodificarValor(Me.CtrEnvioTexto1.txtMensaje.Text)
        servidorAPP = "https://plataforma.example"

        ' An empty host field keeps the default server.
        If cuenta.DR.Item("host") <> "" Then
            servidorAPP = cuenta.DR.Item("host")
        End If
        resultado = objPostHTTP.RequestHTTP(servidorAPP & "/telapp/melbetoMensajes/descomrespmo.php", clsHTTP.TPOST.PETICION_POST, postData, 30000)

        If resultado.fallo Then
            MsgBox("Error al conectar con la plataforma" & vbCrLf & resultado.DescripcionError, MsgBoxStyle.Exclamation, garverix.ApplicationName)
        ElseIf InStr(resultado.ContenidoWeb, "<") = 0 Then
            MsgBox("Error al conectar con la plataforma" & vbCrLf & resultado.ContenidoWeb, MsgBoxStyle.Exclamation, garverix.ApplicationName)
        Else
            Dim xmlMensaje As New DataSet
            ' Everything before the first "<" is dropped so ReadXml gets only the XML.
            Dim srXML As New IO.StringReader(Mid(resultado.ContenidoWeb, InStr(resultado.ContenidoWeb, "<")))

            xmlMensaje.ReadXml(srXML)


            ' A resultado of 0 means the login was refused, and the form stays open so the user
            ' can retry.
            If xmlMensaje.Tables("autentificacion").Rows(0).Item("resultado") = 0 Then
                MsgBox(xmlMensaje.Tables("autentificacion").Rows(0).Item("comentario"), MsgBoxStyle.Exclamation, garverix.ApplicationName)
            Else
                ' If the message itself is refused, the form still closes, and no event is raised.
                If xmlMensaje.Tables("mensaje").Rows(0).Item("Resultado") = "0" Then
                    MsgBox("Este mensaje no ha podido responderse", MsgBoxStyle.Exclamation, garverix.ApplicationName)
                    Me.Close()
                Else
                    RaiseEvent Respondido(Me.CtrEnvioTexto1.txtMensaje.Text, Me.Tag)
                    Me.Close()
                End If
            End If
        End If
        objPostHTTP = Nothing
    End Sub

    Private Function CodificarValor(ByVal valor As Object) As String
        ' Convert.ToString turns Nothing into an empty string before escaping.
        Return Uri.EscapeDataString(Convert.ToString(valor))
    End Function

    Private Sub frmRespuestaAsincrona_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.dms1
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.mensajes)
        btnAceptar.ImageIndex = 1
        btnCancelar.ImageIndex = 0
        UsrListView1.Sorting = Windows.Forms.SortOrder.Descending
        UsrListView1.Sort()
        Call loadHistorico()
    End Sub
    Private Sub loadHistorico()
        ' Selects other messages from the same phone on the same account as the current message,
        ' leaving out the current one; any single quote in the number is doubled.
        Dim res As DataSet = Conexiones.BBDD.consulta("Select * from mensajesrecibidos where movil='" & Replace(Me.lblTelefono.Text, "'", "''") & "' and idCuentaSMSPremium in (select idCuentaSMSPremium from mensajesrecibidos where idmensaje=" & Me.Tag & ") and idmensaje<>" & Me.Tag)
        If res Is Nothing Then Exit Sub
        Dim row As DataRow
        For Each row In res.Tables(0).Rows
            With UsrListView1.Items.Add(row("FechaLlegadaPlataforma"))
                .SubItems.Add(row("mensaje"))
                .ForeColor = Color.DarkGreen
            End With
            ' A replied message gets a second row holding the reply date and text, shown in orange
            ' against green for received messages.
            If row("contestado") Then
                With UsrListView1.Items.Add(row("FechaContestado"))
                    .SubItems.Add(row("Contestacion"))
                    .ForeColor = Color.DarkOrange
                End With
            End If
        Next
        UsrListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub
End Class
