''' <summary>
''' Modifica el correo, la copia y el grupo de un cliente: frmMail_AltPrv sobre OpeCli. El cuadro
''' de la clave es el txtPrv heredado.
''' </summary>
Public Class frmMail_AltCli
    Inherits frmMail_AltPrv

    Public Sub New()
        MyBase.New()
        Label5.Text = "Cliente"
        ToolTip1.SetToolTip(Label5, "Clic derecho para consultar clientes")
        ToolTip1.SetToolTip(txtPrv, "Clic derecho para consultar clientes")
        tsmConPrv.Text = "&Consultar clientes"
        Me.Name = "frmMail_AltCli"
        Me.Text = "Sistema de Correo Electrónico Sierra - Modificar Correo de Clientes"
    End Sub

    'Clientes
    Protected Overrides Sub tsmConPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmMail_ConCli As New frmMail_ConCli
        frmMail_ConCli.ShowDialog()
        ' An empty modClaveCli after the dialog closes is taken as nothing picked.
        If modClaveCli = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = modClaveCli
        End If
    End Sub

    Protected Overrides Function Msg_NoExiste() As String
        Return "No Existe el cliente"
    End Function

    Protected Overrides Function Sql_Leer() As String
        Return "SELECT * FROM OpeCli" & _
                    " WHERE OpeCli_Cve = @Cve"
    End Function

    Protected Overrides Function Sql_Grabar() As String
        Return "UPDATE OpeCli SET OpeCli_Ema = @Ema" & _
                     " ,OpeCli_CC = @CC" & _
                     " ,OpeCli_Gpo = @Gpo" & _
                     " WHERE OpeCli_Cve = @Cve"
    End Function

End Class
