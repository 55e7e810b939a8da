' Loads one of two Crystal Reports .rpt files from a folder under Program Files, fills its named
' parameters from module-level values, and then either shows it in the embedded viewer or prints
' it directly. On load the form finds the Program Files root, then ExhibeReporte picks the report
' by modRep and the file variant by modNumPag, while modImp chooses between viewing and printing.
' The two ReportDocument fields stay open while the viewer shows them and are closed in the
' Disposed handler. Helper routines copy a DataView's visible rows into a table and hide parts of
' the viewer.
Partial Public Class frmPag_ImpReportes
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' cyrReporte2 serves case 2 and cyrReporte3 case 3, and each is loaded again every time
    ''' ExhibeReporte runs its case.
    ''' </summary>
    Dim cyrReporte2 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim cyrReporte3 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim davCdx As New DataView
    Dim datTabla As New DataTable
    Dim datTabla2 As New DataTable
    Dim datTabla3 As New DataTable
    Dim intI As Integer
    Dim strMon As String
    Dim strPagare As String
    Dim strPF As String
    Dim strDirSie As String = "\Grupo Ejemplo"
    Dim strDirUti As String = "\Utilerias Norvalia\Utilerias de Base de Datos SQL\"

    Private Sub frmCnt_ImpReportes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Detecta si tiene o no el carpetas Archivos de programa (x86)
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        ' A 32-bit process on 64-bit Windows reports x86 here, and its ProgramFiles variable
        ' already points at the (x86) folder, so both branches lead to the same 32-bit Program
        ' Files root for the report paths.
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        Cursor.Current = Cursors.WaitCursor
        'Exhibe el reporte seleccionado
        ExhibeReporte()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub frmCnt_ImpReportes_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

    ''' <summary>
    ''' The form is shown again after it closes, so the reports are released only when it is
    ''' disposed.
    ''' </summary>
    Private Sub frmCnt_ImpReportes_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        cyrReporte2.Close()
        cyrReporte2.Dispose()
        cyrReporte3.Close()
        cyrReporte3.Dispose()
    End Sub

    Private Sub ExhibeReporte()
        Cursor.Current = Cursors.WaitCursor

        ' modRep 2 picks the Pagare report and 3 the Aval report, and any other value loads
        ' nothing and leaves the viewer empty.
        Select Case modRep
            Case 2
                Try
                    If modNumPag = 1 Then
                        ' strDirUti begins and ends with a backslash, so this gives e.g.
                        ' "<ProgramFiles>\Utilerias Norvalia\...\Reps\1Pagare000.rpt" for format 000. modNumPag =
                        ' 1 picks the "1" variant.
                        strPagare = strPF & strDirUti & "Reps\1Pagare" & modForPag & ".rpt"
                    Else
                        ' Any modNumPag other than 1, e.g. 2 with format 000, gives
                        ' "...\Reps\Pagare000.rpt".
                        strPagare = strPF & strDirUti & "Reps\Pagare" & modForPag & ".rpt"
                    End If
                    ' Load throws if the file is missing, and the Catch below only shows a
                    ' message, so the form stays open with an empty viewer.
                    cyrReporte2.Load(strPagare)
                    ' Parameter names must match those defined in the .rpt, and a name it lacks
                    ' throws, skipping the remaining parameters and the display.
                    cyrReporte2.SetParameterValue("NomEmp", modNomEmp)
                    cyrReporte2.SetParameterValue("LugExp", modLugExp)
                    cyrReporte2.SetParameterValue("Contrato", ModContrato)
                    cyrReporte2.SetParameterValue("Moneda", modMoneda)
                    cyrReporte2.SetParameterValue("Fecha", modFec)
                    cyrReporte2.SetParameterValue("Importe", modImporte)
                    cyrReporte2.SetParameterValue("ImpTxt", modTexto)
                    cyrReporte2.SetParameterValue("Moratorio", modMoratorio)
                    cyrReporte2.SetParameterValue("NumDocs", modDocs)
                    cyrReporte2.SetParameterValue("Firma", modFirma)
                    cyrReporte2.SetParameterValue("NumDoc1", ModDoc1)
                    cyrReporte2.SetParameterValue("NumDoc2", modDoc2)
                    cyrReporte2.SetParameterValue("NumDoc3", modDoc3)
                    cyrReporte2.SetParameterValue("FecVen1", modFecVen1)
                    cyrReporte2.SetParameterValue("FecVen2", modFecVen2)
                    cyrReporte2.SetParameterValue("FecVen3", modFecVen3)
                    cyrReporte2.SetParameterValue("Nom", modNom)
                    cyrReporte2.SetParameterValue("Dom", modDom)
                    cyrReporte2.SetParameterValue("Col", modCol)
                    cyrReporte2.SetParameterValue("Ciu", modCiu)
                    ' Any modImp value other than "1" sends one copy of all pages (start and end
                    ' page 0) to the report's printer and closes the form, so the viewer is never
                    ' shown.
                    If modImp = "1" Then
                        CrystalReportViewer1.ReportSource = cyrReporte2
                        CrystalReportViewer1.Zoom(1)

                    Else
                        cyrReporte2.PrintToPrinter(1, False, 0, 0)
                        Me.Close()
                    End If
                Catch ex As Exception
                    ' The VB Err object holds the number and description of the exception caught
                    ' here.
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 3
                Try
                    If modNumPag = 1 Then
                        ' The Aval report exists only in format 000, so modForPag is not used in
                        ' this case.
                        strPagare = strPF & strDirUti & "Reps\1Aval000.rpt"
                    Else
                        strPagare = strPF & strDirUti & "Reps\Aval000.rpt"
                    End If
                    cyrReporte3.Load(strPagare)
                    cyrReporte3.SetParameterValue("Ava1", modAv1)
                    cyrReporte3.SetParameterValue("Dom1", modDom1)
                    cyrReporte3.SetParameterValue("Col1", modCol1)
                    cyrReporte3.SetParameterValue("Ciu1", modCiu1)
                    cyrReporte3.SetParameterValue("Ava2", modAv2)
                    cyrReporte3.SetParameterValue("Dom2", modDom2)
                    cyrReporte3.SetParameterValue("Col2", modCol2)
                    cyrReporte3.SetParameterValue("Ciu2", modCiu2)
                    If modImp = "1" Then
                        CrystalReportViewer1.ReportSource = cyrReporte3
                        CrystalReportViewer1.Zoom(1)
                    Else
                        cyrReporte3.PrintToPrinter(1, False, 0, 0)
                        Me.Close()
                    End If
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case Else
        End Select


        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds datTabla as an empty copy of the view's underlying table and imports only the rows
    ''' the view exposes, in its sort order; a view showing 3 of 10 rows yields a 3-row table.
    ''' </summary>
    Private Sub Convierte_DataView_en_Tabla()

        ' Clone copies columns and constraints but no rows.
        datTabla = davCdx.Table.Clone
        For intI = 0 To davCdx.Count - 1
            datTabla.ImportRow(davCdx(intI).Row)
        Next
    End Sub

    ''' <summary>
    ''' Walks the viewer's child controls by type name to hide the status bar and collapse the page
    ''' view's tab headers.
    ''' </summary>
    Private Sub ConfiguraReporte()

        Dim oCtrl As Object, oPgView As CrystalDecisions.Windows.Forms.PageView, TC As New TabControl
        For Each oCtrl In CrystalReportViewer1.Controls
            Select Case UCase(oCtrl.GetType.Name)
                Case "PAGEVIEW"
                    oPgView = oCtrl
                    ' The page view's first child is taken to be its TabControl.
                    TC = oPgView.Controls(0)
                Case "STATUSBAR"
                    CType(oCtrl, StatusBar).Visible = False
            End Select
        Next

        ' With no PageView found, TC is still the new TabControl created above, so these settings
        ' have no visible effect.
        With TC
            ' Fixed sizing with a height of 1 and button appearance shrinks the tab headers to one
            ' pixel, leaving only the page content visible.
            .ItemSize = New System.Drawing.Size(0, 1)
            .SizeMode = TabSizeMode.Fixed
            .Appearance = TabAppearance.Buttons
        End With
        TC = Nothing
    End Sub

End Class
