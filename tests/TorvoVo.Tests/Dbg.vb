Public Class Dbg
    <Fact>
    Public Sub Volcado()
        Using amb As New Ambiente()
            Dim cn = Ui.Open(New TorvoVo.frmMan_ConsultarNota())
            DirectCast(Ui.Field(cn, "txtLoc"), TextBox).Text = ""
            Application.DoEvents()
            Dim dav = DirectCast(Ui.Field(cn, "davCta"), DataView)
            Dim sb As New Text.StringBuilder
            For Each c As DataColumn In dav.Table.Columns
                sb.Append(c.ColumnName & ":" & c.DataType.Name & " ")
            Next
            sb.AppendLine(dav.Count & " filter=" & dav.RowFilter & " rows=" & dav.Table.Rows.Count & " lblReg=" & DirectCast(Ui.Field(cn, "lblReg"), Label).Text)
            Using c As New System.Data.SqlClient.SqlConnection(amb.Sql.ConnectionString("BDAvt"))
                c.Open()
                For Each q In {"SELECT COUNT(*) FROM vwPlus WHERE aPtr = @Ptr AND aSup = '9'", "SELECT COUNT(*) FROM vwPlus WHERE aPtr = @Ptr", "SELECT COUNT(*) FROM AvtPlus WHERE AvtPlus_Ptr = @Ptr", "SELECT COUNT(*) FROM AvtPlus WHERE AvtPlus_Ptr = @Cve", "SELECT COUNT(*) FROM vwPlus WHERE aPtr = @Cve AND aSup = '9'"}
                Dim cmd As New System.Data.SqlClient.SqlCommand(q, c)
                cmd.Parameters.AddWithValue("@Ptr", "10001")
                cmd.Parameters.AddWithValue("@Cve", "10001")
                Try
                    sb.AppendLine("param: " & cmd.ExecuteScalar().ToString)
                Catch ex As Exception
                    sb.AppendLine("param err: " & ex.Message)
                End Try
                Next
            End Using
            For Each r As DataRowView In dav
                For Each c As DataColumn In dav.Table.Columns
                    sb.Append("[" & r(c.ColumnName).ToString & "]")
                Next
                sb.AppendLine()
            Next
            sb.AppendLine(String.Join(" | ", Ui.Messages))
            File.WriteAllText("/tmp/tv_dbg.txt", sb.ToString)
        End Using
    End Sub
End Class
