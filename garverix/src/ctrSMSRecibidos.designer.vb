<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrSMSRecibidos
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrSMSRecibidos))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CtrConversacion1 = New garverix.ctrConversacion()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MarcarComoLeidoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarcarSeleccionadosComoNoLeidosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminarMensajesSeleccionadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeleccionarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TodosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NingunoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuscarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportarContactosSeleccionadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.AgruparToolStripSplitButton = New System.Windows.Forms.ToolStripSplitButton()
        Me.AgrupaNoAgruparToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgrupaAgrupoPorContactoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgrupaAgruparPorNumeroVirtualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.labelCuentaActiva = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.info = New System.Windows.Forms.ToolStripStatusLabel()
        Me.infoNoLeidos = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.CtrConversacion1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(429, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(269, 565)
        Me.Panel1.TabIndex = 0
        '
        'CtrConversacion1
        '
        Me.CtrConversacion1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrConversacion1.Location = New System.Drawing.Point(0, 0)
        Me.CtrConversacion1.Name = "CtrConversacion1"
        Me.CtrConversacion1.Size = New System.Drawing.Size(265, 561)
        Me.CtrConversacion1.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(419, 25)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(10, 565)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.ListView1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 25)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(419, 565)
        Me.Panel2.TabIndex = 2
        '
        'ListView1
        '
        Me.ListView1.AllowColumnReorder = True
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.OwnerDraw = True
        Me.ListView1.Size = New System.Drawing.Size(415, 561)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Descending
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MarcarComoLeidoToolStripMenuItem, Me.MarcarSeleccionadosComoNoLeidosToolStripMenuItem, Me.EliminarMensajesSeleccionadosToolStripMenuItem, Me.SeleccionarToolStripMenuItem, Me.BuscarToolStripMenuItem, Me.ImportarContactosSeleccionadosToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(272, 136)
        '
        'MarcarComoLeidoToolStripMenuItem
        '
        Me.MarcarComoLeidoToolStripMenuItem.Enabled = False
        Me.MarcarComoLeidoToolStripMenuItem.Name = "MarcarComoLeidoToolStripMenuItem"
        Me.MarcarComoLeidoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.MarcarComoLeidoToolStripMenuItem.Size = New System.Drawing.Size(271, 22)
        Me.MarcarComoLeidoToolStripMenuItem.Text = "Marcar Seleccionados como leido"
        '
        'MarcarSeleccionadosComoNoLeidosToolStripMenuItem
        '
        Me.MarcarSeleccionadosComoNoLeidosToolStripMenuItem.Enabled = False
        Me.MarcarSeleccionadosComoNoLeidosToolStripMenuItem.Name = "MarcarSeleccionadosComoNoLeidosToolStripMenuItem"
        Me.MarcarSeleccionadosComoNoLeidosToolStripMenuItem.Size = New System.Drawing.Size(271, 22)
        Me.MarcarSeleccionadosComoNoLeidosToolStripMenuItem.Text = "Marcar Seleccionados como no leidos"
        '
        'EliminarMensajesSeleccionadosToolStripMenuItem
        '
        Me.EliminarMensajesSeleccionadosToolStripMenuItem.Enabled = False
        Me.EliminarMensajesSeleccionadosToolStripMenuItem.Name = "EliminarMensajesSeleccionadosToolStripMenuItem"
        Me.EliminarMensajesSeleccionadosToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.EliminarMensajesSeleccionadosToolStripMenuItem.Size = New System.Drawing.Size(271, 22)
        Me.EliminarMensajesSeleccionadosToolStripMenuItem.Text = "Eliminar Mensajes seleccionados"
        '
        'SeleccionarToolStripMenuItem
        '
        Me.SeleccionarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TodosToolStripMenuItem, Me.NingunoToolStripMenuItem})
        Me.SeleccionarToolStripMenuItem.Name = "SeleccionarToolStripMenuItem"
        Me.SeleccionarToolStripMenuItem.Size = New System.Drawing.Size(271, 22)
        Me.SeleccionarToolStripMenuItem.Text = "Seleccionar"
        '
        'TodosToolStripMenuItem
        '
        Me.TodosToolStripMenuItem.Name = "TodosToolStripMenuItem"
        Me.TodosToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.TodosToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.TodosToolStripMenuItem.Text = "Todos"
        '
        'NingunoToolStripMenuItem
        '
        Me.NingunoToolStripMenuItem.Name = "NingunoToolStripMenuItem"
        Me.NingunoToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.NingunoToolStripMenuItem.Text = "Ninguno"
        '
        'BuscarToolStripMenuItem
        '
        Me.BuscarToolStripMenuItem.Name = "BuscarToolStripMenuItem"
        Me.BuscarToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.BuscarToolStripMenuItem.Size = New System.Drawing.Size(271, 22)
        Me.BuscarToolStripMenuItem.Text = "Buscar"
        '
        'ImportarContactosSeleccionadosToolStripMenuItem
        '
        Me.ImportarContactosSeleccionadosToolStripMenuItem.Enabled = False
        Me.ImportarContactosSeleccionadosToolStripMenuItem.Name = "ImportarContactosSeleccionadosToolStripMenuItem"
        Me.ImportarContactosSeleccionadosToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.ImportarContactosSeleccionadosToolStripMenuItem.Size = New System.Drawing.Size(271, 22)
        Me.ImportarContactosSeleccionadosToolStripMenuItem.Text = "Importar contactos seleccionados"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "leido.ico")
        Me.ImageList1.Images.SetKeyName(1, "noleido.ico")
        Me.ImageList1.Images.SetKeyName(2, "icon_email.gif")
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.ToolStrip1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(698, 25)
        Me.Panel3.TabIndex = 3
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AgruparToolStripSplitButton, Me.labelCuentaActiva, Me.ToolStripButton1, Me.ToolStripButton2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(698, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'AgruparToolStripSplitButton
        '
        Me.AgruparToolStripSplitButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AgrupaNoAgruparToolStripMenuItem, Me.AgrupaAgrupoPorContactoToolStripMenuItem, Me.AgrupaAgruparPorNumeroVirtualToolStripMenuItem})
        Me.AgruparToolStripSplitButton.Image = My.Resources.Resources.zip
        Me.AgruparToolStripSplitButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AgruparToolStripSplitButton.Name = "AgruparToolStripSplitButton"
        Me.AgruparToolStripSplitButton.Size = New System.Drawing.Size(78, 22)
        Me.AgruparToolStripSplitButton.Text = "Agrupar"
        '
        'AgrupaNoAgruparToolStripMenuItem
        '
        Me.AgrupaNoAgruparToolStripMenuItem.Checked = True
        Me.AgrupaNoAgruparToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AgrupaNoAgruparToolStripMenuItem.Name = "AgrupaNoAgruparToolStripMenuItem"
        Me.AgrupaNoAgruparToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.AgrupaNoAgruparToolStripMenuItem.Text = "No Agrupar"
        '
        'AgrupaAgrupoPorContactoToolStripMenuItem
        '
        Me.AgrupaAgrupoPorContactoToolStripMenuItem.Name = "AgrupaAgrupoPorContactoToolStripMenuItem"
        Me.AgrupaAgrupoPorContactoToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.AgrupaAgrupoPorContactoToolStripMenuItem.Text = "Agrupar por Contacto"
        '
        'AgrupaAgruparPorNumeroVirtualToolStripMenuItem
        '
        Me.AgrupaAgruparPorNumeroVirtualToolStripMenuItem.Name = "AgrupaAgruparPorNumeroVirtualToolStripMenuItem"
        Me.AgrupaAgruparPorNumeroVirtualToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.AgrupaAgruparPorNumeroVirtualToolStripMenuItem.Text = "Agrupar por Número Virtual"
        Me.AgrupaAgruparPorNumeroVirtualToolStripMenuItem.Visible = False
        '
        'labelCuentaActiva
        '
        Me.labelCuentaActiva.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.labelCuentaActiva.Name = "labelCuentaActiva"
        Me.labelCuentaActiva.Size = New System.Drawing.Size(144, 22)
        Me.labelCuentaActiva.Text = "Cuenta Activa: no disponible"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(59, 22)
        Me.ToolStripButton1.Text = "Buscar"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = My.Resources.Resources.logfolder
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(55, 22)
        Me.ToolStripButton2.Text = "Filtrar"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.info, Me.infoNoLeidos})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 590)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(698, 22)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'info
        '
        Me.info.Name = "info"
        Me.info.Size = New System.Drawing.Size(0, 17)
        '
        'infoNoLeidos
        '
        Me.infoNoLeidos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.infoNoLeidos.Name = "infoNoLeidos"
        Me.infoNoLeidos.Size = New System.Drawing.Size(0, 17)
        '
        'ctrSMSRecibidos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "ctrSMSRecibidos"
        Me.Size = New System.Drawing.Size(698, 612)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents AgruparToolStripSplitButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents AgrupaNoAgruparToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgrupaAgrupoPorContactoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgrupaAgruparPorNumeroVirtualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CtrConversacion1 As garverix.ctrConversacion
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MarcarComoLeidoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MarcarSeleccionadosComoNoLeidosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminarMensajesSeleccionadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeleccionarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TodosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NingunoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuscarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents info As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents infoNoLeidos As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ImportarContactosSeleccionadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labelCuentaActiva As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton

End Class
