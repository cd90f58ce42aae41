' Sets up the contact import form when it loads, with its icon, button images, stacked step
' panels, default delimiter, clipboard option and saved international prefix; importarEstosDatos
' instead takes given text as clipboard input and moves straight to the next step.
Partial Public Class frmImportContactNEW
    Inherits System.Windows.Forms.Form

    Public Sub importarEstosDatos(ByVal datosImportar As String)
        Me.RadioButton2.Checked = True
        Me.textoClipboard = datosImportar
        ' Tabs become five spaces only in the label, so textoClipboard keeps its tab separators.
        Me.lblInfoClipboard.Text = Replace(Me.textoClipboard, Chr(9), "     ")
        Me._importacionAutomatica = True
        ' The option, text and flag are set before this call so that the step handler sees them.
        Me.btnSiguiente_Click(Nothing, Nothing)

    End Sub

    Private Sub frmImportContactNEW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.contacto2
        Me.ImageList1.Images.Add(My.Resources.button_ok)
        Me.ImageList1.Images.Add(My.Resources.button_cancel)
        Me.ImageList1.Images.Add(My.Resources.listas)
        Me.ImageList1.Images.Add(My.Resources.buscar)
        Me.ImageList1.Images.Add(My.Resources.forward)
        Me.ImageList1.Images.Add(My.Resources.back)
        Me.ImageList1.Images.Add(My.Resources.actualizar)

        ' Indexes follow the order images were added above: 1 is button_cancel, 4 forward, 3
        ' buscar.
        Me.btnAtras.ImageIndex = 1
        Me.btnSiguiente.ImageIndex = 4
        Me.btnOpenFile.ImageIndex = 3

        ' All three step panels share one spot and overlap.
        Me.pnPaso1.Location = New Point(6, 6)
        Me.pnPaso2.Location = New Point(6, 6)
        Me.pnPaso3.Location = New Point(6, 6)
        Me.cmbDelimitador.SelectedIndex = 1
        ' The clipboard option is only enabled if the clipboard holds text at load time.
        Me.RadioButton2.Enabled = Clipboard.ContainsText()

        Dim oConfig As New clsConfig
        Me.txtPrefijo.Text = oConfig.read(clsConfig.TipoConfig.usuario, "prefijointernacional")
        oConfig = Nothing

        Me.loadListas()

    End Sub

End Class
