<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMail_AltOtr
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMail_AltOtr))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.Cancelar = New System.Windows.Forms.ToolStripButton
        Me.Grabar = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblZon = New System.Windows.Forms.Label
        Me.txtZon = New System.Windows.Forms.TextBox
        Me.cmsConZon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.smiConZon = New System.Windows.Forms.ToolStripMenuItem
        Me.lblGpo = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmsConGpo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmConGpo = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAltGpo = New System.Windows.Forms.ToolStripMenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRfc = New ControlTextBoxString.clase_TextBoxString
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtCC = New ControlTextBoxString.clase_TextBoxString
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtNomCom = New ControlTextBoxString.clase_TextBoxString
        Me.txtNom = New ControlTextBoxString.clase_TextBoxString
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmsConOtr = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmConOtr = New System.Windows.Forms.ToolStripMenuItem
        Me.cmaAsiCli = New System.Windows.Forms.ToolStripMenuItem
        Me.txtEma = New ControlTextBoxString.clase_TextBoxString
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.cmsConZon.SuspendLayout()
        Me.cmsConGpo.SuspendLayout()
        Me.cmsConOtr.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Cancelar, Me.Grabar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(471, 25)
        Me.ToolStrip1.TabIndex = 5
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblZon)
        Me.GroupBox1.Controls.Add(Me.txtZon)
        Me.GroupBox1.Controls.Add(Me.lblGpo)
        Me.GroupBox1.Controls.Add(Me.txtGpo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtRfc)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.txtCC)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.txtNomCom)
        Me.GroupBox1.Controls.Add(Me.txtNom)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Controls.Add(Me.txtEma)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 194)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 159)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 20)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "Zona"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label1, "Zona")
        '
        'lblZon
        '
        Me.lblZon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZon.Location = New System.Drawing.Point(102, 159)
        Me.lblZon.Name = "lblZon"
        Me.lblZon.Size = New System.Drawing.Size(337, 20)
        Me.lblZon.TabIndex = 69
        Me.lblZon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblZon, "Nombre de la zona para clasificación contable")
        '
        'txtZon
        '
        ' Under Mono a TextBox has an edit menu of its own that hides its ContextMenuStrip; on .NET it has none
        Me.txtZon.ContextMenuStrip = Me.cmsConZon
        Me.txtZon.ContextMenu = Nothing
        Me.txtZon.Location = New System.Drawing.Point(70, 159)
        Me.txtZon.MaxLength = 3
        Me.txtZon.Name = "txtZon"
        Me.txtZon.Size = New System.Drawing.Size(34, 20)
        Me.txtZon.TabIndex = 68
        Me.txtZon.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtZon, "Clic derecho para consultar zonas")
        '
        'cmsConZon
        '
        Me.cmsConZon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiConZon})
        Me.cmsConZon.Name = "cmsConZon"
        Me.cmsConZon.Size = New System.Drawing.Size(159, 26)
        '
        'smiConZon
        '
        Me.smiConZon.Name = "smiConZon"
        Me.smiConZon.Size = New System.Drawing.Size(158, 22)
        Me.smiConZon.Text = "&Consultar zonas"
        '
        'lblGpo
        '
        Me.lblGpo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGpo.Location = New System.Drawing.Point(102, 136)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(337, 20)
        Me.lblGpo.TabIndex = 67
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Nombre del grupo")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenuStrip = Me.cmsConGpo
        Me.txtGpo.ContextMenu = Nothing
        Me.txtGpo.Location = New System.Drawing.Point(72, 136)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'cmsConGpo
        '
        Me.cmsConGpo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmConGpo, Me.tsmAltGpo})
        Me.cmsConGpo.Name = "cmsConCli"
        Me.cmsConGpo.Size = New System.Drawing.Size(166, 48)
        '
        'tsmConGpo
        '
        Me.tsmConGpo.Name = "tsmConGpo"
        Me.tsmConGpo.Size = New System.Drawing.Size(165, 22)
        Me.tsmConGpo.Text = "&Consultar grupos"
        '
        'tsmAltGpo
        '
        Me.tsmAltGpo.Name = "tsmAltGpo"
        Me.tsmAltGpo.Size = New System.Drawing.Size(165, 22)
        Me.tsmAltGpo.Text = "&Alta de grupos"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.TabIndex = 66
        Me.Label2.Text = "Grupo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRfc
        '
        Me.txtRfc.Location = New System.Drawing.Point(305, 16)
        Me.txtRfc.MaxLength = 15
        Me.txtRfc.Name = "txtRfc"
        Me.txtRfc.Size = New System.Drawing.Size(135, 20)
        Me.txtRfc.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtRfc, "Registro federal de causantes")
        '
        'Label30
        '
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label30.Location = New System.Drawing.Point(8, 113)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(64, 20)
        Me.Label30.TabIndex = 62
        Me.Label30.Text = "CC"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCC
        '
        Me.txtCC.Location = New System.Drawing.Point(72, 113)
        Me.txtCC.MaxLength = 40
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(368, 20)
        Me.txtCC.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtCC, "Copia de correo electrónico")
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(8, 64)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(64, 20)
        Me.Label27.TabIndex = 49
        Me.Label27.Text = "Nom Corto"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label27, "Nombre corto")
        '
        'txtNomCom
        '
        Me.txtNomCom.Location = New System.Drawing.Point(72, 64)
        Me.txtNomCom.MaxLength = 80
        Me.txtNomCom.Name = "txtNomCom"
        Me.txtNomCom.Size = New System.Drawing.Size(368, 20)
        Me.txtNomCom.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtNomCom, "Nombre corto")
        '
        'txtNom
        '
        Me.txtNom.Location = New System.Drawing.Point(72, 40)
        Me.txtNom.MaxLength = 80
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(368, 20)
        Me.txtNom.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtNom, "Nombre fiscal")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 20)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Clave"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label5, "Otro correo")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 20)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "E-mail"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCve
        '
        Me.txtCve.BackColor = System.Drawing.SystemColors.Window
        Me.txtCve.ContextMenuStrip = Me.cmsConOtr
        Me.txtCve.ContextMenu = Nothing
        Me.txtCve.Location = New System.Drawing.Point(72, 16)
        Me.txtCve.MaxLength = 5
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(40, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCve, "Clic derecho para consultar Otros correos")
        '
        'cmsConOtr
        '
        Me.cmsConOtr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmConOtr, Me.cmaAsiCli})
        Me.cmsConOtr.Name = "cmsConCli"
        Me.cmsConOtr.Size = New System.Drawing.Size(214, 48)
        '
        'tsmConOtr
        '
        Me.tsmConOtr.Name = "tsmConOtr"
        Me.tsmConOtr.Size = New System.Drawing.Size(213, 22)
        Me.tsmConOtr.Text = "&Consultar otros correos"
        '
        'cmaAsiCli
        '
        Me.cmaAsiCli.Name = "cmaAsiCli"
        Me.cmaAsiCli.Size = New System.Drawing.Size(213, 22)
        Me.cmaAsiCli.Text = "&Asignar número de cliente"
        '
        'txtEma
        '
        Me.txtEma.Location = New System.Drawing.Point(72, 90)
        Me.txtEma.MaxLength = 40
        Me.txtEma.Name = "txtEma"
        Me.txtEma.Size = New System.Drawing.Size(368, 20)
        Me.txtEma.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtEma, "Correo electrónico")
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Location = New System.Drawing.Point(8, 40)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 20)
        Me.Label25.TabIndex = 30
        Me.Label25.Text = "Nombre"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(275, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(32, 20)
        Me.Label26.TabIndex = 29
        Me.Label26.Text = "Rfc"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(12, 228)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 45
        Me.PicLogo.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmMail_AltOtr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(471, 271)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMail_AltOtr"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Correo Electrónico Nortem - Alta de Otros Correos"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.cmsConZon.ResumeLayout(False)
        Me.cmsConGpo.ResumeLayout(False)
        Me.cmsConOtr.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Cancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRfc As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtCC As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtNomCom As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtNom As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents txtEma As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Friend WithEvents cmsConOtr As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmConOtr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsConGpo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmConGpo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAltGpo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmaAsiCli As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblZon As System.Windows.Forms.Label
    Friend WithEvents txtZon As System.Windows.Forms.TextBox
    Friend WithEvents cmsConZon As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents smiConZon As System.Windows.Forms.ToolStripMenuItem

End Class
