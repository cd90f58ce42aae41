<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFiltroSMSREcibidos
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
        Me.numMaxLines = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRemitente = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTexto = New System.Windows.Forms.TextBox
        Me.chkFechas = New System.Windows.Forms.CheckBox
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.chkNoLeidos = New System.Windows.Forms.CheckBox
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        CType(Me.numMaxLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Máximo de mensajes:"
        '
        'numMaxLines
        '
        Me.numMaxLines.Location = New System.Drawing.Point(128, 12)
        Me.numMaxLines.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numMaxLines.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numMaxLines.Name = "numMaxLines"
        Me.numMaxLines.Size = New System.Drawing.Size(80, 20)
        Me.numMaxLines.TabIndex = 1
        Me.numMaxLines.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Remitente:"
        '
        'txtRemitente
        '
        Me.txtRemitente.Location = New System.Drawing.Point(128, 40)
        Me.txtRemitente.Name = "txtRemitente"
        Me.txtRemitente.Size = New System.Drawing.Size(220, 20)
        Me.txtRemitente.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Texto:"
        '
        'txtTexto
        '
        Me.txtTexto.Location = New System.Drawing.Point(128, 68)
        Me.txtTexto.Name = "txtTexto"
        Me.txtTexto.Size = New System.Drawing.Size(220, 20)
        Me.txtTexto.TabIndex = 5
        '
        'chkFechas
        '
        Me.chkFechas.Location = New System.Drawing.Point(12, 96)
        Me.chkFechas.Name = "chkFechas"
        Me.chkFechas.Size = New System.Drawing.Size(110, 20)
        Me.chkFechas.TabIndex = 6
        Me.chkFechas.Text = "Desde el día:"
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Enabled = False
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaIni.Location = New System.Drawing.Point(128, 96)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(100, 20)
        Me.dtpFechaIni.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(234, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "al"
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Enabled = False
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaFin.Location = New System.Drawing.Point(256, 96)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(92, 20)
        Me.dtpFechaFin.TabIndex = 9
        '
        'chkNoLeidos
        '
        Me.chkNoLeidos.Location = New System.Drawing.Point(12, 124)
        Me.chkNoLeidos.Name = "chkNoLeidos"
        Me.chkNoLeidos.Size = New System.Drawing.Size(200, 20)
        Me.chkNoLeidos.TabIndex = 10
        Me.chkNoLeidos.Text = "Sólo mensajes no leídos"
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(182, 156)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(80, 24)
        Me.btnAceptar.TabIndex = 11
        Me.btnAceptar.Text = "Aceptar"
        '
        'btnCancelar
        '
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(268, 156)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(80, 24)
        Me.btnCancelar.TabIndex = 12
        Me.btnCancelar.Text = "Cancelar"
        '
        'frmFiltroSMSREcibidos
        '
        Me.AcceptButton = Me.btnAceptar
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(360, 192)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.numMaxLines)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtRemitente)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtTexto)
        Me.Controls.Add(Me.chkFechas)
        Me.Controls.Add(Me.dtpFechaIni)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dtpFechaFin)
        Me.Controls.Add(Me.chkNoLeidos)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFiltroSMSREcibidos"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Filtrar mensajes recibidos"
        CType(Me.numMaxLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numMaxLines As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRemitente As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTexto As System.Windows.Forms.TextBox
    Friend WithEvents chkFechas As System.Windows.Forms.CheckBox
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkNoLeidos As System.Windows.Forms.CheckBox
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
End Class
