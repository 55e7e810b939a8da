Imports System.Data.SqlClient

Public Class UsuariosConectadosTests
    ''' <summary>Pumps the form (its 200 ms timer polls the server) until the condition holds.</summary>
    Private Shared Sub Esperar(condicion As Func(Of Boolean))
        ' The 20 second limit turns a condition that never holds into a failing assertion below
        ' instead of a hung run.
        Dim limite = DateTime.Now.AddSeconds(20)
        While Not condicion() AndAlso DateTime.Now < limite
            ' DoEvents runs the queued timer ticks on this thread, where the form lives; sleeping
            ' alone would leave the form's polling stalled.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    <Fact>
    Public Sub IniciarListsTheSessionsOfTheCatalogAndNoneOnceTheyLeave()
        Using sql = SqlStandIn.Start("BDCnt_000999_2012")
            Ui.Messages.Clear()
            ' With Pooling=false, Close ends the server session at once, so the form sees it
            ' leave. The Workstation ID is the CAJA01 that heads the list entry.
            Dim otra As New SqlConnection("Data Source=" & sql.Server & ";Initial Catalog=BDCnt_000999_2012;User ID=sa;Password=x;Pooling=false;Workstation ID=CAJA01")
            otra.Open()
            Dim frm = Ui.Open(New UsrCnn.Form1())
            DirectCast(Ui.Field(frm, "txtServSql"), TextBox).Text = sql.Server
            Dim lista = DirectCast(Ui.Field(frm, "lbxUsr"), ListBox)
            Dim usuarios = DirectCast(Ui.Field(frm, "lblUsers"), Label)
            ' Clicking Button1 starts polling, and its caption changes to Detener while the form
            ' runs.
            Ui.Click(frm, "Button1")
            Assert.Equal("Detener", DirectCast(Ui.Field(frm, "Button1"), Button).Text)
            Esperar(Function() lista.Items.Count > 0)
            ' An entry is the host name, two spaces, then the session's status.
            Assert.Equal("CAJA01  AWAITING COMMAND", CStr(lista.Items(0)))
            Assert.Equal("1", usuarios.Text)
            ' A nonzero count is drawn in red.
            Assert.Equal(Drawing.Color.Red, usuarios.ForeColor)

            otra.Close()
            Esperar(Function() usuarios.Text = "0")
            Ui.Click(frm, "btnLimpiar")
            ' Waiting 600 ms, three timer periods, gives any later poll the chance to refill the
            ' cleared list. The list must stay empty, with no message shown.
            Dim limpiado = DateTime.Now
            Esperar(Function() DateTime.Now > limpiado.AddMilliseconds(600))
            Assert.Equal("0", usuarios.Text)
            Assert.Empty(lista.Items)
            Assert.Empty(Ui.Messages)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AServerThatAnswersNothingStopsPollingWithTheError()
        ' Port 0 lets the system choose a free port. Stopping the listener leaves a port where
        ' nothing answers.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim puerto = DirectCast(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Ui.Messages.Clear()
        Dim frm = Ui.Open(New UsrCnn.Form1())
        DirectCast(Ui.Field(frm, "txtServSql"), TextBox).Text = "127.0.0.1," & puerto
        Ui.Click(frm, "Button1")
        Esperar(Function() Ui.Messages.Count > 0)
        ' Exactly one message and the caption back at Iniciar show that polling stopped after the
        ' first error instead of reporting it on every tick.
        Assert.Single(Ui.Messages)
        Assert.Equal("Iniciar", DirectCast(Ui.Field(frm, "Button1"), Button).Text)
        frm.Close()
    End Sub
End Class
