<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBlueToothPerfil
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.components = New System.ComponentModel.Container
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnTest = New System.Windows.Forms.Button
        Me.btnAddPuerto = New System.Windows.Forms.Button
        Me.btnRefrescar = New System.Windows.Forms.Button
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtDescripcion = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtMATCHFabricante = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtComandoFabricante = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtComandoInicio = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.btnTestAgenda = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtComandoBorrarAgenda = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtComandoEscribirAgenda = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtCodificacionMovil = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.cmbCodificacion = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtMATCHLeerAgenda = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtComandoLeerAgenda = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.npTamAgendaIni = New System.Windows.Forms.NumericUpDown
        Me.Label28 = New System.Windows.Forms.Label
        Me.npTamAgendaMovil = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.npTamAgendaNombre = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.npTamAgenda = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtMATCHCFGAgenda = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtComandoCFGAgenda = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.chkMT = New System.Windows.Forms.CheckBox
        Me.txtComandoMensajesLeer = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtComandoMensajesNotificacion = New System.Windows.Forms.TextBox
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtComandoMensajesFormato = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.chkLog = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.rbSlowReadMessagesStorage = New System.Windows.Forms.RadioButton
        Me.Label26 = New System.Windows.Forms.Label
        Me.rbFastReadMessagesStorage = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.npTamAgendaIni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.npTamAgendaMovil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.npTamAgendaNombre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.npTamAgenda, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.ImageList = Me.ImageList1
        Me.btnCancelar.Location = New System.Drawing.Point(397, 547)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelar.Size = New System.Drawing.Size(75, 26)
        Me.btnCancelar.TabIndex = 10
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.BackColor = System.Drawing.SystemColors.Control
        Me.btnAceptar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAceptar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.ImageList = Me.ImageList1
        Me.btnAceptar.Location = New System.Drawing.Point(316, 547)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAceptar.Size = New System.Drawing.Size(75, 26)
        Me.btnAceptar.TabIndex = 9
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAceptar.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(5, 10)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(466, 527)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnTest)
        Me.TabPage1.Controls.Add(Me.btnAddPuerto)
        Me.TabPage1.Controls.Add(Me.btnRefrescar)
        Me.TabPage1.Controls.Add(Me.ListView1)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.txtDescripcion)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.txtNombre)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.txtMATCHFabricante)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtComandoFabricante)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtComandoInicio)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(458, 500)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnTest
        '
        Me.btnTest.BackColor = System.Drawing.SystemColors.Control
        Me.btnTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTest.Enabled = False
        Me.btnTest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTest.ImageList = Me.ImageList1
        Me.btnTest.Location = New System.Drawing.Point(12, 173)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnTest.Size = New System.Drawing.Size(109, 26)
        Me.btnTest.TabIndex = 16
        Me.btnTest.TabStop = False
        Me.btnTest.Text = "Probar Conexión"
        Me.btnTest.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTest.UseVisualStyleBackColor = False
        '
        'btnAddPuerto
        '
        Me.btnAddPuerto.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddPuerto.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddPuerto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddPuerto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddPuerto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddPuerto.ImageList = Me.ImageList1
        Me.btnAddPuerto.Location = New System.Drawing.Point(12, 141)
        Me.btnAddPuerto.Name = "btnAddPuerto"
        Me.btnAddPuerto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddPuerto.Size = New System.Drawing.Size(109, 26)
        Me.btnAddPuerto.TabIndex = 15
        Me.btnAddPuerto.TabStop = False
        Me.btnAddPuerto.Text = "Añadir Puerto"
        Me.btnAddPuerto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddPuerto.UseVisualStyleBackColor = False
        '
        'btnRefrescar
        '
        Me.btnRefrescar.BackColor = System.Drawing.SystemColors.Control
        Me.btnRefrescar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRefrescar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefrescar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRefrescar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefrescar.ImageList = Me.ImageList1
        Me.btnRefrescar.Location = New System.Drawing.Point(12, 108)
        Me.btnRefrescar.Name = "btnRefrescar"
        Me.btnRefrescar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRefrescar.Size = New System.Drawing.Size(109, 26)
        Me.btnRefrescar.TabIndex = 2
        Me.btnRefrescar.TabStop = False
        Me.btnRefrescar.Text = "Refrescar"
        Me.btnRefrescar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefrescar.UseVisualStyleBackColor = False
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(137, 86)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(314, 257)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.TabIndex = 2
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Puerto"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Descripcion"
        Me.ColumnHeader2.Width = 200
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 86)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(118, 14)
        Me.Label22.TabIndex = 11
        Me.Label22.Text = "Puerto Serie Asociado:"
        '
        'txtDescripcion
        '
        Me.txtDescripcion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescripcion.Location = New System.Drawing.Point(137, 32)
        Me.txtDescripcion.Multiline = True
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.Size = New System.Drawing.Size(314, 41)
        Me.txtDescripcion.TabIndex = 1
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 35)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(114, 14)
        Me.Label21.TabIndex = 9
        Me.Label21.Text = "Descripción del perfil::"
        '
        'txtNombre
        '
        Me.txtNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombre.Location = New System.Drawing.Point(137, 6)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(314, 20)
        Me.txtNombre.TabIndex = 0
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 9)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(94, 14)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Nombre del perfil::"
        '
        'txtMATCHFabricante
        '
        Me.txtMATCHFabricante.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMATCHFabricante.Location = New System.Drawing.Point(137, 442)
        Me.txtMATCHFabricante.Name = "txtMATCHFabricante"
        Me.txtMATCHFabricante.Size = New System.Drawing.Size(314, 20)
        Me.txtMATCHFabricante.TabIndex = 6
        Me.txtMATCHFabricante.Text = """(?<id>[^""].+)"""
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 445)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(125, 14)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Expresión de Busqueda:"
        '
        'txtComandoFabricante
        '
        Me.txtComandoFabricante.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComandoFabricante.Location = New System.Drawing.Point(137, 418)
        Me.txtComandoFabricante.Name = "txtComandoFabricante"
        Me.txtComandoFabricante.Size = New System.Drawing.Size(314, 20)
        Me.txtComandoFabricante.TabIndex = 4
        Me.txtComandoFabricante.Text = "AT+CGMI"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 421)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 14)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Comando Fabricante:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(6, 378)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(448, 36)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Puede agregar tantos comandos como desee, para ello introduzcalo separados por '" & _
            "punto y coma'"
        '
        'txtComandoInicio
        '
        Me.txtComandoInicio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComandoInicio.Location = New System.Drawing.Point(137, 349)
        Me.txtComandoInicio.Name = "txtComandoInicio"
        Me.txtComandoInicio.Size = New System.Drawing.Size(314, 20)
        Me.txtComandoInicio.TabIndex = 3
        Me.txtComandoInicio.Text = "at+cscs=""UTF8"""
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 352)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Comandos de Inicio:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnTestAgenda)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(458, 500)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Agenda"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnTestAgenda
        '
        Me.btnTestAgenda.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTestAgenda.Location = New System.Drawing.Point(358, 466)
        Me.btnTestAgenda.Name = "btnTestAgenda"
        Me.btnTestAgenda.Size = New System.Drawing.Size(89, 28)
        Me.btnTestAgenda.TabIndex = 18
        Me.btnTestAgenda.Text = "Test"
        Me.btnTestAgenda.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txtComandoBorrarAgenda)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtComandoEscribirAgenda)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 336)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(443, 120)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Otros Comandos"
        '
        'Label16
        '
        Me.Label16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.ForeColor = System.Drawing.Color.Gray
        Me.Label16.Location = New System.Drawing.Point(4, 42)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(434, 14)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "Se remplaza el carácter $1, por el nombre del Contacto y $2 por el móvil."
        '
        'Label13
        '
        Me.Label13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.ForeColor = System.Drawing.Color.Gray
        Me.Label13.Location = New System.Drawing.Point(3, 95)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(434, 14)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Se remplaza el carácter $1, por el Id del contacto a eliminar."
        '
        'txtComandoBorrarAgenda
        '
        Me.txtComandoBorrarAgenda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComandoBorrarAgenda.Location = New System.Drawing.Point(140, 72)
        Me.txtComandoBorrarAgenda.Name = "txtComandoBorrarAgenda"
        Me.txtComandoBorrarAgenda.Size = New System.Drawing.Size(298, 20)
        Me.txtComandoBorrarAgenda.TabIndex = 14
        Me.txtComandoBorrarAgenda.Text = "at+cpbw=$1"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 72)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 14)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Comando Eliminación:"
        '
        'txtComandoEscribirAgenda
        '
        Me.txtComandoEscribirAgenda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComandoEscribirAgenda.Location = New System.Drawing.Point(139, 19)
        Me.txtComandoEscribirAgenda.Name = "txtComandoEscribirAgenda"
        Me.txtComandoEscribirAgenda.Size = New System.Drawing.Size(298, 20)
        Me.txtComandoEscribirAgenda.TabIndex = 12
        Me.txtComandoEscribirAgenda.Text = "at+cpbw=,""$1"",129,""$2"""
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(101, 14)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "Comando Escritura:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtCodificacionMovil)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.cmbCodificacion)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtMATCHLeerAgenda)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtComandoLeerAgenda)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 183)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(443, 147)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Lectura de elemento de la Agenda"
        '
        'txtCodificacionMovil
        '
        Me.txtCodificacionMovil.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodificacionMovil.Location = New System.Drawing.Point(139, 118)
        Me.txtCodificacionMovil.Name = "txtCodificacionMovil"
        Me.txtCodificacionMovil.Size = New System.Drawing.Size(298, 20)
        Me.txtCodificacionMovil.TabIndex = 19
        Me.txtCodificacionMovil.Text = "UTF8"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 121)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(96, 14)
        Me.Label25.TabIndex = 18
        Me.Label25.Text = "Codificación Móvil:"
        '
        'cmbCodificacion
        '
        Me.cmbCodificacion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCodificacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCodificacion.FormattingEnabled = True
        Me.cmbCodificacion.Items.AddRange(New Object() {"UTF8", "ISO-8859-1", "ASCII", "HEX"})
        Me.cmbCodificacion.Location = New System.Drawing.Point(139, 88)
        Me.cmbCodificacion.Name = "cmbCodificacion"
        Me.cmbCodificacion.Size = New System.Drawing.Size(298, 22)
        Me.cmbCodificacion.TabIndex = 8
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 91)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(69, 14)
        Me.Label24.TabIndex = 16
        Me.Label24.Text = "Codificación:"
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.ForeColor = System.Drawing.Color.Gray
        Me.Label12.Location = New System.Drawing.Point(3, 66)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(434, 19)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Se remplaza el carácter $ (del campo Comando), por el tamaño de la Agenda."
        '
        'txtMATCHLeerAgenda
        '
        Me.txtMATCHLeerAgenda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMATCHLeerAgenda.Location = New System.Drawing.Point(139, 43)
        Me.txtMATCHLeerAgenda.Name = "txtMATCHLeerAgenda"
        Me.txtMATCHLeerAgenda.Size = New System.Drawing.Size(298, 20)
        Me.txtMATCHLeerAgenda.TabIndex = 7
        Me.txtMATCHLeerAgenda.Text = ":(?<id>[^,].+),""(?<a>[^""].*)"",(?<b>[^""]+)""(?<b>[^""]*)"""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 46)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(125, 14)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Expresión de Busqueda:"
        '
        'txtComandoLeerAgenda
        '
        Me.txtComandoLeerAgenda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComandoLeerAgenda.Location = New System.Drawing.Point(139, 19)
        Me.txtComandoLeerAgenda.Name = "txtComandoLeerAgenda"
        Me.txtComandoLeerAgenda.Size = New System.Drawing.Size(298, 20)
        Me.txtComandoLeerAgenda.TabIndex = 6
        Me.txtComandoLeerAgenda.Text = "at+cpbr=1,$"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 14)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Comando:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.npTamAgendaIni)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.npTamAgendaMovil)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.npTamAgendaNombre)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.npTamAgenda)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtMATCHCFGAgenda)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtComandoCFGAgenda)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(445, 167)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Lectura Configuración Agenda"
        '
        'npTamAgendaIni
        '
        Me.npTamAgendaIni.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.npTamAgendaIni.Location = New System.Drawing.Point(385, 73)
        Me.npTamAgendaIni.Name = "npTamAgendaIni"
        Me.npTamAgendaIni.Size = New System.Drawing.Size(54, 20)
        Me.npTamAgendaIni.TabIndex = 2
        Me.npTamAgendaIni.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.npTamAgendaIni.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 75)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(118, 14)
        Me.Label28.TabIndex = 17
        Me.Label28.Text = "Posición Inicio Agenda:"
        '
        'npTamAgendaMovil
        '
        Me.npTamAgendaMovil.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.npTamAgendaMovil.Location = New System.Drawing.Point(385, 139)
        Me.npTamAgendaMovil.Name = "npTamAgendaMovil"
        Me.npTamAgendaMovil.Size = New System.Drawing.Size(54, 20)
        Me.npTamAgendaMovil.TabIndex = 5
        Me.npTamAgendaMovil.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.npTamAgendaMovil.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 141)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(116, 14)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Tamaño Móvil Agenda:"
        '
        'npTamAgendaNombre
        '
        Me.npTamAgendaNombre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.npTamAgendaNombre.Location = New System.Drawing.Point(385, 118)
        Me.npTamAgendaNombre.Name = "npTamAgendaNombre"
        Me.npTamAgendaNombre.Size = New System.Drawing.Size(54, 20)
        Me.npTamAgendaNombre.TabIndex = 4
        Me.npTamAgendaNombre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.npTamAgendaNombre.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 120)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(129, 14)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Tamaño Nombre Agenda:"
        '
        'npTamAgenda
        '
        Me.npTamAgenda.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.npTamAgenda.Location = New System.Drawing.Point(385, 95)
        Me.npTamAgenda.Name = "npTamAgenda"
        Me.npTamAgenda.Size = New System.Drawing.Size(54, 20)
        Me.npTamAgenda.TabIndex = 3
        Me.npTamAgenda.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.npTamAgenda.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 97)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(132, 14)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Posición Tamaño Agenda:"
        '
        'txtMATCHCFGAgenda
        '
        Me.txtMATCHCFGAgenda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMATCHCFGAgenda.Location = New System.Drawing.Point(142, 45)
        Me.txtMATCHCFGAgenda.Name = "txtMATCHCFGAgenda"
        Me.txtMATCHCFGAgenda.Size = New System.Drawing.Size(297, 20)
        Me.txtMATCHCFGAgenda.TabIndex = 1
        Me.txtMATCHCFGAgenda.Text = "\((?<aa>[^-]+)-(?<a>[^)]+)\),(?<b>[^,].+),(?<c>[^,].+)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(125, 14)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Expresión de Busqueda:"
        '
        'txtComandoCFGAgenda
        '
        Me.txtComandoCFGAgenda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComandoCFGAgenda.Location = New System.Drawing.Point(142, 21)
        Me.txtComandoCFGAgenda.Name = "txtComandoCFGAgenda"
        Me.txtComandoCFGAgenda.Size = New System.Drawing.Size(297, 20)
        Me.txtComandoCFGAgenda.TabIndex = 0
        Me.txtComandoCFGAgenda.Text = "AT+CPBR=?"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 14)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Comando:"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.chkMT)
        Me.TabPage3.Controls.Add(Me.txtComandoMensajesLeer)
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.txtComandoMensajesFormato)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(458, 500)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Mensajes"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'chkMT
        '
        Me.chkMT.AutoSize = True
        Me.chkMT.Location = New System.Drawing.Point(9, 203)
        Me.chkMT.Name = "chkMT"
        Me.chkMT.Size = New System.Drawing.Size(142, 18)
        Me.chkMT.TabIndex = 21
        Me.chkMT.Text = "Buscar mensajes en MT"
        Me.chkMT.UseVisualStyleBackColor = True
        '
        'txtComandoMensajesLeer
        '
        Me.txtComandoMensajesLeer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComandoMensajesLeer.Location = New System.Drawing.Point(164, 164)
        Me.txtComandoMensajesLeer.Name = "txtComandoMensajesLeer"
        Me.txtComandoMensajesLeer.Size = New System.Drawing.Size(291, 20)
        Me.txtComandoMensajesLeer.TabIndex = 2
        Me.txtComandoMensajesLeer.Text = "AT+CMGR"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 167)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(147, 14)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "Comandos Lectura Mensajes"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.txtComandoMensajesNotificacion)
        Me.GroupBox4.Controls.Add(Me.RadioButton3)
        Me.GroupBox4.Controls.Add(Me.RadioButton1)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 81)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(451, 75)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Notificación de SMS"
        '
        'txtComandoMensajesNotificacion
        '
        Me.txtComandoMensajesNotificacion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComandoMensajesNotificacion.Enabled = False
        Me.txtComandoMensajesNotificacion.Location = New System.Drawing.Point(138, 41)
        Me.txtComandoMensajesNotificacion.Name = "txtComandoMensajesNotificacion"
        Me.txtComandoMensajesNotificacion.Size = New System.Drawing.Size(307, 20)
        Me.txtComandoMensajesNotificacion.TabIndex = 4
        Me.txtComandoMensajesNotificacion.Text = "AT+CNMI=3,1"
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(6, 43)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(126, 18)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Activar Manualmente"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(6, 19)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(220, 18)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "No recibir notificaciones de nuevos SMS"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.ForeColor = System.Drawing.Color.Gray
        Me.Label18.Location = New System.Drawing.Point(6, 55)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(413, 19)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "Se admite formato PDU."
        '
        'txtComandoMensajesFormato
        '
        Me.txtComandoMensajesFormato.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComandoMensajesFormato.Location = New System.Drawing.Point(164, 32)
        Me.txtComandoMensajesFormato.Name = "txtComandoMensajesFormato"
        Me.txtComandoMensajesFormato.Size = New System.Drawing.Size(291, 20)
        Me.txtComandoMensajesFormato.TabIndex = 0
        Me.txtComandoMensajesFormato.Text = "AT+CMGF=0"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 35)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(152, 14)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Comandos Formato Mensajes:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox7)
        Me.TabPage4.Controls.Add(Me.GroupBox6)
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        Me.TabPage4.Location = New System.Drawing.Point(4, 23)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(458, 500)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Avanzado"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.chkLog)
        Me.GroupBox7.Location = New System.Drawing.Point(3, 274)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(451, 70)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Depuración "
        '
        'chkLog
        '
        Me.chkLog.AutoSize = True
        Me.chkLog.Location = New System.Drawing.Point(9, 29)
        Me.chkLog.Name = "chkLog"
        Me.chkLog.Size = New System.Drawing.Size(82, 18)
        Me.chkLog.TabIndex = 0
        Me.chkLog.Text = "Activar Log"
        Me.chkLog.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox6.Controls.Add(Me.rbSlowReadMessagesStorage)
        Me.GroupBox6.Controls.Add(Me.Label26)
        Me.GroupBox6.Controls.Add(Me.rbFastReadMessagesStorage)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(451, 153)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Forma de Leer Listado de mensajes en el móvil"
        '
        'Label27
        '
        Me.Label27.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.ForeColor = System.Drawing.Color.Gray
        Me.Label27.Location = New System.Drawing.Point(6, 104)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(439, 47)
        Me.Label27.TabIndex = 15
        Me.Label27.Text = "Si no aparece todos los contactos de su agenda que debiera, configure esta opción" & _
            " para leer los contactos en bloque. Por ejemplo 50." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dele el valor 0, para n" & _
            "o realizar consultas por bloque."
        '
        'Label23
        '
        Me.Label23.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.ForeColor = System.Drawing.Color.Gray
        Me.Label23.Location = New System.Drawing.Point(63, 46)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(382, 33)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "(En algunos modelos de Nokia, solo se permite leer los mensajes del buzon de esta" & _
            " forma)"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown1.Location = New System.Drawing.Point(385, 81)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(54, 20)
        Me.NumericUpDown1.TabIndex = 14
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rbSlowReadMessagesStorage
        '
        Me.rbSlowReadMessagesStorage.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbSlowReadMessagesStorage.Location = New System.Drawing.Point(6, 44)
        Me.rbSlowReadMessagesStorage.Name = "rbSlowReadMessagesStorage"
        Me.rbSlowReadMessagesStorage.Size = New System.Drawing.Size(62, 21)
        Me.rbSlowReadMessagesStorage.TabIndex = 1
        Me.rbSlowReadMessagesStorage.Text = "Lenta. "
        Me.rbSlowReadMessagesStorage.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbSlowReadMessagesStorage.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(3, 85)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(167, 14)
        Me.Label26.TabIndex = 13
        Me.Label26.Text = "Bloques de lectura de la Agenda:"
        '
        'rbFastReadMessagesStorage
        '
        Me.rbFastReadMessagesStorage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbFastReadMessagesStorage.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbFastReadMessagesStorage.Checked = True
        Me.rbFastReadMessagesStorage.Location = New System.Drawing.Point(6, 19)
        Me.rbFastReadMessagesStorage.Name = "rbFastReadMessagesStorage"
        Me.rbFastReadMessagesStorage.Size = New System.Drawing.Size(439, 19)
        Me.rbFastReadMessagesStorage.TabIndex = 0
        Me.rbFastReadMessagesStorage.TabStop = True
        Me.rbFastReadMessagesStorage.Text = "Rápida."
        Me.rbFastReadMessagesStorage.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbFastReadMessagesStorage.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.RadioButton5)
        Me.GroupBox5.Controls.Add(Me.RadioButton4)
        Me.GroupBox5.Location = New System.Drawing.Point(4, 177)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(451, 79)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Eliminación Mensajes del Móvil"
        '
        'RadioButton5
        '
        Me.RadioButton5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton5.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioButton5.Location = New System.Drawing.Point(6, 44)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(439, 21)
        Me.RadioButton5.TabIndex = 1
        Me.RadioButton5.Text = "Eliminar los mensajes del móvil, que reciba Melbeto mensajes."
        Me.RadioButton5.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton4.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Location = New System.Drawing.Point(6, 19)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(439, 19)
        Me.RadioButton4.TabIndex = 0
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "No eliminar un mensaje en el móvil cuando lo reciba en Melbeto Mensajes."
        Me.RadioButton4.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmBlueToothPerfil
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(475, 583)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnAceptar)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(481, 578)
        Me.Name = "frmBlueToothPerfil"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Conexión a Movil"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.npTamAgendaIni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.npTamAgendaMovil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.npTamAgendaNombre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.npTamAgenda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtComandoInicio As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtComandoFabricante As System.Windows.Forms.TextBox
    Friend WithEvents txtMATCHFabricante As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMATCHCFGAgenda As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtComandoCFGAgenda As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents npTamAgendaMovil As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents npTamAgendaNombre As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents npTamAgenda As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMATCHLeerAgenda As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtComandoLeerAgenda As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtComandoBorrarAgenda As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtComandoEscribirAgenda As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtComandoMensajesFormato As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtComandoMensajesNotificacion As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtComandoMensajesLeer As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents btnAddPuerto As System.Windows.Forms.Button
    Friend WithEvents btnRefrescar As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents rbSlowReadMessagesStorage As System.Windows.Forms.RadioButton
    Friend WithEvents rbFastReadMessagesStorage As System.Windows.Forms.RadioButton
    Friend WithEvents cmbCodificacion As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtCodificacionMovil As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents btnTestAgenda As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents chkLog As System.Windows.Forms.CheckBox
    Friend WithEvents npTamAgendaIni As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents chkMT As System.Windows.Forms.CheckBox
End Class
