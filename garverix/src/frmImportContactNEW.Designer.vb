Partial Class frmImportContactNEW
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportContactNEW))
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuSelectAll = New System.Windows.Forms.MenuItem
        Me.MenuSelectNonoe = New System.Windows.Forms.MenuItem
        Me.MenuSelectInvert = New System.Windows.Forms.MenuItem
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.btnOpenFile = New System.Windows.Forms.Button
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSiguiente = New System.Windows.Forms.Button
        Me.btnAtras = New System.Windows.Forms.Button
        Me.pnPaso1 = New System.Windows.Forms.Panel
        Me.lblInfoClipboard = New System.Windows.Forms.Label
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.lblInfoFile = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnPaso2 = New System.Windows.Forms.Panel
        Me.btnHelpPrefix = New System.Windows.Forms.Button
        Me.txtPrefijo = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CtrImportCampoLibre1 = New garverix.ctrImportCampoLibre
        Me.CtrImportCampoLibre2 = New garverix.ctrImportCampoLibre
        Me.CtrImportCampoLibre3 = New garverix.ctrImportCampoLibre
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnCampos = New System.Windows.Forms.Panel
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.UsrListView1 = New garverix.usrListView
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnBaseDatos = New System.Windows.Forms.Panel
        Me.btnHelpAccess1 = New System.Windows.Forms.Button
        Me.cmbTabla = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.pnTexto = New System.Windows.Forms.Panel
        Me.btnHelpText1 = New System.Windows.Forms.Button
        Me.txtDelimitador = New System.Windows.Forms.TextBox
        Me.cmbDelimitador = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnExcel = New System.Windows.Forms.Panel
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.Label15 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnHelpExcel1 = New System.Windows.Forms.Button
        Me.cmbExcelHoja = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblInfoCampo = New System.Windows.Forms.Label
        Me.pnPaso3 = New System.Windows.Forms.Panel
        Me.btnNewLista = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.UsrListView3 = New garverix.usrListView
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.LlblInfoProcess = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.UsrListView2 = New garverix.usrListView
        Me.Label5 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPaso1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnPaso2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnBaseDatos.SuspendLayout()
        Me.pnTexto.SuspendLayout()
        Me.pnExcel.SuspendLayout()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPaso3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Archivos TXT|*.txt|Microsoft Access|*.mdb;*.mde|Microsoft Excel|*.xls;*.xlsx|Tod" & _
            "os|*.*"
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Seleccione el fichero de contactos"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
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
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "Melbeto Mensajes.chm"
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
        Me.btnOpenFile.Location = New System.Drawing.Point(479, 158)
        Me.btnOpenFile.Name = "btnOpenFile"
        Me.HelpProvider1.SetShowHelp(Me.btnOpenFile, True)
        Me.btnOpenFile.Size = New System.Drawing.Size(22, 24)
        Me.btnOpenFile.TabIndex = 15
        Me.btnOpenFile.UseVisualStyleBackColor = False
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "arrow_down.ico")
        Me.ImageList2.Images.SetKeyName(1, "arrow_up.ico")
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipTitle = "Ayuda"
        '
        'btnSiguiente
        '
        Me.btnSiguiente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSiguiente.Enabled = False
        Me.btnSiguiente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSiguiente.ImageList = Me.ImageList1
        Me.btnSiguiente.Location = New System.Drawing.Point(437, 555)
        Me.btnSiguiente.Name = "btnSiguiente"
        Me.btnSiguiente.Size = New System.Drawing.Size(76, 26)
        Me.btnSiguiente.TabIndex = 12
        Me.btnSiguiente.Text = "Siguiente"
        Me.btnSiguiente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAtras
        '
        Me.btnAtras.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAtras.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAtras.ImageList = Me.ImageList1
        Me.btnAtras.Location = New System.Drawing.Point(351, 555)
        Me.btnAtras.Name = "btnAtras"
        Me.btnAtras.Size = New System.Drawing.Size(80, 26)
        Me.btnAtras.TabIndex = 11
        Me.btnAtras.Text = "Cancelar"
        Me.btnAtras.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnPaso1
        '
        Me.pnPaso1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnPaso1.Controls.Add(Me.lblInfoClipboard)
        Me.pnPaso1.Controls.Add(Me.RadioButton2)
        Me.pnPaso1.Controls.Add(Me.RadioButton1)
        Me.pnPaso1.Controls.Add(Me.lblInfoFile)
        Me.pnPaso1.Controls.Add(Me.btnOpenFile)
        Me.pnPaso1.Controls.Add(Me.Panel3)
        Me.pnPaso1.Controls.Add(Me.Label2)
        Me.pnPaso1.Controls.Add(Me.Label17)
        Me.pnPaso1.Controls.Add(Me.Label1)
        Me.pnPaso1.Location = New System.Drawing.Point(11, 175)
        Me.pnPaso1.Name = "pnPaso1"
        Me.pnPaso1.Size = New System.Drawing.Size(506, 423)
        Me.pnPaso1.TabIndex = 13
        '
        'lblInfoClipboard
        '
        Me.lblInfoClipboard.Location = New System.Drawing.Point(27, 312)
        Me.lblInfoClipboard.Name = "lblInfoClipboard"
        Me.lblInfoClipboard.Size = New System.Drawing.Size(470, 76)
        Me.lblInfoClipboard.TabIndex = 19
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Enabled = False
        Me.RadioButton2.Location = New System.Drawing.Point(6, 290)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(426, 18)
        Me.RadioButton2.TabIndex = 18
        Me.RadioButton2.Text = "Impotar desde el portapapeles (Selecciones los datos a importar y pulse Control+C" & _
            ")"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(9, 117)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(149, 18)
        Me.RadioButton1.TabIndex = 17
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Importar desde un fichero"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'lblInfoFile
        '
        Me.lblInfoFile.Location = New System.Drawing.Point(28, 194)
        Me.lblInfoFile.Name = "lblInfoFile"
        Me.lblInfoFile.Size = New System.Drawing.Size(470, 76)
        Me.lblInfoFile.TabIndex = 16
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.txtFile)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Location = New System.Drawing.Point(11, 158)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(464, 21)
        Me.Panel3.TabIndex = 14
        '
        'txtFile
        '
        Me.txtFile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFile.Location = New System.Drawing.Point(18, 0)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(442, 13)
        Me.txtFile.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.BackgroundImage = My.Resources.Resources.folder
        Me.Panel4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(18, 17)
        Me.Panel4.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 138)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 17)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Fichero de Contactos:"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(3, 28)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(498, 84)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = resources.GetString("Label17.Text")
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(504, 25)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Asistente para la importación de contactos a Mis Contactos - Seleccionar fichero"
        '
        'pnPaso2
        '
        Me.pnPaso2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnPaso2.Controls.Add(Me.btnHelpPrefix)
        Me.pnPaso2.Controls.Add(Me.txtPrefijo)
        Me.pnPaso2.Controls.Add(Me.Label6)
        Me.pnPaso2.Controls.Add(Me.GroupBox2)
        Me.pnPaso2.Controls.Add(Me.GroupBox1)
        Me.pnPaso2.Controls.Add(Me.CheckBox1)
        Me.pnPaso2.Controls.Add(Me.UsrListView1)
        Me.pnPaso2.Controls.Add(Me.Label3)
        Me.pnPaso2.Controls.Add(Me.pnBaseDatos)
        Me.pnPaso2.Controls.Add(Me.pnTexto)
        Me.pnPaso2.Controls.Add(Me.pnExcel)
        Me.pnPaso2.Controls.Add(Me.lblInfoCampo)
        Me.pnPaso2.Location = New System.Drawing.Point(6, 1)
        Me.pnPaso2.Name = "pnPaso2"
        Me.pnPaso2.Size = New System.Drawing.Size(507, 548)
        Me.pnPaso2.TabIndex = 0
        Me.pnPaso2.Visible = False
        '
        'btnHelpPrefix
        '
        Me.btnHelpPrefix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpPrefix.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpPrefix.FlatAppearance.BorderSize = 0
        Me.btnHelpPrefix.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpPrefix.Image = My.Resources.Resources.icon_info
        Me.btnHelpPrefix.Location = New System.Drawing.Point(190, 518)
        Me.btnHelpPrefix.Name = "btnHelpPrefix"
        Me.btnHelpPrefix.Size = New System.Drawing.Size(19, 18)
        Me.btnHelpPrefix.TabIndex = 25
        Me.btnHelpPrefix.TabStop = False
        Me.btnHelpPrefix.UseVisualStyleBackColor = False
        '
        'txtPrefijo
        '
        Me.txtPrefijo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPrefijo.Location = New System.Drawing.Point(131, 518)
        Me.txtPrefijo.MaxLength = 4
        Me.txtPrefijo.Name = "txtPrefijo"
        Me.txtPrefijo.Size = New System.Drawing.Size(53, 20)
        Me.txtPrefijo.TabIndex = 24
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(6, 518)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 20)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Prefijo Internacional:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CtrImportCampoLibre1)
        Me.GroupBox2.Controls.Add(Me.CtrImportCampoLibre2)
        Me.GroupBox2.Controls.Add(Me.CtrImportCampoLibre3)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 414)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(497, 101)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dato Fijo"
        '
        'CtrImportCampoLibre1
        '
        Me.CtrImportCampoLibre1.Campo = garverix.ctrImportCampoLibre.ECampos.noImportar
        Me.CtrImportCampoLibre1.Dato = ""
        Me.CtrImportCampoLibre1.Location = New System.Drawing.Point(6, 19)
        Me.CtrImportCampoLibre1.Name = "CtrImportCampoLibre1"
        Me.CtrImportCampoLibre1.Size = New System.Drawing.Size(481, 21)
        Me.CtrImportCampoLibre1.TabIndex = 0
        '
        'CtrImportCampoLibre2
        '
        Me.CtrImportCampoLibre2.Campo = garverix.ctrImportCampoLibre.ECampos.noImportar
        Me.CtrImportCampoLibre2.Dato = ""
        Me.CtrImportCampoLibre2.Location = New System.Drawing.Point(6, 46)
        Me.CtrImportCampoLibre2.Name = "CtrImportCampoLibre2"
        Me.CtrImportCampoLibre2.Size = New System.Drawing.Size(481, 23)
        Me.CtrImportCampoLibre2.TabIndex = 1
        '
        'CtrImportCampoLibre3
        '
        Me.CtrImportCampoLibre3.Campo = garverix.ctrImportCampoLibre.ECampos.noImportar
        Me.CtrImportCampoLibre3.Dato = ""
        Me.CtrImportCampoLibre3.Location = New System.Drawing.Point(6, 72)
        Me.CtrImportCampoLibre3.Name = "CtrImportCampoLibre3"
        Me.CtrImportCampoLibre3.Size = New System.Drawing.Size(481, 23)
        Me.CtrImportCampoLibre3.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnCampos)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 259)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(501, 149)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Datos del fichero"
        '
        'pnCampos
        '
        Me.pnCampos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnCampos.AutoScroll = True
        Me.pnCampos.Location = New System.Drawing.Point(3, 15)
        Me.pnCampos.Name = "pnCampos"
        Me.pnCampos.Size = New System.Drawing.Size(493, 128)
        Me.pnCampos.TabIndex = 19
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(10, 136)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(118, 18)
        Me.CheckBox1.TabIndex = 20
        Me.CheckBox1.Text = "Saltar primera línea"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'UsrListView1
        '
        Me.UsrListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UsrListView1.FullRowSelect = True
        Me.UsrListView1.GridLines = True
        Me.UsrListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.UsrListView1.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem2})
        Me.UsrListView1.Location = New System.Drawing.Point(6, 160)
        Me.UsrListView1.Name = "UsrListView1"
        Me.UsrListView1.Size = New System.Drawing.Size(495, 90)
        Me.UsrListView1.TabIndex = 18
        Me.UsrListView1.UseCompatibleStateImageBehavior = False
        Me.UsrListView1.View = System.Windows.Forms.View.Details
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(506, 25)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Asistente para la importación de contactos a Mis Contactos - Seleccionar Campos"
        '
        'pnBaseDatos
        '
        Me.pnBaseDatos.Controls.Add(Me.btnHelpAccess1)
        Me.pnBaseDatos.Controls.Add(Me.cmbTabla)
        Me.pnBaseDatos.Controls.Add(Me.Label8)
        Me.pnBaseDatos.Location = New System.Drawing.Point(6, 97)
        Me.pnBaseDatos.Name = "pnBaseDatos"
        Me.pnBaseDatos.Size = New System.Drawing.Size(320, 25)
        Me.pnBaseDatos.TabIndex = 27
        Me.pnBaseDatos.Visible = False
        '
        'btnHelpAccess1
        '
        Me.btnHelpAccess1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpAccess1.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpAccess1.FlatAppearance.BorderSize = 0
        Me.btnHelpAccess1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpAccess1.Image = My.Resources.Resources.icon_info
        Me.btnHelpAccess1.Location = New System.Drawing.Point(281, 4)
        Me.btnHelpAccess1.Name = "btnHelpAccess1"
        Me.btnHelpAccess1.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpAccess1.TabIndex = 16
        Me.btnHelpAccess1.TabStop = False
        Me.btnHelpAccess1.UseVisualStyleBackColor = False
        '
        'cmbTabla
        '
        Me.cmbTabla.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTabla.Location = New System.Drawing.Point(115, 2)
        Me.cmbTabla.Name = "cmbTabla"
        Me.cmbTabla.Size = New System.Drawing.Size(160, 22)
        Me.cmbTabla.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(3, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(106, 16)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Seleccione la Tabla:"
        '
        'pnTexto
        '
        Me.pnTexto.Controls.Add(Me.btnHelpText1)
        Me.pnTexto.Controls.Add(Me.txtDelimitador)
        Me.pnTexto.Controls.Add(Me.cmbDelimitador)
        Me.pnTexto.Controls.Add(Me.Label4)
        Me.pnTexto.Location = New System.Drawing.Point(6, 97)
        Me.pnTexto.Name = "pnTexto"
        Me.pnTexto.Size = New System.Drawing.Size(298, 24)
        Me.pnTexto.TabIndex = 26
        Me.pnTexto.Visible = False
        '
        'btnHelpText1
        '
        Me.btnHelpText1.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpText1.FlatAppearance.BorderSize = 0
        Me.btnHelpText1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpText1.Image = My.Resources.Resources.icon_info
        Me.btnHelpText1.Location = New System.Drawing.Point(268, 1)
        Me.btnHelpText1.Name = "btnHelpText1"
        Me.btnHelpText1.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpText1.TabIndex = 21
        Me.btnHelpText1.TabStop = False
        Me.btnHelpText1.UseVisualStyleBackColor = False
        '
        'txtDelimitador
        '
        Me.txtDelimitador.Enabled = False
        Me.txtDelimitador.Location = New System.Drawing.Point(230, 0)
        Me.txtDelimitador.MaxLength = 1
        Me.txtDelimitador.Name = "txtDelimitador"
        Me.txtDelimitador.Size = New System.Drawing.Size(32, 20)
        Me.txtDelimitador.TabIndex = 20
        '
        'cmbDelimitador
        '
        Me.cmbDelimitador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDelimitador.Items.AddRange(New Object() {"Tabulador", "Punto y Coma", "Coma", "Otro"})
        Me.cmbDelimitador.Location = New System.Drawing.Point(72, 0)
        Me.cmbDelimitador.Name = "cmbDelimitador"
        Me.cmbDelimitador.Size = New System.Drawing.Size(152, 22)
        Me.cmbDelimitador.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Delimitador:"
        '
        'pnExcel
        '
        Me.pnExcel.Controls.Add(Me.NumericUpDown4)
        Me.pnExcel.Controls.Add(Me.Label7)
        Me.pnExcel.Controls.Add(Me.NumericUpDown3)
        Me.pnExcel.Controls.Add(Me.Label9)
        Me.pnExcel.Controls.Add(Me.Label10)
        Me.pnExcel.Controls.Add(Me.Label16)
        Me.pnExcel.Controls.Add(Me.NumericUpDown2)
        Me.pnExcel.Controls.Add(Me.Label15)
        Me.pnExcel.Controls.Add(Me.NumericUpDown1)
        Me.pnExcel.Controls.Add(Me.Label14)
        Me.pnExcel.Controls.Add(Me.btnHelpExcel1)
        Me.pnExcel.Controls.Add(Me.cmbExcelHoja)
        Me.pnExcel.Controls.Add(Me.Label11)
        Me.pnExcel.Location = New System.Drawing.Point(6, 59)
        Me.pnExcel.Name = "pnExcel"
        Me.pnExcel.Size = New System.Drawing.Size(479, 80)
        Me.pnExcel.TabIndex = 28
        Me.pnExcel.Visible = False
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown4.Location = New System.Drawing.Point(222, 55)
        Me.NumericUpDown4.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(64, 20)
        Me.NumericUpDown4.TabIndex = 22
        Me.NumericUpDown4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(292, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(176, 14)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "0 para detectarlo automaticamente."
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown3.Location = New System.Drawing.Point(102, 53)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumericUpDown3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(64, 20)
        Me.NumericUpDown3.TabIndex = 24
        Me.NumericUpDown3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown3.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(177, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 16)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Col. Fin:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(3, 57)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 14)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Columna Inicio:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Gray
        Me.Label16.Location = New System.Drawing.Point(292, 33)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(176, 14)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "0 para detectarlo automaticamente."
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown2.Location = New System.Drawing.Point(222, 29)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {65500, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(64, 20)
        Me.NumericUpDown2.TabIndex = 19
        Me.NumericUpDown2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(177, 33)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 16)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Fila Fin:"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown1.Location = New System.Drawing.Point(102, 31)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(64, 20)
        Me.NumericUpDown1.TabIndex = 17
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(3, 33)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 16)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Fila Inicio:"
        '
        'btnHelpExcel1
        '
        Me.btnHelpExcel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpExcel1.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpExcel1.FlatAppearance.BorderSize = 0
        Me.btnHelpExcel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpExcel1.Image = My.Resources.Resources.icon_info
        Me.btnHelpExcel1.Location = New System.Drawing.Point(268, 2)
        Me.btnHelpExcel1.Name = "btnHelpExcel1"
        Me.btnHelpExcel1.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpExcel1.TabIndex = 15
        Me.btnHelpExcel1.TabStop = False
        Me.btnHelpExcel1.UseVisualStyleBackColor = False
        '
        'cmbExcelHoja
        '
        Me.cmbExcelHoja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExcelHoja.Items.AddRange(New Object() {"Tabulador", "Punto y Coma", "Coma", "Otro"})
        Me.cmbExcelHoja.Location = New System.Drawing.Point(102, 1)
        Me.cmbExcelHoja.Name = "cmbExcelHoja"
        Me.cmbExcelHoja.Size = New System.Drawing.Size(160, 22)
        Me.cmbExcelHoja.TabIndex = 14
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(3, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(98, 15)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Seleccione la Hoja:"
        '
        'lblInfoCampo
        '
        Me.lblInfoCampo.Location = New System.Drawing.Point(3, 28)
        Me.lblInfoCampo.Name = "lblInfoCampo"
        Me.lblInfoCampo.Size = New System.Drawing.Size(498, 66)
        Me.lblInfoCampo.TabIndex = 13
        '
        'pnPaso3
        '
        Me.pnPaso3.Controls.Add(Me.btnNewLista)
        Me.pnPaso3.Controls.Add(Me.Label12)
        Me.pnPaso3.Controls.Add(Me.UsrListView3)
        Me.pnPaso3.Controls.Add(Me.LlblInfoProcess)
        Me.pnPaso3.Controls.Add(Me.ProgressBar1)
        Me.pnPaso3.Controls.Add(Me.UsrListView2)
        Me.pnPaso3.Controls.Add(Me.Label5)
        Me.pnPaso3.Location = New System.Drawing.Point(3, 4)
        Me.pnPaso3.Name = "pnPaso3"
        Me.pnPaso3.Size = New System.Drawing.Size(510, 569)
        Me.pnPaso3.TabIndex = 15
        Me.pnPaso3.Visible = False
        '
        'btnNewLista
        '
        Me.btnNewLista.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewLista.Location = New System.Drawing.Point(3, 538)
        Me.btnNewLista.Name = "btnNewLista"
        Me.btnNewLista.Size = New System.Drawing.Size(88, 24)
        Me.btnNewLista.TabIndex = 19
        Me.btnNewLista.Text = "Nueva Lista"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.Location = New System.Drawing.Point(3, 442)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(376, 16)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Seleccione los grupos donde desea ingresar estos contactos:"
        '
        'UsrListView3
        '
        Me.UsrListView3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UsrListView3.CheckBoxes = True
        Me.UsrListView3.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.UsrListView3.FullRowSelect = True
        Me.UsrListView3.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.UsrListView3.Location = New System.Drawing.Point(3, 458)
        Me.UsrListView3.Name = "UsrListView3"
        Me.UsrListView3.Size = New System.Drawing.Size(504, 72)
        Me.UsrListView3.SmallImageList = Me.ImageList1
        Me.UsrListView3.TabIndex = 17
        Me.UsrListView3.UseCompatibleStateImageBehavior = False
        Me.UsrListView3.View = System.Windows.Forms.View.Details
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
        'LlblInfoProcess
        '
        Me.LlblInfoProcess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LlblInfoProcess.BackColor = System.Drawing.Color.Transparent
        Me.LlblInfoProcess.Location = New System.Drawing.Point(3, 402)
        Me.LlblInfoProcess.Name = "LlblInfoProcess"
        Me.LlblInfoProcess.Size = New System.Drawing.Size(504, 14)
        Me.LlblInfoProcess.TabIndex = 16
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.ForeColor = System.Drawing.Color.PeachPuff
        Me.ProgressBar1.Location = New System.Drawing.Point(1, 422)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(506, 17)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 15
        Me.ProgressBar1.Value = 50
        Me.ProgressBar1.Visible = False
        '
        'UsrListView2
        '
        Me.UsrListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UsrListView2.ContextMenu = Me.ContextMenu1
        Me.UsrListView2.FullRowSelect = True
        Me.UsrListView2.Location = New System.Drawing.Point(0, 28)
        Me.UsrListView2.MultiSelect = False
        Me.UsrListView2.Name = "UsrListView2"
        Me.UsrListView2.Size = New System.Drawing.Size(507, 371)
        Me.UsrListView2.SmallImageList = Me.ImageList1
        Me.UsrListView2.TabIndex = 14
        Me.UsrListView2.UseCompatibleStateImageBehavior = False
        Me.UsrListView2.View = System.Windows.Forms.View.Details
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(499, 25)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Asistente para la importación de contactos a Mis Contactos - Importar"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'frmImportContactNEW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(517, 585)
        Me.Controls.Add(Me.btnSiguiente)
        Me.Controls.Add(Me.btnAtras)
        Me.Controls.Add(Me.pnPaso1)
        Me.Controls.Add(Me.pnPaso2)
        Me.Controls.Add(Me.pnPaso3)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmImportContactNEW"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Importación de Contactos"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnPaso1.ResumeLayout(False)
        Me.pnPaso1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnPaso2.ResumeLayout(False)
        Me.pnPaso2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.pnBaseDatos.ResumeLayout(False)
        Me.pnTexto.ResumeLayout(False)
        Me.pnTexto.PerformLayout()
        Me.pnExcel.ResumeLayout(False)
        Me.pnExcel.PerformLayout()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnPaso3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
