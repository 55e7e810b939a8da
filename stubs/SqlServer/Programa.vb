' SQL Server stand-in. SQL Server cannot run on these machines, so this small server speaks
' enough TDS 7.x on 127.0.0.1 for System.Data.SqlClient (PRELOGIN without encryption, LOGIN7,
' SQL batches, sp_executesql RPCs with typed parameters, transactions, ATTENTION) and hands each
' statement to SQLite, one SQLite file per catalog in the data folder. It stands in for the
' SQL Server instance that the parts' connection strings name (Data Source=host,port).
'   SqlServer --port 1433 --data <folder> [--init <Catalog>=<script.sql> ...] [--parent <pid>]
' --init creates a catalog that does not exist yet and runs its script (batches split on GO lines).
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Programa
    Function Main(args As String()) As Integer
        Dim puerto = 1433, datos = "data", padre = 0
        Dim inits As New List(Of String)
        For k = 0 To args.Length - 1 Step 2
            Dim valor = If(k + 1 < args.Length, args(k + 1), Nothing)
            Select Case If(valor Is Nothing, "", args(k))
                Case "--port" : puerto = CInt(valor)
                Case "--data" : datos = valor
                Case "--init" : inits.Add(valor)
                Case "--parent" : padre = CInt(valor)
                Case Else
                    Console.Error.WriteLine("usage: SqlServer [--port 1433] [--data <folder>] [--init <Catalog>[=<script.sql>]]... [--parent <pid>]")
                    Return 2
            End Select
        Next
        Servidor.Cargar(datos)
        For Each i In inits
            Dim p = i.IndexOf("="c)
            Dim nombre = If(p < 0, i, i.Substring(0, p))
            If Buscar(nombre) IsNot Nothing Then Continue For
            Crear(nombre, Nothing)
            If p >= 0 AndAlso i.Length > p + 1 Then
                Dim err = New Sesion().Script(nombre, File.ReadAllText(i.Substring(p + 1)))
                If err IsNot Nothing Then
                    Console.Error.WriteLine("--init " & i & ": " & err)
                    Return 1
                End If
            End If
        Next
        If padre <> 0 Then
            Dim vigia As New Thread(Sub()
                                        Do
                                            Thread.Sleep(1000)
                                            Try
                                                If Diagnostics.Process.GetProcessById(padre).HasExited Then Exit Do
                                            Catch
                                                Exit Do
                                            End Try
                                        Loop
                                        Environment.Exit(0)
                                    End Sub) With {.IsBackground = True}
            vigia.Start()
        End If
        Dim oyente As New TcpListener(IPAddress.Loopback, puerto)
        oyente.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," & puerto & ", data in " & Servidor.Datos)
        Do
            Dim cliente = oyente.AcceptTcpClient()
            cliente.NoDelay = True
            Dim s As New Sesion
            Dim hilo As New Thread(Sub() s.Atender(cliente)) With {.IsBackground = True}
            hilo.Start()
        Loop
    End Function
End Module
