Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms

''' <summary>
''' Muestra el reporte que pide la forma que la abre (modRep) con los renglones que ésta deja en
''' modDataView y el filtro en modFiltro. Los formatos están en la carpeta Reportes junto al programa.
''' </summary>
Public Class frmMail_ImpReportes
    Private cyrReporte As New ReportDocument
    Private davCdx As New DataView
    Private datTabla As New DataTable
    Private intI As Integer
    Private strReporte As String

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' La misma instancia se abre varias veces (cada forma de consulta la guarda), por eso el
    ''' reporte se arma cada vez que se muestra.
    ''' </summary>
    Private Sub frmMail_ImpReportes_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        ExhibeReporte()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ExhibeReporte()
        ' modRep elige el formato: catálogos, lista para correo masivo, grupos, agrupaciones y
        ' correos enviados.
        Select Case modRep
            Case 1 : strReporte = "cyrMailCli"
            Case 2 : strReporte = "cyrMailPrv"
            Case 3 : strReporte = "cyrMailOtr"
            Case 4 : strReporte = "cyrMailGpo"
            Case 5 : strReporte = "cyrMailAgr"
            Case 6 : strReporte = "cyrMailEnv"
            Case 8 : strReporte = "cyrMailEmp"
            Case 10 : strReporte = "cyrMailSoc"
            Case 9, 11, 12, 13, 14 : strReporte = "cyrMailExp"
            Case Else : strReporte = ""
        End Select
        If strReporte = "" Then
            CrystalReportViewer1.ReportSource = Nothing
            Exit Sub
        End If

        Try
            cyrReporte.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reportes", strReporte & ".rpt"))

            davCdx = modDataView
            Convierte_DataView_en_Tabla()
            cyrReporte.SetDataSource(datTabla)

            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
            cyrReporte.SetParameterValue("Filtro", modFiltro)
            If modRep <> 4 And modRep <> 5 And modRep <> 6 Then
                cyrReporte.SetParameterValue("Grupo", modGpo & " " & modNomGpo)
            End If

            CrystalReportViewer1.ReportSource = cyrReporte
            CrystalReportViewer1.Zoom(1)
        Catch ex As Exception
            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copia los renglones visibles de davCdx (con su filtro y orden) a datTabla.
    ''' </summary>
    Private Sub Convierte_DataView_en_Tabla()
        datTabla = davCdx.Table.Clone
        For intI = 0 To davCdx.Count - 1
            datTabla.ImportRow(davCdx.Item(intI).Row)
        Next
    End Sub

End Class
