Partial Class frmMainNew
    Inherits System.Windows.Forms.Form

    'NOTE: the following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainNew))
        Me.PanelSend = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer
        Me.CtrBandejaEntradaMovil1 = New garverix.ctrBandejaEntradaMovil
        Me.SplitContainer0 = New System.Windows.Forms.SplitContainer
        Me.CtrBandejaEntrada1 = New garverix.ctrSMSRecibidos
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.CtrAgenda1 = New garverix.ctrAgenda
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.CtrEnvioSMS1 = New garverix.ctrEnvioSMS
        Me.CtrViewCuenta1 = New garverix.ctrViewCuenta
        Me.CtrBandejaSalida1 = New garverix.ctrBandejaSalida
        Me.CtrReportEnvio1 = New garverix.ctrReportEnvio
        Me.CtrLog1 = New garverix.ctrLog
        Me.CtrPublicidad1 = New garverix.ctrPublicidad
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SeleccionaBaseDeDatosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EliminarBaseDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportarDatosDeUnaVersiónAnteriorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.SalirToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ContactosYListasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContactosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem
        Me.AgendaMovilToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.ListasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ListasWEBMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.ImportarContactosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportarContactosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MensajesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MensajesPredefinidosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MensajesProgramadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ImportaciónDeMesnajesManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportaciónDeMensajesManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.VerEstadoDeEntregaDeLosMensajesEnviadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HistoricoDeMensajesEnviadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HerramientasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CuentasMelbetoSMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CuentasSMSPremiumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.PreferenciasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.LogDeHoyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AbrirCarpetasConCopiasBackUPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AyudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AyudaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.FAQToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SugerenciasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.NovedadesDeLaVersiónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IrAWwwdescomsmscomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CondicionesDeUsoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.ContactarConMelbetoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AcercaDeMelbetoSMSMensajesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.SalirToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.OcultoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NuevoContactoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NuevaListaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActivaDesactivaEnvioAutoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.tmLoad = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimerDisconnectBlueTooth = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AbrirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SalirToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.TimerSound = New System.Windows.Forms.Timer(Me.components)
        Me.PanelSend.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SplitContainer0.Panel1.SuspendLayout()
        Me.SplitContainer0.Panel2.SuspendLayout()
        Me.SplitContainer0.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelSend
        '
        Me.PanelSend.Controls.Add(Me.SplitContainer1)
        Me.PanelSend.Controls.Add(Me.CtrPublicidad1)
        Me.PanelSend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSend.Location = New System.Drawing.Point(0, 76)
        Me.PanelSend.Name = "PanelSend"
        Me.PanelSend.Size = New System.Drawing.Size(1099, 565)
        Me.PanelSend.TabIndex = 2
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 39)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer5)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.CtrLog1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1099, 526)
        Me.SplitContainer1.SplitterDistance = 446
        Me.SplitContainer1.TabIndex = 0
        Me.SplitContainer1.TabStop = False
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.SplitContainer4)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.CtrReportEnvio1)
        Me.SplitContainer5.Panel2Collapsed = True
        Me.SplitContainer5.Size = New System.Drawing.Size(1095, 442)
        Me.SplitContainer5.SplitterDistance = 379
        Me.SplitContainer5.TabIndex = 3
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.CtrBandejaEntradaMovil1)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer0)
        Me.SplitContainer4.Size = New System.Drawing.Size(1095, 442)
        Me.SplitContainer4.SplitterDistance = 72
        Me.SplitContainer4.TabIndex = 2
        Me.SplitContainer4.TabStop = False
        '
        'CtrBandejaEntradaMovil1
        '
        Me.CtrBandejaEntradaMovil1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrBandejaEntradaMovil1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrBandejaEntradaMovil1.Location = New System.Drawing.Point(0, 0)
        Me.CtrBandejaEntradaMovil1.Name = "CtrBandejaEntradaMovil1"
        Me.CtrBandejaEntradaMovil1.Size = New System.Drawing.Size(72, 442)
        Me.CtrBandejaEntradaMovil1.TabIndex = 0
        '
        'SplitContainer0
        '
        Me.SplitContainer0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer0.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer0.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer0.Name = "SplitContainer0"
        '
        'SplitContainer0.Panel1
        '
        Me.SplitContainer0.Panel1.Controls.Add(Me.CtrBandejaEntrada1)
        '
        'SplitContainer0.Panel2
        '
        Me.SplitContainer0.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer0.Size = New System.Drawing.Size(1019, 442)
        Me.SplitContainer0.SplitterDistance = 221
        Me.SplitContainer0.TabIndex = 2
        Me.SplitContainer0.TabStop = False
        '
        'CtrBandejaEntrada1
        '
        Me.CtrBandejaEntrada1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrBandejaEntrada1.Location = New System.Drawing.Point(0, 0)
        Me.CtrBandejaEntrada1.Name = "CtrBandejaEntrada1"
        Me.CtrBandejaEntrada1.Size = New System.Drawing.Size(221, 442)
        Me.CtrBandejaEntrada1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.CtrAgenda1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Size = New System.Drawing.Size(794, 442)
        Me.SplitContainer2.SplitterDistance = 187
        Me.SplitContainer2.TabIndex = 0
        Me.SplitContainer2.TabStop = False
        '
        'CtrAgenda1
        '
        Me.CtrAgenda1.Cursor = System.Windows.Forms.Cursors.Default
        Me.CtrAgenda1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrAgenda1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrAgenda1.Location = New System.Drawing.Point(0, 0)
        Me.CtrAgenda1.Name = "CtrAgenda1"
        Me.CtrAgenda1.Size = New System.Drawing.Size(183, 438)
        Me.CtrAgenda1.TabIndex = 3
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.IsSplitterFixed = True
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.CtrEnvioSMS1)
        Me.SplitContainer3.Panel1.Controls.Add(Me.CtrViewCuenta1)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.CtrBandejaSalida1)
        Me.SplitContainer3.Size = New System.Drawing.Size(603, 442)
        Me.SplitContainer3.SplitterDistance = 251
        Me.SplitContainer3.TabIndex = 0
        Me.SplitContainer3.TabStop = False
        '
        'CtrEnvioSMS1
        '
        Me.CtrEnvioSMS1.AllowDrop = True
        Me.CtrEnvioSMS1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrEnvioSMS1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrEnvioSMS1.Location = New System.Drawing.Point(0, 39)
        Me.CtrEnvioSMS1.Name = "CtrEnvioSMS1"
        Me.CtrEnvioSMS1.SeEstaEnviando = False
        Me.CtrEnvioSMS1.Size = New System.Drawing.Size(599, 208)
        Me.CtrEnvioSMS1.TabIndex = 1
        '
        'CtrViewCuenta1
        '
        Me.CtrViewCuenta1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrViewCuenta1.idCuenta = CType(0, Long)
        Me.CtrViewCuenta1.Location = New System.Drawing.Point(0, 0)
        Me.CtrViewCuenta1.Name = "CtrViewCuenta1"
        Me.CtrViewCuenta1.Size = New System.Drawing.Size(599, 39)
        Me.CtrViewCuenta1.TabIndex = 0
        '
        'CtrBandejaSalida1
        '
        Me.CtrBandejaSalida1.Cursor = System.Windows.Forms.Cursors.Default
        Me.CtrBandejaSalida1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrBandejaSalida1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrBandejaSalida1.Location = New System.Drawing.Point(0, 0)
        Me.CtrBandejaSalida1.Name = "CtrBandejaSalida1"
        Me.CtrBandejaSalida1.Size = New System.Drawing.Size(599, 183)
        Me.CtrBandejaSalida1.TabIndex = 2
        '
        'CtrReportEnvio1
        '
        Me.CtrReportEnvio1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrReportEnvio1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrReportEnvio1.Location = New System.Drawing.Point(0, 0)
        Me.CtrReportEnvio1.Name = "CtrReportEnvio1"
        Me.CtrReportEnvio1.Size = New System.Drawing.Size(96, 100)
        Me.CtrReportEnvio1.TabIndex = 0
        '
        'CtrLog1
        '
        Me.CtrLog1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrLog1.Location = New System.Drawing.Point(0, 0)
        Me.CtrLog1.Name = "CtrLog1"
        Me.CtrLog1.Size = New System.Drawing.Size(1095, 72)
        Me.CtrLog1.TabIndex = 3
        '
        'CtrPublicidad1
        '
        Me.CtrPublicidad1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrPublicidad1.Location = New System.Drawing.Point(0, 0)
        Me.CtrPublicidad1.Name = "CtrPublicidad1"
        Me.CtrPublicidad1.Size = New System.Drawing.Size(1099, 39)
        Me.CtrPublicidad1.TabIndex = 1
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem, Me.ContactosYListasToolStripMenuItem, Me.MensajesToolStripMenuItem, Me.HerramientasToolStripMenuItem, Me.AyudaToolStripMenuItem, Me.OcultoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStrip1.Size = New System.Drawing.Size(1099, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem, Me.SeleccionaBaseDeDatosToolStripMenuItem, Me.EliminarBaseDeToolStripMenuItem, Me.ToolStripMenuItem12, Me.ToolStripMenuItem13, Me.ToolStripMenuItem1, Me.ToolStripMenuItem14, Me.ImportarDatosDeUnaVersiónAnteriorToolStripMenuItem, Me.ToolStripMenuItem2, Me.SalirToolStripMenuItem1})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.ShortcutKeyDisplayString = ""
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = My.Resources.Resources.db_add
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.SalirToolStripMenuItem.Text = "Nueva Base de Datos"
        '
        'SeleccionaBaseDeDatosToolStripMenuItem
        '
        Me.SeleccionaBaseDeDatosToolStripMenuItem.Image = My.Resources.Resources.db_sel
        Me.SeleccionaBaseDeDatosToolStripMenuItem.Name = "SeleccionaBaseDeDatosToolStripMenuItem"
        Me.SeleccionaBaseDeDatosToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.SeleccionaBaseDeDatosToolStripMenuItem.Text = "Seleccionar Base de Datos"
        '
        'EliminarBaseDeToolStripMenuItem
        '
        Me.EliminarBaseDeToolStripMenuItem.Image = My.Resources.Resources.db_del
        Me.EliminarBaseDeToolStripMenuItem.Name = "EliminarBaseDeToolStripMenuItem"
        Me.EliminarBaseDeToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.EliminarBaseDeToolStripMenuItem.Text = "Eliminar Base de Datos"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Image = My.Resources.Resources.backup
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(306, 22)
        Me.ToolStripMenuItem12.Text = "Realizar Copia de Seguridad de la Base de Datos"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Image = My.Resources.Resources.zip
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(306, 22)
        Me.ToolStripMenuItem13.Text = "Comprimir y Reparar la Base de Datos"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(303, 6)
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Image = My.Resources.Resources.accounts
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(306, 22)
        Me.ToolStripMenuItem14.Text = "Mi Cuenta"
        '
        'ImportarDatosDeUnaVersiónAnteriorToolStripMenuItem
        '
        Me.ImportarDatosDeUnaVersiónAnteriorToolStripMenuItem.Image = My.Resources.Resources.import
        Me.ImportarDatosDeUnaVersiónAnteriorToolStripMenuItem.Name = "ImportarDatosDeUnaVersiónAnteriorToolStripMenuItem"
        Me.ImportarDatosDeUnaVersiónAnteriorToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.ImportarDatosDeUnaVersiónAnteriorToolStripMenuItem.Text = "Importar Datos de una versión anterior"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(303, 6)
        '
        'SalirToolStripMenuItem1
        '
        Me.SalirToolStripMenuItem1.Image = My.Resources.Resources._exit
        Me.SalirToolStripMenuItem1.Name = "SalirToolStripMenuItem1"
        Me.SalirToolStripMenuItem1.Size = New System.Drawing.Size(306, 22)
        Me.SalirToolStripMenuItem1.Text = "Salir"
        '
        'ContactosYListasToolStripMenuItem
        '
        Me.ContactosYListasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContactosToolStripMenuItem, Me.ToolStripMenuItem15, Me.AgendaMovilToolStripMenuItem11, Me.ListasToolStripMenuItem, Me.ListasWEBMenuItem11, Me.ToolStripMenuItem3, Me.ImportarContactosToolStripMenuItem, Me.ExportarContactosToolStripMenuItem})
        Me.ContactosYListasToolStripMenuItem.Name = "ContactosYListasToolStripMenuItem"
        Me.ContactosYListasToolStripMenuItem.Size = New System.Drawing.Size(114, 20)
        Me.ContactosYListasToolStripMenuItem.Text = "&Contactos y Grupos"
        '
        'ContactosToolStripMenuItem
        '
        Me.ContactosToolStripMenuItem.Image = My.Resources.Resources.contacto
        Me.ContactosToolStripMenuItem.Name = "ContactosToolStripMenuItem"
        Me.ContactosToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.ContactosToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ContactosToolStripMenuItem.Text = "Mis Contactos"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Image = CType(resources.GetObject("ToolStripMenuItem15.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItem15.Text = "Búsqueda Avanzada"
        '
        'AgendaMovilToolStripMenuItem11
        '
        Me.AgendaMovilToolStripMenuItem11.Enabled = False
        Me.AgendaMovilToolStripMenuItem11.Image = My.Resources.Resources.sms
        Me.AgendaMovilToolStripMenuItem11.Name = "AgendaMovilToolStripMenuItem11"
        Me.AgendaMovilToolStripMenuItem11.Size = New System.Drawing.Size(208, 22)
        Me.AgendaMovilToolStripMenuItem11.Text = "Agenda Mi Móvil"
        '
        'ListasToolStripMenuItem
        '
        Me.ListasToolStripMenuItem.Image = My.Resources.Resources.listas
        Me.ListasToolStripMenuItem.Name = "ListasToolStripMenuItem"
        Me.ListasToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.ListasToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ListasToolStripMenuItem.Text = "Grupos"
        '
        'ListasWEBMenuItem11
        '
        Me.ListasWEBMenuItem11.Enabled = False
        Me.ListasWEBMenuItem11.Image = My.Resources.Resources.page_tag_red
        Me.ListasWEBMenuItem11.Name = "ListasWEBMenuItem11"
        Me.ListasWEBMenuItem11.Size = New System.Drawing.Size(208, 22)
        Me.ListasWEBMenuItem11.Text = "Grupos en MelbetoSMS Web"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(205, 6)
        '
        'ImportarContactosToolStripMenuItem
        '
        Me.ImportarContactosToolStripMenuItem.Image = My.Resources.Resources.import
        Me.ImportarContactosToolStripMenuItem.Name = "ImportarContactosToolStripMenuItem"
        Me.ImportarContactosToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ImportarContactosToolStripMenuItem.Text = "Importar Contactos"
        '
        'ExportarContactosToolStripMenuItem
        '
        Me.ExportarContactosToolStripMenuItem.Image = My.Resources.Resources.export
        Me.ExportarContactosToolStripMenuItem.Name = "ExportarContactosToolStripMenuItem"
        Me.ExportarContactosToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ExportarContactosToolStripMenuItem.Text = "Exportar Contactos"
        '
        'MensajesToolStripMenuItem
        '
        Me.MensajesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MensajesPredefinidosToolStripMenuItem, Me.MensajesProgramadosToolStripMenuItem, Me.ToolStripMenuItem11, Me.ToolStripSeparator4, Me.ImportaciónDeMesnajesManualToolStripMenuItem, Me.ExportaciónDeMensajesManualToolStripMenuItem, Me.ToolStripMenuItem4, Me.VerEstadoDeEntregaDeLosMensajesEnviadosToolStripMenuItem, Me.HistoricoDeMensajesEnviadosToolStripMenuItem})
        Me.MensajesToolStripMenuItem.Name = "MensajesToolStripMenuItem"
        Me.MensajesToolStripMenuItem.Size = New System.Drawing.Size(64, 20)
        Me.MensajesToolStripMenuItem.Text = "&Mensajes"
        '
        'MensajesPredefinidosToolStripMenuItem
        '
        Me.MensajesPredefinidosToolStripMenuItem.Image = My.Resources.Resources.mensajes
        Me.MensajesPredefinidosToolStripMenuItem.Name = "MensajesPredefinidosToolStripMenuItem"
        Me.MensajesPredefinidosToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.MensajesPredefinidosToolStripMenuItem.Text = "Mensajes Predefinidos"
        '
        'MensajesProgramadosToolStripMenuItem
        '
        Me.MensajesProgramadosToolStripMenuItem.Image = My.Resources.Resources.reloj
        Me.MensajesProgramadosToolStripMenuItem.Name = "MensajesProgramadosToolStripMenuItem"
        Me.MensajesProgramadosToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.MensajesProgramadosToolStripMenuItem.Text = "Mensajes Programados"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Image = My.Resources.Resources.eventos_icon
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(251, 22)
        Me.ToolStripMenuItem11.Text = "Mensajes de Evento"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(248, 6)
        '
        'ImportaciónDeMesnajesManualToolStripMenuItem
        '
        Me.ImportaciónDeMesnajesManualToolStripMenuItem.Image = My.Resources.Resources.import_mensajes
        Me.ImportaciónDeMesnajesManualToolStripMenuItem.Name = "ImportaciónDeMesnajesManualToolStripMenuItem"
        Me.ImportaciónDeMesnajesManualToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.ImportaciónDeMesnajesManualToolStripMenuItem.Text = "Importación Manual de Mensajes"
        '
        'ExportaciónDeMensajesManualToolStripMenuItem
        '
        Me.ExportaciónDeMensajesManualToolStripMenuItem.Image = My.Resources.Resources.import_mensajes
        Me.ExportaciónDeMensajesManualToolStripMenuItem.Name = "ExportaciónDeMensajesManualToolStripMenuItem"
        Me.ExportaciónDeMensajesManualToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.ExportaciónDeMensajesManualToolStripMenuItem.Text = "Importación Automática de Mensajes"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(248, 6)
        '
        'VerEstadoDeEntregaDeLosMensajesEnviadosToolStripMenuItem
        '
        Me.VerEstadoDeEntregaDeLosMensajesEnviadosToolStripMenuItem.Enabled = False
        Me.VerEstadoDeEntregaDeLosMensajesEnviadosToolStripMenuItem.Image = My.Resources.Resources.info
        Me.VerEstadoDeEntregaDeLosMensajesEnviadosToolStripMenuItem.Name = "VerEstadoDeEntregaDeLosMensajesEnviadosToolStripMenuItem"
        Me.VerEstadoDeEntregaDeLosMensajesEnviadosToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.VerEstadoDeEntregaDeLosMensajesEnviadosToolStripMenuItem.Text = "Estado de mensajes enviados"
        '
        'HistoricoDeMensajesEnviadosToolStripMenuItem
        '
        Me.HistoricoDeMensajesEnviadosToolStripMenuItem.Image = My.Resources.Resources.hist
        Me.HistoricoDeMensajesEnviadosToolStripMenuItem.Name = "HistoricoDeMensajesEnviadosToolStripMenuItem"
        Me.HistoricoDeMensajesEnviadosToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.HistoricoDeMensajesEnviadosToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.HistoricoDeMensajesEnviadosToolStripMenuItem.Text = "Histórico de mensajes enviados"
        '
        'HerramientasToolStripMenuItem
        '
        Me.HerramientasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CuentasMelbetoSMSToolStripMenuItem, Me.CuentasSMSPremiumToolStripMenuItem, Me.ToolStripMenuItem10, Me.ToolStripMenuItem17, Me.ToolStripSeparator6, Me.ToolStripMenuItem16, Me.ToolStripMenuItem5, Me.PreferenciasToolStripMenuItem, Me.ToolStripMenuItem6, Me.LogDeHoyToolStripMenuItem, Me.LogToolStripMenuItem, Me.AbrirCarpetasConCopiasBackUPToolStripMenuItem})
        Me.HerramientasToolStripMenuItem.Name = "HerramientasToolStripMenuItem"
        Me.HerramientasToolStripMenuItem.Size = New System.Drawing.Size(83, 20)
        Me.HerramientasToolStripMenuItem.Text = "Herramientas"
        '
        'CuentasMelbetoSMSToolStripMenuItem
        '
        Me.CuentasMelbetoSMSToolStripMenuItem.Image = My.Resources.Resources.accounts1
        Me.CuentasMelbetoSMSToolStripMenuItem.Name = "CuentasMelbetoSMSToolStripMenuItem"
        Me.CuentasMelbetoSMSToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.CuentasMelbetoSMSToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.CuentasMelbetoSMSToolStripMenuItem.Text = "Cuentas Melbeto SMS"
        '
        'CuentasSMSPremiumToolStripMenuItem
        '
        Me.CuentasSMSPremiumToolStripMenuItem.Image = My.Resources.Resources.smspremium
        Me.CuentasSMSPremiumToolStripMenuItem.Name = "CuentasSMSPremiumToolStripMenuItem"
        Me.CuentasSMSPremiumToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.CuentasSMSPremiumToolStripMenuItem.Text = "Cuentas SMS Premium"
        Me.CuentasSMSPremiumToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Image = My.Resources.Resources.mobileconnect
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(363, 22)
        Me.ToolStripMenuItem10.Text = "Conexiones a Móviles"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(363, 22)
        Me.ToolStripMenuItem17.Text = "Recepción de Mensajes"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(360, 6)
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(363, 22)
        Me.ToolStripMenuItem16.Text = "Configurar cuenta GMail"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(360, 6)
        '
        'PreferenciasToolStripMenuItem
        '
        Me.PreferenciasToolStripMenuItem.Image = My.Resources.Resources.properties
        Me.PreferenciasToolStripMenuItem.Name = "PreferenciasToolStripMenuItem"
        Me.PreferenciasToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.PreferenciasToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.PreferenciasToolStripMenuItem.Text = "Opciones"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(360, 6)
        '
        'LogDeHoyToolStripMenuItem
        '
        Me.LogDeHoyToolStripMenuItem.Image = My.Resources.Resources.log1
        Me.LogDeHoyToolStripMenuItem.Name = "LogDeHoyToolStripMenuItem"
        Me.LogDeHoyToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.LogDeHoyToolStripMenuItem.Text = "Log de Hoy"
        '
        'LogToolStripMenuItem
        '
        Me.LogToolStripMenuItem.Image = My.Resources.Resources.logfolder
        Me.LogToolStripMenuItem.Name = "LogToolStripMenuItem"
        Me.LogToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.LogToolStripMenuItem.Text = "Abrir Carpetas de Logs"
        '
        'AbrirCarpetasConCopiasBackUPToolStripMenuItem
        '
        Me.AbrirCarpetasConCopiasBackUPToolStripMenuItem.Image = My.Resources.Resources.backup
        Me.AbrirCarpetasConCopiasBackUPToolStripMenuItem.Name = "AbrirCarpetasConCopiasBackUPToolStripMenuItem"
        Me.AbrirCarpetasConCopiasBackUPToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.AbrirCarpetasConCopiasBackUPToolStripMenuItem.Text = "Abrir Carpetas con Copias de Seguridad de la Base de Datos"
        '
        'AyudaToolStripMenuItem
        '
        Me.AyudaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AyudaToolStripMenuItem1, Me.FAQToolStripMenuItem, Me.SugerenciasToolStripMenuItem, Me.ToolStripMenuItem7, Me.NovedadesDeLaVersiónToolStripMenuItem, Me.IrAWwwdescomsmscomToolStripMenuItem, Me.CondicionesDeUsoToolStripMenuItem, Me.ToolStripMenuItem8, Me.ContactarConMelbetoToolStripMenuItem, Me.AcercaDeMelbetoSMSMensajesToolStripMenuItem, Me.ToolStripMenuItem9, Me.SalirToolStripMenuItem2})
        Me.AyudaToolStripMenuItem.Name = "AyudaToolStripMenuItem"
        Me.AyudaToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.AyudaToolStripMenuItem.Text = "Ayuda"
        '
        'AyudaToolStripMenuItem1
        '
        Me.AyudaToolStripMenuItem1.Image = My.Resources.Resources.icon_info
        Me.AyudaToolStripMenuItem1.Name = "AyudaToolStripMenuItem1"
        Me.AyudaToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.AyudaToolStripMenuItem1.Size = New System.Drawing.Size(233, 22)
        Me.AyudaToolStripMenuItem1.Text = "Ayuda"
        '
        'FAQToolStripMenuItem
        '
        Me.FAQToolStripMenuItem.Image = My.Resources.Resources.faq
        Me.FAQToolStripMenuItem.Name = "FAQToolStripMenuItem"
        Me.FAQToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.FAQToolStripMenuItem.Text = "FAQ"
        '
        'SugerenciasToolStripMenuItem
        '
        Me.SugerenciasToolStripMenuItem.Image = My.Resources.Resources.bombilla
        Me.SugerenciasToolStripMenuItem.Name = "SugerenciasToolStripMenuItem"
        Me.SugerenciasToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.SugerenciasToolStripMenuItem.Text = "Sugerencias"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(230, 6)
        '
        'NovedadesDeLaVersiónToolStripMenuItem
        '
        Me.NovedadesDeLaVersiónToolStripMenuItem.Image = My.Resources.Resources.button_ok
        Me.NovedadesDeLaVersiónToolStripMenuItem.Name = "NovedadesDeLaVersiónToolStripMenuItem"
        Me.NovedadesDeLaVersiónToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.NovedadesDeLaVersiónToolStripMenuItem.Text = "Novedades de la Versión"
        '
        'IrAWwwdescomsmscomToolStripMenuItem
        '
        Me.IrAWwwdescomsmscomToolStripMenuItem.Image = My.Resources.Resources.sms
        Me.IrAWwwdescomsmscomToolStripMenuItem.Name = "IrAWwwdescomsmscomToolStripMenuItem"
        Me.IrAWwwdescomsmscomToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.IrAWwwdescomsmscomToolStripMenuItem.Text = "Ir a www.descomsms.com"
        '
        'CondicionesDeUsoToolStripMenuItem
        '
        Me.CondicionesDeUsoToolStripMenuItem.Image = My.Resources.Resources.condiciones11
        Me.CondicionesDeUsoToolStripMenuItem.Name = "CondicionesDeUsoToolStripMenuItem"
        Me.CondicionesDeUsoToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.CondicionesDeUsoToolStripMenuItem.Text = "Condiciones de Uso"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(230, 6)
        '
        'ContactarConMelbetoToolStripMenuItem
        '
        Me.ContactarConMelbetoToolStripMenuItem.Image = My.Resources.Resources.icon_email
        Me.ContactarConMelbetoToolStripMenuItem.Name = "ContactarConMelbetoToolStripMenuItem"
        Me.ContactarConMelbetoToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ContactarConMelbetoToolStripMenuItem.Text = "Contactar con Melbeto"
        '
        'AcercaDeMelbetoSMSMensajesToolStripMenuItem
        '
        Me.AcercaDeMelbetoSMSMensajesToolStripMenuItem.Image = My.Resources.Resources.info
        Me.AcercaDeMelbetoSMSMensajesToolStripMenuItem.Name = "AcercaDeMelbetoSMSMensajesToolStripMenuItem"
        Me.AcercaDeMelbetoSMSMensajesToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.AcercaDeMelbetoSMSMensajesToolStripMenuItem.Text = "Acerca de Melbeto SMS Mensajes"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(230, 6)
        '
        'SalirToolStripMenuItem2
        '
        Me.SalirToolStripMenuItem2.Image = My.Resources.Resources._exit
        Me.SalirToolStripMenuItem2.Name = "SalirToolStripMenuItem2"
        Me.SalirToolStripMenuItem2.Size = New System.Drawing.Size(233, 22)
        Me.SalirToolStripMenuItem2.Text = "Salir"
        '
        'OcultoToolStripMenuItem
        '
        Me.OcultoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoContactoToolStripMenuItem, Me.NuevaListaToolStripMenuItem, Me.ActivaDesactivaEnvioAutoToolStripMenuItem})
        Me.OcultoToolStripMenuItem.Name = "OcultoToolStripMenuItem"
        Me.OcultoToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.OcultoToolStripMenuItem.Text = "Oculto"
        Me.OcultoToolStripMenuItem.Visible = False
        '
        'NuevoContactoToolStripMenuItem
        '
        Me.NuevoContactoToolStripMenuItem.Name = "NuevoContactoToolStripMenuItem"
        Me.NuevoContactoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.NuevoContactoToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.NuevoContactoToolStripMenuItem.Text = "Nuevo Contacto"
        '
        'NuevaListaToolStripMenuItem
        '
        Me.NuevaListaToolStripMenuItem.Name = "NuevaListaToolStripMenuItem"
        Me.NuevaListaToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.NuevaListaToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.NuevaListaToolStripMenuItem.Text = "Nueva Lista"
        '
        'ActivaDesactivaEnvioAutoToolStripMenuItem
        '
        Me.ActivaDesactivaEnvioAutoToolStripMenuItem.Name = "ActivaDesactivaEnvioAutoToolStripMenuItem"
        Me.ActivaDesactivaEnvioAutoToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.ActivaDesactivaEnvioAutoToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.ActivaDesactivaEnvioAutoToolStripMenuItem.Text = "ActivaDesactivaEnvioAuto"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "Base Datos|*.mdb"
        Me.SaveFileDialog1.OverwritePrompt = False
        Me.SaveFileDialog1.RestoreDirectory = True
        Me.SaveFileDialog1.Title = "Especifique Ruta y Nombre de la Nueva Bas de Datos"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Base de Datos|*.mdb"
        Me.OpenFileDialog1.Title = "Seleccione la Base de Datos que desea eliminar."
        '
        'tmLoad
        '
        Me.tmLoad.Interval = 200
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Conectado a Móvil"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipTitle = "Melbeto Mensajes SMS"
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Melbeto Mensajes SMS"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AbrirToolStripMenuItem, Me.SalirToolStripMenuItem3})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(103, 48)
        '
        'AbrirToolStripMenuItem
        '
        Me.AbrirToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AbrirToolStripMenuItem.Image = My.Resources.Resources.dms
        Me.AbrirToolStripMenuItem.Name = "AbrirToolStripMenuItem"
        Me.AbrirToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.AbrirToolStripMenuItem.Text = "Abrir"
        '
        'SalirToolStripMenuItem3
        '
        Me.SalirToolStripMenuItem3.Image = My.Resources.Resources._exit
        Me.SalirToolStripMenuItem3.Name = "SalirToolStripMenuItem3"
        Me.SalirToolStripMenuItem3.Size = New System.Drawing.Size(102, 22)
        Me.SalirToolStripMenuItem3.Text = "Salir"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = My.Resources.Resources.contacto
        Me.ToolStripButton1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(78, 49)
        Me.ToolStripButton1.Text = "Mis Contactos"
        Me.ToolStripButton1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton1.ToolTipText = "Mis Contactos Locales"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = My.Resources.Resources.listas
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(63, 49)
        Me.ToolStripButton2.Text = "Mis Grupos"
        Me.ToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = My.Resources.Resources.accounts
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(59, 49)
        Me.ToolStripButton3.Text = "Mi Cuenta"
        Me.ToolStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton3.ToolTipText = "Mis Cuentas de Melbeto Mensajes SMS"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 52)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Checked = True
        Me.ToolStripButton4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(64, 49)
        Me.ToolStripButton4.Text = "Enviar SMS"
        Me.ToolStripButton4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripProgressBar1.AutoSize = False
        Me.ToolStripProgressBar1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripProgressBar1.Enabled = False
        Me.ToolStripProgressBar1.ForeColor = System.Drawing.Color.Beige
        Me.ToolStripProgressBar1.MarqueeAnimationSpeed = 1
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 15)
        Me.ToolStripProgressBar1.Step = 1
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Image = My.Resources.Resources.smspremium
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(79, 49)
        Me.ToolStripButton6.Text = "SMS Recibidos"
        Me.ToolStripButton6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton6.ToolTipText = "Mensajes recibidos en SMS Número Virtual"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Enabled = False
        Me.ToolStripButton7.Image = My.Resources.Resources.mobilebandeja
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(48, 49)
        Me.ToolStripButton7.Text = "Mi Móvil"
        Me.ToolStripButton7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton7.ToolTipText = "Mensajes SMS Recibidos en Mi Móvil"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripSeparator2, Me.ToolStripButton4, Me.ToolStripButton9, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton5, Me.ToolStripProgressBar1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(1099, 52)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "Informe de envíos"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.Image = My.Resources.Resources.smspremiumsms
        Me.ToolStripButton9.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(54, 49)
        Me.ToolStripButton9.Text = "Informes"
        Me.ToolStripButton9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton5.Image = My.Resources.Resources.recarga
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(81, 49)
        Me.ToolStripButton5.Text = "Comprar Saldo"
        Me.ToolStripButton5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TimerSound
        '
        Me.TimerSound.Interval = 3000
        '
        'frmMainNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1099, 641)
        Me.Controls.Add(Me.PanelSend)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(700, 550)
        Me.Name = "frmMainNew"
        Me.Text = "frmMainNew"
        Me.PanelSend.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer0.Panel1.ResumeLayout(False)
        Me.SplitContainer0.Panel2.ResumeLayout(False)
        Me.SplitContainer0.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
