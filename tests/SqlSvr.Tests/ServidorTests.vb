''' <summary>
''' Tests SqlSvr.Form1 against the folder that Carpeta_SierraDocs prepares. It makes a fresh work
''' folder the current one, builds a docs folder from the work path's second character, and removes
''' SqlServer.txt from it. The first test seeds that file with the SqlStandIn server and checks the
''' form shows it. It then saves a reachable and an unreachable server and reads back what was
''' written. The second test enters a wrong key and checks that the form ends hidden with an empty
''' server field.
''' </summary>
Public Class ServidorTests

    ''' <summary>La carpeta de trabajo y su &lt;unidad&gt;\SierraDocs (la primera letra de la ruta).</summary>
    Private Shared Function Carpeta_SierraDocs() As String
        Dim work = Path.Combine(Path.GetTempPath(), "sqlsvr" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        Directory.SetCurrentDirectory(work)
        ' With a temp path of /tmp/ the work folder is /tmp/sqlsvr<guid> and this line gives
        ' /t/SierraDocs; only the work folder is unique, so the docs folder is shared between
        ' runs.
        Dim docs = "/" & work.Substring(1, 1) & "/SierraDocs"
        Directory.CreateDirectory(docs)
        File.Delete(Path.Combine(docs, "SqlServer.txt"))
        Return docs
    End Function

    <Fact>
    Public Sub GrabarGuardaElServidorYPruebaLaConexion()
        Dim docs = Carpeta_SierraDocs()
        Using sql = SqlStandIn.Start("BDAut=002_CreVer/sql/BDAut.sql")
            File.WriteAllText(Path.Combine(docs, "SqlServer.txt"), sql.Server & vbCrLf)
            Using ClaveAcceso.Teclear(ClaveAcceso.Correcta)
                Dim frm = Ui.Open(New SqlSvr.Form1())
                Dim txt = DirectCast(Ui.Field(frm, "txtSqlSvr"), TextBox)
                Assert.Equal(sql.Server, txt.Text)
                Directory.Delete(docs, True) ' Grabar vuelve a crear la carpeta

                Ui.Messages.Clear()
                Ui.Click(frm, "btnGrabar")
                Assert.Contains(Ui.Messages, Function(m) m.Contains("Conexión con Servidor Sierra existosa"))

                ' Un servidor que no contesta: nada escucha en ese puerto
                Dim libre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
                libre.Start()
                ' A listener on port 0 gets a free port from the system; stopping it at once
                ' leaves nothing listening there, so the connection test must fail.
                Dim nadie = "127.0.0.1," & DirectCast(libre.LocalEndpoint, Net.IPEndPoint).Port
                libre.Stop()
                txt.Text = nadie
                Ui.Messages.Clear()
                Ui.Click(frm, "btnGrabar")
                Assert.Contains(Ui.Messages, Function(m) m.Contains("No hay conexión con Servidor Sierra"))
                ' Grabar writes the server to the file even when the connection fails.
                Assert.Equal(nadie, File.ReadAllLines(Path.Combine(docs, "SqlServer.txt"))(0))
                frm.Close()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ClaveIncorrectaCierraLaForma()
        Dim docs = Carpeta_SierraDocs()
        Using ClaveAcceso.Teclear("NoEsLaClave")
            Ui.Messages.Clear()
            Dim frm = Ui.Open(New SqlSvr.Form1())
            Application.DoEvents()
            Assert.Contains(Ui.Messages, Function(m) m.Contains("Contraseña incorrecta"))
            Assert.False(frm.Visible)
            Assert.Equal("", DirectCast(Ui.Field(frm, "txtSqlSvr"), TextBox).Text)
        End Using
    End Sub
End Class
