' Shows one of two Crystal Reports in the form's viewer, chosen by the shared value modRep, and
' writes a PDF copy of one of them to disk. On load the form takes a Program Files path from the
' environment. ExhibeReporte then copies the shared modDataView into a DataTable through
' Convierte_DataView_en_Tabla, binds that table as the report's data source and fills the report
' parameters from shared module-level values. For case 27, Crear_Pdf builds a file name from the
' location number and sale date, deletes any earlier file with that name and exports the report
' under mPathPdf. Both report objects live as long as the form and are released when it is
' disposed.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms
Imports System.Data

Partial Public Class frmMan_ImpReportes
    ''' <summary>
    ''' Report object used when modRep is 25. It is created with the form and reused each time the
    ''' form is shown.
    ''' </summary>
    Private cyrReporte25 As New cyrNotaVenta
    Private cyrReporte27 As New cyrVtasEmp
    ''' <summary>
    ''' Receives the shared view in ExhibeReporte. Convierte_DataView_en_Tabla reads from it, so it
    ''' must be assigned before that call.
    ''' </summary>
    Private davCdx As New DataView
    ''' <summary>
    ''' Replaced by a fresh clone on each conversion, so the bound table holds only the rows of the
    ''' current view.
    ''' </summary>
    Private datTabla As New DataTable
    Private datTabla2 As New DataTable
    Private datTabla3 As New DataTable
    ''' <summary>
    ''' Kept as a field and used as the loop counter in Convierte_DataView_en_Tabla.
    ''' </summary>
    Private intI As Integer
    Private strMon As String
    Private strReporte As String
    ''' <summary>
    ''' Holds the processor architecture at first, then the Program Files folder chosen from it.
    ''' </summary>
    Private strPF As String
    ''' <summary>
    ''' File-name prefix made of the location number followed by " VtaEmp ".
    ''' </summary>
    Private strPdf As String
    Private strFecha As String
    Private strDirSie As String = "\Ejemplo Soft"
    Private strDirEys As String = "\Entradas y Salidas\Reps"
    ''' <summary>
    ''' Sale date as day-month-year, with day and month padded to two digits.
    ''' </summary>
    Private strFecVta As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmCnt_ImpReportes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If the variable reads "AMD64", the path comes from programfiles(x86). Any other value
        ' goes to programfiles, and so does an unset variable, because Nothing compares unequal to
        ' "AMD64".
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        ' The report loads and its parameters are set synchronously on the UI thread, so the wait
        ' cursor covers that work.
        Cursor.Current = Cursors.WaitCursor
        ExhibeReporte()
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub frmCnt_ImpReportes_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

    ''' <summary>
    ''' The form may be shown again after it closes, so the reports are released only when it is
    ''' disposed.
    ''' </summary>
    Private Sub frmCnt_ImpReportes_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Both reports are closed and disposed, even when only one was displayed, because each is
        ' created with the form.
        cyrReporte25.Close()
        cyrReporte25.Dispose()
        cyrReporte27.Close()
        cyrReporte27.Dispose()
    End Sub

    ''' <summary>
    ''' Picks the report by modRep. Any value other than 25 or 27 leaves the viewer without a
    ''' source. Each case catches its own errors and shows Err.Number and Err.Description, so the
    ''' form still opens. Parameter names must match those defined in the report. A mismatch throws
    ''' at that call, and the parameters after it are left unset.
    ''' </summary>
    Private Sub ExhibeReporte()
        Cursor.Current = Cursors.WaitCursor

        Select Case modRep
            Case 25
                Try

                    ' Only the reference is copied. The conversion must follow because
                    ' SetDataSource receives datTabla, not the view.
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    ' The table holds the view's rows in the view's order, so any filter or sort
                    ' on modDataView carries into the printed note.
                    cyrReporte25.SetDataSource(datTabla)

                    cyrReporte25.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte25.SetParameterValue("Subtotal", modDecSubNot)
                    cyrReporte25.SetParameterValue("Iva", modDecIvaNot)
                    cyrReporte25.SetParameterValue("Propina", modDecProNot)
                    cyrReporte25.SetParameterValue("Total", modDecTotNot)
                    cyrReporte25.SetParameterValue("Pagos", modDecPagNot)
                    cyrReporte25.SetParameterValue("Cambio", modDecCamNot)
                    cyrReporte25.SetParameterValue("Pagado", modDecPgoNot)
                    cyrReporte25.SetParameterValue("Folio", modStrFol)
                    cyrReporte25.SetParameterValue("Cuenta", modStrCta)
                    cyrReporte25.SetParameterValue("Localizacion", modStrLoc)
                    cyrReporte25.SetParameterValue("Abre", modStrAbr)
                    cyrReporte25.SetParameterValue("Nombre", modStrNom)
                    cyrReporte25.SetParameterValue("Pos", modStrPos)
                    cyrReporte25.SetParameterValue("Personas", modStrPer)
                    cyrReporte25.SetParameterValue("Tiempo", modStrHor)
                    cyrReporte25.SetParameterValue("Mensaje", mMsgDa)
                    cyrReporte25.SetParameterValue("Fecha", mFec)

                    ' In the Crystal viewer, Zoom(1) fits the page width to the window.
                    CrystalReportViewer1.ReportSource = cyrReporte25
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    ' Inside a Catch block, the VB Err object reflects the caught exception, so
                    ' Err.Number and Err.Description describe ex.
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try


            Case 27
                Try

                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte27.SetDataSource(datTabla)


                    cyrReporte27.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte27.SetParameterValue("Fecha", modFecha)
                    ' Joins the location number and name with one space. For example, number 3 and
                    ' name "Centro" give "3 Centro".
                    cyrReporte27.SetParameterValue("Loc", modNumLoc & " " & modNomLoc)

                    cyrReporte27.SetParameterValue("Emp", modEmp2)
                    cyrReporte27.SetParameterValue("Dom", modDom2)
                    cyrReporte27.SetParameterValue("Col", modCol2)
                    cyrReporte27.SetParameterValue("Ciu", modCiu2)
                    cyrReporte27.SetParameterValue("Rfc", modRfc2)
                    ' The eight slots are read from indexes 1 to 8, and index 0 is never passed.
                    ' Each shared array therefore needs an upper bound of at least 8, or the
                    ' IndexOutOfRangeException lands in the Catch below.
                    cyrReporte27.SetParameterValue("Plu1", modPlu(1))
                    cyrReporte27.SetParameterValue("Plu2", modPlu(2))
                    cyrReporte27.SetParameterValue("Plu3", modPlu(3))
                    cyrReporte27.SetParameterValue("Plu4", modPlu(4))
                    cyrReporte27.SetParameterValue("Plu5", modPlu(5))
                    cyrReporte27.SetParameterValue("Plu6", modPlu(6))
                    cyrReporte27.SetParameterValue("Plu7", modPlu(7))
                    cyrReporte27.SetParameterValue("Plu8", modPlu(8))
                    cyrReporte27.SetParameterValue("Nom1", modNomPlu(1))
                    cyrReporte27.SetParameterValue("Nom2", modNomPlu(2))
                    cyrReporte27.SetParameterValue("Nom3", modNomPlu(3))
                    cyrReporte27.SetParameterValue("Nom4", modNomPlu(4))
                    cyrReporte27.SetParameterValue("Nom5", modNomPlu(5))
                    cyrReporte27.SetParameterValue("Nom6", modNomPlu(6))
                    cyrReporte27.SetParameterValue("Nom7", modNomPlu(7))
                    cyrReporte27.SetParameterValue("Nom8", modNomPlu(8))
                    cyrReporte27.SetParameterValue("Por1", modDecPorcVta(1))
                    cyrReporte27.SetParameterValue("Por2", modDecPorcVta(2))
                    cyrReporte27.SetParameterValue("Por3", modDecPorcVta(3))
                    cyrReporte27.SetParameterValue("Por4", modDecPorcVta(4))
                    cyrReporte27.SetParameterValue("Por5", modDecPorcVta(5))
                    cyrReporte27.SetParameterValue("Por6", modDecPorcVta(6))
                    cyrReporte27.SetParameterValue("Por7", modDecPorcVta(7))
                    cyrReporte27.SetParameterValue("Por8", modDecPorcVta(8))
                    cyrReporte27.SetParameterValue("VtaTot1", modDecVta(1))
                    cyrReporte27.SetParameterValue("VtaTot2", modDecVta(2))
                    cyrReporte27.SetParameterValue("VtaTot3", modDecVta(3))
                    cyrReporte27.SetParameterValue("VtaTot4", modDecVta(4))
                    cyrReporte27.SetParameterValue("VtaTot5", modDecVta(5))
                    cyrReporte27.SetParameterValue("VtaTot6", modDecVta(6))
                    cyrReporte27.SetParameterValue("VtaTot7", modDecVta(7))
                    cyrReporte27.SetParameterValue("VtaTot8", modDecVta(8))
                    cyrReporte27.SetParameterValue("Cant1", modIntCant(1))
                    cyrReporte27.SetParameterValue("Cant2", modIntCant(2))
                    cyrReporte27.SetParameterValue("Cant3", modIntCant(3))
                    cyrReporte27.SetParameterValue("Cant4", modIntCant(4))
                    cyrReporte27.SetParameterValue("Cant5", modIntCant(5))
                    cyrReporte27.SetParameterValue("Cant6", modIntCant(6))
                    cyrReporte27.SetParameterValue("Cant7", modIntCant(7))
                    cyrReporte27.SetParameterValue("Cant8", modIntCant(8))
                    cyrReporte27.SetParameterValue("Cort1", modDecCort(1))
                    cyrReporte27.SetParameterValue("Cort2", modDecCort(2))
                    cyrReporte27.SetParameterValue("Cort3", modDecCort(3))
                    cyrReporte27.SetParameterValue("Cort4", modDecCort(4))
                    cyrReporte27.SetParameterValue("Cort5", modDecCort(5))
                    cyrReporte27.SetParameterValue("Cort6", modDecCort(6))
                    cyrReporte27.SetParameterValue("Cort7", modDecCort(7))
                    cyrReporte27.SetParameterValue("Cort8", modDecCort(8))
                    cyrReporte27.SetParameterValue("Paj1", modDecPorcCort(1))
                    cyrReporte27.SetParameterValue("Paj2", modDecPorcCort(2))
                    cyrReporte27.SetParameterValue("Paj3", modDecPorcCort(3))
                    cyrReporte27.SetParameterValue("Paj4", modDecPorcCort(4))
                    cyrReporte27.SetParameterValue("Paj5", modDecPorcCort(5))
                    cyrReporte27.SetParameterValue("Paj6", modDecPorcCort(6))
                    cyrReporte27.SetParameterValue("Paj7", modDecPorcCort(7))
                    cyrReporte27.SetParameterValue("Paj8", modDecPorcCort(8))
                    cyrReporte27.SetParameterValue("VtaNeta1", modDecVtaNeta(1))
                    cyrReporte27.SetParameterValue("VtaNeta2", modDecVtaNeta(2))
                    cyrReporte27.SetParameterValue("VtaNeta3", modDecVtaNeta(3))
                    cyrReporte27.SetParameterValue("VtaNeta4", modDecVtaNeta(4))
                    cyrReporte27.SetParameterValue("VtaNeta5", modDecVtaNeta(5))
                    cyrReporte27.SetParameterValue("VtaNeta6", modDecVtaNeta(6))
                    cyrReporte27.SetParameterValue("VtaNeta7", modDecVtaNeta(7))
                    cyrReporte27.SetParameterValue("VtaNeta8", modDecVtaNeta(8))
                    cyrReporte27.SetParameterValue("TotVta", modDecTotVta)
                    cyrReporte27.SetParameterValue("TotIva", modDecTotIva)
                    cyrReporte27.SetParameterValue("TotVenta", modDecTotVenta)
                    cyrReporte27.SetParameterValue("TotAju", modDecTotAju)
                    cyrReporte27.SetParameterValue("TotPorAju", modDecPorAju)
                    cyrReporte27.SetParameterValue("VtaNet", modDecVtaNet)
                    cyrReporte27.SetParameterValue("TotPlu", modTotPlu)
                    cyrReporte27.SetParameterValue("Cobrado", modDecCobrado)
                    cyrReporte27.SetParameterValue("Cambio", modDecCambio)
                    ' The tip is passed negated, so a stored 50 reaches the report as -50.
                    cyrReporte27.SetParameterValue("Propina", -modDecPropina)
                    cyrReporte27.SetParameterValue("CobradoNeto", modDecCobradoNeto)
                    cyrReporte27.SetParameterValue("Comprobado", modDecComprobado)
                    cyrReporte27.SetParameterValue("P91", mod91)
                    cyrReporte27.SetParameterValue("P92", mod92)
                    cyrReporte27.SetParameterValue("Depositos", modDepositos)
                    cyrReporte27.SetParameterValue("P93", mod93)
                    cyrReporte27.SetParameterValue("P97", mod97)
                    cyrReporte27.SetParameterValue("P98", mod98)
                    cyrReporte27.SetParameterValue("P99", mod99)
                    cyrReporte27.SetParameterValue("Documentos", modDocumentos)
                    cyrReporte27.SetParameterValue("VentaNeta", modDecVentaNeta)
                    cyrReporte27.SetParameterValue("Iva", modDecVentaIva)
                    cyrReporte27.SetParameterValue("PorcIva", modDecIva)
                    cyrReporte27.SetParameterValue("VentaTotal", modDecVentaTotal)
                    cyrReporte27.SetParameterValue("Ventas", modDecVtaTotal)
                    cyrReporte27.SetParameterValue("Abierto", modDecAbierto)
                    cyrReporte27.SetParameterValue("Clientes", modCli)
                    cyrReporte27.SetParameterValue("PrmCli", modPrmCli)
                    cyrReporte27.SetParameterValue("Canc", modCanc)
                    ' The five classification slots come from separate scalar variables rather
                    ' than arrays, so they carry no index rule.
                    cyrReporte27.SetParameterValue("Cla1", modStrCla1)
                    cyrReporte27.SetParameterValue("Cla2", modStrCla2)
                    cyrReporte27.SetParameterValue("Cla3", modStrCla3)
                    cyrReporte27.SetParameterValue("Cla4", modStrCla4)
                    cyrReporte27.SetParameterValue("Cla5", modStrCla5)
                    cyrReporte27.SetParameterValue("Clasif1", modDecCla1)
                    cyrReporte27.SetParameterValue("Clasif2", modDecCla2)
                    cyrReporte27.SetParameterValue("Clasif3", modDecCla3)
                    cyrReporte27.SetParameterValue("Clasif4", modDecCla4)
                    cyrReporte27.SetParameterValue("Clasif5", modDecCla5)
                    cyrReporte27.SetParameterValue("Cor1", modDecCor1)
                    cyrReporte27.SetParameterValue("Cor2", modDecCor2)
                    cyrReporte27.SetParameterValue("Cor3", modDecCor3)
                    cyrReporte27.SetParameterValue("Cor4", modDecCor4)
                    cyrReporte27.SetParameterValue("Cor5", modDecCor5)
                    cyrReporte27.SetParameterValue("Pco1", modDecPco1)
                    cyrReporte27.SetParameterValue("Pco2", modDecPco2)
                    cyrReporte27.SetParameterValue("Pco3", modDecPco3)
                    cyrReporte27.SetParameterValue("Pco4", modDecPco4)
                    cyrReporte27.SetParameterValue("Pco5", modDecPco5)
                    cyrReporte27.SetParameterValue("Local", modLoca)
                    cyrReporte27.SetParameterValue("VtaAnt", modDecTotVtaAnt)
                    cyrReporte27.SetParameterValue("EntEfe", modDecEntEfe)
                    cyrReporte27.SetParameterValue("SalEfe", modDecSalEfe)
                    CrystalReportViewer1.ReportSource = cyrReporte27
                    CrystalReportViewer1.Zoom(1)

                    ' Runs only after the viewer has its source. Export errors are caught and
                    ' shown inside Crear_Pdf, so they do not reach the Catch below.
                    Crear_Pdf()

                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Builds the target path, removes any previous file at that path, points the report's export
    ''' options at it as a PDF and exports. A report is written only when modRep is 27.
    ''' </summary>
    Private Sub Crear_Pdf()

        ' StrDup of 2 minus the length pads day and month. Day 7 gives one "0" plus "7", which is
        ' "07". Day 15 gives StrDup(0, "0"), which is empty, leaving "15". The year is appended
        ' unpadded.
        strFecVta = StrDup(2 - Len(modDatVenta.Day.ToString.Trim), "0") & modDatVenta.Day.ToString.Trim & "-" & StrDup(2 - Len(modDatVenta.Month.ToString.Trim), "0") & modDatVenta.Month.ToString.Trim & "-" & modDatVenta.Year
        strPdf = modNumLoc & " VtaEmp "

        ' The path has no extension yet. mPathPdf is concatenated directly, so it must end with a
        ' folder separator. Location 12 with day 7 and month 3 gives mPathPdf & "12 VtaEmp 07-03-"
        ' & year.
        mRep = mPathPdf & strPdf & strFecVta


        Try
            ' Kill raises an error when the file does not exist, and it is swallowed so the first
            ' export for a date can go ahead. If the file is locked, that error is swallowed too,
            ' and the Export below then fails inside its own Try.
            Kill(mRep & ".pdf")
        Catch ex As Exception

        End Try

        CrystalReportViewer1.Refresh()

        Try
            Dim myDiskFileDestinationOptions As New DiskFileDestinationOptions()
            ' ExportOptions returns the report document's own options object, so setting its
            ' properties in the With block configures the next Export call.
            Dim myExportOptions As ExportOptions
            Dim myPdfRtfWordFormatOptions As New PdfRtfWordFormatOptions()
            myDiskFileDestinationOptions.DiskFileName = mRep & ".pdf"

            ' Every modRep value takes its options from cyrReporte27.
            Select Case modRep

                Case 27 : myExportOptions = cyrReporte27.ExportOptions
                Case Else : myExportOptions = cyrReporte27.ExportOptions
            End Select

            With myExportOptions
                .ExportDestinationType = ExportDestinationType.DiskFile
                .ExportFormatType = ExportFormatType.PortableDocFormat
                .DestinationOptions = myDiskFileDestinationOptions
                .FormatOptions = myPdfRtfWordFormatOptions
            End With

            ' Export writes to the disk file set above. For any modRep other than 27 nothing is
            ' written.
            Select Case modRep

                Case 27 : cyrReporte27.Export()
            End Select
        Catch ex As Exception
            ' Shows only the exception message, without the error number used in ExhibeReporte.
            MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Clone copies only the schema (columns and constraints), never rows. ImportRow then copies
    ''' each row the view exposes, with its values and row state. Rows hidden by the view's filters
    ''' are skipped, and the order follows its Sort. An empty view gives an empty table that still
    ''' has the schema.
    ''' </summary>
    Private Sub Convierte_DataView_en_Tabla()

        '' Convierte el DataView en DataTable
        datTabla = davCdx.Table.Clone

        ' Item(intI).Row gives the underlying DataRow, so columns not shown by the view are copied
        ' as well.
        For intI = 0 To davCdx.Count - 1
            datTabla.ImportRow(davCdx.Item(intI).Row)
        Next


    End Sub

    ''' <summary>
    ''' Walks the viewer's child controls and matches them by upper-cased type name. It hides the
    ''' status bar and shrinks the tab strip of the page view's first child.
    ''' </summary>
    Private Sub ConfiguraReporte()
        ''==================================================================================================
        ' ESTO SE NECESITA PORQUE EL DISEÑO DEL CRYSTALREPORTVIEWER (ENCONTRADO EN EL CONTROL O CONJUNTO DE 
        ' CONTROLES QUE ESTAN EN LA FORMA) ES DE VERSIONES VIEJAS Y NO TIENEN LA FORMA DE MANIPULAR EL ESPACIO
        ' DEL NOMBRE DEL REPORTE 
        ''===================================================================================================

        Dim myPageView As CrystalDecisions.Windows.Forms.PageView
        ' If no PAGEVIEW child is found, this fresh TabControl is the one the With block changes.
        ' It is not on screen, so nothing visible changes and nothing fails.
        Dim myTabControl As New TabControl
        Dim varObjeto As Object
        Dim strNombre As String

        ' Loops over the viewer's direct children only. Nested controls are not matched.
        For Each varObjeto In Me.CrystalReportViewer1.Controls
            strNombre = UCase(varObjeto.GetType.Name)


            Select Case strNombre
                Case "PAGEVIEW"
                    myPageView = varObjeto
                    ' Assumes the page view's first child is a TabControl. With late binding, any
                    ' other type throws InvalidCastException, and nothing here catches it.
                    myTabControl = myPageView.Controls(0)

                Case "STATUSBAR"
                    ' Hides the viewer's status bar rather than removing it.
                    CType(varObjeto, StatusBar).Visible = False
            End Select

        Next

        With myTabControl
            ' Fixed size mode makes the control apply the zero width and one-pixel height to every
            ' tab header, so the headers shrink to a sliver.
            .ItemSize = New Size(0, 1)
            .SizeMode = TabSizeMode.Fixed
            ' Buttons appearance draws the headers as flat buttons instead of tabs.
            .Appearance = TabAppearance.Buttons
        End With

    End Sub
End Class
