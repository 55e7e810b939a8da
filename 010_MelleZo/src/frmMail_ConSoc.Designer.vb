<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMail_ConSoc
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMail_ConSoc))
        DataGridViewCellStyle1 = New System.Windows.Forms.DataGridViewCellStyle
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmsGpo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.smsConGpo = New System.Windows.Forms.ToolStripMenuItem
        Me.Label3 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCli = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsCancelar = New System.Windows.Forms.ToolStripButton
        Me.tsInsertar = New System.Windows.Forms.ToolStripButton
        Me.tsImprimir = New System.Windows.Forms.ToolStripButton
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTotCli = New System.Windows.Forms.Label
        Me.grdCli2 = New System.Windows.Forms.DataGridView
        Me.Numero = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Grupo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Nombre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NomCom = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Rfc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Email = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Copia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chkExp = New System.Windows.Forms.CheckBox
        Me.Clave = New DataGridTextBoxColumnNoActiveCell
        Me.Gpo = New DataGridTextBoxColumnNoActiveCell
        Me.NomCli = New DataGridTextBoxColumnNoActiveCell
        Me.NombCom = New DataGridTextBoxColumnNoActiveCell
        Me.RfcCli = New DataGridTextBoxColumnNoActiveCell
        Me.EmailCli = New DataGridTextBoxColumnNoActiveCell
        Me.CC = New DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3.SuspendLayout()
        Me.cmsGpo.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCli2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtGpo)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(691, 441)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(58, 48)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'txtGpo
        '
        ' Under Mono a TextBox has an edit menu of its own that hides its ContextMenuStrip; on .NET it has none
        Me.txtGpo.ContextMenuStrip = Me.cmsGpo
        Me.txtGpo.ContextMenu = Nothing
        Me.txtGpo.Location = New System.Drawing.Point(8, 24)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'cmsGpo
        '
        Me.cmsGpo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smsConGpo})
        Me.cmsGpo.Name = "cmsGpo"
        Me.cmsGpo.Size = New System.Drawing.Size(166, 26)
        '
        'smsConGpo
        '
        Me.smsConGpo.Name = "smsConGpo"
        Me.smsConGpo.Size = New System.Drawing.Size(165, 22)
        Me.smsConGpo.Text = "&Consultar grupos"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 16)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "Gpo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(12, 457)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 68
        Me.PicLogo.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(755, 441)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(240, 48)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(214, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por nombre"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(214, 20)
        Me.txtNombre.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCli)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 26)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(997, 415)
        Me.GroupBox1.TabIndex = 69
        Me.GroupBox1.TabStop = False
        '
        'grdCli
        '
        Me.grdCli.CaptionForeColor = System.Drawing.Color.White
        Me.grdCli.CaptionText = "Socios"
        Me.grdCli.DataMember = ""
        Me.grdCli.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCli.Location = New System.Drawing.Point(19, 19)
        Me.grdCli.Name = "grdCli"
        Me.grdCli.ReadOnly = True
        Me.grdCli.Size = New System.Drawing.Size(965, 381)
        Me.grdCli.TabIndex = 1
        Me.grdCli.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCli
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Gpo, Me.NomCli, Me.NombCom, Me.RfcCli, Me.EmailCli, Me.CC})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblCli"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsCancelar, Me.tsInsertar, Me.tsImprimir})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1014, 25)
        Me.ToolStrip1.TabIndex = 70
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsCancelar
        '
        Me.tsCancelar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsCancelar.Image = CType(resources.GetObject("tsCancelar.Image"), System.Drawing.Image)
        Me.tsCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsCancelar.Name = "tsCancelar"
        Me.tsCancelar.Size = New System.Drawing.Size(23, 22)
        Me.tsCancelar.ToolTipText = "Exhibe Todo"
        '
        'tsInsertar
        '
        Me.tsInsertar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsInsertar.Image = CType(resources.GetObject("tsInsertar.Image"), System.Drawing.Image)
        Me.tsInsertar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsInsertar.Name = "tsInsertar"
        Me.tsInsertar.Size = New System.Drawing.Size(23, 22)
        Me.tsInsertar.ToolTipText = "Insertar"
        '
        'tsImprimir
        '
        Me.tsImprimir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsImprimir.Image = CType(resources.GetObject("tsImprimir.Image"), System.Drawing.Image)
        Me.tsImprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsImprimir.Name = "tsImprimir"
        Me.tsImprimir.Size = New System.Drawing.Size(23, 22)
        Me.tsImprimir.ToolTipText = "Imprimir"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'lblTotCli
        '
        Me.lblTotCli.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotCli.Location = New System.Drawing.Point(643, 449)
        Me.lblTotCli.Name = "lblTotCli"
        Me.lblTotCli.Size = New System.Drawing.Size(42, 15)
        Me.lblTotCli.TabIndex = 72
        Me.lblTotCli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTotCli, "Número de clientes")
        '
        'grdCli2
        '
        Me.grdCli2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdCli2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCli2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Numero, Me.Grupo, Me.Nombre, Me.NomCom, Me.Rfc, Me.Email, Me.Copia})
        Me.grdCli2.DataMember = "tblCli"
        Me.grdCli2.Location = New System.Drawing.Point(148, 453)
        Me.grdCli2.Name = "grdCli2"
        Me.grdCli2.ReadOnly = True
        Me.grdCli2.Size = New System.Drawing.Size(113, 36)
        Me.grdCli2.TabIndex = 71
        Me.grdCli2.Visible = False
        '
        'Numero
        '
        Me.Numero.DataPropertyName = "aCve"
        Me.Numero.HeaderText = "Clave"
        Me.Numero.MaxInputLength = 5
        Me.Numero.Name = "Numero"
        Me.Numero.ReadOnly = True
        Me.Numero.Width = 40
        '
        'Grupo
        '
        Me.Grupo.DataPropertyName = "aGpo"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Grupo.DefaultCellStyle = DataGridViewCellStyle1
        Me.Grupo.HeaderText = "Gpo"
        Me.Grupo.MaxInputLength = 3
        Me.Grupo.Name = "Grupo"
        Me.Grupo.ReadOnly = True
        Me.Grupo.Width = 35
        '
        'Nombre
        '
        Me.Nombre.DataPropertyName = "aNom"
        Me.Nombre.HeaderText = "       Nombre del cliente"
        Me.Nombre.MaxInputLength = 80
        Me.Nombre.Name = "Nombre"
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 230
        '
        'NomCom
        '
        Me.NomCom.DataPropertyName = "aNomCom"
        Me.NomCom.HeaderText = "        Nombre Comercial"
        Me.NomCom.MaxInputLength = 80
        Me.NomCom.Name = "NomCom"
        Me.NomCom.ReadOnly = True
        Me.NomCom.Width = 190
        '
        'Rfc
        '
        Me.Rfc.DataPropertyName = "aRfc"
        Me.Rfc.HeaderText = "       Rfc"
        Me.Rfc.MaxInputLength = 20
        Me.Rfc.Name = "Rfc"
        Me.Rfc.ReadOnly = True
        Me.Rfc.Width = 95
        '
        'Email
        '
        Me.Email.DataPropertyName = "aEma"
        Me.Email.HeaderText = "Correo electrónico"
        Me.Email.MaxInputLength = 40
        Me.Email.Name = "Email"
        Me.Email.ReadOnly = True
        Me.Email.Width = 160
        '
        'Copia
        '
        Me.Copia.DataPropertyName = "aCC"
        Me.Copia.HeaderText = "Con Copia"
        Me.Copia.MaxInputLength = 40
        Me.Copia.Name = "Copia"
        Me.Copia.ReadOnly = True
        Me.Copia.Width = 160
        '
        'chkExp
        '
        Me.chkExp.AutoSize = True
        Me.chkExp.Location = New System.Drawing.Point(434, 447)
        Me.chkExp.Name = "chkExp"
        Me.chkExp.Size = New System.Drawing.Size(143, 17)
        Me.chkExp.TabIndex = 74
        Me.chkExp.Text = "Exportar a correo masivo"
        Me.chkExp.UseVisualStyleBackColor = True
        '
        'Clave
        '
        Me.Clave.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Clave"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 40
        '
        'Gpo
        '
        Me.Gpo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Gpo.Format = ""
        Me.Gpo.FormatInfo = Nothing
        Me.Gpo.HeaderText = "Gpo"
        Me.Gpo.MappingName = "aGpo"
        Me.Gpo.NullText = ""
        Me.Gpo.ReadOnly = True
        Me.Gpo.Width = 35
        '
        'NomCli
        '
        Me.NomCli.Format = ""
        Me.NomCli.FormatInfo = Nothing
        Me.NomCli.HeaderText = "   Nombre del socio"
        Me.NomCli.MappingName = "aNom"
        Me.NomCli.NullText = ""
        Me.NomCli.ReadOnly = True
        Me.NomCli.Width = 230
        '
        'NombCom
        '
        Me.NombCom.Format = ""
        Me.NombCom.FormatInfo = Nothing
        Me.NombCom.HeaderText = "Nombre corto"
        Me.NombCom.MappingName = "aNomCom"
        Me.NombCom.NullText = ""
        Me.NombCom.ReadOnly = True
        Me.NombCom.Width = 188
        '
        'RfcCli
        '
        Me.RfcCli.Format = ""
        Me.RfcCli.FormatInfo = Nothing
        Me.RfcCli.HeaderText = "      Rfc"
        Me.RfcCli.MappingName = "aRfc"
        Me.RfcCli.NullText = ""
        Me.RfcCli.ReadOnly = True
        Me.RfcCli.Width = 95
        '
        'EmailCli
        '
        Me.EmailCli.Format = ""
        Me.EmailCli.FormatInfo = Nothing
        Me.EmailCli.HeaderText = "Correo electrónico"
        Me.EmailCli.MappingName = "aEma"
        Me.EmailCli.NullText = ""
        Me.EmailCli.ReadOnly = True
        Me.EmailCli.Width = 160
        '
        'CC
        '
        Me.CC.Format = ""
        Me.CC.FormatInfo = Nothing
        Me.CC.HeaderText = "             CC"
        Me.CC.MappingName = "aCC"
        Me.CC.NullText = ""
        Me.CC.ReadOnly = True
        Me.CC.Width = 160
        '
        'frmMail_ConSoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1014, 495)
        Me.Controls.Add(Me.chkExp)
        Me.Controls.Add(Me.lblTotCli)
        Me.Controls.Add(Me.grdCli2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMail_ConSoc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Correo Electrónico Nortia - Consultar Socios"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.cmsGpo.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCli2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tsInsertar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents grdCli As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Gpo As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomCli As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombCom As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RfcCli As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EmailCli As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CC As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdCli2 As System.Windows.Forms.DataGridView
    Friend WithEvents Numero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Grupo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomCom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rfc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Email As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Copia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmsGpo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents smsConGpo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblTotCli As System.Windows.Forms.Label
    Friend WithEvents chkExp As System.Windows.Forms.CheckBox
End Class
