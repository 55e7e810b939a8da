Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>The SQL stand-in with catalog SKU (its schema and the test rows of data/SKU2.sql).</summary>
Public Class BaseSku
    Implements IDisposable
    ''' <summary>
    ''' SKU built from SKU.sql. Dispose stops the server.
    ''' </summary>
    Public ReadOnly Sql As SqlStandIn = SqlStandIn.Start("SKU=005_SkuPlu/sql/SKU.sql")

    Public Sub New()
        ' Runs the whole SKU2.sql file as one batch on catalog SKU, once for the class, so every
        ' test reads the same rows.
        Using cn As New SqlConnection(Sql.ConnectionString("SKU"))
            cn.Open()
            Dim datos = IO.File.ReadAllText(Path.Combine(Sql.Root, "tests", "SkuPlu.Tests", "data", "SKU2.sql"))
            Using cmd As New SqlCommand(datos, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Sql.Dispose()
    End Sub
End Class

Public Class SkuPluTests
    Implements IClassFixture(Of BaseSku), IDisposable
    Private ReadOnly base As BaseSku
    ''' <summary>
    ''' A new folder for each test instance, deleted in Dispose.
    ''' </summary>
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "skuplu" & Guid.NewGuid().ToString("N"))

    Public Sub New(b As BaseSku)
        base = b
        ' The code's Windows paths resolve relative to the current directory, so a folder
        ' literally named "C:" under work, made the current directory, stands for the drive.
        Directory.CreateDirectory(Path.Combine(work, "C:", "POS"))
        Directory.SetCurrentDirectory(work)
        ' Each test starts from this copied POS-B. The link made next lets the code's C:\Pos paths
        ' reach the same folder.
        IO.File.Copy(Path.Combine(b.Sql.Root, "tests", "SkuPlu.Tests", "data", "POS-B"), Path.Combine(work, "C:", "POS", "POS-B"))
        ' The code writes both C:\POS and C:\Pos, one folder on Windows.
        Process.Start("ln", "-s POS """ & Path.Combine(work, "C:", "Pos") & """").WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes every open form, menu and lists alike, before the folder they read is deleted.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Directory.Delete(work, True)
    End Sub

    ''' <summary>The menu as the program's start creates it: My.Forms' default instance, which the lists read.</summary>
    Private Function Menu(Optional tecleaServidor As Boolean = True) As SkuPlu.frmSku_MenuPrincipal
        ' The lists read the menu through My.Forms' default instance, so the test must open that
        ' same instance. A fresh New instance would not be the one they see.
        Dim forms = GetType(SkuPlu.frmSku_MenuPrincipal).Assembly.GetType("SkuPlu.My.MyProject") _
            .GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim frm = DirectCast(forms.GetType().GetProperty("frmSku_MenuPrincipal").GetValue(forms), SkuPlu.frmSku_MenuPrincipal)
        Ui.Open(frm)
        ' When false, the server box keeps what the menu loaded: SKUvPLU.dat's first line, or its
        ' default.
        If tecleaServidor Then DirectCast(Ui.Field(frm, "TxbSQLServer"), TextBox).Text = base.Sql.Server
        Return frm
    End Function

    Private Function Lista() As SkuPlu.frmSku_Lista
        ' The most recently opened list.
        Return Application.OpenForms.OfType(Of SkuPlu.frmSku_Lista)().Last()
    End Function

    Private Function Columna(lst As Form, nombre As String) As String()
        Dim dgv = DirectCast(Ui.Field(lst, "DataGridView1"), DataGridView)
        Return dgv.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(nombre).Value)).ToArray()
    End Function

    Private Function Renglon(lst As Form, i As Integer) As DataRow
        ' Reads the bound DataTable, so values keep their types (Decimal prices) instead of cell
        ' text.
        Return DirectCast(DirectCast(Ui.Field(lst, "DataGridView1"), DataGridView).DataSource, DataTable).Rows(i)
    End Function

    <Fact>
    Public Sub SkusListsTheDecodedRecordsOfSku2InUpcOrderFromTheServerOfTheSettings()
        ' Settings file: the server on the first line, the POS-B path on the second.
        IO.File.WriteAllLines(Path.Combine(work, "C:", "POS", "SKUvPLU.dat"), {base.Sql.Server, "C:\POS\POS-B"})
        ' Mono's File.Exists does not map backslashes: the name the code tests is a link to the file.
        Process.Start("ln", "-s C:/POS/SKUvPLU.dat ""C:\POS\SKUvPLU.dat""").WaitForExit()
        Dim frm = Menu(False)
        Assert.Equal(base.Sql.Server, DirectCast(Ui.Field(frm, "TxbSQLServer"), TextBox).Text)

        Ui.Click(frm, "btnSku")
        Dim lst = Lista()
        Assert.Equal("Listado 01", lst.Text)
        Assert.Equal({"750100000001", "750100000002", "750100000003", "750100000004", "750100000005"}, Columna(lst, "UPC"))
        ' PLU 10001 belongs to two SKUs, and the fifth SKU has no PLU.
        Assert.Equal({"10001", "10003", "20001", "10001", ""}, Columna(lst, "PLU"))
        Dim r = Renglon(lst, 0)
        Assert.Equal({"TACOS AL PASTOR ORDEN", "TACOS", "750100000099", "1"}, {r("Nombre Largo"), r("Nombre Corto"), r("UPC Alterno"), r("TablaIVA")})
        Assert.Equal(50D, r("Precio"))
        Assert.Equal(18.5D, Renglon(lst, 2)("Precio"))
        Assert.Equal("5", DirectCast(Ui.Field(lst, "LblCount"), Label).Text)
    End Sub

    <Fact>
    Public Sub PlusListsThePluRecordsOfPosBAtTheDefaultPath()
        Ui.Click(Menu(False), "btnPlu")
        ' With no settings file present, the click writes the defaults: this host's SQLEXPRESS
        ' instance and C:\Pos\POS-B.
        Assert.Equal({Net.Dns.GetHostName() & "\SQLEXPRESS", "C:\Pos\POS-B"}, IO.File.ReadAllLines(Path.Combine(work, "C:", "POS", "SKUvPLU.dat")))
        Dim lst = Lista()
        Assert.Equal("Listado 02", lst.Text)
        Assert.Equal({"10001", "10002", "20001"}, Columna(lst, "PLU"))
        Dim r = Renglon(lst, 0)
        Assert.Equal({"TACOS AL PASTOR", "TACOS", "01", "01"}, {r("Long"), r("Short"), r("Dept"), r("Tax")})
        Assert.Equal({50D, 45D}, {r("Price1"), r("Price2")})
    End Sub

    <Fact>
    Public Sub AuditListsTheSkusWhosePluPosBLacks()
        Ui.Click(Menu(), "btnAud")
        Dim lst = Lista()
        Assert.Equal("Listado 03", lst.Text)
        ' Only SKUs whose PLU is not in POS-B appear: 10003 and the blank one.
        Assert.Equal({"750100000002", "750100000005"}, Columna(lst, "UPC"))
        Assert.Equal({"10003", ""}, Columna(lst, "PLU"))
    End Sub

    <Fact>
    Public Sub AuditSaysWhichDataItCouldNotRead()
        Dim frm = Menu()
        DirectCast(Ui.Field(frm, "TxbPathPOSB"), TextBox).Text = "C:\POS\NoHay"
        Ui.Messages.Clear()
        Ui.Click(frm, "btnAud")
        Assert.Contains(Ui.Messages, Function(m) m.Contains("Error #1 Leyendo C:\POS\NoHay"))
        DirectCast(Ui.Field(frm, "TxbPathPOSB"), TextBox).Text = "C:\POS\POS-B"
        ' Connect Timeout=1 rides along in the server text so the failed connection reports
        ' quickly.
        DirectCast(Ui.Field(frm, "TxbSQLServer"), TextBox).Text = "127.0.0.1,1;Connect Timeout=1"
        Ui.Messages.Clear()
        Ui.Click(frm, "btnAud")
        Assert.Contains(Ui.Messages, Function(m) m.Contains("Error #1 Leyendo Base de Datos SKU"))
        ' Neither failed audit opens a list.
        Assert.Empty(Application.OpenForms.OfType(Of SkuPlu.frmSku_Lista)())
    End Sub

    <Fact>
    Public Sub TheListGroupsByPluDropsBlankPlusAndExportsWhatItShows()
        Ui.Click(Menu(), "btnSku")
        Dim lst = Lista()
        Dim porPlu = DirectCast(Ui.Field(lst, "ChkPlus"), CheckBox)
        porPlu.Checked = True
        Assert.Equal({"", "10001", "10003", "20001"}, Columna(lst, "PLU"))
        ' Rows grouped by PLU with the blank first; Q counts the SKUs in each group: one blank,
        ' two with 10001, one each with 10003 and 20001.
        Assert.Equal({1, 2, 1, 1}, Enumerable.Range(0, 4).Select(Function(i) CInt(Renglon(lst, i)("Q"))))
        porPlu.Checked = False
        Assert.Equal(5, Columna(lst, "UPC").Length)

        ' Hides the blank-PLU row, leaving 4 of 5.
        DirectCast(Ui.Field(lst, "ChkPlusBlank"), CheckBox).Checked = True
        Assert.Equal({"10001", "10003", "20001", "10001"}, Columna(lst, "PLU"))
        Assert.Equal("4", DirectCast(Ui.Field(lst, "LblCount"), Label).Text)
        Ui.Click(lst, "BtnExp")
        ' The name carries the list number 01. The file has a header plus the 4 rows shown, so 5
        ' lines, and the price 50 is written without decimals.
        Dim csv = IO.File.ReadAllLines(Path.Combine(work, "C:", "POS", "SKUvPLU 01.csv"))
        Assert.Equal(5, csv.Length)
        Assert.Equal("UPC,Nombre Largo,Nombre Corto,Precio,PLU,UPC Alterno,TablaIVA,Q", csv(0))
        Assert.Equal("750100000001,TACOS AL PASTOR ORDEN,TACOS,50,10001,750100000099,1,1", csv(1))
    End Sub
End Class
