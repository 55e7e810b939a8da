Imports System.Data.SqlClient
Imports System.Globalization
Imports System.IO.Compression
Imports System.Reflection

''' <summary>
''' SieBkz (011) against the SQL stand-in on 127.0.0.1,1433 (BDAut holding the ss.dat line that
''' 002's "SS" keeps, BDSeg, BDBak), Program Files in a temporary folder and the drive folders
''' (SierraDocs, SierraBD, SierraBDBak, WinLic) under /t, the drive of a working folder in /tmp.
''' No licence key is made: the start stops at its checks, and the backup begins behind them
''' through Form1's own methods.
''' </summary>
Public Class IxvoRixTests
    Implements IClassFixture(Of Entorno)

    Public Class Entorno
        Implements IDisposable
        Public ReadOnly Sql As SqlStandIn = SqlStandIn.Start(1433, "BDAut=002_CreVer/sql/BDAut.sql",
                                                             "BDSeg=011_IxvoRix/sql/BDSeg.sql", "BDBak=011_IxvoRix/sql/BDBak.sql")
        Public ReadOnly Unidad As String
        Public ReadOnly SsDat As String

        Public Sub New()
            Dim work = Path.Combine(Path.GetTempPath(), "ixvorix" & Guid.NewGuid().ToString("N"))
            Dim pf = Path.Combine(work, "PF")
            Directory.CreateDirectory(Path.Combine(pf, "Utilerias SIERRA", "Utilerias de Base de Datos SQL"))
            SsDat = Path.Combine(pf, "Utilerias SIERRA", "Utilerias de Base de Datos SQL", "ss.dat")
            Directory.SetCurrentDirectory(work)
            Unidad = work.Substring(0, 2)
            Environment.SetEnvironmentVariable("processor_architecture", Nothing)
            Environment.SetEnvironmentVariable("programfiles", pf)
            Borrar()
            Directory.CreateDirectory(Unidad & "/SierraDocs")
            File.WriteAllText(Unidad & "/SierraDocs/sierra.txt", "")
            CultureInfo.DefaultThreadCurrentCulture = New CultureInfo("es-MX")
            ' 002's "SS" (behind its staff password) keeps the ss.dat line in BDAut.AutLic2.
            Directory.CreateDirectory("/sqlserver.example/c/File Server")
            Ui.WatchMessages()
            Ui.Call(New CreVer.Form1(), "Crear_ssDat")
        End Sub

        Private Sub Borrar()
            For Each d In {"SierraDocs", "SierraBD", "SierraBDBak", "WinLic"}
                If Directory.Exists(Unidad & "/" & d) Then Directory.Delete(Unidad & "/" & d, True)
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Sql.Dispose()
            Borrar()
        End Sub
    End Class

    Private ReadOnly e As Entorno
    Private ReadOnly sql As SqlStandIn
    Private Shared ReadOnly Modulo As Type = GetType(IxvoRix.Form1).Assembly.GetType("IxvoRix.Module1")

    Public Sub New(entorno As Entorno)
        e = entorno
        sql = e.Sql
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("es-MX")
        File.WriteAllText(e.Unidad & "/SierraDocs/SqlServer.txt", sql.Server & vbCrLf)
    End Sub

    Private Shared Function Glob(nombre As String) As Object
        Return Modulo.GetField(nombre, BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Nothing)
    End Function

    Private Shared Sub Glob(nombre As String, valor As Object)
        Modulo.GetField(nombre, BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).SetValue(Nothing, valor)
    End Sub

    <Fact>
    Public Sub SinSsDatNoArranca()
        File.Delete(e.Unidad & "/SierraDocs/SqlServer.txt")   ' no server to install it from
        File.Delete(e.SsDat)
        Dim frm = Ui.Start(New IxvoRix.Form1())
        Assert.True(frm.IsDisposed)
        Assert.Equal(1, Ui.Messages.Count)
        Assert.Contains("No localizó el archivo ss.dat", Ui.Messages(0))
    End Sub

    <Fact>
    Public Sub SsDatDelServidorYSinLicenciaDeLaPcNoArranca()
        File.Delete(e.SsDat)    ' the start installs it from the server of SqlServer.txt
        Dim frm = Ui.Start(New IxvoRix.Form1())
        Assert.True(frm.IsDisposed)
        Assert.True(File.Exists(e.SsDat))
        ' 002's fields as its form proposes them, and its date, as Leer_SsDat reads them
        Assert.Equal("ORION", Glob("mPswUsr"))
        Assert.Equal("CLAVESQL", Glob("mPswSql"))
        Assert.Equal(Today.ToShortDateString, Glob("mFecVal"))
        Assert.Contains(Ui.Messages, Function(m) m.Contains("LicPc.key"))
        Assert.DoesNotContain(Ui.Messages, Function(m) m.Contains("No localizó el archivo ss.dat"))
        Assert.DoesNotContain(Ui.Messages, Function(m) m.Contains("no está autorizado"))
    End Sub

    <Fact>
    Public Sub LicenciaDeOtraPcNoSeReconoce()
        ' A PC licence that none of this PC's network adapters gives, as mLicPc after the LicPc.key
        ' check. No key is made: Leer_mLicPc is called as the start calls it after that check.
        Dim frm As New IxvoRix.Form1()
        CType(Ui.Field(frm, "claLicMacAdrVista"), Object).Licencia_MacAdrVista()
        Dim propias = CType(Glob("modLicMacAdr"), String())
        Dim ajena = Enumerable.Range(0, 1000).Select(Function(i) i.ToString("000000")).First(Function(l) Not propias.Contains(l))
        Ui.Call(frm, "Define_conexion")
        Glob("mLicPc", ajena)
        Ui.Call(frm, "Leer_mLicPc")
        Assert.False(CBool(Ui.Field(frm, "bolExisteLicPc")))
    End Sub

    <Fact>
    Public Sub OpcionesDelUsuarioHabilitanElMenu()
        sql.Consulta("BDSeg", "UPDATE SegOpciones SET SegOpciones_Opciones = '101' WHERE SegOpciones_ClaveUsuarioSistema = '911134'")
        Try
            ' Behind the start's checks, as its Load goes on after them.
            Dim frm As New IxvoRix.Form1()
            Ui.Call(frm, "Define_conexion")
            frm.GetType().GetField("strUsuarioSistema", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, "911134")
            Ui.Call(frm, "Leer_Opciones")
            Ui.Call(frm, "Carga_controles")
            Ui.Call(frm, "Autoriza_Opciones")
            Assert.Equal({True, False, True}, {"mnuExhibir", "mnuStatus", "mnuCerrar"}.Select(Function(m) CType(Ui.Field(frm, m), MenuItem).Enabled))
        Finally
            sql.Consulta("BDSeg", "UPDATE SegOpciones SET SegOpciones_Opciones = '111' WHERE SegOpciones_ClaveUsuarioSistema = '911134'")
        End Try
    End Sub

    ''' <summary>Puts a catalog where SQL Server keeps it: &lt;drive&gt;\SierraBD\&lt;Sis&gt;\&lt;name&gt;_Data.MDF and _Log.LDF.</summary>
    Private Sub Colocar(bd As String, sis As String)
        Dim carpeta = e.Unidad & "/SierraBD/" & sis
        Directory.CreateDirectory(carpeta)
        SqlConnection.ClearAllPools()   ' 002's connection to BDAut is pooled
        Using cnn As New SqlConnection(sql.ConnectionString("master"))
            cnn.Open()
            Using cmd As New SqlCommand("EXEC sp_detach_db @bd", cnn)
                cmd.Parameters.AddWithValue("@bd", bd)
                cmd.ExecuteNonQuery()
            End Using
            File.Move(Path.Combine(sql.DataDir, bd & ".mdf"), carpeta & "/" & bd & "_Data.MDF")
            File.WriteAllText(carpeta & "/" & bd & "_Log.LDF", "")
            Using cmd As New SqlCommand("EXEC sp_attach_db @bd, @dat, @log", cnn)
                cmd.Parameters.AddWithValue("@bd", bd)
                cmd.Parameters.AddWithValue("@dat", carpeta & "/" & bd & "_Data.MDF")
                cmd.Parameters.AddWithValue("@log", carpeta & "/" & bd & "_Log.LDF")
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>Behind the start's checks, what its Load sets after them, then a run.</summary>
    Private Sub Respaldar()
        Dim frm As New IxvoRix.Form1()
        Ui.WatchMessages()
        Ui.Messages.Clear()
        Ui.Call(frm, "Define_conexion")
        Ui.Call(frm, "Validar_FormatoFecha")
        Ui.Call(frm, "Carga_Anos")
        Glob("modClaveUsuarioAcceso", "9111")
        Glob("modNombreUsuarioAcceso", "SUPERVISOR RESPALDOS PROGRAMADOS")
        Ui.Call(frm, "Leer_Parametros")
        Ui.Call(frm, "Inicia_Proceso")
    End Sub

    <Fact>
    Public Sub ElTimerRespaldaALaHoraDeBakPrm()
        ' en-US, as the README starts it: the hour label of BakPrm's index 24 is the timer's hour.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Dim frm As New IxvoRix.Form1()
        Ui.Call(frm, "Define_conexion")
        Ui.Call(frm, "Validar_FormatoFecha")
        Ui.Call(frm, "Carga_Anos")
        Ui.Call(frm, "Leer_Parametros")
        Assert.Equal("6:00 AM", CDate(Ui.Field(frm, "datHor")).ToShortTimeString)
    End Sub

    <Fact>
    Public Sub UnaCopiaFallidaVuelveAAdjuntarLaBase()
        Colocar("BDAut", "Aut")
        File.Delete(e.Unidad & "/SierraBD/Aut/BDAut_Log.LDF")
        sql.Consulta("BDSeg", "DELETE FROM SegBitacora")
        sql.Consulta("BDBak", "DELETE FROM BakBak INSERT INTO BakBak VALUES ('03', 9, 'BDAut', '000001', 24, 'SERVIDOR', '1')")
        Respaldar()

        Assert.Contains(Ui.Messages, Function(m) m.Contains("BDAut_Log.LDF"))
        Assert.Equal(2, sql.Consulta("BDAut", "SELECT AutLic2_Cve FROM AutLic2").Count)
        Assert.Equal("0", CStr(sql.Consulta("BDBak", "SELECT BakBak_Sta FROM BakBak")(0)(0)))
        Assert.Equal("Bkz. NO se realizó respaldo programado de Base de Datos BDAut",
                     CStr(sql.Consulta("BDSeg", "SELECT SegBitacora_Act FROM SegBitacora")(0)(0)))
    End Sub

    <Fact>
    Public Sub RespaldoDeDosBasesDeDatos()
        Colocar("BDSeg", "Seg")
        Colocar("BDBak", "Bak")
        sql.Consulta("BDSeg", "DELETE FROM SegBitacora")
        sql.Consulta("BDBak", "DELETE FROM BakBak INSERT INTO BakBak VALUES ('01', 0, 'BDSeg', '000001', 24, 'SERVIDOR', '0') " &
                              "INSERT INTO BakBak VALUES ('02', 8, 'BDBak', '000001', 24, 'SERVIDOR', '0')")
        Dim bak = e.Unidad & "/SierraBDBak/Seg/Bak/"
        Directory.CreateDirectory(bak)
        File.WriteAllText(bak & "BDSeg_01012000.zip", "")
        File.SetLastWriteTime(bak & "BDSeg_01012000.zip", Now.AddDays(-8))
        File.WriteAllText(bak & "BDSeg_02012000.zip", "")
        File.SetLastWriteTime(bak & "BDSeg_02012000.zip", Now.AddDays(-6))

        Respaldar()

        Assert.Empty(Ui.Messages)
        Dim fecha = Today.ToString("ddMMyyyy")
        For Each x In {({"BDSeg", "Seg"}), ({"BDBak", "Bak"})}
            Using zip = ZipFile.OpenRead(e.Unidad & "/SierraBDBak/" & x(1) & "/Bak/" & x(0) & "_" & fecha & ".zip")
                Assert.Equal({x(0) & "_Data.MDF", x(0) & "_Log.LDF"}, zip.Entries.Select(Function(z) z.FullName).OrderBy(Function(n) n))
            End Using
        Next
        Assert.False(File.Exists(bak & "BDSeg_01012000.zip"))
        Assert.True(File.Exists(bak & "BDSeg_02012000.zip"))
        ' Both catalogs are attached again and say what the run did.
        Assert.Equal({"1", "1"}, sql.Consulta("BDBak", "SELECT BakBak_Sta FROM BakBak ORDER BY BakBak_Cve").Select(Function(f) CStr(f(0))))
        Assert.Equal(Today, CDate(sql.Consulta("BDBak", "SELECT BakPrm_Fec FROM BakPrm")(0)(0)))
        Assert.Equal({"Bkz. Respaldo programado de Base de Datos BDBak", "Bkz. Respaldo programado de Base de Datos BDSeg"},
                     sql.Consulta("BDSeg", "SELECT SegBitacora_Act FROM SegBitacora WHERE SegBitacora_Tip = 'P' ORDER BY SegBitacora_Act").Select(Function(f) CStr(f(0))))

        ' The tray menu's status form lists them (and a row of system 18 that no run backed up).
        sql.Consulta("BDBak", "INSERT INTO BakBak VALUES ('03', 17, 'BDAud', '000001', 24, 'SERVIDOR', '0')")
        Dim st = Ui.Open(New IxvoRix.frmBak_ConsultarStatus())
        Assert.Equal("3", Ui.Field(st, "lblReg").Text)
        Dim vista = CType(CType(Ui.Field(st, "GrdCdx"), DataGrid).DataSource, DataView)
        Assert.Equal({"SI", "SI", "NO"}, vista.Cast(Of DataRowView).Select(Function(r) CStr(r("aSt2"))))
        Assert.Equal({"Seguridad", "Respaldos", "Auditoría de Operación"}, vista.Cast(Of DataRowView).Select(Function(r) CStr(r("aDsis"))))
        Assert.Equal(Today.ToShortDateString, Ui.Field(st, "lblUltFec").Text)
        st.Close()
    End Sub

End Class
