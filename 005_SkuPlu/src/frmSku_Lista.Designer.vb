<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSku_Lista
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSku_Lista))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.LblCount = New System.Windows.Forms.Label
        Me.ChkPlus = New System.Windows.Forms.CheckBox
        Me.ChkPlusBlank = New System.Windows.Forms.CheckBox
        Me.BtnExp = New System.Windows.Forms.Button
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(12, 12)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(619, 455)
        Me.DataGridView1.TabIndex = 0
        '
        'LblCount
        '
        Me.LblCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCount.Location = New System.Drawing.Point(555, 474)
        Me.LblCount.Name = "LblCount"
        Me.LblCount.Size = New System.Drawing.Size(60, 15)
        Me.LblCount.TabIndex = 1
        Me.LblCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkPlus
        '
        Me.ChkPlus.AutoSize = True
        Me.ChkPlus.Location = New System.Drawing.Point(203, 485)
        Me.ChkPlus.Name = "ChkPlus"
        Me.ChkPlus.Size = New System.Drawing.Size(98, 17)
        Me.ChkPlus.TabIndex = 40
        Me.ChkPlus.Text = "Agrupar PLUs"
        Me.ChkPlus.UseVisualStyleBackColor = True
        '
        'ChkPlusBlank
        '
        Me.ChkPlusBlank.AutoSize = True
        Me.ChkPlusBlank.Location = New System.Drawing.Point(203, 500)
        Me.ChkPlusBlank.Name = "ChkPlusBlank"
        Me.ChkPlusBlank.Size = New System.Drawing.Size(152, 17)
        Me.ChkPlusBlank.TabIndex = 41
        Me.ChkPlusBlank.Text = "Sin PLUs no asignados"
        Me.ChkPlusBlank.UseVisualStyleBackColor = True
        '
        'BtnExp
        '
        Me.BtnExp.BackgroundImage = CType(resources.GetObject("BtnExp.BackgroundImage"), System.Drawing.Image)
        Me.BtnExp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnExp.Location = New System.Drawing.Point(400, 480)
        Me.BtnExp.Name = "BtnExp"
        Me.BtnExp.Size = New System.Drawing.Size(111, 37)
        Me.BtnExp.TabIndex = 42
        Me.BtnExp.Text = "Exportar a CSV"
        Me.BtnExp.UseVisualStyleBackColor = True
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 485)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 48
        Me.PicLogo.TabStop = False
        '
        'FrmList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 526)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.BtnExp)
        Me.Controls.Add(Me.ChkPlusBlank)
        Me.Controls.Add(Me.ChkPlus)
        Me.Controls.Add(Me.LblCount)
        Me.Controls.Add(Me.DataGridView1)
        Me.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmList"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lista"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents LblCount As System.Windows.Forms.Label
    Friend WithEvents ChkPlus As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPlusBlank As System.Windows.Forms.CheckBox
    Friend WithEvents BtnExp As System.Windows.Forms.Button
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
