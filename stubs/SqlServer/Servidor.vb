' Part of the SQL Server stand-in (stubs/SqlServer; Programa.vb says what it stands in for).
' The server's shared state: the catalogs (one SQLite file each, listed in <data>/catalogos.txt),
' the live sessions (for master..sysprocesses), and the SQLite connections with the collation and
' the T-SQL functions registered on them.
Imports System.Globalization
Imports Microsoft.Data.Sqlite

Public Class Catalogo
    Public Nombre As String
    Public Id As Integer
    Public Archivo As String
    Public Creado As DateTime
End Class

Public Module Servidor
    Public Nombre As String = "SQLSTANDIN"
    Public Datos As String
    Public ReadOnly Cerrojo As New Object
    Public ReadOnly Catalogos As New Dictionary(Of String, Catalogo)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Sesiones As New List(Of Sesion)
    Public Const COLACION_CI As String = "SQLSRV_CI", COLACION_FECHA As String = "SQLSRV_FECHA"
    Private ReadOnly Cultura As CultureInfo = CultureInfo.InvariantCulture

    Private ReadOnly Property Indice As String
        Get
            Return Path.Combine(Datos, "catalogos.txt")
        End Get
    End Property

    Public Sub Cargar(carpeta As String)
        Datos = Path.GetFullPath(carpeta)
        Directory.CreateDirectory(Datos)
        If File.Exists(Indice) Then
            For Each linea In File.ReadAllLines(Indice)
                Dim c = linea.Split(ControlChars.Tab)
                If c.Length >= 3 Then Catalogos(c(1)) = New Catalogo With {.Id = CInt(c(0)), .Nombre = c(1), .Archivo = c(2), .Creado = File.GetCreationTime(c(2))}
            Next
        End If
        If Not Catalogos.ContainsKey("master") Then Crear("master", Nothing)
    End Sub

    Private Sub Guardar()
        File.WriteAllLines(Indice, Catalogos.Values.OrderBy(Function(c) c.Id).Select(Function(c) c.Id & ControlChars.Tab & c.Nombre & ControlChars.Tab & c.Archivo))
    End Sub

    Public Function Buscar(nombre As String) As Catalogo
        Dim c As Catalogo = Nothing
        If nombre IsNot Nothing AndAlso Catalogos.TryGetValue(nombre, c) Then Return c
        Return Nothing
    End Function

    ''' <summary>A path as the client names it (Windows style) on this machine.</summary>
    Public Function RutaLocal(ruta As String) As String
        Dim r = Path.GetFullPath(ruta.Replace("\"c, "/"c))
        ' Windows finds a file whatever the case of its name (e.g. BDSeg_Data.MDF named as ..._Data.mdf).
        If Not File.Exists(r) AndAlso Directory.Exists(Path.GetDirectoryName(r)) Then
            Dim igual = Directory.GetFiles(Path.GetDirectoryName(r)).FirstOrDefault(Function(f) Path.GetFileName(f).Equals(Path.GetFileName(r), StringComparison.OrdinalIgnoreCase))
            If igual IsNot Nothing Then r = igual
        End If
        Return r
    End Function

    ''' <summary>Registers a catalog; with no file given it lives in the data folder.</summary>
    Public Function Crear(nombre As String, archivo As String) As Catalogo
        If archivo Is Nothing Then archivo = Path.Combine(Datos, nombre & ".mdf")
        ' Only master gets id 1, and no tempdb, model or msdb catalogs are created. SQL Server
        ' keeps those system databases at ids 2 to 4. Every other catalog here takes the highest
        ' id in use plus one, never below 5, so with only master present the first new catalog
        ' gets Max(4, 1) + 1 = 5.
        Dim id = If(nombre.Equals("master", StringComparison.OrdinalIgnoreCase), 1, Math.Max(4, If(Catalogos.Count = 0, 0, Catalogos.Values.Max(Function(x) x.Id))) + 1)
        Dim c As New Catalogo With {.Nombre = nombre, .Id = id, .Archivo = archivo, .Creado = DateTime.Now}
        Directory.CreateDirectory(Path.GetDirectoryName(archivo))
        Using cn = Abrir(archivo)
        End Using
        Catalogos(nombre) = c
        Guardar()
        Return c
    End Function

    Public Sub Quitar(nombre As String)
        Catalogos.Remove(nombre)
        SqliteConnection.ClearAllPools()
        Guardar()
    End Sub

    Public Function NombrePorId(id As Long) As String
        For Each c In Catalogos.Values
            If c.Id = id Then Return c.Nombre
        Next
        Return Nothing
    End Function

    Public Function Abrir(archivo As String) As SqliteConnection
        Dim cn As New SqliteConnection("Data Source=" & archivo & ";Pooling=False")
        cn.Open()
        cn.CreateCollation(COLACION_FECHA, Function(a As String, b As String) As Integer
                                               Dim f1, f2 As DateTime
                                               If LeerFecha(a, f1) AndAlso LeerFecha(b, f2) Then Return DateTime.Compare(f1, f2)
                                               Return String.CompareOrdinal(a, b)
                                           End Function)
        cn.CreateCollation(COLACION_CI, Function(a As String, b As String) String.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), Cultura, CompareOptions.IgnoreCase))
        Funciones.Registrar(cn)
        Using cmd = cn.CreateCommand()
            cmd.CommandText = "CREATE TABLE IF NOT EXISTS __identidad (tabla TEXT PRIMARY KEY COLLATE NOCASE, columna TEXT, semilla INTEGER, incremento INTEGER, actual INTEGER, usado INTEGER)"
            cmd.ExecuteNonQuery()
        End Using
        Return cn
    End Function
End Module
