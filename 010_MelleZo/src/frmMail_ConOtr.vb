''' <summary>
''' Lookup form over the other contacts: frmMail_ConCli over OpeOtr. The chosen key goes back to
''' the caller through modClaveOtr, which is left empty when the form closes without a choice.
''' </summary>
Public Class frmMail_ConOtr
    Inherits frmMail_ConCli

    Public Sub New()
        MyBase.New()
        grdCli.CaptionText = "Otros contactos"
        NomCli.HeaderText = "   Nombre del contacto"
        Nombre.HeaderText = "       Nombre del contacto"
        Me.Name = "frmMail_ConOtr"
        Me.Text = "Sistema de Correo Electrónico Sierra - Consultar Otros contactos"
    End Sub

    Protected Overrides Sub Asigna_Clave(ByVal strClave As String)
        modClaveOtr = strClave
    End Sub

    Protected Overrides Function Rep_Catalogo() As Integer
        Return 3
    End Function

    Protected Overrides Function Rep_Exportar() As Integer
        Return 14
    End Function

    Protected Overrides Function Titulo_Reporte() As String
        Return "Catálogo de otros contactos"
    End Function

    Protected Overrides Function Sql_Catalogo() As String
        Return "SELECT OpeOtr_Cve AS aCve, OpeOtr_Gpo AS aGpo, OpeOtr_Nom AS aNom, OpeOtr_NomCom AS aNomCom, OpeOtr_Rfc AS aRfc, OpeOtr_Ema AS aEma, OpeOtr_CC AS aCC FROM OpeOtr ORDER BY aCve"
    End Function

End Class
