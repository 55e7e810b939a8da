<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXml_AltaSeries
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmXml_AltaSeries))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ttbaSep1 = New System.Windows.Forms.ToolBarButton
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.Borrar = New System.Windows.Forms.ToolBarButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.lblReg = New System.Windows.Forms.Label
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmsConLoc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarLocalizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.lblNegBco = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdLoc = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Clave = New ExpFac.DataGridTextBoxColumnNoActiveCell
        Me.Desc = New ExpFac.DataGridTextBoxColumnNoActiveCell
        Me.cmsConLoc.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdLoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.imlToolBar.Images.SetKeyName(12, "Sat.gif")
        Me.imlToolBar.Images.SetKeyName(13, "Sat.ico")
        Me.imlToolBar.Images.SetKeyName(14, "pdf_review.gif")
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton2, Me.ttbaSep1, Me.Cancelar, Me.ToolBarButton5, Me.Grabar, Me.ToolBarButton1, Me.Borrar})
        Me.tbaPrincipal.ButtonSize = New System.Drawing.Size(25, 25)
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(388, 28)
        Me.tbaPrincipal.TabIndex = 40
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ttbaSep1
        '
        Me.ttbaSep1.Name = "ttbaSep1"
        Me.ttbaSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 6
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Cancelar"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 5
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Borrar
        '
        Me.Borrar.ImageIndex = 7
        Me.Borrar.Name = "Borrar"
        Me.Borrar.ToolTipText = "Borrar"
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(89, 36)
        Me.txtDes.MaxLength = 40
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(268, 20)
        Me.txtDes.TabIndex = 1
        Me.txtDes.Text = "ESTACION  EJEMPLO"
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción de serie")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(312, 274)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 108
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'txtCve
        '
        Me.txtCve.Location = New System.Drawing.Point(89, 15)
        Me.txtCve.MaxLength = 3
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(30, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "EEJ"
        Me.ToolTip1.SetToolTip(Me.txtCve, "Serie")
        '
        'cmsConLoc
        '
        Me.cmsConLoc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarLocalizacionesToolStripMenuItem})
        Me.cmsConLoc.Name = "cmsConLoc"
        Me.cmsConLoc.Size = New System.Drawing.Size(202, 26)
        '
        'ConsultarLocalizacionesToolStripMenuItem
        '
        Me.ConsultarLocalizacionesToolStripMenuItem.Name = "ConsultarLocalizacionesToolStripMenuItem"
        Me.ConsultarLocalizacionesToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ConsultarLocalizacionesToolStripMenuItem.Text = "&Consultar localizaciones"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(13, 277)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 37
        Me.PicLogo.TabStop = False
        '
        'lblNegBco
        '
        Me.lblNegBco.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNegBco.Location = New System.Drawing.Point(9, 15)
        Me.lblNegBco.Name = "lblNegBco"
        Me.lblNegBco.Size = New System.Drawing.Size(81, 21)
        Me.lblNegBco.TabIndex = 42
        Me.lblNegBco.Text = "Serie"
        Me.lblNegBco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(9, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 21)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Descripción"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Controls.Add(Me.txtDes)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblNegBco)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(367, 71)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdLoc)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 109)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(366, 162)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        '
        'grdLoc
        '
        Me.grdLoc.CaptionForeColor = System.Drawing.Color.White
        Me.grdLoc.DataMember = ""
        Me.grdLoc.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdLoc.Location = New System.Drawing.Point(8, 13)
        Me.grdLoc.Name = "grdLoc"
        Me.grdLoc.ReadOnly = True
        Me.grdLoc.Size = New System.Drawing.Size(348, 143)
        Me.grdLoc.TabIndex = 57
        Me.grdLoc.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdLoc
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Desc})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabSer"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Clave
        '
        Me.Clave.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Ser"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.Width = 45
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.FormatInfo = Nothing
        Me.Desc.HeaderText = "                Descripción"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.Width = 246
        '
        'frmXml_AltaSeries
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(388, 325)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblReg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmXml_AltaSeries"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alta de series"
        Me.cmsConLoc.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdLoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ttbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmsConLoc As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarLocalizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNegBco As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdLoc As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As ExpFac.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As ExpFac.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
End Class
