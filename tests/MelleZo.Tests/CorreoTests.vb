Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' It shares BasesCorreo with FormasTests, and tests in one collection never run at the same time.
''' </summary>
<Collection("Correo")>
Public Class CorreoTests

    Private ReadOnly bd As BasesCorreo

    ''' <summary>
    ''' xUnit builds a new instance for each test, so clearing the shared lists here starts every
    ''' test clean.
    ''' </summary>
    Public Sub New(b As BasesCorreo)
        bd = b
        Ui.Messages.Clear()
        Fallas.Clear()
    End Sub

    Private Shared Function PuertoLibre() As Integer
        ' Port 0 lets the OS pick a free port. The listener is stopped right away so that the SMTP
        ' server can bind the port.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim p = DirectCast(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    ''' <summary>El grupo del grid de ConAgr cuyo nombre empieza así, con doble clic.</summary>
    Friend Shared Function EligeGrupo(nombre As String) As Timer
        ' Typing the name filters the group grid. Row 0 is then picked with a double click, as a
        ' user would do.
        Return AlAbrir("frmMail_ConAgr", Sub(f)
                                             Pon(f, "txtNombre", nombre)
                                             DirectCast(Ui.Field(f, "grdGpo"), DataGrid).CurrentRowIndex = 0
                                             Ui.Call(f, "grdGpo_DoubleClick", f, EventArgs.Empty)
                                         End Sub)
    End Function

    <Fact>
    Public Sub EnviarMandaLosBloquesEnCopiaOcultaYLosRegistra()
        Dim buzon = Path.Combine(bd.Trabajo, "buzon" & Guid.NewGuid().ToString("N"))
        Dim puerto = PuertoLibre()
        Dim smtp = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:" & puerto & " -c aiosmtpd.handlers.Mailbox " & buzon) With {.UseShellExecute = False})
        Try
            ' Connects every 100 ms until the server answers. After 20 seconds the last
            ' SocketException is thrown again.
            Dim limite = Now.AddSeconds(20)
            Do
                Try
                    Using c As New TcpClient("127.0.0.1", puerto)
                    End Using
                    Exit Do
                Catch ex As SocketException
                    If Now > limite Then Throw
                    Threading.Thread.Sleep(100)
                End Try
            Loop
            ' Servidor guardado (opción 5 del combo) sin SSL, como lo deja frmMail_Svr.
            bd.Ejecuta("BDOpe", "UPDATE OpePrm SET OpePrm_SvrSmtp = '127.0.0.1', OpePrm_CveSmtp = '5', OpePrm_SegSmtp = '1', OpePrm_PtoSmtp = @Pto, " &
                       "OpePrm_DeEmi = 'envios@correo.example', OpePrm_PswEmi = 'clave', OpePrm_AsuEmi = 'Aviso', OpePrm_MsgEmi = 'Hola', OpePrm_Copia = 'general@correo.example' WHERE OpePrm_Cve = '0001'",
                       New SqlClient.SqlParameter("@Pto", puerto.ToString))
            ' The table is emptied so that the scalar read at the end sees only the row from this
            ' send.
            bd.Ejecuta("BDOpe", "DELETE FROM OpeEnv")

            Dim frm = AbrirChkUno()
            Try
                ' These values come from the row updated above, as loaded by AbrirChkUno.
                Assert.Equal("127.0.0.1", Texto(frm, "txtServidor"))
                Assert.Equal(puerto.ToString, Texto(frm, "txtPuerto"))
                Assert.Equal("No", Texto(frm, "cmbSsl"))

                Using EligeGrupo("Clientes")
                    Ui.Click(frm, "btnAgr")
                End Using
                Assert.Empty(Fallas)
                ' Matches the five BDOpe rows seeded with group 001.
                Assert.Equal(5, Destinatarios(frm).Count)
                ' Dos adjuntos, como los deja btnAdj tras el diálogo de archivos.
                For Each adjunto In {"uno.txt", "dos.txt"}
                    File.WriteAllText(Path.Combine(bd.Trabajo, adjunto), "contenido " & adjunto)
                    frm.GetType().GetField("strRut", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(frm, Path.Combine(bd.Trabajo, adjunto))
                    Ui.Call(frm, "Registra_EnGrid2")
                Next

                ' Two addresses per block. With five recipients that gives blocks of 2, 2 and 1.
                DirectCast(Ui.Field(frm, "nupNum"), NumericUpDown).Value = 2
                DirectCast(Ui.Field(frm, "nudMin"), NumericUpDown).Value = 0
                Ui.Click(frm, "btnEnviar")

                Assert.Contains(Ui.Messages, Function(m) m.Contains("Fueron Enviados"))
                Dim mensajes = Directory.GetFiles(Path.Combine(buzon, "new")).Select(Function(a) File.ReadAllText(a)).ToList()
                ' The Mailbox handler adds an X-RcptTo header with the envelope recipients.
                ' Substring(9) drops the 9 characters of "X-RcptTo:" and the rest is split at
                ' commas.
                Dim bloques = mensajes.Select(Function(m) m.Split({vbLf}, StringSplitOptions.None).First(Function(l) l.StartsWith("X-RcptTo:")).Substring(9).Split(","c).Select(Function(d) d.Trim()).ToList()).ToList()
                ' Tres bloques de a 2 y la copia para el correo general.
                Assert.Equal({1, 1, 2, 2}, bloques.Select(Function(b) b.Count).OrderBy(Function(n) n))
                ' Each grid address plus the general copy appears exactly once across all the
                ' envelopes.
                Assert.Equal(Destinatarios(frm).Concat({"general@correo.example"}).OrderBy(Function(d) d), bloques.SelectMany(Function(b) b).OrderBy(Function(d) d))
                Assert.All(mensajes, Sub(m)
                                         Assert.Contains("Subject: Aviso", m)
                                         ' Recipients travel only in the envelope; no stored
                                         ' message carries a Bcc header.
                                         Assert.DoesNotContain("Bcc:", m)
                                         Assert.Contains("uno.txt", m)
                                         Assert.Contains("dos.txt", m)
                                     End Sub)
                Assert.Equal("Enviados 5 correos, y 2 adjuntos", bd.Valor("BDOpe", "SELECT OpeEnv_Ema FROM OpeEnv").ToString().Trim())
            Finally
                frm.Dispose()
            End Try
        Finally
            ' Runs even when an assertion fails, so the SMTP server process never outlives the
            ' test.
            smtp.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub DobleClicQuitaElDestinatarioSenalado()
        Dim frm = AbrirChkUno()
        Try
            ' Group Revision holds the two OpeAgr members of group 002.
            Using EligeGrupo("Revision")
                Ui.Click(frm, "btnAgr")
            End Using
            Dim grd = DirectCast(Ui.Field(frm, "grdCdx"), DataGrid)
            ' The handler is called directly, so the pointer is first placed 5 pixels inside
            ' column 4 of row 1. The test relies on the handler removing the row under the
            ' pointer.
            Dim celda = grd.GetCellBounds(1, 4)
            Cursor.Position = grd.PointToScreen(New Drawing.Point(celda.X + 5, celda.Y + 5))
            Ui.Call(frm, "grdCdx_DoubleClick", grd, EventArgs.Empty)
            ' After row 1 is removed, only the first member is left, and the counter shows 1.
            Assert.Equal({"otro@correo.example"}, Destinatarios(frm))
            Assert.Equal("1", Texto(frm, "lblTotCor"))
            celda = grd.GetCellBounds(0, 4) ' the last one: the list is left empty
            Cursor.Position = grd.PointToScreen(New Drawing.Point(celda.X + 5, celda.Y + 5))
            Ui.Call(frm, "grdCdx_DoubleClick", grd, EventArgs.Empty)
            Assert.Empty(Destinatarios(frm))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub RevisarCorreosSenalaElDominioQueNoEstaAutorizado()
        Dim frm = AbrirChkUno()
        Try
            Using EligeGrupo("Revision")
                Ui.Click(frm, "btnAgr")
            End Using
            ' Both members of group 002 are loaded, including the one whose domain is not in
            ' OpeSvr.
            Assert.Equal(2, Destinatarios(frm).Count)
            Ui.Click(frm, "mnuRev")
            ' Exactly one error: of the two domains, only the one missing from OpeSvr is flagged.
            Assert.Equal(1, Ui.Field(frm, "intErr"))
            Dim lineas = File.ReadAllLines(Path.Combine(bd.Trabajo.Substring(0, 2), "SierraDocs", "Varios", "ResultadoCorreo.csv"))
            ' The CSV holds one line per flagged address, so a single line means only that member
            ' was reported.
            Assert.Single(lineas)
            Assert.Contains("mal@desconocido.example", lineas(0))
            Assert.Contains("Servidor desconocido", lineas(0))
        Finally
            frm.Dispose()
        End Try
    End Sub
End Class
