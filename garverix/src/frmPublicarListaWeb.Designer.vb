<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPublicarListaWeb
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
        Me.lblInfo = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNombreWeb = New System.Windows.Forms.TextBox
        Me.chkVaciar = New System.Windows.Forms.CheckBox
        Me.btnPublicar = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 12)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(376, 32)
        Me.lblInfo.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Nombre Lista WEB:"
        '
        'txtNombreWeb
        '
        Me.txtNombreWeb.Location = New System.Drawing.Point(116, 50)
        Me.txtNombreWeb.Name = "txtNombreWeb"
        Me.txtNombreWeb.Size = New System.Drawing.Size(272, 20)
        Me.txtNombreWeb.TabIndex = 2
        '
        'chkVaciar
        '
        Me.chkVaciar.AutoSize = True
        Me.chkVaciar.Location = New System.Drawing.Point(116, 78)
        Me.chkVaciar.Name = "chkVaciar"
        Me.chkVaciar.TabIndex = 3
        Me.chkVaciar.Text = "Vaciar la lista WEB antes de publicar"
        '
        'btnPublicar
        '
        Me.btnPublicar.Location = New System.Drawing.Point(232, 108)
        Me.btnPublicar.Name = "btnPublicar"
        Me.btnPublicar.Size = New System.Drawing.Size(75, 26)
        Me.btnPublicar.TabIndex = 4
        Me.btnPublicar.Text = "Publicar"
        '
        'btnCancelar
        '
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(313, 108)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 26)
        Me.btnCancelar.TabIndex = 5
        Me.btnCancelar.Text = "Cancelar"
        '
        'frmPublicarListaWeb
        '
        Me.AcceptButton = Me.btnPublicar
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(400, 144)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnPublicar)
        Me.Controls.Add(Me.chkVaciar)
        Me.Controls.Add(Me.txtNombreWeb)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblInfo)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPublicarListaWeb"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Publicar Grupo Web"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNombreWeb As System.Windows.Forms.TextBox
    Friend WithEvents chkVaciar As System.Windows.Forms.CheckBox
    Friend WithEvents btnPublicar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
End Class
