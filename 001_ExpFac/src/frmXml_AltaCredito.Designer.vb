<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmXml_AltaCredito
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

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmXml_AltaCredito))
        Me.Borrar = New System.Windows.Forms.ToolBarButton
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCta = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarCuentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdCta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Clave = New ExpFac.DataGridTextBoxColumnNoActiveCell
        Me.Cuenta = New ExpFac.DataGridTextBoxColumnNoActiveCell
        Me.Descripcion = New ExpFac.DataGridTextBoxColumnNoActiveCell
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Borrar
        '
        Me.Borrar.ImageIndex = 7
        Me.Borrar.Name = "Borrar"
        Me.Borrar.ToolTipText = "Borrar"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 6
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Cancelar"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDes)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtCta)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(374, 88)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(104, 55)
        Me.txtDes.MaxLength = 150
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(264, 20)
        Me.txtDes.TabIndex = 2
        Me.txtDes.Text = "EMPRESA MODELO"
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción del grupo")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(8, 55)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 20)
        Me.Label13.TabIndex = 51
        Me.Label13.Text = "Descripción"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(228, 38)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 13)
        Me.Label12.TabIndex = 49
        Me.Label12.Text = "9999 9999 9999 9999"
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 20)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Rfc"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label5, "Clave de cuenta")
        '
        'txtCta
        '
        Me.txtCta.Location = New System.Drawing.Point(104, 35)
        Me.txtCta.MaxLength = 19
        Me.txtCta.Name = "txtCta"
        Me.txtCta.Size = New System.Drawing.Size(118, 20)
        Me.txtCta.TabIndex = 1
        Me.txtCta.Text = "9999 9999 9999 9999"
        Me.ToolTip1.SetToolTip(Me.txtCta, "Descripción del grupo")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Cuenta contable"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCve
        '
        ' Under Mono a TextBox has an edit menu of its own that hides its ContextMenuStrip; on .NET it has none
        Me.txtCve.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtCve.ContextMenu = Nothing
        Me.txtCve.Location = New System.Drawing.Point(104, 15)
        Me.txtCve.MaxLength = 13
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(118, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "EMO010101AB1"
        Me.ToolTip1.SetToolTip(Me.txtCve, "Clic derecho para consultar créditos")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarCuentasToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(171, 26)
        '
        'ConsultarCuentasToolStripMenuItem
        '
        Me.ConsultarCuentasToolStripMenuItem.Name = "ConsultarCuentasToolStripMenuItem"
        Me.ConsultarCuentasToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ConsultarCuentasToolStripMenuItem.Text = "&Consultar créditos"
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
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 5
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(570, 518)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(53, 17)
        Me.lblReg.TabIndex = 105
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Total registros")
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton9, Me.ToolBarButton1, Me.Grabar, Me.ToolBarButton11, Me.Cancelar, Me.ToolBarButton13, Me.Borrar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(659, 28)
        Me.tbaPrincipal.TabIndex = 40
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 521)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 102
        Me.PicLogo.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdCta)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 123)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(645, 389)
        Me.GroupBox2.TabIndex = 103
        Me.GroupBox2.TabStop = False
        '
        'grdCta
        '
        Me.grdCta.CaptionForeColor = System.Drawing.Color.White
        Me.grdCta.DataMember = ""
        Me.grdCta.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCta.Location = New System.Drawing.Point(8, 8)
        Me.grdCta.Name = "grdCta"
        Me.grdCta.ReadOnly = True
        Me.grdCta.Size = New System.Drawing.Size(631, 373)
        Me.grdCta.TabIndex = 57
        Me.grdCta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Cuenta, Me.Descripcion})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdCta"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Clave
        '
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "           Rfc"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 105
        '
        'Cuenta
        '
        Me.Cuenta.Format = ""
        Me.Cuenta.FormatInfo = Nothing
        Me.Cuenta.HeaderText = "  Cuenta contable"
        Me.Cuenta.MappingName = "aCta"
        Me.Cuenta.NullText = ""
        Me.Cuenta.ReadOnly = True
        Me.Cuenta.Width = 120
        '
        'Descripcion
        '
        Me.Descripcion.Format = ""
        Me.Descripcion.FormatInfo = Nothing
        Me.Descripcion.HeaderText = "      Descripción"
        Me.Descripcion.MappingName = "aDes"
        Me.Descripcion.NullText = ""
        Me.Descripcion.ReadOnly = True
        Me.Descripcion.Width = 350
        '
        'frmXml_AltaCredito
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(659, 557)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmXml_AltaCredito"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Alta de Créditos"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCta As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCta As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As ExpFac.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cuenta As ExpFac.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As ExpFac.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ConsultarCuentasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
