''' <summary>
''' Despedida que chkUno muestra al cerrar; se cierra sola a los dos segundos o con un clic.
''' </summary>
Public Class frmMail_Fin
    'Control de logo
    Dim claExhibeLogo As New claseExhibeLogo

    Private Sub frmMail_Fin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Me.Close()
    End Sub

    Private Sub frmMail_Fin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, lblMensaje.Click
        Me.Close()
    End Sub
End Class
