''' <summary>
''' Lookup form over the supplier catalogue: frmMail_ConCli over OpePrv. The chosen key goes back
''' to the caller through modClavePrv, which is left empty when the form closes without a choice.
''' </summary>
Public Class frmMail_ConPrv
    Inherits frmMail_ConCli

    Public Sub New()
        MyBase.New()
        grdCli.CaptionText = "Proveedores"
        NomCli.HeaderText = "   Nombre del proveedor"
        Nombre.HeaderText = "       Nombre del proveedor"
        Me.Name = "frmMail_ConPrv"
        Me.Text = "Sistema de Correo Electrónico Sierra - Consultar Proveedores"
    End Sub

    Protected Overrides Sub Asigna_Clave(ByVal strClave As String)
        modClavePrv = strClave
    End Sub

    Protected Overrides Function Rep_Catalogo() As Integer
        Return 2
    End Function

    Protected Overrides Function Rep_Exportar() As Integer
        Return 13
    End Function

    Protected Overrides Function Titulo_Reporte() As String
        Return "Catálogo de proveedores"
    End Function

    Protected Overrides Function Sql_Catalogo() As String
        Return "SELECT OpePrv_Cve AS aCve, OpePrv_Gpo AS aGpo, OpePrv_Nom AS aNom, OpePrv_NomCom AS aNomCom, OpePrv_Rfc AS aRfc, OpePrv_Ema AS aEma, OpePrv_CC AS aCC FROM OpePrv ORDER BY aCve"
    End Function

End Class
