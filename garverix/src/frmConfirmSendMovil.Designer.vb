<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfirmSendMovil
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSi = New System.Windows.Forms.Button
        Me.btnNo = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 72)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Los mensajes se enviarán a través de su teléfono móvil (canal GSM)." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "Cada mensaje se cobrará según la tarifa de su operador de telefonía." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "¿Desea continuar con el envío?"
        '
        'btnSi
        '
        Me.btnSi.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnSi.Location = New System.Drawing.Point(182, 92)
        Me.btnSi.Name = "btnSi"
        Me.btnSi.Size = New System.Drawing.Size(80, 24)
        Me.btnSi.TabIndex = 1
        Me.btnSi.Text = "Sí"
        '
        'btnNo
        '
        Me.btnNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnNo.Location = New System.Drawing.Point(268, 92)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(80, 24)
        Me.btnNo.TabIndex = 2
        Me.btnNo.Text = "No"
        '
        'frmConfirmSendMovil
        '
        Me.AcceptButton = Me.btnSi
        Me.CancelButton = Me.btnNo
        Me.ClientSize = New System.Drawing.Size(360, 128)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSi)
        Me.Controls.Add(Me.btnNo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfirmSendMovil"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Envío a través del móvil"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSi As System.Windows.Forms.Button
    Friend WithEvents btnNo As System.Windows.Forms.Button
End Class
