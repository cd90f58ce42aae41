<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrReportEnvio
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtFFinal = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtFInicial = New System.Windows.Forms.DateTimePicker()
        Me.rbFIntervalo = New System.Windows.Forms.RadioButton()
        Me.rbFMes = New System.Windows.Forms.RadioButton()
        Me.rbFSemana = New System.Windows.Forms.RadioButton()
        Me.rbFDia = New System.Windows.Forms.RadioButton()
        Me.rbFTodos = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbODes = New System.Windows.Forms.RadioButton()
        Me.rbOAsc = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNMens = New System.Windows.Forms.TextBox()
        Me.btnConsultar = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.linkSiguientes = New System.Windows.Forms.LinkLabel()
        Me.linkAnteriores = New System.Windows.Forms.LinkLabel()
        Me.linkInicio = New System.Windows.Forms.LinkLabel()
        Me.UsrListView1 = New garverix.usrListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CtrViewCuenta1 = New garverix.ctrViewCuenta()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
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
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(595, 144)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Periodo de tiempo de la consulta: "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(312, 118)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 14)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Fecha Final:"
        '
        'dtFFinal
        '
        Me.dtFFinal.Enabled = False
        Me.dtFFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFFinal.Location = New System.Drawing.Point(382, 115)
        Me.dtFFinal.Name = "dtFFinal"
        Me.dtFFinal.Size = New System.Drawing.Size(86, 20)
        Me.dtFFinal.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(144, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 14)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Fecha inicial:"
        '
        'dtFInicial
        '
        Me.dtFInicial.Enabled = False
        Me.dtFInicial.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFInicial.Location = New System.Drawing.Point(214, 115)
        Me.dtFInicial.Name = "dtFInicial"
        Me.dtFInicial.Size = New System.Drawing.Size(86, 20)
        Me.dtFInicial.TabIndex = 5
        '
        'rbFIntervalo
        '
        Me.rbFIntervalo.AutoSize = True
        Me.rbFIntervalo.Location = New System.Drawing.Point(16, 115)
        Me.rbFIntervalo.Name = "rbFIntervalo"
        Me.rbFIntervalo.Size = New System.Drawing.Size(118, 18)
        Me.rbFIntervalo.TabIndex = 4
        Me.rbFIntervalo.Text = "Intervalo de fechas"
        Me.rbFIntervalo.UseVisualStyleBackColor = True
        '
        'rbFMes
        '
        Me.rbFMes.AutoSize = True
        Me.rbFMes.Location = New System.Drawing.Point(16, 91)
        Me.rbFMes.Name = "rbFMes"
        Me.rbFMes.Size = New System.Drawing.Size(109, 18)
        Me.rbFMes.TabIndex = 3
        Me.rbFMes.Text = "Reportes del Mes"
        Me.rbFMes.UseVisualStyleBackColor = True
        '
        'rbFSemana
        '
        Me.rbFSemana.AutoSize = True
        Me.rbFSemana.Location = New System.Drawing.Point(16, 67)
        Me.rbFSemana.Name = "rbFSemana"
        Me.rbFSemana.Size = New System.Drawing.Size(137, 18)
        Me.rbFSemana.TabIndex = 2
        Me.rbFSemana.Text = "Reportes de la Semana"
        Me.rbFSemana.UseVisualStyleBackColor = True
        '
        'rbFDia
        '
        Me.rbFDia.AutoSize = True
        Me.rbFDia.Checked = True
        Me.rbFDia.Location = New System.Drawing.Point(16, 43)
        Me.rbFDia.Name = "rbFDia"
        Me.rbFDia.Size = New System.Drawing.Size(106, 18)
        Me.rbFDia.TabIndex = 1
        Me.rbFDia.TabStop = True
        Me.rbFDia.Text = "Reportes de Hoy"
        Me.rbFDia.UseVisualStyleBackColor = True
        '
        'rbFTodos
        '
        Me.rbFTodos.AutoSize = True
        Me.rbFTodos.Location = New System.Drawing.Point(16, 19)
        Me.rbFTodos.Name = "rbFTodos"
        Me.rbFTodos.Size = New System.Drawing.Size(137, 18)
        Me.rbFTodos.TabIndex = 0
        Me.rbFTodos.Text = "Ver Todos los reportes"
        Me.rbFTodos.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.rbODes)
        Me.GroupBox2.Controls.Add(Me.rbOAsc)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtNMens)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 155)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(595, 73)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Presentación: "
        '
        'rbODes
        '
        Me.rbODes.AutoSize = True
        Me.rbODes.Checked = True
        Me.rbODes.Location = New System.Drawing.Point(147, 46)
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
        Me.rbOAsc.Location = New System.Drawing.Point(6, 46)
        Me.rbOAsc.Name = "rbOAsc"
        Me.rbOAsc.Size = New System.Drawing.Size(117, 18)
        Me.rbOAsc.TabIndex = 2
        Me.rbOAsc.Text = "Orden Ascendente"
        Me.rbOAsc.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(42, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 14)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "mensajes por página."
        '
        'txtNMens
        '
        Me.txtNMens.Location = New System.Drawing.Point(7, 20)
        Me.txtNMens.MaxLength = 2
        Me.txtNMens.Name = "txtNMens"
        Me.txtNMens.Size = New System.Drawing.Size(29, 20)
        Me.txtNMens.TabIndex = 0
        Me.txtNMens.Text = "15"
        Me.txtNMens.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnConsultar
        '
        Me.btnConsultar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConsultar.Location = New System.Drawing.Point(474, 234)
        Me.btnConsultar.Name = "btnConsultar"
        Me.btnConsultar.Size = New System.Drawing.Size(125, 26)
        Me.btnConsultar.TabIndex = 2
        Me.btnConsultar.Text = "Consultar Reportes"
        Me.btnConsultar.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(4, 268)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(0, 14)
        Me.lblInfo.TabIndex = 4
        '
        'linkSiguientes
        '
        Me.linkSiguientes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkSiguientes.AutoSize = True
        Me.linkSiguientes.Location = New System.Drawing.Point(542, 268)
        Me.linkSiguientes.Name = "linkSiguientes"
        Me.linkSiguientes.Size = New System.Drawing.Size(57, 14)
        Me.linkSiguientes.TabIndex = 5
        Me.linkSiguientes.TabStop = True
        Me.linkSiguientes.Text = "Siguientes"
        Me.linkSiguientes.Visible = False
        '
        'linkAnteriores
        '
        Me.linkAnteriores.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkAnteriores.AutoSize = True
        Me.linkAnteriores.Location = New System.Drawing.Point(441, 268)
        Me.linkAnteriores.Name = "linkAnteriores"
        Me.linkAnteriores.Size = New System.Drawing.Size(58, 14)
        Me.linkAnteriores.TabIndex = 6
        Me.linkAnteriores.TabStop = True
        Me.linkAnteriores.Text = "Anteriores"
        Me.linkAnteriores.Visible = False
        '
        'linkInicio
        '
        Me.linkInicio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkInicio.AutoSize = True
        Me.linkInicio.Location = New System.Drawing.Point(505, 268)
        Me.linkInicio.Name = "linkInicio"
        Me.linkInicio.Size = New System.Drawing.Size(31, 14)
        Me.linkInicio.TabIndex = 7
        Me.linkInicio.TabStop = True
        Me.linkInicio.Text = "Inicio"
        Me.linkInicio.Visible = False
        '
        'UsrListView1
        '
        Me.UsrListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UsrListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.UsrListView1.FullRowSelect = True
        Me.UsrListView1.Location = New System.Drawing.Point(4, 290)
        Me.UsrListView1.Margin = New System.Windows.Forms.Padding(5)
        Me.UsrListView1.Name = "UsrListView1"
        Me.UsrListView1.Size = New System.Drawing.Size(595, 296)
        Me.UsrListView1.TabIndex = 3
        Me.UsrListView1.UseCompatibleStateImageBehavior = False
        Me.UsrListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Id"
        Me.ColumnHeader1.Width = 130
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Estado"
        Me.ColumnHeader2.Width = 130
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Enviado"
        Me.ColumnHeader3.Width = 120
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Mensajes"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 70
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Saldo gastado"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 90
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Errores"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Confirmados"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CtrViewCuenta1
        '
        Me.CtrViewCuenta1.idCuenta = CType(0, Long)
        Me.CtrViewCuenta1.Location = New System.Drawing.Point(0, 231)
        Me.CtrViewCuenta1.Name = "CtrViewCuenta1"
        Me.CtrViewCuenta1.Size = New System.Drawing.Size(542, 34)
        Me.CtrViewCuenta1.TabIndex = 9
        '
        'ctrReportEnvio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.linkInicio)
        Me.Controls.Add(Me.linkAnteriores)
        Me.Controls.Add(Me.linkSiguientes)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.UsrListView1)
        Me.Controls.Add(Me.btnConsultar)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CtrViewCuenta1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrReportEnvio"
        Me.Size = New System.Drawing.Size(602, 594)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbFIntervalo As System.Windows.Forms.RadioButton
    Friend WithEvents rbFMes As System.Windows.Forms.RadioButton
    Friend WithEvents rbFSemana As System.Windows.Forms.RadioButton
    Friend WithEvents rbFDia As System.Windows.Forms.RadioButton
    Friend WithEvents rbFTodos As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtFFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtFInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNMens As System.Windows.Forms.TextBox
    Friend WithEvents rbODes As System.Windows.Forms.RadioButton
    Friend WithEvents rbOAsc As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnConsultar As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents UsrListView1 As garverix.usrListView
    Friend WithEvents linkSiguientes As System.Windows.Forms.LinkLabel
    Friend WithEvents linkAnteriores As System.Windows.Forms.LinkLabel
    Friend WithEvents linkInicio As System.Windows.Forms.LinkLabel
    Friend WithEvents CtrViewCuenta1 As garverix.ctrViewCuenta

End Class
