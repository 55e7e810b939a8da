' Issue 14: the main window (frmMan_ConsultarNota), the sales report (frmMan_ConsultarVtasEmp) and
' the report viewer (frmMan_ImpReportes), as the program creates them, over the test day in BDAvt:
' location 9: checks 000101 (120 + 19.20, cash 150, change -10.80) and 000102 (150 + 24, card 100
' with tip 20, cash 94, one void of 35); location 1: 000201 (90 + 14.40 on credit) and 000202
' (70 + 11.20 as courtesy).
Imports TorvoVo

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives frmMan_ConsultarNota and the dialogs it opens over the test day that Ambiente loads,
''' checking labels, grid rows, database rows and exported files against the check amounts listed
''' above.
''' </summary>
Public Class ConsultarNotaTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test rebuilds the folders and databases
    ''' and Dispose tears them down; parallel runs are off for the assembly, so only one Ambiente at
    ''' a time owns the fixed folders and the current directory.
    ''' </summary>
    Private ReadOnly amb As New Ambiente()

    Public Sub Dispose() Implements IDisposable.Dispose
        amb.Dispose()
    End Sub

    Private Function AbreCN() As frmMan_ConsultarNota
        Dim cn = Ui.Open(New frmMan_ConsultarNota())
        ' An empty txtLoc lists the checks of every location; DoEvents lets the form handle the
        ' change before the first assertion.
        DirectCast(Ui.Field(cn, "txtLoc"), TextBox).Text = ""
        Application.DoEvents()
        Return cn
    End Function

    Private Shared Function Lbl(frm As Form, nombre As String) As String
        Return DirectCast(Ui.Field(frm, nombre), Control).Text
    End Function

    Private Shared Function Renglon(cn As frmMan_ConsultarNota, cta As String) As DataRow
        Dim dav = DirectCast(Ui.Field(cn, "davCta"), DataView)
        ' Single throws unless exactly one row has that account, so a duplicated or missing check
        ' fails the test; Trim makes padded values compare equal.
        Return dav.Cast(Of DataRowView)().Single(Function(r) r("aCta").ToString.Trim = cta).Row
    End Function

    <Fact>
    Public Sub MuestraLasCuentasDelDiaConSusPagosYTotales()
        Dim cn = AbreCN()
        ' Over every location, IVA is 19.20 + 24 + 14.40 + 11.20 = 68.80 and the total is 430 +
        ' 68.80 = 498.80.
        Assert.Equal("4", Lbl(cn, "lblReg"))
        Assert.Equal(Format(430D, "#,##0.00"), Lbl(cn, "lblSub"))
        Assert.Equal(Format(68.8D, "#,##0.00"), Lbl(cn, "lblIva"))
        Assert.Equal(Format(498.8D, "#,##0.00"), Lbl(cn, "lblTot"))
        Dim r = Renglon(cn, "000102")
        ' 000102 is paid 94 in cash and 100 by card, 194 in all, which covers its total of 174
        ' plus the tip of 20 in aPro.
        Assert.Equal(94D, CDec(r("a91")))
        Assert.Equal(100D, CDec(r("a92")))
        Assert.Equal(20D, CDec(r("aPro")))
        Assert.Equal(0D, CDec(r("aAbi")))
        Assert.Equal("LUIS PEREZ", r("aNom").ToString.Trim)
        Assert.Equal(0D, CDec(Renglon(cn, "000101")("aAbi")))
        Ui.Click(cn, "grdPag") ' before any check is clicked: the shown check's first payment
        Assert.Equal("91001", DirectCast(Ui.Field(cn, "txtPlu"), TextBox).Text)
        Assert.Empty(Ui.Messages)
    End Sub

    <Fact>
    Public Sub FiltraLasCuentasPorLocalizacion()
        Dim cn = AbreCN()
        DirectCast(Ui.Field(cn, "txtLoc"), TextBox).Text = "1"
        Application.DoEvents()
        ' Location 1 holds 000201 and 000202: subtotal 90 + 70 = 160, total 104.40 + 81.20 =
        ' 185.60.
        Assert.Equal("2", Lbl(cn, "lblReg"))
        Assert.Equal(Format(160D, "#,##0.00"), Lbl(cn, "lblSub"))
        Assert.Equal(Format(185.6D, "#,##0.00"), Lbl(cn, "lblTot"))
    End Sub

    <Fact>
    Public Sub FiltraDeUnaLocalizacionSinCuentasAUnaConCuentas()
        Dim cn = AbreCN()
        ' Passing through location 5, which has no checks, before location 9 checks that the form
        ' recovers from an empty grid.
        For Each l In {"5", "9"}
            DirectCast(Ui.Field(cn, "txtLoc"), TextBox).Text = l
            Application.DoEvents()
            DirectCast(Ui.Field(cn, "grdCta"), DataGrid).Focus() ' as a click enters it; empty at 5
            Application.DoEvents()
        Next
        Assert.Equal("2", Lbl(cn, "lblReg"))
        Assert.Equal(Format(270D, "#,##0.00"), Lbl(cn, "lblSub"))
        ' Row 1 of location 9 is 000102, so its check total is 150 + 24 = 174.
        DirectCast(Ui.Field(cn, "grdCta"), DataGrid).CurrentRowIndex = 1
        Assert.Equal(Format(174D, "#,##0.00"), Lbl(cn, "lblTotNot"))
    End Sub

    <Fact>
    Public Sub ElCambioDeUnPagoConservaElClienteYLaCuenta()
        Dim cn = AbreCN()
        Dim grdCta = DirectCast(Ui.Field(cn, "grdCta"), DataGrid)
        grdCta.CurrentRowIndex = 2 ' 000201, a crédito del cliente 00000123
        Application.DoEvents()
        Ui.Click(cn, "grdPag")
        DirectCast(Ui.Field(cn, "txtPlu"), TextBox).Text = "91001"
        DirectCast(Ui.Field(cn, "txtDes"), TextBox).Text = "EFECTIVO"
        Ui.Click(cn, "btnGrabar")
        ' Grabar must keep client 00000123 on the check row and store the new description on the
        ' payment row, and the grid must still point at 000201.
        Assert.Equal("00000123", amb.Valor("SELECT AvtCta_Cli FROM AvtCta WHERE AvtCta_Ptr = '10009'").ToString.Trim)
        Assert.Equal("EFECTIVO", amb.Valor("SELECT AvtPlus_Nol FROM AvtPlus WHERE AvtPlus_Rcd = '10011'").ToString.Trim)
        Assert.Equal("000201", DirectCast(Ui.Field(cn, "davCta"), DataView)(grdCta.CurrentRowIndex)("aCta").ToString.Trim)
    End Sub

    <Fact>
    Public Sub GrabaElPluDeCobroModificadoYActualizaElBK()
        Dim cn = AbreCN()
        Dim dav = DirectCast(Ui.Field(cn, "davCta"), DataView)
        Dim grdCta = DirectCast(Ui.Field(cn, "grdCta"), DataGrid)
        ' The row is found by account rather than by position, so the test does not depend on the
        ' view's order.
        grdCta.CurrentRowIndex = Enumerable.Range(0, dav.Count).First(Function(i) dav(i)("aCta").ToString.Trim = "000101")
        Application.DoEvents()
        Ui.Click(cn, "grdPag")
        Assert.Equal("91001", DirectCast(Ui.Field(cn, "txtPlu"), TextBox).Text)
        ' The handler is armed before the menu item opens frmCon_FormasPago, because the modal
        ' dialog blocks until it closes; Revisa then rethrows any exception the handler caught.
        Ambiente.AlAbrir(Of frmCon_FormasPago)(Sub(con)
                                                    Dim grd = DirectCast(Ui.Field(con, "grdCon"), DataGrid)
                                                    Dim davCon = DirectCast(Ui.Field(con, "davCon"), DataView)
                                                    ' un nombre que no halla nada, borrado: se toma el renglón 1
                                                    DirectCast(Ui.Field(con, "txtNombre"), TextBox).Text = "ZZZ"
                                                    DirectCast(Ui.Field(con, "txtNombre"), TextBox).Text = ""
                                                    ' Selecting 92001 and double-clicking the grid
                                                    ' carries that payment form back to the check, which
                                                    ' then shows TARJETA.
                                                    grd.CurrentRowIndex = Enumerable.Range(0, davCon.Count).First(Function(i) davCon(i)("aCve").ToString = "92001")
                                                    Ui.Call(con, "grdCon_DoubleClick", grd, EventArgs.Empty)
                                                End Sub)
        Ui.Click(cn, "tsmConForPag")
        Ambiente.Revisa()
        Assert.Equal("TARJETA", DirectCast(Ui.Field(cn, "txtDes"), TextBox).Text)
        Ambiente.AlAbrir(Of frmCon_Clientes)(Sub(con)
                                                  DirectCast(Ui.Field(con, "grdCon"), DataGrid).CurrentRowIndex = 0
                                                  ' The first client in the list is chosen, and the
                                                  ' double-click handler is called with no sender.
                                                  Ui.Call(con, "grdCon_DoubleClick", Nothing, EventArgs.Empty)
                                              End Sub)
        Ui.Click(cn, "ToolStripMenuItem1")
        Ambiente.Revisa()
        Ui.Click(cn, "btnGrabar")

        ' Record 10003 now carries PLU 92001 and check row 10001 carries client 00000123; in the
        ' grid the whole 150 of 000101 moves from column a91 to column a92.
        Assert.Equal("92001", amb.Valor("SELECT AvtPlus_Plu FROM AvtPlus WHERE AvtPlus_Rcd = '10003'").ToString.Trim)
        Assert.Equal("00000123", amb.Valor("SELECT AvtCta_Cli FROM AvtCta WHERE AvtCta_Ptr = '10001'").ToString.Trim)
        Dim r = Renglon(cn, "000101")
        Assert.Equal(0D, CDec(r("a91")))
        Assert.Equal(150D, CDec(r("a92")))
        ' The fourth line of ORDER1.QUE must carry the change too; Mid is 1-based, so characters
        ' 31 to 35 hold the PLU and 51 to 62 the description.
        Dim linea = File.ReadAllLines(amb.Unidad & "/TrfAvt/ORDER1.QUE")(3)
        Assert.Equal("92001", Mid(linea, 31, 5))
        Assert.Equal("TARJETA", Mid(linea, 51, 12).Trim)

        ' Paso 3: Actualizar BK vuelve a compactar la venta modificada donde Instalar venta la toma
        Ambiente.Boton(cn, 6)
        ' The same line must appear inside ORDER1.QUE of the rewritten ZIP.
        Using zip = IO.Compression.ZipFile.OpenRead(amb.Unidad & "/BDrive/ZBack2/ZBack/BK03282009.zip")
            Using rd As New StreamReader(zip.GetEntry("ORDER1.QUE").Open())
                Assert.Contains(linea, rd.ReadToEnd())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ImprimeLaNotaEnElVisor()
        Dim cn = AbreCN()
        Dim dav = DirectCast(Ui.Field(cn, "davCta"), DataView)
        Dim grdCta = DirectCast(Ui.Field(cn, "grdCta"), DataGrid)
        grdCta.CurrentRowIndex = Enumerable.Range(0, dav.Count).First(Function(i) dav(i)("aCta").ToString.Trim = "000102")
        Application.DoEvents()
        Dim texto As String = ""
        ' Ambiente.Texto gathers the text of the viewer and all its child controls, so the asserts
        ' below search the whole report window.
        Ambiente.AlAbrir(Of frmMan_ImpReportes)(Sub(ir)
                                                     texto = Ambiente.Texto(ir)
                                                     ir.Close()
                                                 End Sub)
        Ambiente.Boton(cn, 4)
        Ambiente.Revisa()
        Assert.Contains("cyrNotaVenta", texto)
        Assert.Contains("Cuenta = 000102", texto)
        Assert.Contains("Total = 174", texto)
        ' The payments are 94 + 100 = 194 against a total of 174; the difference is the tip of 20.
        Assert.Contains("Pagos = 194", texto)
        Assert.Contains("(5 filas)", texto)
    End Sub

    <Fact>
    Public Sub ReporteDeVentasDelDiaPorLocalizacion()
        Dim cn = AbreCN()
        Dim todas As New Dictionary(Of String, String), loc9 As New Dictionary(Of String, String), loc5 = ""
        ' One handler reads the report for every location, then types 9 and 5 into txtLoc and
        ' reads the labels again after each filter.
        Ambiente.AlAbrir(Of frmMan_ConsultarVtasEmp)(Sub(ve)
                                                           For Each n In {"lblImp", "lblIva", "lblTotVta", "lblAbierto", "txtCla1", "txtCla2", "lblCanc", "lbl91", "lblCli"}
                                                               todas(n) = Lbl(ve, n)
                                                           Next
                                                           DirectCast(Ui.Field(ve, "txtLoc"), TextBox).Text = "9"
                                                           loc9("lblImp") = Lbl(ve, "lblImp")
                                                           loc9("lblCob") = Lbl(ve, "lblCob")
                                                           loc9("lblIva") = Lbl(ve, "lblIva")
                                                           DirectCast(Ui.Field(ve, "txtLoc"), TextBox).Text = "5"
                                                           loc5 = Lbl(ve, "lblImp") & " " & Lbl(ve, "lblTotVta")
                                                           Ui.Click(ve, "grdPlu") ' a location without sales: its grid is empty
                                                           ve.Close()
                                                       End Sub)
        Ambiente.Boton(cn, 8)
        Ambiente.Revisa()
        Assert.Equal(Format(430D, "#,##0.00"), todas("lblImp"))
        Assert.Equal(Format(68.8D, "#,##0.00"), todas("lblIva"))
        Assert.Equal(Format(498.8D, "#,##0.00"), todas("lblTotVta"))
        Assert.Equal(Format(0D, "#,##0.00"), todas("lblAbierto"))
        Assert.Equal(Format(230D, "#,##0.00"), todas("txtCla1"))
        Assert.Equal(Format(118.8D, "#,##0.00"), todas("txtCla2"))
        Assert.Equal(Format(35D, "#,##0.00"), todas("lblCanc"))
        Assert.Equal(Format(213.2D, "#,##0.00"), todas("lbl91"))
        Assert.Equal("8", todas("lblCli"))
        Assert.Equal(Format(270D, "#,##0.00"), loc9("lblImp"))
        ' At location 9 the collected amount is the sum of the payments, 150 for 000101 plus 194
        ' for 000102 = 344; IVA is 19.20 + 24 = 43.20.
        Assert.Equal(Format(344D, "#,##0.00"), loc9("lblCob"))
        Assert.Equal(Format(43.2D, "#,##0.00"), loc9("lblIva"))
        ' Location 5 has no sales, so both amounts read zero.
        Assert.Equal(Format(0D, "#,##0.00") & " " & Format(0D, "#,##0.00"), loc5)
        ' Modulo reads the shared field modRep from the program's module after the report has
        ' closed.
        Assert.Equal(25, Ambiente.Modulo("modRep"))
    End Sub

    <Fact>
    Public Sub ImprimeElReporteDeVentasYEscribeElPdf()
        Dim cn = AbreCN()
        Dim texto As String = ""
        Ambiente.AlAbrir(Of frmMan_ConsultarVtasEmp)(Sub(ve)
                                                           ' The viewer's handler is armed inside the sales
                                                           ' report's handler, just before toolbar button 2
                                                           ' opens the viewer from that dialog; both handlers
                                                           ' report failures to the same list that Revisa
                                                           ' checks.
                                                           Ambiente.AlAbrir(Of frmMan_ImpReportes)(Sub(ir)
                                                                                                        texto = Ambiente.Texto(ir)
                                                                                                        ir.Close()
                                                                                                    End Sub)
                                                           Ambiente.Boton(ve, 2)
                                                           ve.Close()
                                                       End Sub)
        Ambiente.Boton(cn, 8)
        Ambiente.Revisa()
        Assert.Contains("cyrVtasEmp", texto)
        Assert.Contains("Fecha = " & New Date(2009, 3, 28).ToShortDateString, texto)
        ' The PDF name carries the location 001 and the test day; a PDF file starts with the %PDF
        ' header.
        Dim pdf = amb.Unidad & "/SierraDocs/Pdf/001 VtaEmp 28-03-2009.pdf"
        Assert.True(File.Exists(pdf), pdf)
        Assert.StartsWith("%PDF", File.ReadAllText(pdf))
    End Sub

End Class
