' Fills the form's audit panel with sales, collection and deposit totals. It opens cnnBDTot once,
' then repeats one pattern: put a SQL query in strTot, call Exhibe_Total, and sum one column of
' datTot with DataTable.Compute. When txtLoc is empty the queries cover every location; otherwise
' they are limited to that aLoc. The sums feed each other in a fixed order: collections, change
' and tips give net collected; PLU prefixes 91 to 99 give the deposit and document rows; cash in
' and out adjust 9-7; then come the sales and tax split, customers, cancellations and per-class
' sales with courtesy percentages. decTotVta, decTotIva, decTotAju and modDecIva are read but
' never assigned here, so they must hold values before this runs.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmMan_ConsultarVtasEmp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Computes every total and writes it to its label in one pass, and closes the connection when
    ''' done. Later blocks read variables set by earlier ones, so the sections cannot be reordered
    ''' freely.
    ''' </summary>
    Private Sub Exhibe_Totales()

        ' cnnBDTot stays open for all the queries below and is closed and disposed only at the end
        ' of the method.
        cnnBDTot.ConnectionString = modstrcnnBDAvt
        cnnBDTot.Open()

        ' An empty filter makes every Compute below sum all rows of datTot. strFiltro is not
        ' changed again in this method.
        strFiltro = ""

        ' An empty txtLoc means all locations; otherwise the typed value goes through PreparaStr
        ' and is compared with aLoc.
        If txtLoc.Text = "" Then
            strTot = "SELECT * FROM vwPag "
        Else
            strTot = "SELECT * FROM vwPag " + _
            "WHERE aLoc = " & PreparaStr(txtLoc.Text)
        End If

        ' Each block sets strTot before this call and reads datTot right after it, so every
        ' Compute sums the rows of the query just built.
        Exhibe_Total()

        Try
            ' With no rows, Compute returns DBNull, which cannot convert to a decimal, so the
            ' Catch turns an empty result into 0.
            decTotCob = datTot.Compute("SUM(aImp)", strFiltro)
        Catch exc As Exception
            decTotCob = 0
        End Try

        ' The "#,##0.00" pattern shows 1234.5 as "1,234.50".
        lblCob.Text = Format(decTotCob, "#,##0.00")

        If txtLoc.Text = "" Then
            strTot = "SELECT * FROM vwAudCta "
        Else
            strTot = "SELECT * FROM vwAudCta " + _
            "WHERE aLoc = " & PreparaStr(txtLoc.Text)
        End If

        Exhibe_Total()

        Try
            decTotCamb = datTot.Compute("SUM(aCam)", strFiltro)
        Catch exc As Exception
            decTotCamb = 0
        End Try

        lblCamb.Text = Format(decTotCamb, "#,##0.00")

        If txtLoc.Text = "" Then
            strTot = "SELECT * FROM vwPagos "
        Else
            strTot = "SELECT * FROM vwPagos " + _
            "WHERE aLoc = " & PreparaStr(txtLoc.Text)
        End If

        Exhibe_Total()

        Try
            decTotProp = datTot.Compute("SUM(aPro)", strFiltro)
        Catch exc As Exception
            decTotProp = 0
        End Try

        ' Tips are shown with the sign flipped, so 150 appears as "-150.00", while decTotProp
        ' itself stays positive for the subtractions below.
        lblProp.Text = Format(-1 * decTotProp, "#,##0.00")

        'CÁLCULO CLAVES
        'FÓRMULA TORVOVO --> COBRADO NETO (RECAUDADO DE CLIENTES) = COBRANZAS + CAMBIO - PROPINAS
        decCobNeto = (decTotCob + decTotCamb) - decTotProp
        ' Net collected is collections plus change minus tips: 1000 + 50 - 30 = 1020. The same
        ' value goes to two labels.
        lblCobNet.Text = Format(decCobNeto, "#,##0.00")
        lblCobradoNeto.Text = Format(decCobNeto, "#,##0.00")
        lblCortesias.Text = Format(decTotAju, "#,##0.00")
        ' Checked total adds decTotAju to net collected: 1020 + 20 = 1040.
        decTotComp = decCobNeto + decTotAju
        lblComp.Text = Format(decTotComp, "#,##0.00")
        'VENTAS TOTALES --> VENTAS NETAS + IMPUESTOS
        decVtaTot = decTotVta + decTotIva
        ' Total sales is net sales plus tax: 1000 + 160 = 1160.
        lblVentas.Text = Format(decVtaTot, "#,##0.00")
        lblComprobado.Text = Format(decTotComp, "#,##0.00")
        'ABIERTO --> VENTA TOTAL - TOTAL COMPROBADO
        decAbi = decVtaTot - decTotComp
        ' Open amount is total sales minus checked total: 1160 - 1040 = 120. A negative result is
        ' drawn in red.
        lblAbierto.Text = Format(decAbi, "#,##0.00")
        If decAbi < 0 Then
            lblAbierto.ForeColor = Color.Red
        Else
            lblAbierto.ForeColor = Color.Black
        End If


        '**************************************************************
        'RENGLÓN DEL 9-1
        If txtLoc.Text = "" Then
            ' The query groups per PLU and name and keeps only groups whose PLU starts with '91'.
            ' Summing aImp over those groups gives the category total.
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 2) = '91') " + _
            "ORDER BY AvtPlus_Plu"

        Else
            ' With a location, AvtPlus_Loc is added to the SELECT and GROUP BY so the HAVING
            ' clause can test it together with the prefix.
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp, " + _
            "AvtPlus_Loc AS aLoc " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc, " + _
            "AvtPlus_Loc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 2) = '91') " & _
            " AND (AvtPlus_Loc = " & _
            PreparaStr(txtLoc.Text) & _
            ") ORDER BY AvtPlus_Plu"


        End If
        Exhibe_Total()

        Try
            dec91 = datTot.Compute("SUM(aImp)", strFiltro)
        Catch exc As Exception
            dec91 = 0
        End Try

        ' The 9-1 row also takes in change and loses tips, the same way net collected does: 800 +
        ' 50 - 30 = 820.
        dec91 = (dec91 + decTotCamb) - decTotProp

        lbl91.Text = Format(dec91, "#,##0.00")

        'RENGLÓN DEL 9-2
        If txtLoc.Text = "" Then
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 2) = '92') " + _
            "ORDER BY AvtPlus_Plu"

        Else
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp, " + _
            "AvtPlus_Loc AS aLoc " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc, " + _
            "AvtPlus_Loc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 2) = '92') " & _
            " AND (AvtPlus_Loc = " & _
            PreparaStr(txtLoc.Text) & _
            ") ORDER BY AvtPlus_Plu"


        End If

        Exhibe_Total()

        Try
            dec92 = datTot.Compute("SUM(aImp)", strFiltro)
        Catch exc As Exception
            dec92 = 0
        End Try

        lbl92.Text = Format(dec92, "#,##0.00")

        'Dep = Valor el 9-1 + 9-2
        decDep = dec91 + dec92
        ' The deposit uses the adjusted 9-1 value, so change and tips are reflected in it.
        lblDep.Text = Format(decDep, "#,##0.00")

        'RENGLÓN DEL 9-3
        If txtLoc.Text = "" Then
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 2) = '93') " + _
            "ORDER BY AvtPlus_Plu"

        Else
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp, " + _
            "AvtPlus_Loc AS aLoc " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc, " + _
            "AvtPlus_Loc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 2) = '93') " & _
            " AND (AvtPlus_Loc = " & _
             PreparaStr(txtLoc.Text) & _
            ") ORDER BY AvtPlus_Plu"


        End If

        Exhibe_Total()

        Try
            dec93 = datTot.Compute("SUM(aImp)", strFiltro)
        Catch exc As Exception
            dec93 = 0
        End Try

        lbl93.Text = Format(dec93, "#,##0.00")

        'RENGLÓN DEL 9-7
        If txtLoc.Text = "" Then
            ' The two-character prefix '97' also matches the '971' and '973' PLUs summed
            ' separately below.
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 2) = '97') " + _
            "ORDER BY AvtPlus_Plu"

        Else
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp, " + _
            "AvtPlus_Loc AS aLoc " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc, " + _
            "AvtPlus_Loc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 2) = '97') " & _
             " AND (AvtPlus_Loc = " & _
             PreparaStr(txtLoc.Text) & _
            ") ORDER BY AvtPlus_Plu"


        End If

        Exhibe_Total()

        Try
            dec97 = datTot.Compute("SUM(aImp)", strFiltro)
        Catch exc As Exception
            dec97 = 0
        End Try

        lbl97.Text = Format(dec97, "#,##0.00")

        'ENTRADA DE EFECTIVO
        If txtLoc.Text = "" Then
            ' This uses a three-character prefix even though the grouping keeps the two-character
            ' category, so its rows are a subset of the 9-7 rows.
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 3) = '971') " + _
            "ORDER BY AvtPlus_Plu"

        Else
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp, " + _
            "AvtPlus_Loc AS aLoc " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc, " + _
            "AvtPlus_Loc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 3) = '971') " & _
             " AND (AvtPlus_Loc = " & _
            PreparaStr(txtLoc.Text) & _
            ") ORDER BY AvtPlus_Plu"

        End If

        Exhibe_Total()

        Try
            modDecEntEfe = datTot.Compute("SUM(aImp)", strFiltro)
        Catch exc As Exception
            modDecEntEfe = 0
        End Try

        lblEntEfe.Text = Format(modDecEntEfe, "#,##0.00")

        'SALIDA DE EFECTIVO
        If txtLoc.Text = "" Then
            ' Same query as the cash-in block, with the '973' prefix.
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 3) = '973') " + _
            "ORDER BY AvtPlus_Plu"

        Else
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp, " + _
            "AvtPlus_Loc AS aLoc " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc, " + _
            "AvtPlus_Loc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 3) = '973') " & _
            " AND (AvtPlus_Loc = " & _
            PreparaStr(txtLoc.Text) & _
            ") ORDER BY AvtPlus_Plu"

        End If

        Exhibe_Total()

        Try
            modDecSalEfe = datTot.Compute("SUM(aImp)", strFiltro)
        Catch exc As Exception
            modDecSalEfe = 0
        End Try

        lblSalEfe.Text = Format(modDecSalEfe, "#,##0.00")

        'Al 9-7 debemos restarle las ENTRADAS EN EFECTIVO, que hariá salidas y sumarle las salidas de efectivo, que hariá entradas
        dec97 = dec97 - (modDecEntEfe + modDecSalEfe)
        lbl97.Text = Format(dec97, "#,##0.00")

        'SUBTOTAL ENTRADA Y SALIDA DE EFECTIVO
        decTotEntSalEfe = modDecEntEfe + modDecSalEfe
        ' The subtotal removed from 9-7 is added back into the checked total further down.
        lblTotEntSal.Text = Format(decTotEntSalEfe, "#,##0.00")

        '9-8
        If txtLoc.Text = "" Then
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 2) = '98') " + _
            "ORDER BY AvtPlus_Plu"
        Else
            ' With a location the query returns the '98' rows for that aLoc only.
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp, " + _
            "AvtPlus_Loc AS aLoc " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc, " + _
            "AvtPlus_Loc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 2) = '98') " & _
            " AND (AvtPlus_Loc = " & _
             PreparaStr(txtLoc.Text) & _
            ") ORDER BY AvtPlus_Plu"
        End If

        Exhibe_Total()

        Try
            dec98 = datTot.Compute("SUM(aImp)", strFiltro)
        Catch exc As Exception
            dec98 = 0
        End Try

        lbl98.Text = Format(dec98, "#,##0.00")

        '9-9
        If txtLoc.Text = "" Then
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 2) = '99') " + _
            "ORDER BY AvtPlus_Plu"

        Else
            ' With a location the query returns the '99' rows for that aLoc only.
            strTot = "SELECT AvtPlus_Plu AS aPlu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2) AS aCat, " + _
            "AvtPlus_Noc AS aNoc, " + _
            "SUM(AvtPlus_Can) AS aCan, " + _
            "SUM(AvtPlus_Imp) AS aImp, " + _
            "AvtPlus_Loc AS aLoc " + _
            "FROM AvtPlus " + _
            "GROUP BY AvtPlus_Plu, " + _
            "SUBSTRING(AvtPlus_Plu, 1, 2), " + _
            "AvtPlus_Noc, " + _
            "AvtPlus_Loc " + _
            "HAVING (SUBSTRING(AvtPlus_Plu, 1, 2) = '99') " & _
             " AND (AvtPlus_Loc = " & _
              PreparaStr(txtLoc.Text) & _
            ") ORDER BY AvtPlus_Plu"
        End If

        Exhibe_Total()

        Try
            dec99 = datTot.Compute("SUM(aImp)", strFiltro)
        Catch exc As Exception
            dec99 = 0
        End Try


        lbl99.Text = Format(dec99, "#,##0.00")


        ' The document total leaves out 9-1 and 9-2, which are already in decDep.
        decTotDoc = dec93 + dec97 + dec98 + dec99
        lblDoc.Text = Format(decTotDoc, "#,##0.00")

        ' Net collected here equals deposit plus documents: 1200 + 300 = 1500.
        decCobNet = decDep + decTotDoc
        lblCobNeto.Text = Format(decCobNet, "#,##0.00")

        ' Adding cash in and out restores what was removed from 9-7: 1500 + 140 = 1640.
        decTotComprobado = decCobNet + decTotEntSalEfe
        lblTotComp.Text = Format(decTotComprobado, "#,##0.00")


        ' Net sales is sales minus decTotAju.
        decVtaNeta = (decTotVta - decTotAju)
        lblVentaNeta.Text = Format(decVtaNeta, "#,##0.00")

        'VENTAS 
        If modIva = "1" Then
            'CON IVA
            decTotVenta = decVtaNeta
            decSubVenta = decTotVenta / (1 + (modDecIva / 100))
            decIvaVenta = decTotVenta - decSubVenta
        Else
            'SIN IVA
            decSubVenta = decVtaNeta
            decIvaVenta = decTotIva
            decTotVenta = decSubVenta + decIvaVenta
        End If


        ' This replaces the value written to lblVentaNeta above with the pre-tax amount.
        lblVentaNeta.Text = Format(decSubVenta, "#,##0.00")
        lblIvaTotal.Text = Format(decIvaVenta, "#,##0.00")
        lblVentaTotal.Text = Format(decTotVenta, "#,##0.00")


        If txtLoc.Text = "" Then
            ' vwAudCta is queried again here so aPer can be summed.
            strTot = "SELECT * FROM vwAudCta "
        Else
            strTot = "SELECT * FROM vwAudCta " + _
            "WHERE aLoc = " & PreparaStr(txtLoc.Text)
        End If

        Exhibe_Total()

        Try
            intCli = datTot.Compute("SUM(aPer)", strFiltro)
        Catch exc As Exception
            intCli = 0
        End Try

        lblCli.Text = Format(intCli, "#,##0")

        ' With no customers the average is set to 0 instead of dividing. Otherwise the
        ' tax-included total is used: 1160 / 40 = 29.00.
        If intCli = 0 Then
            decPrmCli = 0
        Else
            decPrmCli = decTotVenta / intCli
        End If

        lblPrmCli.Text = Format(decPrmCli, "#,##0.00")

        'CANCELADOS
        If txtLoc.Text = "" Then
            strTot = "SELECT * FROM vwVod "
        Else
            strTot = "SELECT * FROM vwVod " + _
            "WHERE aLoc = " & PreparaStr(txtLoc.Text)
        End If

        Exhibe_Total()

        Try
            decCanc = datTot.Compute("SUM(aImp)", strFiltro)
        Catch exc As Exception
            decCanc = 0
        End Try

        lblCanc.Text = Format(decCanc, "#,##0.00")

        'EXHIBIMOS EL (%) DE IVA
        lblPorcIva.Text = Format(modDecIva, "#0.00")

        ' The unfiltered and filtered cases read different views, and only the filtered view takes
        ' the aLoc condition.
        If txtLoc.Text = "" Then
            strTot = "SELECT * FROM vwVtaTotSup "
        Else
            strTot = "SELECT * FROM vwVtaTotSupLoc " + _
            "WHERE aLoc = " & PreparaStr(txtLoc.Text)
        End If

        Exhibe_Total()

        Try
            ' The aCan sum is kept in modTotPlu and is not shown by this method.
            modTotPlu = datTot.Compute("SUM(aCan)", strFiltro)
        Catch exc As Exception
            modTotPlu = 0
        End Try

        ' modNumLoc, not txtLoc, decides whether strVecSup comes straight from modVecSup or
        ' Leer_Loc runs instead.
        If modNumLoc = "" Then
            strVecSup = modVecSup
        Else
            Leer_Loc()
        End If


        ' The loop uses davPlu.Count as its bound but reads rows from dasPlu's "tabPlu" table by
        ' position. The class accumulators grow with +=, and this method never resets them to
        ' zero.
        Ventas_Por_Sup()
        Inicializa_Tipos()
        If davPlu.Count > 0 Then
            For intI = 0 To (davPlu.Count - 1)


                Try

                    dr1 = dasPlu.Tables("tabPlu").Rows(intI)

                    Try

                        ' A missing aCve becomes "", Val("") is 0, and Mid with a start of 0
                        ' throws. The outer Catch then shows the message and the row adds nothing.
                        strClave = dr1.Item("aCve").Trim

                    Catch exc As Exception

                        strClave = ""

                    End Try

                    Try

                        ' An unreadable aTot makes this row add 0 to its class but still lets aAju
                        ' be read.
                        decImpCat = dr1.Item("aTot")

                    Catch exc As Exception

                        decImpCat = 0

                    End Try

                    Try

                        decCort = dr1.Item("aAju")

                    Catch exc As Exception

                        ' A row whose aAju can't be read adds no courtesy, but its sales amount still counts.
                        decCort = 0

                    End Try

                    ' The character of strVecSup at the position given by aCve picks the class.
                    ' For example, aCve "3" with "01200" gives "2", which is class 3. Any other
                    ' character, or a position past the end, leaves the row out of every class.
                    Select Case Mid(strVecSup, Val(strClave), 1)
                        Case "0"
                            modDecCla1 += decImpCat
                            modDecCor1 += decCort
                        Case "1"
                            modDecCla2 += decImpCat
                            modDecCor2 += decCort
                        Case "2"
                            modDecCla3 += decImpCat
                            modDecCor3 += decCort
                        Case "3"
                            modDecCla4 += decImpCat
                            modDecCor4 += decCort
                        Case "4"
                            modDecCla5 += decImpCat
                            modDecCor5 += decCort
                    End Select

                Catch exc As Exception
                    ' A failing row shows its message in a box, and the loop continues with the
                    ' next row.
                    MessageBox.Show(exc.Message.ToString)
                End Try

            Next
        End If


        ' Class sales go to text boxes, while the courtesy amounts below go to labels.
        txtCla1.Text = Format(modDecCla1, "#,##0.00")
        txtCla2.Text = Format(modDecCla2, "#,##0.00")
        txtCla3.Text = Format(modDecCla3, "#,##0.00")
        txtCla4.Text = Format(modDecCla4, "#,##0.00")
        txtCla5.Text = Format(modDecCla5, "#,##0.00")

        lblCor1.Text = Format(modDecCor1, "#,##0.00")
        lblCor2.Text = Format(modDecCor2, "#,##0.00")
        lblCor3.Text = Format(modDecCor3, "#,##0.00")
        lblCor4.Text = Format(modDecCor4, "#,##0.00")
        lblCor5.Text = Format(modDecCor5, "#,##0.00")


        ' Each percentage is courtesy over sales plus courtesy: 100 / (900 + 100) * 100 = 10.0. A
        ' class with zero sales shows 0 even when it has courtesy.
        If modDecCla1 = 0 Then
            modDecPco1 = 0
        Else
            modDecPco1 = ((modDecCor1 / (modDecCla1 + modDecCor1)) * 100)
        End If

        If modDecCla2 = 0 Then
            modDecPco2 = 0
        Else
            modDecPco2 = ((modDecCor2 / (modDecCla2 + modDecCor2)) * 100)
        End If

        If modDecCla3 = 0 Then
            modDecPco3 = 0
        Else
            modDecPco3 = ((modDecCor3 / (modDecCla3 + modDecCor3)) * 100)
        End If

        If modDecCla4 = 0 Then
            modDecPco4 = 0
        Else
            modDecPco4 = ((modDecCor4 / (modDecCla4 + modDecCor4)) * 100)
        End If

        If modDecCla5 = 0 Then
            modDecPco5 = 0
        Else
            modDecPco5 = ((modDecCor5 / (modDecCla5 + modDecCor5)) * 100)
        End If

        lblPco1.Text = Format(modDecPco1, "#,##0.0")
        lblPco2.Text = Format(modDecPco2, "#,##0.0")
        lblPco3.Text = Format(modDecPco3, "#,##0.0")
        lblPco4.Text = Format(modDecPco4, "#,##0.0")
        lblPco5.Text = Format(modDecPco5, "#,##0.0")

        ' The grand totals add up the five class accumulators, so rows left out by the Select Case
        ' are not counted.
        decTotClaCon = modDecCla1 + modDecCla2 + modDecCla3 + modDecCla4 + modDecCla5
        decTotCor = modDecCor1 + modDecCor2 + modDecCor3 + modDecCor4 + modDecCor5

        lblTotClaCon.Text = Format(decTotClaCon, "#,##0.00")
        lblTotCor.Text = Format(decTotCor, "#,##0.00")

        ' Close and Dispose run only if every step before them finished without an uncaught
        ' exception.
        cnnBDTot.Close()
        cnnBDTot.Dispose()

    End Sub

End Class
