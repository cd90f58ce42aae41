<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportEnvios
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CtrReportEnvio1 = New garverix.ctrReportEnvio
        Me.SuspendLayout()
        '
        'CtrReportEnvio1
        '
        Me.CtrReportEnvio1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrReportEnvio1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrReportEnvio1.Location = New System.Drawing.Point(3, 1)
        Me.CtrReportEnvio1.Name = "CtrReportEnvio1"
        Me.CtrReportEnvio1.Size = New System.Drawing.Size(690, 644)
        Me.CtrReportEnvio1.TabIndex = 0
        '
        'frmReportEnvios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(696, 646)
        Me.Controls.Add(Me.CtrReportEnvio1)
        Me.Name = "frmReportEnvios"
        Me.Text = "frmReportEnvios"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrReportEnvio1 As ctrReportEnvio
End Class
