Partial Public Class frmMan_ConsultarNota
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMan_ConsultarNota))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.InstVta = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ActualizarBK = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.RepVtaDia = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Calculadora = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblVta = New System.Windows.Forms.Label
        Me.lblSub = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblTot = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblCam = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblPag = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblTotNot = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblIvaNot = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblSubNot = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblRegNot = New System.Windows.Forms.Label
        Me.lblPluNot = New System.Windows.Forms.Label
        Me.lblProp = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblPagado = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblHor = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblRegPag = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtLoc = New System.Windows.Forms.TextBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.lblPlu = New System.Windows.Forms.Label
        Me.cmsConNot = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmConForPag = New System.Windows.Forms.ToolStripMenuItem
        Me.txtPlu = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.btnLimp = New System.Windows.Forms.Button
        Me.grdPag = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle
        Me.lblCli = New System.Windows.Forms.Label
        Me.cmsConCli = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.txtCli = New System.Windows.Forms.TextBox
        Me.txtUrl = New System.Windows.Forms.TextBox
        Me.btnUrlSku = New System.Windows.Forms.Button
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblMsg = New System.Windows.Forms.Label
        Me.grdPlu = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.fraPlu = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.txtSvrVta = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.chkHabTxt = New System.Windows.Forms.CheckBox
        Me.HorP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.PosP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.CanP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.PluP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.NomP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.ImpP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.VodP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.IvaP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.MroP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.NomMroP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.NotP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.GteP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.NomGteP = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Hor = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Pos = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Cant = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Plu = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Nomb = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Import = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Void = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Iv = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Mro = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.NomMro = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Nota = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Gte = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.NomGte = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Folio = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Cuenta = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Hora = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Loc = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Mesero = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.NomMesero = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Clasif = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.SubTotal = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Iva = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Propina = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Cobrado = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Cambio = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.a91 = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.a92 = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.a93 = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.a94 = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.a95 = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.a96 = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.a97 = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.a98 = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.a99 = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Abierto = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.cmsConNot.SuspendLayout()
        CType(Me.grdPag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConCli.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.fraPlu.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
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
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.InstVta, Me.ToolBarButton2, Me.Imprimir, Me.ToolBarButton5, Me.ActualizarBK, Me.ToolBarButton7, Me.RepVtaDia, Me.ToolBarButton4, Me.Calculadora})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(949, 28)
        Me.tbaPrincipal.TabIndex = 64
        '
        'InstVta
        '
        Me.InstVta.ImageIndex = 2
        Me.InstVta.Name = "InstVta"
        Me.InstVta.ToolTipText = "Instalar Venta"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 1
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir nota seleccionada"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ActualizarBK
        '
        Me.ActualizarBK.ImageIndex = 5
        Me.ActualizarBK.Name = "ActualizarBK"
        Me.ActualizarBK.ToolTipText = "Actualizar BKmmddaaaa.zip"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'RepVtaDia
        '
        Me.RepVtaDia.ImageIndex = 4
        Me.RepVtaDia.Name = "RepVtaDia"
        Me.RepVtaDia.ToolTipText = "Reporte de Ventas del Dia"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Calculadora
        '
        Me.Calculadora.ImageIndex = 6
        Me.Calculadora.Name = "Calculadora"
        Me.Calculadora.ToolTipText = "Calculadora"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "print.gif")
        Me.imlToolBar.Images.SetKeyName(5, "SETUP1.ICO")
        Me.imlToolBar.Images.SetKeyName(6, "Calculator 2.ico")
        '
        'lblVta
        '
        Me.lblVta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVta.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVta.ForeColor = System.Drawing.Color.Blue
        Me.lblVta.Location = New System.Drawing.Point(80, 197)
        Me.lblVta.Name = "lblVta"
        Me.lblVta.Size = New System.Drawing.Size(112, 32)
        Me.lblVta.TabIndex = 123
        Me.lblVta.Text = "28/03/2009"
        Me.lblVta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblVta, "Venta instalada")
        '
        'lblSub
        '
        Me.lblSub.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSub.Location = New System.Drawing.Point(40, 24)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(80, 16)
        Me.lblSub.TabIndex = 28
        Me.lblSub.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSub, "SubTotal")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(40, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 16)
        Me.Label20.TabIndex = 27
        Me.Label20.Text = "SubTotal"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label20, "SubTotal")
        '
        'lblIva
        '
        Me.lblIva.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIva.Location = New System.Drawing.Point(120, 24)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(80, 16)
        Me.lblIva.TabIndex = 30
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblIva, "Iva")
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Location = New System.Drawing.Point(120, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 16)
        Me.Label22.TabIndex = 29
        Me.Label22.Text = "Iva"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label22, "Iva")
        '
        'lblTot
        '
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTot.Location = New System.Drawing.Point(200, 24)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(80, 16)
        Me.lblTot.TabIndex = 32
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTot, "Total")
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(200, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 16)
        Me.Label24.TabIndex = 31
        Me.Label24.Text = "Venta Total"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label24, "Total")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(8, 24)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 16)
        Me.lblReg.TabIndex = 4
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Total cuentas")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Ctas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Total Registros")
        '
        'lblCam
        '
        Me.lblCam.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCam.ForeColor = System.Drawing.Color.Red
        Me.lblCam.Location = New System.Drawing.Point(72, 24)
        Me.lblCam.Name = "lblCam"
        Me.lblCam.Size = New System.Drawing.Size(80, 16)
        Me.lblCam.TabIndex = 30
        Me.lblCam.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCam, "Cambio")
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(8, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Cambio"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label7, "Cambio")
        '
        'lblPag
        '
        Me.lblPag.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPag.Location = New System.Drawing.Point(72, 8)
        Me.lblPag.Name = "lblPag"
        Me.lblPag.Size = New System.Drawing.Size(80, 16)
        Me.lblPag.TabIndex = 28
        Me.lblPag.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPag, "Total de pagos")
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 16)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Pagos"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label9, "Total de Pagos")
        '
        'lblTotNot
        '
        Me.lblTotNot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotNot.Location = New System.Drawing.Point(64, 56)
        Me.lblTotNot.Name = "lblTotNot"
        Me.lblTotNot.Size = New System.Drawing.Size(80, 16)
        Me.lblTotNot.TabIndex = 32
        Me.lblTotNot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotNot, "Total")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Total"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Total")
        '
        'lblIvaNot
        '
        Me.lblIvaNot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIvaNot.Location = New System.Drawing.Point(64, 24)
        Me.lblIvaNot.Name = "lblIvaNot"
        Me.lblIvaNot.Size = New System.Drawing.Size(80, 16)
        Me.lblIvaNot.TabIndex = 30
        Me.lblIvaNot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIvaNot, "Iva")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(8, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 16)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Iva"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label10, "Iva")
        '
        'lblSubNot
        '
        Me.lblSubNot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSubNot.Location = New System.Drawing.Point(64, 8)
        Me.lblSubNot.Name = "lblSubNot"
        Me.lblSubNot.Size = New System.Drawing.Size(80, 16)
        Me.lblSubNot.TabIndex = 28
        Me.lblSubNot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSubNot, "SubTotal")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(8, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 16)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "SubTotal"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label12, "SubTotal")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(8, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 16)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Reg"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Total Registros")
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(40, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 16)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "Plus"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label14, "Total Plus")
        '
        'lblRegNot
        '
        Me.lblRegNot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRegNot.Location = New System.Drawing.Point(8, 24)
        Me.lblRegNot.Name = "lblRegNot"
        Me.lblRegNot.Size = New System.Drawing.Size(32, 16)
        Me.lblRegNot.TabIndex = 4
        Me.lblRegNot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblRegNot, "Total registros")
        '
        'lblPluNot
        '
        Me.lblPluNot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPluNot.Location = New System.Drawing.Point(40, 24)
        Me.lblPluNot.Name = "lblPluNot"
        Me.lblPluNot.Size = New System.Drawing.Size(32, 16)
        Me.lblPluNot.TabIndex = 34
        Me.lblPluNot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPluNot, "Total plus")
        '
        'lblProp
        '
        Me.lblProp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProp.Location = New System.Drawing.Point(64, 40)
        Me.lblProp.Name = "lblProp"
        Me.lblProp.Size = New System.Drawing.Size(80, 16)
        Me.lblProp.TabIndex = 34
        Me.lblProp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblProp, "Propina")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(8, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Propina"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Propina")
        '
        'lblPagado
        '
        Me.lblPagado.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPagado.Location = New System.Drawing.Point(72, 40)
        Me.lblPagado.Name = "lblPagado"
        Me.lblPagado.Size = New System.Drawing.Size(80, 16)
        Me.lblPagado.TabIndex = 32
        Me.lblPagado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPagado, "Pagado")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Pagado"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label5, "Total Pagado")
        '
        'lblHor
        '
        Me.lblHor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHor.ForeColor = System.Drawing.Color.Red
        Me.lblHor.Location = New System.Drawing.Point(144, 296)
        Me.lblHor.Name = "lblHor"
        Me.lblHor.Size = New System.Drawing.Size(64, 24)
        Me.lblHor.TabIndex = 131
        Me.lblHor.Text = "12:35"
        Me.lblHor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblHor, "Tiempo en el lugar")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(144, 280)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 132
        Me.Label6.Text = "Tiempo"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label6, "Tiempo")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Reg"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Total Registros")
        '
        'lblRegPag
        '
        Me.lblRegPag.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRegPag.Location = New System.Drawing.Point(8, 24)
        Me.lblRegPag.Name = "lblRegPag"
        Me.lblRegPag.Size = New System.Drawing.Size(32, 16)
        Me.lblRegPag.TabIndex = 4
        Me.lblRegPag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblRegPag, "Total registros")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 16)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "L"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Localización")
        '
        'txtLoc
        '
        Me.txtLoc.Location = New System.Drawing.Point(8, 24)
        Me.txtLoc.MaxLength = 1
        Me.txtLoc.Name = "txtLoc"
        Me.txtLoc.Size = New System.Drawing.Size(16, 20)
        Me.txtLoc.TabIndex = 0
        Me.txtLoc.Text = "9"
        Me.txtLoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtLoc, "Localización")
        '
        'txtDes
        '
        Me.txtDes.Enabled = False
        Me.txtDes.Location = New System.Drawing.Point(48, 24)
        Me.txtDes.MaxLength = 8
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(69, 20)
        Me.txtDes.TabIndex = 113
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción del Plu de Pago")
        '
        'lblPlu
        '
        Me.lblPlu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu.ContextMenuStrip = Me.cmsConNot
        Me.lblPlu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlu.ForeColor = System.Drawing.Color.Blue
        Me.lblPlu.Location = New System.Drawing.Point(8, 8)
        Me.lblPlu.Name = "lblPlu"
        Me.lblPlu.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu.TabIndex = 93
        Me.lblPlu.Text = "Plu"
        Me.lblPlu.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblPlu, "Clic derecho para consultar formas de pago")
        '
        'cmsConNot
        '
        Me.cmsConNot.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmConForPag})
        Me.cmsConNot.Name = "cmsConNot"
        Me.cmsConNot.Size = New System.Drawing.Size(214, 26)
        '
        'tsmConForPag
        '
        Me.tsmConForPag.Name = "tsmConForPag"
        Me.tsmConForPag.Size = New System.Drawing.Size(213, 22)
        Me.tsmConForPag.Text = "&Consultar Formas de Pago"
        '
        'txtPlu
        '
        Me.txtPlu.Enabled = False
        Me.txtPlu.Location = New System.Drawing.Point(8, 24)
        Me.txtPlu.MaxLength = 5
        Me.txtPlu.Name = "txtPlu"
        Me.txtPlu.Size = New System.Drawing.Size(40, 20)
        Me.txtPlu.TabIndex = 1
        Me.txtPlu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPlu, "Plu de pago")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(48, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 16)
        Me.Label15.TabIndex = 94
        Me.Label15.Text = "Descripción"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "Descripción del Plu de Pago")
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(192, 20)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 114
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar modificación")
        '
        'btnLimp
        '
        Me.btnLimp.Image = CType(resources.GetObject("btnLimp.Image"), System.Drawing.Image)
        Me.btnLimp.Location = New System.Drawing.Point(222, 20)
        Me.btnLimp.Name = "btnLimp"
        Me.btnLimp.Size = New System.Drawing.Size(24, 24)
        Me.btnLimp.TabIndex = 115
        Me.ToolTip1.SetToolTip(Me.btnLimp, "Limpiar registro")
        '
        'grdPag
        '
        Me.grdPag.CaptionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grdPag.CaptionForeColor = System.Drawing.Color.White
        Me.grdPag.CaptionText = "PAGOS"
        Me.grdPag.DataMember = ""
        Me.grdPag.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPag.Location = New System.Drawing.Point(8, 60)
        Me.grdPag.Name = "grdPag"
        Me.grdPag.ReadOnly = True
        Me.grdPag.Size = New System.Drawing.Size(416, 104)
        Me.grdPag.TabIndex = 0
        Me.grdPag.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        Me.ToolTip1.SetToolTip(Me.grdPag, "Clic para modificar")
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.DataGrid = Me.grdPag
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HorP, Me.PosP, Me.CanP, Me.PluP, Me.NomP, Me.ImpP, Me.VodP, Me.IvaP, Me.MroP, Me.NomMroP, Me.NotP, Me.GteP, Me.NomGteP})
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle3.MappingName = "tblPag"
        Me.DataGridTableStyle3.ReadOnly = True
        '
        'lblCli
        '
        Me.lblCli.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCli.ContextMenuStrip = Me.cmsConCli
        Me.lblCli.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCli.ForeColor = System.Drawing.Color.Blue
        Me.lblCli.Location = New System.Drawing.Point(117, 8)
        Me.lblCli.Name = "lblCli"
        Me.lblCli.Size = New System.Drawing.Size(65, 16)
        Me.lblCli.TabIndex = 117
        Me.lblCli.Text = "Cliente"
        Me.lblCli.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblCli, "Clic derecho para consultar clientes")
        '
        'cmsConCli
        '
        Me.cmsConCli.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.cmsConCli.Name = "cmsConNot"
        Me.cmsConCli.Size = New System.Drawing.Size(169, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar clientes"
        '
        'txtCli
        '
        Me.txtCli.Enabled = False
        Me.txtCli.Location = New System.Drawing.Point(117, 24)
        Me.txtCli.MaxLength = 5
        Me.txtCli.Name = "txtCli"
        Me.txtCli.Size = New System.Drawing.Size(65, 20)
        Me.txtCli.TabIndex = 116
        Me.txtCli.Text = "99999999"
        Me.txtCli.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCli, "Número de cliente")
        '
        'txtUrl
        '
        Me.txtUrl.Location = New System.Drawing.Point(106, 599)
        Me.txtUrl.MaxLength = 40
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(188, 20)
        Me.txtUrl.TabIndex = 129
        Me.ToolTip1.SetToolTip(Me.txtUrl, "Instancia de Base de Datos BDSku")
        '
        'btnUrlSku
        '
        Me.btnUrlSku.Image = CType(resources.GetObject("btnUrlSku.Image"), System.Drawing.Image)
        Me.btnUrlSku.Location = New System.Drawing.Point(485, 599)
        Me.btnUrlSku.Name = "btnUrlSku"
        Me.btnUrlSku.Size = New System.Drawing.Size(20, 20)
        Me.btnUrlSku.TabIndex = 130
        Me.ToolTip1.SetToolTip(Me.btnUrlSku, "Grabar")
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 587)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 65
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(502, 494)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdCta
        '
        Me.grdCta.CaptionBackColor = System.Drawing.Color.Red
        Me.grdCta.CaptionForeColor = System.Drawing.Color.White
        Me.grdCta.CaptionText = "CUENTAS"
        Me.grdCta.DataMember = ""
        Me.grdCta.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCta.Location = New System.Drawing.Point(8, 8)
        Me.grdCta.Name = "grdCta"
        Me.grdCta.ReadOnly = True
        Me.grdCta.Size = New System.Drawing.Size(488, 480)
        Me.grdCta.TabIndex = 57
        Me.grdCta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Folio, Me.Cuenta, Me.Hora, Me.Loc, Me.Mesero, Me.NomMesero, Me.Clasif, Me.SubTotal, Me.Iva, Me.Propina, Me.Cobrado, Me.Cambio, Me.a91, Me.a92, Me.a93, Me.a94, Me.a95, Me.a96, Me.a97, Me.a98, Me.a99, Me.Abierto})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabCta"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblTot)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.lblIva)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.lblSub)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lblReg)
        Me.GroupBox2.Location = New System.Drawing.Point(202, 528)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(302, 48)
        Me.GroupBox2.TabIndex = 124
        Me.GroupBox2.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblMsg)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.lblHor)
        Me.GroupBox4.Controls.Add(Me.grdPlu)
        Me.GroupBox4.Controls.Add(Me.GroupBox7)
        Me.GroupBox4.Controls.Add(Me.GroupBox8)
        Me.GroupBox4.Location = New System.Drawing.Point(512, 32)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(432, 344)
        Me.GroupBox4.TabIndex = 125
        Me.GroupBox4.TabStop = False
        '
        'lblMsg
        '
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(52, 260)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(198, 13)
        Me.lblMsg.TabIndex = 133
        Me.lblMsg.Text = "VENTA DE DIAS ANTERIORES"
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdPlu
        '
        Me.grdPlu.CaptionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grdPlu.CaptionForeColor = System.Drawing.Color.White
        Me.grdPlu.CaptionText = "NOTA   DE   VENTA"
        Me.grdPlu.DataMember = ""
        Me.grdPlu.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPlu.Location = New System.Drawing.Point(8, 8)
        Me.grdPlu.Name = "grdPlu"
        Me.grdPlu.ReadOnly = True
        Me.grdPlu.Size = New System.Drawing.Size(416, 248)
        Me.grdPlu.TabIndex = 0
        Me.grdPlu.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdPlu
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Hor, Me.Pos, Me.Cant, Me.Plu, Me.Nomb, Me.Import, Me.Void, Me.Iv, Me.Mro, Me.NomMro, Me.Nota, Me.Gte, Me.NomGte})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tblPlu"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblProp)
        Me.GroupBox7.Controls.Add(Me.Label4)
        Me.GroupBox7.Controls.Add(Me.lblTotNot)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.lblIvaNot)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.lblSubNot)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Location = New System.Drawing.Point(256, 256)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(168, 80)
        Me.GroupBox7.TabIndex = 129
        Me.GroupBox7.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label13)
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Controls.Add(Me.lblRegNot)
        Me.GroupBox8.Controls.Add(Me.lblPluNot)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 272)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(80, 48)
        Me.GroupBox8.TabIndex = 130
        Me.GroupBox8.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.fraPlu)
        Me.GroupBox5.Controls.Add(Me.GroupBox3)
        Me.GroupBox5.Controls.Add(Me.grdPag)
        Me.GroupBox5.Controls.Add(Me.GroupBox6)
        Me.GroupBox5.Controls.Add(Me.lblVta)
        Me.GroupBox5.Controls.Add(Me.GroupBox9)
        Me.GroupBox5.Location = New System.Drawing.Point(512, 382)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(432, 237)
        Me.GroupBox5.TabIndex = 127
        Me.GroupBox5.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(11, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(73, 12)
        Me.Label18.TabIndex = 136
        Me.Label18.Text = "3.  Actualizar BK"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(11, 28)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 12)
        Me.Label17.TabIndex = 135
        Me.Label17.Text = "2.  Modificar"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(11, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(74, 12)
        Me.Label16.TabIndex = 134
        Me.Label16.Text = "1.  Instalar venta"
        '
        'fraPlu
        '
        Me.fraPlu.Controls.Add(Me.lblCli)
        Me.fraPlu.Controls.Add(Me.txtCli)
        Me.fraPlu.Controls.Add(Me.btnLimp)
        Me.fraPlu.Controls.Add(Me.btnGrabar)
        Me.fraPlu.Controls.Add(Me.txtDes)
        Me.fraPlu.Controls.Add(Me.lblPlu)
        Me.fraPlu.Controls.Add(Me.txtPlu)
        Me.fraPlu.Controls.Add(Me.Label15)
        Me.fraPlu.Location = New System.Drawing.Point(162, 8)
        Me.fraPlu.Name = "fraPlu"
        Me.fraPlu.Size = New System.Drawing.Size(262, 48)
        Me.fraPlu.TabIndex = 133
        Me.fraPlu.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.lblRegPag)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 165)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(48, 48)
        Me.GroupBox3.TabIndex = 131
        Me.GroupBox3.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblPagado)
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.lblCam)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.lblPag)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Location = New System.Drawing.Point(248, 165)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(176, 64)
        Me.GroupBox6.TabIndex = 128
        Me.GroupBox6.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label8)
        Me.GroupBox9.Controls.Add(Me.txtLoc)
        Me.GroupBox9.Location = New System.Drawing.Point(208, 181)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(32, 48)
        Me.GroupBox9.TabIndex = 132
        Me.GroupBox9.TabStop = False
        '
        'txtSvrVta
        '
        Me.txtSvrVta.Location = New System.Drawing.Point(294, 599)
        Me.txtSvrVta.MaxLength = 40
        Me.txtSvrVta.Name = "txtSvrVta"
        Me.txtSvrVta.Size = New System.Drawing.Size(188, 20)
        Me.txtSvrVta.TabIndex = 131
        Me.ToolTip1.SetToolTip(Me.txtSvrVta, "Nombre de Servidor Punto de Venta")
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(106, 583)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(188, 16)
        Me.Label11.TabIndex = 133
        Me.Label11.Text = "Instancia de Base de Datos BDSku"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label11, "Tiempo")
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Location = New System.Drawing.Point(294, 583)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(188, 16)
        Me.Label19.TabIndex = 134
        Me.Label19.Text = "Nombre de Servidor Punto de Venta"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label19, "Tiempo")
        '
        'chkHabTxt
        '
        Me.chkHabTxt.AutoSize = True
        Me.chkHabTxt.Location = New System.Drawing.Point(488, 584)
        Me.chkHabTxt.Name = "chkHabTxt"
        Me.chkHabTxt.Size = New System.Drawing.Size(15, 14)
        Me.chkHabTxt.TabIndex = 135
        Me.ToolTip1.SetToolTip(Me.chkHabTxt, "Habilitar Instancia y Nombre de Servidor Pos")
        Me.chkHabTxt.UseVisualStyleBackColor = True
        '
        'HorP
        '
        Me.HorP.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HorP.Format = ""
        Me.HorP.FormatInfo = Nothing
        Me.HorP.HeaderText = "Hora"
        Me.HorP.MappingName = "aHor"
        Me.HorP.NullText = ""
        Me.HorP.ReadOnly = True
        Me.HorP.Width = 40
        '
        'PosP
        '
        Me.PosP.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.PosP.Format = ""
        Me.PosP.FormatInfo = Nothing
        Me.PosP.HeaderText = "Pos"
        Me.PosP.MappingName = "aPos"
        Me.PosP.NullText = ""
        Me.PosP.ReadOnly = True
        Me.PosP.Width = 30
        '
        'CanP
        '
        Me.CanP.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CanP.Format = "##0"
        Me.CanP.FormatInfo = Nothing
        Me.CanP.HeaderText = "C  ."
        Me.CanP.MappingName = "aCan"
        Me.CanP.NullText = ""
        Me.CanP.ReadOnly = True
        Me.CanP.Width = 30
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
        Me.NomP.Width = 140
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
        Me.ImpP.Width = 75
        '
        'VodP
        '
        Me.VodP.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.VodP.Format = ""
        Me.VodP.FormatInfo = Nothing
        Me.VodP.HeaderText = "S"
        Me.VodP.MappingName = "aVod"
        Me.VodP.NullText = ""
        Me.VodP.ReadOnly = True
        Me.VodP.Width = 20
        '
        'IvaP
        '
        Me.IvaP.Format = ""
        Me.IvaP.FormatInfo = Nothing
        Me.IvaP.HeaderText = "I"
        Me.IvaP.NullText = ""
        Me.IvaP.ReadOnly = True
        Me.IvaP.Width = 30
        '
        'MroP
        '
        Me.MroP.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.MroP.Format = ""
        Me.MroP.FormatInfo = Nothing
        Me.MroP.HeaderText = "Orde"
        Me.MroP.MappingName = "aMeo"
        Me.MroP.NullText = ""
        Me.MroP.ReadOnly = True
        Me.MroP.Width = 40
        '
        'NomMroP
        '
        Me.NomMroP.Format = ""
        Me.NomMroP.FormatInfo = Nothing
        Me.NomMroP.NullText = ""
        Me.NomMroP.ReadOnly = True
        Me.NomMroP.Width = 75
        '
        'NotP
        '
        Me.NotP.Format = ""
        Me.NotP.FormatInfo = Nothing
        Me.NotP.NullText = ""
        Me.NotP.ReadOnly = True
        Me.NotP.Width = 75
        '
        'GteP
        '
        Me.GteP.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.GteP.Format = ""
        Me.GteP.FormatInfo = Nothing
        Me.GteP.HeaderText = "Canc"
        Me.GteP.MappingName = "aGer"
        Me.GteP.NullText = ""
        Me.GteP.ReadOnly = True
        Me.GteP.Width = 40
        '
        'NomGteP
        '
        Me.NomGteP.Format = ""
        Me.NomGteP.FormatInfo = Nothing
        Me.NomGteP.NullText = ""
        Me.NomGteP.ReadOnly = True
        Me.NomGteP.Width = 75
        '
        'Hor
        '
        Me.Hor.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Hor.Format = ""
        Me.Hor.FormatInfo = Nothing
        Me.Hor.HeaderText = "Hora"
        Me.Hor.MappingName = "aHor"
        Me.Hor.NullText = ""
        Me.Hor.ReadOnly = True
        Me.Hor.Width = 40
        '
        'Pos
        '
        Me.Pos.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Pos.Format = ""
        Me.Pos.FormatInfo = Nothing
        Me.Pos.HeaderText = "Pos"
        Me.Pos.MappingName = "aPos"
        Me.Pos.NullText = ""
        Me.Pos.ReadOnly = True
        Me.Pos.Width = 30
        '
        'Cant
        '
        Me.Cant.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cant.Format = "##0"
        Me.Cant.FormatInfo = Nothing
        Me.Cant.HeaderText = "C  ."
        Me.Cant.MappingName = "aCan"
        Me.Cant.NullText = ""
        Me.Cant.ReadOnly = True
        Me.Cant.Width = 30
        '
        'Plu
        '
        Me.Plu.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Plu.Format = ""
        Me.Plu.FormatInfo = Nothing
        Me.Plu.HeaderText = "Plu"
        Me.Plu.MappingName = "aPlu"
        Me.Plu.NullText = ""
        Me.Plu.ReadOnly = True
        Me.Plu.Width = 40
        '
        'Nomb
        '
        Me.Nomb.Format = ""
        Me.Nomb.FormatInfo = Nothing
        Me.Nomb.HeaderText = "Nombre"
        Me.Nomb.MappingName = "aNol"
        Me.Nomb.NullText = ""
        Me.Nomb.ReadOnly = True
        Me.Nomb.Width = 140
        '
        'Import
        '
        Me.Import.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Import.Format = "#,##0.00"
        Me.Import.FormatInfo = Nothing
        Me.Import.HeaderText = "Importe  ."
        Me.Import.MappingName = "aImp"
        Me.Import.NullText = ""
        Me.Import.ReadOnly = True
        Me.Import.Width = 75
        '
        'Void
        '
        Me.Void.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Void.Format = ""
        Me.Void.FormatInfo = Nothing
        Me.Void.HeaderText = "S"
        Me.Void.MappingName = "aVod"
        Me.Void.NullText = ""
        Me.Void.ReadOnly = True
        Me.Void.Width = 20
        '
        'Iv
        '
        Me.Iv.Format = ""
        Me.Iv.FormatInfo = Nothing
        Me.Iv.NullText = ""
        Me.Iv.ReadOnly = True
        Me.Iv.Width = 75
        '
        'Mro
        '
        Me.Mro.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Mro.Format = ""
        Me.Mro.FormatInfo = Nothing
        Me.Mro.HeaderText = "Orde"
        Me.Mro.MappingName = "aMeo"
        Me.Mro.NullText = ""
        Me.Mro.ReadOnly = True
        Me.Mro.Width = 40
        '
        'NomMro
        '
        Me.NomMro.Format = ""
        Me.NomMro.FormatInfo = Nothing
        Me.NomMro.NullText = ""
        Me.NomMro.ReadOnly = True
        Me.NomMro.Width = 75
        '
        'Nota
        '
        Me.Nota.Format = ""
        Me.Nota.FormatInfo = Nothing
        Me.Nota.NullText = ""
        Me.Nota.ReadOnly = True
        Me.Nota.Width = 75
        '
        'Gte
        '
        Me.Gte.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Gte.Format = ""
        Me.Gte.FormatInfo = Nothing
        Me.Gte.HeaderText = "Canc"
        Me.Gte.MappingName = "aGteCanc"
        Me.Gte.NullText = ""
        Me.Gte.ReadOnly = True
        Me.Gte.Width = 40
        '
        'NomGte
        '
        Me.NomGte.Format = ""
        Me.NomGte.FormatInfo = Nothing
        Me.NomGte.NullText = ""
        Me.NomGte.ReadOnly = True
        Me.NomGte.Width = 75
        '
        'Folio
        '
        Me.Folio.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Folio.Format = ""
        Me.Folio.FormatInfo = Nothing
        Me.Folio.HeaderText = "Folio"
        Me.Folio.MappingName = "aFol"
        Me.Folio.NullText = ""
        Me.Folio.ReadOnly = True
        Me.Folio.Width = 70
        '
        'Cuenta
        '
        Me.Cuenta.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cuenta.Format = ""
        Me.Cuenta.FormatInfo = Nothing
        Me.Cuenta.HeaderText = "Cuenta"
        Me.Cuenta.MappingName = "aCta"
        Me.Cuenta.NullText = ""
        Me.Cuenta.ReadOnly = True
        Me.Cuenta.Width = 70
        '
        'Hora
        '
        Me.Hora.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Hora.Format = ""
        Me.Hora.FormatInfo = Nothing
        Me.Hora.HeaderText = "Hora"
        Me.Hora.MappingName = "aHor"
        Me.Hora.NullText = ""
        Me.Hora.ReadOnly = True
        Me.Hora.Width = 40
        '
        'Loc
        '
        Me.Loc.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Loc.Format = ""
        Me.Loc.FormatInfo = Nothing
        Me.Loc.HeaderText = "L"
        Me.Loc.MappingName = "aLoc"
        Me.Loc.NullText = ""
        Me.Loc.ReadOnly = True
        Me.Loc.Width = 15
        '
        'Mesero
        '
        Me.Mesero.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Mesero.Format = ""
        Me.Mesero.FormatInfo = Nothing
        Me.Mesero.HeaderText = "Abre"
        Me.Mesero.MappingName = "aMea"
        Me.Mesero.NullText = ""
        Me.Mesero.ReadOnly = True
        Me.Mesero.Width = 50
        '
        'NomMesero
        '
        Me.NomMesero.Format = ""
        Me.NomMesero.FormatInfo = Nothing
        Me.NomMesero.HeaderText = " Nombre"
        Me.NomMesero.MappingName = "aNol"
        Me.NomMesero.NullText = ""
        Me.NomMesero.ReadOnly = True
        Me.NomMesero.Width = 75
        '
        'Clasif
        '
        Me.Clasif.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clasif.Format = ""
        Me.Clasif.FormatInfo = Nothing
        Me.Clasif.HeaderText = "C"
        Me.Clasif.MappingName = "aCla"
        Me.Clasif.NullText = ""
        Me.Clasif.ReadOnly = True
        Me.Clasif.Width = 15
        '
        'SubTotal
        '
        Me.SubTotal.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SubTotal.Format = "#,##0.00"
        Me.SubTotal.FormatInfo = Nothing
        Me.SubTotal.HeaderText = "Subtotal  ."
        Me.SubTotal.MappingName = "aCar"
        Me.SubTotal.NullText = ""
        Me.SubTotal.ReadOnly = True
        Me.SubTotal.Width = 95
        '
        'Iva
        '
        Me.Iva.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Iva.Format = "#,##0.00"
        Me.Iva.FormatInfo = Nothing
        Me.Iva.HeaderText = "Iva  ."
        Me.Iva.MappingName = "aIva"
        Me.Iva.NullText = ""
        Me.Iva.ReadOnly = True
        Me.Iva.Width = 95
        '
        'Propina
        '
        Me.Propina.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Propina.Format = "#,##0.00"
        Me.Propina.FormatInfo = Nothing
        Me.Propina.HeaderText = "Propina  ."
        Me.Propina.MappingName = "aPro"
        Me.Propina.NullText = ""
        Me.Propina.ReadOnly = True
        Me.Propina.Width = 95
        '
        'Cobrado
        '
        Me.Cobrado.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cobrado.Format = "#,##0.00"
        Me.Cobrado.FormatInfo = Nothing
        Me.Cobrado.HeaderText = "Cobrado  ."
        Me.Cobrado.MappingName = "aCob"
        Me.Cobrado.NullText = ""
        Me.Cobrado.ReadOnly = True
        Me.Cobrado.Width = 95
        '
        'Cambio
        '
        Me.Cambio.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cambio.Format = "#,##0.00"
        Me.Cambio.FormatInfo = Nothing
        Me.Cambio.HeaderText = "Cambio  ."
        Me.Cambio.MappingName = "aCam"
        Me.Cambio.NullText = ""
        Me.Cambio.ReadOnly = True
        Me.Cambio.Width = 95
        '
        'a91
        '
        Me.a91.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.a91.Format = "#,##0.00"
        Me.a91.FormatInfo = Nothing
        Me.a91.HeaderText = "Efectivo  ."
        Me.a91.MappingName = "a91"
        Me.a91.NullText = ""
        Me.a91.ReadOnly = True
        Me.a91.Width = 95
        '
        'a92
        '
        Me.a92.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.a92.Format = "#,##0.00"
        Me.a92.FormatInfo = Nothing
        Me.a92.HeaderText = "Tarjetas  ."
        Me.a92.MappingName = "a92"
        Me.a92.NullText = ""
        Me.a92.ReadOnly = True
        Me.a92.Width = 95
        '
        'a93
        '
        Me.a93.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.a93.Format = "#,##0.00"
        Me.a93.FormatInfo = Nothing
        Me.a93.HeaderText = "Crédito  ."
        Me.a93.MappingName = "a93"
        Me.a93.NullText = ""
        Me.a93.ReadOnly = True
        Me.a93.Width = 95
        '
        'a94
        '
        Me.a94.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.a94.Format = "#,##0.00"
        Me.a94.FormatInfo = Nothing
        Me.a94.HeaderText = "Cortesias  ."
        Me.a94.MappingName = "a94"
        Me.a94.NullText = ""
        Me.a94.ReadOnly = True
        Me.a94.Width = 95
        '
        'a95
        '
        Me.a95.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.a95.Format = "#,##0.00"
        Me.a95.FormatInfo = Nothing
        Me.a95.HeaderText = "Ent Efec  ."
        Me.a95.MappingName = "a95"
        Me.a95.NullText = ""
        Me.a95.ReadOnly = True
        Me.a95.Width = 95
        '
        'a96
        '
        Me.a96.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.a96.Format = "#,##0.00"
        Me.a96.FormatInfo = Nothing
        Me.a96.HeaderText = "Sal Efec  ."
        Me.a96.MappingName = "a96"
        Me.a96.NullText = ""
        Me.a96.ReadOnly = True
        Me.a96.Width = 95
        '
        'a97
        '
        Me.a97.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.a97.Format = "#,##0.00"
        Me.a97.FormatInfo = Nothing
        Me.a97.HeaderText = "Certificados  ."
        Me.a97.MappingName = "a97"
        Me.a97.NullText = ""
        Me.a97.ReadOnly = True
        Me.a97.Width = 95
        '
        'a98
        '
        Me.a98.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.a98.Format = "#,##0.00"
        Me.a98.FormatInfo = Nothing
        Me.a98.HeaderText = "Cuartos  ."
        Me.a98.MappingName = "a98"
        Me.a98.NullText = ""
        Me.a98.ReadOnly = True
        Me.a98.Width = 95
        '
        'a99
        '
        Me.a99.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.a99.Format = "#,##0.00"
        Me.a99.FormatInfo = Nothing
        Me.a99.HeaderText = "Vales  ."
        Me.a99.MappingName = "a99"
        Me.a99.NullText = ""
        Me.a99.ReadOnly = True
        Me.a99.Width = 95
        '
        'Abierto
        '
        Me.Abierto.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Abierto.Format = "#,##0.00"
        Me.Abierto.FormatInfo = Nothing
        Me.Abierto.HeaderText = "Abierto  ."
        Me.Abierto.MappingName = "aAbi"
        Me.Abierto.NullText = ""
        Me.Abierto.ReadOnly = True
        Me.Abierto.Width = 95
        '
        'frmMan_ConsultarNota
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(949, 624)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtSvrVta)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.txtUrl)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.chkHabTxt)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.btnUrlSku)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMan_ConsultarNota"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mantenimiento Sierra - Modificar Plu de cobro"
        Me.cmsConNot.ResumeLayout(False)
        CType(Me.grdPag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConCli.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.fraPlu.ResumeLayout(False)
        Me.fraPlu.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
