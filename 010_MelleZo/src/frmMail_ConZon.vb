''' <summary>
''' Consulta de zonas: frmMail_ConGpo sobre OpeZon, sin el botón de imprimir. La clave elegida
''' vuelve en modClaveZon.
''' </summary>
Public Class frmMail_ConZon
    Inherits frmMail_ConGpo

    Public Sub New()
        MyBase.New()
        tbaPrincipal.Buttons.Remove(ToolBarButton2)
        tbaPrincipal.Buttons.Remove(Imprimir)
        ToolTip1.SetToolTip(lblTotGpo, "Número de zonas")
        Me.Name = "frmMail_ConZon"
        Me.Text = "Sistema de Correo Electrónico Altamar - Consultar Zonas"
    End Sub

    Protected Overrides Sub Asigna_Clave(ByVal strClave As String)
        modClaveZon = strClave
    End Sub

    Protected Overrides Function Sql_Consulta() As String
        Return "SELECT OpeZon_Cve AS aCve, OpeZon_Des AS aDes FROM OpeZon "
    End Function

End Class
