Imports System.IO

''' <summary>
''' Brings the licence keys (SS*.key) of the SQL Server machine into modPathLics. In network mode
''' (modCnx = 1) they are copied from that machine's share \\&lt;modNomSvrSql&gt;\C\&lt;licence folder&gt;;
''' in local mode this PC is the server and modPathLics already holds them. A share that cannot be
''' reached leaves modPathLics as it is.
''' </summary>
Public Class claseLicsServidor

    Public Sub Traer_LicsSvr()
        If modCnx <> 1 Then Exit Sub
        Try
            Dim strFue As String = "\\" & modNomSvrSql & "\C" & Mid(modPathLics, 3)
            Directory.CreateDirectory(modPathLics)
            For Each strArchivo As String In Directory.GetFiles(strFue, "SS*.key")
                File.Copy(strArchivo, Path.Combine(modPathLics, Path.GetFileName(strArchivo)), True)
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
