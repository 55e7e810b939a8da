<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.cmbHora = New System.Windows.Forms.ComboBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbAno = New System.Windows.Forms.ComboBox
        Me.lblHora = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblUltHor = New System.Windows.Forms.Label
        Me.lblUltFec = New System.Windows.Forms.Label
        Me.lblProFec = New System.Windows.Forms.Label
        Me.lblProHor = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ni = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.mnuExhibir = New System.Windows.Forms.MenuItem
        Me.mnuStatus = New System.Windows.Forms.MenuItem
        Me.mnuCerrar = New System.Windows.Forms.MenuItem
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtpFec
        '
        Me.dtpFec.Enabled = False
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(168, 176)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(16, 20)
        Me.dtpFec.TabIndex = 76
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Ultima fecha de respaldo")
        Me.dtpFec.Value = New Date(2008, 4, 5, 20, 9, 52, 546)
        Me.dtpFec.Visible = False
        '
        'cmbHora
        '
        Me.cmbHora.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHora.Enabled = False
        Me.cmbHora.Location = New System.Drawing.Point(152, 176)
        Me.cmbHora.Name = "cmbHora"
        Me.cmbHora.Size = New System.Drawing.Size(16, 21)
        Me.cmbHora.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbHora, "Hora de respaldo")
        Me.cmbHora.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(24, 16)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 50
        Me.PictureBox4.TabStop = False
        '
        'cmbAno
        '
        Me.cmbAno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAno.Location = New System.Drawing.Point(136, 176)
        Me.cmbAno.Name = "cmbAno"
        Me.cmbAno.Size = New System.Drawing.Size(13, 21)
        Me.cmbAno.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.cmbAno, "Año de la base de Datos")
        Me.cmbAno.Visible = False
        '
        'lblHora
        '
        Me.lblHora.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHora.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHora.ForeColor = System.Drawing.Color.Blue
        Me.lblHora.Location = New System.Drawing.Point(64, 8)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(120, 32)
        Me.lblHora.TabIndex = 53
        Me.lblHora.Text = "Label6"
        Me.lblHora.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblHora, "Hora actual")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 16)
        Me.Label2.TabIndex = 78
        Me.Label2.Text = "Ultima transferencia"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Ultima transferencia")
        '
        'lblUltHor
        '
        Me.lblUltHor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUltHor.Location = New System.Drawing.Point(96, 24)
        Me.lblUltHor.Name = "lblUltHor"
        Me.lblUltHor.Size = New System.Drawing.Size(72, 16)
        Me.lblUltHor.TabIndex = 79
        Me.lblUltHor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblUltHor, "Ultima hora de transferencia")
        '
        'lblUltFec
        '
        Me.lblUltFec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUltFec.Location = New System.Drawing.Point(8, 24)
        Me.lblUltFec.Name = "lblUltFec"
        Me.lblUltFec.Size = New System.Drawing.Size(88, 16)
        Me.lblUltFec.TabIndex = 80
        Me.lblUltFec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblUltFec, "Ultima fecha transferida")
        '
        'lblProFec
        '
        Me.lblProFec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProFec.Location = New System.Drawing.Point(8, 64)
        Me.lblProFec.Name = "lblProFec"
        Me.lblProFec.Size = New System.Drawing.Size(88, 16)
        Me.lblProFec.TabIndex = 83
        Me.lblProFec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblProFec, "Próxima fecha de transferencia")
        '
        'lblProHor
        '
        Me.lblProHor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProHor.Location = New System.Drawing.Point(96, 64)
        Me.lblProHor.Name = "lblProHor"
        Me.lblProHor.Size = New System.Drawing.Size(72, 16)
        Me.lblProHor.TabIndex = 82
        Me.lblProHor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblProHor, "Próxima hora de transferencia")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(8, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(160, 16)
        Me.Label8.TabIndex = 81
        Me.Label8.Text = "Próxima transferencia"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Próxima transferencia")
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(8, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(160, 40)
        Me.Label7.TabIndex = 101
        Me.Label7.Text = "Indique una hora  de transferencia posterior, a la hora programada de respaldo."
        Me.ToolTip1.SetToolTip(Me.Label7, "Indique una hora  posterior a la hora programada de respaldo.")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ni
        '
        Me.ni.ContextMenu = Me.ContextMenu1
        Me.ni.Icon = CType(resources.GetObject("ni.Icon"), System.Drawing.Icon)
        Me.ni.Text = "SieBkt - Transferencia Sierra programada"
        Me.ni.Visible = True
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExhibir, Me.mnuStatus, Me.mnuCerrar})
        '
        'mnuExhibir
        '
        Me.mnuExhibir.Index = 0
        Me.mnuExhibir.Text = "&Exhibir timer"
        '
        'mnuStatus
        '
        Me.mnuStatus.Index = 1
        Me.mnuStatus.Text = "Status de última transferencia"
        '
        'mnuCerrar
        '
        Me.mnuCerrar.Index = 2
        Me.mnuCerrar.Text = "&Cerrar"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.lblProFec)
        Me.GroupBox3.Controls.Add(Me.lblProHor)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.lblUltFec)
        Me.GroupBox3.Controls.Add(Me.lblUltHor)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(176, 128)
        Me.GroupBox3.TabIndex = 55
        Me.GroupBox3.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(0, 168)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 77
        Me.PicLogo.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(190, 204)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmbAno)
        Me.Controls.Add(Me.lblHora)
        Me.Controls.Add(Me.dtpFec)
        Me.Controls.Add(Me.cmbHora)
        Me.Controls.Add(Me.PictureBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 620)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TRF - Bases de Datos"
        Me.ToolTip1.SetToolTip(Me, "Avance")
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents lblHora As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbHora As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAno As System.Windows.Forms.ComboBox
    Friend WithEvents ni As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuCerrar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExhibir As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStatus As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblUltHor As System.Windows.Forms.Label
    Friend WithEvents lblUltFec As System.Windows.Forms.Label
    Friend WithEvents lblProFec As System.Windows.Forms.Label
    Friend WithEvents lblProHor As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

End Class
