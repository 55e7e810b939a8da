' Working area of the 001 tests. The part takes its folders from the drive of the current folder
' (Mid(CurDir, 1, 2)): the tests work in /var/tmp/ExpFac, so <drive>\SierraDocs is /v/SierraDocs,
' with SqlServer.txt (the SQL Server stand-in), Xml (the CFDI of data/Xml) and Contabilidad (the
' póliza TXT). BDXml is created from 001_ExpFac/sql/BDXml.sql; the first Form1 brings it up to
' date (Verifica_Version) and then the series, accounts, credits and parameters of the tests go in.
' Every form runs on one thread of its own (Ejecuta), where the message boxes are answered.
Imports System.Data.SqlClient
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Ambiente
    Implements IDisposable

    Public Const Trabajo As String = "/var/tmp/ExpFac"
    Public Const Docs As String = "/v/SierraDocs"
    Public ReadOnly Sql As SqlStandIn
    Public ReadOnly MensajesDeArranque As New List(Of String)

    Public Sub New()
        Directory.CreateDirectory(Trabajo)
        Directory.SetCurrentDirectory(Trabajo)
        If Directory.Exists(Docs) Then Directory.Delete(Docs, True)
        Directory.CreateDirectory(Docs & "/Xml")
        Directory.CreateDirectory(Docs & "/Contabilidad")
        For Each f In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "Xml"))
            File.Copy(f, Docs & "/Xml/" & Path.GetFileName(f))
        Next
        Sql = SqlStandIn.Start("BDXml=001_ExpFac/sql/BDXml.sql")
        File.WriteAllText(Docs & "/SqlServer.txt", Sql.Server & vbCrLf)
        Ejecuta(Sub()
                    Dim frm = Ui.Open(New ExpFac.Form1())
                    MensajesDeArranque.AddRange(Ui.Messages)
                    frm.Close()
                End Sub)
        ' (instrucción, valores) de las series, créditos, cuentas y la cuenta filial de las pruebas
        Dim datos As New List(Of Object()) From {
            New Object() {"INSERT INTO XmlSer VALUES (@P0, @P1)", "FAC", "FACTURAS"}, New Object() {"INSERT INTO XmlSer VALUES (@P0, @P1)", "NCR", "NOTAS DE CREDITO"},
            New Object() {"INSERT INTO XmlCre VALUES (@P0, @P1, @P2)", "CACX7605101P8", "1105 0002", "CLIENTE CREDITO SA"},
            New Object() {"INSERT INTO XmlCre VALUES (@P0, @P1, @P2)", "FIL010101AAA", "2110 0001 0001 0001", "GASOLINERA FILIAL SA"},
            New Object() {"UPDATE XmlPrm SET XmlPrm_Fil = @P0 WHERE XmlPrm_Cve = '0001'", "2110 0001 0001"}}
        Dim cuentas = {"1105 0001", "2080 0001", "2090 0001", "4100 0004", "4100 0005", "4100 0006", "4100 0007", "4100 0008", "4100 0009"}
        Dim filial = {Nothing, Nothing, "2090 0099", "4200 0004", "4200 0005", "4200 0006", "4200 0007", "4200 0008", "4200 0009"}
        Dim factores = {0D, 0D, 0D, 0.5D, 0.4D, 0.3D, 0D, 0D, 0D}
        For Each serie In {"FAC", "NCR"}
            For k = 0 To 8
                datos.Add(New Object() {"INSERT INTO XmlCta VALUES (@P0, @P1, @P2, @P3, @P4, @P5)", serie, "0" & (k + 1), cuentas(k),
                                        "CUENTA 0" & (k + 1), factores(k), If(filial(k), CObj(DBNull.Value))})
            Next
        Next
        Using cnn As New SqlConnection(Sql.ConnectionString("BDXml"))
            cnn.Open()
            For Each d In datos
                Using cmd As New SqlCommand(CStr(d(0)), cnn)
                    For k = 1 To d.Length - 1
                        cmd.Parameters.AddWithValue("@P" & (k - 1), d(k))
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Function Valor(consulta As String) As Object
        Using cnn As New SqlConnection(Sql.ConnectionString("BDXml"))
            cnn.Open()
            Using cmd As New SqlCommand(consulta, cnn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Sql.Dispose()
    End Sub

    Private Shared ReadOnly Trabajos As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private Shared Hilo As Thread

    ''' <summary>Runs the action on the one thread where the tests' forms live.</summary>
    Public Shared Sub Ejecuta(accion As Action)
        SyncLock Trabajos
            If Hilo Is Nothing Then
                Hilo = New Thread(Sub()
                                      For Each a In Trabajos.GetConsumingEnumerable()
                                          a()
                                      Next
                                  End Sub) With {.IsBackground = True}
                Hilo.SetApartmentState(ApartmentState.STA)
                Hilo.Start()
            End If
        End SyncLock
        Dim falla As ExceptionDispatchInfo = Nothing
        Using listo As New ManualResetEvent(False)
            Trabajos.Add(Sub()
                             Try
                                 Directory.SetCurrentDirectory(Trabajo)
                                 accion()
                             Catch ex As Exception
                                 falla = ExceptionDispatchInfo.Capture(ex)
                             Finally
                                 listo.Set()
                             End Try
                         End Sub)
            listo.WaitOne()
        End Using
        If falla IsNot Nothing Then falla.Throw()
    End Sub
End Class
