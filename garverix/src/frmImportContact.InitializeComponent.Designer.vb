Partial Class frmImportContact
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar utilizando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportContact))
        Me.btnSiguiente = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnAtras = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.CtrImportCampo7 = New garverix.ctrImportCampo
        Me.CtrImportCampo6 = New garverix.ctrImportCampo
        Me.CtrImportCampo1 = New garverix.ctrImportCampo
        Me.CtrImportCampo5 = New garverix.ctrImportCampo
        Me.CtrImportCampo4 = New garverix.ctrImportCampo
        Me.CtrImportCampo3 = New garverix.ctrImportCampo
        Me.CtrImportCampo2 = New garverix.ctrImportCampo
        Me.Button1 = New System.Windows.Forms.Button
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label17 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.btnHelpPrefix = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOpenFile = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPrefijo = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnAccess = New System.Windows.Forms.Panel
        Me.btnHelpAccess3 = New System.Windows.Forms.Button
        Me.btnHelpAccess2 = New System.Windows.Forms.Button
        Me.btnHelpAccess1 = New System.Windows.Forms.Button
        Me.cmbTabla = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbCampoNom = New System.Windows.Forms.ComboBox
        Me.cmbCampoMov = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.pnTXT = New System.Windows.Forms.Panel
        Me.btnHelpText3 = New System.Windows.Forms.Button
        Me.btnHelpText2 = New System.Windows.Forms.Button
        Me.btnHelpText1 = New System.Windows.Forms.Button
        Me.cmbCampoMovil = New System.Windows.Forms.ComboBox
        Me.txtDelimitador = New System.Windows.Forms.TextBox
        Me.cmbDelimitador = New System.Windows.Forms.ComboBox
        Me.cmbCampoNombre = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PanelExcel = New System.Windows.Forms.Panel
        Me.btnHelpExcel3 = New System.Windows.Forms.Button
        Me.btnHelpExcel2 = New System.Windows.Forms.Button
        Me.btnHelpExcel1 = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.Label15 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbExcelHoja = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbExcelNombre = New System.Windows.Forms.ComboBox
        Me.cmbExcelMovil = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cmbUpdate = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.btnNewLista = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.UsrListView2 = New garverix.usrListView
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.lblInfo = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.UsrListView1 = New garverix.usrListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuSelectAll = New System.Windows.Forms.MenuItem
        Me.MenuSelectNonoe = New System.Windows.Forms.MenuItem
        Me.MenuSelectInvert = New System.Windows.Forms.MenuItem
        Me.lblInfoNumImportar = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnAccess.SuspendLayout()
        Me.pnTXT.SuspendLayout()
        Me.PanelExcel.SuspendLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSiguiente
        '
        Me.btnSiguiente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSiguiente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSiguiente.ImageList = Me.ImageList1
        Me.btnSiguiente.Location = New System.Drawing.Point(466, 445)
        Me.btnSiguiente.Name = "btnSiguiente"
        Me.btnSiguiente.Size = New System.Drawing.Size(76, 24)
        Me.btnSiguiente.TabIndex = 10
        Me.btnSiguiente.Text = "Siguiente"
        Me.btnSiguiente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnAtras
        '
        Me.btnAtras.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAtras.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAtras.ImageList = Me.ImageList1
        Me.btnAtras.Location = New System.Drawing.Point(380, 445)
        Me.btnAtras.Name = "btnAtras"
        Me.btnAtras.Size = New System.Drawing.Size(80, 24)
        Me.btnAtras.TabIndex = 9
        Me.btnAtras.Text = "Cancelar"
        Me.btnAtras.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.btnHelpPrefix)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnOpenFile)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtPrefijo)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.pnAccess)
        Me.Panel1.Controls.Add(Me.pnTXT)
        Me.Panel1.Controls.Add(Me.PanelExcel)
        Me.Panel1.Location = New System.Drawing.Point(8, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(534, 439)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Panel5)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 270)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(523, 137)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Importar Más Campos"
        '
        'Panel5
        '
        Me.Panel5.AutoScroll = True
        Me.Panel5.Controls.Add(Me.CtrImportCampo7)
        Me.Panel5.Controls.Add(Me.CtrImportCampo6)
        Me.Panel5.Controls.Add(Me.CtrImportCampo1)
        Me.Panel5.Controls.Add(Me.CtrImportCampo5)
        Me.Panel5.Controls.Add(Me.CtrImportCampo4)
        Me.Panel5.Controls.Add(Me.CtrImportCampo3)
        Me.Panel5.Controls.Add(Me.CtrImportCampo2)
        Me.Panel5.Location = New System.Drawing.Point(8, 22)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(503, 112)
        Me.Panel5.TabIndex = 1
        Me.Panel5.Visible = False
        '
        'CtrImportCampo7
        '
        Me.CtrImportCampo7.ColumnasPermitidos = Nothing
        Me.CtrImportCampo7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrImportCampo7.LibresPermitidos = Nothing
        Me.CtrImportCampo7.Location = New System.Drawing.Point(3, 163)
        Me.CtrImportCampo7.Name = "CtrImportCampo7"
        Me.CtrImportCampo7.Nombre = "Etiquetas:"
        Me.CtrImportCampo7.NombreColumna = "Etiquetas"
        Me.CtrImportCampo7.Size = New System.Drawing.Size(479, 22)
        Me.CtrImportCampo7.TabIndex = 6
        Me.CtrImportCampo7.TamannoPermitidos = 40
        Me.CtrImportCampo7.TipoImportacion = garverix.ctrImportCampo.ETipoImportacion.NoAsgnado
        '
        'CtrImportCampo6
        '
        Me.CtrImportCampo6.ColumnasPermitidos = Nothing
        Me.CtrImportCampo6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrImportCampo6.LibresPermitidos = Nothing
        Me.CtrImportCampo6.Location = New System.Drawing.Point(3, 137)
        Me.CtrImportCampo6.Name = "CtrImportCampo6"
        Me.CtrImportCampo6.Nombre = "Localización:"
        Me.CtrImportCampo6.NombreColumna = "Localizacion"
        Me.CtrImportCampo6.Size = New System.Drawing.Size(479, 22)
        Me.CtrImportCampo6.TabIndex = 5
        Me.CtrImportCampo6.TamannoPermitidos = 40
        Me.CtrImportCampo6.TipoImportacion = garverix.ctrImportCampo.ETipoImportacion.NoAsgnado
        '
        'CtrImportCampo1
        '
        Me.CtrImportCampo1.ColumnasPermitidos = Nothing
        Me.CtrImportCampo1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrImportCampo1.LibresPermitidos = Nothing
        Me.CtrImportCampo1.Location = New System.Drawing.Point(4, 13)
        Me.CtrImportCampo1.Name = "CtrImportCampo1"
        Me.CtrImportCampo1.Nombre = "Tratamiento:"
        Me.CtrImportCampo1.NombreColumna = "Tratamiento"
        Me.CtrImportCampo1.Size = New System.Drawing.Size(479, 22)
        Me.CtrImportCampo1.TabIndex = 0
        Me.CtrImportCampo1.TamannoPermitidos = 13
        Me.CtrImportCampo1.TipoImportacion = garverix.ctrImportCampo.ETipoImportacion.NoAsgnado
        '
        'CtrImportCampo5
        '
        Me.CtrImportCampo5.ColumnasPermitidos = Nothing
        Me.CtrImportCampo5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrImportCampo5.LibresPermitidos = Nothing
        Me.CtrImportCampo5.Location = New System.Drawing.Point(4, 87)
        Me.CtrImportCampo5.Name = "CtrImportCampo5"
        Me.CtrImportCampo5.Nombre = "Email:"
        Me.CtrImportCampo5.NombreColumna = "Email"
        Me.CtrImportCampo5.Size = New System.Drawing.Size(479, 22)
        Me.CtrImportCampo5.TabIndex = 4
        Me.CtrImportCampo5.TamannoPermitidos = 40
        Me.CtrImportCampo5.TipoImportacion = garverix.ctrImportCampo.ETipoImportacion.NoAsgnado
        '
        'CtrImportCampo4
        '
        Me.CtrImportCampo4.ColumnasPermitidos = Nothing
        Me.CtrImportCampo4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrImportCampo4.LibresPermitidos = New String() {"Hombre", "Mujer"}
        Me.CtrImportCampo4.Location = New System.Drawing.Point(4, 112)
        Me.CtrImportCampo4.Name = "CtrImportCampo4"
        Me.CtrImportCampo4.Nombre = "Sexo:"
        Me.CtrImportCampo4.NombreColumna = "Sexo"
        Me.CtrImportCampo4.Size = New System.Drawing.Size(479, 22)
        Me.CtrImportCampo4.TabIndex = 3
        Me.CtrImportCampo4.TamannoPermitidos = 10
        Me.CtrImportCampo4.TipoImportacion = garverix.ctrImportCampo.ETipoImportacion.NoAsgnado
        '
        'CtrImportCampo3
        '
        Me.CtrImportCampo3.ColumnasPermitidos = Nothing
        Me.CtrImportCampo3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrImportCampo3.LibresPermitidos = Nothing
        Me.CtrImportCampo3.Location = New System.Drawing.Point(4, 63)
        Me.CtrImportCampo3.Name = "CtrImportCampo3"
        Me.CtrImportCampo3.Nombre = "Alias:"
        Me.CtrImportCampo3.NombreColumna = "Alias"
        Me.CtrImportCampo3.Size = New System.Drawing.Size(479, 22)
        Me.CtrImportCampo3.TabIndex = 2
        Me.CtrImportCampo3.TamannoPermitidos = 40
        Me.CtrImportCampo3.TipoImportacion = garverix.ctrImportCampo.ETipoImportacion.NoAsgnado
        '
        'CtrImportCampo2
        '
        Me.CtrImportCampo2.ColumnasPermitidos = Nothing
        Me.CtrImportCampo2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrImportCampo2.LibresPermitidos = Nothing
        Me.CtrImportCampo2.Location = New System.Drawing.Point(4, 38)
        Me.CtrImportCampo2.Name = "CtrImportCampo2"
        Me.CtrImportCampo2.Nombre = "Apellidos:"
        Me.CtrImportCampo2.NombreColumna = "Apellidos"
        Me.CtrImportCampo2.Size = New System.Drawing.Size(479, 22)
        Me.CtrImportCampo2.TabIndex = 1
        Me.CtrImportCampo2.TamannoPermitidos = 40
        Me.CtrImportCampo2.TipoImportacion = garverix.ctrImportCampo.ETipoImportacion.NoAsgnado
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.Button1.ImageIndex = 0
        Me.Button1.ImageList = Me.ImageList2
        Me.Button1.Location = New System.Drawing.Point(497, -1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 14)
        Me.Button1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.Button1, "Extender")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "arrow_down.ico")
        Me.ImageList2.Images.SetKeyName(1, "arrow_up.ico")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(9, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(516, 78)
        Me.Label17.TabIndex = 10
        Me.Label17.Text = resources.GetString("Label17.Text")
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.txtFile)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Location = New System.Drawing.Point(89, 127)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(414, 20)
        Me.Panel3.TabIndex = 0
        '
        'txtFile
        '
        Me.txtFile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFile.Location = New System.Drawing.Point(18, 0)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(392, 13)
        Me.txtFile.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.BackgroundImage = My.Resources.Resources.folder
        Me.Panel4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(18, 16)
        Me.Panel4.TabIndex = 0
        '
        'btnHelpPrefix
        '
        Me.btnHelpPrefix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpPrefix.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpPrefix.FlatAppearance.BorderSize = 0
        Me.btnHelpPrefix.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpPrefix.Image = My.Resources.Resources.icon_info
        Me.btnHelpPrefix.Location = New System.Drawing.Point(192, 413)
        Me.btnHelpPrefix.Name = "btnHelpPrefix"
        Me.btnHelpPrefix.Size = New System.Drawing.Size(19, 18)
        Me.btnHelpPrefix.TabIndex = 9
        Me.btnHelpPrefix.TabStop = False
        Me.btnHelpPrefix.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(518, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Asistente para la importación de contactos a Mi Agenda."
        '
        'btnOpenFile
        '
        Me.btnOpenFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenFile.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenFile.FlatAppearance.BorderSize = 0
        Me.btnOpenFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpNavigator(Me.btnOpenFile, System.Windows.Forms.HelpNavigator.Index)
        Me.HelpProvider1.SetHelpString(Me.btnOpenFile, "aaaa")
        Me.btnOpenFile.ImageList = Me.ImageList1
        Me.btnOpenFile.Location = New System.Drawing.Point(502, 128)
        Me.btnOpenFile.Name = "btnOpenFile"
        Me.HelpProvider1.SetShowHelp(Me.btnOpenFile, True)
        Me.btnOpenFile.Size = New System.Drawing.Size(22, 22)
        Me.btnOpenFile.TabIndex = 1
        Me.btnOpenFile.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Fichero:"
        '
        'txtPrefijo
        '
        Me.txtPrefijo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPrefijo.Location = New System.Drawing.Point(133, 413)
        Me.txtPrefijo.MaxLength = 4
        Me.txtPrefijo.Name = "txtPrefijo"
        Me.txtPrefijo.Size = New System.Drawing.Size(53, 20)
        Me.txtPrefijo.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(8, 413)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 20)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Prefijo Internacional:"
        '
        'pnAccess
        '
        Me.pnAccess.Controls.Add(Me.btnHelpAccess3)
        Me.pnAccess.Controls.Add(Me.btnHelpAccess2)
        Me.pnAccess.Controls.Add(Me.btnHelpAccess1)
        Me.pnAccess.Controls.Add(Me.cmbTabla)
        Me.pnAccess.Controls.Add(Me.Label8)
        Me.pnAccess.Controls.Add(Me.Label9)
        Me.pnAccess.Controls.Add(Me.cmbCampoNom)
        Me.pnAccess.Controls.Add(Me.cmbCampoMov)
        Me.pnAccess.Controls.Add(Me.Label10)
        Me.pnAccess.Location = New System.Drawing.Point(2, 150)
        Me.pnAccess.Name = "pnAccess"
        Me.pnAccess.Size = New System.Drawing.Size(336, 120)
        Me.pnAccess.TabIndex = 3
        Me.pnAccess.Visible = False
        '
        'btnHelpAccess3
        '
        Me.btnHelpAccess3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpAccess3.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpAccess3.FlatAppearance.BorderSize = 0
        Me.btnHelpAccess3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpAccess3.Image = My.Resources.Resources.icon_info
        Me.btnHelpAccess3.Location = New System.Drawing.Point(286, 43)
        Me.btnHelpAccess3.Name = "btnHelpAccess3"
        Me.btnHelpAccess3.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpAccess3.TabIndex = 15
        Me.btnHelpAccess3.TabStop = False
        Me.btnHelpAccess3.UseVisualStyleBackColor = False
        '
        'btnHelpAccess2
        '
        Me.btnHelpAccess2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpAccess2.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpAccess2.FlatAppearance.BorderSize = 0
        Me.btnHelpAccess2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpAccess2.Image = My.Resources.Resources.icon_info
        Me.btnHelpAccess2.Location = New System.Drawing.Point(286, 68)
        Me.btnHelpAccess2.Name = "btnHelpAccess2"
        Me.btnHelpAccess2.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpAccess2.TabIndex = 14
        Me.btnHelpAccess2.TabStop = False
        Me.btnHelpAccess2.UseVisualStyleBackColor = False
        '
        'btnHelpAccess1
        '
        Me.btnHelpAccess1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpAccess1.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpAccess1.FlatAppearance.BorderSize = 0
        Me.btnHelpAccess1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpAccess1.Image = My.Resources.Resources.icon_info
        Me.btnHelpAccess1.Location = New System.Drawing.Point(286, 18)
        Me.btnHelpAccess1.Name = "btnHelpAccess1"
        Me.btnHelpAccess1.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpAccess1.TabIndex = 13
        Me.btnHelpAccess1.TabStop = False
        Me.btnHelpAccess1.UseVisualStyleBackColor = False
        '
        'cmbTabla
        '
        Me.cmbTabla.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTabla.Items.AddRange(New Object() {"Tabulador", "Punto y Coma", "Coma", "Otro"})
        Me.cmbTabla.Location = New System.Drawing.Point(120, 16)
        Me.cmbTabla.Name = "cmbTabla"
        Me.cmbTabla.Size = New System.Drawing.Size(160, 22)
        Me.cmbTabla.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Tabla:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 70)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Campo Nombre:"
        '
        'cmbCampoNom
        '
        Me.cmbCampoNom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCampoNom.Enabled = False
        Me.cmbCampoNom.Location = New System.Drawing.Point(119, 67)
        Me.cmbCampoNom.Name = "cmbCampoNom"
        Me.cmbCampoNom.Size = New System.Drawing.Size(160, 22)
        Me.cmbCampoNom.TabIndex = 0
        '
        'cmbCampoMov
        '
        Me.cmbCampoMov.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCampoMov.Enabled = False
        Me.cmbCampoMov.Location = New System.Drawing.Point(119, 42)
        Me.cmbCampoMov.Name = "cmbCampoMov"
        Me.cmbCampoMov.Size = New System.Drawing.Size(160, 22)
        Me.cmbCampoMov.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 45)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Campo Nº móvil:"
        '
        'pnTXT
        '
        Me.pnTXT.Controls.Add(Me.btnHelpText3)
        Me.pnTXT.Controls.Add(Me.btnHelpText2)
        Me.pnTXT.Controls.Add(Me.btnHelpText1)
        Me.pnTXT.Controls.Add(Me.cmbCampoMovil)
        Me.pnTXT.Controls.Add(Me.txtDelimitador)
        Me.pnTXT.Controls.Add(Me.cmbDelimitador)
        Me.pnTXT.Controls.Add(Me.cmbCampoNombre)
        Me.pnTXT.Controls.Add(Me.Label5)
        Me.pnTXT.Controls.Add(Me.Label4)
        Me.pnTXT.Controls.Add(Me.Label3)
        Me.pnTXT.Location = New System.Drawing.Point(8, 148)
        Me.pnTXT.Name = "pnTXT"
        Me.pnTXT.Size = New System.Drawing.Size(368, 120)
        Me.pnTXT.TabIndex = 2
        '
        'btnHelpText3
        '
        Me.btnHelpText3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpText3.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpText3.FlatAppearance.BorderSize = 0
        Me.btnHelpText3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpText3.Image = My.Resources.Resources.icon_info
        Me.btnHelpText3.Location = New System.Drawing.Point(238, 89)
        Me.btnHelpText3.Name = "btnHelpText3"
        Me.btnHelpText3.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpText3.TabIndex = 13
        Me.btnHelpText3.TabStop = False
        Me.btnHelpText3.UseVisualStyleBackColor = False
        '
        'btnHelpText2
        '
        Me.btnHelpText2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpText2.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpText2.FlatAppearance.BorderSize = 0
        Me.btnHelpText2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpText2.Image = My.Resources.Resources.icon_info
        Me.btnHelpText2.Location = New System.Drawing.Point(238, 59)
        Me.btnHelpText2.Name = "btnHelpText2"
        Me.btnHelpText2.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpText2.TabIndex = 12
        Me.btnHelpText2.TabStop = False
        Me.btnHelpText2.UseVisualStyleBackColor = False
        '
        'btnHelpText1
        '
        Me.btnHelpText1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpText1.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpText1.FlatAppearance.BorderSize = 0
        Me.btnHelpText1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpText1.Image = My.Resources.Resources.icon_info
        Me.btnHelpText1.Location = New System.Drawing.Point(278, 9)
        Me.btnHelpText1.Name = "btnHelpText1"
        Me.btnHelpText1.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpText1.TabIndex = 11
        Me.btnHelpText1.TabStop = False
        Me.btnHelpText1.UseVisualStyleBackColor = False
        '
        'cmbCampoMovil
        '
        Me.cmbCampoMovil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCampoMovil.Location = New System.Drawing.Point(152, 56)
        Me.cmbCampoMovil.Name = "cmbCampoMovil"
        Me.cmbCampoMovil.Size = New System.Drawing.Size(80, 22)
        Me.cmbCampoMovil.TabIndex = 2
        '
        'txtDelimitador
        '
        Me.txtDelimitador.Enabled = False
        Me.txtDelimitador.Location = New System.Drawing.Point(240, 8)
        Me.txtDelimitador.Name = "txtDelimitador"
        Me.txtDelimitador.Size = New System.Drawing.Size(32, 20)
        Me.txtDelimitador.TabIndex = 1
        '
        'cmbDelimitador
        '
        Me.cmbDelimitador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDelimitador.Items.AddRange(New Object() {"Tabulador", "Punto y Coma", "Coma", "Otro"})
        Me.cmbDelimitador.Location = New System.Drawing.Point(80, 8)
        Me.cmbDelimitador.Name = "cmbDelimitador"
        Me.cmbDelimitador.Size = New System.Drawing.Size(152, 22)
        Me.cmbDelimitador.TabIndex = 0
        '
        'cmbCampoNombre
        '
        Me.cmbCampoNombre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCampoNombre.Location = New System.Drawing.Point(152, 88)
        Me.cmbCampoNombre.Name = "cmbCampoNombre"
        Me.cmbCampoNombre.Size = New System.Drawing.Size(80, 22)
        Me.cmbCampoNombre.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(0, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(144, 16)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Columna Campo Nombre:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(0, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Columna Campo Móvil:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(0, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Delimitador:"
        '
        'PanelExcel
        '
        Me.PanelExcel.Controls.Add(Me.btnHelpExcel3)
        Me.PanelExcel.Controls.Add(Me.btnHelpExcel2)
        Me.PanelExcel.Controls.Add(Me.btnHelpExcel1)
        Me.PanelExcel.Controls.Add(Me.Label16)
        Me.PanelExcel.Controls.Add(Me.NumericUpDown2)
        Me.PanelExcel.Controls.Add(Me.Label15)
        Me.PanelExcel.Controls.Add(Me.NumericUpDown1)
        Me.PanelExcel.Controls.Add(Me.Label14)
        Me.PanelExcel.Controls.Add(Me.cmbExcelHoja)
        Me.PanelExcel.Controls.Add(Me.Label11)
        Me.PanelExcel.Controls.Add(Me.Label12)
        Me.PanelExcel.Controls.Add(Me.cmbExcelNombre)
        Me.PanelExcel.Controls.Add(Me.cmbExcelMovil)
        Me.PanelExcel.Controls.Add(Me.Label13)
        Me.PanelExcel.Location = New System.Drawing.Point(2, 151)
        Me.PanelExcel.Name = "PanelExcel"
        Me.PanelExcel.Size = New System.Drawing.Size(515, 120)
        Me.PanelExcel.TabIndex = 5
        Me.PanelExcel.Visible = False
        '
        'btnHelpExcel3
        '
        Me.btnHelpExcel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpExcel3.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpExcel3.FlatAppearance.BorderSize = 0
        Me.btnHelpExcel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpExcel3.Image = My.Resources.Resources.icon_info
        Me.btnHelpExcel3.Location = New System.Drawing.Point(285, 41)
        Me.btnHelpExcel3.Name = "btnHelpExcel3"
        Me.btnHelpExcel3.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpExcel3.TabIndex = 14
        Me.btnHelpExcel3.TabStop = False
        Me.btnHelpExcel3.UseVisualStyleBackColor = False
        '
        'btnHelpExcel2
        '
        Me.btnHelpExcel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpExcel2.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpExcel2.FlatAppearance.BorderSize = 0
        Me.btnHelpExcel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpExcel2.Image = My.Resources.Resources.icon_info
        Me.btnHelpExcel2.Location = New System.Drawing.Point(285, 65)
        Me.btnHelpExcel2.Name = "btnHelpExcel2"
        Me.btnHelpExcel2.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpExcel2.TabIndex = 13
        Me.btnHelpExcel2.TabStop = False
        Me.btnHelpExcel2.UseVisualStyleBackColor = False
        '
        'btnHelpExcel1
        '
        Me.btnHelpExcel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpExcel1.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpExcel1.FlatAppearance.BorderSize = 0
        Me.btnHelpExcel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpExcel1.Image = My.Resources.Resources.icon_info
        Me.btnHelpExcel1.Location = New System.Drawing.Point(285, 17)
        Me.btnHelpExcel1.Name = "btnHelpExcel1"
        Me.btnHelpExcel1.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpExcel1.TabIndex = 12
        Me.btnHelpExcel1.TabStop = False
        Me.btnHelpExcel1.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Gray
        Me.Label16.Location = New System.Drawing.Point(317, 93)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(176, 14)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "0 para detectarlo automaticamente."
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown2.Location = New System.Drawing.Point(243, 90)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {65500, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(64, 20)
        Me.NumericUpDown2.TabIndex = 4
        Me.NumericUpDown2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(190, 92)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 16)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Fila Fin:"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown1.Location = New System.Drawing.Point(120, 90)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(64, 20)
        Me.NumericUpDown1.TabIndex = 2
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 92)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 16)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Fila Inicio:"
        '
        'cmbExcelHoja
        '
        Me.cmbExcelHoja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExcelHoja.Items.AddRange(New Object() {"Tabulador", "Punto y Coma", "Coma", "Otro"})
        Me.cmbExcelHoja.Location = New System.Drawing.Point(120, 16)
        Me.cmbExcelHoja.Name = "cmbExcelHoja"
        Me.cmbExcelHoja.Size = New System.Drawing.Size(160, 22)
        Me.cmbExcelHoja.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Hoja:"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 65)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Columna Nombre:"
        '
        'cmbExcelNombre
        '
        Me.cmbExcelNombre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExcelNombre.Location = New System.Drawing.Point(120, 65)
        Me.cmbExcelNombre.Name = "cmbExcelNombre"
        Me.cmbExcelNombre.Size = New System.Drawing.Size(160, 22)
        Me.cmbExcelNombre.TabIndex = 0
        '
        'cmbExcelMovil
        '
        Me.cmbExcelMovil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExcelMovil.Location = New System.Drawing.Point(120, 41)
        Me.cmbExcelMovil.Name = "cmbExcelMovil"
        Me.cmbExcelMovil.Size = New System.Drawing.Size(160, 22)
        Me.cmbExcelMovil.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 41)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Columna móvil:"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Archivos TXT|*.txt|Microsoft Access|*.mdb;*.mde|Microsoft Excel|*.xls|Todos|*.*"
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Seleccione el fichero de contactos"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.cmbUpdate)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.btnNewLista)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.UsrListView2)
        Me.Panel2.Controls.Add(Me.lblInfo)
        Me.Panel2.Controls.Add(Me.ProgressBar1)
        Me.Panel2.Controls.Add(Me.UsrListView1)
        Me.Panel2.Controls.Add(Me.lblInfoNumImportar)
        Me.Panel2.Location = New System.Drawing.Point(-4, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(543, 437)
        Me.Panel2.TabIndex = 1
        Me.Panel2.Visible = False
        '
        'cmbUpdate
        '
        Me.cmbUpdate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUpdate.Enabled = False
        Me.cmbUpdate.FormattingEnabled = True
        Me.cmbUpdate.Items.AddRange(New Object() {"No actualizar los contactos", "Actualizar solo campos no vacios", "Actualizar todo"})
        Me.cmbUpdate.Location = New System.Drawing.Point(298, 410)
        Me.cmbUpdate.Name = "cmbUpdate"
        Me.cmbUpdate.Size = New System.Drawing.Size(239, 22)
        Me.cmbUpdate.TabIndex = 7
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(118, 415)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(178, 14)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "Actualizar Contactos de la Agenda:"
        '
        'btnNewLista
        '
        Me.btnNewLista.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewLista.Location = New System.Drawing.Point(16, 413)
        Me.btnNewLista.Name = "btnNewLista"
        Me.btnNewLista.Size = New System.Drawing.Size(88, 24)
        Me.btnNewLista.TabIndex = 5
        Me.btnNewLista.Text = "Nueva Lista"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(16, 317)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(376, 16)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Seleccione los grupos donde desea ingresar estos contactos:"
        '
        'UsrListView2
        '
        Me.UsrListView2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UsrListView2.CheckBoxes = True
        Me.UsrListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.UsrListView2.FullRowSelect = True
        Me.UsrListView2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.UsrListView2.Location = New System.Drawing.Point(16, 333)
        Me.UsrListView2.Name = "UsrListView2"
        Me.UsrListView2.Size = New System.Drawing.Size(519, 72)
        Me.UsrListView2.SmallImageList = Me.ImageList1
        Me.UsrListView2.TabIndex = 3
        Me.UsrListView2.UseCompatibleStateImageBehavior = False
        Me.UsrListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Width = 80
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Descripción"
        Me.ColumnHeader4.Width = 100
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.Location = New System.Drawing.Point(16, 282)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(524, 35)
        Me.lblInfo.TabIndex = 2
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(16, 260)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(524, 17)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 1
        Me.ProgressBar1.Visible = False
        '
        'UsrListView1
        '
        Me.UsrListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UsrListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.UsrListView1.ContextMenu = Me.ContextMenu1
        Me.UsrListView1.FullRowSelect = True
        Me.UsrListView1.Location = New System.Drawing.Point(15, 8)
        Me.UsrListView1.MultiSelect = False
        Me.UsrListView1.Name = "UsrListView1"
        Me.UsrListView1.Size = New System.Drawing.Size(523, 247)
        Me.UsrListView1.SmallImageList = Me.ImageList1
        Me.UsrListView1.TabIndex = 0
        Me.UsrListView1.UseCompatibleStateImageBehavior = False
        Me.UsrListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nombre"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Móvil"
        Me.ColumnHeader2.Width = 120
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuSelectAll, Me.MenuSelectNonoe, Me.MenuSelectInvert})
        '
        'MenuSelectAll
        '
        Me.MenuSelectAll.Index = 0
        Me.MenuSelectAll.Text = "Seleccionar Todos"
        '
        'MenuSelectNonoe
        '
        Me.MenuSelectNonoe.Index = 1
        Me.MenuSelectNonoe.Text = "No seleccionar Contactos"
        '
        'MenuSelectInvert
        '
        Me.MenuSelectInvert.Index = 2
        Me.MenuSelectInvert.Text = "Invertir selección"
        '
        'lblInfoNumImportar
        '
        Me.lblInfoNumImportar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoNumImportar.Location = New System.Drawing.Point(16, 259)
        Me.lblInfoNumImportar.Name = "lblInfoNumImportar"
        Me.lblInfoNumImportar.Size = New System.Drawing.Size(522, 15)
        Me.lblInfoNumImportar.TabIndex = 2
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "Melbeto Mensajes.chm"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipTitle = "Ayuda"
        '
        'frmImportContact
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(550, 481)
        Me.Controls.Add(Me.btnSiguiente)
        Me.Controls.Add(Me.btnAtras)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpKeyword(Me, "Importar Contactos")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.MinimumSize = New System.Drawing.Size(557, 487)
        Me.Name = "frmImportContact"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Importación de Contactos"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnAccess.ResumeLayout(False)
        Me.pnTXT.ResumeLayout(False)
        Me.pnTXT.PerformLayout()
        Me.PanelExcel.ResumeLayout(False)
        Me.PanelExcel.PerformLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
