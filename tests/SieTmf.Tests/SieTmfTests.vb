Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

''' <summary>
''' SieBkt (012) against the SQL stand-in (BDSeg, BDBak of 011's scripts) and a local HTTP server
''' (python3 -m http.server on 127.0.0.1) that serves a backup host's SierraBDBak folder, with the
''' drive folders (SierraDocs, SierraBDBak) under /t, the drive of a working folder in /tmp. The
''' download begins behind the start's checks through Form1's own methods.
''' </summary>
Public Class SieTmfTests
    Implements IClassFixture(Of Entorno)

    ''' <summary>
    ''' Fixture for the whole class. It creates the temporary work and program folders, runs
    ''' CreVer's Crear_ssDat so BDAut.AutLic2 has the ss.dat line, starts python3's http.server over
    ''' Host on a free loopback port, and waits until that server accepts connections.
    ''' </summary>
    Public Class Entorno
        Implements IDisposable
        ''' <summary>
        ''' BDAut for the licence checks, plus BDSeg and BDBak for the log and the transfers.
        ''' </summary>
        Public ReadOnly Sql As SqlStandIn = SqlStandIn.Start(1433, "BDAut=002_CreVer/sql/BDAut.sql",
                                                             "BDSeg=011_IxvoRix/sql/BDSeg.sql", "BDBak=011_IxvoRix/sql/BDBak.sql")
        Public ReadOnly Unidad As String
        Public ReadOnly SsDat As String
        Public ReadOnly Host As String          ' the backup host's web folder
        ''' <summary>
        ''' Put into the BakTrf rows by DescargaLosRespaldosDelDia, so the downloads come from the
        ''' local HTTP server.
        ''' </summary>
        Public ReadOnly Svr As String           ' its address as vwTrf keeps it
        Private ReadOnly web As Process

        Public Sub New()
            Dim work = Path.Combine(Path.GetTempPath(), "sietmf" & Guid.NewGuid().ToString("N"))
            Dim pf = Path.Combine(work, "PF")
            Directory.CreateDirectory(Path.Combine(pf, "Utilerias SIERRA", "Utilerias de Base de Datos SQL"))
            SsDat = Path.Combine(pf, "Utilerias SIERRA", "Utilerias de Base de Datos SQL", "ss.dat")
            Directory.SetCurrentDirectory(work)
            ' The first two characters of the temporary path, such as "/t" from "/tmp/…". The
            ' drive folders are created under it.
            Unidad = work.Substring(0, 2)
            Environment.SetEnvironmentVariable("processor_architecture", Nothing)
            Environment.SetEnvironmentVariable("programfiles", pf)
            ' Removes drive folders left by an earlier run before creating them again.
            Borrar()
            Directory.CreateDirectory(Unidad & "/SierraDocs")
            File.WriteAllText(Unidad & "/SierraDocs/sierra.txt", "")
            CultureInfo.DefaultThreadCurrentCulture = New CultureInfo("es-MX")
            ' 002's "SS" (behind its staff password) keeps the ss.dat line in BDAut.AutLic2.
            Directory.CreateDirectory("/sqlserver.example/c/File Server")
            ' Started before Crear_ssDat so that its messages are captured too.
            Ui.WatchMessages()
            Ui.Call(New CreVer.Form1(), "Crear_ssDat")
            Host = Path.Combine(work, "host")
            Directory.CreateDirectory(Host)
            ' Port 0 lets the system pick a free port. The listener is stopped so python can bind
            ' the same port.
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            Dim puerto = DirectCast(l.LocalEndpoint, IPEndPoint).Port
            l.Stop()
            Svr = "127.0.0.1:" & puerto
            web = Process.Start(New ProcessStartInfo("python3", "-m http.server " & puerto & " --bind 127.0.0.1 --directory """ & Host & """") With {
                                .UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
            ' Drains the redirected output and error streams so the child process does not stall
            ' on a full pipe.
            web.BeginErrorReadLine()
            web.BeginOutputReadLine()
            ' Tries to connect every 100 ms. After 20 seconds the SocketException is rethrown and
            ' the fixture fails.
            Dim limite = Now.AddSeconds(20)
            Do
                Try
                    Using c As New TcpClient()
                        c.Connect(IPAddress.Loopback, puerto)
                        Exit Do
                    End Using
                Catch ex As SocketException
                    If Now > limite Then Throw
                    Threading.Thread.Sleep(100)
                End Try
            Loop
        End Sub

        Private Sub Borrar()
            For Each d In {"SierraDocs", "SierraBDBak"}
                If Directory.Exists(Unidad & "/" & d) Then Directory.Delete(Unidad & "/" & d, True)
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                ' Kill is wrapped in Try because the server may already have exited.
                web.Kill()
            Catch
            End Try
            Sql.Dispose()
            Borrar()
        End Sub
    End Class

    Private ReadOnly e As Entorno
    Private ReadOnly sql As SqlStandIn
    ''' <summary>
    ''' Looked up by name. Glob sets its static fields, public or not, by reflection.
    ''' </summary>
    Private Shared ReadOnly Modulo As Type = GetType(SieTmf.Form1).Assembly.GetType("SieTmf.Module1")

    Public Sub New(entorno As Entorno)
        e = entorno
        sql = e.Sql
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("es-MX")
    End Sub

    Private Shared Sub Glob(nombre As String, valor As Object)
        Modulo.GetField(nombre, BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).SetValue(Nothing, valor)
    End Sub

    <Fact>
    Public Sub SinSsDatNoArranca()
        ' Without SqlServer.txt there is no server to fetch ss.dat from, so the start disposes the
        ' form after exactly one message.
        File.Delete(e.Unidad & "/SierraDocs/SqlServer.txt")   ' no server to install it from
        File.Delete(e.SsDat)
        Assert.True(Ui.Start(New SieTmf.Form1()).IsDisposed)
        Assert.Equal(1, Ui.Messages.Count)
        Assert.Contains("No localizó el archivo ss.dat", Ui.Messages(0))
    End Sub

    <Fact>
    Public Sub UnServidorQueNoContestaTerminaConSusMensajes()
        File.WriteAllText(e.Unidad & "/SierraDocs/SqlServer.txt", sql.Server & vbCrLf)
        ' Installs ss.dat from the working server first. SqlServer.txt then points at port 1,
        ' where nothing answers.
        dllActualizaSsDat.claActSsDat.Instalar_SsDat()      ' the ss.dat of an earlier start
        File.WriteAllText(e.Unidad & "/SierraDocs/SqlServer.txt", "127.0.0.1,1" & vbCrLf)
        Assert.True(Ui.Start(New SieTmf.Form1()).IsDisposed)
        Assert.Contains("No está autorizado", Ui.Messages.Last())
    End Sub

    <Fact>
    Public Sub ConSsDatDelServidorMuestraLasLicenciasYQuedaEnLaBandeja()
        ' en-US, as the README starts it (under es-MX here the timer would run at once).
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        File.WriteAllText(e.Unidad & "/SierraDocs/SqlServer.txt", sql.Server & vbCrLf)
        ' Deleted so the start itself installs ss.dat from the server in SqlServer.txt; the file
        ' exists afterwards.
        File.Delete(e.SsDat)    ' the start installs it from the server of SqlServer.txt
        Ui.Messages.Clear()
        Dim frm = Ui.Open(New SieTmf.Form1())
        ' Its licence results are shown and, as its code has it, not acted on.
        Assert.False(frm.IsDisposed)
        Assert.True(File.Exists(e.SsDat))
        Assert.Contains(Ui.Messages, Function(m) m.Contains("LicPc.key"))
        Assert.Contains(Ui.Messages, Function(m) m.Contains("no está autorizado"))
        Assert.DoesNotContain(Ui.Messages, Function(m) m.Contains("No localizó el archivo ss.dat"))
        ' An enabled Timer1 means the form stays running in the tray until mnuCerrar disposes it.
        Assert.True(CType(Ui.Field(frm, "Timer1"), Timer).Enabled)
        Ui.Click(frm, "mnuCerrar")
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub DescargaLosRespaldosDelDia()
        File.WriteAllText(e.Unidad & "/SierraDocs/SqlServer.txt", sql.Server & vbCrLf)
        ' Uses the ddMMyyyy pattern, so Jan 15 2026 gives "15012026", the date part of the backup
        ' names.
        Dim fecha = Today.ToString("ddMMyyyy")
        ' The backup host as 011 leaves it; BDCnt_000001 has no ZIP of today there.
        For Each x In {({"Seg", "BDSeg"}), ({"Bak", "BDBak"})}
            ' Each ZIP holds its database name, so reading a downloaded file shows which one was
            ' copied.
            Directory.CreateDirectory(Path.Combine(e.Host, "SierraBDBak", x(0), "Bak"))
            File.WriteAllText(Path.Combine(e.Host, "SierraBDBak", x(0), "Bak", x(1) & "_" & fecha & ".zip"), x(1))
        Next
        ' Three transfers, all served by e.Svr passed as @P0. The third has no ZIP for today on
        ' the host, so it is expected to end with status 0.
        sql.Consulta("BDBak", "INSERT INTO BakTrf VALUES ('01', 0, 'BDSeg', '000001', 24, @P0, '1') " &
                              "INSERT INTO BakTrf VALUES ('02', 8, 'BDBak', '000001', 24, @P0, '1') " &
                              "INSERT INTO BakTrf VALUES ('03', 6, 'BDCnt_000001', '000001', 24, @P0, '1')", e.Svr)
        Dim local = e.Unidad & "/SierraBDBak/Seg/Bak/"
        Directory.CreateDirectory(local)
        ' Local backups 8 and 6 days old. The checks below show that the run removes the 8-day-old
        ' file and keeps the 6-day-old one.
        File.WriteAllText(local & "BDSeg_01012000.zip", "")
        File.SetLastWriteTime(local & "BDSeg_01012000.zip", Now.AddDays(-8))
        File.WriteAllText(local & "BDSeg_02012000.zip", "")
        File.SetLastWriteTime(local & "BDSeg_02012000.zip", Now.AddDays(-6))

        ' Behind the start's checks: what its Load sets after them.
        Dim frm As New SieTmf.Form1()
        Ui.WatchMessages()
        Ui.Messages.Clear()
        ' Calls the steps that Load runs once its checks pass. The user globals are set before
        ' Leer_Parametros and Inicia_Proceso run.
        Ui.Call(frm, "Define_conexion")
        Ui.Call(frm, "Validar_FormatoFecha")
        Ui.Call(frm, "Carga_Anos")
        Glob("modClaveUsuarioAcceso", "9111")
        Glob("modNombreUsuarioAcceso", "SUPERVISOR TRANSFERENCIAS PROGRAMADAS")
        Ui.Call(frm, "Leer_Parametros")
        Ui.Call(frm, "Inicia_Proceso")

        Assert.Empty(Ui.Messages)
        Assert.Equal("BDSeg", File.ReadAllText(local & "BDSeg_" & fecha & ".zip"))
        Assert.Equal("BDBak", File.ReadAllText(e.Unidad & "/SierraBDBak/Bak/Bak/BDBak_" & fecha & ".zip"))
        Assert.False(File.Exists(e.Unidad & "/SierraBDBak/Cnt/Bak/BDCnt_000001_" & fecha & ".zip"))
        Assert.False(File.Exists(local & "BDSeg_01012000.zip"))
        Assert.True(File.Exists(local & "BDSeg_02012000.zip"))
        ' Status per transfer in key order: the two downloads succeeded, and BDCnt_000001 did not.
        Assert.Equal({"1", "1", "0"}, sql.Consulta("BDBak", "SELECT BakTrf_Sta FROM BakTrf ORDER BY BakTrf_Cve").Select(Function(f) CStr(f(0))))
        Assert.Equal(Today, CDate(sql.Consulta("BDBak", "SELECT BakPrm_Fec2 FROM BakPrm")(0)(0)))
        ' One log line per transfer of type P. The failed transfer gets the "NO se realizó"
        ' wording.
        Assert.Equal({"Bkt. NO se realizó respaldo programado de Base de Datos BDCnt_000001",
                      "Bkt. Respaldo programado de Base de Datos BDBak",
                      "Bkt. Respaldo programado de Base de Datos BDSeg"},
                     sql.Consulta("BDSeg", "SELECT SegBitacora_Act FROM SegBitacora WHERE SegBitacora_Tip = 'P' ORDER BY SegBitacora_Act").Select(Function(f) CStr(f(0))))

        ' The tray menu's status form lists the transfers and the last one.
        Dim st = Ui.Open(New SieTmf.frmBak_ConsultaStatus())
        ' The status form reads the same three rows. aSt2 shows SI/NO in step with BakTrf_Sta.
        Assert.Equal("3", Ui.Field(st, "lblReg").Text)
        Dim vista = CType(CType(Ui.Field(st, "GrdCdx"), DataGrid).DataSource, DataView)
        Assert.Equal({"SI", "SI", "NO"}, vista.Cast(Of DataRowView).Select(Function(r) CStr(r("aSt2"))))
        Assert.Equal(Today.ToShortDateString, Ui.Field(st, "lblUltFec").Text)
        st.Close()
    End Sub

End Class
