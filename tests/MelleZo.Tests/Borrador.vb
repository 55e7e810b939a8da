Public Class Borrador
    <Fact>
    Public Sub AbreFormas()
        Dim dir = "/tmp/m10shots"
        Directory.CreateDirectory(dir)
        Directory.SetCurrentDirectory("/tmp/m10shots")
        BasesCorreo.Global_("modstrcnnBDOpe", "Data Source=127.0.0.1,1;User ID=sa;Password=x;Initial Catalog=X;Connect Timeout=1")
        Dim res As New List(Of String)
        For Each n In {"frmMail_AltCli", "frmMail_AltEmp", "frmMail_AltGpo", "frmMail_AltAgr", "frmMail_ConPrv", "frmMail_ConOtr", "frmMail_ConZon", "frmMail_Svr", "frmMail_AcercaDe", "frmMail_Fin", "frmMail_ImpReportes", "frmMail_AltSvr", "frmMail_ConGpo", "frmMail_ConAgr", "frmMail_AltPrv", "frmMail_ConCli", "frmMail_ConEmp", "frmMail_ConSoc", "frmMail_ConEnv", "frmMail_AltOtr", "frmMail_AltSoc", "chkUno"}
            Try
                Dim f = DirectCast(Activator.CreateInstance(GetType(MelleZo.chkUno).Assembly.GetType("MelleZo." & n)), Form)
                If n = "chkUno" Then
                    f = AbrirChkUno()
                Else
                    Ui.Open(f)
                End If
                For k = 1 To 10 : Application.DoEvents() : Threading.Thread.Sleep(50) : Next
                Process.Start("import", "-window root " & Path.Combine(dir, n & ".png")).WaitForExit()
                res.Add(n & " ok")
                f.Dispose()
            Catch ex As Exception
                res.Add(n & " FAIL " & ex.ToString().Split({vbLf}, StringSplitOptions.None).Take(6).Aggregate(Function(a, c) a & " | " & c))
            End Try
        Next
        File.WriteAllLines(Path.Combine(dir, "res.txt"), res)
        File.WriteAllLines(Path.Combine(dir, "msgs.txt"), Ui.Messages)
    End Sub
End Class
