''' <summary>
''' Lets the user pick export options. The account list, export type and help button are enabled
''' only while RadioButton2 is checked. Load fills the account list and defaults the type to
''' "Ignorar". The Tag on ComboBox1 acts as a flag, so the web lists for the selected account are
''' fetched only the first time RadioButton6 is checked. The help button shows a tooltip while
''' hovered.
''' </summary>
Public Class frmExportQuestion

    ''' <summary>
    ''' One handler serves all three radio buttons, so the dependent controls re-sync whichever
    ''' button of the group changes.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged, RadioButton3.CheckedChanged, RadioButton1.CheckedChanged
        Me.cmbCuenta.Enabled = Me.RadioButton2.Checked
        Me.GroupBox1.Enabled = Me.RadioButton2.Checked
        Me.cmbTipoExportacion.Enabled = Me.RadioButton2.Checked
        Me.btnHelpText1.Enabled = Me.RadioButton2.Checked
    End Sub


    Private Sub frmExportQuestion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        'Cargamos las diferentes cuentas activas que tenemos.
        Dim cuentas As New Cuentas
        Dim cuenta As Cuenta
        ' The combo shows each account's Texto3, while SelectedItem still returns the Cuenta
        ' object that RadioButton6's handler passes to clsSendSMS.
        cmbCuenta.DisplayMember = "Texto3"

        For Each cuenta In cuentas
            ' Only accounts whose Canal is 0 are listed.
            If cuenta.Canal = 0 Then
                Me.cmbCuenta.Items.Add(cuenta)
            End If
        Next

        Me.cmbTipoExportacion.Text = "Ignorar"


        ' With no accounts, RadioButton2 is disabled so the account options can't be turned on;
        ' otherwise the first account is preselected.
        If Me.cmbCuenta.Items.Count = 0 Then
            Me.RadioButton2.Enabled = False
        ElseIf Me.cmbCuenta.Items.Count = 1 Then
            Me.cmbCuenta.SelectedItem = Me.cmbCuenta.Items.Item(0)
        Else
            Me.cmbCuenta.SelectedItem = Me.cmbCuenta.Items.Item(0)
        End If

        ' "0" marks the web lists as not yet loaded.
        Me.ComboBox1.Tag = "0"
    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        Me.TextBox1.Enabled = Me.RadioButton5.Checked
    End Sub
    Public Function HexToString(ByVal hex As String) As String
        Dim i As Long
        Dim s As String = ""

        ' Reads two characters at a time, parses each pair as hexadecimal through the "&h" prefix
        ' and appends that character. Empty input returns an empty string, and a lone final
        ' character is read as one digit.
        For i = 1 To Len(hex) Step 2
            s = s & Chr(CLng("&h" & Mid(hex, i, 2)))
        Next

        Return s
    End Function

    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
        Me.ComboBox1.Enabled = Me.RadioButton6.Checked
        ' Tag "1" afterwards stops later checks from calling the web again; the Hashtable's values
        ' are hex-encoded and decoded before display, in the table's unspecified key order.
        If Me.ComboBox1.Enabled = True And Me.ComboBox1.Tag = "0" Then
            Dim cuenta As Cuenta = Me.cmbCuenta.SelectedItem
            Dim mySMS As New clsSendSMS(cuenta, False, "")
            Dim deasd As Hashtable = mySMS.ObtenerListasWeb
            Dim fd As String
            Me.ComboBox1.Items.Clear()
            For Each fd In deasd.Keys

                Me.ComboBox1.Items.Add(HexToString(deasd.Item(fd)))
            Next
            Me.ComboBox1.Tag = "1"
        End If

    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        Me.ComboBox1.Enabled = False
        Me.TextBox1.Enabled = False
    End Sub

    Private Sub btnHelpText1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpText1.Click

    End Sub

    Private Sub btnHelpText1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpText1.MouseEnter
        Dim msg As String = "Dispone de 3 tipos de exportaciones, dependiendo de sus necesidades:" & vbNewLine & _
                            "   - Actualizar; Se agregaran los nuevos contactos y se actualizan los datos existentes." & vbNewLine & _
                            "   - Reemplazar; Se volcarán todos los contactos, si estos existiesen en la agenda web, se eliminarían antes de agregarlos." & vbNewLine & _
                            "   - Ignorar; No se exportará ningún contacto existente en la agenda de la Web"

        Me.ToolTip2.ToolTipTitle = "Tipos de Exportaciones."

        Me.ToolTip2.ShowAlways = True
        ' The tooltip is placed relative to the button, 5 pixels right and 100 pixels above its
        ' top-left corner.
        Me.ToolTip2.Show(msg, sender, 5, -100)
    End Sub

    Private Sub btnHelpText1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpText1.MouseLeave
        Me.ToolTip2.ShowAlways = False
        Me.ToolTip2.RemoveAll()
    End Sub
End Class
