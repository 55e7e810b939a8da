<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnCrt = New System.Windows.Forms.Button()
        Me.btnPdv = New System.Windows.Forms.Button()
        Me.btnLis = New System.Windows.Forms.Button()
        Me.btnRec = New System.Windows.Forms.Button()
        Me.btnSis = New System.Windows.Forms.Button()
        Me.btnAvt = New System.Windows.Forms.Button()
        Me.btnCER = New System.Windows.Forms.Button()
        Me.btnCNR = New System.Windows.Forms.Button()
        Me.btnCSD = New System.Windows.Forms.Button()
        Me.btnRFC = New System.Windows.Forms.Button()
        Me.btnVIP = New System.Windows.Forms.Button()
        Me.btnANV = New System.Windows.Forms.Button()
        Me.btnPOS = New System.Windows.Forms.Button()
        Me.btnBRA = New System.Windows.Forms.Button()
        Me.btnSEG = New System.Windows.Forms.Button()
        Me.btnIDE = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnAUD = New System.Windows.Forms.Button()
        Me.btnANR = New System.Windows.Forms.Button()
        Me.btnPRE = New System.Windows.Forms.Button()
        Me.btnPDP = New System.Windows.Forms.Button()
        Me.btnIAR = New System.Windows.Forms.Button()
        Me.btnINV = New System.Windows.Forms.Button()
        Me.btnORD = New System.Windows.Forms.Button()
        Me.btnCOM = New System.Windows.Forms.Button()
        Me.btnPRU = New System.Windows.Forms.Button()
        Me.btnFAC = New System.Windows.Forms.Button()
        Me.btnPOL = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnDot = New System.Windows.Forms.Button()
        Me.btnAFI = New System.Windows.Forms.Button()
        Me.btnACT = New System.Windows.Forms.Button()
        Me.btnNOM = New System.Windows.Forms.Button()
        Me.btnCBA = New System.Windows.Forms.Button()
        Me.btnCXP = New System.Windows.Forms.Button()
        Me.btnCXC = New System.Windows.Forms.Button()
        Me.btnCHP = New System.Windows.Forms.Button()
        Me.btnCNT = New System.Windows.Forms.Button()
        Me.btnEYS = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnCrearVvsft = New System.Windows.Forms.Button()
        Me.btnUti = New System.Windows.Forms.Button()
        Me.btnPps = New System.Windows.Forms.Button()
        Me.btnPdf = New System.Windows.Forms.Button()
        Me.btnAdm = New System.Windows.Forms.Button()
        Me.btnOpe = New System.Windows.Forms.Button()
        Me.btnVta = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnVer = New System.Windows.Forms.Button()
        Me.btnSol = New System.Windows.Forms.Button()
        Me.btnLic = New System.Windows.Forms.Button()
        Me.btnTel = New System.Windows.Forms.Button()
        Me.btnVen = New System.Windows.Forms.Button()
        Me.btnIbd = New System.Windows.Forms.Button()
        Me.btnKey = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtLics = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSrv = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBd = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDoc = New System.Windows.Forms.TextBox()
        Me.txtUti = New System.Windows.Forms.TextBox()
        Me.txtSft = New System.Windows.Forms.TextBox()
        Me.txtSql = New System.Windows.Forms.TextBox()
        Me.txtUsr = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSS = New System.Windows.Forms.Button()
        Me.btnVvsft = New System.Windows.Forms.Button()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnCrt)
        Me.GroupBox4.Controls.Add(Me.btnPdv)
        Me.GroupBox4.Controls.Add(Me.btnLis)
        Me.GroupBox4.Controls.Add(Me.btnRec)
        Me.GroupBox4.Controls.Add(Me.btnSis)
        Me.GroupBox4.Controls.Add(Me.btnAvt)
        Me.GroupBox4.Controls.Add(Me.btnCER)
        Me.GroupBox4.Controls.Add(Me.btnCNR)
        Me.GroupBox4.Controls.Add(Me.btnCSD)
        Me.GroupBox4.Controls.Add(Me.btnRFC)
        Me.GroupBox4.Controls.Add(Me.btnVIP)
        Me.GroupBox4.Controls.Add(Me.btnANV)
        Me.GroupBox4.Controls.Add(Me.btnPOS)
        Me.GroupBox4.Controls.Add(Me.btnBRA)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(152, 348)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Sistemas de Ventas"
        '
        'btnCrt
        '
        Me.btnCrt.BackColor = System.Drawing.SystemColors.Control
        Me.btnCrt.BackgroundImage = CType(resources.GetObject("btnCrt.BackgroundImage"), System.Drawing.Image)
        Me.btnCrt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCrt.Location = New System.Drawing.Point(16, 316)
        Me.btnCrt.Name = "btnCrt"
        Me.btnCrt.Size = New System.Drawing.Size(120, 24)
        Me.btnCrt.TabIndex = 65
        Me.btnCrt.Text = "Certificados Pdv"
        Me.btnCrt.UseVisualStyleBackColor = False
        '
        'btnPdv
        '
        Me.btnPdv.BackColor = System.Drawing.SystemColors.Control
        Me.btnPdv.BackgroundImage = CType(resources.GetObject("btnPdv.BackgroundImage"), System.Drawing.Image)
        Me.btnPdv.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPdv.Location = New System.Drawing.Point(16, 247)
        Me.btnPdv.Name = "btnPdv"
        Me.btnPdv.Size = New System.Drawing.Size(120, 24)
        Me.btnPdv.TabIndex = 64
        Me.btnPdv.Text = "Punto de Venta"
        Me.btnPdv.UseVisualStyleBackColor = False
        '
        'btnLis
        '
        Me.btnLis.BackColor = System.Drawing.SystemColors.Control
        Me.btnLis.BackgroundImage = CType(resources.GetObject("btnLis.BackgroundImage"), System.Drawing.Image)
        Me.btnLis.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLis.Location = New System.Drawing.Point(16, 293)
        Me.btnLis.Name = "btnLis"
        Me.btnLis.Size = New System.Drawing.Size(120, 24)
        Me.btnLis.TabIndex = 63
        Me.btnLis.Text = "Lista de Espera"
        Me.btnLis.UseVisualStyleBackColor = False
        '
        'btnRec
        '
        Me.btnRec.BackColor = System.Drawing.SystemColors.Control
        Me.btnRec.BackgroundImage = CType(resources.GetObject("btnRec.BackgroundImage"), System.Drawing.Image)
        Me.btnRec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRec.Location = New System.Drawing.Point(16, 270)
        Me.btnRec.Name = "btnRec"
        Me.btnRec.Size = New System.Drawing.Size(120, 24)
        Me.btnRec.TabIndex = 62
        Me.btnRec.Text = "Recompensas"
        Me.btnRec.UseVisualStyleBackColor = False
        '
        'btnSis
        '
        Me.btnSis.BackColor = System.Drawing.SystemColors.Control
        Me.btnSis.BackgroundImage = CType(resources.GetObject("btnSis.BackgroundImage"), System.Drawing.Image)
        Me.btnSis.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSis.Location = New System.Drawing.Point(16, 224)
        Me.btnSis.Name = "btnSis"
        Me.btnSis.Size = New System.Drawing.Size(120, 24)
        Me.btnSis.TabIndex = 61
        Me.btnSis.Text = "Administrador Orion"
        Me.btnSis.UseVisualStyleBackColor = False
        '
        'btnAvt
        '
        Me.btnAvt.BackColor = System.Drawing.SystemColors.Control
        Me.btnAvt.BackgroundImage = CType(resources.GetObject("btnAvt.BackgroundImage"), System.Drawing.Image)
        Me.btnAvt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAvt.Location = New System.Drawing.Point(16, 201)
        Me.btnAvt.Name = "btnAvt"
        Me.btnAvt.Size = New System.Drawing.Size(120, 24)
        Me.btnAvt.TabIndex = 60
        Me.btnAvt.Text = "Auditoria de ventas"
        Me.btnAvt.UseVisualStyleBackColor = False
        '
        'btnCER
        '
        Me.btnCER.BackColor = System.Drawing.SystemColors.Control
        Me.btnCER.BackgroundImage = CType(resources.GetObject("btnCER.BackgroundImage"), System.Drawing.Image)
        Me.btnCER.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCER.Location = New System.Drawing.Point(16, 86)
        Me.btnCER.Name = "btnCER"
        Me.btnCER.Size = New System.Drawing.Size(120, 24)
        Me.btnCER.TabIndex = 8
        Me.btnCER.Text = "Certificados"
        Me.btnCER.UseVisualStyleBackColor = False
        '
        'btnCNR
        '
        Me.btnCNR.BackColor = System.Drawing.SystemColors.Control
        Me.btnCNR.BackgroundImage = CType(resources.GetObject("btnCNR.BackgroundImage"), System.Drawing.Image)
        Me.btnCNR.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCNR.Location = New System.Drawing.Point(16, 132)
        Me.btnCNR.Name = "btnCNR"
        Me.btnCNR.Size = New System.Drawing.Size(120, 24)
        Me.btnCNR.TabIndex = 7
        Me.btnCNR.Text = "Comunic Remota"
        Me.btnCNR.UseVisualStyleBackColor = False
        '
        'btnCSD
        '
        Me.btnCSD.BackColor = System.Drawing.SystemColors.Control
        Me.btnCSD.BackgroundImage = CType(resources.GetObject("btnCSD.BackgroundImage"), System.Drawing.Image)
        Me.btnCSD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCSD.Location = New System.Drawing.Point(16, 155)
        Me.btnCSD.Name = "btnCSD"
        Me.btnCSD.Size = New System.Drawing.Size(120, 24)
        Me.btnCSD.TabIndex = 5
        Me.btnCSD.Text = "Clubes Soc y Dep"
        Me.btnCSD.UseVisualStyleBackColor = False
        '
        'btnRFC
        '
        Me.btnRFC.BackColor = System.Drawing.SystemColors.Control
        Me.btnRFC.BackgroundImage = CType(resources.GetObject("btnRFC.BackgroundImage"), System.Drawing.Image)
        Me.btnRFC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRFC.Location = New System.Drawing.Point(16, 109)
        Me.btnRFC.Name = "btnRFC"
        Me.btnRFC.Size = New System.Drawing.Size(120, 24)
        Me.btnRFC.TabIndex = 4
        Me.btnRFC.Text = "Facturación RFC"
        Me.btnRFC.UseVisualStyleBackColor = False
        '
        'btnVIP
        '
        Me.btnVIP.BackColor = System.Drawing.SystemColors.Control
        Me.btnVIP.BackgroundImage = CType(resources.GetObject("btnVIP.BackgroundImage"), System.Drawing.Image)
        Me.btnVIP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnVIP.Location = New System.Drawing.Point(16, 63)
        Me.btnVIP.Name = "btnVIP"
        Me.btnVIP.Size = New System.Drawing.Size(120, 24)
        Me.btnVIP.TabIndex = 2
        Me.btnVIP.Text = "Cliente Frecuente"
        Me.btnVIP.UseVisualStyleBackColor = False
        '
        'btnANV
        '
        Me.btnANV.BackColor = System.Drawing.SystemColors.Control
        Me.btnANV.BackgroundImage = CType(resources.GetObject("btnANV.BackgroundImage"), System.Drawing.Image)
        Me.btnANV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnANV.Location = New System.Drawing.Point(16, 40)
        Me.btnANV.Name = "btnANV"
        Me.btnANV.Size = New System.Drawing.Size(120, 24)
        Me.btnANV.TabIndex = 1
        Me.btnANV.Text = "Análisis de ventas"
        Me.btnANV.UseVisualStyleBackColor = False
        '
        'btnPOS
        '
        Me.btnPOS.BackColor = System.Drawing.SystemColors.Control
        Me.btnPOS.BackgroundImage = CType(resources.GetObject("btnPOS.BackgroundImage"), System.Drawing.Image)
        Me.btnPOS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPOS.Location = New System.Drawing.Point(16, 17)
        Me.btnPOS.Name = "btnPOS"
        Me.btnPOS.Size = New System.Drawing.Size(120, 24)
        Me.btnPOS.TabIndex = 0
        Me.btnPOS.Text = "Ventas POS"
        Me.btnPOS.UseVisualStyleBackColor = False
        '
        'btnBRA
        '
        Me.btnBRA.BackColor = System.Drawing.SystemColors.Control
        Me.btnBRA.BackgroundImage = CType(resources.GetObject("btnBRA.BackgroundImage"), System.Drawing.Image)
        Me.btnBRA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBRA.Location = New System.Drawing.Point(16, 178)
        Me.btnBRA.Name = "btnBRA"
        Me.btnBRA.Size = New System.Drawing.Size(120, 24)
        Me.btnBRA.TabIndex = 9
        Me.btnBRA.Text = "Brazaletes"
        Me.btnBRA.UseVisualStyleBackColor = False
        '
        'btnSEG
        '
        Me.btnSEG.BackColor = System.Drawing.SystemColors.Control
        Me.btnSEG.BackgroundImage = CType(resources.GetObject("btnSEG.BackgroundImage"), System.Drawing.Image)
        Me.btnSEG.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSEG.ForeColor = System.Drawing.Color.White
        Me.btnSEG.Location = New System.Drawing.Point(16, 292)
        Me.btnSEG.Name = "btnSEG"
        Me.btnSEG.Size = New System.Drawing.Size(120, 24)
        Me.btnSEG.TabIndex = 19
        Me.btnSEG.Text = "Seguridad"
        Me.btnSEG.UseVisualStyleBackColor = False
        '
        'btnIDE
        '
        Me.btnIDE.BackColor = System.Drawing.SystemColors.Control
        Me.btnIDE.BackgroundImage = CType(resources.GetObject("btnIDE.BackgroundImage"), System.Drawing.Image)
        Me.btnIDE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnIDE.ForeColor = System.Drawing.Color.White
        Me.btnIDE.Location = New System.Drawing.Point(16, 142)
        Me.btnIDE.Name = "btnIDE"
        Me.btnIDE.Size = New System.Drawing.Size(120, 24)
        Me.btnIDE.TabIndex = 6
        Me.btnIDE.Text = "Identifica depósitos"
        Me.btnIDE.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnAUD)
        Me.GroupBox2.Controls.Add(Me.btnANR)
        Me.GroupBox2.Controls.Add(Me.btnPRE)
        Me.GroupBox2.Controls.Add(Me.btnPDP)
        Me.GroupBox2.Controls.Add(Me.btnIAR)
        Me.GroupBox2.Controls.Add(Me.btnINV)
        Me.GroupBox2.Controls.Add(Me.btnORD)
        Me.GroupBox2.Controls.Add(Me.btnCOM)
        Me.GroupBox2.Controls.Add(Me.btnPRU)
        Me.GroupBox2.Controls.Add(Me.btnFAC)
        Me.GroupBox2.Controls.Add(Me.btnPOL)
        Me.GroupBox2.Location = New System.Drawing.Point(168, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(152, 348)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sistemas de Operación"
        '
        'btnAUD
        '
        Me.btnAUD.BackColor = System.Drawing.SystemColors.Control
        Me.btnAUD.BackgroundImage = CType(resources.GetObject("btnAUD.BackgroundImage"), System.Drawing.Image)
        Me.btnAUD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAUD.ForeColor = System.Drawing.Color.White
        Me.btnAUD.Location = New System.Drawing.Point(16, 242)
        Me.btnAUD.Name = "btnAUD"
        Me.btnAUD.Size = New System.Drawing.Size(120, 24)
        Me.btnAUD.TabIndex = 70
        Me.btnAUD.Text = "Auditoria operación"
        Me.btnAUD.UseVisualStyleBackColor = False
        '
        'btnANR
        '
        Me.btnANR.BackColor = System.Drawing.SystemColors.Control
        Me.btnANR.BackgroundImage = CType(resources.GetObject("btnANR.BackgroundImage"), System.Drawing.Image)
        Me.btnANR.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnANR.ForeColor = System.Drawing.Color.White
        Me.btnANR.Location = New System.Drawing.Point(16, 117)
        Me.btnANR.Name = "btnANR"
        Me.btnANR.Size = New System.Drawing.Size(120, 24)
        Me.btnANR.TabIndex = 17
        Me.btnANR.Text = "Análisis rendimiento"
        Me.btnANR.UseVisualStyleBackColor = False
        '
        'btnPRE
        '
        Me.btnPRE.BackColor = System.Drawing.SystemColors.Control
        Me.btnPRE.BackgroundImage = CType(resources.GetObject("btnPRE.BackgroundImage"), System.Drawing.Image)
        Me.btnPRE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPRE.ForeColor = System.Drawing.Color.White
        Me.btnPRE.Location = New System.Drawing.Point(16, 217)
        Me.btnPRE.Name = "btnPRE"
        Me.btnPRE.Size = New System.Drawing.Size(120, 24)
        Me.btnPRE.TabIndex = 16
        Me.btnPRE.Text = "Presupuestos"
        Me.btnPRE.UseVisualStyleBackColor = False
        '
        'btnPDP
        '
        Me.btnPDP.BackColor = System.Drawing.SystemColors.Control
        Me.btnPDP.BackgroundImage = CType(resources.GetObject("btnPDP.BackgroundImage"), System.Drawing.Image)
        Me.btnPDP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPDP.ForeColor = System.Drawing.Color.White
        Me.btnPDP.Location = New System.Drawing.Point(16, 142)
        Me.btnPDP.Name = "btnPDP"
        Me.btnPDP.Size = New System.Drawing.Size(120, 24)
        Me.btnPDP.TabIndex = 15
        Me.btnPDP.Text = "Prog de producción"
        Me.btnPDP.UseVisualStyleBackColor = False
        '
        'btnIAR
        '
        Me.btnIAR.BackColor = System.Drawing.SystemColors.Control
        Me.btnIAR.BackgroundImage = CType(resources.GetObject("btnIAR.BackgroundImage"), System.Drawing.Image)
        Me.btnIAR.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnIAR.ForeColor = System.Drawing.Color.White
        Me.btnIAR.Location = New System.Drawing.Point(16, 92)
        Me.btnIAR.Name = "btnIAR"
        Me.btnIAR.Size = New System.Drawing.Size(120, 24)
        Me.btnIAR.TabIndex = 14
        Me.btnIAR.Text = "Interfase Argus"
        Me.btnIAR.UseVisualStyleBackColor = False
        '
        'btnINV
        '
        Me.btnINV.BackColor = System.Drawing.SystemColors.Control
        Me.btnINV.BackgroundImage = CType(resources.GetObject("btnINV.BackgroundImage"), System.Drawing.Image)
        Me.btnINV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnINV.ForeColor = System.Drawing.Color.White
        Me.btnINV.Location = New System.Drawing.Point(16, 42)
        Me.btnINV.Name = "btnINV"
        Me.btnINV.Size = New System.Drawing.Size(120, 24)
        Me.btnINV.TabIndex = 13
        Me.btnINV.Text = "Inventarios"
        Me.btnINV.UseVisualStyleBackColor = False
        '
        'btnORD
        '
        Me.btnORD.BackColor = System.Drawing.SystemColors.Control
        Me.btnORD.BackgroundImage = CType(resources.GetObject("btnORD.BackgroundImage"), System.Drawing.Image)
        Me.btnORD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnORD.ForeColor = System.Drawing.Color.White
        Me.btnORD.Location = New System.Drawing.Point(16, 167)
        Me.btnORD.Name = "btnORD"
        Me.btnORD.Size = New System.Drawing.Size(120, 24)
        Me.btnORD.TabIndex = 12
        Me.btnORD.Text = "Ordenes de compra"
        Me.btnORD.UseVisualStyleBackColor = False
        '
        'btnCOM
        '
        Me.btnCOM.BackColor = System.Drawing.SystemColors.Control
        Me.btnCOM.BackgroundImage = CType(resources.GetObject("btnCOM.BackgroundImage"), System.Drawing.Image)
        Me.btnCOM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCOM.ForeColor = System.Drawing.Color.White
        Me.btnCOM.Location = New System.Drawing.Point(16, 67)
        Me.btnCOM.Name = "btnCOM"
        Me.btnCOM.Size = New System.Drawing.Size(120, 24)
        Me.btnCOM.TabIndex = 11
        Me.btnCOM.Text = "Compras"
        Me.btnCOM.UseVisualStyleBackColor = False
        '
        'btnPRU
        '
        Me.btnPRU.BackColor = System.Drawing.SystemColors.Control
        Me.btnPRU.BackgroundImage = CType(resources.GetObject("btnPRU.BackgroundImage"), System.Drawing.Image)
        Me.btnPRU.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPRU.ForeColor = System.Drawing.Color.White
        Me.btnPRU.Location = New System.Drawing.Point(16, 17)
        Me.btnPRU.Name = "btnPRU"
        Me.btnPRU.Size = New System.Drawing.Size(120, 24)
        Me.btnPRU.TabIndex = 10
        Me.btnPRU.Text = "Costos"
        Me.btnPRU.UseVisualStyleBackColor = False
        '
        'btnFAC
        '
        Me.btnFAC.BackColor = System.Drawing.SystemColors.Control
        Me.btnFAC.BackgroundImage = CType(resources.GetObject("btnFAC.BackgroundImage"), System.Drawing.Image)
        Me.btnFAC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFAC.ForeColor = System.Drawing.Color.White
        Me.btnFAC.Location = New System.Drawing.Point(16, 192)
        Me.btnFAC.Name = "btnFAC"
        Me.btnFAC.Size = New System.Drawing.Size(120, 24)
        Me.btnFAC.TabIndex = 3
        Me.btnFAC.Text = "Facturación"
        Me.btnFAC.UseVisualStyleBackColor = False
        '
        'btnPOL
        '
        Me.btnPOL.BackColor = System.Drawing.SystemColors.Control
        Me.btnPOL.BackgroundImage = CType(resources.GetObject("btnPOL.BackgroundImage"), System.Drawing.Image)
        Me.btnPOL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPOL.ForeColor = System.Drawing.Color.White
        Me.btnPOL.Location = New System.Drawing.Point(16, 267)
        Me.btnPOL.Name = "btnPOL"
        Me.btnPOL.Size = New System.Drawing.Size(120, 24)
        Me.btnPOL.TabIndex = 0
        Me.btnPOL.Text = "Control de Servicios"
        Me.btnPOL.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnDot)
        Me.GroupBox5.Controls.Add(Me.btnAFI)
        Me.GroupBox5.Controls.Add(Me.btnACT)
        Me.GroupBox5.Controls.Add(Me.btnNOM)
        Me.GroupBox5.Controls.Add(Me.btnIDE)
        Me.GroupBox5.Controls.Add(Me.btnCBA)
        Me.GroupBox5.Controls.Add(Me.btnCXP)
        Me.GroupBox5.Controls.Add(Me.btnCXC)
        Me.GroupBox5.Controls.Add(Me.btnCHP)
        Me.GroupBox5.Controls.Add(Me.btnCNT)
        Me.GroupBox5.Controls.Add(Me.btnSEG)
        Me.GroupBox5.Controls.Add(Me.btnEYS)
        Me.GroupBox5.Location = New System.Drawing.Point(328, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(152, 348)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Sistemas Administrativos"
        '
        'btnDot
        '
        Me.btnDot.BackColor = System.Drawing.SystemColors.Control
        Me.btnDot.BackgroundImage = CType(resources.GetObject("btnDot.BackgroundImage"), System.Drawing.Image)
        Me.btnDot.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDot.ForeColor = System.Drawing.Color.White
        Me.btnDot.Location = New System.Drawing.Point(16, 267)
        Me.btnDot.Name = "btnDot"
        Me.btnDot.Size = New System.Drawing.Size(120, 24)
        Me.btnDot.TabIndex = 29
        Me.btnDot.Text = "Diot"
        Me.btnDot.UseVisualStyleBackColor = False
        '
        'btnAFI
        '
        Me.btnAFI.BackColor = System.Drawing.SystemColors.Control
        Me.btnAFI.BackgroundImage = CType(resources.GetObject("btnAFI.BackgroundImage"), System.Drawing.Image)
        Me.btnAFI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAFI.ForeColor = System.Drawing.Color.White
        Me.btnAFI.Location = New System.Drawing.Point(16, 217)
        Me.btnAFI.Name = "btnAFI"
        Me.btnAFI.Size = New System.Drawing.Size(120, 24)
        Me.btnAFI.TabIndex = 27
        Me.btnAFI.Text = "Análisis financiero"
        Me.btnAFI.UseVisualStyleBackColor = False
        '
        'btnACT
        '
        Me.btnACT.BackColor = System.Drawing.SystemColors.Control
        Me.btnACT.BackgroundImage = CType(resources.GetObject("btnACT.BackgroundImage"), System.Drawing.Image)
        Me.btnACT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnACT.ForeColor = System.Drawing.Color.White
        Me.btnACT.Location = New System.Drawing.Point(16, 192)
        Me.btnACT.Name = "btnACT"
        Me.btnACT.Size = New System.Drawing.Size(120, 24)
        Me.btnACT.TabIndex = 26
        Me.btnACT.Text = "Activos fijos"
        Me.btnACT.UseVisualStyleBackColor = False
        '
        'btnNOM
        '
        Me.btnNOM.BackColor = System.Drawing.SystemColors.Control
        Me.btnNOM.BackgroundImage = CType(resources.GetObject("btnNOM.BackgroundImage"), System.Drawing.Image)
        Me.btnNOM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNOM.ForeColor = System.Drawing.Color.White
        Me.btnNOM.Location = New System.Drawing.Point(16, 167)
        Me.btnNOM.Name = "btnNOM"
        Me.btnNOM.Size = New System.Drawing.Size(120, 24)
        Me.btnNOM.TabIndex = 25
        Me.btnNOM.Text = "Nomina"
        Me.btnNOM.UseVisualStyleBackColor = False
        '
        'btnCBA
        '
        Me.btnCBA.BackColor = System.Drawing.SystemColors.Control
        Me.btnCBA.BackgroundImage = CType(resources.GetObject("btnCBA.BackgroundImage"), System.Drawing.Image)
        Me.btnCBA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCBA.ForeColor = System.Drawing.Color.White
        Me.btnCBA.Location = New System.Drawing.Point(16, 117)
        Me.btnCBA.Name = "btnCBA"
        Me.btnCBA.Size = New System.Drawing.Size(120, 24)
        Me.btnCBA.TabIndex = 24
        Me.btnCBA.Text = "Conciliación bancos"
        Me.btnCBA.UseVisualStyleBackColor = False
        '
        'btnCXP
        '
        Me.btnCXP.BackColor = System.Drawing.SystemColors.Control
        Me.btnCXP.BackgroundImage = CType(resources.GetObject("btnCXP.BackgroundImage"), System.Drawing.Image)
        Me.btnCXP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCXP.ForeColor = System.Drawing.Color.White
        Me.btnCXP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCXP.Location = New System.Drawing.Point(16, 92)
        Me.btnCXP.Name = "btnCXP"
        Me.btnCXP.Size = New System.Drawing.Size(120, 24)
        Me.btnCXP.TabIndex = 23
        Me.btnCXP.Text = "Cuentas por pagar"
        Me.btnCXP.UseVisualStyleBackColor = False
        '
        'btnCXC
        '
        Me.btnCXC.BackColor = System.Drawing.SystemColors.Control
        Me.btnCXC.BackgroundImage = CType(resources.GetObject("btnCXC.BackgroundImage"), System.Drawing.Image)
        Me.btnCXC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCXC.ForeColor = System.Drawing.Color.White
        Me.btnCXC.Location = New System.Drawing.Point(16, 67)
        Me.btnCXC.Name = "btnCXC"
        Me.btnCXC.Size = New System.Drawing.Size(120, 24)
        Me.btnCXC.TabIndex = 22
        Me.btnCXC.Text = "Cuentas por cobrar"
        Me.btnCXC.UseVisualStyleBackColor = False
        '
        'btnCHP
        '
        Me.btnCHP.BackColor = System.Drawing.SystemColors.Control
        Me.btnCHP.BackgroundImage = CType(resources.GetObject("btnCHP.BackgroundImage"), System.Drawing.Image)
        Me.btnCHP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCHP.ForeColor = System.Drawing.Color.White
        Me.btnCHP.Location = New System.Drawing.Point(16, 42)
        Me.btnCHP.Name = "btnCHP"
        Me.btnCHP.Size = New System.Drawing.Size(120, 24)
        Me.btnCHP.TabIndex = 21
        Me.btnCHP.Text = "Cheques póliza"
        Me.btnCHP.UseVisualStyleBackColor = False
        '
        'btnCNT
        '
        Me.btnCNT.BackColor = System.Drawing.SystemColors.Control
        Me.btnCNT.BackgroundImage = CType(resources.GetObject("btnCNT.BackgroundImage"), System.Drawing.Image)
        Me.btnCNT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCNT.ForeColor = System.Drawing.Color.White
        Me.btnCNT.Location = New System.Drawing.Point(16, 17)
        Me.btnCNT.Name = "btnCNT"
        Me.btnCNT.Size = New System.Drawing.Size(120, 24)
        Me.btnCNT.TabIndex = 20
        Me.btnCNT.Text = "Contabilidad"
        Me.btnCNT.UseVisualStyleBackColor = False
        '
        'btnEYS
        '
        Me.btnEYS.BackColor = System.Drawing.SystemColors.Control
        Me.btnEYS.BackgroundImage = CType(resources.GetObject("btnEYS.BackgroundImage"), System.Drawing.Image)
        Me.btnEYS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEYS.ForeColor = System.Drawing.Color.White
        Me.btnEYS.Location = New System.Drawing.Point(16, 242)
        Me.btnEYS.Name = "btnEYS"
        Me.btnEYS.Size = New System.Drawing.Size(120, 24)
        Me.btnEYS.TabIndex = 28
        Me.btnEYS.Text = "Entradas y Salidas"
        Me.btnEYS.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnCrearVvsft)
        Me.GroupBox3.Controls.Add(Me.btnUti)
        Me.GroupBox3.Controls.Add(Me.btnPps)
        Me.GroupBox3.Controls.Add(Me.btnPdf)
        Me.GroupBox3.Controls.Add(Me.btnAdm)
        Me.GroupBox3.Controls.Add(Me.btnOpe)
        Me.GroupBox3.Controls.Add(Me.btnVta)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 460)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(472, 48)
        Me.GroupBox3.TabIndex = 19
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Respaldar en Servidor Orion SQL"
        '
        'btnCrearVvsft
        '
        Me.btnCrearVvsft.BackColor = System.Drawing.SystemColors.Control
        Me.btnCrearVvsft.BackgroundImage = CType(resources.GetObject("btnCrearVvsft.BackgroundImage"), System.Drawing.Image)
        Me.btnCrearVvsft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCrearVvsft.ForeColor = System.Drawing.Color.White
        Me.btnCrearVvsft.Location = New System.Drawing.Point(268, 17)
        Me.btnCrearVvsft.Name = "btnCrearVvsft"
        Me.btnCrearVvsft.Size = New System.Drawing.Size(71, 24)
        Me.btnCrearVvsft.TabIndex = 8
        Me.btnCrearVvsft.Text = "Crear Vvsft"
        Me.ToolTip1.SetToolTip(Me.btnCrearVvsft, "Crear Vvsft")
        Me.btnCrearVvsft.UseVisualStyleBackColor = False
        '
        'btnUti
        '
        Me.btnUti.BackColor = System.Drawing.SystemColors.Control
        Me.btnUti.BackgroundImage = CType(resources.GetObject("btnUti.BackgroundImage"), System.Drawing.Image)
        Me.btnUti.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUti.ForeColor = System.Drawing.Color.White
        Me.btnUti.Location = New System.Drawing.Point(211, 17)
        Me.btnUti.Name = "btnUti"
        Me.btnUti.Size = New System.Drawing.Size(56, 24)
        Me.btnUti.TabIndex = 7
        Me.btnUti.Text = "Utilerias"
        Me.btnUti.UseVisualStyleBackColor = False
        '
        'btnPps
        '
        Me.btnPps.BackgroundImage = CType(resources.GetObject("btnPps.BackgroundImage"), System.Drawing.Image)
        Me.btnPps.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPps.Location = New System.Drawing.Point(416, 17)
        Me.btnPps.Name = "btnPps"
        Me.btnPps.Size = New System.Drawing.Size(40, 24)
        Me.btnPps.TabIndex = 5
        Me.btnPps.Text = "Pps"
        '
        'btnPdf
        '
        Me.btnPdf.BackgroundImage = CType(resources.GetObject("btnPdf.BackgroundImage"), System.Drawing.Image)
        Me.btnPdf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPdf.Location = New System.Drawing.Point(370, 17)
        Me.btnPdf.Name = "btnPdf"
        Me.btnPdf.Size = New System.Drawing.Size(40, 24)
        Me.btnPdf.TabIndex = 4
        Me.btnPdf.Text = "Pdf"
        '
        'btnAdm
        '
        Me.btnAdm.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdm.BackgroundImage = CType(resources.GetObject("btnAdm.BackgroundImage"), System.Drawing.Image)
        Me.btnAdm.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAdm.ForeColor = System.Drawing.Color.White
        Me.btnAdm.Location = New System.Drawing.Point(122, 17)
        Me.btnAdm.Name = "btnAdm"
        Me.btnAdm.Size = New System.Drawing.Size(88, 24)
        Me.btnAdm.TabIndex = 3
        Me.btnAdm.Text = "Administración"
        Me.btnAdm.UseVisualStyleBackColor = False
        '
        'btnOpe
        '
        Me.btnOpe.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpe.BackgroundImage = CType(resources.GetObject("btnOpe.BackgroundImage"), System.Drawing.Image)
        Me.btnOpe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOpe.ForeColor = System.Drawing.Color.White
        Me.btnOpe.Location = New System.Drawing.Point(57, 17)
        Me.btnOpe.Name = "btnOpe"
        Me.btnOpe.Size = New System.Drawing.Size(64, 24)
        Me.btnOpe.TabIndex = 1
        Me.btnOpe.Text = "Operación"
        Me.btnOpe.UseVisualStyleBackColor = False
        '
        'btnVta
        '
        Me.btnVta.BackColor = System.Drawing.SystemColors.Control
        Me.btnVta.BackgroundImage = CType(resources.GetObject("btnVta.BackgroundImage"), System.Drawing.Image)
        Me.btnVta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnVta.Location = New System.Drawing.Point(8, 17)
        Me.btnVta.Name = "btnVta"
        Me.btnVta.Size = New System.Drawing.Size(48, 24)
        Me.btnVta.TabIndex = 2
        Me.btnVta.Text = "Ventas"
        Me.btnVta.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnVer)
        Me.GroupBox1.Controls.Add(Me.btnSol)
        Me.GroupBox1.Controls.Add(Me.btnLic)
        Me.GroupBox1.Controls.Add(Me.btnTel)
        Me.GroupBox1.Controls.Add(Me.btnVen)
        Me.GroupBox1.Controls.Add(Me.btnIbd)
        Me.GroupBox1.Controls.Add(Me.btnKey)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 362)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(464, 92)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        '
        'btnVer
        '
        Me.btnVer.BackColor = System.Drawing.SystemColors.Control
        Me.btnVer.BackgroundImage = CType(resources.GetObject("btnVer.BackgroundImage"), System.Drawing.Image)
        Me.btnVer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnVer.ForeColor = System.Drawing.Color.White
        Me.btnVer.Location = New System.Drawing.Point(16, 62)
        Me.btnVer.Name = "btnVer"
        Me.btnVer.Size = New System.Drawing.Size(120, 24)
        Me.btnVer.TabIndex = 68
        Me.btnVer.Text = "Actualizar Software"
        Me.btnVer.UseVisualStyleBackColor = False
        '
        'btnSol
        '
        Me.btnSol.BackColor = System.Drawing.SystemColors.Control
        Me.btnSol.BackgroundImage = CType(resources.GetObject("btnSol.BackgroundImage"), System.Drawing.Image)
        Me.btnSol.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSol.ForeColor = System.Drawing.Color.White
        Me.btnSol.Location = New System.Drawing.Point(176, 37)
        Me.btnSol.Name = "btnSol"
        Me.btnSol.Size = New System.Drawing.Size(120, 24)
        Me.btnSol.TabIndex = 67
        Me.btnSol.Text = "Solicitud Sistemas"
        Me.btnSol.UseVisualStyleBackColor = False
        '
        'btnLic
        '
        Me.btnLic.BackColor = System.Drawing.SystemColors.Control
        Me.btnLic.BackgroundImage = CType(resources.GetObject("btnLic.BackgroundImage"), System.Drawing.Image)
        Me.btnLic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLic.ForeColor = System.Drawing.Color.White
        Me.btnLic.Location = New System.Drawing.Point(176, 12)
        Me.btnLic.Name = "btnLic"
        Me.btnLic.Size = New System.Drawing.Size(120, 24)
        Me.btnLic.TabIndex = 66
        Me.btnLic.Text = "Solicitud Licencias"
        Me.btnLic.UseVisualStyleBackColor = False
        '
        'btnTel
        '
        Me.btnTel.BackColor = System.Drawing.SystemColors.Control
        Me.btnTel.BackgroundImage = CType(resources.GetObject("btnTel.BackgroundImage"), System.Drawing.Image)
        Me.btnTel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTel.ForeColor = System.Drawing.Color.White
        Me.btnTel.Location = New System.Drawing.Point(336, 12)
        Me.btnTel.Name = "btnTel"
        Me.btnTel.Size = New System.Drawing.Size(120, 24)
        Me.btnTel.TabIndex = 65
        Me.btnTel.Text = "Asesoria Telefónica"
        Me.btnTel.UseVisualStyleBackColor = False
        '
        'btnVen
        '
        Me.btnVen.BackColor = System.Drawing.SystemColors.Control
        Me.btnVen.BackgroundImage = CType(resources.GetObject("btnVen.BackgroundImage"), System.Drawing.Image)
        Me.btnVen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnVen.ForeColor = System.Drawing.Color.White
        Me.btnVen.Location = New System.Drawing.Point(336, 37)
        Me.btnVen.Name = "btnVen"
        Me.btnVen.Size = New System.Drawing.Size(120, 24)
        Me.btnVen.TabIndex = 64
        Me.btnVen.Text = "Ventas"
        Me.btnVen.UseVisualStyleBackColor = False
        '
        'btnIbd
        '
        Me.btnIbd.BackColor = System.Drawing.SystemColors.Control
        Me.btnIbd.BackgroundImage = CType(resources.GetObject("btnIbd.BackgroundImage"), System.Drawing.Image)
        Me.btnIbd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnIbd.ForeColor = System.Drawing.Color.White
        Me.btnIbd.Location = New System.Drawing.Point(16, 37)
        Me.btnIbd.Name = "btnIbd"
        Me.btnIbd.Size = New System.Drawing.Size(120, 24)
        Me.btnIbd.TabIndex = 63
        Me.btnIbd.Text = "Utilerias de BD SQL"
        Me.btnIbd.UseVisualStyleBackColor = False
        '
        'btnKey
        '
        Me.btnKey.BackColor = System.Drawing.SystemColors.Control
        Me.btnKey.BackgroundImage = CType(resources.GetObject("btnKey.BackgroundImage"), System.Drawing.Image)
        Me.btnKey.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnKey.ForeColor = System.Drawing.Color.White
        Me.btnKey.Location = New System.Drawing.Point(16, 12)
        Me.btnKey.Name = "btnKey"
        Me.btnKey.Size = New System.Drawing.Size(120, 24)
        Me.btnKey.TabIndex = 62
        Me.btnKey.Text = "Autorizar Licencia"
        Me.btnKey.UseVisualStyleBackColor = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtLics)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.txtSrv)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.txtBd)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.txtDoc)
        Me.GroupBox6.Controls.Add(Me.txtUti)
        Me.GroupBox6.Controls.Add(Me.txtSft)
        Me.GroupBox6.Controls.Add(Me.txtSql)
        Me.GroupBox6.Controls.Add(Me.txtUsr)
        Me.GroupBox6.Location = New System.Drawing.Point(65, 514)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(415, 108)
        Me.GroupBox6.TabIndex = 21
        Me.GroupBox6.TabStop = False
        '
        'txtLics
        '
        Me.txtLics.Location = New System.Drawing.Point(247, 74)
        Me.txtLics.MaxLength = 10
        Me.txtLics.Name = "txtLics"
        Me.txtLics.Size = New System.Drawing.Size(80, 20)
        Me.txtLics.TabIndex = 16
        Me.txtLics.Text = "SSLics"
        Me.ToolTip1.SetToolTip(Me.txtLics, "Password Servicios")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(247, 59)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 15)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Licencias"
        Me.ToolTip1.SetToolTip(Me.Label9, "Password Servicios")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(167, 59)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 15)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Servicios"
        Me.ToolTip1.SetToolTip(Me.Label8, "Password Servicios")
        '
        'txtSrv
        '
        Me.txtSrv.Location = New System.Drawing.Point(167, 74)
        Me.txtSrv.MaxLength = 10
        Me.txtSrv.Name = "txtSrv"
        Me.txtSrv.Size = New System.Drawing.Size(80, 20)
        Me.txtSrv.TabIndex = 6
        Me.txtSrv.Text = "SSSV"
        Me.ToolTip1.SetToolTip(Me.txtSrv, "Password Servicios")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(87, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 15)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Bases datos"
        Me.ToolTip1.SetToolTip(Me.Label7, "Password Bases de Datos")
        '
        'txtBd
        '
        Me.txtBd.Location = New System.Drawing.Point(87, 74)
        Me.txtBd.MaxLength = 10
        Me.txtBd.Name = "txtBd"
        Me.txtBd.Size = New System.Drawing.Size(80, 20)
        Me.txtBd.TabIndex = 5
        Me.txtBd.Text = "SSBD"
        Me.ToolTip1.SetToolTip(Me.txtBd, "Password Bases de Datos")
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(7, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(400, 15)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "PASSWORDS:  Se graban en ss.dat de Servidor SQL ORION"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label6, "Passwords")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(327, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 15)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "BD Sql"
        Me.ToolTip1.SetToolTip(Me.Label5, "Password Base de datos Sql")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(247, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Utilerias"
        Me.ToolTip1.SetToolTip(Me.Label4, "Password utilerias")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(167, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Software"
        Me.ToolTip1.SetToolTip(Me.Label3, "Password software")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(87, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Documentos"
        Me.ToolTip1.SetToolTip(Me.Label2, "Password documentacion")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 15)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Usuario"
        Me.ToolTip1.SetToolTip(Me.Label1, "Usuario File Server")
        '
        'txtDoc
        '
        Me.txtDoc.Location = New System.Drawing.Point(87, 39)
        Me.txtDoc.MaxLength = 10
        Me.txtDoc.Name = "txtDoc"
        Me.txtDoc.Size = New System.Drawing.Size(80, 20)
        Me.txtDoc.TabIndex = 1
        Me.txtDoc.Text = "DOCS"
        Me.ToolTip1.SetToolTip(Me.txtDoc, "Password documentacion")
        '
        'txtUti
        '
        Me.txtUti.Location = New System.Drawing.Point(247, 39)
        Me.txtUti.MaxLength = 10
        Me.txtUti.Name = "txtUti"
        Me.txtUti.Size = New System.Drawing.Size(80, 20)
        Me.txtUti.TabIndex = 3
        Me.txtUti.Text = "SSUT"
        Me.ToolTip1.SetToolTip(Me.txtUti, "Password utilerias")
        '
        'txtSft
        '
        Me.txtSft.Location = New System.Drawing.Point(167, 39)
        Me.txtSft.MaxLength = 10
        Me.txtSft.Name = "txtSft"
        Me.txtSft.Size = New System.Drawing.Size(80, 20)
        Me.txtSft.TabIndex = 2
        Me.txtSft.Text = "SSSF"
        Me.ToolTip1.SetToolTip(Me.txtSft, "Password software")
        '
        'txtSql
        '
        Me.txtSql.Location = New System.Drawing.Point(327, 39)
        Me.txtSql.MaxLength = 10
        Me.txtSql.Name = "txtSql"
        Me.txtSql.Size = New System.Drawing.Size(80, 20)
        Me.txtSql.TabIndex = 4
        Me.txtSql.Text = "CLAVESQL"
        Me.ToolTip1.SetToolTip(Me.txtSql, "Password Base de datos Sql")
        '
        'txtUsr
        '
        Me.txtUsr.Location = New System.Drawing.Point(7, 39)
        Me.txtUsr.MaxLength = 10
        Me.txtUsr.Name = "txtUsr"
        Me.txtUsr.Size = New System.Drawing.Size(80, 20)
        Me.txtUsr.TabIndex = 0
        Me.txtUsr.Text = "ORION"
        Me.ToolTip1.SetToolTip(Me.txtUsr, "Usuario File Server")
        '
        'btnSS
        '
        Me.btnSS.BackColor = System.Drawing.SystemColors.Control
        Me.btnSS.BackgroundImage = CType(resources.GetObject("btnSS.BackgroundImage"), System.Drawing.Image)
        Me.btnSS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSS.ForeColor = System.Drawing.Color.White
        Me.btnSS.Location = New System.Drawing.Point(8, 523)
        Me.btnSS.Name = "btnSS"
        Me.btnSS.Size = New System.Drawing.Size(51, 50)
        Me.btnSS.TabIndex = 22
        Me.btnSS.Text = "ss.dat"
        Me.ToolTip1.SetToolTip(Me.btnSS, "Grabar ss.dat en Servidor SQL ORION")
        Me.btnSS.UseVisualStyleBackColor = False
        '
        'btnVvsft
        '
        Me.btnVvsft.BackgroundImage = CType(resources.GetObject("btnVvsft.BackgroundImage"), System.Drawing.Image)
        Me.btnVvsft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnVvsft.Location = New System.Drawing.Point(435, 644)
        Me.btnVvsft.Name = "btnVvsft"
        Me.btnVvsft.Size = New System.Drawing.Size(45, 25)
        Me.btnVvsft.TabIndex = 23
        Me.btnVvsft.Text = "vvSft"
        Me.btnVvsft.UseVisualStyleBackColor = True
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 644)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 157
        Me.PicLogo.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(489, 671)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.btnVvsft)
        Me.Controls.Add(Me.btnSS)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Para uso exclusivo de Sistemas Orion - Crear archivo vSft.dat"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAvt As System.Windows.Forms.Button
    Friend WithEvents btnCER As System.Windows.Forms.Button
    Friend WithEvents btnCNR As System.Windows.Forms.Button
    Friend WithEvents btnIDE As System.Windows.Forms.Button
    Friend WithEvents btnCSD As System.Windows.Forms.Button
    Friend WithEvents btnRFC As System.Windows.Forms.Button
    Friend WithEvents btnVIP As System.Windows.Forms.Button
    Friend WithEvents btnANV As System.Windows.Forms.Button
    Friend WithEvents btnPOS As System.Windows.Forms.Button
    Friend WithEvents btnBRA As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAUD As System.Windows.Forms.Button
    Friend WithEvents btnANR As System.Windows.Forms.Button
    Friend WithEvents btnPRE As System.Windows.Forms.Button
    Friend WithEvents btnPDP As System.Windows.Forms.Button
    Friend WithEvents btnIAR As System.Windows.Forms.Button
    Friend WithEvents btnORD As System.Windows.Forms.Button
    Friend WithEvents btnCOM As System.Windows.Forms.Button
    Friend WithEvents btnPRU As System.Windows.Forms.Button
    Friend WithEvents btnFAC As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAFI As System.Windows.Forms.Button
    Friend WithEvents btnACT As System.Windows.Forms.Button
    Friend WithEvents btnNOM As System.Windows.Forms.Button
    Friend WithEvents btnCBA As System.Windows.Forms.Button
    Friend WithEvents btnCXP As System.Windows.Forms.Button
    Friend WithEvents btnCXC As System.Windows.Forms.Button
    Friend WithEvents btnCNT As System.Windows.Forms.Button
    Friend WithEvents btnEYS As System.Windows.Forms.Button
    Friend WithEvents btnSEG As System.Windows.Forms.Button
    Friend WithEvents btnCHP As System.Windows.Forms.Button
    Friend WithEvents btnPOL As System.Windows.Forms.Button
    Friend WithEvents btnINV As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOpe As System.Windows.Forms.Button
    Friend WithEvents btnVta As System.Windows.Forms.Button
    Friend WithEvents btnAdm As System.Windows.Forms.Button
    Friend WithEvents btnPdf As System.Windows.Forms.Button
    Friend WithEvents btnPps As System.Windows.Forms.Button
    Friend WithEvents btnUti As System.Windows.Forms.Button
    Friend WithEvents btnSis As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnKey As System.Windows.Forms.Button
    Friend WithEvents btnIbd As System.Windows.Forms.Button
    Friend WithEvents btnLic As System.Windows.Forms.Button
    Friend WithEvents btnTel As System.Windows.Forms.Button
    Friend WithEvents btnVen As System.Windows.Forms.Button
    Friend WithEvents btnSol As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtUti As System.Windows.Forms.TextBox
    Friend WithEvents txtSft As System.Windows.Forms.TextBox
    Friend WithEvents txtSql As System.Windows.Forms.TextBox
    Friend WithEvents txtUsr As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDoc As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSS As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBd As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSrv As System.Windows.Forms.TextBox
    Friend WithEvents txtLics As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnVvsft As System.Windows.Forms.Button
    Friend WithEvents btnVer As System.Windows.Forms.Button
    Friend WithEvents btnCrearVvsft As System.Windows.Forms.Button
    Friend WithEvents btnLis As System.Windows.Forms.Button
    Friend WithEvents btnRec As System.Windows.Forms.Button
    Friend WithEvents btnPdv As System.Windows.Forms.Button
    Friend WithEvents btnCrt As System.Windows.Forms.Button
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnDot As System.Windows.Forms.Button

End Class
