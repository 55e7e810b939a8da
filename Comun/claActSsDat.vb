Imports System.Data.SqlClient
Imports System.IO

Namespace Global.dllActualizaSsDat

    ''' <summary>
    ''' Installs ss.dat: takes the encrypted ss.dat line that 002_CreVer's "SS" button keeps in
    ''' BDAut.AutLic2 (AutLic2_Cve = 'ssdat00000000') on the server named in
    ''' &lt;drive&gt;\SierraDocs\SqlServer.txt and writes it, unchanged, as ss.dat into every
    ''' installed "&lt;ProgramFiles&gt;\Utilerias *\Utilerias de Base de Datos SQL" folder, where each
    ''' part's Leer_SsDat reads it. Without server, row or folder nothing is written.
    ''' </summary>
    Public Class claActSsDat

        Private Const strClave As String = "ssdat00000000"
        ' El mismo acceso sa con que 002_CreVer guarda la clave en BDAut.
        Private Const strPswSql As String = "CLAVESQL"

        Public Shared Sub Instalar_SsDat()
            Dim strSvrSql As String = ""
            Dim strKey As String = ""
            Dim strPF As String

            Try
                Using objStreamReader As New StreamReader(Mid(CurDir(), 1, 2) & "\SierraDocs\SqlServer.txt")
                    strSvrSql = objStreamReader.ReadLine()
                End Using
            Catch ex As Exception
                Exit Sub
            End Try
            If strSvrSql Is Nothing OrElse strSvrSql.Trim = "" Then Exit Sub

            Try
                Using cnnBDAut As New SqlConnection("Data Source=" & strSvrSql.Trim & ";User ID=sa;Password=" & strPswSql & ";Initial Catalog=BDAut;POOLING=FALSE")
                    cnnBDAut.Open()
                    Using cmdDatos As New SqlCommand("SELECT AutLic2_Key FROM AutLic2 WHERE AutLic2_Cve = @Cve", cnnBDAut)
                        cmdDatos.Parameters.AddWithValue("@Cve", strClave)
                        Dim objKey As Object = cmdDatos.ExecuteScalar()
                        If objKey IsNot Nothing AndAlso Not IsDBNull(objKey) Then strKey = CStr(objKey).Trim
                    End Using
                End Using
            Catch ex As Exception
                Exit Sub
            End Try
            If strKey = "" Then Exit Sub

            ' Sistemas de 32 o 64 bits, como lo leen los programas
            strPF = Environment.GetEnvironmentVariable("processor_architecture")
            If strPF = "AMD64" Then
                strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
            Else
                strPF = Environment.GetEnvironmentVariable("programfiles")
            End If

            Try
                For Each strDirUti As String In Directory.GetDirectories(strPF, "Utilerias *")
                    Dim strDirSql As String = Path.Combine(strDirUti, "Utilerias de Base de Datos SQL")
                    If Directory.Exists(strDirSql) Then
                        Using objStreamWriter As New StreamWriter(Path.Combine(strDirSql, "ss.dat"), False)
                            objStreamWriter.WriteLine(strKey)
                        End Using
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub

    End Class

End Namespace
