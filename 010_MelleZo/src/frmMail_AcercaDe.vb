''' <summary>
''' Shows program information: on load it draws the logo through claseExhibeLogo and fills the
''' version, company and licence labels from module values; Aceptar closes the form.
''' </summary>
Public Class frmMail_AcercaDe
    'Control de logo
    Dim claExhibeLogo As New claseExhibeLogo

    Private Sub frmMail_AcercaDe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        lblVersion.Text = "Versión " & modVersionSoftware
        lblEmpresa.Text = modNombreEmpresa
        lblLicencia.Text = "Licencia " & modClaveLicencia
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub
End Class
