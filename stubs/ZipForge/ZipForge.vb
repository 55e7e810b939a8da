' Stand-in for ZipForge.NET's ComponentAce.Compression.ZipForge.ZipForge: a zip archive with the
' members the parts call (FileName, BaseDir, OpenArchive, AddFiles, ExtractFiles, CloseArchive),
' doing the work with System.IO.Compression. Names are added relative to BaseDir and extracted
' into BaseDir; a file already in the archive or on disk is replaced.
Imports System.IO.Compression
Imports System.Text.RegularExpressions

Namespace ComponentAce.Compression.ZipForge

    Public Class ZipForge

        Private zipArchivo As ZipArchive

        ''' <summary>The archive's file.</summary>
        Public Property FileName As String

        ''' <summary>The folder that added names are taken relative to and that files are extracted into.</summary>
        Public Property BaseDir As String

        ''' <summary>Create makes a new archive (an old one is replaced), Open needs it to exist, OpenOrCreate either.</summary>
        Public Sub OpenArchive(ByVal mode As FileMode)
            If zipArchivo IsNot Nothing Then Throw New InvalidOperationException("The archive is already open.")
            Dim strArchivo As String = Normaliza(FileName)
            Dim bolNuevo As Boolean = (mode = FileMode.Create OrElse mode = FileMode.CreateNew OrElse Not File.Exists(strArchivo))
            Dim fs As New FileStream(strArchivo, mode, FileAccess.ReadWrite)
            zipArchivo = New ZipArchive(fs, If(bolNuevo, ZipArchiveMode.Create, ZipArchiveMode.Update))
        End Sub

        ''' <summary>Adds the files a name or mask (* and ?) names; a relative one is read from BaseDir.</summary>
        Public Sub AddFiles(ByVal fileMask As String)
            Abierto()
            Dim strMascara As String = Normaliza(fileMask)
            Dim strBase As String = Carpeta()
            If Not Path.IsPathRooted(strMascara) Then strMascara = Path.Combine(strBase, strMascara)
            Dim strDir As String = Path.GetDirectoryName(strMascara)
            Dim strPatron As String = Path.GetFileName(strMascara)
            If Not Directory.Exists(strDir) Then Throw New FileNotFoundException("File not found: " & fileMask)
            Dim archivos As String() = Directory.GetFiles(strDir, strPatron)
            If archivos.Length = 0 Then Throw New FileNotFoundException("File not found: " & fileMask)
            For Each strArchivo As String In archivos
                Dim strCompleto As String = Path.GetFullPath(strArchivo)
                Dim strNombre As String = Path.GetFileName(strCompleto)
                Dim strRaiz As String = Path.GetFullPath(strBase).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
                If strCompleto.StartsWith(strRaiz, StringComparison.OrdinalIgnoreCase) Then strNombre = strCompleto.Substring(strRaiz.Length)
                strNombre = strNombre.Replace(Path.DirectorySeparatorChar, "/"c)
                If zipArchivo.Mode = ZipArchiveMode.Update Then
                    Dim previa As ZipArchiveEntry = zipArchivo.GetEntry(strNombre)
                    If previa IsNot Nothing Then previa.Delete()
                End If
                zipArchivo.CreateEntryFromFile(strCompleto, strNombre)
            Next
        End Sub

        ''' <summary>Extracts into BaseDir the entries a name or mask (* and ?) names.</summary>
        Public Sub ExtractFiles(ByVal fileMask As String)
            Abierto()
            If zipArchivo.Mode = ZipArchiveMode.Create Then Exit Sub
            Dim strMascara As String = fileMask.Replace("\", "/")
            Dim rx As New Regex("^" & Regex.Escape(strMascara).Replace("\*", ".*").Replace("\?", ".") & "$", RegexOptions.IgnoreCase)
            Dim strBase As String = Carpeta()
            For Each entrada As ZipArchiveEntry In New List(Of ZipArchiveEntry)(zipArchivo.Entries)
                If entrada.Name = "" Then Continue For
                If rx.IsMatch(entrada.FullName) OrElse rx.IsMatch(entrada.Name) Then
                    Dim strDestino As String = Path.Combine(strBase, entrada.FullName.Replace("/"c, Path.DirectorySeparatorChar))
                    Directory.CreateDirectory(Path.GetDirectoryName(strDestino))
                    entrada.ExtractToFile(strDestino, True)
                End If
            Next
        End Sub

        ''' <summary>Writes the archive and closes it; nothing happens when it is not open.</summary>
        Public Sub CloseArchive()
            If zipArchivo Is Nothing Then Exit Sub
            Try
                zipArchivo.Dispose()
            Finally
                zipArchivo = Nothing
            End Try
        End Sub

        Private Sub Abierto()
            If zipArchivo Is Nothing Then Throw New InvalidOperationException("The archive is not open.")
        End Sub

        Private Function Carpeta() As String
            If String.IsNullOrEmpty(BaseDir) Then Return Directory.GetCurrentDirectory()
            Return Normaliza(BaseDir)
        End Function

        Private Shared Function Normaliza(ByVal ruta As String) As String
            If ruta Is Nothing Then Throw New ArgumentNullException("FileName")
            If Path.DirectorySeparatorChar = "/"c Then Return ruta.Replace("\", "/")
            Return ruta
        End Function
    End Class

End Namespace
