Imports Microsoft.VisualBasic
Imports System.Timers
Imports System.IO
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports System.Management.ManagementObject
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text
Imports System.Net.NetworkInformation
''' <summary>
''' Runs as a Windows service that finds network adapters whose MAC address is overridden in the
''' registry, removes the override, and reports the machine's MAC addresses over TCP. OnStart runs a
''' first pass, and Timer1 repeats it every 30 seconds. Each pass calls ShowNetworkInterfaces, which
''' fills the shared adaps, lans and n fields, and then defaultmac, which reads them. For each
''' override, defaultmac computes a number from it, deletes it, logs it and restarts the adapter. A
''' background thread running listen answers each connection with the list that readmac builds in
''' st2.
''' </summary>
Public Class Service1

    ''' <summary>
    ''' Parallel arrays: index i holds the description (adaps) and the connection name (lans) of the
    ''' same adapter, and n counts the valid entries. They start with 51 slots and
    ''' ShowNetworkInterfaces grows them when there are more adapters.
    ''' </summary>
    Dim adaps(50) As String
    Dim lans(50) As String
    Dim n As Integer
    Dim n1 As Integer
    Dim s As String
    Dim st As String
    Dim st2 As String
    Dim p As System.Diagnostics.Process = New System.Diagnostics.Process
    Dim LANEnable As Boolean = True
    ''' <summary>
    ''' listen converts this with CInt, so it must stay a numeric string.
    ''' </summary>
    Dim puerto As String = "9100"
    Dim strSvcSie As String = "Servicio Cumbre"
    Dim strTxt As String
    Dim strAda As String
    Dim strLan As String
    Dim strMac As String
    Dim strLic As String
    Dim FuncCls As New EncDecMD5
    Dim mdblLic As Double
    Dim intK As Integer
    ''' <summary>
    ''' Svc.txt gains one encrypted line per removed override; Svc2.txt is overwritten with the
    ''' latest registry-open error.
    ''' </summary>
    Dim strPathSvc As String = "c:\CumbreDocs\Varios\Svc.txt"
    Dim strPathSvc2 As String = "c:\CumbreDocs\Varios\Svc2.txt"
    Dim bolRegBlock As Boolean = False
    ''agregado para WIN 7 u 8
    Dim binpath As String
    ''' <summary>
    ''' Builds the utility path from the 32-bit Program Files folder that matches the processor
    ''' architecture.
    ''' </summary>
    Protected Overrides Sub OnStart(ByVal args() As String)
        ''rutina para saber que version de utilerias hay instalada para buscar a donde apunta XPUTIL

        If System.Environment.GetEnvironmentVariable("PROCESSOR_ARCHITECTURE") = "x86" Then
            binpath = System.Environment.GetEnvironmentVariable("programfiles")
        ElseIf System.Environment.GetEnvironmentVariable("PROCESSOR_ARCHITECTURE") = "AMD64" Then
            binpath = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        End If

        binpath = binpath + "\Utilerias CUMBRE\Utilerias de Base de Datos SQL\XPUtil.exe"
        ''agregado para WIN 7 u 8




        Dim t As Thread
        ' Major.minor as text, such as "5.1". Below 5.2 the adapter is restarted with the external
        ' utility instead of netsh, so the service stops itself when that utility is absent.
        Dim strOS As String = System.Environment.OSVersion.Version.Major & "." & System.Environment.OSVersion.Version.Minor
        ''si ES XP u2003
        If strOS < 5.2 Then
            'rutina para detectar si esta instalado XPUTIL en caso de detectar que no esta instavado no correr este servicio para versiones viejas
            If File.Exists(binpath) = False Then
                Me.Stop()
                Return
            End If
        End If
        LANEnable = True
        ShowNetworkInterfaces()
        defaultmac()
        Timer1.Interval = 30000
        Timer1.Enabled = True
        Timer1.Start()
        ' Background thread, so the accept loop in listen does not keep the process alive.
        t = New Thread(AddressOf listen)
        t.IsBackground = True
        t.Start()


    End Sub
    Protected Overrides Sub OnStop()

    End Sub
    Private Sub Timer1_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        LANEnable = True
        ShowNetworkInterfaces()
        defaultmac()
    End Sub
    ''' <summary>
    ''' Resets both counts and refills adaps and lans. Entries beyond n left from an earlier pass
    ''' are ignored, because defaultmac reads only up to n - 1. With no adapters, n stays 0 and the
    ''' next defaultmac does nothing.
    ''' </summary>
    Public Sub ShowNetworkInterfaces() 'obtener el nombre de la tarjeta de red
        n1 = 0
        n = 0
        Dim computerProperties As IPGlobalProperties = IPGlobalProperties.GetIPGlobalProperties()
        Dim adapters As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces
        If Not adapters Is Nothing Then
            ' Get all the network interface information.
            If adapters.Length < 1 Then
                Return
            End If
            Dim adapter As NetworkInterface
            If adapters.Length > adaps.Length Then
                ReDim adaps(adapters.Length - 1)
                ReDim lans(adapters.Length - 1)
            End If
            For Each adapter In adapters
                lans(n1) = adapter.Name
                adaps(n1) = adapter.Description
                n1 = n1 + 1
                n += 1
            Next adapter
        End If
    End Sub 'ShowNetworkInterfaces
    ''' <summary>
    ''' Only a key that holds a NetworkAddress value gets past GetValue. For a missing value
    ''' GetValue returns Nothing, and ToString then throws into the empty Catch, which skips that
    ''' adapter.
    ''' </summary>
    Sub defaultmac()

        bolRegBlock = False
        For x As Integer = 0 To n - 1

            Dim strRegKey As String = GetRegKey(adaps(x))
            Dim sKey As Microsoft.Win32.RegistryKey
            ' When no driver matches, GetRegKey returns Nothing, and VB treats that as equal to
            ' "", so the class root key is opened instead.
            If strRegKey = "" Then
                sKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\Class\{4D36E972-E325-11CE-BFC1-08002BE10318}", True)
            Else
                Try
                    sKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(strRegKey, True)
                Catch ex As Exception
                    ' If a key cannot be opened for writing, the error is recorded and the whole
                    ' pass ends; the remaining adapters wait for the next timer tick.
                    Dim stw As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strPathSvc2, False)
                    strTxt = Now() & " " & ex.Message.ToString
                    stw.WriteLine(strTxt)
                    stw.Close()
                    bolRegBlock = True
                    Exit For
                End Try

            End If
            Try
                strMac = ""
                strMac = sKey.GetValue("NetworkAddress").ToString
                ' The number must be computed before DeleteValue removes the value. Registrar_Log
                ' records it afterwards, together with strAda and strLan.
                Call Calcular_Licencia()
                sKey.DeleteValue("NetworkAddress")
                Try
                    strAda = adaps(x).ToString
                Catch ex As Exception
                    strAda = ""
                End Try
                Try
                    strLan = lans(x).ToString
                Catch ex As Exception
                    strLan = ""
                End Try

                Call Registrar_Log()

                ' After the deletion the adapter is restarted: with netsh on 5.2 and later, or
                ' with the external utility below that.
                Dim strOS As String = System.Environment.OSVersion.Version.Major & "." & System.Environment.OSVersion.Version.Minor

                ''si ES XP u2003
                If strOS >= 5.2 Then
                    enabledisablewin7(lans(x))
                Else
                    enabledisableXP(lans(x))
                End If

            Catch ex As Exception

            End Try
            If sKey IsNot Nothing Then sKey.Close()
        Next x

    End Sub

    ''' <summary>
    ''' Returns the path of the first driver subkey whose DriverDesc is a prefix of the adapter
    ''' description, without the hive prefix, so defaultmac can reopen it under LocalMachine with
    ''' write access. Subkeys that lack DriverDesc throw on ToString and are skipped.
    ''' </summary>
    Private Function GetRegKey(ByVal adptr As String) As String
        Dim sKeyName As String = "SYSTEM\CurrentControlSet\Control\Class\{4D36E972-E325-11CE-BFC1-08002BE10318}\"
        Using sKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sKeyName, True)
            For Each sSubKeyName As String In sKey.GetSubKeyNames
                Try
                    Using sSubKey = sKey.OpenSubKey(sSubKeyName)
                        Dim desc As String = sSubKey.GetValue("DriverDesc").ToString()
                        If adptr.StartsWith(desc) Then
                            Return (sSubKey.ToString.Replace("HKEY_LOCAL_MACHINE\", ""))
                        End If
                    End Using
                Catch ex As Exception

                End Try
            Next
        End Using
        Return Nothing
    End Function
    Sub enabledisableXP(ByVal ad As String)
        ''*********************XPUTIL***************************

        With p.StartInfo
            .FileName = binpath
            ' Quotes inside the connection name are removed before the name is wrapped in quotes,
            ' so it reaches the utility as a single argument.
            .Arguments = Chr(34) & Replace(ad, Chr(34), "") & Chr(34)
            .UseShellExecute = False
            .RedirectStandardError = True
            .RedirectStandardInput = True
            .RedirectStandardOutput = True
            .WindowStyle = ProcessWindowStyle.Hidden
            .CreateNoWindow = True
        End With
        Try
            p.Start()

            ' Output is read to the end before WaitForExit, so a full redirected pipe cannot block
            ' the child process.
            s = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
        Catch e As Exception
            s = e.ToString
        End Try
        '' ''''''''''''''''''''''''''''''''''''''''''''''''''
    End Sub
    ''' <summary>
    ''' Disables and then re-enables the connection through netsh, reusing the Process object p.
    ''' Each run is waited for, so the enable starts only after the disable has finished.
    ''' </summary>
    Sub enabledisablewin7(ByVal ad As String)
        ''*********************XPUTIL***************************

        With p.StartInfo
            .FileName = "netsh"
            .Arguments = "interface set interface " & Chr(34) & Replace(ad, Chr(34), "") & Chr(34) & " " & "DISABLED "
            .UseShellExecute = False
            .RedirectStandardError = True
            .RedirectStandardInput = True
            .RedirectStandardOutput = True
            .WindowStyle = ProcessWindowStyle.Hidden
            .CreateNoWindow = True
        End With
        Try
            p.Start()

            s = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
        Catch e As Exception
            s = e.ToString
        End Try


        With p.StartInfo
            .FileName = "netsh"
            .Arguments = "interface set interface " & Chr(34) & Replace(ad, Chr(34), "") & Chr(34) & " " & "ENABLED "
            .UseShellExecute = False
            .RedirectStandardError = True
            .RedirectStandardInput = True
            .RedirectStandardOutput = True
            .WindowStyle = ProcessWindowStyle.Hidden
            .CreateNoWindow = True
        End With
        Try
            p.Start()

            s = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
        Catch e As Exception
            s = e.ToString
        End Try
        '' ''''''''''''''''''''''''''''''''''''''''''''''''''
    End Sub
    Private Sub listen()
        ' If the listener cannot start or later fails, the exception is swallowed and the thread
        ' ends; the service keeps running without the TCP reply.
        Try
            Dim server As New TcpListener(CInt(puerto))

            server.Start()
            Do
                Dim client As Sockets.TcpClient = server.AcceptTcpClient()
                Try
                    Dim ns As Sockets.NetworkStream = client.GetStream
                    ' Each connection gets a single Read and then the reply. VB array bounds are
                    ' inclusive, so the buffer holds ReceiveBufferSize + 1 bytes. Unused bytes
                    ' stay zero, and Trim(Chr(0)) strips them.
                    Dim recive(client.ReceiveBufferSize) As Byte
                    ns.Read(recive, 0, client.ReceiveBufferSize)
                    Dim msg As String = Encoding.ASCII.GetString(recive)
                    Call readmac()
                    ' The reply echoes the request and appends readmac's list. For example, "PING"
                    ' becomes "PING;00:00:00:00:01:00 256;;OK".
                    Dim msg_to_send As String = msg.Trim(Chr(0)) & ";" & st2
                    Dim bytes_to_send As Byte() = Encoding.ASCII.GetBytes(msg_to_send)

                    ns.Write(bytes_to_send, 0, bytes_to_send.Length)
                Catch clientEx As Exception

                Finally
                    client.Close()
                End Try
            Loop
        Catch ex As Exception

        End Try
    End Sub 'listen

    ''' <summary>
    ''' Lists the IP-enabled adapters first and, on major version 6 and later, the other adapters
    ''' too. Each entry is the WMI MacAddress plus the last six decimal digits of its value, and the
    ''' result is stored in st2 for listen.
    ''' </summary>
    Sub readmac()
        Dim adapter_addresses(20) As String
        Dim numAdapters As Int32

        Dim objMgmt As System.Management.ManagementClass
        Dim objMOC As System.Management.ManagementObjectCollection
        Dim objMO As System.Management.ManagementObject
        numAdapters = 0

        Dim strOS As String = System.Environment.OSVersion.Version.Major
        objMgmt = New System.Management.ManagementClass("Win32_NetworkAdapterConfiguration")
        objMOC = objMgmt.GetInstances()
        Dim Macs As String = Nothing

        For Each objMO In objMOC
            If objMO.Item("IPEnabled") = True Then
                'cuantas tajetas fisicas en la maquina

                Dim Mac_Address As String = objMO.Item("MacAddress")
                If Mac_Address <> Nothing Then


                    Dim macstr As String = Mac_Address.ToString.Replace(":", "")
                    ' The colons are stripped and the 12 hex digits are parsed as a Long, so
                    ' 00:00:00:00:01:00 gives 256. Right keeps at most the last six digits, so
                    ' "256" stays whole.
                    Dim strMacNum As String = CLng("&h" & macstr)
                    strMacNum = Microsoft.VisualBasic.Right(strMacNum, 6)

                    Macs &= Mac_Address & " " & strMacNum & ";"

                End If
                numAdapters = numAdapters + 1
            End If
        Next 'objMO

        ' strOS holds only the major version here. Any error on a non-IP adapter is caught and
        ' skips just that adapter.
        If CDbl(strOS) >= 6.0 Then
            For Each objMO In objMOC
                If objMO.Item("IPEnabled") = False Then
                    Try


                        Dim Mac_Address As String = objMO.Item("MacAddress")
                        If Mac_Address <> Nothing Then


                            Dim macstr As String = Mac_Address.ToString.Replace(":", "")
                            Dim strMacNum As String = CLng("&h" & macstr)
                            strMacNum = Microsoft.VisualBasic.Right(strMacNum, 6)

                            Macs &= Mac_Address & " " & strMacNum & ";"

                        End If
                        numAdapters = numAdapters + 1


                    Catch ex As Exception

                    End Try

                End If

            Next 'objMO
        End If

        objMOC.Dispose()
        objMgmt.Dispose()
        ' With no adapters, the list is just ";OK".
        Macs &= ";OK"
        st2 = Macs
    End Sub ''readmac

    ''' <summary>
    ''' Runs once per removed override. The line goes through FuncCls.EncryptPassword before it is
    ''' written, and file errors are ignored so that logging cannot stop defaultmac.
    ''' </summary>
    Private Sub Registrar_Log()
        Try
            Dim sw As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strPathSvc, True)
            strTxt = Now & "  -  " & strMac & "  -  " & strLic & "  -  " & strAda & "  -  " & strLan
            Dim valor = FuncCls.EncryptPassword(strTxt)
            sw.WriteLine(valor.ToString)
            sw.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reads strMac from right to left as 12 hex digits and sums digit * 16^(position), so
    ''' "00000000001A" gives 10 + 1*16 = 26. Only uppercase A-F count as letters. Any other
    ''' character, and any position past the end of a shorter string, adds 0 through Val.
    ''' </summary>
    Private Sub Calcular_Licencia()
        strLic = strMac
        mdblLic = 0
        For x = 1 To 12
            intK = 13 - x
            Select Case Mid(strLic, intK, 1)
                Case "A"
                    mdblLic = mdblLic + (10 * (16 ^ (x - 1)))
                Case "B"
                    mdblLic = mdblLic + (11 * (16 ^ (x - 1)))
                Case "C"
                    mdblLic = mdblLic + (12 * (16 ^ (x - 1)))
                Case "D"
                    mdblLic = mdblLic + (13 * (16 ^ (x - 1)))
                Case "E"
                    mdblLic = mdblLic + (14 * (16 ^ (x - 1)))
                Case "F"
                    mdblLic = mdblLic + (15 * (16 ^ (x - 1)))
                Case Else
                    mdblLic = mdblLic + Val(Mid(strLic, intK, 1)) * (16 ^ (x - 1))
            End Select
        Next
        strLic = mdblLic.ToString
    End Sub
End Class
