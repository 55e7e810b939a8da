Partial Class frmBak_ConsultarStatus
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GrdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dsis As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Lic As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents aDano As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Bd As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Svr As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblUltFec As System.Windows.Forms.Label
    Friend WithEvents lblUltHor As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbHora As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAno As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBak_ConsultarStatus))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblUltFec = New System.Windows.Forms.Label
        Me.lblUltHor = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbHora = New System.Windows.Forms.ComboBox
        Me.cmbAno = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GrdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cve = New DataGridTextBoxColumnNoActiveCell
        Me.Dsis = New DataGridTextBoxColumnNoActiveCell
        Me.Lic = New DataGridTextBoxColumnNoActiveCell
        Me.aDano = New DataGridTextBoxColumnNoActiveCell
        Me.Bd = New DataGridTextBoxColumnNoActiveCell
        Me.Svr = New DataGridTextBoxColumnNoActiveCell
        Me.Sta = New DataGridTextBoxColumnNoActiveCell
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.GrdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(624, 416)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 16)
        Me.lblReg.TabIndex = 99
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'lblUltFec
        '
        Me.lblUltFec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUltFec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUltFec.ForeColor = System.Drawing.Color.Red
        Me.lblUltFec.Location = New System.Drawing.Point(8, 24)
        Me.lblUltFec.Name = "lblUltFec"
        Me.lblUltFec.Size = New System.Drawing.Size(88, 16)
        Me.lblUltFec.TabIndex = 80
        Me.lblUltFec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblUltFec, "Ultima fecha respaldada")
        '
        'lblUltHor
        '
        Me.lblUltHor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUltHor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUltHor.ForeColor = System.Drawing.Color.Red
        Me.lblUltHor.Location = New System.Drawing.Point(96, 24)
        Me.lblUltHor.Name = "lblUltHor"
        Me.lblUltHor.Size = New System.Drawing.Size(72, 16)
        Me.lblUltHor.TabIndex = 79
        Me.lblUltHor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblUltHor, "Ultima hora de respaldo")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 16)
        Me.Label2.TabIndex = 78
        Me.Label2.Text = "Ultimo respaldo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Ultimo respaldo")
        '
        'cmbHora
        '
        Me.cmbHora.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHora.Enabled = False
        Me.cmbHora.Location = New System.Drawing.Point(592, 416)
        Me.cmbHora.Name = "cmbHora"
        Me.cmbHora.Size = New System.Drawing.Size(24, 21)
        Me.cmbHora.TabIndex = 101
        Me.ToolTip1.SetToolTip(Me.cmbHora, "Hora de respaldo")
        Me.cmbHora.Visible = False
        '
        'cmbAno
        '
        Me.cmbAno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAno.Location = New System.Drawing.Point(576, 416)
        Me.cmbAno.Name = "cmbAno"
        Me.cmbAno.Size = New System.Drawing.Size(13, 21)
        Me.cmbAno.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.cmbAno, "Año de la base de Datos")
        Me.cmbAno.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(664, 408)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 32
        Me.PictureBox1.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.GroupBox1)
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Controls.Add(Me.PictureBox3)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(704, 64)
        Me.GroupBox7.TabIndex = 33
        Me.GroupBox7.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblUltFec)
        Me.GroupBox1.Controls.Add(Me.lblUltHor)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(520, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(176, 48)
        Me.GroupBox1.TabIndex = 56
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(175, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Status del último Respaldo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(200, 8)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(296, 43)
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GrdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 72)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(704, 344)
        Me.GroupBox3.TabIndex = 63
        Me.GroupBox3.TabStop = False
        '
        'GrdCdx
        '
        Me.GrdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.GrdCdx.CaptionText = "Bases  de  Datos  a  Respaldar"
        Me.GrdCdx.DataMember = ""
        Me.GrdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GrdCdx.Location = New System.Drawing.Point(8, 8)
        Me.GrdCdx.Name = "GrdCdx"
        Me.GrdCdx.ReadOnly = True
        Me.GrdCdx.Size = New System.Drawing.Size(688, 328)
        Me.GrdCdx.TabIndex = 0
        Me.GrdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.GrdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.Dsis, Me.Lic, Me.aDano, Me.Bd, Me.Svr, Me.Sta})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Cve
        '
        Me.Cve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Clave"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 45
        '
        'Dsis
        '
        Me.Dsis.Format = ""
        Me.Dsis.FormatInfo = Nothing
        Me.Dsis.HeaderText = "         Proyecto"
        Me.Dsis.MappingName = "aDsis"
        Me.Dsis.NullText = ""
        Me.Dsis.ReadOnly = True
        Me.Dsis.Width = 130
        '
        'Lic
        '
        Me.Lic.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Lic.Format = ""
        Me.Lic.FormatInfo = Nothing
        Me.Lic.HeaderText = "Licencia"
        Me.Lic.MappingName = "aLic"
        Me.Lic.NullText = ""
        Me.Lic.ReadOnly = True
        Me.Lic.Width = 65
        '
        'aDano
        '
        Me.aDano.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.aDano.Format = ""
        Me.aDano.FormatInfo = Nothing
        Me.aDano.HeaderText = "Año"
        Me.aDano.MappingName = "aDano"
        Me.aDano.NullText = ""
        Me.aDano.ReadOnly = True
        Me.aDano.Width = 40
        '
        'Bd
        '
        Me.Bd.Format = ""
        Me.Bd.FormatInfo = Nothing
        Me.Bd.HeaderText = "      Base de datos"
        Me.Bd.MappingName = "aBd"
        Me.Bd.NullText = ""
        Me.Bd.ReadOnly = True
        Me.Bd.Width = 120
        '
        'Svr
        '
        Me.Svr.Format = ""
        Me.Svr.FormatInfo = Nothing
        Me.Svr.HeaderText = "Servidor:  Ubicación de la Base de Datos"
        Me.Svr.MappingName = "aSvr"
        Me.Svr.NullText = ""
        Me.Svr.ReadOnly = True
        Me.Svr.Width = 202
        '
        'Sta
        '
        Me.Sta.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Sta.Format = ""
        Me.Sta.FormatInfo = Nothing
        Me.Sta.HeaderText = "Sta"
        Me.Sta.MappingName = "aSt2"
        Me.Sta.NullText = ""
        Me.Sta.ReadOnly = True
        Me.Sta.Width = 30
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 416)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 100
        Me.PicLogo.TabStop = False
        '
        'frmBak_ConsultarStatus
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(718, 460)
        Me.Controls.Add(Me.cmbAno)
        Me.Controls.Add(Me.cmbHora)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBak_ConsultarStatus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SieBkz - Status del último respaldo ZIP"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.GrdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
