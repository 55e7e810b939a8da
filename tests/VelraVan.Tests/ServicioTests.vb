Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports Microsoft.Win32

Public Class ServicioTests
    ''' <summary>
    ''' Each numbered subkey holds one adapter's settings. The test ties a subkey to an adapter
    ''' through DriverDesc, which matches the adapter's Description.
    ''' </summary>
    Const Clase = "SYSTEM\CurrentControlSet\Control\Class\{4D36E972-E325-11CE-BFC1-08002BE10318}\"

    <Fact>
    Public Sub OnStartRemovesTheMacOverrideLogsItBouncesTheAdapterAndThePortAnswersTheMacs()
        Dim work = Path.Combine(Path.GetTempPath(), "velravan" & Guid.NewGuid().ToString("N"))
        ' The c: folder under the working directory lets the service's log path resolve inside the
        ' temporary folder.
        Directory.CreateDirectory(Path.Combine(work, "c:", "CumbreDocs", "Varios"))
        Directory.SetCurrentDirectory(work)
        ' Mono's registry in a folder of the test; netsh is the stand-in of stubs/netsh.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(work, "registry"))
        ' Five levels up from the test's output folder is the folder that holds stubs/netsh.
        Dim netsh = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "netsh"))
        ' The entry is prepended with a ':' separator, so this netsh is found first. NETSH_LOG
        ' names the file where it records each call, which is checked below.
        Environment.SetEnvironmentVariable("PATH", netsh & ":" & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("NETSH_LOG", Path.Combine(work, "netsh.log"))

        ' Only non-loopback adapters with a six-byte physical address qualify.
        Dim adaptadores = NetworkInterface.GetAllNetworkInterfaces().Where(Function(a) a.NetworkInterfaceType <> NetworkInterfaceType.Loopback AndAlso a.GetPhysicalAddress().GetAddressBytes().Length = 6).ToList()
        Assert.True(adaptadores.Count > 0, "The service works on the network adapters: this test needs one besides loopback")
        Dim cambiado = adaptadores(0)
        Using k = Registry.LocalMachine.CreateSubKey(Clase & "0007")
            k.SetValue("DriverDesc", cambiado.Description)
            k.SetValue("NetworkAddress", "02AABBCCDDEE")
        End Using
        ' An adapter without an override is left alone.
        Using k = Registry.LocalMachine.CreateSubKey(Clase & "0001")
            k.SetValue("DriverDesc", "Adaptador sin cambio")
        End Using

        Dim svc As New VelraVan.Service1()
        ' The empty string array fills OnStart's argument list.
        Ui.Call(svc, "OnStart", New Object() {New String() {}})
        Try
            ' Read through the key the service finds for the adapter (Mono's registry keeps one view per
            ' spelling of a key's name).
            Using k = Registry.LocalMachine.OpenSubKey(Ui.Call(svc, "GetRegKey", cambiado.Description))
                Assert.Null(k.GetValue("NetworkAddress"))
                Assert.Equal(cambiado.Description, k.GetValue("DriverDesc"))
            End Using
            Dim lineas = IO.File.ReadAllLines(Path.Combine(work, "c:", "CumbreDocs", "Varios", "Svc.txt"))
            Assert.Single(lineas)
            ' The byte-order mark is trimmed before the single log line is decrypted.
            Dim texto = New VelraVan.EncDecMD5().DecryptPassword(lineas(0).TrimStart(ChrW(&HFEFF)))
            ' The decrypted line ends with the removed override, a fixed number, then the
            ' adapter's description and name, each separated by "  -  ".
            Assert.EndsWith("  -  02AABBCCDDEE  -  2932318461422  -  " & cambiado.Description & "  -  " & cambiado.Name, texto)
            Assert.Equal({"interface """ & cambiado.Name & """ DISABLED", "interface """ & cambiado.Name & """ ENABLED"},
                         IO.File.ReadAllLines(Path.Combine(work, "netsh.log")))

            Dim respuesta As String = Nothing
            ' Up to 50 tries, 100 ms apart, wait for the port to open. A refused connection throws
            ' SocketException.
            For i = 1 To 50
                Try
                    Using c As New TcpClient("127.0.0.1", 9100), r As New StreamReader(c.GetStream())
                        Dim pedido = Text.Encoding.ASCII.GetBytes("MACS")
                        c.GetStream().Write(pedido, 0, pedido.Length)
                        ' ReadToEnd returns only when the service closes the connection.
                        respuesta = r.ReadToEnd()
                    End Using
                    Exit For
                Catch ex As SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
            Assert.StartsWith("MACS;", respuesta)
            Assert.EndsWith(";OK", respuesta)
            Dim mac = cambiado.GetPhysicalAddress().GetAddressBytes()
            ' The MAC's hex digits are read as one number. For example, 00-11-22-33-44-55 gives
            ' 73588229205, so "00:11:22:33:44:55 229205" must appear in the reply.
            Dim numero = CLng("&h" & String.Concat(mac.Select(Function(b) b.ToString("X2")))).ToString()
            Assert.Contains(";" & String.Join(":", mac.Select(Function(b) b.ToString("X2"))) & " " & Right(numero, 6) & ";", respuesta)
        Finally
            ' OnStop runs even when an assertion fails, so the service started above is stopped.
            Ui.Call(svc, "OnStop")
        End Try
    End Sub
End Class
