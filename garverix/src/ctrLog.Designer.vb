<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrLog
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lstLog = New System.Windows.Forms.ListBox
        Me.CtrRecepcionIMAP1 = New garverix.ctrRecepcionIMAP
        Me.tmConectar = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lstLog
        '
        Me.lstLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstLog.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstLog.HorizontalScrollbar = True
        Me.lstLog.IntegralHeight = False
        Me.lstLog.Location = New System.Drawing.Point(0, 0)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(369, 72)
        Me.lstLog.TabIndex = 0
        '
        'CtrRecepcionIMAP1
        '
        Me.CtrRecepcionIMAP1.Dock = System.Windows.Forms.DockStyle.Right
        Me.CtrRecepcionIMAP1.Location = New System.Drawing.Point(369, 0)
        Me.CtrRecepcionIMAP1.Name = "CtrRecepcionIMAP1"
        Me.CtrRecepcionIMAP1.Size = New System.Drawing.Size(131, 72)
        Me.CtrRecepcionIMAP1.TabIndex = 1
        '
        'tmConectar
        '
        Me.tmConectar.Interval = 1000
        '
        'ctrLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lstLog)
        Me.Controls.Add(Me.CtrRecepcionIMAP1)
        Me.Name = "ctrLog"
        Me.Size = New System.Drawing.Size(500, 72)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents CtrRecepcionIMAP1 As garverix.ctrRecepcionIMAP
    Friend WithEvents tmConectar As System.Windows.Forms.Timer

End Class
