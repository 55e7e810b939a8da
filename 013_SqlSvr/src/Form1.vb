' Before this window does anything, an access dialog must leave modPassword convertible to True,
' or the form closes. Otherwise the server name is read from SqlServer.txt on the current drive
' into the text box, with a default when the file is absent. Saving writes the box back to that
' file, builds an sa connection string to catalog BDAut and test-opens it. strSqlServer, the file
' path, is set only while loading, so saving depends on that step having run.
Imports System.IO
Imports System.Data.SqlClient

Public Class Form1

    Private cnnBDAUT As New SqlConnection
    Private strcnnBDAUT As String
    Private strPswSql As String = "<password>"
    Private strSqlServer As String
    Private strLinea As String
    Private strSqlSvr As String

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim frm As New AccesoSierra
        frm.ShowDialog()
        ' CBool turns modPassword into a Boolean; a False result closes the form before the server
        ' file is read.
        If Not CBool(modPassword) Then
            Beep()
            MessageBox.Show("Contraseña incorrecta..." & vbCr & "Sólo personal autorizado de Sierra...", "Acceso no autorizado...",
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        Else
            Call Leer_SqlSvr()
        End If
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Cursor.Current = Cursors.WaitCursor
        Call Grabar_ServidorTxt()
        ' strSqlSvr was just refreshed from the text box by Grabar_ServidorTxt, so the test
        ' targets the newly saved server.
        Me.strcnnBDAUT = "Data Source=" & strSqlSvr & ";User ID=sa;Password=" & strPswSql & ";Initial Catalog=BDAut"
        ' An empty string means the connection opened; anything else is the exception message.
        If PruebaConexion_BDAut() = "" Then
            Beep()
            MessageBox.Show("Conexión con Servidor Sierra existosa", "Autorizado...",
                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Else
            Beep()
            MessageBox.Show("No hay conexión con Servidor Sierra", "No autorizado...",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Grabar_ServidorTxt()
        Try
            ' Deleting first gives a fresh file; the error raised when no file exists yet is
            ' swallowed so the first save still works.
            Kill(strSqlServer)
        Catch ex As Exception
        End Try
        Directory.CreateDirectory(Path.GetDirectoryName(strSqlServer))
        ' File number 1 is also used by Leer_SqlSvr; each routine closes it before returning.
        FileOpen(1, strSqlServer, OpenMode.Output)
        Try
            strLinea = txtSqlSvr.Text.Trim
        Catch ex As Exception
            strLinea = ""
        End Try
        Try
            Print(1, strLinea)
        Catch execp As Exception
            MessageBox.Show(execp.Message.ToString)
        End Try
        ' Print adds no line end, so PrintLine terminates the line that LineInput later reads
        ' back.
        PrintLine(1)
        FileClose(1)
        Try
            strSqlSvr = txtSqlSvr.Text.Trim
        Catch exce As Exception
        End Try
    End Sub

    Private Sub Leer_SqlSvr()
        ' Mid takes the drive prefix, e.g. "D:\Apps" gives "D:\SierraDocs\SqlServer.txt".
        strSqlServer = Mid(CurDir(), 1, 2) & "\SierraDocs\SqlServer.txt"
        If File.Exists(strSqlServer) Then
            FileOpen(1, strSqlServer, OpenMode.Input)
            ' Only the first line is used; an empty file yields an empty server name.
            If EOF(1) Then strLinea = "" Else strLinea = LineInput(1)
            Try
                strSqlSvr = strLinea.Trim
            Catch ex As Exception
                strSqlSvr = ""
            End Try
            FileClose(1)
        Else
            strSqlSvr = "dbhost.example"
        End If
        Me.txtSqlSvr.Text = strSqlSvr
    End Sub

    Function PruebaConexion_BDAut(Optional ByVal UserName As String = "",
                Optional ByVal Password As String = "",
                Optional ByVal DataSource As String = "") As String
        ' An already open connection is reported as success without retrying.
        If cnnBDAUT.State <> ConnectionState.Open Then
            Try
                cnnBDAUT.ConnectionString = Me.strcnnBDAUT
                cnnBDAUT.Open()
                PruebaConexion_BDAut = ""
            Catch a As Exception
                PruebaConexion_BDAut = a.Message
            Finally
                ' Finally runs whether Open succeeded or threw.
                cnnBDAUT.Close()
                cnnBDAUT.Dispose()
            End Try
        Else
            PruebaConexion_BDAut = ""
        End If
    End Function

End Class
