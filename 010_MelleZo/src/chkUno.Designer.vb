Partial Class chkUno
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(chkUno))
    Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
    Me.tbaPrincipal = New System.Windows.Forms.ToolStrip
    Me.msAltaCli = New System.Windows.Forms.ToolStripButton
    Me.msAltaPrv = New System.Windows.Forms.ToolStripButton
    Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
    Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
    Me.msAltaOtros = New System.Windows.Forms.ToolStripButton
    Me.msSvrEmiMje = New System.Windows.Forms.ToolStripButton
    Me.tsbIni = New System.Windows.Forms.ToolStripButton
    Me.mnuRev = New System.Windows.Forms.ToolStripButton
    Me.tsbMailChimp = New System.Windows.Forms.ToolStripButton
    Me.PicLogo = New System.Windows.Forms.PictureBox
    Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
    Me.AltasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAltCli = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAltPrv = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAltEmp = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAltSoc = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAltOtr = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuAltGpo = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAltAgr = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
    Me.ReportesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuRepCli = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuRepPrv = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuRepOtr = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuRepGpo = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuRepAgr = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuRepCorEnv = New System.Windows.Forms.ToolStripMenuItem
    Me.MantenimeintoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAltSvrSmtp = New System.Windows.Forms.ToolStripMenuItem
    Me.MnuServidores = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAcercaDe = New System.Windows.Forms.ToolStripMenuItem
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.btnAgr = New System.Windows.Forms.Button
    Me.cmsInsertar = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.cmsInsCli = New System.Windows.Forms.ToolStripMenuItem
    Me.cmsInsprv = New System.Windows.Forms.ToolStripMenuItem
    Me.EmpleadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.SociosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.cmsInsOtr = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
    Me.cmsInsAgr = New System.Windows.Forms.ToolStripMenuItem
    Me.lblTotCor = New System.Windows.Forms.Label
    Me.grdCdx = New System.Windows.Forms.DataGrid
    Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
    Me.GpoM = New DataGridTextBoxColumnNoActiveCell
    Me.TipM = New DataGridTextBoxColumnNoActiveCell
    Me.CveM = New DataGridTextBoxColumnNoActiveCell
    Me.NomM = New DataGridTextBoxColumnNoActiveCell
    Me.EmaM = New DataGridTextBoxColumnNoActiveCell
    Me.GroupBox2 = New System.Windows.Forms.GroupBox
    Me.btnAdj = New System.Windows.Forms.Button
    Me.lblTotAdj = New System.Windows.Forms.Label
    Me.grdCdx2 = New System.Windows.Forms.DataGrid
    Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
    Me.Archivo = New DataGridTextBoxColumnNoActiveCell
    Me.GroupBox3 = New System.Windows.Forms.GroupBox
    Me.GroupBox7 = New System.Windows.Forms.GroupBox
    Me.Label9 = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.picSvr = New System.Windows.Forms.PictureBox
    Me.Label3 = New System.Windows.Forms.Label
    Me.Label10 = New System.Windows.Forms.Label
    Me.cmbSvr = New System.Windows.Forms.ComboBox
    Me.cmbSsl = New System.Windows.Forms.ComboBox
    Me.txtPuerto = New System.Windows.Forms.TextBox
    Me.txtServidor = New System.Windows.Forms.TextBox
    Me.PictureBox2 = New System.Windows.Forms.PictureBox
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.btnEnviar = New System.Windows.Forms.Button
    Me.txtAsunto = New ControlTextBoxString.clase_TextBoxString
    Me.Label5 = New System.Windows.Forms.Label
    Me.txtMensaje = New ControlTextBoxString.clase_TextBoxString
    Me.Label7 = New System.Windows.Forms.Label
    Me.PBar1 = New System.Windows.Forms.ProgressBar
    Me.txtPsw2 = New ControlTextBoxString.clase_TextBoxString
    Me.txtPsw1 = New ControlTextBoxString.clase_TextBoxString
    Me.txtDe = New ControlTextBoxString.clase_TextBoxString
    Me.Label4 = New System.Windows.Forms.Label
    Me.Label12 = New System.Windows.Forms.Label
    Me.Label11 = New System.Windows.Forms.Label
    Me.txtCopia = New ControlTextBoxString.clase_TextBoxString
    Me.Label6 = New System.Windows.Forms.Label
    Me.nupNum = New System.Windows.Forms.NumericUpDown
    Me.nudMin = New System.Windows.Forms.NumericUpDown
    Me.lblHora = New System.Windows.Forms.Label
    Me.GroupBox6 = New System.Windows.Forms.GroupBox
    Me.sbaPrincipal = New System.Windows.Forms.StatusBar
    Me.Conexion = New System.Windows.Forms.StatusBarPanel
    Me.sbpServidorAutorizado = New System.Windows.Forms.StatusBarPanel
    Me.sbpLicenciaPc = New System.Windows.Forms.StatusBarPanel
    Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
    Me.GroupBox9 = New System.Windows.Forms.GroupBox
    Me.GroupBox4 = New System.Windows.Forms.GroupBox
    Me.GroupBox10 = New System.Windows.Forms.GroupBox
    Me.PictureBox1 = New System.Windows.Forms.PictureBox
    Me.lblEnv = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.Label8 = New System.Windows.Forms.Label
    Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
    CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tbaPrincipal.SuspendLayout()
    CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.MenuStrip1.SuspendLayout()
    Me.GroupBox1.SuspendLayout()
    Me.cmsInsertar.SuspendLayout()
    CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBox2.SuspendLayout()
    CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBox3.SuspendLayout()
    Me.GroupBox7.SuspendLayout()
    CType(Me.picSvr, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nupNum, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudMin, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBox6.SuspendLayout()
    CType(Me.Conexion, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBox9.SuspendLayout()
    Me.GroupBox4.SuspendLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'ErrorProv
    '
    Me.ErrorProv.ContainerControl = Me
    '
    'tbaPrincipal
    '
    Me.tbaPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msAltaCli, Me.msAltaPrv, Me.ToolStripButton1, Me.ToolStripButton2, Me.msAltaOtros, Me.msSvrEmiMje, Me.tsbIni, Me.mnuRev, Me.tsbMailChimp})
    Me.tbaPrincipal.Location = New System.Drawing.Point(0, 24)
    Me.tbaPrincipal.Name = "tbaPrincipal"
    Me.tbaPrincipal.Size = New System.Drawing.Size(909, 25)
    Me.tbaPrincipal.TabIndex = 0
    Me.tbaPrincipal.Text = "ToolStrip1"
    '
    'msAltaCli
    '
    Me.msAltaCli.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.msAltaCli.Image = CType(resources.GetObject("msAltaCli.Image"), System.Drawing.Image)
    Me.msAltaCli.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.msAltaCli.Name = "msAltaCli"
    Me.msAltaCli.Size = New System.Drawing.Size(23, 22)
    Me.msAltaCli.ToolTipText = "Modificar correo de clientes"
    '
    'msAltaPrv
    '
    Me.msAltaPrv.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.msAltaPrv.Image = CType(resources.GetObject("msAltaPrv.Image"), System.Drawing.Image)
    Me.msAltaPrv.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.msAltaPrv.Name = "msAltaPrv"
    Me.msAltaPrv.Size = New System.Drawing.Size(23, 22)
    Me.msAltaPrv.Text = "Alta de proveedores"
    Me.msAltaPrv.ToolTipText = "Modificar correo de proveedores"
    '
    'ToolStripButton1
    '
    Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
    Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ToolStripButton1.Name = "ToolStripButton1"
    Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
    Me.ToolStripButton1.Text = "ToolStripButton1"
    Me.ToolStripButton1.ToolTipText = "Modificar correo de empleados" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
    '
    'ToolStripButton2
    '
    Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
    Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ToolStripButton2.Name = "ToolStripButton2"
    Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
    Me.ToolStripButton2.Text = "ToolStripButton2"
    Me.ToolStripButton2.ToolTipText = "Modificar correo de socios"
    '
    'msAltaOtros
    '
    Me.msAltaOtros.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.msAltaOtros.Image = CType(resources.GetObject("msAltaOtros.Image"), System.Drawing.Image)
    Me.msAltaOtros.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.msAltaOtros.Name = "msAltaOtros"
    Me.msAltaOtros.Size = New System.Drawing.Size(23, 22)
    Me.msAltaOtros.Text = "Alta otros correos"
    Me.msAltaOtros.ToolTipText = "Alta de otros correos"
    '
    'msSvrEmiMje
    '
    Me.msSvrEmiMje.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.msSvrEmiMje.Image = CType(resources.GetObject("msSvrEmiMje.Image"), System.Drawing.Image)
    Me.msSvrEmiMje.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.msSvrEmiMje.Name = "msSvrEmiMje"
    Me.msSvrEmiMje.Size = New System.Drawing.Size(23, 22)
    Me.msSvrEmiMje.ToolTipText = "Modificar Servidor Smtp, Emisor y Mensaje"
    '
    'tsbIni
    '
    Me.tsbIni.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbIni.Image = CType(resources.GetObject("tsbIni.Image"), System.Drawing.Image)
    Me.tsbIni.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbIni.Name = "tsbIni"
    Me.tsbIni.Size = New System.Drawing.Size(23, 22)
    Me.tsbIni.ToolTipText = "Inicializar"
    '
    'mnuRev
    '
    Me.mnuRev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.mnuRev.Image = CType(resources.GetObject("mnuRev.Image"), System.Drawing.Image)
    Me.mnuRev.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.mnuRev.Name = "mnuRev"
    Me.mnuRev.Size = New System.Drawing.Size(23, 22)
    Me.mnuRev.ToolTipText = "Revisar correos"
    '
    'tsbMailChimp
    '
    Me.tsbMailChimp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbMailChimp.Image = CType(resources.GetObject("tsbMailChimp.Image"), System.Drawing.Image)
    Me.tsbMailChimp.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbMailChimp.Name = "tsbMailChimp"
    Me.tsbMailChimp.Size = New System.Drawing.Size(23, 22)
    Me.tsbMailChimp.Text = "Correo masivo MailChimp"
    '
    'PicLogo
    '
    Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
    Me.PicLogo.Location = New System.Drawing.Point(9, 615)
    Me.PicLogo.Name = "PicLogo"
    Me.PicLogo.Size = New System.Drawing.Size(96, 32)
    Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
    Me.PicLogo.TabIndex = 42
    Me.PicLogo.TabStop = False
    '
    'MenuStrip1
    '
    Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltasToolStripMenuItem, Me.ReportesToolStripMenuItem, Me.MantenimeintoToolStripMenuItem, Me.mnuAcercaDe})
    Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
    Me.MenuStrip1.Name = "MenuStrip1"
    Me.MenuStrip1.Size = New System.Drawing.Size(909, 24)
    Me.MenuStrip1.TabIndex = 43
    Me.MenuStrip1.Text = "MenuStrip1"
    '
    'AltasToolStripMenuItem
    '
    Me.AltasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAltCli, Me.mnuAltPrv, Me.mnuAltEmp, Me.mnuAltSoc, Me.mnuAltOtr, Me.ToolStripSeparator1, Me.mnuAltGpo, Me.mnuAltAgr, Me.ToolStripSeparator2})
    Me.AltasToolStripMenuItem.Name = "AltasToolStripMenuItem"
    Me.AltasToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
    Me.AltasToolStripMenuItem.Text = "&Altas"
    '
    'mnuAltCli
    '
    Me.mnuAltCli.Name = "mnuAltCli"
    Me.mnuAltCli.Size = New System.Drawing.Size(147, 22)
    Me.mnuAltCli.Text = "&Clientes"
    Me.mnuAltCli.ToolTipText = "Modificar correo de clientes"
    '
    'mnuAltPrv
    '
    Me.mnuAltPrv.Name = "mnuAltPrv"
    Me.mnuAltPrv.Size = New System.Drawing.Size(147, 22)
    Me.mnuAltPrv.Text = "&Proveedores"
    Me.mnuAltPrv.ToolTipText = "Modificar correo de proveedores"
    '
    'mnuAltEmp
    '
    Me.mnuAltEmp.Name = "mnuAltEmp"
    Me.mnuAltEmp.Size = New System.Drawing.Size(147, 22)
    Me.mnuAltEmp.Text = "&Empleados"
    '
    'mnuAltSoc
    '
    Me.mnuAltSoc.Name = "mnuAltSoc"
    Me.mnuAltSoc.Size = New System.Drawing.Size(147, 22)
    Me.mnuAltSoc.Text = "&Socios"
    '
    'mnuAltOtr
    '
    Me.mnuAltOtr.Name = "mnuAltOtr"
    Me.mnuAltOtr.Size = New System.Drawing.Size(147, 22)
    Me.mnuAltOtr.Text = "&Otros correos"
    Me.mnuAltOtr.ToolTipText = "Alta de otros correos"
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(144, 6)
    '
    'mnuAltGpo
    '
    Me.mnuAltGpo.Name = "mnuAltGpo"
    Me.mnuAltGpo.Size = New System.Drawing.Size(147, 22)
    Me.mnuAltGpo.Text = "&Grupos"
    Me.mnuAltGpo.ToolTipText = "Alta de grupos"
    '
    'mnuAltAgr
    '
    Me.mnuAltAgr.Name = "mnuAltAgr"
    Me.mnuAltAgr.Size = New System.Drawing.Size(147, 22)
    Me.mnuAltAgr.Text = "&Agrupaciones"
    Me.mnuAltAgr.ToolTipText = "Alta de agrupaciones"
    '
    'ToolStripSeparator2
    '
    Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
    Me.ToolStripSeparator2.Size = New System.Drawing.Size(144, 6)
    '
    'ReportesToolStripMenuItem
    '
    Me.ReportesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRepCli, Me.mnuRepPrv, Me.mnuRepOtr, Me.mnuRepGpo, Me.mnuRepAgr, Me.mnuRepCorEnv})
    Me.ReportesToolStripMenuItem.Name = "ReportesToolStripMenuItem"
    Me.ReportesToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
    Me.ReportesToolStripMenuItem.Text = "&Reportes"
    '
    'mnuRepCli
    '
    Me.mnuRepCli.Name = "mnuRepCli"
    Me.mnuRepCli.Size = New System.Drawing.Size(165, 22)
    Me.mnuRepCli.Text = "&Clientes"
    Me.mnuRepCli.ToolTipText = "Clientes"
    '
    'mnuRepPrv
    '
    Me.mnuRepPrv.Name = "mnuRepPrv"
    Me.mnuRepPrv.Size = New System.Drawing.Size(165, 22)
    Me.mnuRepPrv.Text = "&Proveedores"
    Me.mnuRepPrv.ToolTipText = "Proveedores"
    '
    'mnuRepOtr
    '
    Me.mnuRepOtr.Name = "mnuRepOtr"
    Me.mnuRepOtr.Size = New System.Drawing.Size(165, 22)
    Me.mnuRepOtr.Text = "&Otros"
    Me.mnuRepOtr.ToolTipText = "Otros correos"
    '
    'mnuRepGpo
    '
    Me.mnuRepGpo.Name = "mnuRepGpo"
    Me.mnuRepGpo.Size = New System.Drawing.Size(165, 22)
    Me.mnuRepGpo.Text = "&Grupos"
    Me.mnuRepGpo.ToolTipText = "Grupos"
    '
    'mnuRepAgr
    '
    Me.mnuRepAgr.Name = "mnuRepAgr"
    Me.mnuRepAgr.Size = New System.Drawing.Size(165, 22)
    Me.mnuRepAgr.Text = "&Agrupaciones"
    Me.mnuRepAgr.ToolTipText = "Agrupaciones"
    '
    'mnuRepCorEnv
    '
    Me.mnuRepCorEnv.Name = "mnuRepCorEnv"
    Me.mnuRepCorEnv.Size = New System.Drawing.Size(165, 22)
    Me.mnuRepCorEnv.Text = "&Correos Enviados"
    Me.mnuRepCorEnv.ToolTipText = "Correos enviados"
    '
    'MantenimeintoToolStripMenuItem
    '
    Me.MantenimeintoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAltSvrSmtp, Me.MnuServidores})
    Me.MantenimeintoToolStripMenuItem.Name = "MantenimeintoToolStripMenuItem"
    Me.MantenimeintoToolStripMenuItem.Size = New System.Drawing.Size(101, 20)
    Me.MantenimeintoToolStripMenuItem.Text = "&Mantenimiento"
    '
    'mnuAltSvrSmtp
    '
    Me.mnuAltSvrSmtp.Name = "mnuAltSvrSmtp"
    Me.mnuAltSvrSmtp.Size = New System.Drawing.Size(270, 22)
    Me.mnuAltSvrSmtp.Text = "&Alta Servidor Smtp, Emisor y Mensaje"
    Me.mnuAltSvrSmtp.ToolTipText = "Alta Servidor Smtp, Emisor y Mensaje"
    '
    'MnuServidores
    '
    Me.MnuServidores.Name = "MnuServidores"
    Me.MnuServidores.Size = New System.Drawing.Size(270, 22)
    Me.MnuServidores.Text = "&Servidores"
    '
    'mnuAcercaDe
    '
    Me.mnuAcercaDe.Name = "mnuAcercaDe"
    Me.mnuAcercaDe.Size = New System.Drawing.Size(72, 20)
    Me.mnuAcercaDe.Text = "A&cerca De"
    Me.mnuAcercaDe.ToolTipText = "Acerca de"
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.btnAgr)
    Me.GroupBox1.Controls.Add(Me.lblTotCor)
    Me.GroupBox1.Controls.Add(Me.grdCdx)
    Me.GroupBox1.Location = New System.Drawing.Point(9, 275)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(890, 200)
    Me.GroupBox1.TabIndex = 1
    Me.GroupBox1.TabStop = False
    '
    'btnAgr
    '
    Me.btnAgr.ContextMenuStrip = Me.cmsInsertar
    Me.btnAgr.Image = CType(resources.GetObject("btnAgr.Image"), System.Drawing.Image)
    Me.btnAgr.Location = New System.Drawing.Point(19, 11)
    Me.btnAgr.Name = "btnAgr"
    Me.btnAgr.Size = New System.Drawing.Size(42, 32)
    Me.btnAgr.TabIndex = 0
    Me.ToolTip1.SetToolTip(Me.btnAgr, "Insertar agrupación.  Clic derecho para insertar otros.")
    Me.btnAgr.UseVisualStyleBackColor = True
    '
    'cmsInsertar
    '
    Me.cmsInsertar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsInsCli, Me.cmsInsprv, Me.EmpleadosToolStripMenuItem, Me.SociosToolStripMenuItem, Me.cmsInsOtr, Me.ToolStripSeparator3, Me.cmsInsAgr})
    Me.cmsInsertar.Name = "cmsInsertar"
    Me.cmsInsertar.Size = New System.Drawing.Size(148, 142)
    '
    'cmsInsCli
    '
    Me.cmsInsCli.Name = "cmsInsCli"
    Me.cmsInsCli.Size = New System.Drawing.Size(147, 22)
    Me.cmsInsCli.Text = "&Clientes"
    Me.cmsInsCli.ToolTipText = "Insertar Cliente"
    '
    'cmsInsprv
    '
    Me.cmsInsprv.Name = "cmsInsprv"
    Me.cmsInsprv.Size = New System.Drawing.Size(147, 22)
    Me.cmsInsprv.Text = "&Proveedores"
    Me.cmsInsprv.ToolTipText = "Insertar Proveedor"
    '
    'EmpleadosToolStripMenuItem
    '
    Me.EmpleadosToolStripMenuItem.Name = "EmpleadosToolStripMenuItem"
    Me.EmpleadosToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
    Me.EmpleadosToolStripMenuItem.Text = "&Empleados"
    '
    'SociosToolStripMenuItem
    '
    Me.SociosToolStripMenuItem.Name = "SociosToolStripMenuItem"
    Me.SociosToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
    Me.SociosToolStripMenuItem.Text = "&Socios"
    '
    'cmsInsOtr
    '
    Me.cmsInsOtr.Name = "cmsInsOtr"
    Me.cmsInsOtr.Size = New System.Drawing.Size(147, 22)
    Me.cmsInsOtr.Text = "&Otros"
    Me.cmsInsOtr.ToolTipText = "Insertar otro Correo"
    '
    'ToolStripSeparator3
    '
    Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
    Me.ToolStripSeparator3.Size = New System.Drawing.Size(144, 6)
    '
    'cmsInsAgr
    '
    Me.cmsInsAgr.Name = "cmsInsAgr"
    Me.cmsInsAgr.Size = New System.Drawing.Size(147, 22)
    Me.cmsInsAgr.Text = "&Agrupaciones"
    Me.cmsInsAgr.ToolTipText = "Insertar Agrupación"
    '
    'lblTotCor
    '
    Me.lblTotCor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblTotCor.Location = New System.Drawing.Point(19, 46)
    Me.lblTotCor.Name = "lblTotCor"
    Me.lblTotCor.Size = New System.Drawing.Size(42, 15)
    Me.lblTotCor.TabIndex = 26
    Me.lblTotCor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.ToolTip1.SetToolTip(Me.lblTotCor, "Número de correos")
    '
    'grdCdx
    '
    Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
    Me.grdCdx.CaptionText = "Correos electrónicos a enviar"
    Me.grdCdx.DataMember = ""
    Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
    Me.grdCdx.Location = New System.Drawing.Point(78, 11)
    Me.grdCdx.Name = "grdCdx"
    Me.grdCdx.ReadOnly = True
    Me.grdCdx.Size = New System.Drawing.Size(804, 183)
    Me.grdCdx.TabIndex = 25
    Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
    Me.ToolTip1.SetToolTip(Me.grdCdx, "Doble clic en registro para borrar")
    '
    'DataGridTableStyle1
    '
    Me.DataGridTableStyle1.DataGrid = Me.grdCdx
    Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.GpoM, Me.TipM, Me.CveM, Me.NomM, Me.EmaM})
    Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
    Me.DataGridTableStyle1.MappingName = "tblCdx"
    Me.DataGridTableStyle1.ReadOnly = True
    '
    'GpoM
    '
    Me.GpoM.Alignment = System.Windows.Forms.HorizontalAlignment.Center
    Me.GpoM.Format = ""
    Me.GpoM.FormatInfo = Nothing
    Me.GpoM.HeaderText = "Gpo"
    Me.GpoM.MappingName = "aGpo"
    Me.GpoM.NullText = ""
    Me.GpoM.Width = 40
    '
    'TipM
    '
    Me.TipM.Alignment = System.Windows.Forms.HorizontalAlignment.Center
    Me.TipM.Format = ""
    Me.TipM.FormatInfo = Nothing
    Me.TipM.HeaderText = "Tip"
    Me.TipM.MappingName = "aTip"
    Me.TipM.NullText = ""
    Me.TipM.ReadOnly = True
    Me.TipM.Width = 40
    '
    'CveM
    '
    Me.CveM.Alignment = System.Windows.Forms.HorizontalAlignment.Center
    Me.CveM.Format = ""
    Me.CveM.FormatInfo = Nothing
    Me.CveM.HeaderText = "Clave"
    Me.CveM.MappingName = "aCve"
    Me.CveM.NullText = ""
    Me.CveM.ReadOnly = True
    Me.CveM.Width = 50
    '
    'NomM
    '
    Me.NomM.Format = ""
    Me.NomM.FormatInfo = Nothing
    Me.NomM.HeaderText = "          Nombre"
    Me.NomM.MappingName = "aNom"
    Me.NomM.NullText = ""
    Me.NomM.ReadOnly = True
    Me.NomM.Width = 350
    '
    'EmaM
    '
    Me.EmaM.Format = ""
    Me.EmaM.FormatInfo = Nothing
    Me.EmaM.HeaderText = "Correo electrónico"
    Me.EmaM.MappingName = "aEma"
    Me.EmaM.NullText = ""
    Me.EmaM.ReadOnly = True
    Me.EmaM.Width = 267
    '
    'GroupBox2
    '
    Me.GroupBox2.Controls.Add(Me.btnAdj)
    Me.GroupBox2.Controls.Add(Me.lblTotAdj)
    Me.GroupBox2.Controls.Add(Me.grdCdx2)
    Me.GroupBox2.Location = New System.Drawing.Point(9, 471)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(890, 119)
    Me.GroupBox2.TabIndex = 2
    Me.GroupBox2.TabStop = False
    '
    'btnAdj
    '
    Me.btnAdj.Image = CType(resources.GetObject("btnAdj.Image"), System.Drawing.Image)
    Me.btnAdj.Location = New System.Drawing.Point(19, 10)
    Me.btnAdj.Name = "btnAdj"
    Me.btnAdj.Size = New System.Drawing.Size(42, 32)
    Me.btnAdj.TabIndex = 0
    Me.ToolTip1.SetToolTip(Me.btnAdj, "Insertar archivo adjunto")
    Me.btnAdj.UseVisualStyleBackColor = True
    '
    'lblTotAdj
    '
    Me.lblTotAdj.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblTotAdj.Location = New System.Drawing.Point(19, 45)
    Me.lblTotAdj.Name = "lblTotAdj"
    Me.lblTotAdj.Size = New System.Drawing.Size(42, 15)
    Me.lblTotAdj.TabIndex = 27
    Me.lblTotAdj.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.ToolTip1.SetToolTip(Me.lblTotAdj, "Número de archivos adjuntos")
    '
    'grdCdx2
    '
    Me.grdCdx2.CaptionForeColor = System.Drawing.Color.White
    Me.grdCdx2.CaptionText = "Datos adjuntos"
    Me.grdCdx2.DataMember = ""
    Me.grdCdx2.HeaderForeColor = System.Drawing.SystemColors.ControlText
    Me.grdCdx2.Location = New System.Drawing.Point(78, 10)
    Me.grdCdx2.Name = "grdCdx2"
    Me.grdCdx2.ReadOnly = True
    Me.grdCdx2.Size = New System.Drawing.Size(804, 100)
    Me.grdCdx2.TabIndex = 26
    Me.grdCdx2.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
    Me.ToolTip1.SetToolTip(Me.grdCdx2, "Doble clic en registro para borrar")
    '
    'DataGridTableStyle2
    '
    Me.DataGridTableStyle2.DataGrid = Me.grdCdx2
    Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Archivo})
    Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
    Me.DataGridTableStyle2.MappingName = "tblCdx2"
    Me.DataGridTableStyle2.ReadOnly = True
    '
    'Archivo
    '
    Me.Archivo.Format = ""
    Me.Archivo.FormatInfo = Nothing
    Me.Archivo.HeaderText = "                              Ruta de Archivo Adjunto"
    Me.Archivo.MappingName = "aRut"
    Me.Archivo.NullText = ""
    Me.Archivo.Width = 747
    '
    'GroupBox3
    '
    Me.GroupBox3.Controls.Add(Me.GroupBox7)
    Me.GroupBox3.Controls.Add(Me.PictureBox2)
    Me.GroupBox3.Location = New System.Drawing.Point(9, 50)
    Me.GroupBox3.Name = "GroupBox3"
    Me.GroupBox3.Size = New System.Drawing.Size(893, 79)
    Me.GroupBox3.TabIndex = 0
    Me.GroupBox3.TabStop = False
    '
    'GroupBox7
    '
    Me.GroupBox7.Controls.Add(Me.Label9)
    Me.GroupBox7.Controls.Add(Me.Label2)
    Me.GroupBox7.Controls.Add(Me.picSvr)
    Me.GroupBox7.Controls.Add(Me.Label3)
    Me.GroupBox7.Controls.Add(Me.Label10)
    Me.GroupBox7.Controls.Add(Me.cmbSvr)
    Me.GroupBox7.Controls.Add(Me.cmbSsl)
    Me.GroupBox7.Controls.Add(Me.txtPuerto)
    Me.GroupBox7.Controls.Add(Me.txtServidor)
    Me.GroupBox7.Location = New System.Drawing.Point(371, 10)
    Me.GroupBox7.Name = "GroupBox7"
    Me.GroupBox7.Size = New System.Drawing.Size(511, 63)
    Me.GroupBox7.TabIndex = 49
    Me.GroupBox7.TabStop = False
    Me.GroupBox7.Text = "Servidor Smtp"
    '
    'Label9
    '
    Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label9.Location = New System.Drawing.Point(12, 16)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(99, 15)
    Me.Label9.TabIndex = 10
    Me.Label9.Text = "Servidor de correo"
    Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.ToolTip1.SetToolTip(Me.Label9, "Servidor de correo")
    '
    'Label2
    '
    Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label2.Location = New System.Drawing.Point(459, 16)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(40, 15)
    Me.Label2.TabIndex = 9
    Me.Label2.Text = "Ssl"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.ToolTip1.SetToolTip(Me.Label2, "Seguridad")
    '
    'picSvr
    '
    Me.picSvr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.picSvr.Location = New System.Drawing.Point(112, 16)
    Me.picSvr.Name = "picSvr"
    Me.picSvr.Size = New System.Drawing.Size(89, 39)
    Me.picSvr.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.picSvr.TabIndex = 6
    Me.picSvr.TabStop = False
    '
    'Label3
    '
    Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label3.Location = New System.Drawing.Point(413, 16)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(40, 15)
    Me.Label3.TabIndex = 8
    Me.Label3.Text = "Puerto"
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.ToolTip1.SetToolTip(Me.Label3, "Puerto")
    '
    'Label10
    '
    Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label10.Location = New System.Drawing.Point(207, 16)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(200, 15)
    Me.Label10.TabIndex = 7
    Me.Label10.Text = "Servidor Smtp"
    Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.ToolTip1.SetToolTip(Me.Label10, "Servidor de correo Smtp")
    '
    'cmbSvr
    '
    Me.cmbSvr.FormattingEnabled = True
    Me.cmbSvr.Items.AddRange(New Object() {"Hotmail.jpg", "Gmail.gif", "Yahoo.png", "Prodigy.png", "Sierra.png", "Smtp.png"})
    Me.cmbSvr.Location = New System.Drawing.Point(11, 34)
    Me.cmbSvr.Name = "cmbSvr"
    Me.cmbSvr.Size = New System.Drawing.Size(99, 21)
    Me.cmbSvr.TabIndex = 0
    Me.ToolTip1.SetToolTip(Me.cmbSvr, "Servidor de correo")
    '
    'cmbSsl
    '
    Me.cmbSsl.FormattingEnabled = True
    Me.cmbSsl.Items.AddRange(New Object() {"Si", "No"})
    Me.cmbSsl.Location = New System.Drawing.Point(459, 34)
    Me.cmbSsl.Name = "cmbSsl"
    Me.cmbSsl.Size = New System.Drawing.Size(40, 21)
    Me.cmbSsl.TabIndex = 3
    Me.cmbSsl.Text = "Si"
    Me.ToolTip1.SetToolTip(Me.cmbSsl, "Seguridad")
    '
    'txtPuerto
    '
    Me.txtPuerto.Location = New System.Drawing.Point(413, 35)
    Me.txtPuerto.MaxLength = 5
    Me.txtPuerto.Name = "txtPuerto"
    Me.txtPuerto.Size = New System.Drawing.Size(40, 20)
    Me.txtPuerto.TabIndex = 2
    Me.txtPuerto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ToolTip1.SetToolTip(Me.txtPuerto, "Puerto")
    '
    'txtServidor
    '
    Me.txtServidor.Location = New System.Drawing.Point(207, 35)
    Me.txtServidor.MaxLength = 80
    Me.txtServidor.Name = "txtServidor"
    Me.txtServidor.Size = New System.Drawing.Size(200, 20)
    Me.txtServidor.TabIndex = 1
    Me.ToolTip1.SetToolTip(Me.txtServidor, "Servidor de correo Smtp")
    '
    'PictureBox2
    '
    Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
    Me.PictureBox2.Location = New System.Drawing.Point(6, 18)
    Me.PictureBox2.Name = "PictureBox2"
    Me.PictureBox2.Size = New System.Drawing.Size(360, 44)
    Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.PictureBox2.TabIndex = 28
    Me.PictureBox2.TabStop = False
    Me.ToolTip1.SetToolTip(Me.PictureBox2, "Correo Electrónico NORTEVIA")
    '
    'btnEnviar
    '
    Me.btnEnviar.Image = CType(resources.GetObject("btnEnviar.Image"), System.Drawing.Image)
    Me.btnEnviar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.btnEnviar.Location = New System.Drawing.Point(797, 597)
    Me.btnEnviar.Name = "btnEnviar"
    Me.btnEnviar.Size = New System.Drawing.Size(102, 50)
    Me.btnEnviar.TabIndex = 47
    Me.btnEnviar.Text = "Enviar"
    Me.btnEnviar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.ToolTip1.SetToolTip(Me.btnEnviar, "Enviar correo electrónico")
    Me.btnEnviar.UseVisualStyleBackColor = True
    '
    'txtAsunto
    '
    Me.txtAsunto.Location = New System.Drawing.Point(6, 30)
    Me.txtAsunto.MaxLength = 80
    Me.txtAsunto.Multiline = True
    Me.txtAsunto.Name = "txtAsunto"
    Me.txtAsunto.Size = New System.Drawing.Size(360, 35)
    Me.txtAsunto.TabIndex = 0
    Me.ToolTip1.SetToolTip(Me.txtAsunto, "Descripción del asunto")
    '
    'Label5
    '
    Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label5.Location = New System.Drawing.Point(7, 12)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(359, 14)
    Me.Label5.TabIndex = 17
    Me.Label5.Text = "Descripción del Asunto"
    Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.ToolTip1.SetToolTip(Me.Label5, "Asunto")
    '
    'txtMensaje
    '
    Me.txtMensaje.Location = New System.Drawing.Point(371, 29)
    Me.txtMensaje.Multiline = True
    Me.txtMensaje.Name = "txtMensaje"
    Me.txtMensaje.Size = New System.Drawing.Size(513, 36)
    Me.txtMensaje.TabIndex = 1
    Me.ToolTip1.SetToolTip(Me.txtMensaje, "Descripción del mensaje")
    '
    'Label7
    '
    Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label7.Location = New System.Drawing.Point(371, 11)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(514, 15)
    Me.Label7.TabIndex = 19
    Me.Label7.Text = "Descripción del Mensaje"
    Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.ToolTip1.SetToolTip(Me.Label7, "Descripción del Mensaje")
    '
    'PBar1
    '
    Me.PBar1.Location = New System.Drawing.Point(111, 631)
    Me.PBar1.Name = "PBar1"
    Me.PBar1.Size = New System.Drawing.Size(680, 16)
    Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
    Me.PBar1.TabIndex = 59
    Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
    Me.PBar1.Visible = False
    '
    'txtPsw2
    '
    Me.txtPsw2.Location = New System.Drawing.Point(276, 36)
    Me.txtPsw2.MaxLength = 20
    Me.txtPsw2.Name = "txtPsw2"
    Me.txtPsw2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.txtPsw2.Size = New System.Drawing.Size(64, 20)
    Me.txtPsw2.TabIndex = 2
    Me.ToolTip1.SetToolTip(Me.txtPsw2, "Confirmsr Contraseña")
    '
    'txtPsw1
    '
    Me.txtPsw1.Location = New System.Drawing.Point(210, 36)
    Me.txtPsw1.MaxLength = 20
    Me.txtPsw1.Name = "txtPsw1"
    Me.txtPsw1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.txtPsw1.Size = New System.Drawing.Size(64, 20)
    Me.txtPsw1.TabIndex = 1
    Me.ToolTip1.SetToolTip(Me.txtPsw1, "Contraseña")
    '
    'txtDe
    '
    Me.txtDe.Location = New System.Drawing.Point(6, 34)
    Me.txtDe.MaxLength = 80
    Me.txtDe.Name = "txtDe"
    Me.txtDe.Size = New System.Drawing.Size(200, 20)
    Me.txtDe.TabIndex = 0
    Me.ToolTip1.SetToolTip(Me.txtDe, "Correo electrónico emisor")
    '
    'Label4
    '
    Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label4.Location = New System.Drawing.Point(6, 16)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(200, 15)
    Me.Label4.TabIndex = 12
    Me.Label4.Text = "De:  Correo Saliente"
    Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.ToolTip1.SetToolTip(Me.Label4, "De:  Correo Saliente")
    '
    'Label12
    '
    Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label12.Location = New System.Drawing.Point(276, 16)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(64, 15)
    Me.Label12.TabIndex = 10
    Me.Label12.Text = "Confirmar"
    Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.ToolTip1.SetToolTip(Me.Label12, "Confirmar Contraseña")
    '
    'Label11
    '
    Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label11.Location = New System.Drawing.Point(210, 16)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(64, 15)
    Me.Label11.TabIndex = 9
    Me.Label11.Text = "Contraseña"
    Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.ToolTip1.SetToolTip(Me.Label11, "Contraseña")
    '
    'txtCopia
    '
    Me.txtCopia.Location = New System.Drawing.Point(12, 37)
    Me.txtCopia.MaxLength = 80
    Me.txtCopia.Name = "txtCopia"
    Me.txtCopia.Size = New System.Drawing.Size(216, 20)
    Me.txtCopia.TabIndex = 19
    Me.ToolTip1.SetToolTip(Me.txtCopia, "Copia para:  Correo Electrónico General")
    '
    'Label6
    '
    Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label6.Location = New System.Drawing.Point(12, 16)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(216, 15)
    Me.Label6.TabIndex = 20
    Me.Label6.Text = "Copia para:  Correo Electrónico general"
    Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.ToolTip1.SetToolTip(Me.Label6, "Copia para:  Correo Electrónico General")
    '
    'nupNum
    '
    Me.nupNum.Location = New System.Drawing.Point(729, 609)
    Me.nupNum.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
    Me.nupNum.Name = "nupNum"
    Me.nupNum.ReadOnly = True
    Me.nupNum.Size = New System.Drawing.Size(47, 20)
    Me.nupNum.TabIndex = 74
    Me.nupNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.ToolTip1.SetToolTip(Me.nupNum, "Número de correos por block")
    Me.nupNum.Value = New Decimal(New Integer() {20, 0, 0, 0})
    '
    'nudMin
    '
    Me.nudMin.Location = New System.Drawing.Point(682, 609)
    Me.nudMin.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
    Me.nudMin.Name = "nudMin"
    Me.nudMin.ReadOnly = True
    Me.nudMin.Size = New System.Drawing.Size(47, 20)
    Me.nudMin.TabIndex = 76
    Me.nudMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.ToolTip1.SetToolTip(Me.nudMin, "Número de minutos de espera entre blocks de correos")
    Me.nudMin.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'lblHora
    '
    Me.lblHora.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblHora.Location = New System.Drawing.Point(587, 594)
    Me.lblHora.Name = "lblHora"
    Me.lblHora.Size = New System.Drawing.Size(89, 16)
    Me.lblHora.TabIndex = 79
    Me.lblHora.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.ToolTip1.SetToolTip(Me.lblHora, "Hora de inicio")
    '
    'GroupBox6
    '
    Me.GroupBox6.Controls.Add(Me.txtMensaje)
    Me.GroupBox6.Controls.Add(Me.Label7)
    Me.GroupBox6.Controls.Add(Me.txtAsunto)
    Me.GroupBox6.Controls.Add(Me.Label5)
    Me.GroupBox6.Location = New System.Drawing.Point(9, 197)
    Me.GroupBox6.Name = "GroupBox6"
    Me.GroupBox6.Size = New System.Drawing.Size(890, 72)
    Me.GroupBox6.TabIndex = 0
    Me.GroupBox6.TabStop = False
    '
    'sbaPrincipal
    '
    Me.sbaPrincipal.Location = New System.Drawing.Point(0, 649)
    Me.sbaPrincipal.Name = "sbaPrincipal"
    Me.sbaPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.Conexion, Me.sbpServidorAutorizado, Me.sbpLicenciaPc})
    Me.sbaPrincipal.ShowPanels = True
    Me.sbaPrincipal.Size = New System.Drawing.Size(909, 22)
    Me.sbaPrincipal.SizingGrip = False
    Me.sbaPrincipal.TabIndex = 49
    '
    'Conexion
    '
    Me.Conexion.Icon = CType(resources.GetObject("Conexion.Icon"), System.Drawing.Icon)
    Me.Conexion.Name = "Conexion"
    Me.Conexion.ToolTipText = "Conexión"
    Me.Conexion.Width = 90
    '
    'sbpServidorAutorizado
    '
    Me.sbpServidorAutorizado.Icon = CType(resources.GetObject("sbpServidorAutorizado.Icon"), System.Drawing.Icon)
    Me.sbpServidorAutorizado.Name = "sbpServidorAutorizado"
    Me.sbpServidorAutorizado.ToolTipText = "Servidor Autorizado"
    Me.sbpServidorAutorizado.Width = 773
    '
    'sbpLicenciaPc
    '
    Me.sbpLicenciaPc.Name = "sbpLicenciaPc"
    Me.sbpLicenciaPc.ToolTipText = "Licencia Pc"
    Me.sbpLicenciaPc.Width = 50
    '
    'GroupBox9
    '
    Me.GroupBox9.Controls.Add(Me.txtPsw2)
    Me.GroupBox9.Controls.Add(Me.txtPsw1)
    Me.GroupBox9.Controls.Add(Me.txtDe)
    Me.GroupBox9.Controls.Add(Me.Label4)
    Me.GroupBox9.Controls.Add(Me.Label12)
    Me.GroupBox9.Controls.Add(Me.Label11)
    Me.GroupBox9.Location = New System.Drawing.Point(9, 135)
    Me.GroupBox9.Name = "GroupBox9"
    Me.GroupBox9.Size = New System.Drawing.Size(354, 63)
    Me.GroupBox9.TabIndex = 70
    Me.GroupBox9.TabStop = False
    Me.GroupBox9.Text = "Emisor:  Correo Saliente"
    '
    'GroupBox4
    '
    Me.GroupBox4.Controls.Add(Me.Label6)
    Me.GroupBox4.Controls.Add(Me.txtCopia)
    Me.GroupBox4.Location = New System.Drawing.Point(380, 132)
    Me.GroupBox4.Name = "GroupBox4"
    Me.GroupBox4.Size = New System.Drawing.Size(240, 66)
    Me.GroupBox4.TabIndex = 71
    Me.GroupBox4.TabStop = False
    Me.GroupBox4.Text = "Receptor general"
    '
    'GroupBox10
    '
    Me.GroupBox10.Location = New System.Drawing.Point(9, 267)
    Me.GroupBox10.Name = "GroupBox10"
    Me.GroupBox10.Size = New System.Drawing.Size(893, 10)
    Me.GroupBox10.TabIndex = 72
    Me.GroupBox10.TabStop = False
    '
    'PictureBox1
    '
    Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
    Me.PictureBox1.Location = New System.Drawing.Point(703, 151)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(130, 29)
    Me.PictureBox1.TabIndex = 73
    Me.PictureBox1.TabStop = False
    '
    'lblEnv
    '
    Me.lblEnv.AutoSize = True
    Me.lblEnv.ForeColor = System.Drawing.Color.Red
    Me.lblEnv.Location = New System.Drawing.Point(117, 616)
    Me.lblEnv.Name = "lblEnv"
    Me.lblEnv.Size = New System.Drawing.Size(99, 13)
    Me.lblEnv.TabIndex = 75
    Me.lblEnv.Text = "Enviando correos..."
    Me.lblEnv.Visible = False
    '
    'Label1
    '
    Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label1.Location = New System.Drawing.Point(729, 593)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(47, 16)
    Me.Label1.TabIndex = 77
    Me.Label1.Text = "Correos"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'Label8
    '
    Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label8.Location = New System.Drawing.Point(682, 593)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(47, 16)
    Me.Label8.TabIndex = 78
    Me.Label8.Text = "Minutos"
    Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'Timer1
    '
    Me.Timer1.Interval = 1000
    '
    'chkUno
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(909, 671)
    Me.Controls.Add(Me.PictureBox1)
    Me.Controls.Add(Me.GroupBox10)
    Me.Controls.Add(Me.Label8)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.lblEnv)
    Me.Controls.Add(Me.lblHora)
    Me.Controls.Add(Me.nudMin)
    Me.Controls.Add(Me.nupNum)
    Me.Controls.Add(Me.GroupBox4)
    Me.Controls.Add(Me.GroupBox9)
    Me.Controls.Add(Me.sbaPrincipal)
    Me.Controls.Add(Me.GroupBox3)
    Me.Controls.Add(Me.GroupBox6)
    Me.Controls.Add(Me.tbaPrincipal)
    Me.Controls.Add(Me.MenuStrip1)
    Me.Controls.Add(Me.btnEnviar)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.PicLogo)
    Me.Controls.Add(Me.PBar1)
    Me.Controls.Add(Me.GroupBox2)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MainMenuStrip = Me.MenuStrip1
    Me.MaximizeBox = False
    Me.Name = "chkUno"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Sistema de Correo Electrónico NORTEVIA"
    CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tbaPrincipal.ResumeLayout(False)
    Me.tbaPrincipal.PerformLayout()
    CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
    Me.MenuStrip1.ResumeLayout(False)
    Me.MenuStrip1.PerformLayout()
    Me.GroupBox1.ResumeLayout(False)
    Me.cmsInsertar.ResumeLayout(False)
    CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBox2.ResumeLayout(False)
    CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBox3.ResumeLayout(False)
    Me.GroupBox7.ResumeLayout(False)
    Me.GroupBox7.PerformLayout()
    CType(Me.picSvr, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nupNum, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudMin, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBox6.ResumeLayout(False)
    Me.GroupBox6.PerformLayout()
    CType(Me.Conexion, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBox9.ResumeLayout(False)
    Me.GroupBox9.PerformLayout()
    Me.GroupBox4.ResumeLayout(False)
    Me.GroupBox4.PerformLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
End Class
