<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrReportMensajes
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnConsultar = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbODes = New System.Windows.Forms.RadioButton
        Me.rbOAsc = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNMens = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtFFinal = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtFInicial = New System.Windows.Forms.DateTimePicker
        Me.rbFIntervalo = New System.Windows.Forms.RadioButton
        Me.rbFMes = New System.Windows.Forms.RadioButton
        Me.rbFSemana = New System.Windows.Forms.RadioButton
        Me.rbFDia = New System.Windows.Forms.RadioButton
        Me.rbFTodos = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtBIdReport = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.linkAnteriores = New System.Windows.Forms.LinkLabel
        Me.linkInicio = New System.Windows.Forms.LinkLabel
        Me.linkSiguientes = New System.Windows.Forms.LinkLabel
        Me.lblInfo = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.UsrListView1 = New garverix.usrListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnConsultar
        '
        Me.btnConsultar.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnConsultar.Location = New System.Drawing.Point(278, 209)
        Me.btnConsultar.Name = "btnConsultar"
        Me.btnConsultar.Size = New System.Drawing.Size(150, 25)
        Me.btnConsultar.TabIndex = 5
        Me.btnConsultar.Text = "Consultar Mensajes"
        Me.btnConsultar.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.rbODes)
        Me.GroupBox2.Controls.Add(Me.rbOAsc)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtNMens)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 85)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(698, 59)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Presentación: "
        '
        'rbODes
        '
        Me.rbODes.AutoSize = True
        Me.rbODes.Checked = True
        Me.rbODes.Location = New System.Drawing.Point(288, 23)
        Me.rbODes.Name = "rbODes"
        Me.rbODes.Size = New System.Drawing.Size(122, 18)
        Me.rbODes.TabIndex = 3
        Me.rbODes.TabStop = True
        Me.rbODes.Text = "Orden Descendente"
        Me.rbODes.UseVisualStyleBackColor = True
        '
        'rbOAsc
        '
        Me.rbOAsc.AutoSize = True
        Me.rbOAsc.Location = New System.Drawing.Point(168, 23)
        Me.rbOAsc.Name = "rbOAsc"
        Me.rbOAsc.Size = New System.Drawing.Size(117, 18)
        Me.rbOAsc.TabIndex = 2
        Me.rbOAsc.Text = "Orden Ascendente"
        Me.rbOAsc.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(42, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 14)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "mensajes por página."
        '
        'txtNMens
        '
        Me.txtNMens.Location = New System.Drawing.Point(7, 22)
        Me.txtNMens.MaxLength = 2
        Me.txtNMens.Name = "txtNMens"
        Me.txtNMens.Size = New System.Drawing.Size(29, 20)
        Me.txtNMens.TabIndex = 0
        Me.txtNMens.Text = "15"
        Me.txtNMens.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtFFinal)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.dtFInicial)
        Me.GroupBox1.Controls.Add(Me.rbFIntervalo)
        Me.GroupBox1.Controls.Add(Me.rbFMes)
        Me.GroupBox1.Controls.Add(Me.rbFSemana)
        Me.GroupBox1.Controls.Add(Me.rbFDia)
        Me.GroupBox1.Controls.Add(Me.rbFTodos)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(698, 76)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Periodo de tiempo de la consulta: "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(360, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 14)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Fecha Final:"
        '
        'dtFFinal
        '
        Me.dtFFinal.Enabled = False
        Me.dtFFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFFinal.Location = New System.Drawing.Point(430, 45)
        Me.dtFFinal.Name = "dtFFinal"
        Me.dtFFinal.Size = New System.Drawing.Size(86, 20)
        Me.dtFFinal.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(192, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 14)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Fecha inicial:"
        '
        'dtFInicial
        '
        Me.dtFInicial.Enabled = False
        Me.dtFInicial.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFInicial.Location = New System.Drawing.Point(262, 45)
        Me.dtFInicial.Name = "dtFInicial"
        Me.dtFInicial.Size = New System.Drawing.Size(86, 20)
        Me.dtFInicial.TabIndex = 5
        '
        'rbFIntervalo
        '
        Me.rbFIntervalo.AutoSize = True
        Me.rbFIntervalo.Location = New System.Drawing.Point(16, 45)
        Me.rbFIntervalo.Name = "rbFIntervalo"
        Me.rbFIntervalo.Size = New System.Drawing.Size(118, 18)
        Me.rbFIntervalo.TabIndex = 4
        Me.rbFIntervalo.Text = "Intervalo de fechas"
        Me.rbFIntervalo.UseVisualStyleBackColor = True
        '
        'rbFMes
        '
        Me.rbFMes.AutoSize = True
        Me.rbFMes.Location = New System.Drawing.Point(487, 20)
        Me.rbFMes.Name = "rbFMes"
        Me.rbFMes.Size = New System.Drawing.Size(111, 18)
        Me.rbFMes.TabIndex = 3
        Me.rbFMes.Text = "Mensajes del Mes"
        Me.rbFMes.UseVisualStyleBackColor = True
        '
        'rbFSemana
        '
        Me.rbFSemana.AutoSize = True
        Me.rbFSemana.Location = New System.Drawing.Point(332, 20)
        Me.rbFSemana.Name = "rbFSemana"
        Me.rbFSemana.Size = New System.Drawing.Size(139, 18)
        Me.rbFSemana.TabIndex = 2
        Me.rbFSemana.Text = "Mensajes de la Semana"
        Me.rbFSemana.UseVisualStyleBackColor = True
        '
        'rbFDia
        '
        Me.rbFDia.AutoSize = True
        Me.rbFDia.Checked = True
        Me.rbFDia.Location = New System.Drawing.Point(195, 20)
        Me.rbFDia.Name = "rbFDia"
        Me.rbFDia.Size = New System.Drawing.Size(108, 18)
        Me.rbFDia.TabIndex = 1
        Me.rbFDia.TabStop = True
        Me.rbFDia.Text = "Mensajes de Hoy"
        Me.rbFDia.UseVisualStyleBackColor = True
        '
        'rbFTodos
        '
        Me.rbFTodos.AutoSize = True
        Me.rbFTodos.Location = New System.Drawing.Point(16, 20)
        Me.rbFTodos.Name = "rbFTodos"
        Me.rbFTodos.Size = New System.Drawing.Size(142, 18)
        Me.rbFTodos.TabIndex = 0
        Me.rbFTodos.Text = "Ver Todos los mensajes"
        Me.rbFTodos.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtBIdReport)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 150)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(698, 54)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Busquedas: "
        '
        'txtBIdReport
        '
        Me.txtBIdReport.Location = New System.Drawing.Point(63, 24)
        Me.txtBIdReport.MaxLength = 160
        Me.txtBIdReport.Name = "txtBIdReport"
        Me.txtBIdReport.Size = New System.Drawing.Size(69, 20)
        Me.txtBIdReport.TabIndex = 3
        Me.txtBIdReport.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 14)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "IdReport:"
        '
        'linkAnteriores
        '
        Me.linkAnteriores.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkAnteriores.AutoSize = True
        Me.linkAnteriores.Location = New System.Drawing.Point(544, 220)
        Me.linkAnteriores.Name = "linkAnteriores"
        Me.linkAnteriores.Size = New System.Drawing.Size(58, 14)
        Me.linkAnteriores.TabIndex = 7
        Me.linkAnteriores.TabStop = True
        Me.linkAnteriores.Text = "Anteriores"
        Me.linkAnteriores.Visible = False
        '
        'linkInicio
        '
        Me.linkInicio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkInicio.AutoSize = True
        Me.linkInicio.Location = New System.Drawing.Point(604, 220)
        Me.linkInicio.Name = "linkInicio"
        Me.linkInicio.Size = New System.Drawing.Size(31, 14)
        Me.linkInicio.TabIndex = 8
        Me.linkInicio.TabStop = True
        Me.linkInicio.Text = "Inicio"
        Me.linkInicio.Visible = False
        '
        'linkSiguientes
        '
        Me.linkSiguientes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkSiguientes.AutoSize = True
        Me.linkSiguientes.Location = New System.Drawing.Point(642, 220)
        Me.linkSiguientes.Name = "linkSiguientes"
        Me.linkSiguientes.Size = New System.Drawing.Size(57, 14)
        Me.linkSiguientes.TabIndex = 9
        Me.linkSiguientes.TabStop = True
        Me.linkSiguientes.Text = "Siguientes"
        Me.linkSiguientes.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(4, 214)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(0, 14)
        Me.lblInfo.TabIndex = 10
        '
        'UsrListView1
        '
        Me.UsrListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UsrListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader9, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.UsrListView1.FullRowSelect = True
        Me.UsrListView1.Location = New System.Drawing.Point(7, 240)
        Me.UsrListView1.Name = "UsrListView1"
        Me.UsrListView1.Size = New System.Drawing.Size(691, 411)
        Me.UsrListView1.TabIndex = 11
        Me.UsrListView1.UseCompatibleStateImageBehavior = False
        Me.UsrListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Móvil"
        Me.ColumnHeader1.Width = 90
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Contacto"
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Estado"
        Me.ColumnHeader3.Width = 80
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "NMens"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Fecha Envio"
        Me.ColumnHeader4.Width = 100
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Fecha Entregado"
        Me.ColumnHeader5.Width = 100
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Fecha Confirmación"
        Me.ColumnHeader6.Width = 100
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Remitente"
        Me.ColumnHeader7.Width = 80
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Texto"
        Me.ColumnHeader8.Width = 200
        '
        'ctrReportMensajes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UsrListView1)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.linkSiguientes)
        Me.Controls.Add(Me.linkInicio)
        Me.Controls.Add(Me.linkAnteriores)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnConsultar)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrReportMensajes"
        Me.Size = New System.Drawing.Size(704, 655)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnConsultar As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbODes As System.Windows.Forms.RadioButton
    Friend WithEvents rbOAsc As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNMens As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtFFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtFInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents rbFIntervalo As System.Windows.Forms.RadioButton
    Friend WithEvents rbFMes As System.Windows.Forms.RadioButton
    Friend WithEvents rbFSemana As System.Windows.Forms.RadioButton
    Friend WithEvents rbFDia As System.Windows.Forms.RadioButton
    Friend WithEvents rbFTodos As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBIdReport As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents linkAnteriores As System.Windows.Forms.LinkLabel
    Friend WithEvents linkInicio As System.Windows.Forms.LinkLabel
    Friend WithEvents linkSiguientes As System.Windows.Forms.LinkLabel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents UsrListView1 As garverix.usrListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader

End Class
