' Working area of the 003 tests. The part builds its folders from the drive of the current
' folder (Mid(CurDir, 1, 2): /3 for /3/TorvoVo) and its POS folder from "\Pos" (/Pos), so the
' tests work in /3/TorvoVo with /3/TrfAvt, /3/SierraDocs, /3/POS (= /Pos), /3/BDrive and the
' utilities folder that "programfiles" names; the SQL Server stand-in serves BDAvt, BDSeg and Sku.
Imports System.Data.SqlClient
Imports System.Reflection

Public Class Ambiente
    Implements IDisposable

    Public Shared ReadOnly Trabajo As String = "/3/TorvoVo"
    Public ReadOnly Unidad As String
    Public ReadOnly Sql As SqlStandIn
    Private ReadOnly Datos As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")

    ''' <summary>conVenta: BDAvt holds the test day (28/03/2009); puerto 1433 when Sku must be reached by name.</summary>
    Public Sub New(Optional conVenta As Boolean = True, Optional puerto As Integer = 0)
        Directory.CreateDirectory(Trabajo)
        Directory.SetCurrentDirectory(Trabajo)
        Unidad = Mid(CurDir(), 1, 2)
        For Each d In {"TrfAvt", "SierraDocs", "POS", "BDrive"}
            If Directory.Exists(Unidad & "/" & d) Then Directory.Delete(Unidad & "/" & d, True)
        Next
        For Each d In {"TrfAvt/Bak", "SierraDocs/Pdf", "POS", "BDrive/ZBack2/ZBack", "ProgramFiles/Utilerias SIERRA/Utilerias de Base de Datos SQL"}
            Directory.CreateDirectory(Unidad & "/" & d)
        Next
        Process.Start("ln", "-sfn " & Unidad & "/POS /Pos").WaitForExit()
        Dim raiz = AppDomain.CurrentDomain.BaseDirectory
        For i = 1 To 5
            raiz = Path.GetDirectoryName(raiz.TrimEnd("/"c))
        Next
        File.Copy(raiz & "/stubs/SNC_Export/bin/Debug/net48/SNC_Export.exe", Unidad & "/TrfAvt/SNC_Export.exe", True)
        Dim uti = Unidad & "/ProgramFiles/Utilerias SIERRA/Utilerias de Base de Datos SQL/"
        File.Copy(raiz & "/stubs/Pos2Asc/bin/Debug/net48/Pos2Asc.exe", uti & "Pos2Asc.exe", True)
        File.Copy(raiz & "/stubs/Pos2Asc/posb", uti & "posb", True)
        Environment.SetEnvironmentVariable("processor_architecture", Nothing)
        Environment.SetEnvironmentVariable("programfiles", Unidad & "/ProgramFiles")

        Sql = SqlStandIn.Start(puerto, "BDAvt=003_TorvoVo/sql/BDAvt.sql", "BDSeg=011_IxvoRix/sql/BDSeg.sql",
                               "Sku=005_SkuPlu/sql/SKU.sql")
        File.WriteAllText(Unidad & "/SierraDocs/SqlServer.txt", Sql.Server & vbCrLf)
        Ejecuta(File.ReadAllText(Path.Combine(Datos, "SKU2.sql")), "Sku")
        If conVenta Then
            Ejecuta(File.ReadAllText(Path.Combine(Datos, "Dia.sql")))
            File.Copy(Path.Combine(Datos, "PLUtoCSV.csv"), Unidad & "/TrfAvt/PLUtoCSV.csv", True)
            IO.Compression.ZipFile.ExtractToDirectory(Path.Combine(Datos, "BK03282009.zip"), Unidad & "/TrfAvt")
        Else
            Ejecuta("UPDATE AvtPrm SET AvtPrm_VecAvt = '000000001000000000000000000000', AvtPrm_Loc = '001', AvtPrm_NomLoc = 'CENTRO' WHERE AvtPrm_Cve = '0001'" & vbLf &
                    "INSERT INTO AvtLoc VALUES ('001', 'CENTRO', '', 'TAQUERIAS DEL CENTRO SA', 'AV HIDALGO 5', 'CENTRO', 'OAXACA', 'TCE900101BBB', 16, '0', '01000000')")
        End If
        Ui.Messages.Clear()
    End Sub

    ''' <summary>The day's ZIP where Instalar venta takes it (BDrive\ZBack2\ZBack).</summary>
    Public Sub PonerBK()
        File.Copy(Path.Combine(Datos, "BK03282009.zip"), Unidad & "/BDrive/ZBack2/ZBack/BK03282009.zip", True)
    End Sub

    Public Sub Ejecuta(sqlTexto As String, Optional catalogo As String = "BDAvt")
        Using cnn As New SqlConnection(Sql.ConnectionString(catalogo))
            cnn.Open()
            For Each linea In sqlTexto.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                If linea.Trim = "" OrElse linea.StartsWith("--") Then Continue For
                Using cmd As New SqlCommand(linea, cnn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Function Valor(consulta As String, Optional catalogo As String = "BDAvt") As Object
        Using cnn As New SqlConnection(Sql.ConnectionString(catalogo))
            cnn.Open()
            Using cmd As New SqlCommand(consulta, cnn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>A shared value of the part's module (Module1 of 011 or the part's Module2).</summary>
    Public Shared Function Modulo(nombre As String) As Object
        Dim asm = GetType(TorvoVo.frmMan_ConsultarNota).Assembly
        For Each m In {"TorvoVo.Module2", "TorvoVo.Module1"}
            Dim f = asm.GetType(m).GetField(nombre, BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)
            If f IsNot Nothing Then Return f.GetValue(Nothing)
        Next
        Throw New ArgumentException(nombre)
    End Function

    ''' <summary>Presses a button of a form's ToolBar (index counts the separators).</summary>
    Public Shared Sub Boton(frm As Form, indice As Integer)
        Dim tba = DirectCast(Ui.Field(frm, "tbaPrincipal"), ToolBar)
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic).
            Invoke(tba, {New ToolBarButtonClickEventArgs(tba.Buttons(indice))})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs accion on the form of type T as soon as the program shows it (a modal dialog), on
    ''' the UI thread; an error in accion is kept and thrown by Revisa.
    ''' </summary>
    Public Shared Function AlAbrir(Of T As Form)(accion As Action(Of T)) As Timer
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each f In Application.OpenForms.OfType(Of T)().ToList()
                                     If f.Visible Then
                                         tmr.Stop()
                                         Try
                                             accion(f)
                                         Catch ex As Exception
                                             Errores.Add(ex)
                                             f.Close()
                                         End Try
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    Public Shared ReadOnly Errores As New List(Of Exception)

    Public Shared Sub Revisa()
        If Errores.Count > 0 Then
            Dim ex = Errores(0)
            Errores.Clear()
            Throw New Exception("Error en el diálogo: " & ex.Message, ex)
        End If
    End Sub

    ''' <summary>Pumps messages until cond holds or segundos pass.</summary>
    Public Shared Sub Espera(cond As Func(Of Boolean), Optional segundos As Integer = 60)
        Dim limite = DateTime.Now.AddSeconds(segundos)
        While Not cond() AndAlso DateTime.Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub

    Public Shared Function Texto(c As Control) As String
        Dim sb As New Text.StringBuilder(c.Text & vbLf)
        For Each h As Control In c.Controls
            sb.Append(Texto(h))
        Next
        Return sb.ToString()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
            f.Dispose()
        Next
        Sql.Dispose()
    End Sub
End Class
