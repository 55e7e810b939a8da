Imports System.IO

''' <summary>
''' Installs the PC's licence file &lt;drive&gt;\WinLic\SS000000.key from the server's licences in
''' modPathLics, when these hold a newer one than the PC has. No licence there: nothing changes.
''' </summary>
Public Class claseInstalaLicencia

    Public Sub Instala_licencia()
        Dim strFue As String = modPathLics & "\SS000000.key"
        Dim strDes As String = Mid(CurDir(), 1, 2) & "\WinLic\SS000000.key"

        Try
            If Not File.Exists(strFue) Then Exit Sub
            If File.Exists(strDes) AndAlso File.GetLastWriteTime(strDes) >= File.GetLastWriteTime(strFue) Then Exit Sub
            Directory.CreateDirectory(Mid(CurDir(), 1, 2) & "\WinLic")
            File.Copy(strFue, strDes, True)
        Catch ex As Exception
        End Try
    End Sub

End Class
