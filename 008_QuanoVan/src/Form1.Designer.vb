Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents btbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Calculadora As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Informacion As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmbNum As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDias As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents dtpVen As System.Windows.Forms.DateTimePicker
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtFir As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtCiu As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtCol As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtDom As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtCli As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtEmp As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtCiuAv1 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtColAv1 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtDomAv1 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtAv1 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtCiuAv2 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtColAv2 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtDomAv2 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtAv2 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtLug As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtCto As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents Limpiar As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtImp As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtTexto As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtPor As System.Windows.Forms.TextBox
    Friend WithEvents chkDls As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtMoneda As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Parametros As System.Windows.Forms.ToolBarButton
    Friend WithEvents rad2 As System.Windows.Forms.RadioButton
    Friend WithEvents rad1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkImp As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtForFac As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.btbaSep1 = New System.Windows.Forms.ToolBarButton
        Me.btbaSep2 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.Calculadora = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.Limpiar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Parametros = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.Informacion = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtFir = New ControlTextBoxString.clase_TextBoxString
        Me.txtCiu = New ControlTextBoxString.clase_TextBoxString
        Me.txtCol = New ControlTextBoxString.clase_TextBoxString
        Me.txtDom = New ControlTextBoxString.clase_TextBoxString
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCli = New ControlTextBoxString.clase_TextBoxString
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtEmp = New ControlTextBoxString.clase_TextBoxString
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtCiuAv1 = New ControlTextBoxString.clase_TextBoxString
        Me.txtColAv1 = New ControlTextBoxString.clase_TextBoxString
        Me.txtDomAv1 = New ControlTextBoxString.clase_TextBoxString
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtAv1 = New ControlTextBoxString.clase_TextBoxString
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtCiuAv2 = New ControlTextBoxString.clase_TextBoxString
        Me.txtColAv2 = New ControlTextBoxString.clase_TextBoxString
        Me.txtDomAv2 = New ControlTextBoxString.clase_TextBoxString
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtAv2 = New ControlTextBoxString.clase_TextBoxString
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtImp = New System.Windows.Forms.TextBox
        Me.txtDias = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.dtpVen = New System.Windows.Forms.DateTimePicker
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbNum = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.txtCto = New ControlTextBoxString.clase_TextBoxString
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtTexto = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtForFac = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtMoneda = New ControlTextBoxString.clase_TextBoxString
        Me.txtLug = New ControlTextBoxString.clase_TextBoxString
        Me.Label15 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.rad2 = New System.Windows.Forms.RadioButton
        Me.rad1 = New System.Windows.Forms.RadioButton
        Me.txtPor = New System.Windows.Forms.TextBox
        Me.chkDls = New System.Windows.Forms.CheckBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.chkImp = New System.Windows.Forms.CheckBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btbaSep1, Me.btbaSep2, Me.Imprimir, Me.ToolBarButton4, Me.Imprimir2, Me.ToolBarButton6, Me.Calculadora, Me.ToolBarButton3, Me.Limpiar, Me.ToolBarButton2, Me.Parametros, Me.ToolBarButton5, Me.Informacion})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(1006, 28)
        Me.tbaPrincipal.TabIndex = 23
        '
        'btbaSep1
        '
        Me.btbaSep1.Name = "btbaSep1"
        Me.btbaSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btbaSep2
        '
        Me.btbaSep2.Name = "btbaSep2"
        Me.btbaSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 1
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir pagaré (enfrente)"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir2
        '
        Me.Imprimir2.ImageIndex = 19
        Me.Imprimir2.Name = "Imprimir2"
        Me.Imprimir2.ToolTipText = "Imprimir aval (atras)"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Calculadora
        '
        Me.Calculadora.ImageIndex = 9
        Me.Calculadora.Name = "Calculadora"
        Me.Calculadora.ToolTipText = "Calculadora"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Limpiar
        '
        Me.Limpiar.ImageIndex = 15
        Me.Limpiar.Name = "Limpiar"
        Me.Limpiar.ToolTipText = "Limpiar"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Parametros
        '
        Me.Parametros.ImageIndex = 17
        Me.Parametros.Name = "Parametros"
        Me.Parametros.ToolTipText = "Parámetros"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Informacion
        '
        Me.Informacion.ImageIndex = 5
        Me.Informacion.Name = "Informacion"
        Me.Informacion.ToolTipText = "Infomación del sistema"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "")
        Me.imlToolBar.Images.SetKeyName(13, "")
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "")
        Me.imlToolBar.Images.SetKeyName(16, "")
        Me.imlToolBar.Images.SetKeyName(17, "")
        Me.imlToolBar.Images.SetKeyName(18, "")
        Me.imlToolBar.Images.SetKeyName(19, "")
        Me.imlToolBar.Images.SetKeyName(20, "")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtFir)
        Me.GroupBox1.Controls.Add(Me.txtCiu)
        Me.GroupBox1.Controls.Add(Me.txtCol)
        Me.GroupBox1.Controls.Add(Me.txtDom)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtCli)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(496, 152)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Datos generales de quien firma el pagaré "
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(8, 120)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(104, 20)
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "Firma"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFir
        '
        Me.txtFir.Location = New System.Drawing.Point(112, 120)
        Me.txtFir.MaxLength = 80
        Me.txtFir.Name = "txtFir"
        Me.txtFir.Size = New System.Drawing.Size(376, 20)
        Me.txtFir.TabIndex = 4
        '
        'txtCiu
        '
        Me.txtCiu.Location = New System.Drawing.Point(112, 96)
        Me.txtCiu.MaxLength = 80
        Me.txtCiu.Name = "txtCiu"
        Me.txtCiu.Size = New System.Drawing.Size(376, 20)
        Me.txtCiu.TabIndex = 3
        '
        'txtCol
        '
        Me.txtCol.Location = New System.Drawing.Point(112, 72)
        Me.txtCol.MaxLength = 80
        Me.txtCol.Name = "txtCol"
        Me.txtCol.Size = New System.Drawing.Size(376, 20)
        Me.txtCol.TabIndex = 2
        '
        'txtDom
        '
        Me.txtDom.Location = New System.Drawing.Point(112, 48)
        Me.txtDom.MaxLength = 80
        Me.txtDom.Name = "txtDom"
        Me.txtDom.Size = New System.Drawing.Size(376, 20)
        Me.txtDom.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(8, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 20)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Ciudad"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Colonia"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Dirección"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Nombre del cliente"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCli
        '
        Me.txtCli.Location = New System.Drawing.Point(112, 24)
        Me.txtCli.MaxLength = 80
        Me.txtCli.Name = "txtCli"
        Me.txtCli.Size = New System.Drawing.Size(376, 20)
        Me.txtCli.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtEmp)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(496, 56)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Pagaré a la orden de "
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(8, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 20)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Empresa"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmp
        '
        Me.txtEmp.Location = New System.Drawing.Point(112, 24)
        Me.txtEmp.MaxLength = 80
        Me.txtEmp.Name = "txtEmp"
        Me.txtEmp.Size = New System.Drawing.Size(376, 20)
        Me.txtEmp.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtEmp, "Pagaré a la orden de")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtCiuAv1)
        Me.GroupBox3.Controls.Add(Me.txtColAv1)
        Me.GroupBox3.Controls.Add(Me.txtDomAv1)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.txtAv1)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 272)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(496, 128)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Datos generales del aval 1"
        '
        'txtCiuAv1
        '
        Me.txtCiuAv1.Location = New System.Drawing.Point(112, 96)
        Me.txtCiuAv1.MaxLength = 80
        Me.txtCiuAv1.Name = "txtCiuAv1"
        Me.txtCiuAv1.Size = New System.Drawing.Size(376, 20)
        Me.txtCiuAv1.TabIndex = 3
        '
        'txtColAv1
        '
        Me.txtColAv1.Location = New System.Drawing.Point(112, 72)
        Me.txtColAv1.MaxLength = 80
        Me.txtColAv1.Name = "txtColAv1"
        Me.txtColAv1.Size = New System.Drawing.Size(376, 20)
        Me.txtColAv1.TabIndex = 2
        '
        'txtDomAv1
        '
        Me.txtDomAv1.Location = New System.Drawing.Point(112, 48)
        Me.txtDomAv1.MaxLength = 80
        Me.txtDomAv1.Name = "txtDomAv1"
        Me.txtDomAv1.Size = New System.Drawing.Size(376, 20)
        Me.txtDomAv1.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Ciudad"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(8, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 20)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Colonia"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(8, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 20)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Dirección"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(8, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 20)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Nombre del aval 1"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAv1
        '
        Me.txtAv1.Location = New System.Drawing.Point(112, 24)
        Me.txtAv1.MaxLength = 80
        Me.txtAv1.Name = "txtAv1"
        Me.txtAv1.Size = New System.Drawing.Size(376, 20)
        Me.txtAv1.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtCiuAv2)
        Me.GroupBox4.Controls.Add(Me.txtColAv2)
        Me.GroupBox4.Controls.Add(Me.txtDomAv2)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.txtAv2)
        Me.GroupBox4.Location = New System.Drawing.Point(504, 272)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(496, 128)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Datos generales del aval 2"
        '
        'txtCiuAv2
        '
        Me.txtCiuAv2.Location = New System.Drawing.Point(112, 96)
        Me.txtCiuAv2.MaxLength = 80
        Me.txtCiuAv2.Name = "txtCiuAv2"
        Me.txtCiuAv2.Size = New System.Drawing.Size(376, 20)
        Me.txtCiuAv2.TabIndex = 3
        '
        'txtColAv2
        '
        Me.txtColAv2.Location = New System.Drawing.Point(112, 72)
        Me.txtColAv2.MaxLength = 80
        Me.txtColAv2.Name = "txtColAv2"
        Me.txtColAv2.Size = New System.Drawing.Size(376, 20)
        Me.txtColAv2.TabIndex = 2
        '
        'txtDomAv2
        '
        Me.txtDomAv2.Location = New System.Drawing.Point(112, 48)
        Me.txtDomAv2.MaxLength = 80
        Me.txtDomAv2.Name = "txtDomAv2"
        Me.txtDomAv2.Size = New System.Drawing.Size(376, 20)
        Me.txtDomAv2.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(8, 96)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 20)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Ciudad"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(8, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(104, 20)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Colonia"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(8, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 20)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Dirección"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(8, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 20)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Nombre del aval 2"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAv2
        '
        Me.txtAv2.Location = New System.Drawing.Point(112, 24)
        Me.txtAv2.MaxLength = 80
        Me.txtAv2.Name = "txtAv2"
        Me.txtAv2.Size = New System.Drawing.Size(376, 20)
        Me.txtAv2.TabIndex = 0
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 408)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 28
        Me.PicLogo.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtImp)
        Me.GroupBox5.Controls.Add(Me.txtDias)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.dtpVen)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.cmbNum)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.dtpFec)
        Me.GroupBox5.Controls.Add(Me.txtCto)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.txtTexto)
        Me.GroupBox5.Location = New System.Drawing.Point(536, 112)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(440, 88)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'txtImp
        '
        Me.txtImp.Location = New System.Drawing.Point(8, 24)
        Me.txtImp.MaxLength = 12
        Me.txtImp.Name = "txtImp"
        Me.txtImp.Size = New System.Drawing.Size(80, 20)
        Me.txtImp.TabIndex = 0
        Me.txtImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtImp, "Importe del pagaré")
        '
        'txtDias
        '
        Me.txtDias.Location = New System.Drawing.Point(320, 24)
        Me.txtDias.MaxLength = 3
        Me.txtDias.Name = "txtDias"
        Me.txtDias.Size = New System.Drawing.Size(32, 20)
        Me.txtDias.TabIndex = 4
        Me.txtDias.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDias, "Dias de gracia")
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Location = New System.Drawing.Point(320, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(32, 16)
        Me.Label21.TabIndex = 120
        Me.Label21.Text = "Dias"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label21, "Dias de gracia")
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Location = New System.Drawing.Point(232, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(88, 16)
        Me.Label22.TabIndex = 119
        Me.Label22.Text = "Vencimiento"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label22, "Fecha inicial para vencimiento")
        '
        'dtpVen
        '
        Me.dtpVen.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpVen.Location = New System.Drawing.Point(232, 24)
        Me.dtpVen.Name = "dtpVen"
        Me.dtpVen.Size = New System.Drawing.Size(88, 20)
        Me.dtpVen.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.dtpVen, "Fecha inicial para vencimiento")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(192, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 16)
        Me.Label16.TabIndex = 116
        Me.Label16.Text = "Docs"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Número de documentos")
        '
        'cmbNum
        '
        Me.cmbNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNum.Location = New System.Drawing.Point(192, 24)
        Me.cmbNum.Name = "cmbNum"
        Me.cmbNum.Size = New System.Drawing.Size(40, 21)
        Me.cmbNum.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbNum, "Número de documentos")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(88, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(88, 16)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "Fecha"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label20, "Fecha de elaboración")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(8, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 16)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "Importe"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Importe del pagaré")
        '
        'dtpFec
        '
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFec.Location = New System.Drawing.Point(88, 24)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de elaboración")
        '
        'txtCto
        '
        Me.txtCto.Location = New System.Drawing.Point(368, 24)
        Me.txtCto.MaxLength = 80
        Me.txtCto.Name = "txtCto"
        Me.txtCto.Size = New System.Drawing.Size(64, 20)
        Me.txtCto.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtCto, "Numero de contrato")
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(368, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 16)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Contrato"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label14, "Numero de contrato")
        '
        'txtTexto
        '
        Me.txtTexto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtTexto.Location = New System.Drawing.Point(8, 48)
        Me.txtTexto.Name = "txtTexto"
        Me.txtTexto.Size = New System.Drawing.Size(424, 32)
        Me.txtTexto.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.txtTexto, "Importe en texto")
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(112, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(24, 16)
        Me.Label27.TabIndex = 130
        Me.Label27.Text = "For"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label27, "Formato de pagaré")
        '
        'txtForFac
        '
        Me.txtForFac.Location = New System.Drawing.Point(112, 24)
        Me.txtForFac.MaxLength = 3
        Me.txtForFac.Name = "txtForFac"
        Me.txtForFac.Size = New System.Drawing.Size(24, 20)
        Me.txtForFac.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtForFac, "Formato de pagaré")
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Location = New System.Drawing.Point(80, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(32, 16)
        Me.Label23.TabIndex = 122
        Me.Label23.Text = "Int"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label23, "Porcentaje de interes moratorio")
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Location = New System.Drawing.Point(40, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 16)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "Mon"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label19, "Moneda")
        '
        'txtMoneda
        '
        Me.txtMoneda.Location = New System.Drawing.Point(40, 24)
        Me.txtMoneda.MaxLength = 4
        Me.txtMoneda.Name = "txtMoneda"
        Me.txtMoneda.Size = New System.Drawing.Size(40, 20)
        Me.txtMoneda.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtMoneda, "Moneda")
        '
        'txtLug
        '
        Me.txtLug.Location = New System.Drawing.Point(136, 24)
        Me.txtLug.MaxLength = 30
        Me.txtLug.Name = "txtLug"
        Me.txtLug.Size = New System.Drawing.Size(176, 20)
        Me.txtLug.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtLug, "Lugar de expedición")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(136, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(176, 16)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Lugar de expedición"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "Lugar de expedición")
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rad2)
        Me.GroupBox6.Controls.Add(Me.rad1)
        Me.GroupBox6.Location = New System.Drawing.Point(856, 216)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(120, 48)
        Me.GroupBox6.TabIndex = 30
        Me.GroupBox6.TabStop = False
        '
        'rad2
        '
        Me.rad2.Location = New System.Drawing.Point(8, 24)
        Me.rad2.Name = "rad2"
        Me.rad2.Size = New System.Drawing.Size(104, 16)
        Me.rad2.TabIndex = 3
        Me.rad2.Text = "Dias de crédito"
        Me.ToolTip1.SetToolTip(Me.rad2, "Método para determinar fechas de vencimiento")
        '
        'rad1
        '
        Me.rad1.Checked = True
        Me.rad1.Location = New System.Drawing.Point(8, 8)
        Me.rad1.Name = "rad1"
        Me.rad1.Size = New System.Drawing.Size(88, 16)
        Me.rad1.TabIndex = 0
        Me.rad1.TabStop = True
        Me.rad1.Text = "Dia del mes"
        Me.ToolTip1.SetToolTip(Me.rad1, "Método para determinar fechas de vencimiento")
        '
        'txtPor
        '
        Me.txtPor.Location = New System.Drawing.Point(80, 24)
        Me.txtPor.MaxLength = 12
        Me.txtPor.Name = "txtPor"
        Me.txtPor.Size = New System.Drawing.Size(32, 20)
        Me.txtPor.TabIndex = 3
        Me.txtPor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPor, "Porcentaje de interes moratorio")
        '
        'chkDls
        '
        Me.chkDls.Location = New System.Drawing.Point(8, 24)
        Me.chkDls.Name = "chkDls"
        Me.chkDls.Size = New System.Drawing.Size(16, 16)
        Me.chkDls.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.chkDls, "Dólares")
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(8, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(16, 16)
        Me.Label24.TabIndex = 124
        Me.Label24.Text = "D"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label24, "Dólares")
        '
        'chkImp
        '
        Me.chkImp.Location = New System.Drawing.Point(24, 24)
        Me.chkImp.Name = "chkImp"
        Me.chkImp.Size = New System.Drawing.Size(16, 16)
        Me.chkImp.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.chkImp, "Exhibe pagaré antes de imprimir")
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Location = New System.Drawing.Point(24, 8)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(16, 16)
        Me.Label25.TabIndex = 128
        Me.Label25.Text = "I"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label25, "Exhibe pagaré antes de imprimir")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(656, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 56)
        Me.PictureBox1.TabIndex = 30
        Me.PictureBox1.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkDls)
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Controls.Add(Me.chkImp)
        Me.GroupBox7.Controls.Add(Me.Label25)
        Me.GroupBox7.Controls.Add(Me.Label19)
        Me.GroupBox7.Controls.Add(Me.txtMoneda)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.txtPor)
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.GroupBox7.Controls.Add(Me.txtForFac)
        Me.GroupBox7.Controls.Add(Me.txtLug)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Location = New System.Drawing.Point(536, 216)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(320, 48)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1006, 444)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistemas Norvalia - Pagarés"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
