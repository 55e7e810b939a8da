''' <summary>
''' Información del sistema (botón "Información" de Form1): nombre y versión del programa.
''' </summary>
Public Class frmAcercaDe
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblSistema As New Label
    Friend WithEvents btnAceptar As New Button

    Public Sub New()
        MyBase.New()
        Me.Text = "Información del sistema"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(320, 120)
        ' The version comes from Application.ProductVersion and the third line is the value of
        ' modNombreEmpresa.
        lblSistema.Text = "Sistemas Norvalia - Pagarés" & vbCrLf & "Versión " & Application.ProductVersion & vbCrLf & modNombreEmpresa
        lblSistema.Location = New Point(12, 12)
        lblSistema.Size = New Size(296, 60)
        btnAceptar.Text = "Aceptar"
        ' With DialogResult set, a click closes the modally shown dialog and returns OK, so no
        ' Click handler is needed.
        btnAceptar.DialogResult = DialogResult.OK
        btnAceptar.Location = New Point(233, 85)
        Me.Controls.Add(lblSistema)
        Me.Controls.Add(btnAceptar)
        ' Enter presses Aceptar.
        Me.AcceptButton = btnAceptar
    End Sub

End Class
