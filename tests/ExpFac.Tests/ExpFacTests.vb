Imports System.Reflection

''' <summary>
''' Drives ExpFac's forms on Ambiente's single form thread and checks their grid, labels, BDXml rows
''' and the póliza TXT. All tests share one database and one Docs folder, so rows a test writes stay
''' for later tests unless that test deletes or resets them.
''' </summary>
Public Class ExpFacTests
    Implements IClassFixture(Of Ambiente)

    ''' <summary>
    ''' The fixture xUnit builds once for the class; Valor runs its scalar queries on BDXml.
    ''' </summary>
    Private ReadOnly amb As Ambiente

    Public Sub New(a As Ambiente)
        amb = a
    End Sub

    ''' <summary>Presses a toolbar button (by position, separators included) as a click does.</summary>
    Private Shared Sub Boton(frm As Form, barra As String, indice As Integer)
        Dim tb = DirectCast(Ui.Field(frm, barra), ToolBar)
        ' OnButtonClick is protected, so it is invoked through reflection; it raises ButtonClick
        ' for the chosen button, as a mouse click does. The index counts every entry of Buttons,
        ' separators too, so 6 is the seventh entry.
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tb, New Object() {New ToolBarButtonClickEventArgs(tb.Buttons(indice))})
        ' Lets the messages queued by the handler run before the caller reads the form.
        Application.DoEvents()
    End Sub

    Private Shared Function Texto(frm As Form, nombre As String) As Control
        Return DirectCast(Ui.Field(frm, nombre), Control)
    End Function

    ''' <summary>Opens Form1 as the program does and chooses the day.</summary>
    Private Shared Function AbreDia(fecha As Date) As ExpFac.Form1
        Dim frm = Ui.Open(New ExpFac.Form1())
        ' Changing the picker's value makes the form list that day's documents; DoEvents lets the
        ' queued work finish first.
        DirectCast(Ui.Field(frm, "dtpFec"), DateTimePicker).Value = fecha
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>A field of ExpFac's module modXml (mCve, mCtaFil…).</summary>
    Private Shared Function Modulo(campo As String) As Object
        ' GetField with only a name finds public fields; module fields are shared, so GetValue
        ' takes Nothing as the instance.
        Return GetType(ExpFac.Form1).Assembly.GetType("ExpFac.modXml").GetField(campo).GetValue(Nothing)
    End Function

    ''' <summary>The póliza's M lines as (account, debit, credit).</summary>
    Private Shared Function Partidas(lineas As String()) As List(Of String)
        ' Each M line is read by fixed columns: characters 2 to 20 hold the account, 22 to 36 the
        ' debit and 38 to 52 the credit, each trimmed. A line with no credit therefore becomes,
        ' for example, "1105 0001|696.00|".
        Return lineas.Where(Function(l) l.StartsWith("M ")).Select(Function(l) l.Substring(2, 19).Trim & "|" & l.Substring(22, 15).Trim & "|" & l.Substring(38, 15).Trim).ToList()
    End Function

    <Fact>
    Public Sub ArrancaYActualizaLaBaseDeDatos()
        ' The fixture's first Form1 ran Verifica_Version. After it, XmlVersion must read 1111, and
        ' no message from that start may report an incompatible version.
        Assert.Equal("1111", CStr(amb.Valor("SELECT XmlVersion_Vector FROM XmlVersion")).Trim)
        Assert.DoesNotContain(amb.MensajesDeArranque, Function(m) m.Contains("Versión de software no compatible"))
    End Sub

    <Fact>
    Public Sub ExportaLasFacturasDelDia()
        Ambiente.Ejecuta(
            Sub()
                Dim frm = Ui.Open(New ExpFac.Form1())
                ' Drops the messages from opening, so only those raised by loading 5 March 2024
                ' are checked.
                Ui.Messages.Clear()
                DirectCast(Ui.Field(frm, "dtpFec"), DateTimePicker).Value = New Date(2024, 3, 5)
                Application.DoEvents()
                ' la serie ZZZ no está en XmlSer; la nota de crédito no es factura
                Assert.Contains(Ui.Messages, Function(m) m.Contains("La serie ZZZ del documento XML no existe"))
                Dim dav = DirectCast(Ui.Field(frm, "davCdx"), DataView)
                ' Of that day's files, only FAC101 and FAC102 are listed, in that order.
                Assert.Equal({"FAC101.xml", "FAC102.xml"}, dav.Cast(Of DataRowView).Select(Function(r) CStr(r("aXml"))).ToArray())
                ' The export name is F plus the month, day and year of the chosen day: 5 March
                ' 2024 gives F03052024.
                Assert.Equal("F03052024", Texto(frm, "txtArch").Text)

                ' Toolbar entry 6 writes the póliza to Contabilidad under the name shown in
                ' txtArch.
                Boton(frm, "ToolBar1", 6)
                Dim lineas = File.ReadAllLines(Ambiente.Docs & "/Contabilidad/F03052024.txt")
                ' The header is P, the day as ddMMyyyy and the type GI, with a trailing space.
                Assert.Equal("P 05032024 GI ", lineas(0))
                ' Debits come first, then credits, and they balance. The debits are 696.00 +
                ' 232.00 = 928.00. The credits are 195.00 + 392.00 + 118.50 + 80.00 + 128.00 +
                ' 14.50 = 928.00. 1105 0002 is the credit client's account from XmlCre.
                Assert.Equal({"1105 0001|696.00|", "1105 0002|232.00|",
                              "4100 0004||195.00", "4100 0005||392.00", "4100 0006||118.50", "4100 0007||80.00",
                              "2080 0001||128.00", "2090 0001||14.50"}, Partidas(lineas).ToArray())
                ' la forma de pago de cada factura, no la de la última
                Assert.Contains("FACTURA/00000101", lineas(1))
                ' The second line of the file carries FAC101 with Efectivo; the third carries the
                ' next invoice with its own form of payment.
                Assert.Contains("FORMA PAGO: Efectivo", lineas(1))
                Assert.Contains("FORMA PAGO: Otros", lineas(2))
                frm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub ExportaLasFacturasDelRangoConFilialY32()
        Ambiente.Ejecuta(
            Sub()
                Dim frm = Ui.Open(New ExpFac.Form1())
                DirectCast(Ui.Field(frm, "dtpFechaIni"), DateTimePicker).Value = New Date(2024, 3, 5)
                DirectCast(Ui.Field(frm, "dtpFechaFin"), DateTimePicker).Value = New Date(2024, 3, 6)
                ' btnCom loads every document between the two pickers, here 5 and 6 March 2024,
                ' four in all.
                Ui.Click(frm, "btnCom")
                Dim dav = DirectCast(Ui.Field(frm, "davCdx"), DataView)
                Assert.Equal(4, dav.Count)
                ' For a range, the name joins the month and day of both ends before the year: 03
                ' 05, 03 06, 2024.
                Assert.Equal("F030503062024", Texto(frm, "txtArch").Text)

                ' Against the single day, FAC103 adds a 232.00 debit on 1105 0001: 196.00 to 4100
                ' 0005, 32.00 to 2080 0001 and 4.00 to 2090 0001. FAC104 puts 174.00 on the filial
                ' client's account: 98.00 and 50.00 to the 4200 accounts, 2.00 to 2090 0099 and
                ' 24.00 to 2080 0001. Both sides total 1334.00.
                Boton(frm, "ToolBar1", 6)
                Dim lineas = File.ReadAllLines(Ambiente.Docs & "/Contabilidad/F030503062024.txt")
                ' The range header carries the same digits as the file name, not ddMMyyyy.
                Assert.Equal("P 030503062024 GI ", lineas(0))
                ' FAC103 es 3.2 ("MAGNA", una palabra); FAC104 es de la filial ("DIESEL" y otro concepto)
                Assert.Equal({"1105 0001|696.00|", "1105 0002|232.00|", "1105 0001|232.00|", "2110 0001 0001 0001|174.00|",
                              "4100 0004||195.00", "4100 0005||588.00", "4100 0006||118.50", "4100 0007||80.00",
                              "4200 0004||98.00", "4200 0009||50.00",
                              "2080 0001||184.00", "2090 0001||18.50", "2090 0099||2.00"}, Partidas(lineas).ToArray())
                frm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub ExportaNotasDeCreditoAlReves()
        Ambiente.Ejecuta(
            Sub()
                Dim frm = Ui.Open(New ExpFac.Form1())
                DirectCast(Ui.Field(frm, "dtpFec"), DateTimePicker).Value = New Date(2024, 3, 5)
                ' Index 1 of cmbTip selects credit notes; txtTip then shows NC, and one document
                ' of the day remains.
                DirectCast(Ui.Field(frm, "cmbTip"), ComboBox).SelectedIndex = 1
                Application.DoEvents()
                Assert.Equal("NC", Texto(frm, "txtTip").Text)
                Assert.Equal(1, DirectCast(Ui.Field(frm, "davCdx"), DataView).Count)
                Boton(frm, "ToolBar1", 6)
                ' Credit notes of the day get the same file name as the invoices, so this run
                ' overwrites that file.
                Dim lineas = File.ReadAllLines(Ambiente.Docs & "/Contabilidad/F03052024.txt")
                Assert.Equal("P 05032024 NC ", lineas(0))
                ' The sides are reversed against an invoice: the client is credited 46.40, and the
                ' other accounts are debited 39.20 + 6.40 + 0.80 = 46.40.
                Assert.Equal({"1105 0002||46.40", "4100 0005|39.20|", "2080 0001|6.40|", "2090 0001|0.80|"}, Partidas(lineas).ToArray())
                frm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub FiltraYMuestraElXml()
        Ambiente.Ejecuta(
            Sub()
                Dim frm = AbreDia(New Date(2024, 3, 5))
                ' Typing in txtRfc filters the view at once; CACX leaves only FAC102, and lblReg
                ' shows the count.
                Texto(frm, "txtRfc").Text = "CACX"
                Dim dav = DirectCast(Ui.Field(frm, "davCdx"), DataView)
                Assert.Equal(1, dav.Count)
                Assert.Equal("1", Texto(frm, "lblReg").Text)
                Dim grd = DirectCast(Ui.Field(frm, "grdCdx"), DataGrid)
                grd.CurrentRowIndex = 0
                ' A click on the grid fills the labels from its current row.
                Ui.Click(frm, "grdCdx")
                Assert.Equal("102", Texto(frm, "lblFolio").Text)
                Assert.Equal("CLIENTE CREDITO SA", Texto(frm, "lblNombre").Text)
                Assert.Equal("232.00", Texto(frm, "lblTotal").Text)
                Assert.Equal("FAC102.xml", Texto(frm, "lblXml").Text)
                ' Clearing also drops the RFC filter, so both documents of the day come back.
                Boton(frm, "ToolBar1", 2) ' Limpiar campos
                Assert.Equal("", Texto(frm, "lblFolio").Text)
                Assert.Equal(2, DirectCast(Ui.Field(frm, "davCdx"), DataView).Count)
                frm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub ExportaIgualTrasUnFiltroQueNoHalloNada()
        Ambiente.Ejecuta(
            Sub()
                Dim frm = AbreDia(New Date(2024, 3, 5))
                Dim archivo = Ambiente.Docs & "/Contabilidad/F03052024.txt"
                ' Exports before any filter, so the file can be compared later.
                Boton(frm, "ToolBar1", 6)
                Dim sinFiltro = File.ReadAllText(archivo)
                ' A series that matches nothing, then an empty one, must bring the full view back
                ' without changing the next export.
                Texto(frm, "txtSer").Text = "XYZ"
                Texto(frm, "txtSer").Text = ""
                ' With the filter gone, row 0 again maps to FAC101 and row 1 to FAC102.
                Ui.Click(frm, "grdCdx")
                Assert.Equal("FAC101.xml", Texto(frm, "lblXml").Text)
                DirectCast(Ui.Field(frm, "grdCdx"), DataGrid).CurrentRowIndex = 1
                Ui.Click(frm, "grdCdx")
                Assert.Equal("FAC102.xml", Texto(frm, "lblXml").Text)
                Boton(frm, "ToolBar1", 6)
                ' The second export must match the first byte for byte.
                Assert.Equal(sinFiltro, File.ReadAllText(archivo))
                frm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub ConsultaLaCarpetaDeXml()
        Ambiente.Ejecuta(
            Sub()
                Dim frm = AbreDia(New Date(2024, 3, 6))
                Dim otra = Ambiente.Trabajo & "/OtraXml"
                Directory.CreateDirectory(otra)
                File.Copy(Ambiente.Docs & "/Xml/FAC104.xml", otra & "/FAC104.xml", True)
                ' btnXml opens a dialog with ShowDialog, which blocks this thread. A WinForms
                ' timer on the same thread still ticks inside the modal loop, every 100 ms, and
                ' answers the dialog.
                Dim tmr As New Timer With {.Interval = 100}
                Dim visto As String = Nothing
                AddHandler tmr.Tick,
                    Sub()
                        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                            ' Message boxes are modal too; they are skipped so only the folder
                            ' dialog's form is answered.
                            If f.Modal AndAlso Not f.GetType().Name.Contains("MessageBox") Then
                                tmr.Stop()
                                ' el diálogo de carpetas de la forma: se elige la otra carpeta
                                Dim t = f.GetType()
                                ' The dialog sits in a field of the form or of one of its base
                                ' types, so the walk climbs BaseType. visto keeps the path the
                                ' form proposed before it is replaced.
                                While t IsNot Nothing And visto Is Nothing
                                    For Each c In t.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
                                        Dim dlg = TryCast(c.GetValue(f), FolderBrowserDialog)
                                        If dlg IsNot Nothing Then
                                            visto = dlg.SelectedPath
                                            dlg.SelectedPath = otra
                                        End If
                                    Next
                                    t = t.BaseType
                                End While
                                ' Setting DialogResult closes the modal form with OK and returns
                                ' control to the click.
                                f.DialogResult = DialogResult.OK
                            End If
                        Next
                    End Sub
                tmr.Start()
                Ui.Click(frm, "btnXml")
                tmr.Dispose()
                ' The proposed folder is built from the drive of the current folder. Docs starts
                ' with /v, so the expected path is /v\SierraDocs\Xml.
                Assert.Equal(Ambiente.Docs.Substring(0, 2) & "\SierraDocs\Xml", visto)
                Dim dav = DirectCast(Ui.Field(frm, "davCdx"), DataView)
                ' Only the one file in the chosen folder is listed.
                Assert.Equal({"FAC104.xml"}, dav.Cast(Of DataRowView).Select(Function(r) CStr(r("aXml"))).ToArray())
                frm.Close()
                Directory.Delete(otra, True)
            End Sub)
    End Sub

    <Fact>
    Public Sub ValidaElXmlEnElSat()
        Dim raiz = amb.Sql.Root
        Dim puerto As Integer
        ' Binding port 0 lets the OS pick a free port. The listener is stopped at once so the
        ' child process can bind that port.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        puerto = DirectCast(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        ' The child gets the port, the XML folder to answer from, and this process's id as
        ' --parent.
        Dim sat = Process.Start(New ProcessStartInfo("dotnet", String.Format("""{0}"" --port {1} --xml ""{2}"" --parent {3}",
                    Path.Combine(raiz, "stubs/SatCfdi/bin/Debug/net10.0/SatCfdi.dll"), puerto, Ambiente.Docs & "/Xml", Process.GetCurrentProcess().Id)) With {
                    .UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            ' Reading the first output line also waits until the service is listening before the
            ' form calls it.
            Assert.Contains("listening", sat.StandardOutput.ReadLine())
            Ambiente.Ejecuta(
                Sub()
                    ' The URL is changed on the settings object ExpFac reads, reached through
                    ' reflection in ExpFac's assembly.
                    Dim ajustes = DirectCast(Type.GetType("ExpFac.My.MySettings, ExpFac").GetProperty("Default").GetValue(Nothing), Configuration.SettingsBase)
                    ajustes("UrlSat") = "http://127.0.0.1:" & puerto & "/ConsultaCFDIService.svc"
                    Dim frm = AbreDia(New Date(2024, 3, 5))
                    Ui.Messages.Clear()
                    ' Toolbar entry 4 sends the validation; the expected message carries the state
                    ' and the document's UUID.
                    Boton(frm, "ToolBar1", 4)
                    Assert.Contains(Ui.Messages, Function(m) m.Contains("Estado: Vigente") AndAlso m.Contains("6F1C2B3A-0001-4A5B-8C7D-000000000101"))
                    frm.Close()
                End Sub)
        Finally
            ' Killed in Finally, so a failed assertion does not leave the process running.
            sat.Kill()
        End Try
    End Sub

    ''' <summary>Answers the picker the catalogue opens with ShowDialog: picks the row and presses Insertar.</summary>
    Private Shared Function Elige(Of T As Form)(columna As String, valor As String) As Timer
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick,
            Sub()
                For Each f In Application.OpenForms.OfType(Of T)().ToList()
                    Dim grd = DirectCast(Ui.Field(f, "grdCta"), DataGrid)
                    Dim dav = DirectCast(Ui.Field(f, "davCta"), DataView)
                    ' The picker's view can still be empty on the first ticks, so the timer keeps
                    ' waiting until rows are loaded.
                    If dav.Count = 0 Then Continue For
                    tmr.Stop()
                    For k = 0 To dav.Count - 1
                        ' The last row whose trimmed column equals valor becomes current; if none
                        ' matches, the grid keeps its current row.
                        If CStr(dav(k)(columna)).Trim = valor Then grd.CurrentRowIndex = k
                    Next
                    ' Entry 4 of tbaPrincipal is Insertar, which hands the chosen row back to the
                    ' form that opened the picker.
                    Boton(f, "tbaPrincipal", 4)
                Next
            End Sub
        tmr.Start()
        ' The caller disposes the timer with Using once the click that opened the picker has
        ' returned.
        Return tmr
    End Function

    <Fact>
    Public Sub AltaDeSeriesGrabaLeeYBorra()
        Ambiente.Ejecuta(
            Sub()
                Dim frm = Ui.Open(New ExpFac.frmXml_AltaSeries())
                Texto(frm, "txtCve").Text = "ABC"
                Texto(frm, "txtDes").Text = "SERIE PRUEBA"
                ' Entry 4 saves the series, and the form also writes nine XmlCta rows for it; the
                ' row with key 03 is described as IEPS.
                Boton(frm, "tbaPrincipal", 4)
                Assert.Equal(9, CInt(amb.Valor("SELECT COUNT(*) FROM XmlCta WHERE XmlCta_Ser = 'ABC'")))
                Assert.Equal("IEPS", CStr(amb.Valor("SELECT XmlCta_Des FROM XmlCta WHERE XmlCta_Ser = 'ABC' AND XmlCta_Cve = '03'")).Trim)
                ' Typing an existing key reads its description back.
                Texto(frm, "txtCve").Text = "ABC"
                Assert.Equal("SERIE PRUEBA", Texto(frm, "txtDes").Text)
                ' Entry 6 deletes the series together with its XmlCta rows.
                Boton(frm, "tbaPrincipal", 6)
                Assert.Equal(0, CInt(amb.Valor("SELECT COUNT(*) FROM XmlSer WHERE XmlSer_Cve = 'ABC'")))
                Assert.Equal(0, CInt(amb.Valor("SELECT COUNT(*) FROM XmlCta WHERE XmlCta_Ser = 'ABC'")))
                frm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub AltaDeCreditosGrabaEligeYBorra()
        Ambiente.Ejecuta(
            Sub()
                Dim frm = Ui.Open(New ExpFac.frmXml_AltaCredito())
                Texto(frm, "txtCve").Text = "AAA010101AA1 "
                Texto(frm, "txtCta").Text = "1105 0003"
                Texto(frm, "txtDes").Text = "CLIENTE NUEVO"
                ' On this form, entry 2 saves the credit.
                Boton(frm, "tbaPrincipal", 2)
                Assert.Equal("1105 0003", CStr(amb.Valor("SELECT XmlCre_Cta FROM XmlCre WHERE XmlCre_Cve = 'AAA010101AA1'")).Trim)
                Using Elige(Of ExpFac.frmXml_ConsultarCreditos)("aCve", "AAA010101AA1")
                    Ui.Click(frm, "ConsultarCuentasToolStripMenuItem")
                End Using
                Assert.Equal("1105 0003", Texto(frm, "txtCta").Text)
                Assert.Equal("CLIENTE NUEVO", Texto(frm, "txtDes").Text)
                ' el selector tras un nombre que no halla nada y borrado
                Dim sel = Ui.Open(New ExpFac.frmXml_ConsultarCreditos())
                Texto(sel, "txtNombre").Text = "[Z*" ' comodines de LIKE, tomados como texto
                Texto(sel, "txtNombre").Text = "ZZZ"
                Texto(sel, "txtNombre").Text = ""
                Ui.Click(sel, "grdCta")
                ' Once the name filter is cleared, lblReg counts every XmlCre row.
                Assert.Equal(CStr(amb.Valor("SELECT COUNT(*) FROM XmlCre")), Texto(sel, "lblReg").Text)
                DirectCast(Ui.Field(sel, "grdCta"), DataGrid).CurrentRowIndex = 1
                Boton(sel, "tbaPrincipal", 4)
                ' Insertar in a picker opened on its own leaves the chosen key in modXml's mCve.
                Assert.Equal(CStr(DirectCast(Ui.Field(sel, "davCta"), DataView)(1)("aCve")).Trim, Modulo("mCve"))
                ' Entry 6 deletes the credit still shown on the form, AAA010101AA1.
                Boton(frm, "tbaPrincipal", 6)
                Assert.Equal(0, CInt(amb.Valor("SELECT COUNT(*) FROM XmlCre WHERE XmlCre_Cve = 'AAA010101AA1'")))
                frm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub AltaDeCuentasGrabaYElige()
        Ambiente.Ejecuta(
            Sub()
                Dim frm = Ui.Open(New ExpFac.frmXml_AltaCuentas())
                Texto(frm, "txtSer").Text = "NCR"
                ' NCR with key 08 loads the row the fixture wrote: index 7 of its lists gives 4100
                ' 0008.
                Texto(frm, "txtCve").Text = "08"
                Assert.Equal("4100 0008", Texto(frm, "txtCta").Text)
                Texto(frm, "txtCta").Text = "4100 0088"
                Texto(frm, "txtFacIeps").Text = "0.45"
                Texto(frm, "txtFil").Text = "4200 0088"
                ' Saves the new account, factor 0.45 and filial account; the queries that follow
                ' read them back from XmlCta.
                Boton(frm, "tbaPrincipal", 2)
                Assert.Equal("4100 0088", CStr(amb.Valor("SELECT XmlCta_Cta FROM XmlCta WHERE XmlCta_Ser = 'NCR' AND XmlCta_Cve = '08'")).Trim)
                Assert.Equal(0.45D, CDec(amb.Valor("SELECT XmlCta_FacIeps FROM XmlCta WHERE XmlCta_Ser = 'NCR' AND XmlCta_Cve = '08'")))
                Assert.True(Texto(frm, "txtSer").Enabled) ' la siguiente cuenta empieza por su serie
                Texto(frm, "txtSer").Text = "NCR"
                ' Picking key 08 in the catalogue loads the saved account and filial back into the
                ' form.
                Using Elige(Of ExpFac.frmXml_ConsultarCuentas)("aCve", "08")
                    Ui.Click(frm, "ConsultarCuentasToolStripMenuItem")
                End Using
                Assert.Equal("4100 0088", Texto(frm, "txtCta").Text)
                Assert.Equal("4200 0088", Texto(frm, "txtFil").Text)
                frm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub ParametrosGrabaYLee()
        Ambiente.Ejecuta(
            Sub()
                Dim frm = Ui.Open(New ExpFac.frmXml_ManPrm())
                ' The form opens with the filial account the fixture wrote to XmlPrm.
                Assert.Equal("2110 0001 0001", Texto(frm, "txtFil").Text)
                Texto(frm, "txtCve").Text = "PD"
                Texto(frm, "txtFil").Text = "2110 0002 0002"
                Boton(frm, "tbaPrincipal", 2)
                ' Saving also updates modXml's mCtaFil in memory, not only the table.
                Assert.Equal("2110 0002 0002", Modulo("mCtaFil"))
                ' A second form reads back what the first one saved.
                Dim frm2 = Ui.Open(New ExpFac.frmXml_ManPrm())
                Assert.Equal("PD", Texto(frm2, "txtCve").Text)
                Assert.Equal("2110 0002 0002", Texto(frm2, "txtFil").Text)
                ' de vuelta a los parámetros de las otras pruebas
                Texto(frm2, "txtCve").Text = ""
                Texto(frm2, "txtFil").Text = "2110 0001 0001"
                Boton(frm2, "tbaPrincipal", 2)
                ' Confirms the reset in the table, since the range export reads the filial account
                ' from these parameters.
                Assert.Equal("2110 0001 0001", CStr(amb.Valor("SELECT XmlPrm_Fil FROM XmlPrm")).Trim)
            End Sub)
    End Sub
End Class
