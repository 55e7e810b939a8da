Imports System.Data.SqlClient

''' <summary>
''' Crear vSft.dat (002) behind its staff password, against the SQL stand-in on sqlhost.example,1433
''' (the server the form names; /etc/hosts points it here), with Program Files in a temporary
''' folder and the ss.dat share \\sqlserver.example\c as the folder /sqlserver.example/c.
''' </summary>
Public Class CreVerTests
    Implements IClassFixture(Of Servidor)

    Public Class Servidor
        Implements IDisposable
        ''' <summary>
        ''' The port is fixed at 1433 because the form names host,1433, and Start throws if
        ''' something already listens there; as a class fixture, one server serves every test of
        ''' this class.
        ''' </summary>
        Public ReadOnly Sql As SqlStandIn = SqlStandIn.Start(1433, "BDAut=002_CreVer/sql/BDAut.sql")
        Public Sub Dispose() Implements IDisposable.Dispose
            Sql.Dispose()
        End Sub
    End Class

    Private ReadOnly sql As SqlStandIn
    Private ReadOnly pf As String
    Private ReadOnly cifra As New CreVer.EncDecMD5

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own temporary Program Files
    ''' folder, while the share folder is an absolute path that all tests reuse.
    ''' </summary>
    Public Sub New(s As Servidor)
        sql = s.Sql
        Dim work = Path.Combine(Path.GetTempPath(), "crever" & Guid.NewGuid().ToString("N"))
        pf = Path.Combine(work, "PF")
        Directory.CreateDirectory(Path.Combine(pf, "Sistemas ORION", "Administrador Orion"))
        Directory.CreateDirectory("/sqlserver.example/c/File Server")
        Directory.SetCurrentDirectory(work)
        Environment.SetEnvironmentVariable("processor_architecture", Nothing)
        ' The tests assert files under pf, so the form is expected to find Sistemas ORION through
        ' this variable.
        Environment.SetEnvironmentVariable("programfiles", pf)
    End Sub

    Private Function Abrir() As Form
        ' The form asks for the staff password while it opens, so the typing timer must run during
        ' Open; Using stops it once the form is shown.
        Using ClaveAcceso.Teclear(ClaveAcceso.Correcta)
            Ui.Messages.Clear()
            Return Ui.Open(New CreVer.Form1())
        End Using
    End Function

    Private Function Leer(archivo As String) As String
        ' Only the first line of the file is decrypted.
        Return cifra.DecryptPassword(File.ReadAllLines(archivo)(0))
    End Function

    ''' <summary>
    ''' Gives the column values of the first row the query returns.
    ''' </summary>
    Private Function Consulta(query As String) As Object()
        Using cnn As New SqlConnection(sql.ConnectionString("BDAut"))
            cnn.Open()
            Using cmd As New SqlCommand(query, cnn), rd = cmd.ExecuteReader()
                rd.Read()
                Dim v(rd.FieldCount - 1) As Object
                rd.GetValues(v)
                Return v
            End Using
        End Using
    End Function

    <Fact>
    Public Sub SellarUnSistemaEscribeVersionYFecha()
        Dim carpeta = Path.Combine(pf, "Sistemas ORION", "Ventas Pos")
        Directory.CreateDirectory(carpeta)
        Dim exe = Path.Combine(carpeta, "SiePosN.Exe")
        ' The xUnit assembly is copied in as the system's exe so that the file carries a real file
        ' version.
        File.Copy(GetType(Xunit.FactAttribute).Assembly.Location, exe)
        File.SetLastWriteTime(exe, New Date(2024, 3, 5))
        Dim version = FileVersionInfo.GetVersionInfo(exe).FileVersion
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        ' With en-US, the fixed date 2024-03-05 gives "3/5/2024", 8 characters, which the file
        ' pads to 10.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US") ' fecha corta de 8: 3/5/2024
        Dim fecha = File.GetLastWriteTime(exe).ToShortDateString
        Dim frm = Abrir()

        Ui.Click(frm, "btnPOS")
        Threading.Thread.CurrentThread.CurrentCulture = cultura
        ' vSft.dat holds the date padded right to 10, then the version padded right to 20.
        Assert.Equal(fecha.PadRight(10) & version.PadRight(20), Leer(Path.Combine(carpeta, "vSft.dat")))
        Dim vector = Leer(Path.Combine(pf, "Sistemas ORION", "Administrador Orion", "vvSft.dat"))
        ' The first 32-character record of vvSft.dat is "01", then the date padded right to 10,
        ' then the version right-aligned in 20.
        Assert.Equal("01" & fecha.PadRight(10) & version.PadLeft(20), vector.Substring(0, 32))
        ' The AutSis row of system 25 gets the version and the date as yyyyMMdd, here 20240305.
        Assert.Equal(New Object() {version, File.GetLastWriteTime(exe).ToString("yyyyMMdd")},
                     Consulta("SELECT AutSis_Ver, AutSis_Fec FROM AutSis WHERE AutSis_Sis = '25'"))
        Dim clave = Consulta("SELECT AutLic2_Key FROM AutLic2 WHERE AutLic2_Cve = 'vvsft00000000'")(0)
        Assert.Equal(vector, cifra.DecryptPassword(clave))
        frm.Close()
    End Sub

    <Fact>
    Public Sub SSEscribeSsDatYSuClaveEnAutLic2()
        Dim frm = Abrir()
        Dim campos = {"txtUsr", "txtDoc", "txtSft", "txtUti", "txtSql", "txtBd", "txtSrv", "txtLics"}
        For i = 0 To 7
            DirectCast(Ui.Field(frm, campos(i)), TextBox).Text = "Campo" & i
        Next
        Ui.Click(frm, "btnSS")
        Dim linea = File.ReadAllLines("/sqlserver.example/c/File Server/ss.dat")(0)
        Dim ss = cifra.DecryptPassword(linea)
        ' Eight values of 10 characters make 80, followed by today's short date.
        Assert.Equal(String.Concat(Enumerable.Range(0, 8).Select(Function(i) ("Campo" & i).PadRight(10))) & Today.ToShortDateString, ss)
        ' The key stored in AutLic2 is the encrypted line exactly as written to ss.dat.
        Assert.Equal(linea, Consulta("SELECT AutLic2_Key FROM AutLic2 WHERE AutLic2_Cve = 'ssdat00000000'")(0))
        frm.Close()
    End Sub

    <Fact>
    Public Sub RehacerVvSftYSubirlo()
        Dim frm = Abrir()
        Ui.Click(frm, "btnVvsft")
        Dim archivo = Path.Combine(pf, "Sistemas ORION", "Administrador Orion", "vvSft.dat")
        Dim vector = Leer(archivo)
        ' 1600 characters are 50 records of 32.
        Assert.Equal(1600, vector.Length)
        ' Record 49 at offset 1568 is "50", the date 01/01/2010, and the version 1.0.0.00000 after
        ' nine spaces.
        Assert.Equal("5001/01/2010         1.0.0.00000", vector.Substring(32 * 49, 32))
        Ui.Click(frm, "btnCrearVvsft")
        Assert.Equal(File.ReadAllLines(archivo)(0), Consulta("SELECT AutLic2_Key FROM AutLic2 WHERE AutLic2_Cve = 'vvsft00000000'")(0))
        frm.Close()
    End Sub
End Class
