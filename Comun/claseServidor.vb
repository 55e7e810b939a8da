Imports System.IO

''' <summary>
''' Sets the SQL Server the program works with (modSvrSql, modNomSvrSql) from the first line of
''' &lt;drive&gt;\SierraDocs\SqlServer.txt, which 013_SqlSvr writes, and the sa password and access
''' code (modPswSql, modAccBD) from the ss.dat fields the program's Leer_SsDat has just read
''' (positions 41-50 and 51-60).
''' </summary>
Public Class claseServidor

    Public Sub Leer_servidor()
        Dim strSqlServer As String = Mid(CurDir(), 1, 2) & "\SierraDocs\SqlServer.txt"
        Dim strLinea As String = ""

        Try
            Using objStreamReader As New StreamReader(strSqlServer)
                strLinea = objStreamReader.ReadLine()
            End Using
        Catch ex As Exception
            strLinea = ""
        End Try
        ' Sin SqlServer.txt se usa el mismo servidor que propone 013_SqlSvr.
        If strLinea Is Nothing OrElse strLinea.Trim = "" Then strLinea = "dbhost.example"

        modSvrSql = strLinea.Trim
        ' Nombre de la máquina: "host\instancia" o "host,puerto" dan "host".
        modNomSvrSql = modSvrSql.Split("\"c, ","c)(0).Trim
        modPswSql = mPswSql
        modAccBD = mPswBd
    End Sub

End Class
