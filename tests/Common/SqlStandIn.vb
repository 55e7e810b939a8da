' Starts the SQL Server stand-in (stubs/SqlServer, TDS on 127.0.0.1 over SQLite files) for a test
' and stops it again. A test project that uses it links this file and builds the stand-in with:
'   <Compile Include="..\Common\SqlStandIn.vb" Link="Common\SqlStandIn.vb" />
'   <ProjectReference Include="..\..\stubs\SqlServer\SqlServer.vbproj" ReferenceOutputAssembly="false" SkipGetTargetFrameworkProperties="true" />
' Use:
'   Using sql = SqlStandIn.Start("BDAut=002_CreVer/sql/BDAut.sql")   ' scripts from the repo root
'       ... "Data Source=" & sql.Server & ";Initial Catalog=BDAut;User ID=sa;Password=x" ...
'   End Using
' SqlStandIn.Start(1433, …) listens on a fixed port instead of a free one (for code that names
' `host,1433`; /etc/hosts points the host names the code holds at 127.0.0.1).
Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets

Public Class SqlStandIn
    Implements IDisposable

    Public ReadOnly Property Port As Integer
    Public ReadOnly Property DataDir As String
    Public ReadOnly Property Root As String
    Private ReadOnly proceso As Process
    Private ReadOnly salida As New System.Text.StringBuilder

    ''' <summary>"127.0.0.1,port", for a connection string's Data Source.</summary>
    Public ReadOnly Property Server As String
        Get
            Return "127.0.0.1," & Port
        End Get
    End Property

    Public Function ConnectionString(catalogo As String) As String
        Return "Data Source=" & Server & ";Initial Catalog=" & catalogo & ";User ID=sa;Password=x;Pooling=false"
    End Function

    ''' <summary>Runs a batch in a catalog and gives the rows it returns; valores are @P0, @P1, ...</summary>
    Public Function Consulta(catalogo As String, query As String, ParamArray valores() As Object) As List(Of Object())
        Dim filas As New List(Of Object())
        Using cnn As New SqlClient.SqlConnection(ConnectionString(catalogo))
            cnn.Open()
            Using cmd As New SqlClient.SqlCommand(query, cnn)
                For i = 0 To valores.Length - 1
                    cmd.Parameters.AddWithValue("@P" & i, valores(i))
                Next
                Using rd = cmd.ExecuteReader()
                    While rd.Read()
                        Dim v(rd.FieldCount - 1) As Object
                        rd.GetValues(v)
                        filas.Add(v)
                    End While
                End Using
            End Using
        End Using
        Return filas
    End Function

    Public Shared Function Start(ParamArray inits() As String) As SqlStandIn
        Return New SqlStandIn(0, inits)
    End Function

    Public Shared Function Start(puerto As Integer, ParamArray inits() As String) As SqlStandIn
        Return New SqlStandIn(puerto, inits)
    End Function

    Private Sub New(puerto As Integer, inits() As String)
        Root = RepoRoot()
        If puerto = 0 Then
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            puerto = DirectCast(l.LocalEndpoint, IPEndPoint).Port
            l.Stop()
        End If
        If puerto <> 0 Then
            ' a fixed port must be free: another server there would answer in place of this one
            Try
                Using c As New TcpClient()
                    c.Connect(IPAddress.Loopback, puerto)
                End Using
                Throw New InvalidOperationException("Port " & puerto & " of 127.0.0.1 is already in use by another process")
            Catch ex As SocketException
            End Try
        End If
        Port = puerto
        DataDir = Path.Combine(Path.GetTempPath(), "sqlstandin_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(DataDir)
        Dim dll = Path.Combine(Root, "stubs", "SqlServer", "bin", "Debug", "net10.0", "SqlServer.dll")
        If Not File.Exists(dll) Then Throw New FileNotFoundException("Build stubs/SqlServer first", dll)
        Dim args As New System.Text.StringBuilder
        args.AppendFormat("""{0}"" --port {1} --data ""{2}"" --parent {3}", dll, Port, DataDir, Process.GetCurrentProcess().Id)
        For Each i In inits
            Dim p = i.IndexOf("="c)
            Dim script = If(p < 0, "", i.Substring(p + 1))
            If script <> "" AndAlso Not Path.IsPathRooted(script) Then script = Path.Combine(Root, script)
            args.AppendFormat(" --init ""{0}""", If(p < 0, i, i.Substring(0, p) & "=" & script))
        Next
        Dim psi As New ProcessStartInfo("dotnet", args.ToString()) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True,
            .CreateNoWindow = True, .WorkingDirectory = Root}
        proceso = Process.Start(psi)
        AddHandler proceso.OutputDataReceived, Sub(s, e) Anota(e.Data)
        AddHandler proceso.ErrorDataReceived, Sub(s, e) Anota(e.Data)
        proceso.BeginOutputReadLine()
        proceso.BeginErrorReadLine()
        Dim limite = DateTime.Now.AddSeconds(60)
        ' it prints "listening on" once its catalogs are ready and its port is open
        Do
            If Log.Contains("listening on") Then Exit Do
            If proceso.HasExited Then Throw New InvalidOperationException("SQL stand-in ended: " & Log)
            If DateTime.Now > limite Then
                Dispose()
                Throw New TimeoutException("SQL stand-in did not listen on " & Port & ": " & Log)
            End If
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    Private Sub Anota(linea As String)
        If linea Is Nothing Then Return
        SyncLock salida
            salida.AppendLine(linea)
        End SyncLock
    End Sub

    ''' <summary>What the stand-in printed so far (its errors included).</summary>
    Public ReadOnly Property Log As String
        Get
            SyncLock salida
                Return salida.ToString()
            End SyncLock
        End Get
    End Property

    Private Shared Function RepoRoot() As String
        Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While d IsNot Nothing
            If File.Exists(Path.Combine(d.FullName, "Enterprise.sln")) Then Return d.FullName
            d = d.Parent
        End While
        Throw New DirectoryNotFoundException("Enterprise.sln not found above " & AppDomain.CurrentDomain.BaseDirectory)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If Not proceso.HasExited Then
                proceso.Kill()
                proceso.WaitForExit(5000)
            End If
        Catch
        End Try
        Try
            Directory.Delete(DataDir, True)
        Catch
        End Try
    End Sub
End Class
