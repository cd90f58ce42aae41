' Collects recipients and a message, resolves the semicolon-separated recipient text into unique
' mobile numbers, and hands them out through AgregateMensales. Recipients are typed directly or
' appended by VienedeAgenda when frmAgenda raises SelectContacts. On accept, numeric entries are
' validated with clsValidacionMovil, and other entries are looked up first as a contact and then
' as a list. A DarkGray foreground on either text box is treated as hint text, not user input.
Imports garverix.dc.clases

Public Class frmSelectDestinario

    ''' <summary>
    ''' Raised once per accept, with each resolved number as both key and value.
    ''' </summary>
    Event AgregateMensales(ByVal moviles As Hashtable, ByVal mensaje As String)

    Dim lstContactos As New Contactos
    Dim lstListas As New Listas

    Private Sub frmSelectDestinario_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.button_ok)
        btnCancelar.ImageIndex = 0
        btnAceptar.ImageIndex = 1
        CtrEnvioTexto1.disableGenero()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Close()
    End Sub

    ''' <summary>
    ''' Appends the second element of each string array, skipping empty ones, using the same "; "
    ''' separator rule as VienedeAgenda.
    ''' </summary>
    Private Sub NewContact(ByVal ct As Collection)
        Dim o As String()
        For Each o In ct
            If o(1) <> "" Then
                If CtrAutoCompleteTextBox1.TextBox1.Text.Trim.Length > 0 AndAlso CtrAutoCompleteTextBox1.TextBox1.Text.Trim.EndsWith(";") = False Then
                    CtrAutoCompleteTextBox1.TextBox1.Text &= "; "
                End If
                CtrAutoCompleteTextBox1.TextBox1.Text &= o(1)
            End If
        Next
    End Sub

    Private Sub VienedeAgenda(ByVal numeros As Hashtable)
        Dim s As String
        ' DarkGray means the box still shows its hint, so the hint is cleared before numbers are
        ' appended.
        If CtrAutoCompleteTextBox1.TextBox1.ForeColor = Color.DarkGray Then CtrAutoCompleteTextBox1.TextBox1.Text = ""
        For Each s In numeros.Keys
            ' "; " is added only when existing text does not already end in ";", so "600" followed
            ' by key "611" becomes "600; 611".
            If CtrAutoCompleteTextBox1.TextBox1.Text.Trim.Length > 0 AndAlso CtrAutoCompleteTextBox1.TextBox1.Text.Trim.EndsWith(";") = False Then
                CtrAutoCompleteTextBox1.TextBox1.Text &= "; "
            End If
            CtrAutoCompleteTextBox1.TextBox1.Text &= s
        Next
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim moviles As New Hashtable
        Dim movil As String

        ' An empty or hint-only message leaves the form open without raising anything.
        If CtrEnvioTexto1.txtMensaje.Text = "" Or CtrEnvioTexto1.txtMensaje.ForeColor = Color.DarkGray Then
            Exit Sub
        End If

        For Each movil In CtrAutoCompleteTextBox1.TextBox1.Text.Split(New Char() {";"})
            ' "+" becomes "00", so "+34600111222" is checked as "0034600111222".
            movil = movil.Trim.Replace("+", "00")
            If movil <> "" Then
                If IsNumeric(movil) Then
                    ' Duplicates are checked on the raw text here and again on NuevoMovil below,
                    ' since validation may rewrite a number into one already added.
                    If moviles.ContainsKey(movil) = False Then
                        Dim vm As New clsValidacionMovil
                        Dim rtn As clsValidacionMovil.VMovil = vm.validandoMovil(movil)
                        ' Fallo = 2 rejects the number with a logged warning, and any other value
                        ' accepts NuevoMovil.
                        If rtn.Fallo = 2 Then
                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "El número " & movil & " no es valido: " & rtn.mensaje, Nothing)
                        Else
                            If moviles.ContainsKey(rtn.NuevoMovil) = False Then
                                moviles.Add(rtn.NuevoMovil, rtn.NuevoMovil)
                            Else
                                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "El número " & rtn.NuevoMovil & " ya esta incluido", Nothing)
                            End If
                        End If
                    Else
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "El número " & movil & " ya esta incluido", Nothing)
                    End If
                Else
                    ' Non-numeric text is tried as a contact first. A Nothing DR means no match,
                    ' so it is then tried as a list name whose contacts are all added.
                    Dim ct As New Contacto(movil, True, False, 0)
                    If ct.DR IsNot Nothing Then
                        If moviles.ContainsKey(ct.DR.Item("movil")) = False Then
                            moviles.Add(ct.DR.Item("movil"), ct.DR.Item("movil"))
                        Else
                            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "El contacto " & movil & " ya esta incluido", Nothing)
                        End If
                    Else
                        Dim lt As New Lista(movil)
                        If lt.DR IsNot Nothing Then
                            For Each cto As Contacto In lt.Contactos
                                If moviles.ContainsKey(cto.DR.Item("movil")) = False Then
                                    moviles.Add(cto.DR.Item("movil"), cto.DR.Item("movil"))
                                Else
                                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.viewapp, LOG.clsLogsEvent.eTipoLog._Warning, "El número " & cto.DR.Item("movil") & " ya esta incluido", Nothing)
                                End If
                            Next
                        End If
                        lt = Nothing
                    End If
                    ct = Nothing
                End If
            End If
        Next

        ' When nothing resolved, the form stays open so the user can correct the recipients.
        If moviles.Count = 0 Then
            MsgBox("Los destinatarios incluidos no son validos", MsgBoxStyle.Exclamation, "Error")
            Exit Sub
        End If

        ' Subscribers receive the numbers before the form closes.
        RaiseEvent AgregateMensales(moviles, CtrEnvioTexto1.txtMensaje.Text)

        Close()
    End Sub

    Private Sub CtrAutoCompleteTextBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sb As New frmAgenda
        AddHandler sb.SelectContacts, AddressOf VienedeAgenda
        ' Shown modally, so VienedeAgenda runs while this form waits. The dialog is disposed
        ' explicitly because ShowDialog does not dispose it on close.
        sb.ShowDialog(Me)
        sb.Dispose()
    End Sub

    Private Sub CtrEnvioTexto1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrEnvioTexto1.Load

    End Sub
End Class
