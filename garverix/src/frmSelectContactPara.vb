' Shows contacts and contact lists as a vertical column of radio buttons inside Panel1 and records
' the chosen entry in the form's own Tag. Callers fill the form through add and addLista before
' showing it. Every button shares op_change, which copies the checked button's Tag into the form's
' Tag. After the form closes, Tag holds a Contacto for a contact or the idListaContactos value for
' a list.
Imports garverix.dc.clases

Public Class frmSelectContactPara

    ''' <summary>
    ''' Running Top offset for the next button: the first sits at 0 and each later one at the
    ''' previous Top plus its height plus 5.
    ''' </summary>
    Dim hop As Long
    Dim marcado As Boolean = False

    Sub add(ByVal ct As Contacto)
        Dim rbs As New RadioButton
        rbs.Tag = ct
        rbs.Text = ct.DR.Item("Nombre") & _
        IIf(ct.DR.Item("apellidos") Is DBNull.Value, "", " " & ct.DR.Item("apellidos")) & "<" & ct.DR.Item("movil") & ">"
        rbs.Left = 0
        rbs.Top = hop
        rbs.Width = Panel1.Width - 5
        hop = rbs.Top + rbs.Height + 5
        ' The handler is attached before Checked is set below, so auto-selecting the first contact
        ' also fires op_change and fills the form's Tag without a click.
        AddHandler rbs.CheckedChanged, AddressOf op_change
        If marcado = False Then
            rbs.Checked = True
            marcado = True
        End If
        Panel1.Controls.Add(rbs)
    End Sub

    Private Sub op_change(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.Checked Then
            Tag = sender.tag
        End If
    End Sub

    ''' <summary>
    ''' Unlike add, this never auto-checks its button, so a list is only selected by the user.
    ''' </summary>
    Sub addLista(ByVal lt As Lista)
        Dim rbs As New RadioButton
        rbs.Tag = lt.DR.Item("idListaContactos")
        rbs.Text = lt.DR.Item("Nombre") & " <" & lt.Contactos.Count & " contactos>"
        rbs.Left = 0
        rbs.Top = hop
        rbs.Width = Panel1.Width - 5
        hop = rbs.Top + rbs.Height + 5
        AddHandler rbs.CheckedChanged, AddressOf op_change
        Panel1.Controls.Add(rbs)
    End Sub

    Private Sub frmSelectContactPara_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.contacto2
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.button_ok)
        btnCancelar.ImageIndex = 0
        btnAceptar.ImageIndex = 1
    End Sub
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Close()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Close()
    End Sub
End Class
