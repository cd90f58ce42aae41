<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportMensajesManual
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOpenFile As System.Windows.Forms.Button
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbCampoMovil As System.Windows.Forms.ComboBox
    Friend WithEvents txtDelimitador As System.Windows.Forms.TextBox
    Friend WithEvents cmbDelimitador As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCampoMensaje As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPrefijo As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cmbCampoNombre As System.Windows.Forms.ComboBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnSiguiente As System.Windows.Forms.Button
    Friend WithEvents btnAtras As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectNonoe As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectInvert As System.Windows.Forms.MenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnNewLista As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents UsrListView2 As usrListView
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents UsrListView1 As usrListView
    Friend WithEvents lblInfoNumImportar As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnHelpText4 As System.Windows.Forms.Button
    Friend WithEvents btnHelpText3 As System.Windows.Forms.Button
    Friend WithEvents btnHelpText2 As System.Windows.Forms.Button
    Friend WithEvents btnHelpText1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnOpenFile = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbCampoMovil = New System.Windows.Forms.ComboBox
        Me.txtDelimitador = New System.Windows.Forms.TextBox
        Me.cmbDelimitador = New System.Windows.Forms.ComboBox
        Me.cmbCampoMensaje = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnHelpText4 = New System.Windows.Forms.Button
        Me.btnHelpText3 = New System.Windows.Forms.Button
        Me.btnHelpText2 = New System.Windows.Forms.Button
        Me.btnHelpText1 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPrefijo = New System.Windows.Forms.TextBox
        Me.cmbCampoNombre = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuSelectAll = New System.Windows.Forms.MenuItem
        Me.MenuSelectNonoe = New System.Windows.Forms.MenuItem
        Me.MenuSelectInvert = New System.Windows.Forms.MenuItem
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.btnNewLista = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.UsrListView2 = New garverix.usrListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.lblInfo = New System.Windows.Forms.Label
        Me.UsrListView1 = New garverix.usrListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.lblInfoNumImportar = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSiguiente = New System.Windows.Forms.Button
        Me.btnAtras = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOpenFile
        '
        Me.btnOpenFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenFile.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenFile.FlatAppearance.BorderSize = 0
        Me.btnOpenFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpenFile.ImageList = Me.ImageList1
        Me.btnOpenFile.Location = New System.Drawing.Point(398, 72)
        Me.btnOpenFile.Name = "btnOpenFile"
        Me.btnOpenFile.Size = New System.Drawing.Size(22, 22)
        Me.btnOpenFile.TabIndex = 1
        Me.btnOpenFile.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'txtFile
        '
        Me.txtFile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider1.SetIconAlignment(Me.txtFile, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtFile.Location = New System.Drawing.Point(18, 0)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(364, 13)
        Me.txtFile.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(216, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Seleccione el fichero que desea importar:"
        '
        'cmbCampoMovil
        '
        Me.cmbCampoMovil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider1.SetIconAlignment(Me.cmbCampoMovil, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.cmbCampoMovil.Location = New System.Drawing.Point(200, 56)
        Me.cmbCampoMovil.Name = "cmbCampoMovil"
        Me.cmbCampoMovil.Size = New System.Drawing.Size(80, 22)
        Me.cmbCampoMovil.TabIndex = 2
        '
        'txtDelimitador
        '
        Me.txtDelimitador.Enabled = False
        Me.txtDelimitador.Location = New System.Drawing.Point(312, 16)
        Me.txtDelimitador.Name = "txtDelimitador"
        Me.txtDelimitador.Size = New System.Drawing.Size(32, 20)
        Me.txtDelimitador.TabIndex = 1
        '
        'cmbDelimitador
        '
        Me.cmbDelimitador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider1.SetIconAlignment(Me.cmbDelimitador, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.cmbDelimitador.Items.AddRange(New Object() {"Tabulador", "Punto y Coma", "Coma", "Otro"})
        Me.cmbDelimitador.Location = New System.Drawing.Point(152, 16)
        Me.cmbDelimitador.Name = "cmbDelimitador"
        Me.cmbDelimitador.Size = New System.Drawing.Size(152, 22)
        Me.cmbDelimitador.TabIndex = 0
        '
        'cmbCampoMensaje
        '
        Me.cmbCampoMensaje.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider1.SetIconAlignment(Me.cmbCampoMensaje, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.cmbCampoMensaje.Location = New System.Drawing.Point(200, 88)
        Me.cmbCampoMensaje.Name = "cmbCampoMensaje"
        Me.cmbCampoMensaje.Size = New System.Drawing.Size(80, 22)
        Me.cmbCampoMensaje.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(144, 16)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Columna Campo Mensaje:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Columna Campo Móvil:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Delimitador:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnHelpText4)
        Me.GroupBox1.Controls.Add(Me.btnHelpText3)
        Me.GroupBox1.Controls.Add(Me.btnHelpText2)
        Me.GroupBox1.Controls.Add(Me.btnHelpText1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtPrefijo)
        Me.GroupBox1.Controls.Add(Me.cmbCampoNombre)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtDelimitador)
        Me.GroupBox1.Controls.Add(Me.cmbDelimitador)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cmbCampoMovil)
        Me.GroupBox1.Controls.Add(Me.cmbCampoMensaje)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 104)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(412, 192)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Configuración importación"
        '
        'btnHelpText4
        '
        Me.btnHelpText4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpText4.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpText4.FlatAppearance.BorderSize = 0
        Me.btnHelpText4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpText4.Image = My.Resources.Resources.icon_info
        Me.btnHelpText4.Location = New System.Drawing.Point(283, 121)
        Me.btnHelpText4.Name = "btnHelpText4"
        Me.btnHelpText4.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpText4.TabIndex = 12
        Me.btnHelpText4.TabStop = False
        Me.btnHelpText4.UseVisualStyleBackColor = False
        '
        'btnHelpText3
        '
        Me.btnHelpText3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpText3.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpText3.FlatAppearance.BorderSize = 0
        Me.btnHelpText3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpText3.Image = My.Resources.Resources.icon_info
        Me.btnHelpText3.Location = New System.Drawing.Point(283, 89)
        Me.btnHelpText3.Name = "btnHelpText3"
        Me.btnHelpText3.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpText3.TabIndex = 11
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
        Me.btnHelpText2.Location = New System.Drawing.Point(283, 58)
        Me.btnHelpText2.Name = "btnHelpText2"
        Me.btnHelpText2.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpText2.TabIndex = 10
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
        Me.btnHelpText1.Location = New System.Drawing.Point(347, 17)
        Me.btnHelpText1.Name = "btnHelpText1"
        Me.btnHelpText1.Size = New System.Drawing.Size(18, 18)
        Me.btnHelpText1.TabIndex = 9
        Me.btnHelpText1.TabStop = False
        Me.btnHelpText1.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 16)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Prefijo Internacional:"
        '
        'txtPrefijo
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtPrefijo, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtPrefijo.Location = New System.Drawing.Point(200, 160)
        Me.txtPrefijo.MaxLength = 4
        Me.txtPrefijo.Name = "txtPrefijo"
        Me.txtPrefijo.Size = New System.Drawing.Size(80, 20)
        Me.txtPrefijo.TabIndex = 5
        '
        'cmbCampoNombre
        '
        Me.cmbCampoNombre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider1.SetIconAlignment(Me.cmbCampoNombre, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.cmbCampoNombre.Location = New System.Drawing.Point(200, 120)
        Me.cmbCampoNombre.Name = "cmbCampoNombre"
        Me.cmbCampoNombre.Size = New System.Drawing.Size(80, 22)
        Me.cmbCampoNombre.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(184, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Columna Campo Nombre Contacto:"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnOpenFile)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(430, 450)
        Me.Panel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.txtFile)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Location = New System.Drawing.Point(12, 72)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(386, 20)
        Me.Panel3.TabIndex = 0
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
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(360, 32)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "El siguiente asistente le guiará para importar mensajes desde un fichero."
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Archivos TXT|*.txt|Todos|*.*"
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Seleccione el fichero de contactos"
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
        Me.MenuSelectNonoe.Text = "No seleccionar ningún mensaje"
        '
        'MenuSelectInvert
        '
        Me.MenuSelectInvert.Index = 2
        Me.MenuSelectInvert.Text = "Invertir selección"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.ProgressBar1)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.btnNewLista)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.UsrListView2)
        Me.Panel2.Controls.Add(Me.lblInfo)
        Me.Panel2.Controls.Add(Me.UsrListView1)
        Me.Panel2.Controls.Add(Me.lblInfoNumImportar)
        Me.Panel2.Location = New System.Drawing.Point(1, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(429, 450)
        Me.Panel2.TabIndex = 0
        Me.Panel2.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(9, 248)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(417, 16)
        Me.ProgressBar1.TabIndex = 1
        Me.ProgressBar1.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.Location = New System.Drawing.Point(9, 304)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(254, 21)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "Importar Contactos de Mensajes a Agenda."
        '
        'btnNewLista
        '
        Me.btnNewLista.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewLista.Enabled = False
        Me.btnNewLista.Location = New System.Drawing.Point(24, 416)
        Me.btnNewLista.Name = "btnNewLista"
        Me.btnNewLista.Size = New System.Drawing.Size(88, 24)
        Me.btnNewLista.TabIndex = 3
        Me.btnNewLista.Text = "Nueva Lista"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(12, 246)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(376, 16)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Seleccione los grupos donde desea ingresar estos contactos:"
        '
        'UsrListView2
        '
        Me.UsrListView2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UsrListView2.CheckBoxes = True
        Me.UsrListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.UsrListView2.Enabled = False
        Me.UsrListView2.FullRowSelect = True
        Me.UsrListView2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.UsrListView2.Location = New System.Drawing.Point(25, 344)
        Me.UsrListView2.Name = "UsrListView2"
        Me.UsrListView2.Size = New System.Drawing.Size(401, 64)
        Me.UsrListView2.SmallImageList = Me.ImageList1
        Me.UsrListView2.TabIndex = 2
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
        Me.lblInfo.Location = New System.Drawing.Point(12, 264)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(414, 32)
        Me.lblInfo.TabIndex = 2
        '
        'UsrListView1
        '
        Me.UsrListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UsrListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader5})
        Me.UsrListView1.ContextMenu = Me.ContextMenu1
        Me.UsrListView1.FullRowSelect = True
        Me.UsrListView1.Location = New System.Drawing.Point(9, 8)
        Me.UsrListView1.MultiSelect = False
        Me.UsrListView1.Name = "UsrListView1"
        Me.UsrListView1.Size = New System.Drawing.Size(417, 237)
        Me.UsrListView1.SmallImageList = Me.ImageList1
        Me.UsrListView1.TabIndex = 0
        Me.UsrListView1.UseCompatibleStateImageBehavior = False
        Me.UsrListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Móvil"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Nombre"
        Me.ColumnHeader2.Width = 120
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Mensaje"
        Me.ColumnHeader5.Width = 120
        '
        'lblInfoNumImportar
        '
        Me.lblInfoNumImportar.Location = New System.Drawing.Point(16, 152)
        Me.lblInfoNumImportar.Name = "lblInfoNumImportar"
        Me.lblInfoNumImportar.Size = New System.Drawing.Size(384, 16)
        Me.lblInfoNumImportar.TabIndex = 2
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
        'btnSiguiente
        '
        Me.btnSiguiente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSiguiente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSiguiente.ImageList = Me.ImageList1
        Me.btnSiguiente.Location = New System.Drawing.Point(351, 456)
        Me.btnSiguiente.Name = "btnSiguiente"
        Me.btnSiguiente.Size = New System.Drawing.Size(79, 24)
        Me.btnSiguiente.TabIndex = 11
        Me.btnSiguiente.Text = "Siguiente"
        Me.btnSiguiente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAtras
        '
        Me.btnAtras.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAtras.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAtras.ImageList = Me.ImageList1
        Me.btnAtras.Location = New System.Drawing.Point(270, 456)
        Me.btnAtras.Name = "btnAtras"
        Me.btnAtras.Size = New System.Drawing.Size(75, 24)
        Me.btnAtras.TabIndex = 10
        Me.btnAtras.Text = "Cancelar"
        Me.btnAtras.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmImportMensajesManual
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(433, 492)
        Me.Controls.Add(Me.btnSiguiente)
        Me.Controls.Add(Me.btnAtras)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpKeyword(Me, "Importación Manual de Mensajes")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.MinimumSize = New System.Drawing.Size(441, 519)
        Me.Name = "frmImportMensajesManual"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Importación de Mensajes"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
