' Issue 15: installing a day's sale with frmMan_InstVta as the main window opens it ("Instalar
' venta"): BK03282009.zip (ORDER1.QUE, SALES, POS-B of four checks, a void, payments in several
' forms, three employees, a client in the POS's Sku catalog) from BDrive\ZBack2\ZBack.
Imports TorvoVo

''' <summary>
''' Installs the day's sale through frmMan_InstVta, opened from the toolbar of frmMan_ConsultarNota,
''' and checks the databases, messages and files it leaves.
''' </summary>
Public Class InstalarVentaTests

    ''' <summary>Opens IV from CN, picks the date and presses Grabar; waits until IV closes.</summary>
    Private Shared Sub Instala(cn As frmMan_ConsultarNota, fecha As Date, Optional cerrar As Boolean = False)
        Dim iv As frmMan_InstVta = Nothing
        ' The handler is armed before toolbar button 2 of frmMan_ConsultarNota opens the dialog;
        ' it sets the date and presses the dialog's button 2. With cerrar it waits up to 60
        ' seconds for a message containing "instalar dia", which the error text holds, and then
        ' closes the dialog itself.
        Ambiente.AlAbrir(Of frmMan_InstVta)(Sub(f)
                                                 iv = f
                                                 DirectCast(Ui.Field(f, "dtpFecha"), DateTimePicker).Value = fecha
                                                 Ambiente.Boton(f, 2)
                                                 If cerrar Then
                                                     Ambiente.Espera(Function() Ui.Messages.Any(Function(m) m.Contains("instalar dia")))
                                                     f.Close()
                                                 End If
                                             End Sub)
        Ambiente.Boton(cn, 2)
        Ambiente.Revisa()
    End Sub

    <Fact>
    Public Sub InstalaLaVentaDelDiaDesdeElBK()
        ' Without conVenta, BDAvt starts with no checks but with location 001 set; port 1433 lets
        ' the Sku database be reached by name.
        Using amb As New Ambiente(conVenta:=False, puerto:=1433)
            amb.PonerBK()
            Dim cn = Ui.Open(New frmMan_ConsultarNota())
            ' Servidor de la BD Sku del punto de venta (UrlSku.txt, que Instalar venta lee)
            Ui.Click(cn, "chkHabTxt")
            DirectCast(Ui.Field(cn, "txtUrl"), TextBox).Text = "127.0.0.1"
            DirectCast(Ui.Field(cn, "txtSvrVta"), TextBox).Text = "POSSVR"
            Ui.Click(cn, "btnUrlSku")
            Instala(cn, New Date(2009, 3, 28))

            Assert.Contains(Ui.Messages, Function(m) m.Contains("Venta del dia " & New Date(2009, 3, 28).ToShortDateString & " instalada"))
            Assert.DoesNotContain(Ui.Messages, Function(m) m.Contains("Error"))
            ' The ZIP yields 4 checks with subtotal 430, 13 PLU rows and voids of 35, the same
            ' amounts that ConsultarNotaTests reads.
            Assert.Equal(4, CInt(amb.Valor("SELECT COUNT(*) FROM AvtCta")))
            Assert.Equal(430D, CDec(amb.Valor("SELECT SUM(AvtCta_Car) FROM AvtCta")))
            Assert.Equal(13, CInt(amb.Valor("SELECT COUNT(*) FROM AvtPlus")))
            Assert.Equal(35D, CDec(amb.Valor("SELECT SUM(AvtVod_Imp) FROM AvtVod")))
            Assert.Equal("LUIS PEREZ", amb.Valor("SELECT AvtEmp_Nol FROM AvtEmp WHERE AvtEmp_Cve = '0002'").ToString.Trim)
            Assert.Equal("HOTEL MONTE ALBAN", amb.Valor("SELECT AvtCli_Nol FROM AvtCli WHERE AvtCli_Cve = '00000123'").ToString.Trim)
            Assert.Equal("20090328", amb.Valor("SELECT AvtPrm_UltFec FROM AvtPrm").ToString.Trim)
            ' Exactly one log row of type A is written to BDSeg.
            Assert.Equal(1, CInt(amb.Valor("SELECT COUNT(*) FROM SegBitacora WHERE SegBitacora_Tip = 'A'", "BDSeg")))

            DirectCast(Ui.Field(cn, "txtLoc"), TextBox).Text = ""
            Application.DoEvents()
            Assert.Equal("4", DirectCast(Ui.Field(cn, "lblReg"), Label).Text)
        End Using
    End Sub

    <Fact>
    Public Sub SinBKOSinLocalizacionNoInstalaYQuedaLaVentaAnterior()
        ' The default Ambiente already holds the test day, so a failed install must leave its 4
        ' checks, ORDER1.QUE and the POS-B file written here in place.
        Using amb As New Ambiente()
            File.WriteAllText(amb.Unidad & "/POS/POS-B", "POS-B del punto de venta")
            Dim cn = Ui.Open(New frmMan_ConsultarNota())
            ' No ZIP is placed for the day before, so the install fails.
            Instala(cn, New Date(2009, 3, 27), cerrar:=True)
            Assert.Contains(Ui.Messages, Function(m) m.Contains("Error al instalar dia " & New Date(2009, 3, 27).ToShortDateString))
            Assert.Equal(4, CInt(amb.Valor("SELECT COUNT(*) FROM AvtCta")))
            Assert.True(File.Exists(amb.Unidad & "/TrfAvt/ORDER1.QUE"))
            Assert.True(File.Exists(amb.Unidad & "/POS/POS-B"))

            ' With an empty location the form refuses to install; the timer closes frmMan_InstVta
            ' if it opens anyway, and it is stopped afterwards so it cannot act later.
            amb.Ejecuta("UPDATE AvtPrm SET AvtPrm_Loc = '' WHERE AvtPrm_Cve = '0001'")
            Dim cn2 = Ui.Open(New frmMan_ConsultarNota())
            Dim tmr = Ambiente.AlAbrir(Of frmMan_InstVta)(Sub(f) f.Close())
            Ambiente.Boton(cn2, 2)
            tmr.Stop()
            Ambiente.Revisa()
            Assert.Contains(Ui.Messages, Function(m) m.Contains("Debe asignar una localización"))
        End Using
    End Sub

End Class
