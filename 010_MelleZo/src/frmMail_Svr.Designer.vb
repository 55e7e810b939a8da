<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMail_Svr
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMail_Svr))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbSvr = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtServidor = New ControlTextBoxString.clase_TextBoxString
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbSsl = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPuerto = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDe = New ControlTextBoxString.clase_TextBoxString
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPsw1 = New ControlTextBoxString.clase_TextBoxString
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPsw2 = New ControlTextBoxString.clase_TextBoxString
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtAsunto = New ControlTextBoxString.clase_TextBoxString
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtMensaje = New ControlTextBoxString.clase_TextBoxString
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtCopia = New ControlTextBoxString.clase_TextBoxString
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.Cancelar = New System.Windows.Forms.ToolStripButton
        Me.Grabar = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbSvr)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtServidor)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbSsl)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtPuerto)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtDe)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtPsw1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtPsw2)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtAsunto)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtMensaje)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtCopia)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 324)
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
        Me.Label1.Text = "Servidor"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbSvr
        '
        Me.cmbSvr.Location = New System.Drawing.Point(72, 16)
        Me.cmbSvr.Name = "cmbSvr"
        Me.cmbSvr.Size = New System.Drawing.Size(120, 20)
        Me.cmbSvr.TabIndex = 0
        Me.cmbSvr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSvr.Items.AddRange(New Object() {"Hotmail.jpg", "Gmail.gif", "Yahoo.png", "Prodigy.png", "Sierra.png", "Smtp.png"})
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.TabIndex = 101
        Me.Label2.Text = "Smtp"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtServidor
        '
        Me.txtServidor.Location = New System.Drawing.Point(72, 40)
        Me.txtServidor.Name = "txtServidor"
        Me.txtServidor.Size = New System.Drawing.Size(368, 20)
        Me.txtServidor.TabIndex = 1
        Me.txtServidor.MaxLength = 80
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 20)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "Seguridad"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbSsl
        '
        Me.cmbSsl.Location = New System.Drawing.Point(72, 64)
        Me.cmbSsl.Name = "cmbSsl"
        Me.cmbSsl.Size = New System.Drawing.Size(120, 20)
        Me.cmbSsl.TabIndex = 2
        Me.cmbSsl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSsl.Items.AddRange(New Object() {"Si", "No"})
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(8, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 20)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "Puerto"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPuerto
        '
        Me.txtPuerto.Location = New System.Drawing.Point(72, 88)
        Me.txtPuerto.Name = "txtPuerto"
        Me.txtPuerto.Size = New System.Drawing.Size(120, 20)
        Me.txtPuerto.TabIndex = 3
        Me.txtPuerto.MaxLength = 5
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 20)
        Me.Label5.TabIndex = 104
        Me.Label5.Text = "Correo"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDe
        '
        Me.txtDe.Location = New System.Drawing.Point(72, 112)
        Me.txtDe.Name = "txtDe"
        Me.txtDe.Size = New System.Drawing.Size(368, 20)
        Me.txtDe.TabIndex = 4
        Me.txtDe.MaxLength = 80
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(8, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 20)
        Me.Label6.TabIndex = 105
        Me.Label6.Text = "Password"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPsw1
        '
        Me.txtPsw1.Location = New System.Drawing.Point(72, 136)
        Me.txtPsw1.Name = "txtPsw1"
        Me.txtPsw1.Size = New System.Drawing.Size(368, 20)
        Me.txtPsw1.TabIndex = 5
        Me.txtPsw1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPsw1.MaxLength = 40
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(8, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 20)
        Me.Label7.TabIndex = 106
        Me.Label7.Text = "Confirmar"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPsw2
        '
        Me.txtPsw2.Location = New System.Drawing.Point(72, 160)
        Me.txtPsw2.Name = "txtPsw2"
        Me.txtPsw2.Size = New System.Drawing.Size(368, 20)
        Me.txtPsw2.TabIndex = 6
        Me.txtPsw2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPsw2.MaxLength = 40
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(8, 184)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 20)
        Me.Label8.TabIndex = 107
        Me.Label8.Text = "Asunto"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAsunto
        '
        Me.txtAsunto.Location = New System.Drawing.Point(72, 184)
        Me.txtAsunto.Name = "txtAsunto"
        Me.txtAsunto.Size = New System.Drawing.Size(368, 20)
        Me.txtAsunto.TabIndex = 7
        Me.txtAsunto.MaxLength = 100
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(8, 208)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 20)
        Me.Label9.TabIndex = 108
        Me.Label9.Text = "Mensaje"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMensaje
        '
        Me.txtMensaje.Location = New System.Drawing.Point(72, 208)
        Me.txtMensaje.Name = "txtMensaje"
        Me.txtMensaje.Size = New System.Drawing.Size(368, 80)
        Me.txtMensaje.TabIndex = 8
        Me.txtMensaje.Multiline = True
        Me.txtMensaje.MaxLength = 1000
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(8, 292)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 20)
        Me.Label10.TabIndex = 109
        Me.Label10.Text = "Copia"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCopia
        '
        Me.txtCopia.Location = New System.Drawing.Point(72, 292)
        Me.txtCopia.Name = "txtCopia"
        Me.txtCopia.Size = New System.Drawing.Size(368, 20)
        Me.txtCopia.TabIndex = 9
        Me.txtCopia.MaxLength = 80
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
        Me.PicLogo.Location = New System.Drawing.Point(12, 358)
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
        'frmMail_Svr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 396)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMail_Svr"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Correo Electrónico Sierra - Servidor de correo saliente"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSvr As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtServidor As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbSsl As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPuerto As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDe As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPsw1 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPsw2 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtAsunto As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtMensaje As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCopia As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Cancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider

End Class
