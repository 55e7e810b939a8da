<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSku_MenuPrincipal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSku_MenuPrincipal))
        Me.btnAud = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxbSQLServer = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxbPathPOSB = New System.Windows.Forms.TextBox
        Me.btnSku = New System.Windows.Forms.Button
        Me.btnPlu = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnAud
        '
        Me.btnAud.BackgroundImage = CType(resources.GetObject("btnAud.BackgroundImage"), System.Drawing.Image)
        Me.btnAud.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAud.Location = New System.Drawing.Point(224, 103)
        Me.btnAud.Name = "btnAud"
        Me.btnAud.Size = New System.Drawing.Size(75, 42)
        Me.btnAud.TabIndex = 0
        Me.btnAud.Text = "Auditar"
        Me.ToolTip1.SetToolTip(Me.btnAud, "Catálogo de skus que no existe o no tiene asignado Plu")
        Me.btnAud.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Instancia SKUdb"
        '
        'TxbSQLServer
        '
        Me.TxbSQLServer.Location = New System.Drawing.Point(112, 20)
        Me.TxbSQLServer.MaxLength = 80
        Me.TxbSQLServer.Name = "TxbSQLServer"
        Me.TxbSQLServer.Size = New System.Drawing.Size(187, 20)
        Me.TxbSQLServer.TabIndex = 31
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Ruta servidor POS"
        '
        'TxbPathPOSB
        '
        Me.TxbPathPOSB.Location = New System.Drawing.Point(112, 55)
        Me.TxbPathPOSB.MaxLength = 80
        Me.TxbPathPOSB.Name = "TxbPathPOSB"
        Me.TxbPathPOSB.Size = New System.Drawing.Size(187, 20)
        Me.TxbPathPOSB.TabIndex = 35
        Me.TxbPathPOSB.Text = "C:\Pos\POS-B"
        '
        'btnSku
        '
        Me.btnSku.BackgroundImage = CType(resources.GetObject("btnSku.BackgroundImage"), System.Drawing.Image)
        Me.btnSku.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSku.Location = New System.Drawing.Point(15, 103)
        Me.btnSku.Name = "btnSku"
        Me.btnSku.Size = New System.Drawing.Size(75, 42)
        Me.btnSku.TabIndex = 37
        Me.btnSku.Text = "SKUs"
        Me.ToolTip1.SetToolTip(Me.btnSku, "Catálogo de Skus")
        Me.btnSku.UseVisualStyleBackColor = True
        '
        'btnPlu
        '
        Me.btnPlu.BackgroundImage = CType(resources.GetObject("btnPlu.BackgroundImage"), System.Drawing.Image)
        Me.btnPlu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPlu.Location = New System.Drawing.Point(122, 103)
        Me.btnPlu.Name = "btnPlu"
        Me.btnPlu.Size = New System.Drawing.Size(75, 42)
        Me.btnPlu.TabIndex = 38
        Me.btnPlu.Text = "PLUs"
        Me.ToolTip1.SetToolTip(Me.btnPlu, "Catálogo de Plus")
        Me.btnPlu.UseVisualStyleBackColor = True
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(15, 163)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 47
        Me.PicLogo.TabStop = False
        '
        'FrmSKUvPLU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(315, 207)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.btnPlu)
        Me.Controls.Add(Me.btnSku)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxbPathPOSB)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxbSQLServer)
        Me.Controls.Add(Me.btnAud)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSKUvPLU"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SkuPlu  -  Auditar  SKUs - PLUs"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAud As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxbSQLServer As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxbPathPOSB As System.Windows.Forms.TextBox
    Friend WithEvents btnSku As System.Windows.Forms.Button
    Friend WithEvents btnPlu As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
