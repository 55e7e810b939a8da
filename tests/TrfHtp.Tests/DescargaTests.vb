Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Runs TrfHtp.Form1 against a local HTTP server and checks that it downloads the file named in its
''' Temp*.dat records over an older copy, shows the download output and closes.
''' </summary>
Public Class DescargaTests
    ' The part's record of each Temp*.dat: one variable-length string in a 128-byte record.
    Structure RegistroTem
        Dim RegTem As String
    End Structure

    <Fact>
    Public Sub TheFormDownloadsTheFileNamedInTheTempFilesShowsWgetAndCloses()
        Dim work = Path.Combine(Path.GetTempPath(), "trfhtp" & Guid.NewGuid().ToString("N"))
        Dim site = Path.Combine(work, "site", "dir")
        Dim dest = Path.Combine(work, "dest")
        Dim bin = Path.Combine(work, "pf", "Utilerias Contoso", "Utilerias de Base de Datos SQL")
        Directory.CreateDirectory(site) : Directory.CreateDirectory(dest) : Directory.CreateDirectory(bin)
        IO.File.WriteAllText(Path.Combine(site, "datos.txt"), "contenido de prueba")
        ' The old copy in dest shows that the download overwrites an existing file.
        IO.File.WriteAllText(Path.Combine(dest, "datos.txt"), "copia vieja")
        ' wget.exe under the Program Files the code names is Debian's wget.
        Process.Start("ln", "-s /usr/bin/wget """ & Path.Combine(bin, "wget.exe") & """").WaitForExit()
        Environment.SetEnvironmentVariable("processor_architecture", Nothing)
        Environment.SetEnvironmentVariable("programfiles", Path.Combine(work, "pf"))

        Dim l = New TcpListener(IPAddress.Loopback, 0) : l.Start()
        ' Port 0 yields a free port, and the listener is stopped so the HTTP server can bind that
        ' port.
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port : l.Stop()
        ' python3's http.server serves work/site on loopback, so the path /dir/datos.txt maps to
        ' site/dir/datos.txt.
        Dim server = Process.Start(New ProcessStartInfo("python3", "-m http.server " & port & " --bind 127.0.0.1 --directory """ & Path.Combine(work, "site") & """") With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        Try
            WaitForPort(port)
            ' The code reads <drive of the current folder>\ContosoDocs\Temp1..5.dat.
            Directory.SetCurrentDirectory(work)
            Dim docs = Mid(CurDir(), 1, 2) & "/ContosoDocs"     ' e.g. /t/ContosoDocs
            Directory.CreateDirectory(docs)
            ' Temp1 to Temp5 receive, in order, the base address, the destination folder, the
            ' remote folder, the file name and the caption the form must show.
            Dim values = {"http://127.0.0.1:" & port, dest & "/", "/dir/", "datos.txt", "Descarga de prueba"}
            For i = 1 To 5
                Dim reg As RegistroTem
                reg.RegTem = values(i - 1)
                ' Each Temp file is opened for random access with 128-byte records, and FilePut
                ' writes the structure as record 1.
                FileOpen(1, Path.Combine(docs, "Temp" & i & ".dat"), OpenMode.Random, , , 128)
                FilePut(1, reg)
                FileClose(1)
            Next

            Dim frm = New TrfHtp.Form1()
            Dim consola = DirectCast(Ui.Field(frm, "txtConsole"), TextBox)
            Dim texto As String = Nothing
            ' The console text is captured when the form closes, and the loop pumps messages for
            ' up to 30 seconds until that happens.
            AddHandler frm.FormClosed, Sub() texto = consola.Text
            Ui.Open(frm)
            Assert.Equal("Descarga de prueba", frm.Text)
            Dim t = Stopwatch.StartNew()
            While texto Is Nothing AndAlso t.Elapsed.TotalSeconds < 30
                Application.DoEvents()
                Threading.Thread.Sleep(1)
            End While

            Assert.NotNull(texto)
            Assert.Equal("contenido de prueba", IO.File.ReadAllText(Path.Combine(dest, "datos.txt")))
            Assert.Contains("200 OK", texto)
            Assert.Contains("datos.txt", texto)
        Finally
            server.Kill()
            ' The current folder is moved out of work before work is deleted.
            Directory.SetCurrentDirectory(Path.GetTempPath())
            Directory.Delete(work, True)
        End Try
    End Sub

    Private Sub WaitForPort(port As Integer)
        ' Makes up to 100 connection attempts 100 ms apart, about 10 seconds in all; it returns at
        ' the first accepted connection and otherwise falls through without an error.
        For i = 1 To 100
            Try
                Using c As New TcpClient("127.0.0.1", port)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub
End Class
