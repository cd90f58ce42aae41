<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrEnvioTexto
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtMensaje = New System.Windows.Forms.TextBox()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbPredefinidos = New System.Windows.Forms.ComboBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NombreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApellidosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MovilToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AliasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocalizacionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EtiquetasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PersonalizaroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripTextBox3 = New System.Windows.Forms.ToolStripTextBox()
        Me.CPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmpresaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OperadorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsrLabel3 = New usrLabel()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        Me.txtMensaje.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMensaje.ContextMenu = Me.ContextMenu1
        Me.txtMensaje.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMensaje.Location = New System.Drawing.Point(3, 31)
        Me.txtMensaje.MaxLength = 15147
        Me.txtMensaje.Multiline = True
        Me.txtMensaje.Name = "txtMensaje"
        Me.txtMensaje.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMensaje.Size = New System.Drawing.Size(315, 60)
        Me.txtMensaje.TabIndex = 1
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5, Me.MenuItem7, Me.MenuItem8, Me.MenuItem9, Me.MenuItem10, Me.MenuItem11})
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Deshacer"
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        Me.MenuItem3.Enabled = False
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "Cortar"
        Me.MenuItem4.Enabled = False
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "Copiar"
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "Pegar"
        Me.MenuItem7.Index = 5
        Me.MenuItem7.Text = "-"
        Me.MenuItem8.Enabled = False
        Me.MenuItem8.Index = 6
        Me.MenuItem8.Text = "Seleccionar Todo"
        Me.MenuItem9.Index = 7
        Me.MenuItem9.Text = "-"
        Me.MenuItem10.Index = 8
        Me.MenuItem10.Shortcut = System.Windows.Forms.Shortcut.CtrlM
        Me.MenuItem10.Text = "Mensaje Predefinido"
        Me.MenuItem11.Enabled = False
        Me.MenuItem11.Index = 9
        Me.MenuItem11.Shortcut = System.Windows.Forms.Shortcut.CtrlG
        Me.MenuItem11.Text = "Guardar Como Mensaje Predefinido"
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(321, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 42)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        Me.cmbPredefinidos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPredefinidos.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbPredefinidos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPredefinidos.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPredefinidos.FormattingEnabled = True
        Me.cmbPredefinidos.Location = New System.Drawing.Point(3, 0)
        Me.cmbPredefinidos.Name = "cmbPredefinidos"
        Me.cmbPredefinidos.Size = New System.Drawing.Size(315, 22)
        Me.cmbPredefinidos.TabIndex = 0
        Me.cmbPredefinidos.TabStop = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSplitButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(460, 25)
        Me.ToolStrip1.TabIndex = 14
        Me.ToolStrip1.Text = "ToolStrip1"
        Me.ToolStripSplitButton1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.NombreToolStripMenuItem, Me.ApellidosToolStripMenuItem, Me.MovilToolStripMenuItem, Me.AliasToolStripMenuItem, Me.EmailToolStripMenuItem, Me.LocalizacionToolStripMenuItem, Me.EtiquetasToolStripMenuItem, Me.NotasToolStripMenuItem, Me.CPToolStripMenuItem, Me.EmpresaToolStripMenuItem, Me.OperadorToolStripMenuItem, Me.ToolStripMenuItem2, Me.PersonalizaroToolStripMenuItem})
        Me.ToolStripSplitButton1.Image = My.Resources.comment_new
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(124, 22)
        Me.ToolStripSplitButton1.Text = "Dato del contacto"
        Me.ToolStripSplitButton1.ToolTipText = "Pinche sobre los siguientes campos de datos para añadir su contenido al texto de su mensaje."
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.ShortcutKeyDisplayString = "$tratamiento"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(201, 22)
        Me.ToolStripMenuItem1.Text = "Tratamiento"
        Me.ToolStripMenuItem1.ToolTipText = "Click para insertar campo de sustitución de tratamiento del contacto"
        Me.NombreToolStripMenuItem.Name = "NombreToolStripMenuItem"
        Me.NombreToolStripMenuItem.ShortcutKeyDisplayString = "$nombre"
        Me.NombreToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.NombreToolStripMenuItem.Text = "Nombre"
        Me.NombreToolStripMenuItem.ToolTipText = "Click para insertar campo de sustitución de nombre del contacto"
        Me.ApellidosToolStripMenuItem.Name = "ApellidosToolStripMenuItem"
        Me.ApellidosToolStripMenuItem.ShortcutKeyDisplayString = "$apellidos"
        Me.ApellidosToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ApellidosToolStripMenuItem.Text = "Apellidos"
        Me.ApellidosToolStripMenuItem.ToolTipText = "Click para insertar campo de sustitución de apellidos del contacto"
        Me.MovilToolStripMenuItem.Name = "MovilToolStripMenuItem"
        Me.MovilToolStripMenuItem.ShortcutKeyDisplayString = "$móvil"
        Me.MovilToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.MovilToolStripMenuItem.Text = "Móvil"
        Me.MovilToolStripMenuItem.ToolTipText = "Click para insertar campo de sustitución de móvil del contacto"
        Me.AliasToolStripMenuItem.Name = "AliasToolStripMenuItem"
        Me.AliasToolStripMenuItem.ShortcutKeyDisplayString = "$alias"
        Me.AliasToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.AliasToolStripMenuItem.Text = "Alias"
        Me.AliasToolStripMenuItem.ToolTipText = "Click para insertar campo de sustitución de alias del contacto"
        Me.EmailToolStripMenuItem.Name = "EmailToolStripMenuItem"
        Me.EmailToolStripMenuItem.ShortcutKeyDisplayString = "$email"
        Me.EmailToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.EmailToolStripMenuItem.Text = "Email"
        Me.EmailToolStripMenuItem.ToolTipText = "Click para insertar campo de sustitución de email del contacto"
        Me.LocalizacionToolStripMenuItem.Name = "LocalizacionToolStripMenuItem"
        Me.LocalizacionToolStripMenuItem.ShortcutKeyDisplayString = "$loc"
        Me.LocalizacionToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.LocalizacionToolStripMenuItem.Text = "Localización"
        Me.LocalizacionToolStripMenuItem.ToolTipText = "Click para insertar campo de sustitución de localización del contacto"
        Me.EtiquetasToolStripMenuItem.Name = "EtiquetasToolStripMenuItem"
        Me.EtiquetasToolStripMenuItem.ShortcutKeyDisplayString = "$etiquetas"
        Me.EtiquetasToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.EtiquetasToolStripMenuItem.Text = "Etiquetas"
        Me.EtiquetasToolStripMenuItem.ToolTipText = "Click para insertar campo de sustitución de etiqutas del contacto"
        Me.NotasToolStripMenuItem.Name = "NotasToolStripMenuItem"
        Me.NotasToolStripMenuItem.ShortcutKeyDisplayString = "$notas"
        Me.NotasToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.NotasToolStripMenuItem.Text = "Notas"
        Me.NotasToolStripMenuItem.ToolTipText = "Click para insertar campo de sustitución de notas del contacto"
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(198, 6)
        Me.PersonalizaroToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertarToolStripMenuItem, Me.ToolStripMenuItem3, Me.ToolStripTextBox1, Me.ToolStripTextBox2, Me.ToolStripTextBox3})
        Me.PersonalizaroToolStripMenuItem.Name = "PersonalizaroToolStripMenuItem"
        Me.PersonalizaroToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.PersonalizaroToolStripMenuItem.Text = "Texto asociado al genero"
        Me.InsertarToolStripMenuItem.Name = "InsertarToolStripMenuItem"
        Me.InsertarToolStripMenuItem.ShortcutKeyDisplayString = "$tts"
        Me.InsertarToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.InsertarToolStripMenuItem.Text = "Insertar"
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(157, 6)
        Me.ToolStripTextBox1.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.ToolStripTextBox1.MaxLength = 50
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(100, 21)
        Me.ToolStripTextBox1.Text = "Hombre"
        Me.ToolStripTextBox1.ToolTipText = "Escriba el texto de subtitución para contactos masculinos"
        Me.ToolStripTextBox2.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.ToolStripTextBox2.MaxLength = 50
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(100, 21)
        Me.ToolStripTextBox2.Text = "Mujer"
        Me.ToolStripTextBox2.ToolTipText = "Escriba el texto de subtitución para contactos femeninos"
        Me.ToolStripTextBox3.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.ToolStripTextBox3.MaxLength = 50
        Me.ToolStripTextBox3.Name = "ToolStripTextBox3"
        Me.ToolStripTextBox3.Size = New System.Drawing.Size(100, 21)
        Me.ToolStripTextBox3.Text = "N.D."
        Me.ToolStripTextBox3.ToolTipText = "Escriba el texto de subtitución para contactos con Sexo no disponible"
        Me.CPToolStripMenuItem.Name = "CPToolStripMenuItem"
        Me.CPToolStripMenuItem.ShortcutKeyDisplayString = "$cp"
        Me.CPToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.CPToolStripMenuItem.Text = "Codigo Postal"
        Me.EmpresaToolStripMenuItem.Name = "EmpresaToolStripMenuItem"
        Me.EmpresaToolStripMenuItem.ShortcutKeyDisplayString = "$empresa"
        Me.EmpresaToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.EmpresaToolStripMenuItem.Text = "Empresa"
        Me.OperadorToolStripMenuItem.Name = "OperadorToolStripMenuItem"
        Me.OperadorToolStripMenuItem.ShortcutKeyDisplayString = "$operador"
        Me.OperadorToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.OperadorToolStripMenuItem.Text = "Operador"
        Me.UsrLabel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UsrLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.UsrLabel3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UsrLabel3.ForeColor = System.Drawing.Color.Black
        Me.UsrLabel3.Location = New System.Drawing.Point(324, 31)
        Me.UsrLabel3.Name = "UsrLabel3"
        Me.UsrLabel3.Size = New System.Drawing.Size(133, 15)
        Me.UsrLabel3.TabIndex = 11
        Me.UsrLabel3.TabStop = False
        Me.UsrLabel3.Texto = "(0)"
        Me.Controls.Add(Me.cmbPredefinidos)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtMensaje)
        Me.Controls.Add(Me.UsrLabel3)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "ctrEnvioTexto"
        Me.Size = New System.Drawing.Size(460, 94)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtMensaje As System.Windows.Forms.TextBox
    Friend WithEvents UsrLabel3 As usrLabel
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents cmbPredefinidos As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NombreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApellidosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MovilToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AliasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LocalizacionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EtiquetasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PersonalizaroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripTextBox2 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripTextBox3 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents CPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmpresaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OperadorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
