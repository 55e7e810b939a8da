Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.Math


Partial Public Class frmMan_ConsultarVtasEmp
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMan_ConsultarVtasEmp))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblImp = New System.Windows.Forms.Label
        Me.lblVta = New System.Windows.Forms.Label
        Me.lblAju = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblTot = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblPor = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblProp = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblCobNet = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblTotVta = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lblAbierto = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblVentas = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblComprobado = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.lblCamb = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbl92 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblDep = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lbl91 = New System.Windows.Forms.Label
        Me.Efectivo = New System.Windows.Forms.Label
        Me.lbl93 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lbl97 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.lbl98 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.lbl99 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.lblVentaNeta = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.lblIvaTotal = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.lblVentaTotal = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.lblDoc = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblCanc = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblPrmCli = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblCli = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.lblPorcIva = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCla5 = New System.Windows.Forms.Label
        Me.lblCla5 = New System.Windows.Forms.Label
        Me.txtCla4 = New System.Windows.Forms.Label
        Me.lblCla4 = New System.Windows.Forms.Label
        Me.txtCla3 = New System.Windows.Forms.Label
        Me.lblCla3 = New System.Windows.Forms.Label
        Me.txtCla2 = New System.Windows.Forms.Label
        Me.lblCla2 = New System.Windows.Forms.Label
        Me.txtCla1 = New System.Windows.Forms.Label
        Me.lblCla1 = New System.Windows.Forms.Label
        Me.lblCor1 = New System.Windows.Forms.Label
        Me.lblCor2 = New System.Windows.Forms.Label
        Me.lblCor3 = New System.Windows.Forms.Label
        Me.lblCor4 = New System.Windows.Forms.Label
        Me.lblCor5 = New System.Windows.Forms.Label
        Me.lblCobradoNeto = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblCortesias = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.lblComp = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.lblPco1 = New System.Windows.Forms.Label
        Me.lblPco2 = New System.Windows.Forms.Label
        Me.lblPco3 = New System.Windows.Forms.Label
        Me.lblPco4 = New System.Windows.Forms.Label
        Me.lblPco5 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtLoc = New System.Windows.Forms.TextBox
        Me.lblImpAnt = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.LblTotVenta = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.lblTotCor = New System.Windows.Forms.Label
        Me.lblTotClaCon = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.lblCobNeto = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblEntEfe = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.lblSalEfe = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.lblTotEntSal = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.lblTotComp = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.lblCob = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.grdPlu = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.ClaveP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.DescP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Porc = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Import = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Cant = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Ajustes = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.PorAju = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Total = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.grdPag = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.PluP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.NomP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.ImpP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.CanP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.grdPag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.Imprimir})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(854, 28)
        Me.tbaPrincipal.TabIndex = 64
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 1
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(88, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Iva"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Iva")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Ventas Hoy"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label6, "Ventas de hoy")
        '
        'lblImp
        '
        Me.lblImp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblImp.Location = New System.Drawing.Point(8, 24)
        Me.lblImp.Name = "lblImp"
        Me.lblImp.Size = New System.Drawing.Size(80, 16)
        Me.lblImp.TabIndex = 8
        Me.lblImp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblImp, "Ventas de hoy")
        '
        'lblVta
        '
        Me.lblVta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVta.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVta.ForeColor = System.Drawing.Color.Blue
        Me.lblVta.Location = New System.Drawing.Point(168, 352)
        Me.lblVta.Name = "lblVta"
        Me.lblVta.Size = New System.Drawing.Size(112, 32)
        Me.lblVta.TabIndex = 123
        Me.lblVta.Text = "28/03/2009"
        Me.lblVta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblVta, "Venta instalada")
        '
        'lblAju
        '
        Me.lblAju.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAju.Location = New System.Drawing.Point(8, 24)
        Me.lblAju.Name = "lblAju"
        Me.lblAju.Size = New System.Drawing.Size(80, 16)
        Me.lblAju.TabIndex = 10
        Me.lblAju.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblAju, "Cortesias y Descuentos")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Cortesias"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Cortesias y Descuentos")
        '
        'lblTot
        '
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTot.ForeColor = System.Drawing.Color.Blue
        Me.lblTot.Location = New System.Drawing.Point(128, 24)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(88, 16)
        Me.lblTot.TabIndex = 12
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTot, "Venta Neta")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(128, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 16)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Venta Neta"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Venta Neta")
        '
        'lblPor
        '
        Me.lblPor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPor.Location = New System.Drawing.Point(88, 24)
        Me.lblPor.Name = "lblPor"
        Me.lblPor.Size = New System.Drawing.Size(40, 16)
        Me.lblPor.TabIndex = 14
        Me.lblPor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPor, "Porcentaje de cortesias")
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(88, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Porc%"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label7, "Porcentaje de cortesias")
        '
        'lblProp
        '
        Me.lblProp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProp.ForeColor = System.Drawing.Color.Red
        Me.lblProp.Location = New System.Drawing.Point(88, 40)
        Me.lblProp.Name = "lblProp"
        Me.lblProp.Size = New System.Drawing.Size(80, 16)
        Me.lblProp.TabIndex = 34
        Me.lblProp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblProp, "Propina")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Propina"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Propina")
        '
        'lblCobNet
        '
        Me.lblCobNet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCobNet.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCobNet.Location = New System.Drawing.Point(88, 56)
        Me.lblCobNet.Name = "lblCobNet"
        Me.lblCobNet.Size = New System.Drawing.Size(80, 16)
        Me.lblCobNet.TabIndex = 32
        Me.lblCobNet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCobNet, "Cobrado Neto = Cobrado - Cambio - Propina")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(8, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Cobrado Neto"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label12, "Cobrado Neto")
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 16)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Cobrado"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label14, "Cobrado")
        '
        'lblTotVta
        '
        Me.lblTotVta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotVta.ForeColor = System.Drawing.Color.Black
        Me.lblTotVta.Location = New System.Drawing.Point(160, 24)
        Me.lblTotVta.Name = "lblTotVta"
        Me.lblTotVta.Size = New System.Drawing.Size(80, 16)
        Me.lblTotVta.TabIndex = 17
        Me.lblTotVta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotVta, "Ventas c/Iva")
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(160, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 16)
        Me.Label23.TabIndex = 16
        Me.Label23.Text = "Ventas c/Iva"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label23, "Venta c/Iva")
        '
        'lblAbierto
        '
        Me.lblAbierto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAbierto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAbierto.Location = New System.Drawing.Point(88, 40)
        Me.lblAbierto.Name = "lblAbierto"
        Me.lblAbierto.Size = New System.Drawing.Size(80, 16)
        Me.lblAbierto.TabIndex = 30
        Me.lblAbierto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblAbierto, "Abierto = Total ventas - Total comprobado")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "Abierto"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label15, "Abierto = Total ventas - Total comprobado")
        '
        'lblVentas
        '
        Me.lblVentas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVentas.ForeColor = System.Drawing.Color.Green
        Me.lblVentas.Location = New System.Drawing.Point(88, 8)
        Me.lblVentas.Name = "lblVentas"
        Me.lblVentas.Size = New System.Drawing.Size(80, 16)
        Me.lblVentas.TabIndex = 32
        Me.lblVentas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVentas, "Ventas de hoy + Ventas de dias anteriores")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.ForeColor = System.Drawing.Color.Green
        Me.Label17.Location = New System.Drawing.Point(8, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 16)
        Me.Label17.TabIndex = 31
        Me.Label17.Text = "Total Venta"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label17, "Ventas de hoy + Ventas de dias anteriores")
        '
        'lblComprobado
        '
        Me.lblComprobado.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblComprobado.ForeColor = System.Drawing.Color.Purple
        Me.lblComprobado.Location = New System.Drawing.Point(88, 24)
        Me.lblComprobado.Name = "lblComprobado"
        Me.lblComprobado.Size = New System.Drawing.Size(80, 16)
        Me.lblComprobado.TabIndex = 34
        Me.lblComprobado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblComprobado, "Comprobado = Cobrado Neto + Cortesias")
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.ForeColor = System.Drawing.Color.Purple
        Me.Label19.Location = New System.Drawing.Point(8, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(80, 16)
        Me.Label19.TabIndex = 33
        Me.Label19.Text = "Comprobado"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label19, "Comprobado = Cobrado Neto + Cortesias")
        '
        'lblCamb
        '
        Me.lblCamb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCamb.ForeColor = System.Drawing.Color.Red
        Me.lblCamb.Location = New System.Drawing.Point(88, 24)
        Me.lblCamb.Name = "lblCamb"
        Me.lblCamb.Size = New System.Drawing.Size(80, 16)
        Me.lblCamb.TabIndex = 36
        Me.lblCamb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCamb, "Cambio")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Cambio"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Cambio")
        '
        'lbl92
        '
        Me.lbl92.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl92.Location = New System.Drawing.Point(88, 24)
        Me.lbl92.Name = "lbl92"
        Me.lbl92.Size = New System.Drawing.Size(80, 16)
        Me.lbl92.TabIndex = 36
        Me.lbl92.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl92, "Tarjetas de crédito")
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(8, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 16)
        Me.Label9.TabIndex = 35
        Me.Label9.Text = "Tarjetas"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label9, "Tarjetas de crédito")
        '
        'lblDep
        '
        Me.lblDep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDep.Location = New System.Drawing.Point(88, 40)
        Me.lblDep.Name = "lblDep"
        Me.lblDep.Size = New System.Drawing.Size(80, 16)
        Me.lblDep.TabIndex = 34
        Me.lblDep.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDep, "Total a depositar = Efectivo + Tarjetas")
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(8, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 16)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "   Deposito"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label11, "Total a depositar")
        '
        'lbl91
        '
        Me.lbl91.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl91.Location = New System.Drawing.Point(88, 8)
        Me.lbl91.Name = "lbl91"
        Me.lbl91.Size = New System.Drawing.Size(80, 16)
        Me.lbl91.TabIndex = 28
        Me.lbl91.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl91, "Efectivo")
        '
        'Efectivo
        '
        Me.Efectivo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Efectivo.Location = New System.Drawing.Point(8, 8)
        Me.Efectivo.Name = "Efectivo"
        Me.Efectivo.Size = New System.Drawing.Size(80, 16)
        Me.Efectivo.TabIndex = 27
        Me.Efectivo.Text = "Efectivo"
        Me.Efectivo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Efectivo, "Efectivo")
        '
        'lbl93
        '
        Me.lbl93.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl93.Location = New System.Drawing.Point(88, 64)
        Me.lbl93.Name = "lbl93"
        Me.lbl93.Size = New System.Drawing.Size(80, 16)
        Me.lbl93.TabIndex = 38
        Me.lbl93.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl93, "Credito")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(8, 64)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 16)
        Me.Label16.TabIndex = 37
        Me.Label16.Text = "Credito"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label16, "Credito")
        '
        'lbl97
        '
        Me.lbl97.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl97.Location = New System.Drawing.Point(88, 80)
        Me.lbl97.Name = "lbl97"
        Me.lbl97.Size = New System.Drawing.Size(80, 16)
        Me.lbl97.TabIndex = 40
        Me.lbl97.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl97, "Certificados")
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(8, 80)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 16)
        Me.Label24.TabIndex = 39
        Me.Label24.Text = "Certificados"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label24, "Certificados")
        '
        'lbl98
        '
        Me.lbl98.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl98.Location = New System.Drawing.Point(88, 96)
        Me.lbl98.Name = "lbl98"
        Me.lbl98.Size = New System.Drawing.Size(80, 16)
        Me.lbl98.TabIndex = 42
        Me.lbl98.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl98, "Cuartos")
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(8, 96)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(80, 16)
        Me.Label27.TabIndex = 41
        Me.Label27.Text = "Cuartos"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label27, "Cuartos")
        '
        'lbl99
        '
        Me.lbl99.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl99.Location = New System.Drawing.Point(88, 112)
        Me.lbl99.Name = "lbl99"
        Me.lbl99.Size = New System.Drawing.Size(80, 16)
        Me.lbl99.TabIndex = 44
        Me.lbl99.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl99, "Vales y cupones")
        '
        'Label29
        '
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label29.Location = New System.Drawing.Point(8, 112)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(80, 16)
        Me.Label29.TabIndex = 43
        Me.Label29.Text = "Vales"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label29, "Vales y cupones")
        '
        'lblVentaNeta
        '
        Me.lblVentaNeta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVentaNeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVentaNeta.Location = New System.Drawing.Point(88, 8)
        Me.lblVentaNeta.Name = "lblVentaNeta"
        Me.lblVentaNeta.Size = New System.Drawing.Size(80, 16)
        Me.lblVentaNeta.TabIndex = 30
        Me.lblVentaNeta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVentaNeta, "Venta Neta de Hoy")
        '
        'Label31
        '
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(8, 8)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(80, 16)
        Me.Label31.TabIndex = 29
        Me.Label31.Text = "Venta Neta"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label31, "Venta Neta de Hoy")
        '
        'lblIvaTotal
        '
        Me.lblIvaTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIvaTotal.Location = New System.Drawing.Point(88, 24)
        Me.lblIvaTotal.Name = "lblIvaTotal"
        Me.lblIvaTotal.Size = New System.Drawing.Size(80, 16)
        Me.lblIvaTotal.TabIndex = 32
        Me.lblIvaTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIvaTotal, "Iva")
        '
        'Label33
        '
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label33.Location = New System.Drawing.Point(8, 24)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(24, 16)
        Me.Label33.TabIndex = 31
        Me.Label33.Text = "Iva"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label33, "Iva")
        '
        'lblVentaTotal
        '
        Me.lblVentaTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVentaTotal.ForeColor = System.Drawing.Color.Blue
        Me.lblVentaTotal.Location = New System.Drawing.Point(88, 40)
        Me.lblVentaTotal.Name = "lblVentaTotal"
        Me.lblVentaTotal.Size = New System.Drawing.Size(80, 16)
        Me.lblVentaTotal.TabIndex = 34
        Me.lblVentaTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVentaTotal, "Venta Total = Venta Neta de Hoy + Iva")
        '
        'Label35
        '
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label35.ForeColor = System.Drawing.Color.Blue
        Me.Label35.Location = New System.Drawing.Point(8, 40)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(80, 16)
        Me.Label35.TabIndex = 33
        Me.Label35.Text = "Venta Total"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label35, "Venta Total = Venta Neta de Hoy + Iva")
        '
        'lblDoc
        '
        Me.lblDoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDoc.Location = New System.Drawing.Point(88, 128)
        Me.lblDoc.Name = "lblDoc"
        Me.lblDoc.Size = New System.Drawing.Size(80, 16)
        Me.lblDoc.TabIndex = 46
        Me.lblDoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDoc, "Total documentos")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(8, 128)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "   Documentos"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label10, "   Documentos")
        '
        'lblCanc
        '
        Me.lblCanc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCanc.Location = New System.Drawing.Point(136, 24)
        Me.lblCanc.Name = "lblCanc"
        Me.lblCanc.Size = New System.Drawing.Size(80, 16)
        Me.lblCanc.TabIndex = 34
        Me.lblCanc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCanc, "Cancelaciones")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(136, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "Cancelaciones"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Cancelaciones")
        '
        'lblPrmCli
        '
        Me.lblPrmCli.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrmCli.Location = New System.Drawing.Point(56, 24)
        Me.lblPrmCli.Name = "lblPrmCli"
        Me.lblPrmCli.Size = New System.Drawing.Size(80, 16)
        Me.lblPrmCli.TabIndex = 32
        Me.lblPrmCli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPrmCli, "Promedio de venta por cliente")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(56, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 16)
        Me.Label20.TabIndex = 31
        Me.Label20.Text = "Prom/Cliente"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label20, "Promedio de venta por cliente")
        '
        'lblCli
        '
        Me.lblCli.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCli.Location = New System.Drawing.Point(8, 24)
        Me.lblCli.Name = "lblCli"
        Me.lblCli.Size = New System.Drawing.Size(48, 16)
        Me.lblCli.TabIndex = 30
        Me.lblCli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCli, "Clientes")
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Location = New System.Drawing.Point(8, 8)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(48, 16)
        Me.Label25.TabIndex = 29
        Me.Label25.Text = "Clientes"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label25, "Clientes")
        '
        'lblPorcIva
        '
        Me.lblPorcIva.Location = New System.Drawing.Point(32, 24)
        Me.lblPorcIva.Name = "lblPorcIva"
        Me.lblPorcIva.Size = New System.Drawing.Size(40, 16)
        Me.lblPorcIva.TabIndex = 35
        Me.lblPorcIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPorcIva, "Porcentaje de Iva")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(72, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "%"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label1, "Porcentaje")
        '
        'txtCla5
        '
        Me.txtCla5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtCla5.Location = New System.Drawing.Point(88, 72)
        Me.txtCla5.Name = "txtCla5"
        Me.txtCla5.Size = New System.Drawing.Size(80, 16)
        Me.txtCla5.TabIndex = 42
        Me.txtCla5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtCla5, "Venta Neta")
        '
        'lblCla5
        '
        Me.lblCla5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCla5.Location = New System.Drawing.Point(8, 72)
        Me.lblCla5.Name = "lblCla5"
        Me.lblCla5.Size = New System.Drawing.Size(80, 16)
        Me.lblCla5.TabIndex = 41
        Me.lblCla5.Text = "Otros"
        Me.lblCla5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCla5, "Clasificacion Contable 5")
        '
        'txtCla4
        '
        Me.txtCla4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtCla4.Location = New System.Drawing.Point(88, 56)
        Me.txtCla4.Name = "txtCla4"
        Me.txtCla4.Size = New System.Drawing.Size(80, 16)
        Me.txtCla4.TabIndex = 40
        Me.txtCla4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtCla4, "Venta Neta")
        '
        'lblCla4
        '
        Me.lblCla4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCla4.Location = New System.Drawing.Point(8, 56)
        Me.lblCla4.Name = "lblCla4"
        Me.lblCla4.Size = New System.Drawing.Size(80, 16)
        Me.lblCla4.TabIndex = 39
        Me.lblCla4.Text = "Cover"
        Me.lblCla4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCla4, "Clasificacion Contable 4")
        '
        'txtCla3
        '
        Me.txtCla3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtCla3.Location = New System.Drawing.Point(88, 40)
        Me.txtCla3.Name = "txtCla3"
        Me.txtCla3.Size = New System.Drawing.Size(80, 16)
        Me.txtCla3.TabIndex = 38
        Me.txtCla3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtCla3, "Venta Neta")
        '
        'lblCla3
        '
        Me.lblCla3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCla3.Location = New System.Drawing.Point(8, 40)
        Me.lblCla3.Name = "lblCla3"
        Me.lblCla3.Size = New System.Drawing.Size(80, 16)
        Me.lblCla3.TabIndex = 37
        Me.lblCla3.Text = "Tienda"
        Me.lblCla3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCla3, "Clasificacion Contable 3")
        '
        'txtCla2
        '
        Me.txtCla2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtCla2.Location = New System.Drawing.Point(88, 24)
        Me.txtCla2.Name = "txtCla2"
        Me.txtCla2.Size = New System.Drawing.Size(80, 16)
        Me.txtCla2.TabIndex = 36
        Me.txtCla2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtCla2, "Venta Neta")
        '
        'lblCla2
        '
        Me.lblCla2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCla2.Location = New System.Drawing.Point(8, 24)
        Me.lblCla2.Name = "lblCla2"
        Me.lblCla2.Size = New System.Drawing.Size(80, 16)
        Me.lblCla2.TabIndex = 35
        Me.lblCla2.Text = "Bebidas"
        Me.lblCla2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCla2, "Clasificacion Contable 2")
        '
        'txtCla1
        '
        Me.txtCla1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtCla1.Location = New System.Drawing.Point(88, 8)
        Me.txtCla1.Name = "txtCla1"
        Me.txtCla1.Size = New System.Drawing.Size(80, 16)
        Me.txtCla1.TabIndex = 28
        Me.txtCla1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtCla1, "Venta Neta")
        '
        'lblCla1
        '
        Me.lblCla1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCla1.Location = New System.Drawing.Point(8, 8)
        Me.lblCla1.Name = "lblCla1"
        Me.lblCla1.Size = New System.Drawing.Size(80, 16)
        Me.lblCla1.TabIndex = 27
        Me.lblCla1.Text = "Alimentos"
        Me.lblCla1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCla1, "Clasificacion Contable 1")
        '
        'lblCor1
        '
        Me.lblCor1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCor1.Location = New System.Drawing.Point(168, 8)
        Me.lblCor1.Name = "lblCor1"
        Me.lblCor1.Size = New System.Drawing.Size(72, 16)
        Me.lblCor1.TabIndex = 43
        Me.lblCor1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCor1, "Cortesia")
        '
        'lblCor2
        '
        Me.lblCor2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCor2.Location = New System.Drawing.Point(168, 24)
        Me.lblCor2.Name = "lblCor2"
        Me.lblCor2.Size = New System.Drawing.Size(72, 16)
        Me.lblCor2.TabIndex = 44
        Me.lblCor2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCor2, "Cortesia")
        '
        'lblCor3
        '
        Me.lblCor3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCor3.Location = New System.Drawing.Point(168, 40)
        Me.lblCor3.Name = "lblCor3"
        Me.lblCor3.Size = New System.Drawing.Size(72, 16)
        Me.lblCor3.TabIndex = 45
        Me.lblCor3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCor3, "Cortesia")
        '
        'lblCor4
        '
        Me.lblCor4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCor4.Location = New System.Drawing.Point(168, 56)
        Me.lblCor4.Name = "lblCor4"
        Me.lblCor4.Size = New System.Drawing.Size(72, 16)
        Me.lblCor4.TabIndex = 46
        Me.lblCor4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCor4, "Cortesia")
        '
        'lblCor5
        '
        Me.lblCor5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCor5.Location = New System.Drawing.Point(168, 72)
        Me.lblCor5.Name = "lblCor5"
        Me.lblCor5.Size = New System.Drawing.Size(72, 16)
        Me.lblCor5.TabIndex = 47
        Me.lblCor5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCor5, "Cortesia")
        '
        'lblCobradoNeto
        '
        Me.lblCobradoNeto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCobradoNeto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCobradoNeto.Location = New System.Drawing.Point(88, 8)
        Me.lblCobradoNeto.Name = "lblCobradoNeto"
        Me.lblCobradoNeto.Size = New System.Drawing.Size(80, 16)
        Me.lblCobradoNeto.TabIndex = 34
        Me.lblCobradoNeto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCobradoNeto, "Cobrado Neto")
        '
        'Label36
        '
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label36.Location = New System.Drawing.Point(8, 8)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(80, 16)
        Me.Label36.TabIndex = 33
        Me.Label36.Text = "Cobrado Neto"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label36, "Cobrado Neto")
        '
        'lblCortesias
        '
        Me.lblCortesias.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCortesias.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCortesias.Location = New System.Drawing.Point(88, 24)
        Me.lblCortesias.Name = "lblCortesias"
        Me.lblCortesias.Size = New System.Drawing.Size(80, 16)
        Me.lblCortesias.TabIndex = 36
        Me.lblCortesias.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCortesias, "Cortesias y descuentos")
        '
        'Label38
        '
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(8, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(80, 16)
        Me.Label38.TabIndex = 35
        Me.Label38.Text = "Cortesias"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label38, "Cortesias y descuentos")
        '
        'lblComp
        '
        Me.lblComp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblComp.ForeColor = System.Drawing.Color.Purple
        Me.lblComp.Location = New System.Drawing.Point(88, 40)
        Me.lblComp.Name = "lblComp"
        Me.lblComp.Size = New System.Drawing.Size(80, 16)
        Me.lblComp.TabIndex = 38
        Me.lblComp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblComp, "Comprobado = Cobrado Neto + Cortesias")
        '
        'Label40
        '
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label40.ForeColor = System.Drawing.Color.Purple
        Me.Label40.Location = New System.Drawing.Point(8, 40)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(80, 16)
        Me.Label40.TabIndex = 37
        Me.Label40.Text = "  Comprobado"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label40, "Comprobado = Cobrado Neto + Cortesias")
        '
        'lblPco1
        '
        Me.lblPco1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPco1.Location = New System.Drawing.Point(240, 8)
        Me.lblPco1.Name = "lblPco1"
        Me.lblPco1.Size = New System.Drawing.Size(40, 16)
        Me.lblPco1.TabIndex = 48
        Me.lblPco1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPco1, "Porcentaje de cortesias")
        '
        'lblPco2
        '
        Me.lblPco2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPco2.Location = New System.Drawing.Point(240, 24)
        Me.lblPco2.Name = "lblPco2"
        Me.lblPco2.Size = New System.Drawing.Size(40, 16)
        Me.lblPco2.TabIndex = 49
        Me.lblPco2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPco2, "Porcentaje de cortesias")
        '
        'lblPco3
        '
        Me.lblPco3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPco3.Location = New System.Drawing.Point(240, 40)
        Me.lblPco3.Name = "lblPco3"
        Me.lblPco3.Size = New System.Drawing.Size(40, 16)
        Me.lblPco3.TabIndex = 50
        Me.lblPco3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPco3, "Porcentaje de cortesias")
        '
        'lblPco4
        '
        Me.lblPco4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPco4.Location = New System.Drawing.Point(240, 56)
        Me.lblPco4.Name = "lblPco4"
        Me.lblPco4.Size = New System.Drawing.Size(40, 16)
        Me.lblPco4.TabIndex = 51
        Me.lblPco4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPco4, "Porcentaje de cortesias")
        '
        'lblPco5
        '
        Me.lblPco5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPco5.Location = New System.Drawing.Point(240, 72)
        Me.lblPco5.Name = "lblPco5"
        Me.lblPco5.Size = New System.Drawing.Size(40, 16)
        Me.lblPco5.TabIndex = 52
        Me.lblPco5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPco5, "Porcentaje de cortesias")
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(8, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(16, 16)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "L"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label18, "Localización")
        '
        'txtLoc
        '
        Me.txtLoc.Location = New System.Drawing.Point(8, 24)
        Me.txtLoc.MaxLength = 1
        Me.txtLoc.Name = "txtLoc"
        Me.txtLoc.Size = New System.Drawing.Size(16, 20)
        Me.txtLoc.TabIndex = 0
        Me.txtLoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtLoc, "Localización")
        '
        'lblImpAnt
        '
        Me.lblImpAnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblImpAnt.Location = New System.Drawing.Point(8, 24)
        Me.lblImpAnt.Name = "lblImpAnt"
        Me.lblImpAnt.Size = New System.Drawing.Size(80, 16)
        Me.lblImpAnt.TabIndex = 8
        Me.lblImpAnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblImpAnt, "Ventas Anteriores")
        '
        'Label30
        '
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label30.Location = New System.Drawing.Point(8, 8)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(80, 16)
        Me.Label30.TabIndex = 7
        Me.Label30.Text = "Ventas Ant"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label30, "Ventas Anteriores")
        '
        'LblTotVenta
        '
        Me.LblTotVenta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblTotVenta.ForeColor = System.Drawing.Color.Green
        Me.LblTotVenta.Location = New System.Drawing.Point(8, 24)
        Me.LblTotVenta.Name = "LblTotVenta"
        Me.LblTotVenta.Size = New System.Drawing.Size(80, 16)
        Me.LblTotVenta.TabIndex = 17
        Me.LblTotVenta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.LblTotVenta, "Ventas de hoy + Ventas de dias anteriores")
        '
        'Label37
        '
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label37.ForeColor = System.Drawing.Color.Green
        Me.Label37.Location = New System.Drawing.Point(8, 8)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(80, 16)
        Me.Label37.TabIndex = 16
        Me.Label37.Text = "Total Venta"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label37, "Total Venta")
        '
        'lblTotCor
        '
        Me.lblTotCor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotCor.Location = New System.Drawing.Point(168, 96)
        Me.lblTotCor.Name = "lblTotCor"
        Me.lblTotCor.Size = New System.Drawing.Size(72, 16)
        Me.lblTotCor.TabIndex = 55
        Me.lblTotCor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotCor, "Total Cortesia")
        '
        'lblTotClaCon
        '
        Me.lblTotClaCon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotClaCon.ForeColor = System.Drawing.Color.Blue
        Me.lblTotClaCon.Location = New System.Drawing.Point(88, 96)
        Me.lblTotClaCon.Name = "lblTotClaCon"
        Me.lblTotClaCon.Size = New System.Drawing.Size(80, 16)
        Me.lblTotClaCon.TabIndex = 54
        Me.lblTotClaCon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotClaCon, "Total Clasificación Contable")
        '
        'Label34
        '
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label34.ForeColor = System.Drawing.Color.Blue
        Me.Label34.Location = New System.Drawing.Point(8, 96)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(80, 16)
        Me.Label34.TabIndex = 53
        Me.Label34.Text = "Total"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label34, "Total Clasificación Contable")
        '
        'lblCobNeto
        '
        Me.lblCobNeto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCobNeto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCobNeto.Location = New System.Drawing.Point(88, 152)
        Me.lblCobNeto.Name = "lblCobNeto"
        Me.lblCobNeto.Size = New System.Drawing.Size(80, 16)
        Me.lblCobNeto.TabIndex = 48
        Me.lblCobNeto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCobNeto, "Depositos + Documentos")
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(8, 152)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 16)
        Me.Label22.TabIndex = 47
        Me.Label22.Text = "Cobrado Neto"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label22, "Depositos + Documentos")
        '
        'lblEntEfe
        '
        Me.lblEntEfe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEntEfe.Location = New System.Drawing.Point(88, 8)
        Me.lblEntEfe.Name = "lblEntEfe"
        Me.lblEntEfe.Size = New System.Drawing.Size(80, 16)
        Me.lblEntEfe.TabIndex = 50
        Me.lblEntEfe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblEntEfe, "Entrada de Efectivo")
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(8, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(80, 16)
        Me.Label26.TabIndex = 49
        Me.Label26.Text = "Ent Efectivo"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label26, "Entrada de Efectivo")
        '
        'lblSalEfe
        '
        Me.lblSalEfe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalEfe.Location = New System.Drawing.Point(88, 24)
        Me.lblSalEfe.Name = "lblSalEfe"
        Me.lblSalEfe.Size = New System.Drawing.Size(80, 16)
        Me.lblSalEfe.TabIndex = 52
        Me.lblSalEfe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSalEfe, "Salida de Efectivo")
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.Location = New System.Drawing.Point(8, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(80, 16)
        Me.Label32.TabIndex = 51
        Me.Label32.Text = "Sal Efectivo"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label32, "Salida de Efectivo")
        '
        'lblTotEntSal
        '
        Me.lblTotEntSal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotEntSal.Location = New System.Drawing.Point(88, 40)
        Me.lblTotEntSal.Name = "lblTotEntSal"
        Me.lblTotEntSal.Size = New System.Drawing.Size(80, 16)
        Me.lblTotEntSal.TabIndex = 54
        Me.lblTotEntSal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotEntSal, "Total Entradas y Salidas de Efectivo")
        '
        'Label41
        '
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label41.Location = New System.Drawing.Point(8, 40)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(80, 16)
        Me.Label41.TabIndex = 53
        Me.Label41.Text = "   Tot Ent/Sal"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label41, "Total Entradas y Salidas de Efectivo")
        '
        'lblTotComp
        '
        Me.lblTotComp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotComp.ForeColor = System.Drawing.Color.Purple
        Me.lblTotComp.Location = New System.Drawing.Point(88, 8)
        Me.lblTotComp.Name = "lblTotComp"
        Me.lblTotComp.Size = New System.Drawing.Size(80, 16)
        Me.lblTotComp.TabIndex = 56
        Me.lblTotComp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotComp, "Cobrado Neto + Total de Entradas y Salidas de Efectivo")
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.ForeColor = System.Drawing.Color.Purple
        Me.Label28.Location = New System.Drawing.Point(8, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(80, 16)
        Me.Label28.TabIndex = 55
        Me.Label28.Text = "Comprobado"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label28, "Cobrado Neto + Total de Entradas y Salidas de Efectivo")
        '
        'lblIva
        '
        Me.lblIva.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIva.Location = New System.Drawing.Point(88, 24)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(72, 16)
        Me.lblIva.TabIndex = 15
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblIva, "Iva")
        '
        'lblCob
        '
        Me.lblCob.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCob.Location = New System.Drawing.Point(88, 8)
        Me.lblCob.Name = "lblCob"
        Me.lblCob.Size = New System.Drawing.Size(80, 16)
        Me.lblCob.TabIndex = 28
        Me.lblCob.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCob, "Cobrado")
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 352)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 65
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox14)
        Me.GroupBox1.Controls.Add(Me.GroupBox13)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.grdPlu)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(840, 208)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.LblTotVenta)
        Me.GroupBox14.Controls.Add(Me.Label37)
        Me.GroupBox14.Location = New System.Drawing.Point(504, 152)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(96, 48)
        Me.GroupBox14.TabIndex = 70
        Me.GroupBox14.TabStop = False
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.lblImpAnt)
        Me.GroupBox13.Controls.Add(Me.Label30)
        Me.GroupBox13.Location = New System.Drawing.Point(408, 152)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(96, 48)
        Me.GroupBox13.TabIndex = 69
        Me.GroupBox13.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.lblPor)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.lblTot)
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.lblAju)
        Me.GroupBox6.Location = New System.Drawing.Point(608, 152)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(224, 48)
        Me.GroupBox6.TabIndex = 68
        Me.GroupBox6.TabStop = False
        '
        'grdPlu
        '
        Me.grdPlu.CaptionForeColor = System.Drawing.Color.White
        Me.grdPlu.CaptionText = "VENTAS"
        Me.grdPlu.DataMember = ""
        Me.grdPlu.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPlu.Location = New System.Drawing.Point(8, 8)
        Me.grdPlu.Name = "grdPlu"
        Me.grdPlu.ReadOnly = True
        Me.grdPlu.Size = New System.Drawing.Size(824, 144)
        Me.grdPlu.TabIndex = 57
        Me.grdPlu.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdPlu
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.ClaveP, Me.DescP, Me.Porc, Me.Import, Me.Cant, Me.Ajustes, Me.PorAju, Me.Total})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabPlu"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'ClaveP
        '
        Me.ClaveP.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.ClaveP.Format = ""
        Me.ClaveP.FormatInfo = Nothing
        Me.ClaveP.HeaderText = "Clave"
        Me.ClaveP.MappingName = "aCve"
        Me.ClaveP.NullText = ""
        Me.ClaveP.ReadOnly = True
        Me.ClaveP.Width = 50
        '
        'DescP
        '
        Me.DescP.Format = ""
        Me.DescP.FormatInfo = Nothing
        Me.DescP.HeaderText = "          Descripción"
        Me.DescP.MappingName = "aNom"
        Me.DescP.NullText = ""
        Me.DescP.ReadOnly = True
        Me.DescP.Width = 233
        '
        'Porc
        '
        Me.Porc.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Porc.Format = "##0.0"
        Me.Porc.FormatInfo = Nothing
        Me.Porc.HeaderText = "Porc%  ."
        Me.Porc.MappingName = "aPor"
        Me.Porc.NullText = ""
        Me.Porc.ReadOnly = True
        Me.Porc.Width = 70
        '
        'Import
        '
        Me.Import.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Import.Format = "#,##0.00"
        Me.Import.FormatInfo = Nothing
        Me.Import.HeaderText = "Venta  ."
        Me.Import.MappingName = "aImp"
        Me.Import.NullText = ""
        Me.Import.ReadOnly = True
        Me.Import.Width = 95
        '
        'Cant
        '
        Me.Cant.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cant.Format = "#,##0"
        Me.Cant.FormatInfo = Nothing
        Me.Cant.HeaderText = "Plus  ."
        Me.Cant.MappingName = "aCan"
        Me.Cant.NullText = ""
        Me.Cant.ReadOnly = True
        Me.Cant.Width = 60
        '
        'Ajustes
        '
        Me.Ajustes.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ajustes.Format = "#,##0.00"
        Me.Ajustes.FormatInfo = Nothing
        Me.Ajustes.HeaderText = "Cortesias  ."
        Me.Ajustes.MappingName = "aAju"
        Me.Ajustes.NullText = ""
        Me.Ajustes.ReadOnly = True
        Me.Ajustes.Width = 95
        '
        'PorAju
        '
        Me.PorAju.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PorAju.Format = "##0.0"
        Me.PorAju.FormatInfo = Nothing
        Me.PorAju.HeaderText = "Porc%  ."
        Me.PorAju.MappingName = "aPaj"
        Me.PorAju.NullText = ""
        Me.PorAju.ReadOnly = True
        Me.PorAju.Width = 70
        '
        'Total
        '
        Me.Total.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Total.Format = "#,##0.00"
        Me.Total.FormatInfo = Nothing
        Me.Total.HeaderText = "Venta Neta  ."
        Me.Total.MappingName = "aTot"
        Me.Total.NullText = ""
        Me.Total.ReadOnly = True
        Me.Total.Width = 95
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblTotVta)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.lblIva)
        Me.GroupBox3.Controls.Add(Me.lblImp)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(160, 152)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(248, 48)
        Me.GroupBox3.TabIndex = 67
        Me.GroupBox3.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.GroupBox16)
        Me.GroupBox5.Controls.Add(Me.GroupBox15)
        Me.GroupBox5.Controls.Add(Me.GroupBox4)
        Me.GroupBox5.Controls.Add(Me.GroupBox12)
        Me.GroupBox5.Controls.Add(Me.GroupBox9)
        Me.GroupBox5.Controls.Add(Me.GroupBox2)
        Me.GroupBox5.Controls.Add(Me.GroupBox8)
        Me.GroupBox5.Controls.Add(Me.grdPag)
        Me.GroupBox5.Controls.Add(Me.GroupBox7)
        Me.GroupBox5.Controls.Add(Me.GroupBox11)
        Me.GroupBox5.Controls.Add(Me.GroupBox10)
        Me.GroupBox5.Controls.Add(Me.lblVta)
        Me.GroupBox5.Controls.Add(Me.PicLogo)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 240)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(840, 408)
        Me.GroupBox5.TabIndex = 128
        Me.GroupBox5.TabStop = False
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.lblTotComp)
        Me.GroupBox16.Controls.Add(Me.Label28)
        Me.GroupBox16.Location = New System.Drawing.Point(432, 248)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(176, 32)
        Me.GroupBox16.TabIndex = 140
        Me.GroupBox16.TabStop = False
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.lblEntEfe)
        Me.GroupBox15.Controls.Add(Me.Label26)
        Me.GroupBox15.Controls.Add(Me.lblSalEfe)
        Me.GroupBox15.Controls.Add(Me.Label32)
        Me.GroupBox15.Controls.Add(Me.lblTotEntSal)
        Me.GroupBox15.Controls.Add(Me.Label41)
        Me.GroupBox15.Location = New System.Drawing.Point(432, 184)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(176, 64)
        Me.GroupBox15.TabIndex = 139
        Me.GroupBox15.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblComp)
        Me.GroupBox4.Controls.Add(Me.Label40)
        Me.GroupBox4.Controls.Add(Me.lblCortesias)
        Me.GroupBox4.Controls.Add(Me.Label38)
        Me.GroupBox4.Controls.Add(Me.lblCobradoNeto)
        Me.GroupBox4.Controls.Add(Me.Label36)
        Me.GroupBox4.Location = New System.Drawing.Point(656, 88)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(176, 64)
        Me.GroupBox4.TabIndex = 138
        Me.GroupBox4.TabStop = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.lblTotCor)
        Me.GroupBox12.Controls.Add(Me.lblTotClaCon)
        Me.GroupBox12.Controls.Add(Me.Label34)
        Me.GroupBox12.Controls.Add(Me.lblPco5)
        Me.GroupBox12.Controls.Add(Me.lblPco4)
        Me.GroupBox12.Controls.Add(Me.lblPco3)
        Me.GroupBox12.Controls.Add(Me.lblPco2)
        Me.GroupBox12.Controls.Add(Me.lblPco1)
        Me.GroupBox12.Controls.Add(Me.lblCor5)
        Me.GroupBox12.Controls.Add(Me.lblCor4)
        Me.GroupBox12.Controls.Add(Me.lblCor3)
        Me.GroupBox12.Controls.Add(Me.lblCor2)
        Me.GroupBox12.Controls.Add(Me.lblCor1)
        Me.GroupBox12.Controls.Add(Me.txtCla5)
        Me.GroupBox12.Controls.Add(Me.lblCla5)
        Me.GroupBox12.Controls.Add(Me.txtCla4)
        Me.GroupBox12.Controls.Add(Me.lblCla4)
        Me.GroupBox12.Controls.Add(Me.txtCla3)
        Me.GroupBox12.Controls.Add(Me.lblCla3)
        Me.GroupBox12.Controls.Add(Me.txtCla2)
        Me.GroupBox12.Controls.Add(Me.lblCla2)
        Me.GroupBox12.Controls.Add(Me.txtCla1)
        Me.GroupBox12.Controls.Add(Me.lblCla1)
        Me.GroupBox12.Location = New System.Drawing.Point(432, 280)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(288, 120)
        Me.GroupBox12.TabIndex = 137
        Me.GroupBox12.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label1)
        Me.GroupBox9.Controls.Add(Me.lblPorcIva)
        Me.GroupBox9.Controls.Add(Me.lblVentaTotal)
        Me.GroupBox9.Controls.Add(Me.Label35)
        Me.GroupBox9.Controls.Add(Me.lblIvaTotal)
        Me.GroupBox9.Controls.Add(Me.Label33)
        Me.GroupBox9.Controls.Add(Me.lblVentaNeta)
        Me.GroupBox9.Controls.Add(Me.Label31)
        Me.GroupBox9.Location = New System.Drawing.Point(656, 216)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(176, 64)
        Me.GroupBox9.TabIndex = 135
        Me.GroupBox9.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblCobNeto)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.lblDoc)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lbl99)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.lbl98)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.lbl97)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.lbl93)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.lbl92)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.lblDep)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.lbl91)
        Me.GroupBox2.Controls.Add(Me.Efectivo)
        Me.GroupBox2.Location = New System.Drawing.Point(432, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(176, 176)
        Me.GroupBox2.TabIndex = 134
        Me.GroupBox2.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lblComprobado)
        Me.GroupBox8.Controls.Add(Me.Label19)
        Me.GroupBox8.Controls.Add(Me.lblVentas)
        Me.GroupBox8.Controls.Add(Me.Label17)
        Me.GroupBox8.Controls.Add(Me.lblAbierto)
        Me.GroupBox8.Controls.Add(Me.Label15)
        Me.GroupBox8.Location = New System.Drawing.Point(656, 152)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(176, 64)
        Me.GroupBox8.TabIndex = 132
        Me.GroupBox8.TabStop = False
        '
        'grdPag
        '
        Me.grdPag.CaptionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grdPag.CaptionForeColor = System.Drawing.Color.White
        Me.grdPag.CaptionText = "PAGOS"
        Me.grdPag.DataMember = ""
        Me.grdPag.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPag.Location = New System.Drawing.Point(8, 8)
        Me.grdPag.Name = "grdPag"
        Me.grdPag.ReadOnly = True
        Me.grdPag.Size = New System.Drawing.Size(416, 272)
        Me.grdPag.TabIndex = 0
        Me.grdPag.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdPag
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.PluP, Me.NomP, Me.ImpP, Me.CanP})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabPag"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'PluP
        '
        Me.PluP.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.PluP.Format = ""
        Me.PluP.FormatInfo = Nothing
        Me.PluP.HeaderText = "Plu"
        Me.PluP.MappingName = "aPlu"
        Me.PluP.NullText = ""
        Me.PluP.ReadOnly = True
        Me.PluP.Width = 40
        '
        'NomP
        '
        Me.NomP.Format = ""
        Me.NomP.FormatInfo = Nothing
        Me.NomP.HeaderText = "Nombre"
        Me.NomP.MappingName = "aNoc"
        Me.NomP.NullText = ""
        Me.NomP.ReadOnly = True
        Me.NomP.Width = 150
        '
        'ImpP
        '
        Me.ImpP.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ImpP.Format = "#,##0.00"
        Me.ImpP.FormatInfo = Nothing
        Me.ImpP.HeaderText = "Importe  ."
        Me.ImpP.MappingName = "aImp"
        Me.ImpP.NullText = ""
        Me.ImpP.ReadOnly = True
        Me.ImpP.Width = 95
        '
        'CanP
        '
        Me.CanP.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CanP.Format = "##0"
        Me.CanP.FormatInfo = Nothing
        Me.CanP.HeaderText = "Cant  ."
        Me.CanP.MappingName = "aCan"
        Me.CanP.NullText = ""
        Me.CanP.ReadOnly = True
        Me.CanP.Width = 75
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblCamb)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.lblProp)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.lblCobNet)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Controls.Add(Me.lblCob)
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Location = New System.Drawing.Point(656, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(176, 80)
        Me.GroupBox7.TabIndex = 130
        Me.GroupBox7.TabStop = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.lblCanc)
        Me.GroupBox11.Controls.Add(Me.Label13)
        Me.GroupBox11.Controls.Add(Me.lblPrmCli)
        Me.GroupBox11.Controls.Add(Me.Label20)
        Me.GroupBox11.Controls.Add(Me.lblCli)
        Me.GroupBox11.Controls.Add(Me.Label25)
        Me.GroupBox11.Location = New System.Drawing.Point(112, 280)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(224, 48)
        Me.GroupBox11.TabIndex = 137
        Me.GroupBox11.TabStop = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label18)
        Me.GroupBox10.Controls.Add(Me.txtLoc)
        Me.GroupBox10.Location = New System.Drawing.Point(800, 352)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(32, 48)
        Me.GroupBox10.TabIndex = 0
        Me.GroupBox10.TabStop = False
        '
        'frmMan_ConsultarVtasEmp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(854, 652)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMan_ConsultarVtasEmp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Ventas - Consultar Ventas"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        CType(Me.grdPag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
