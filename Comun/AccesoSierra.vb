''' <summary>
''' Acceso de personal autorizado de Sierra (002 y 013): pide la contraseña de personal y deja en
''' modPassword "True" si coincide con la clave de acceso, "False" si no. La clave es el valor
''' ClaveAccesoSierra de appSettings en el .config de la parte; sin valor no pasa ninguna.
''' </summary>
Public Class AccesoSierra
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblClave As System.Windows.Forms.Label
    Friend WithEvents txtClave As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The two buttons are also the form's AcceptButton and CancelButton, so Enter and Esc reach
    ''' their handlers.
    ''' </summary>
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblClave = New System.Windows.Forms.Label
        Me.txtClave = New System.Windows.Forms.TextBox
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblClave
        '
        Me.lblClave.AutoSize = True
        Me.lblClave.Location = New System.Drawing.Point(12, 18)
        Me.lblClave.Name = "lblClave"
        Me.lblClave.Text = "Contraseña:"
        '
        'txtClave
        '
        Me.txtClave.Location = New System.Drawing.Point(90, 15)
        Me.txtClave.MaxLength = 20
        Me.txtClave.Name = "txtClave"
        Me.txtClave.PasswordChar = "*"c
        Me.txtClave.Size = New System.Drawing.Size(150, 20)
        Me.txtClave.TabIndex = 0
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(84, 50)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(75, 23)
        Me.btnAceptar.TabIndex = 1
        Me.btnAceptar.Text = "Aceptar"
        '
        'btnCancelar
        '
        Me.btnCancelar.Location = New System.Drawing.Point(165, 50)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelar.TabIndex = 2
        Me.btnCancelar.Text = "Cancelar"
        '
        'AccesoSierra
        '
        Me.AcceptButton = Me.btnAceptar
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(254, 86)
        Me.Controls.Add(Me.lblClave)
        Me.Controls.Add(Me.txtClave)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AccesoSierra"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Acceso personal autorizado de Sierra"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub AccesoSierra_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Cerrar sin aceptar deja el acceso negado
        modPassword = "False"
        ' Clears any text left from an earlier showing of the same instance.
        txtClave.Text = ""
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim strClave As String = System.Configuration.ConfigurationManager.AppSettings("ClaveAccesoSierra")
        If strClave Is Nothing Then strClave = ""
        ' The typed text must match the setting exactly, including case and without trimming.
        If txtClave.Text <> "" And txtClave.Text = strClave Then
            modPassword = "True"
        Else
            modPassword = "False"
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Also reached with Esc, since this button is the form's CancelButton.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        modPassword = "False"
        Me.Close()
    End Sub

End Class
