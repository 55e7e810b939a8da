Option Strict Off
Option Explicit On

''' <summary>
''' Consultar Clientes: la consulta de frmCon_FormasPago sobre AvtCli; doble click regresa la clave y el
''' nombre en modClaveCta y modNombreCta.
''' </summary>
Public Class frmCon_Clientes
    Inherits frmCon_FormasPago

    Public Sub New()
        MyBase.New()
        Me.grdCon.CaptionText = "CONSULTAR CLIENTES"
        Me.DataGridTableStyle1.MappingName = "tabCli"
        Me.Clave.HeaderText = "Cliente"
        Me.Name = "frmCon_Clientes"
        Me.Text = "Sistema Auditoria de Ventas - Consultar Clientes"
    End Sub

    Protected Overrides Function Sql_Consulta() As String
        Return "SELECT AvtCli_Cve AS aCve, AvtCli_Nol AS aDes FROM AvtCli ORDER BY AvtCli_Nol"
    End Function

    Protected Overrides Sub Asigna_Clave(ByVal strClave As String, ByVal strNombre As String)
        modClaveCta = strClave
        modNombreCta = strNombre
    End Sub
End Class
