Imports System.Reflection

''' <summary>
''' Pagarés (008) behind its ss.dat and clock checks: ss.dat is made by 002's "SS" job (its key in
''' BDAut.AutLic2 on the SQL stand-in at sqlhost.example,1433) and installed by Form1's own
''' Instalar_SsDat from the server named in &lt;drive&gt;\SierraDocs\SqlServer.txt. Program Files is a
''' temporary folder holding the blank report placeholders of 008_QuanoVan/Reps; the report
''' stand-in spools printed reports into the work folder's spool/.
''' </summary>
Public Class PagaresTests
    Implements IClassFixture(Of Entorno)

    ''' <summary>
    ''' Fixture built once for every test in the class. Its constructor copies the report files,
    ''' writes the drive files, sets process-wide environment variables and then runs CreVer's SS
    ''' job, so ss.dat and its key exist before any QuanoVan.Form1 opens. The test class constructor
    ''' resets what single tests change.
    ''' </summary>
    Public Class Entorno
        Implements IDisposable
        ''' <summary>
        ''' Listens on port 1433 with BDAut loaded from the given script, the same port written into
        ''' SqlServer.txt below. Dispose stops it.
        ''' </summary>
        Public ReadOnly Sql As SqlStandIn = SqlStandIn.Start(1433, "BDAut=002_CreVer/sql/BDAut.sql")
        ' Its own drive "/q", so <drive>\SierraDocs and <drive>\NorvaliaDocs are this test's alone
        Public ReadOnly Work As String = "/q/quanovan" & Guid.NewGuid().ToString("N")
        ''' <summary>
        ''' Becomes %programfiles% further down, so the program looks for its utilities folder (Uti)
        ''' under this temporary folder.
        ''' </summary>
        Public ReadOnly Pf As String = Path.Combine(Work, "PF")
        ''' <summary>
        ''' Holds Reps and Prm.dat. The test constructor deletes Prm.dat here so each test starts
        ''' from the program's defaults.
        ''' </summary>
        Public ReadOnly Uti As String = Path.Combine(Pf, "Utilerias Norvalia", "Utilerias de Base de Datos SQL")

        Public Sub New()
            Directory.CreateDirectory(Path.Combine(Uti, "Reps"))
            ' Copies every file of 008_QuanoVan/Reps found under Sql.Root. The copies that follow
            ' need these files in place first.
            For Each rpt In Directory.GetFiles(Path.Combine(Sql.Root, "008_QuanoVan", "Reps"))
                File.Copy(rpt, Path.Combine(Uti, "Reps", Path.GetFileName(rpt)))
            Next
            ' A second note format, as a user adds one
            File.Copy(Path.Combine(Uti, "Reps", "Pagare000.rpt"), Path.Combine(Uti, "Reps", "Pagare001.rpt"))
            ' Together with Pagare001.rpt this makes format "001" exist for txtForFac. A format
            ' with no matching file, such as "009", is rejected with an error.
            File.Copy(Path.Combine(Uti, "Reps", "1Pagare000.rpt"), Path.Combine(Uti, "Reps", "1Pagare001.rpt"))
            Directory.CreateDirectory(Path.Combine(Pf, "Sistemas ORION", "Administrador Orion"))
            Directory.CreateDirectory("/sqlserver.example/c/File Server")
            ' Current directory is set before the drive is derived, and each test constructor sets
            ' it back to Work.
            Directory.SetCurrentDirectory(Work)
            ' Takes the second character of Work, so "/q/quanovan…" gives "/q", and the SierraDocs
            ' and NorvaliaDocs folders land in /q.
            Dim unidad = "/" & Work.Substring(1, 1)
            Directory.CreateDirectory(unidad & "/SierraDocs")
            ' One line of host,port for Sql, ending in CRLF, which Form1's Instalar_SsDat reads to
            ' reach the server.
            File.WriteAllText(unidad & "/SierraDocs/SqlServer.txt", "sqlhost.example,1433" & vbCrLf)
            ' The program's own switch for running beside other instances (here: other mono processes)
            Directory.CreateDirectory(unidad & "/NorvaliaDocs")
            File.WriteAllText(unidad & "/NorvaliaDocs/norvalia.txt", "")
            Environment.SetEnvironmentVariable("processor_architecture", Nothing)
            ' These variables are process-wide, so every later test sees them. SinSsDatNoAbre
            ' points programfiles elsewhere, which is why the test constructor sets it again.
            Environment.SetEnvironmentVariable("programfiles", Pf)
            ' Folder where printed reports are spooled. SinVistaPreviaImprimeFrentesYAvales counts
            ' the files in it, and the test constructor deletes it so each test starts with none.
            Environment.SetEnvironmentVariable("CRYSTAL_SPOOL", Path.Combine(Work, "spool"))

            ' 002's "SS" job: ss.dat and its key in AutLic2
            Using ClaveAcceso.Teclear(ClaveAcceso.Correcta)
                ' Opened while ClaveAcceso types the correct password. The Using block ends the
                ' typing only after btnSS has run and the form is closed.
                Dim crever = Ui.Open(New CreVer.Form1())
                Ui.Click(crever, "btnSS")
                crever.Close()
            End Using
        End Sub

        ''' <summary>
        ''' Moves the current directory off Work before deleting Work, so the process is not left
        ''' inside a removed folder.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Sql.Dispose()
            Directory.SetCurrentDirectory("/")
            Directory.Delete(Work, True)
        End Sub
    End Class

    Private ReadOnly ent As Entorno

    ''' <summary>
    ''' xUnit makes a new instance for every test, so this undoes per-test leftovers: the directory,
    ''' programfiles, a saved Prm.dat, spooled reports and collected messages.
    ''' </summary>
    Public Sub New(e As Entorno)
        ent = e
        Directory.SetCurrentDirectory(ent.Work)
        Environment.SetEnvironmentVariable("programfiles", ent.Pf)
        File.Delete(Path.Combine(ent.Uti, "Prm.dat"))
        If Directory.Exists(Path.Combine(ent.Work, "spool")) Then Directory.Delete(Path.Combine(ent.Work, "spool"), True)
        Ui.Messages.Clear()
    End Sub

    ''' <summary>
    ''' If a start check closes the form, the assertion fails with every collected dialog message
    ''' joined by " | ".
    ''' </summary>
    Private Function Abrir() As QuanoVan.Form1
        Dim frm = Ui.Open(New QuanoVan.Form1())
        Assert.True(frm.Visible, String.Join(" | ", Ui.Messages))
        Return frm
    End Function

    ''' <summary>
    ''' Clicks toolbar button indice through the protected OnButtonClick, since ToolBar offers no
    ''' public click. It checks Enabled first so a disabled button fails the test instead of firing.
    ''' DoEvents then runs posted work.
    ''' </summary>
    Private Shared Sub Boton(frm As Form, indice As Integer)
        Dim tba = DirectCast(Ui.Field(frm, "tbaPrincipal"), ToolBar)
        Assert.True(tba.Buttons(indice).Enabled)
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic) _
            .Invoke(tba, New Object() {New ToolBarButtonClickEventArgs(tba.Buttons(indice))})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sets the text and then raises OnKeyDown with Return, so the handlers that react to Enter
    ''' run. Setting Text alone only raises TextChanged.
    ''' </summary>
    Private Shared Sub Teclear(frm As Form, caja As String, texto As String)
        Dim txt = DirectCast(Ui.Field(frm, caja), TextBox)
        txt.Text = texto
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic) _
            .Invoke(txt, New Object() {New KeyEventArgs(Keys.Return)})
    End Sub

    ''' <summary>
    ''' Reads campos as name/value pairs; an odd count would index past the end.
    ''' </summary>
    Private Shared Sub Poner(frm As Form, campos As String())
        For i = 0 To campos.Length - 1 Step 2
            DirectCast(Ui.Field(frm, campos(i)), TextBox).Text = campos(i + 1)
        Next
    End Sub

    ''' <summary>Each report the viewer form shows: report name and parameter values.</summary>
    Private Shared Function Reportes(frm As QuanoVan.Form1, indice As Integer) As List(Of Dictionary(Of String, String))
        ' Filled by the Load handler, one entry per report shown during a single button click.
        Dim lista As New List(Of Dictionary(Of String, String))
        ' The form's frmReporte field. Each report opened by the click raises its Load.
        Dim visor = DirectCast(Ui.Field(frm, "frmReporte"), Form)
        ' Reads the text of the first TextBox inside the viewer. Close is posted with BeginInvoke
        ' so it runs after Load returns, which lets the button code go on to the next report.
        Dim alCargar As EventHandler = Sub()
                                           lista.Add(Leer(Texto(DirectCast(Ui.Field(visor, "CrystalReportViewer1"), Control))))
                                           visor.BeginInvoke(New MethodInvoker(AddressOf visor.Close))
                                       End Sub
        ' The handler is attached only around this click, so the list count equals the reports
        ' that button showed.
        AddHandler visor.Load, alCargar
        Boton(frm, indice)
        RemoveHandler visor.Load, alCargar
        Return lista
    End Function

    ''' <summary>
    ''' Depth-first search that returns the text of the first TextBox found, or Nothing when the
    ''' tree has none.
    ''' </summary>
    Private Shared Function Texto(c As Control) As String
        If TypeOf c Is TextBox Then Return c.Text
        For Each h As Control In c.Controls
            Dim t = Texto(h)
            If t IsNot Nothing Then Return t
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' "Reporte: Pagare001.rpt" gives key Reporte (the prefix is 9 characters). "  NumDoc1 = 4 / 4"
    ''' gives key NumDoc1 with value "4 / 4". Lines without the two-space indent or " = " are
    ''' ignored, and a repeated key keeps its last value.
    ''' </summary>
    Private Shared Function Leer(texto As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each linea In texto.Replace(vbCr, "").Split(ChrW(10))
            If linea.StartsWith("Reporte: ") Then d("Reporte") = linea.Substring(9)
            Dim i = linea.IndexOf(" = ")
            If linea.StartsWith("  ") AndAlso i > 0 Then d(linea.Substring(2, i - 2)) = linea.Substring(i + 3)
        Next
        Return d
    End Function

    <Fact>
    Public Sub ImprimirPagaresDeTresEnTresConSusVencimientos()
        ' cmbNum's index is the note count: 1 gives one note on the 1Pagare format, 3 gives one
        ' full page, and 4 spills onto a second page.
        Dim frm = Abrir()
        Poner(frm, {"txtCli", "JUAN PEREZ", "txtDom", "CALLE 1", "txtCol", "CENTRO", "txtCiu", "ZAPOPAN", "txtFir", "JUAN PEREZ", "txtCto", "C-77"})
        DirectCast(Ui.Field(frm, "txtForFac"), TextBox).Text = "001"
        DirectCast(Ui.Field(frm, "chkDls"), CheckBox).Checked = False
        ' Typed with Enter so the amount handler runs and fills the amount-in-words text.
        Teclear(frm, "txtImp", "1500.50")
        Teclear(frm, "txtPor", "2.5")
        DirectCast(Ui.Field(frm, "dtpFec"), DateTimePicker).Value = #1/15/2026#
        DirectCast(Ui.Field(frm, "dtpVen"), DateTimePicker).Value = #1/31/2026#
        Dim cmbNum = DirectCast(Ui.Field(frm, "cmbNum"), ComboBox)

        cmbNum.SelectedIndex = 1
        Dim uno = Reportes(frm, 2)
        Assert.Equal(1, uno.Count)
        Assert.Equal("1Pagare001.rpt", uno(0)("Reporte"))
        ' Slots a page does not use come back as empty strings.
        Assert.Equal({"1 / 1", "", ""}, {uno(0)("NumDoc1"), uno(0)("NumDoc2"), uno(0)("NumDoc3")})

        cmbNum.SelectedIndex = 3
        Dim tres = Reportes(frm, 2)
        Assert.Equal(1, tres.Count)
        Assert.Equal("Pagare001.rpt", tres(0)("Reporte"))
        Assert.Equal({"1 / 3", "2 / 3", "3 / 3"}, {tres(0)("NumDoc1"), tres(0)("NumDoc2"), tres(0)("NumDoc3")})

        ' Four notes at three per page make two reports: notes 1–3 first, then note 4.
        cmbNum.SelectedIndex = 4
        Dim cuatro = Reportes(frm, 2)
        Assert.Equal(2, cuatro.Count)
        Dim p = cuatro(0)
        Assert.Equal("SISTEMAS NORVALIA SA DE CV", p("NomEmp"))
        Assert.Equal("GUADALAJARA JAL", p("LugExp"))
        Assert.Equal("C-77", p("Contrato"))
        Assert.Equal("USD", p("Moneda"))
        Assert.Equal("2026-01-15", p("Fecha"))
        Assert.Equal("1500.50", p("Importe"))
        ' In pesos because chkDls was cleared before the amount was entered.
        Assert.Equal("MIL QUINIENTOS PESOS 50/100 M.N.", p("ImpTxt"))
        Assert.Equal("2.5", p("Moratorio"))
        Assert.Equal("4", p("NumDocs"))
        Assert.Equal("JUAN PEREZ", p("Firma"))
        Assert.Equal({"JUAN PEREZ", "CALLE 1", "CENTRO", "ZAPOPAN"}, {p("Nom"), p("Dom"), p("Col"), p("Ciu")})
        Assert.Equal({"1 / 4", "2 / 4", "3 / 4"}, {p("NumDoc1"), p("NumDoc2"), p("NumDoc3")})
        ' Each due date is a month after the previous one, starting a month after dtpVen (Jan 31)
        ' and clipped to the month's end: Feb 28, Mar 31, Apr 30, May 31.
        Assert.Equal({"2026-02-28", "2026-03-31", "2026-04-30"}, {p("FecVen1"), p("FecVen2"), p("FecVen3")})
        ' The last page holds note 4 alone
        Dim q = cuatro(1)
        Assert.Equal({"4 / 4", "", ""}, {q("NumDoc1"), q("NumDoc2"), q("NumDoc3")})
        ' Unused date slots carry the default DateTime, 0001-01-01.
        Assert.Equal({"2026-05-31", "0001-01-01", "0001-01-01"}, {q("FecVen1"), q("FecVen2"), q("FecVen3")})

        ' Días de crédito: one note every 16 days (Jan 15 to Jan 31) after the due date, also with
        ' the time of day that a picker keeps.
        DirectCast(Ui.Field(frm, "dtpFec"), DateTimePicker).Value = #1/15/2026 9:30:00 AM#
        ' The 9:30 time does not change the count: whole days from Jan 15 to Jan 31 are 16.
        Assert.Equal("16", DirectCast(Ui.Field(frm, "txtDias"), TextBox).Text)
        DirectCast(Ui.Field(frm, "rad2"), RadioButton).Checked = True
        cmbNum.SelectedIndex = 3
        Dim d = Reportes(frm, 2)(0)
        ' rad2 spaces the notes by txtDias: Jan 31 + 16 = Feb 16, + 16 = Mar 4 (February has 28
        ' days), + 16 = Mar 20.
        Assert.Equal({"2026-02-16", "2026-03-04", "2026-03-20"}, {d("FecVen1"), d("FecVen2"), d("FecVen3")})
        frm.Close()
    End Sub

    <Fact>
    Public Sub SinVistaPreviaImprimeFrentesYAvales()
        Dim frm = Abrir()
        ' With chkImp cleared there is no viewer, so reports go as files to the spool folder.
        DirectCast(Ui.Field(frm, "chkImp"), CheckBox).Checked = False
        Teclear(frm, "txtImp", "800")
        Poner(frm, {"txtCli", "ANA LOPEZ", "txtAv1", "LUIS DIAZ", "txtDomAv1", "AV 2", "txtColAv1", "SUR", "txtCiuAv1", "TONALA", "txtAv2", "EVA RUIZ"})
        DirectCast(Ui.Field(frm, "cmbNum"), ComboBox).SelectedIndex = 4
        Dim spool = Path.Combine(ent.Work, "spool")

        Boton(frm, 2)
        ' Four notes give two front files. Sorting by name puts the page holding note 4 second.
        Dim frentes = Directory.GetFiles(spool).OrderBy(Function(f) f).ToList()
        Assert.Equal(2, frentes.Count)
        ' Format 000 is used because txtForFac is not set in this test.
        Assert.All(frentes, Sub(f) Assert.StartsWith("Pagare000_", Path.GetFileName(f)))
        Assert.Contains("  NumDoc1 = 4 / 4", File.ReadAllText(frentes(1)))
        Assert.Contains("  Nom = ANA LOPEZ", File.ReadAllText(frentes(1)))

        ' Button 4 prints the guarantor backs. Except keeps only the files new since the fronts.
        Boton(frm, 4)
        Dim avales = Directory.GetFiles(spool).Except(frentes).ToList()
        Assert.Equal(2, avales.Count)
        Dim a = Leer(File.ReadAllText(avales(0)))
        Assert.Equal("Aval000.rpt", a("Reporte"))
        ' Dom2 is empty because only the second guarantor's name was entered.
        Assert.Equal({"LUIS DIAZ", "AV 2", "SUR", "TONALA", "EVA RUIZ", ""}, {a("Ava1"), a("Dom1"), a("Col1"), a("Ciu1"), a("Ava2"), a("Dom2")})
        frm.Close()
    End Sub

    <Fact>
    Public Sub ParametrosGuardaPrmDatYForm1LoLee()
        Dim frm = Abrir()
        ' Boton(frm, 10) does not return until the parameters form closes. This timer finds that
        ' form, fills it and clicks its save button. It stops itself first so the next tick does
        ' not refill the form.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.OfType(Of QuanoVan.frmPag_ManPar)().ToList()
                                   If f.Visible Then
                                       t.Stop()
                                       Poner(f, {"txtEmp", "CREDITOS DEL VALLE", "txtMoneda", "MXN", "txtLug", "MORELIA MICH", "txtForFac", "001"})
                                       Teclear(f, "txtPor", "3.5")
                                       DirectCast(Ui.Field(f, "chkDls"), CheckBox).Checked = False
                                       DirectCast(Ui.Field(f, "chkImp"), CheckBox).Checked = False
                                       DirectCast(Ui.Field(f, "rad2"), RadioButton).Checked = True
                                       DirectCast(Ui.Field(f, "cmbNum"), ComboBox).SelectedIndex = 6
                                       Boton(f, 2)
                                   End If
                               Next
                           End Sub
        t.Start()
        Boton(frm, 10)
        t.Dispose()

        ' Form1 shows the saved values after the parameters form closes, proving they went through
        ' Prm.dat.
        Assert.Equal("CREDITOS DEL VALLE", DirectCast(Ui.Field(frm, "txtEmp"), TextBox).Text)
        Assert.Equal("MXN", DirectCast(Ui.Field(frm, "txtMoneda"), TextBox).Text)
        Assert.Equal("MORELIA MICH", DirectCast(Ui.Field(frm, "txtLug"), TextBox).Text)
        Assert.Equal("3.5", DirectCast(Ui.Field(frm, "txtPor"), TextBox).Text)
        Assert.Equal("001", DirectCast(Ui.Field(frm, "txtForFac"), TextBox).Text)
        Assert.False(DirectCast(Ui.Field(frm, "chkDls"), CheckBox).Checked)
        Assert.False(DirectCast(Ui.Field(frm, "chkImp"), CheckBox).Checked)
        Assert.True(DirectCast(Ui.Field(frm, "rad2"), RadioButton).Checked)
        Assert.Equal(6, DirectCast(Ui.Field(frm, "cmbNum"), ComboBox).SelectedIndex)
        frm.Close()
    End Sub

    <Fact>
    Public Sub ImporteConLetraEnPesosYDolares()
        Dim frm = Abrir()
        Dim chkDls = DirectCast(Ui.Field(frm, "chkDls"), CheckBox)
        Dim txtTexto = DirectCast(Ui.Field(frm, "txtTexto"), Label)
        ' Each case is amount, currency (P pesos, D dollars) and the expected text. Cents are
        ' always two digits, so 121101.1 gives "10/100".
        Dim casos = {
            ({"1", "P", "UN PESO 00/100 M.N."}),
            ({"21.05", "D", "VEINTIÚN DÓLARES 05/100 USD"}),
            ({"100", "P", "CIEN PESOS 00/100 M.N."}),
            ({"121101.1", "P", "CIENTO VEINTIÚN MIL CIENTO UN PESOS 10/100 M.N."}),
            ({"1000000", "P", "UN MILLÓN DE PESOS 00/100 M.N."}),
            ({"2731516.99", "D", "DOS MILLONES SETECIENTOS TREINTA Y UN MIL QUINIENTOS DIECISÉIS DÓLARES 99/100 USD"})}
        For Each c In casos
            ' Set before typing, because the conversion on Enter reads the currency.
            chkDls.Checked = (c(1) = "D")
            Teclear(frm, "txtImp", c(0))
            Assert.Equal(c(2), txtTexto.Text)
        Next
        frm.Close()
    End Sub

    <Fact>
    Public Sub ImporteCeroYFormatoInexistenteSeRechazan()
        Dim frm = Abrir()
        Dim errores = DirectCast(Ui.Field(frm, "ErrorProv"), ErrorProvider)
        ' A zero amount sets this ErrorProvider message and disables the print button (index 2).
        Teclear(frm, "txtImp", "0")
        Assert.Equal("Debe ser diferente de cero", errores.GetError(DirectCast(Ui.Field(frm, "txtImp"), Control)))
        Assert.False(DirectCast(Ui.Field(frm, "tbaPrincipal"), ToolBar).Buttons(2).Enabled)
        ' No Pagare009 file exists in Reps. The error appears on the text change alone, without
        ' Enter.
        DirectCast(Ui.Field(frm, "txtForFac"), TextBox).Text = "009"
        Assert.Equal("No existe el formato de pagaré", errores.GetError(DirectCast(Ui.Field(frm, "txtForFac"), Control)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub LimpiarDejaLaCapturaEnBlanco()
        Dim frm = Abrir()
        Poner(frm, {"txtCli", "ANA LOPEZ", "txtCto", "C-1", "txtAv1", "LUIS DIAZ"})
        Teclear(frm, "txtImp", "800")
        ' Button 8 clears the entries: the amount goes back to 0.00 with its words starting
        ' "CERO", and both print buttons turn disabled as with any zero amount.
        Boton(frm, 8)
        Assert.Equal({"", "", "", "0.00"}, {"txtCli", "txtCto", "txtAv1", "txtImp"}.Select(Function(n) DirectCast(Ui.Field(frm, n), TextBox).Text).ToArray())
        Assert.StartsWith("CERO ", DirectCast(Ui.Field(frm, "txtTexto"), Label).Text)
        Dim tba = DirectCast(Ui.Field(frm, "tbaPrincipal"), ToolBar)
        Assert.False(tba.Buttons(2).Enabled)
        Assert.False(tba.Buttons(4).Enabled)
        frm.Close()
    End Sub

    <Fact>
    Public Sub InformacionMuestraElSistema()
        Dim frm = Abrir()
        Dim visto = ""
        ' Same timer approach as the parameters test. Clicking btnAceptar closes the about form so
        ' Boton(frm, 12) can return.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.OfType(Of QuanoVan.frmAcercaDe)().ToList()
                                   If f.Visible Then
                                       t.Stop()
                                       visto = DirectCast(Ui.Field(f, "lblSistema"), Label).Text
                                       Ui.Click(f, "btnAceptar")
                                   End If
                               Next
                           End Sub
        t.Start()
        Boton(frm, 12)
        t.Dispose()
        Assert.StartsWith("Sistemas Norvalia - Pagarés", visto)
        frm.Close()
    End Sub

    <Fact>
    Public Sub SinSsDatNoAbre()
        Dim vacio = Path.Combine(ent.Work, "SinUtilerias")
        Directory.CreateDirectory(vacio)
        ' An empty folder, so no ss.dat is found. The next test's constructor restores
        ' programfiles.
        Environment.SetEnvironmentVariable("programfiles", vacio)
        Dim frm = Ui.Open(New QuanoVan.Form1())
        Application.DoEvents()
        ' The form closes itself during start, leaving only the message.
        Assert.False(frm.Visible)
        Assert.Contains(Ui.Messages, Function(m) m.Contains("No localizó el archivo ss.dat"))
    End Sub
End Class
