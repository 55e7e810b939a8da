''' <summary>
''' Drives chkUno's menus and the modal forms they open (server settings, new records, groups,
''' lookups, a report and the sent-mail log) against the shared seeded databases. Each test opens
''' its own chkUno with AbrirChkUno and starts an AlAbrir timer before the click that shows the
''' modal. After the Using it checks Fallas, and it disposes the form in Finally. The databases are
''' shared by the collection, so rows written here, such as new records, group 003 or the member
''' added to group 009, stay for any later test.
''' </summary>
<Collection("Correo")>
Public Class FormasTests

    Private ReadOnly bd As BasesCorreo

    Public Sub New(b As BasesCorreo)
        ' xUnit makes a new instance per test; clearing the shared lists keeps messages and
        ' failures from one test out of the next.
        bd = b
        Ui.Messages.Clear()
        Fallas.Clear()
    End Sub

    <Fact>
    Public Sub ElServidorDeCorreoGrabadoLoLeeLaVentanaPrincipal()
        Dim frm = AbrirChkUno()
        Try
            Using AlAbrir("frmMail_Svr", Sub(f)
                                             ' Index 5 is the custom-server entry, which lets the
                                             ' test type the server name.
                                             DirectCast(Ui.Field(f, "cmbSvr"), ComboBox).SelectedIndex = 5
                                             Pon(f, "txtServidor", "smtp.prueba.example")
                                             DirectCast(Ui.Field(f, "cmbSsl"), ComboBox).SelectedIndex = 1
                                             Pon(f, "txtPuerto", "2525")
                                             Pon(f, "txtDe", "yo@correo.example")
                                             Pon(f, "txtPsw1", "secreto")
                                             Pon(f, "txtPsw2", "secreto")
                                             Pon(f, "txtAsunto", "Asunto guardado")
                                             Ui.Click(f, "Grabar")
                                         End Sub)
                Ui.Click(frm, "mnuAltSvrSmtp")
            End Using
            Assert.Empty(Fallas)
            ' After the modal closes, chkUno reloads the saved row, so every field here comes from
            ' the database and not from the closed form.
            Assert.Equal("Smtp.png", Texto(frm, "cmbSvr"))
            Assert.Equal("smtp.prueba.example", Texto(frm, "txtServidor"))
            ' SSL index 1 was picked in the form, and chkUno shows it as "No".
            Assert.Equal("No", Texto(frm, "cmbSsl"))
            Assert.Equal("2525", Texto(frm, "txtPuerto"))
            Assert.Equal("yo@correo.example", Texto(frm, "txtDe"))
            Assert.Equal("secreto", Texto(frm, "txtPsw2"))
            Assert.Equal("Asunto guardado", Texto(frm, "txtAsunto"))
        Finally
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each row gives the menu, the modal form, the key field, the key, the data field and the
    ''' value to save. Keys 00004, 00002 and 00002 already exist without those values, while 00005
    ''' and 003 are new, so the test covers both updating and inserting.
    ''' </summary>
    <Theory>
    <InlineData("mnuAltCli", "frmMail_AltCli", "txtPrv", "00004", "txtEma", "nuevo.cli@correo.example")>
    <InlineData("mnuAltPrv", "frmMail_AltPrv", "txtPrv", "00002", "txtEma", "nuevo.prv@correo.example")>
    <InlineData("mnuAltOtr", "frmMail_AltOtr", "txtCve", "00005", "txtEma", "nuevo.otr@correo.example")>
    <InlineData("mnuAltEmp", "frmMail_AltEmp", "txtEmp", "00002", "txtEma", "nuevo.emp@correo.example")>
    <InlineData("mnuAltSoc", "frmMail_AltSoc", "txtCli", "00002", "txtEma", "nuevo.soc@correo.example")>
    <InlineData("mnuAltGpo", "frmMail_AltGpo", "txtCve", "003", "txtDesc", "Grupo nuevo")>
    Public Sub LaAltaGrabaYAlReleerLaClaveMuestraLoGrabado(menu As String, forma As String, clave As String, valor As String, campo As String, dato As String)
        Dim frm = AbrirChkUno()
        ' Filled inside the timer's Tick, which runs while the Click below is still blocked in
        ' ShowDialog.
        Dim leido As String = Nothing
        Try
            Using AlAbrir(forma, Sub(f)
                                     Pon(f, clave, valor)
                                     Pon(f, campo, dato)
                                     Ui.Click(f, "Grabar")
                                     ' After saving, the form blanks the data field, so the value
                                     ' read next can only come from reloading the record.
                                     Assert.Equal("", Texto(f, campo))
                                     ' Typing the key again makes the form look the record up
                                     ' again.
                                     Pon(f, clave, valor)
                                     leido = Texto(f, campo)
                                     f.Close()
                                 End Sub)
                Ui.Click(frm, menu)
            End Using
            ' An assertion failing inside the action is caught by AlAbrir and lands in Fallas, so
            ' this check is what reports it.
            Assert.Empty(Fallas)
            Assert.Equal(dato, leido)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub LaAgrupacionAgregaAlMiembroConSuCorreoYElEnvioPorGrupoLoToma()
        Dim frm = AbrirChkUno()
        Try
            Using AlAbrir("frmMail_ConAgr", Sub(f)
                                                ' Group 009 has no members yet; closing the form
                                                ' without a choice must not show any message.
                                                Pon(f, "txtNombre", "Agregados") ' aun sin miembros
                                                f.Close()
                                            End Sub)
                Ui.Click(frm, "btnAgr")
            End Using
            Assert.Empty(Ui.Messages)
            Using AlAbrir("frmMail_AltAgr", Sub(f)
                                                Pon(f, "txtGpo", "009")
                                                ' Type index 3 with key 00001 makes the form fill
                                                ' the name from employee 00001 in BDNom, joining
                                                ' name and both surnames.
                                                DirectCast(Ui.Field(f, "cmbTip"), ComboBox).SelectedIndex = 3
                                                Pon(f, "txtCve", "00001")
                                                Assert.Equal("Ana Perez Lopez", Texto(f, "txtNom"))
                                                Ui.Click(f, "Grabar")
                                                f.Close()
                                            End Sub)
                Ui.Click(frm, "mnuAltAgr")
            End Using
            Using AlAbrir("frmMail_ConAgr", Sub(f)
                                                ' Text made of LIKE wildcard characters, then a name
                                                ' with no matches. The double click on the empty
                                                ' grid must add nothing.
                                                Pon(f, "txtNombre", "[Z*")
                                                Pon(f, "txtNombre", "Zzz")
                                                Ui.Call(f, "grdGpo_DoubleClick", f, EventArgs.Empty)
                                                Pon(f, "txtNombre", "Agregados")
                                                DirectCast(Ui.Field(f, "grdGpo"), DataGrid).CurrentRowIndex = 0
                                                Ui.Call(f, "grdGpo_DoubleClick", f, EventArgs.Empty)
                                            End Sub)
                Ui.Click(frm, "btnAgr")
            End Using
            Assert.Empty(Fallas)
            ' Group 009 now holds only the employee that was added, so one address comes back.
            Assert.Equal({"ana@correo.example"}, Destinatarios(frm))
            ' El menú del grid inserta el grupo también con un miembro sin nombre ni correo.
            bd.Ejecuta("BDOpe", "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Gpo) VALUES ('00003', '009')")
            Using CorreoTests.EligeGrupo("Agregados")
                Ui.Click(frm, "cmsInsAgr")
            End Using
            Assert.Empty(Fallas)
            ' Destinatarios turns the NULL e-mail into an empty string, so the second entry is "".
            Assert.Equal({"ana@correo.example", ""}, Destinatarios(frm))
        Finally
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each row gives the menu, the lookup form, the name to filter by, the row to pick and the
    ''' expected address. The last row uses no filter and picks row 1, which is expected to hold
    ''' Cliente Dos.
    ''' </summary>
    <Theory>
    <InlineData("cmsInsprv", "frmMail_ConPrv", "Proveedor Uno", 0, "prv@correo.example")>
    <InlineData("cmsInsOtr", "frmMail_ConOtr", "Otro Uno", 0, "otro@correo.example")>
    <InlineData("EmpleadosToolStripMenuItem", "frmMail_ConEmp", "Ana", 0, "ana@correo.example")>
    <InlineData("SociosToolStripMenuItem", "frmMail_ConSoc", "Socio Uno", 0, "socio@correo.example")>
    <InlineData("cmsInsCli", "frmMail_ConCli", "", 1, "dos@correo.example")>
    Public Sub LaConsultaRegresaLaClaveYSuCorreoEntraALosDestinatarios(menu As String, forma As String, nombre As String, renglon As Integer, correo As String)
        Dim frm = AbrirChkUno()
        Try
            ' tras un nombre que no halla nada
            Using AlAbrir(forma, Sub(f)
                                     Pon(f, "txtNombre", "[Z*") ' LIKE wildcards, taken as text
                                     Pon(f, "txtNombre", "Zzz")
                                     Ui.Click(f, "grdCli") ' the emptied grid: a click and a double click do nothing
                                     Ui.Call(f, "grdCli_DoubleClick", f, EventArgs.Empty)
                                     Pon(f, "txtNombre", nombre)
                                     ' The chosen row is set first, because the double-click
                                     ' handler works on the grid's current row.
                                     DirectCast(Ui.Field(f, "grdCli"), DataGrid).CurrentRowIndex = renglon
                                     Ui.Call(f, "grdCli_DoubleClick", f, EventArgs.Empty)
                                 End Sub)
                Ui.Click(frm, menu)
            End Using
            Assert.Empty(Fallas)
            ' Each test opens a new chkUno, so the grid holds only the address that was picked.
            Assert.Equal({correo}, Destinatarios(frm))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub LaClaveLibreDeOtrosLlegaSinLosDatosDelRegistroLeido()
        ' Key 00001 already exists. cmaAsiCli must swap it for a free key without bringing over
        ' that record's e-mail.
        Dim leido = EnAltaDeOtros(Function(f)
                                      Pon(f, "txtCve", "00001")
                                      Ui.Click(f, "cmaAsiCli")
                                      Return Texto(f, "txtCve") & " " & Texto(f, "txtEma")
                                  End Function)
        ' Key and e-mail are joined with a space, so "00002 " means key 00002 and an empty e-mail.
        Assert.Equal("00002 ", leido)
    End Sub

    <Fact>
    Public Sub LaConsultaDeZonasDaLaClaveALaAltaDeOtros()
        ' The zone lookup opens from inside the Alta de Otros modal. The outer timer has already
        ' stopped, and this inner timer fires inside the nested modal loop.
        Dim zona = EnAltaDeOtros(Function(f)
                                     Pon(f, "txtCve", "00007")
                                     Using AlAbrir("frmMail_ConZon", Sub(z)
                                                                         Pon(z, "txtNombre", "[Z*")
                                                                         Pon(z, "txtNombre", "Zzz")
                                                                         Ui.Click(z, "grdGpo")
                                                                         Pon(z, "txtNombre", "Zona")
                                                                         DirectCast(Ui.Field(z, "grdGpo"), DataGrid).CurrentRowIndex = 0
                                                                         Ui.Call(z, "grdGpo_DoubleClick", z, EventArgs.Empty)
                                                                     End Sub)
                                         Ui.Click(f, "smiConZon")
                                     End Using
                                     Return Texto(f, "txtZon") & " " & Texto(f, "lblZon")
                                 End Function)
        ' The key comes back in txtZon and its description in lblZon, matching the seeded zone
        ' 010.
        Assert.Equal("010 Zona Centro", zona)
    End Sub

    ''' <summary>
    ''' Abre Altas > Otros desde chkUno, hace lo que pide <paramref name="accion"/> y da lo que
    ''' ésta lee antes de cerrar la forma; ninguna falla en el camino.
    ''' </summary>
    Private Function EnAltaDeOtros(accion As Func(Of Form, String)) As String
        ' The form is disposed before returning, and Fallas is checked before that, so a failure
        ' inside the action is never lost.
        Dim frm = AbrirChkUno()
        Dim leido As String = Nothing
        Try
            Using AlAbrir("frmMail_AltOtr", Sub(f)
                                                leido = accion(f)
                                                f.Close()
                                            End Sub)
                Ui.Click(frm, "mnuAltOtr")
            End Using
            Assert.Empty(Fallas)
        Finally
            frm.Dispose()
        End Try
        Return leido
    End Function

    <Fact>
    Public Sub ElReporteDeClientesMuestraSusRenglones()
        Dim frm = AbrirChkUno()
        Dim reporte As String = Nothing
        Try
            ' This timer is not in a Using because it must still be polling while the client
            ' lookup opens the report. It is disposed by hand once the outer Click returns.
            Dim visor = AlAbrir("frmMail_ImpReportes", Sub(r)
                                                           ' The viewer's text is taken from the first
                                                           ' non-empty TextBox found inside it.
                                                           reporte = TextoDe(Ui.Field(r, "CrystalReportViewer1"))
                                                           r.Close()
                                                       End Sub)
            Using AlAbrir("frmMail_ConCli", Sub(f)
                                                Ui.Click(f, "tsImprimir")
                                                f.Close()
                                            End Sub)
                Ui.Click(frm, "mnuRepCli")
            End Using
            visor.Dispose()
            Assert.Empty(Fallas)
            Assert.Contains("cyrMailCli.rpt", reporte)
            Assert.Contains("Cliente Uno", reporte)
            Assert.Contains("tres@correo.example", reporte)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub BorrarCorreosEnviadosVaciaElRegistroYDejaSuMarca()
        Dim frm = AbrirChkUno()
        ' -1 makes the assertion fail if the action never ran.
        Dim renglones As Integer = -1
        Try
            ' Con el registro vacío la consulta abre sin mensaje de error.
            bd.Ejecuta("BDOpe", "DELETE FROM OpeEnv")
            Using AlAbrir("frmMail_ConEnv", Sub(f) f.Close())
                Ui.Click(frm, "mnuRepCorEnv")
            End Using
            Assert.Empty(Ui.Messages)
            bd.Ejecuta("BDOpe", "INSERT INTO OpeEnv VALUES ('20260101', '0', '00000', 'Correo masivo - MelleZo', 'Enviados 3 correos, y 0 adjuntos', 'A', 'B')",
                       "INSERT INTO OpeEnv VALUES ('20260102', '0', '00000', 'Correo masivo - MelleZo', 'Enviados 4 correos, y 0 adjuntos', 'C', 'D')")
            Using AlAbrir("frmMail_ConEnv", Sub(f)
                                                Pon(f, "txtNombre", "Zzz")
                                                ' Clicking the grid after a filter that matches
                                                ' nothing must not fail.
                                                Ui.Click(f, "grdPrv")
                                                Pon(f, "txtNombre", "")
                                                ' chkBor has to be checked, or tsbBorrar does not
                                                ' clear the log.
                                                DirectCast(Ui.Field(f, "chkBor"), CheckBox).Checked = True
                                                Ui.Click(f, "tsbBorrar")
                                                ' The member comes back as Object, so Count is
                                                ' resolved at run time; after clearing, one row is
                                                ' left.
                                                renglones = Ui.Field(f, "davPrv").Count
                                                f.Close()
                                            End Sub)
                Ui.Click(frm, "mnuRepCorEnv")
            End Using
            Assert.Empty(Fallas)
            Assert.Equal(1, renglones)
            ' The only row left is the mark written by the delete, with "BORRAR CORREOS ENVIADOS"
            ' as its subject.
            Assert.Equal("BORRAR CORREOS ENVIADOS", bd.Valor("BDOpe", "SELECT OpeEnv_Asu FROM OpeEnv").ToString().Trim())
            Assert.Equal(1, CInt(bd.Valor("BDOpe", "SELECT COUNT(*) FROM OpeEnv")))
        Finally
            frm.Dispose()
        End Try
    End Sub

    Private Shared Function TextoDe(c As Control) As String
        ' Depth first: a child's own text, if it is a non-empty TextBox, comes before anything
        ' inside that child. It returns "" when no TextBox has text.
        For Each h As Control In c.Controls
            If TypeOf h Is TextBox AndAlso h.Text <> "" Then Return h.Text
            Dim t = TextoDe(h)
            If t <> "" Then Return t
        Next
        Return ""
    End Function
End Class
