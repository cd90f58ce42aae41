<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrBandejaEntrada
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents UsrListView1 As garverix.usrListView
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ContextMenuTreeView As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuTreeViewMarcarLeidos As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTreeViewRecibirMensajes As System.Windows.Forms.MenuItem
    Friend WithEvents ContextListView As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuListViewEditar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListViewResponder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListViewRemove As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListViewMarcar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListViewLeido As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListViewNoLeido As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectNone As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuAddContactos As System.Windows.Forms.MenuItem
    Friend WithEvents CtrFiltersMensajes1 As garverix.ctrFiltersMensajes
    Friend WithEvents CtrReceptorMensajes1 As garverix.ctrReceptorMensajes
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ContextListView = New System.Windows.Forms.ContextMenu
        Me.MenuListViewEditar = New System.Windows.Forms.MenuItem
        Me.MenuListViewResponder = New System.Windows.Forms.MenuItem
        Me.MenuListViewMarcar = New System.Windows.Forms.MenuItem
        Me.MenuListViewLeido = New System.Windows.Forms.MenuItem
        Me.MenuListViewNoLeido = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuSelectAll = New System.Windows.Forms.MenuItem
        Me.MenuSelectNone = New System.Windows.Forms.MenuItem
        Me.MenuListViewRemove = New System.Windows.Forms.MenuItem
        Me.MenuAddContactos = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.ContextMenuTreeView = New System.Windows.Forms.ContextMenu
        Me.MenuTreeViewRecibirMensajes = New System.Windows.Forms.MenuItem
        Me.MenuTreeViewMarcarLeidos = New System.Windows.Forms.MenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CtrFiltersMensajes1 = New garverix.ctrFiltersMensajes
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.UsrListView1 = New garverix.usrListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.CtrReceptorMensajes1 = New garverix.ctrReceptorMensajes
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextListView
        '
        Me.ContextListView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuListViewEditar, Me.MenuListViewResponder, Me.MenuListViewMarcar, Me.MenuItem1, Me.MenuListViewRemove, Me.MenuAddContactos})
        '
        'MenuListViewEditar
        '
        Me.MenuListViewEditar.DefaultItem = True
        Me.MenuListViewEditar.Enabled = False
        Me.MenuListViewEditar.Index = 0
        Me.MenuListViewEditar.Text = "Editar"
        '
        'MenuListViewResponder
        '
        Me.MenuListViewResponder.Enabled = False
        Me.MenuListViewResponder.Index = 1
        Me.MenuListViewResponder.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Me.MenuListViewResponder.Text = "Responder"
        '
        'MenuListViewMarcar
        '
        Me.MenuListViewMarcar.Enabled = False
        Me.MenuListViewMarcar.Index = 2
        Me.MenuListViewMarcar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuListViewLeido, Me.MenuListViewNoLeido})
        Me.MenuListViewMarcar.Text = "Marcar Como"
        '
        'MenuListViewLeido
        '
        Me.MenuListViewLeido.Index = 0
        Me.MenuListViewLeido.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Me.MenuListViewLeido.Text = "Leído"
        '
        'MenuListViewNoLeido
        '
        Me.MenuListViewNoLeido.Index = 1
        Me.MenuListViewNoLeido.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftL
        Me.MenuListViewNoLeido.Text = "No Leído"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuSelectAll, Me.MenuSelectNone})
        Me.MenuItem1.Text = "Seleccionar"
        '
        'MenuSelectAll
        '
        Me.MenuSelectAll.Index = 0
        Me.MenuSelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.MenuSelectAll.Text = "Todos"
        '
        'MenuSelectNone
        '
        Me.MenuSelectNone.Index = 1
        Me.MenuSelectNone.Text = "Niguno"
        '
        'MenuListViewRemove
        '
        Me.MenuListViewRemove.Enabled = False
        Me.MenuListViewRemove.Index = 4
        Me.MenuListViewRemove.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.MenuListViewRemove.Text = "Eliminar"
        '
        'MenuAddContactos
        '
        Me.MenuAddContactos.Enabled = False
        Me.MenuAddContactos.Index = 5
        Me.MenuAddContactos.Text = "Agregar a la Agenda de Contactos"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 263)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(464, 24)
        Me.StatusBar1.TabIndex = 12
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 120
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        Me.StatusBarPanel2.Width = 328
        '
        'TreeView1
        '
        Me.TreeView1.ContextMenu = Me.ContextMenuTreeView
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TreeView1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView1.FullRowSelect = True
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(0, 29)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.ShowPlusMinus = False
        Me.TreeView1.ShowRootLines = False
        Me.TreeView1.Size = New System.Drawing.Size(152, 234)
        Me.TreeView1.TabIndex = 0
        '
        'ContextMenuTreeView
        '
        Me.ContextMenuTreeView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuTreeViewRecibirMensajes, Me.MenuTreeViewMarcarLeidos})
        '
        'MenuTreeViewRecibirMensajes
        '
        Me.MenuTreeViewRecibirMensajes.Index = 0
        Me.MenuTreeViewRecibirMensajes.Text = "Recibir Mensajes"
        '
        'MenuTreeViewMarcarLeidos
        '
        Me.MenuTreeViewMarcarLeidos.Enabled = False
        Me.MenuTreeViewMarcarLeidos.Index = 1
        Me.MenuTreeViewMarcarLeidos.Text = "Marcar Todos los mensajes  como leídos"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.CtrFiltersMensajes1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(464, 29)
        Me.Panel1.TabIndex = 0
        '
        'CtrFiltersMensajes1
        '
        Me.CtrFiltersMensajes1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrFiltersMensajes1.FiltrarPor = garverix.ctrFiltersMensajes.TipoFiltro.NoLeido
        Me.CtrFiltersMensajes1.Location = New System.Drawing.Point(109, 4)
        Me.CtrFiltersMensajes1.Name = "CtrFiltersMensajes1"
        Me.CtrFiltersMensajes1.Size = New System.Drawing.Size(352, 21)
        Me.CtrFiltersMensajes1.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(152, 29)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(6, 234)
        Me.Splitter1.TabIndex = 15
        Me.Splitter1.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'UsrListView1
        '
        Me.UsrListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.UsrListView1.ContextMenu = Me.ContextListView
        Me.UsrListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrListView1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UsrListView1.ForeColor = System.Drawing.Color.Black
        Me.UsrListView1.FullRowSelect = True
        Me.UsrListView1.HideSelection = False
        Me.UsrListView1.Location = New System.Drawing.Point(158, 29)
        Me.UsrListView1.Name = "UsrListView1"
        Me.UsrListView1.OwnerDraw = True
        Me.UsrListView1.Size = New System.Drawing.Size(306, 234)
        Me.UsrListView1.SmallImageList = Me.ImageList1
        Me.UsrListView1.TabIndex = 0
        Me.UsrListView1.UseCompatibleStateImageBehavior = False
        Me.UsrListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Fecha"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Móvil"
        Me.ColumnHeader2.Width = 120
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Mensaje"
        Me.ColumnHeader3.Width = 120
        '
        'CtrReceptorMensajes1
        '
        Me.CtrReceptorMensajes1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CtrReceptorMensajes1.Location = New System.Drawing.Point(164, 164)
        Me.CtrReceptorMensajes1.Name = "CtrReceptorMensajes1"
        Me.CtrReceptorMensajes1.Size = New System.Drawing.Size(136, 56)
        Me.CtrReceptorMensajes1.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Filtros de Mensajes:"
        '
        'ctrBandejaEntrada
        '
        Me.Controls.Add(Me.UsrListView1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CtrReceptorMensajes1)
        Me.Name = "ctrBandejaEntrada"
        Me.Size = New System.Drawing.Size(464, 287)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
