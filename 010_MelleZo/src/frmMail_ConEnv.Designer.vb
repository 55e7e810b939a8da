<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMail_ConEnv
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMail_ConEnv))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkBor = New System.Windows.Forms.CheckBox
        Me.lblTotEnv = New System.Windows.Forms.Label
        Me.cmsGpo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.smsConGpo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsCancelar = New System.Windows.Forms.ToolStripButton
        Me.tsInsertar = New System.Windows.Forms.ToolStripButton
        Me.tsImprimir = New System.Windows.Forms.ToolStripButton
        Me.tsbBorrar = New System.Windows.Forms.ToolStripButton
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdPrv = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Fec = New MelleZo.DataGridTextBoxColumnNoActiveCell
        Me.Tip = New MelleZo.DataGridTextBoxColumnNoActiveCell
        Me.Cve = New MelleZo.DataGridTextBoxColumnNoActiveCell
        Me.Nom = New MelleZo.DataGridTextBoxColumnNoActiveCell
        Me.Email = New MelleZo.DataGridTextBoxColumnNoActiveCell
        Me.Asu = New MelleZo.DataGridTextBoxColumnNoActiveCell
        Me.Msg = New MelleZo.DataGridTextBoxColumnNoActiveCell
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.cmsGpo.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdPrv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkBor
        '
        Me.chkBor.AutoSize = True
        Me.chkBor.Location = New System.Drawing.Point(748, 479)
        Me.chkBor.Name = "chkBor"
        Me.chkBor.Size = New System.Drawing.Size(15, 14)
        Me.chkBor.TabIndex = 76
        Me.ToolTip1.SetToolTip(Me.chkBor, "Habilitar borrar correos enviados.")
        Me.chkBor.UseVisualStyleBackColor = True
        '
        'lblTotEnv
        '
        Me.lblTotEnv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotEnv.Location = New System.Drawing.Point(721, 457)
        Me.lblTotEnv.Name = "lblTotEnv"
        Me.lblTotEnv.Size = New System.Drawing.Size(42, 15)
        Me.lblTotEnv.TabIndex = 77
        Me.lblTotEnv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTotEnv, "Número de correos electrónicos enviados")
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
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsCancelar, Me.tsInsertar, Me.tsImprimir, Me.tsbBorrar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1015, 25)
        Me.ToolStrip1.TabIndex = 71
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
        'tsbBorrar
        '
        Me.tsbBorrar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBorrar.Image = CType(resources.GetObject("tsbBorrar.Image"), System.Drawing.Image)
        Me.tsbBorrar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBorrar.Name = "tsbBorrar"
        Me.tsbBorrar.Size = New System.Drawing.Size(23, 22)
        Me.tsbBorrar.ToolTipText = "Borrar correos enviados"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdPrv)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(997, 415)
        Me.GroupBox1.TabIndex = 72
        Me.GroupBox1.TabStop = False
        '
        'grdPrv
        '
        Me.grdPrv.CaptionForeColor = System.Drawing.Color.White
        Me.grdPrv.CaptionText = "Correos electrónicos enviados"
        Me.grdPrv.DataMember = ""
        Me.grdPrv.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPrv.Location = New System.Drawing.Point(19, 19)
        Me.grdPrv.Name = "grdPrv"
        Me.grdPrv.ReadOnly = True
        Me.grdPrv.Size = New System.Drawing.Size(965, 381)
        Me.grdPrv.TabIndex = 1
        Me.grdPrv.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdPrv
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fec, Me.Tip, Me.Cve, Me.Nom, Me.Email, Me.Asu, Me.Msg})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblPrv"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Fec
        '
        Me.Fec.Format = ""
        Me.Fec.FormatInfo = Nothing
        Me.Fec.HeaderText = "  Fecha"
        Me.Fec.MappingName = "aFec"
        Me.Fec.NullText = ""
        Me.Fec.ReadOnly = True
        Me.Fec.Width = 70
        '
        'Tip
        '
        Me.Tip.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Tip.Format = ""
        Me.Tip.FormatInfo = Nothing
        Me.Tip.HeaderText = "Tip"
        Me.Tip.MappingName = "aTip"
        Me.Tip.NullText = ""
        Me.Tip.ReadOnly = True
        Me.Tip.Width = 35
        '
        'Cve
        '
        Me.Cve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Cve"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 40
        '
        'Nom
        '
        Me.Nom.Format = ""
        Me.Nom.FormatInfo = Nothing
        Me.Nom.HeaderText = "            Nombre"
        Me.Nom.MappingName = "aNom"
        Me.Nom.NullText = ""
        Me.Nom.ReadOnly = True
        Me.Nom.Width = 230
        '
        'Email
        '
        Me.Email.Format = ""
        Me.Email.FormatInfo = Nothing
        Me.Email.HeaderText = "  Correo electrónico"
        Me.Email.MappingName = "aEma"
        Me.Email.NullText = ""
        Me.Email.ReadOnly = True
        Me.Email.Width = 180
        '
        'Asu
        '
        Me.Asu.Format = ""
        Me.Asu.FormatInfo = Nothing
        Me.Asu.HeaderText = "                Asunto"
        Me.Asu.MappingName = "aAsu"
        Me.Asu.NullText = ""
        Me.Asu.ReadOnly = True
        Me.Asu.Width = 130
        '
        'Msg
        '
        Me.Msg.Format = ""
        Me.Msg.FormatInfo = Nothing
        Me.Msg.HeaderText = "                   Mensaje"
        Me.Msg.MappingName = "aMsg"
        Me.Msg.NullText = ""
        Me.Msg.Width = 223
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(12, 465)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 73
        Me.PicLogo.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(769, 449)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(240, 48)
        Me.GroupBox2.TabIndex = 75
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
        'frmMail_ConEnv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1015, 501)
        Me.Controls.Add(Me.lblTotEnv)
        Me.Controls.Add(Me.chkBor)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMail_ConEnv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Correo Electrónico Sierra - Consultar Envios"
        Me.cmsGpo.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdPrv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsInsertar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmsGpo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents smsConGpo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdPrv As System.Windows.Forms.DataGrid
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fec As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tip As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Email As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Asu As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Msg As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents tsbBorrar As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkBor As System.Windows.Forms.CheckBox
    Friend WithEvents lblTotEnv As System.Windows.Forms.Label
End Class
