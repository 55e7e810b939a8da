<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.lbxUsr = New System.Windows.Forms.ListBox()
        Me.txbLic = New System.Windows.Forms.TextBox()
        Me.txbYr = New System.Windows.Forms.TextBox()
        Me.txbBD = New System.Windows.Forms.TextBox()
        Me.txtServSql = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblUsers = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnLimpiar = New System.Windows.Forms.Button()
        Me.lblCnx = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbxUsr
        '
        Me.lbxUsr.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbxUsr.FormattingEnabled = True
        Me.lbxUsr.ItemHeight = 12
        Me.lbxUsr.Location = New System.Drawing.Point(6, 62)
        Me.lbxUsr.Name = "lbxUsr"
        Me.lbxUsr.ScrollAlwaysVisible = True
        Me.lbxUsr.Size = New System.Drawing.Size(201, 64)
        Me.lbxUsr.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.lbxUsr, "Instancias de usuarios conectados")
        '
        'txbLic
        '
        Me.txbLic.Location = New System.Drawing.Point(36, 36)
        Me.txbLic.Name = "txbLic"
        Me.txbLic.Size = New System.Drawing.Size(44, 20)
        Me.txbLic.TabIndex = 2
        Me.txbLic.Text = "000999"
        Me.ToolTip1.SetToolTip(Me.txbLic, "Número de licencia")
        '
        'txbYr
        '
        Me.txbYr.Location = New System.Drawing.Point(80, 36)
        Me.txbYr.Name = "txbYr"
        Me.txbYr.Size = New System.Drawing.Size(33, 20)
        Me.txbYr.TabIndex = 3
        Me.txbYr.Text = "2012"
        Me.ToolTip1.SetToolTip(Me.txbYr, "Año")
        '
        'txbBD
        '
        Me.txbBD.Location = New System.Drawing.Point(6, 36)
        Me.txbBD.MaxLength = 3
        Me.txbBD.Name = "txbBD"
        Me.txbBD.Size = New System.Drawing.Size(30, 20)
        Me.txbBD.TabIndex = 1
        Me.txbBD.Text = "Cnt"
        Me.ToolTip1.SetToolTip(Me.txbBD, "Base de Datos")
        '
        'txtServSql
        '
        Me.txtServSql.Location = New System.Drawing.Point(6, 10)
        Me.txtServSql.Name = "txtServSql"
        Me.txtServSql.Size = New System.Drawing.Size(201, 20)
        Me.txtServSql.TabIndex = 0
        Me.txtServSql.Text = "servidor.example\SQLEXPRESS"
        Me.ToolTip1.SetToolTip(Me.txtServSql, "Instancia de Sql")
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(163, 150)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(61, 31)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "Iniciar"
        Me.ToolTip1.SetToolTip(Me.Button1, "Iniciar/Detener")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(11, 149)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 20
        Me.PicLogo.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'lblUsers
        '
        Me.lblUsers.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUsers.Location = New System.Drawing.Point(122, 36)
        Me.lblUsers.Name = "lblUsers"
        Me.lblUsers.Size = New System.Drawing.Size(25, 20)
        Me.lblUsers.TabIndex = 21
        Me.lblUsers.Text = "0"
        Me.lblUsers.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblUsers, "Número de usuarios conectados")
        '
        'btnLimpiar
        '
        Me.btnLimpiar.Image = CType(resources.GetObject("btnLimpiar.Image"), System.Drawing.Image)
        Me.btnLimpiar.Location = New System.Drawing.Point(185, 35)
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(22, 21)
        Me.btnLimpiar.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.btnLimpiar, "Limpiar Usuarios")
        Me.btnLimpiar.UseVisualStyleBackColor = True
        '
        'lblCnx
        '
        Me.lblCnx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCnx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCnx.ForeColor = System.Drawing.Color.Red
        Me.lblCnx.Location = New System.Drawing.Point(147, 36)
        Me.lblCnx.Name = "lblCnx"
        Me.lblCnx.Size = New System.Drawing.Size(39, 20)
        Me.lblCnx.TabIndex = 22
        Me.lblCnx.Text = "99999"
        Me.lblCnx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCnx, "Veces que se han conectado a la base de Datos")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCnx)
        Me.GroupBox1.Controls.Add(Me.btnLimpiar)
        Me.GroupBox1.Controls.Add(Me.lblUsers)
        Me.GroupBox1.Controls.Add(Me.txtServSql)
        Me.GroupBox1.Controls.Add(Me.txbBD)
        Me.GroupBox1.Controls.Add(Me.txbLic)
        Me.GroupBox1.Controls.Add(Me.txbYr)
        Me.GroupBox1.Controls.Add(Me.lbxUsr)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(213, 132)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Para uso exclusivo de Contoso"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(236, 188)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Usuarios Conectados"
        Me.TopMost = True
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbxUsr As System.Windows.Forms.ListBox
    Friend WithEvents txbLic As System.Windows.Forms.TextBox
    Friend WithEvents txbYr As System.Windows.Forms.TextBox
    Friend WithEvents txbBD As System.Windows.Forms.TextBox
    Friend WithEvents txtServSql As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblUsers As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnLimpiar As System.Windows.Forms.Button
    Friend WithEvents lblCnx As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
