''' <summary>
''' The tray menu's "Status": 011_IxvoRix's frmBak_ConsultarStatus (linked into this project),
''' showing vwTrf and the last transfer (BakPrm columns 6 and 7).
''' </summary>
Public Class frmBak_ConsultaStatus
    Inherits frmBak_ConsultarStatus

    Public Sub New()
        MyBase.New()
        strVista = "vwTrf"
        intColFec = 6
        intColHor = 7
        Me.Text = "SieBkt - Status de la última transferencia"
        Me.Label1.Text = "Status de la última transferencia"
        Me.Label2.Text = "Ultima transferencia"
        Me.GrdCdx.CaptionText = "Bases  de  Datos  a  Transferir"
    End Sub

End Class
