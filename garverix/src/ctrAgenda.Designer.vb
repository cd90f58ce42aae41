<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAgenda
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Grupos", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Contactos", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Grupos", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Contactos", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Grupos", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup6 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Contactos", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup13 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Grupos", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup14 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Contactos", System.Windows.Forms.HorizontalAlignment.Left)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAgenda))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UsrListView1 = New garverix.usrListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SeleccionarTodosLosContactosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoSeleccionarNingúnContactoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnEditGrupo = New System.Windows.Forms.Button()
        Me.btnAddContacto = New System.Windows.Forms.Button()
        Me.btnEditAgenda = New System.Windows.Forms.Button()
        Me.lblContactos2 = New System.Windows.Forms.Label()
        Me.lblContactos1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmbGruposLocal = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtBuscarAgenda = New System.Windows.Forms.TextBox()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.UsrListView4 = New garverix.usrListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.lblMovil2 = New System.Windows.Forms.Label()
        Me.lblMovil1 = New System.Windows.Forms.Label()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.cmbStoreMovil = New System.Windows.Forms.ComboBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.UsrListView3 = New garverix.usrListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.lblOutLook2 = New System.Windows.Forms.Label()
        Me.lblOutLook1 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.LabelOutLook = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.txtBuscarAgendaOutLook = New System.Windows.Forms.TextBox()
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.UsrListView5 = New garverix.usrListView()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.LabelGoogle = New System.Windows.Forms.Label()
        Me.cmbGruposGmail = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.txtBuscarAgendaGoogle = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStrip2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStrip4, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel14, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStrip1, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel7, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStrip5, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel19, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 0.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 0.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 0.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(292, 606)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripLabel2, Me.btnHelp})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip2.Size = New System.Drawing.Size(292, 24)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = Global.garverix.My.Resources.Resources.folder_images
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 21)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel2.ForeColor = System.Drawing.Color.Black
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripLabel2.Size = New System.Drawing.Size(89, 21)
        Me.ToolStripLabel2.Text = "Mis Contactos "
        '
        'btnHelp
        '
        Me.btnHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = Global.garverix.My.Resources.Resources.icon_info
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(23, 21)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.UsrListView1)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 27)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(286, 504)
        Me.Panel1.TabIndex = 4
        '
        'UsrListView1
        '
        Me.UsrListView1.AllowDrop = True
        Me.UsrListView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.UsrListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.UsrListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.UsrListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrListView1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UsrListView1.FullRowSelect = True
        ListViewGroup1.Header = "Grupos"
        ListViewGroup1.Name = "ListViewGroup1"
        ListViewGroup2.Header = "Contactos"
        ListViewGroup2.Name = "ListViewGroup2"
        Me.UsrListView1.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2})
        Me.UsrListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.UsrListView1.HideSelection = False
        Me.UsrListView1.Location = New System.Drawing.Point(0, 46)
        Me.UsrListView1.Name = "UsrListView1"
        Me.UsrListView1.OwnerDraw = True
        Me.UsrListView1.Size = New System.Drawing.Size(286, 415)
        Me.UsrListView1.SmallImageList = Me.ImageList1
        Me.UsrListView1.TabIndex = 3
        Me.UsrListView1.Tag = "1"
        Me.UsrListView1.UseCompatibleStateImageBehavior = False
        Me.UsrListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nombre"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SeleccionarTodosLosContactosToolStripMenuItem, Me.NoSeleccionarNingúnContactoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(266, 48)
        '
        'SeleccionarTodosLosContactosToolStripMenuItem
        '
        Me.SeleccionarTodosLosContactosToolStripMenuItem.Name = "SeleccionarTodosLosContactosToolStripMenuItem"
        Me.SeleccionarTodosLosContactosToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SeleccionarTodosLosContactosToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.SeleccionarTodosLosContactosToolStripMenuItem.Text = "Seleccionar Todos los contactos"
        '
        'NoSeleccionarNingúnContactoToolStripMenuItem
        '
        Me.NoSeleccionarNingúnContactoToolStripMenuItem.Name = "NoSeleccionarNingúnContactoToolStripMenuItem"
        Me.NoSeleccionarNingúnContactoToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.NoSeleccionarNingúnContactoToolStripMenuItem.Text = "No seleccionar ningún contacto"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.btnEditGrupo)
        Me.Panel5.Controls.Add(Me.btnAddContacto)
        Me.Panel5.Controls.Add(Me.btnEditAgenda)
        Me.Panel5.Controls.Add(Me.lblContactos2)
        Me.Panel5.Controls.Add(Me.lblContactos1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 461)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(286, 43)
        Me.Panel5.TabIndex = 5
        '
        'btnEditGrupo
        '
        Me.btnEditGrupo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditGrupo.Enabled = False
        Me.btnEditGrupo.FlatAppearance.BorderSize = 0
        Me.btnEditGrupo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditGrupo.ForeColor = System.Drawing.Color.White
        Me.btnEditGrupo.ImageList = Me.ImageList1
        Me.btnEditGrupo.Location = New System.Drawing.Point(236, 20)
        Me.btnEditGrupo.Name = "btnEditGrupo"
        Me.btnEditGrupo.Size = New System.Drawing.Size(20, 20)
        Me.btnEditGrupo.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnEditGrupo, "Editar Grupo")
        Me.btnEditGrupo.UseVisualStyleBackColor = True
        Me.btnEditGrupo.Visible = False
        '
        'btnAddContacto
        '
        Me.btnAddContacto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddContacto.FlatAppearance.BorderSize = 0
        Me.btnAddContacto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddContacto.ForeColor = System.Drawing.Color.White
        Me.btnAddContacto.ImageList = Me.ImageList1
        Me.btnAddContacto.Location = New System.Drawing.Point(262, 20)
        Me.btnAddContacto.Name = "btnAddContacto"
        Me.btnAddContacto.Size = New System.Drawing.Size(20, 20)
        Me.btnAddContacto.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnAddContacto, "Nuevo Contacto")
        Me.btnAddContacto.UseVisualStyleBackColor = True
        '
        'btnEditAgenda
        '
        Me.btnEditAgenda.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditAgenda.Enabled = False
        Me.btnEditAgenda.FlatAppearance.BorderSize = 0
        Me.btnEditAgenda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditAgenda.ForeColor = System.Drawing.Color.White
        Me.btnEditAgenda.ImageList = Me.ImageList1
        Me.btnEditAgenda.Location = New System.Drawing.Point(262, 3)
        Me.btnEditAgenda.Name = "btnEditAgenda"
        Me.btnEditAgenda.Size = New System.Drawing.Size(20, 20)
        Me.btnEditAgenda.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnEditAgenda, "Editar Contacto")
        Me.btnEditAgenda.UseVisualStyleBackColor = True
        '
        'lblContactos2
        '
        Me.lblContactos2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContactos2.ForeColor = System.Drawing.Color.Gray
        Me.lblContactos2.Location = New System.Drawing.Point(7, 20)
        Me.lblContactos2.Name = "lblContactos2"
        Me.lblContactos2.Size = New System.Drawing.Size(223, 18)
        Me.lblContactos2.TabIndex = 1
        Me.lblContactos2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblContactos1
        '
        Me.lblContactos1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContactos1.ForeColor = System.Drawing.Color.Gray
        Me.lblContactos1.Location = New System.Drawing.Point(7, 3)
        Me.lblContactos1.Name = "lblContactos1"
        Me.lblContactos1.Size = New System.Drawing.Size(249, 18)
        Me.lblContactos1.TabIndex = 0
        Me.lblContactos1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.cmbGruposLocal)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.txtBuscarAgenda)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(286, 46)
        Me.Panel2.TabIndex = 4
        '
        'cmbGruposLocal
        '
        Me.cmbGruposLocal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbGruposLocal.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbGruposLocal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGruposLocal.FormattingEnabled = True
        Me.cmbGruposLocal.Location = New System.Drawing.Point(56, 2)
        Me.cmbGruposLocal.Name = "cmbGruposLocal"
        Me.cmbGruposLocal.Size = New System.Drawing.Size(230, 21)
        Me.cmbGruposLocal.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 14)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Grupos:"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.BackgroundImage = CType(resources.GetObject("Panel3.BackgroundImage"), System.Drawing.Image)
        Me.Panel3.Location = New System.Drawing.Point(8, 29)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 14)
        Me.Panel3.TabIndex = 1
        '
        'txtBuscarAgenda
        '
        Me.txtBuscarAgenda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBuscarAgenda.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscarAgenda.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscarAgenda.Location = New System.Drawing.Point(24, 28)
        Me.txtBuscarAgenda.Name = "txtBuscarAgenda"
        Me.txtBuscarAgenda.Size = New System.Drawing.Size(259, 14)
        Me.txtBuscarAgenda.TabIndex = 0
        '
        'ToolStrip4
        '
        Me.ToolStrip4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripLabel4})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 558)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip4.Size = New System.Drawing.Size(292, 24)
        Me.ToolStrip4.TabIndex = 8
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = Global.garverix.My.Resources.Resources.folder
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 21)
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel4.ForeColor = System.Drawing.Color.Black
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(130, 21)
        Me.ToolStripLabel4.Text = "Contactos de Mi Móvil"
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.UsrListView4)
        Me.Panel14.Controls.Add(Me.Panel18)
        Me.Panel14.Controls.Add(Me.Panel15)
        Me.Panel14.Controls.Add(Me.Panel17)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel14.Location = New System.Drawing.Point(3, 585)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(286, 1)
        Me.Panel14.TabIndex = 9
        '
        'UsrListView4
        '
        Me.UsrListView4.AllowDrop = True
        Me.UsrListView4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.UsrListView4.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4})
        Me.UsrListView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrListView4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UsrListView4.FullRowSelect = True
        ListViewGroup3.Header = "Grupos"
        ListViewGroup3.Name = "ListViewGroup1"
        ListViewGroup4.Header = "Contactos"
        ListViewGroup4.Name = "ListViewGroup2"
        Me.UsrListView4.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup3, ListViewGroup4})
        Me.UsrListView4.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.UsrListView4.HideSelection = False
        Me.UsrListView4.Location = New System.Drawing.Point(0, 44)
        Me.UsrListView4.Name = "UsrListView4"
        Me.UsrListView4.OwnerDraw = True
        Me.UsrListView4.Size = New System.Drawing.Size(286, 0)
        Me.UsrListView4.SmallImageList = Me.ImageList1
        Me.UsrListView4.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.UsrListView4.TabIndex = 7
        Me.UsrListView4.UseCompatibleStateImageBehavior = False
        Me.UsrListView4.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Nombre"
        '
        'Panel18
        '
        Me.Panel18.BackColor = System.Drawing.Color.White
        Me.Panel18.Controls.Add(Me.lblMovil2)
        Me.Panel18.Controls.Add(Me.lblMovil1)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel18.Location = New System.Drawing.Point(0, -42)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(286, 43)
        Me.Panel18.TabIndex = 8
        '
        'lblMovil2
        '
        Me.lblMovil2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMovil2.ForeColor = System.Drawing.Color.Gray
        Me.lblMovil2.Location = New System.Drawing.Point(7, 20)
        Me.lblMovil2.Name = "lblMovil2"
        Me.lblMovil2.Size = New System.Drawing.Size(265, 18)
        Me.lblMovil2.TabIndex = 1
        Me.lblMovil2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMovil1
        '
        Me.lblMovil1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMovil1.ForeColor = System.Drawing.Color.Gray
        Me.lblMovil1.Location = New System.Drawing.Point(7, 3)
        Me.lblMovil1.Name = "lblMovil1"
        Me.lblMovil1.Size = New System.Drawing.Size(265, 18)
        Me.lblMovil1.TabIndex = 0
        Me.lblMovil1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.SystemColors.Control
        Me.Panel15.Controls.Add(Me.Panel16)
        Me.Panel15.Controls.Add(Me.TextBox1)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel15.Location = New System.Drawing.Point(0, 22)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(286, 22)
        Me.Panel15.TabIndex = 5
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.SystemColors.Control
        Me.Panel16.BackgroundImage = CType(resources.GetObject("Panel16.BackgroundImage"), System.Drawing.Image)
        Me.Panel16.Location = New System.Drawing.Point(8, 4)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(16, 14)
        Me.Panel16.TabIndex = 1
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(24, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(259, 14)
        Me.TextBox1.TabIndex = 0
        '
        'Panel17
        '
        Me.Panel17.BackColor = System.Drawing.SystemColors.Control
        Me.Panel17.Controls.Add(Me.cmbStoreMovil)
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel17.Location = New System.Drawing.Point(0, 0)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(286, 22)
        Me.Panel17.TabIndex = 6
        '
        'cmbStoreMovil
        '
        Me.cmbStoreMovil.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbStoreMovil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStoreMovil.FormattingEnabled = True
        Me.cmbStoreMovil.Location = New System.Drawing.Point(8, 0)
        Me.cmbStoreMovil.Name = "cmbStoreMovil"
        Me.cmbStoreMovil.Size = New System.Drawing.Size(275, 22)
        Me.cmbStoreMovil.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton4, Me.ToolStripLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 582)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(292, 24)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = Global.garverix.My.Resources.Resources.folder
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 21)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(131, 21)
        Me.ToolStripLabel1.Text = "Contactos de OutLook"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.UsrListView3)
        Me.Panel7.Controls.Add(Me.Panel9)
        Me.Panel7.Controls.Add(Me.Panel8)
        Me.Panel7.Controls.Add(Me.Panel10)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(3, 609)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(286, 1)
        Me.Panel7.TabIndex = 7
        '
        'UsrListView3
        '
        Me.UsrListView3.AllowDrop = True
        Me.UsrListView3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.UsrListView3.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3})
        Me.UsrListView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrListView3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UsrListView3.FullRowSelect = True
        ListViewGroup5.Header = "Grupos"
        ListViewGroup5.Name = "ListViewGroup1"
        ListViewGroup6.Header = "Contactos"
        ListViewGroup6.Name = "ListViewGroup2"
        Me.UsrListView3.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup5, ListViewGroup6})
        Me.UsrListView3.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.UsrListView3.HideSelection = False
        Me.UsrListView3.Location = New System.Drawing.Point(0, 51)
        Me.UsrListView3.Name = "UsrListView3"
        Me.UsrListView3.OwnerDraw = True
        Me.UsrListView3.Size = New System.Drawing.Size(286, 0)
        Me.UsrListView3.SmallImageList = Me.ImageList1
        Me.UsrListView3.TabIndex = 7
        Me.UsrListView3.UseCompatibleStateImageBehavior = False
        Me.UsrListView3.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Nombre"
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.White
        Me.Panel9.Controls.Add(Me.lblOutLook2)
        Me.Panel9.Controls.Add(Me.lblOutLook1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(0, -42)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(286, 43)
        Me.Panel9.TabIndex = 6
        '
        'lblOutLook2
        '
        Me.lblOutLook2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutLook2.ForeColor = System.Drawing.Color.Gray
        Me.lblOutLook2.Location = New System.Drawing.Point(7, 20)
        Me.lblOutLook2.Name = "lblOutLook2"
        Me.lblOutLook2.Size = New System.Drawing.Size(265, 18)
        Me.lblOutLook2.TabIndex = 1
        Me.lblOutLook2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutLook1
        '
        Me.lblOutLook1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutLook1.ForeColor = System.Drawing.Color.Gray
        Me.lblOutLook1.Location = New System.Drawing.Point(7, 3)
        Me.lblOutLook1.Name = "lblOutLook1"
        Me.lblOutLook1.Size = New System.Drawing.Size(265, 18)
        Me.lblOutLook1.TabIndex = 0
        Me.lblOutLook1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Button1)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 25)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(286, 26)
        Me.Panel8.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Actualizar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.SystemColors.Control
        Me.Panel10.Controls.Add(Me.LabelOutLook)
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Controls.Add(Me.txtBuscarAgendaOutLook)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(286, 25)
        Me.Panel10.TabIndex = 8
        '
        'LabelOutLook
        '
        Me.LabelOutLook.BackColor = System.Drawing.Color.White
        Me.LabelOutLook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelOutLook.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelOutLook.Location = New System.Drawing.Point(0, 0)
        Me.LabelOutLook.Name = "LabelOutLook"
        Me.LabelOutLook.Size = New System.Drawing.Size(286, 25)
        Me.LabelOutLook.TabIndex = 3
        Me.LabelOutLook.Text = "cargando ..."
        Me.LabelOutLook.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelOutLook.Visible = False
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.SystemColors.Control
        Me.Panel11.BackgroundImage = CType(resources.GetObject("Panel11.BackgroundImage"), System.Drawing.Image)
        Me.Panel11.Location = New System.Drawing.Point(6, 3)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(16, 14)
        Me.Panel11.TabIndex = 1
        '
        'txtBuscarAgendaOutLook
        '
        Me.txtBuscarAgendaOutLook.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBuscarAgendaOutLook.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscarAgendaOutLook.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscarAgendaOutLook.Location = New System.Drawing.Point(22, 3)
        Me.txtBuscarAgendaOutLook.Name = "txtBuscarAgendaOutLook"
        Me.txtBuscarAgendaOutLook.Size = New System.Drawing.Size(259, 14)
        Me.txtBuscarAgendaOutLook.TabIndex = 0
        '
        'ToolStrip5
        '
        Me.ToolStrip5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3, Me.ToolStripLabel5})
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 534)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip5.Size = New System.Drawing.Size(292, 24)
        Me.ToolStrip5.TabIndex = 11
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = Global.garverix.My.Resources.Resources.folder
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 21)
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel5.ForeColor = System.Drawing.Color.Black
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripLabel5.Size = New System.Drawing.Size(116, 21)
        Me.ToolStripLabel5.Text = "Contactos de Gmail"
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.UsrListView5)
        Me.Panel19.Controls.Add(Me.Panel21)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel19.Location = New System.Drawing.Point(3, 561)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(286, 1)
        Me.Panel19.TabIndex = 10
        '
        'UsrListView5
        '
        Me.UsrListView5.AllowDrop = True
        Me.UsrListView5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.UsrListView5.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5})
        Me.UsrListView5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrListView5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UsrListView5.FullRowSelect = True
        ListViewGroup13.Header = "Grupos"
        ListViewGroup13.Name = "ListViewGroup1"
        ListViewGroup14.Header = "Contactos"
        ListViewGroup14.Name = "ListViewGroup2"
        Me.UsrListView5.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup13, ListViewGroup14})
        Me.UsrListView5.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.UsrListView5.HideSelection = False
        Me.UsrListView5.Location = New System.Drawing.Point(0, 43)
        Me.UsrListView5.Name = "UsrListView5"
        Me.UsrListView5.OwnerDraw = True
        Me.UsrListView5.Size = New System.Drawing.Size(286, 0)
        Me.UsrListView5.SmallImageList = Me.ImageList1
        Me.UsrListView5.TabIndex = 9
        Me.UsrListView5.UseCompatibleStateImageBehavior = False
        Me.UsrListView5.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Nombre"
        '
        'Panel21
        '
        Me.Panel21.BackColor = System.Drawing.SystemColors.Control
        Me.Panel21.Controls.Add(Me.LabelGoogle)
        Me.Panel21.Controls.Add(Me.cmbGruposGmail)
        Me.Panel21.Controls.Add(Me.Label2)
        Me.Panel21.Controls.Add(Me.Panel22)
        Me.Panel21.Controls.Add(Me.txtBuscarAgendaGoogle)
        Me.Panel21.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel21.Location = New System.Drawing.Point(0, 0)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(286, 43)
        Me.Panel21.TabIndex = 8
        '
        'LabelGoogle
        '
        Me.LabelGoogle.BackColor = System.Drawing.Color.White
        Me.LabelGoogle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGoogle.Location = New System.Drawing.Point(236, 24)
        Me.LabelGoogle.Name = "LabelGoogle"
        Me.LabelGoogle.Size = New System.Drawing.Size(50, 19)
        Me.LabelGoogle.TabIndex = 2
        Me.LabelGoogle.Text = "cargando ..."
        Me.LabelGoogle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelGoogle.Visible = False
        '
        'cmbGruposGmail
        '
        Me.cmbGruposGmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbGruposGmail.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbGruposGmail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGruposGmail.FormattingEnabled = True
        Me.cmbGruposGmail.Location = New System.Drawing.Point(53, 0)
        Me.cmbGruposGmail.Name = "cmbGruposGmail"
        Me.cmbGruposGmail.Size = New System.Drawing.Size(230, 21)
        Me.cmbGruposGmail.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(1, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 14)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Grupos:"
        '
        'Panel22
        '
        Me.Panel22.BackColor = System.Drawing.SystemColors.Control
        Me.Panel22.BackgroundImage = CType(resources.GetObject("Panel22.BackgroundImage"), System.Drawing.Image)
        Me.Panel22.Location = New System.Drawing.Point(3, 24)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(16, 14)
        Me.Panel22.TabIndex = 1
        '
        'txtBuscarAgendaGoogle
        '
        Me.txtBuscarAgendaGoogle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBuscarAgendaGoogle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscarAgendaGoogle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscarAgendaGoogle.Location = New System.Drawing.Point(23, 24)
        Me.txtBuscarAgendaGoogle.Name = "txtBuscarAgendaGoogle"
        Me.txtBuscarAgendaGoogle.Size = New System.Drawing.Size(259, 14)
        Me.txtBuscarAgendaGoogle.TabIndex = 0
        '
        'Timer1
        '
        Me.Timer1.Interval = 400
        '
        'ToolTip2
        '
        Me.ToolTip2.IsBalloon = True
        Me.ToolTip2.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip2.ToolTipTitle = "Ayuda"
        Me.ToolTip2.UseFading = False
        '
        'Timer2
        '
        Me.Timer2.Interval = 400
        '
        'Timer3
        '
        Me.Timer3.Interval = 400
        '
        'Timer4
        '
        Me.Timer4.Interval = 400
        '
        'Timer5
        '
        Me.Timer5.Interval = 400
        '
        'ctrAgenda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrAgenda"
        Me.Size = New System.Drawing.Size(292, 606)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel18.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.Panel17.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.Panel19.ResumeLayout(False)
        Me.Panel21.ResumeLayout(False)
        Me.Panel21.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UsrListView1 As garverix.usrListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtBuscarAgenda As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblContactos2 As System.Windows.Forms.Label
    Friend WithEvents lblContactos1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnEditAgenda As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents UsrListView3 As garverix.usrListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents lblOutLook2 As System.Windows.Forms.Label
    Friend WithEvents lblOutLook1 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents txtBuscarAgendaOutLook As System.Windows.Forms.TextBox
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents cmbStoreMovil As System.Windows.Forms.ComboBox
    Friend WithEvents UsrListView4 As garverix.usrListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents lblMovil2 As System.Windows.Forms.Label
    Friend WithEvents lblMovil1 As System.Windows.Forms.Label
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip5 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents txtBuscarAgendaGoogle As System.Windows.Forms.TextBox
    Friend WithEvents UsrListView5 As garverix.usrListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents LabelGoogle As System.Windows.Forms.Label
    Friend WithEvents LabelOutLook As System.Windows.Forms.Label
    Friend WithEvents btnAddContacto As System.Windows.Forms.Button
    Friend WithEvents cmbGruposLocal As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SeleccionarTodosLosContactosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoSeleccionarNingúnContactoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEditGrupo As System.Windows.Forms.Button
    Friend WithEvents cmbGruposGmail As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
