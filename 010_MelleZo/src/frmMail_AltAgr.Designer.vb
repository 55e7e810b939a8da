<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMail_AltAgr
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMail_AltAgr))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.lblGpo = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNom = New ControlTextBoxString.clase_TextBoxString
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtEma = New ControlTextBoxString.clase_TextBoxString
        Me.cmsConGpo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmConGpo = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAltGpo = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsConCve = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmConCve = New System.Windows.Forms.ToolStripMenuItem
        Me.grdAgr = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.lblReg = New System.Windows.Forms.Label
        Me.Tipo = New MelleZo.DataGridTextBoxColumnNoActiveCell
        Me.Cve = New MelleZo.DataGridTextBoxColumnNoActiveCell
        Me.Nombre = New MelleZo.DataGridTextBoxColumnNoActiveCell
        Me.Email = New MelleZo.DataGridTextBoxColumnNoActiveCell
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.Cancelar = New System.Windows.Forms.ToolStripButton
        Me.Grabar = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAgr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtGpo)
        Me.GroupBox1.Controls.Add(Me.lblGpo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbTip)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtNom)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtEma)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 144)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 20)
        Me.Label1.TabIndex = 100
        Me.Label1.Text = "Grupo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGpo
        '
        Me.txtGpo.Location = New System.Drawing.Point(72, 16)
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(40, 20)
        Me.txtGpo.TabIndex = 0
        Me.txtGpo.MaxLength = 3
        ' Under Mono a TextBox has an edit menu of its own that hides its ContextMenuStrip; on .NET it has none
        Me.txtGpo.ContextMenuStrip = Me.cmsConGpo
        Me.txtGpo.ContextMenu = Nothing
        Me.txtGpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGpo
        '
        Me.lblGpo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGpo.Location = New System.Drawing.Point(112, 16)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(328, 20)
        Me.lblGpo.TabIndex = 200
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.TabIndex = 101
        Me.Label2.Text = "Tipo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbTip
        '
        Me.cmbTip.Location = New System.Drawing.Point(72, 40)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(120, 20)
        Me.cmbTip.TabIndex = 1
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Items.AddRange(New Object() {"Clientes", "Proveedores", "Otros", "Empleados", "Socios"})
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 20)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "Clave"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCve
        '
        Me.txtCve.Location = New System.Drawing.Point(72, 64)
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(50, 20)
        Me.txtCve.TabIndex = 2
        Me.txtCve.MaxLength = 5
        Me.txtCve.ContextMenuStrip = Me.cmsConCve
        Me.txtCve.ContextMenu = Nothing
        Me.txtCve.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(8, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 20)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "Nombre"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNom
        '
        Me.txtNom.Location = New System.Drawing.Point(72, 88)
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(368, 20)
        Me.txtNom.TabIndex = 3
        Me.txtNom.MaxLength = 80
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 20)
        Me.Label5.TabIndex = 104
        Me.Label5.Text = "E-mail"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEma
        '
        Me.txtEma.Location = New System.Drawing.Point(72, 112)
        Me.txtEma.Name = "txtEma"
        Me.txtEma.Size = New System.Drawing.Size(368, 20)
        Me.txtEma.TabIndex = 4
        Me.txtEma.MaxLength = 40
        '
        'cmsConGpo
        '
        Me.cmsConGpo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmConGpo, Me.tsmAltGpo})
        Me.cmsConGpo.Name = "cmsConGpo"
        '
        'tsmConGpo
        '
        Me.tsmConGpo.Name = "tsmConGpo"
        Me.tsmConGpo.Text = "&Consultar grupos"
        '
        'tsmAltGpo
        '
        Me.tsmAltGpo.Name = "tsmAltGpo"
        Me.tsmAltGpo.Text = "&Alta de grupos"
        '
        'cmsConCve
        '
        Me.cmsConCve.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmConCve})
        Me.cmsConCve.Name = "cmsConCve"
        '
        'tsmConCve
        '
        Me.tsmConCve.Name = "tsmConCve"
        Me.tsmConCve.Text = "&Consultar"
        '
        'grdAgr
        '
        Me.grdAgr.CaptionText = "Miembros del grupo"
        Me.grdAgr.DataMember = ""
        Me.grdAgr.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdAgr.Location = New System.Drawing.Point(12, 178)
        Me.grdAgr.Name = "grdAgr"
        Me.grdAgr.ReadOnly = True
        Me.grdAgr.Size = New System.Drawing.Size(444, 220)
        Me.grdAgr.TabIndex = 20
        Me.grdAgr.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdAgr
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Tipo, Me.Cve, Me.Nombre, Me.Email})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblAgr"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Tipo
        '
        Me.Tipo.Format = ""
        Me.Tipo.FormatInfo = Nothing
        Me.Tipo.HeaderText = "Tip"
        Me.Tipo.MappingName = "aTip"
        Me.Tipo.NullText = ""
        Me.Tipo.ReadOnly = True
        Me.Tipo.Width = 30
        '
        'Cve
        '
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Clave"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 50
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.MappingName = "aNom"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 190
        '
        'Email
        '
        Me.Email.Format = ""
        Me.Email.FormatInfo = Nothing
        Me.Email.HeaderText = "Correo electrónico"
        Me.Email.MappingName = "aEma"
        Me.Email.NullText = ""
        Me.Email.ReadOnly = True
        Me.Email.Width = 150
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(406, 402)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(50, 15)
        Me.lblReg.TabIndex = 21
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Cancelar, Me.Grabar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(468, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'Cancelar
        '
        Me.Cancelar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Cancelar.Image = CType(resources.GetObject("Cancelar.Image"), System.Drawing.Image)
        Me.Cancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.Size = New System.Drawing.Size(23, 22)
        Me.Cancelar.Text = "Cancelar"
        '
        'Grabar
        '
        Me.Grabar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Grabar.Image = CType(resources.GetObject("Grabar.Image"), System.Drawing.Image)
        Me.Grabar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Grabar.Name = "Grabar"
        Me.Grabar.Size = New System.Drawing.Size(23, 22)
        Me.Grabar.ToolTipText = "Grabar"
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(12, 402)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 44
        Me.PicLogo.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmMail_AltAgr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 440)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.grdAgr)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMail_AltAgr"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Correo Electrónico Sierra - Agrupación de Correos"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAgr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNom As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEma As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents cmsConGpo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmConGpo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAltGpo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsConCve As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmConCve As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grdAgr As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents Tipo As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Email As MelleZo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Cancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
