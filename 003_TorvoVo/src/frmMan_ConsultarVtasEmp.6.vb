' Loads a sales-by-employee report from SQL Server views into form-level DataSets and DataViews,
' binds two of them to grids, and then fills in and adjusts the rows before writing the totals to
' labels. Cargar_Grid drives the flow. It works on the rows Exhibe_grid left in dasPlu/davPlu,
' sets each row's share of decTotVta and its display name, then calls Calcular_Ajustes, which
' spreads each adjustment over the employee rows through Exhibe_Ajustes and Exhibe_Cta. For report
' 7 it finally calls Reasigna_Horas to move the figures onto the hourly view. The helpers pass
' data only through shared fields such as strClave, strPtr, strCve, decTotCta, dr1 and the loop
' counters, so they must run in this order. txtLoc chooses between an all-locations view and a
' location-filtered one.
Imports System.Data.SqlClient
Partial Public Class frmMan_ConsultarVtasEmp


    ''' <summary>
    ''' Reads the AvtLoc row whose key is modNumLoc and copies its columns into module-level fields.
    ''' Each column read has its own Try, so a null or wrongly typed column falls back to a default
    ''' and the other columns are still read. bolExisteRegistro ends True only when a row was
    ''' actually read.
    ''' </summary>
    Private Sub Leer_Loc()
        Try
            ' Eight "0" characters are the value strVecSup keeps when no row is found or column 10
            ' cannot be read.
            strVecSup = StrDup(8, "0")
            bolExisteRegistro = False
            cnnBDLoc.ConnectionString = modstrcnnBDAvt
            cnnBDLoc.Open()
            strLoc = "SELECT * FROM AvtLoc WHERE AvtLoc_Cve = @Loc"
            cmdLoc = New SqlCommand(strLoc, cnnBDLoc)
            cmdLoc.Parameters.AddWithValue("@Loc", CStr(modNumLoc))
            dapLoc.SelectCommand = New SqlCommand(strLoc, cnnBDLoc)
            dapLoc.SelectCommand.Parameters.AddWithValue("@Loc", CStr(modNumLoc))
            ' Only cmdLoc runs the query; the reader stays open until the Finally block closes it.
            DarLoc = cmdLoc.ExecuteReader()
            ' Only the first matching row is used, even if the key matches more than one.
            If (DarLoc.HasRows = True) AndAlso DarLoc.Read() Then
                Try
                    ' Columns are read by position from SELECT *, so this code depends on the
                    ' column order of AvtLoc.
                    modEmp0 = DarLoc.GetString(3).Trim()
                Catch ex As Exception
                    modEmp0 = ""
                End Try
                modEmp2 = modEmp0
                Try
                    modDom0 = DarLoc.GetString(4)
                Catch ex As Exception
                    modDom0 = ""
                End Try
                Try
                    modCol0 = DarLoc.GetString(5)
                Catch ex As Exception
                    modCol0 = ""
                End Try
                Try
                    modCiu0 = DarLoc.GetString(6)
                Catch ex As Exception
                    modCiu0 = ""
                End Try
                Try
                    modRfc0 = DarLoc.GetString(7)
                Catch ex As Exception
                    modRfc0 = ""
                End Try
                ' The city and the value read into modRfc0 are joined with three spaces, e.g.
                ' "Centro " and " X1" become "Centro   X1". modRfc0 is then cleared, so later code
                ' sees that value only inside modCiu0.
                modCiu0 = modCiu0.Trim + "   " + modRfc0.Trim
                modRfc0 = ""
                Try
                    strVecSup = DarLoc.GetString(10).Trim()
                Catch ex As Exception
                    strVecSup = StrDup(8, "0")
                End Try
                Try
                    ' GetDecimal throws when column 8 is null or is not decimal, and the Catch
                    ' turns that into 0.
                    modDecIvaLoc = DarLoc.GetDecimal(8)
                Catch ex As Exception
                    modDecIvaLoc = 0
                End Try
                Try
                    modIvaLoc = DarLoc.GetString(9).Trim()
                Catch ex As Exception
                    modIvaLoc = "0"
                End Try
                bolExisteRegistro = True
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())
        Finally
            ' Runs on success and on failure, so the command, reader and connection are released
            ' even when Open or ExecuteReader fails.
            cmdLoc.Dispose()
            dapLoc.Dispose()
            DarLoc.Close()
            cnnBDLoc.Close()
            cnnBDLoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' For report 27, loads either vwVtaTotSup or, when txtLoc has text, vwVtaTotSupLoc for that
    ''' location. The rows go into dasPlu/davPlu and are bound to grdPlu. Any other modRep value
    ''' leaves strPlu holding whatever query it held before.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDAvt.ConnectionString = modstrcnnBDAvt
            cnnBDAvt.Open()
            Select Case modRep
                Case 27 'Ventas Por Empleado Detalle
                    If txtLoc.Text = "" Then
                        strPlu = "SELECT * FROM vwVtaTotSup "
                    Else
                        strPlu = "SELECT * FROM vwVtaTotSupLoc WHERE aLoc = @aLoc"
                    End If
            End Select
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDAvt)
            ' The parameter is added in both cases; the unfiltered query just does not reference
            ' @aLoc.
            dapPlu.SelectCommand.Parameters.AddWithValue("@aLoc", txtLoc.Text)
            dasPlu = New DataSet()
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davPlu.AllowNew = False
                grdPlu.DataSource = davPlu
                ' The first row is selected only when the grid has a current row and the view is
                ' not empty.
                If grdPlu.CurrentRowIndex <> -1 AndAlso davPlu.Count > 0 Then
                    grdPlu.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cargar_Grid still reads rows through dasPlu and davPlu after this Finally has run.
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDAvt.Close()
            cnnBDAvt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as Exhibe_grid, but over vwAnt. The result stays in dasPlu2/datPlu2/davPlu2 and
    ''' is not bound to any grid.
    ''' </summary>
    Private Sub Exhibe_Plu2()
        Try
            cnnBDPlu2.ConnectionString = modstrcnnBDAvt
            cnnBDPlu2.Open()
            Select Case modRep
                Case 27 'Ventas Por Empleado Detalle
                    If txtLoc.Text = "" Then
                        strPlu2 = "SELECT * FROM vwAnt "
                    Else
                        strPlu2 = "SELECT * FROM vwAnt WHERE aLoc = @aLoc"
                    End If
            End Select
            dapPlu2.SelectCommand = New SqlCommand(strPlu2, cnnBDPlu2)
            dapPlu2.SelectCommand.Parameters.AddWithValue("@aLoc", txtLoc.Text)
            dasPlu2 = New DataSet()
            dapPlu2.Fill(dasPlu2, "tabPlu2")
            datPlu2 = dasPlu2.Tables("tabPlu2")
            If Not dasPlu2 Is Nothing Then
                davPlu2 = New DataView
                davPlu2 = dasPlu2.Tables("tabPlu2").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu2.Dispose()
            dasPlu2.Dispose()
            cnnBDPlu2.Close()
            cnnBDPlu2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the payment rows (vwPagosEmp, or vwPagosEmpLoc filtered by txtLoc) and binds them to
    ''' grdPag. The read-only setting and the first-row selection work as they do for grdPlu.
    ''' </summary>
    Private Sub Exhibe_Pagos()
        Try
            cnnBDPag.ConnectionString = modstrcnnBDAvt
            cnnBDPag.Open()
            Select Case modRep
                Case 27 'Ventas Por Empleado Detalle
                    If txtLoc.Text = "" Then
                        strPag = "SELECT * FROM vwPagosEmp "
                    Else
                        strPag = "SELECT * FROM vwPagosEmpLoc WHERE aLoc = @aLoc"
                    End If
            End Select
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDPag)
            dapPag.SelectCommand.Parameters.AddWithValue("@aLoc", txtLoc.Text)
            dasPag = New DataSet()
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")
            If Not dasPag Is Nothing Then
                davPag = New DataView
                davPag = dasPag.Tables("tabPag").DefaultView
                davPag.AllowNew = False
                grdPag.DataSource = davPag
                If grdPag.CurrentRowIndex <> -1 AndAlso davPag.Count > 0 Then
                    grdPag.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPag.Dispose()
            dasPag.Dispose()
            cnnBDPag.Close()
            cnnBDPag.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the query already held in strTot on cnnBDTot. Nothing here opens the connection;
    ''' DataAdapter.Fill opens a closed connection itself and closes it again afterwards.
    ''' </summary>
    Private Sub Exhibe_Total()
        Try
            dapTot.SelectCommand = New SqlCommand(strTot, cnnBDTot)
            dasTot = New DataSet()
            dapTot.Fill(dasTot, "tabTot")
            datTot = dasTot.Tables("tabTot")
            If Not dasTot Is Nothing Then
                davTot = New DataView
                davTot = dasTot.Tables("tabTot").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTot.Dispose()
            dasTot.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the adjustment rows from vwPlu94, filtered by location when txtLoc has text, then sums
    ''' their aImp into decTotAju under strFiltro.
    ''' </summary>
    Private Sub Exhibe_Ajustes()
        Try
            cnnBDAvtAju.ConnectionString = modstrcnnBDAvt
            cnnBDAvtAju.Open()
            If txtLoc.Text = "" Then
                strAju = "SELECT * FROM vwPlu94 "
            Else
                strAju = "SELECT * FROM vwPlu94 WHERE aLoc = @aLoc"
            End If
            dapAju.SelectCommand = New SqlCommand(strAju, cnnBDAvtAju)
            dapAju.SelectCommand.Parameters.AddWithValue("@aLoc", txtLoc.Text)
            dasAju = New DataSet()
            dapAju.Fill(dasAju, "tabAju")
            datAju = dasAju.Tables("tabAju")
            If Not dasAju Is Nothing Then
                davAju = New DataView
                davAju = dasAju.Tables("tabAju").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDAvtAju.Close()
            cnnBDAvtAju.Dispose()
        End Try
        ' This second Try runs even when the load failed. Any failure of the sum, such as a DBNull
        ' result from an empty table, leaves decTotAju at 0.
        Try
            decTotAju = datAju.Compute("SUM(aImp)", strFiltro)
        Catch exc As Exception
            decTotAju = 0
        End Try

    End Sub
    ''' <summary>
    ''' Loads the hourly view vwVtaTotHor with no location filter; Reasigna_Horas uses it.
    ''' </summary>
    Private Sub Exhibe_Horario()
        Try
            cnnBDAvtHrs.ConnectionString = modstrcnnBDAvt
            cnnBDAvtHrs.Open()
            strHrs = "SELECT * FROM vwVtaTotHor "
            dapHrs.SelectCommand = New SqlCommand(strHrs, cnnBDAvtHrs)
            dasHrs = New DataSet()
            dapHrs.Fill(dasHrs, "tabHrs")
            datHrs = dasHrs.Tables("tabHrs")
            If Not dasHrs Is Nothing Then
                davHrs = New DataView
                davHrs = dasHrs.Tables("tabHrs").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDAvtHrs.Close()
            cnnBDAvtHrs.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills in each loaded employee row. aPor is the row's share of decTotVta, aTot starts equal
    ''' to aImp, and aNom comes from a lookup chosen by modRep. decTotVta is not set in this method,
    ''' so it must already hold the sales total when the loop divides by it.
    ''' </summary>
    Private Sub Cargar_Grid()
        Inicializa_Tipos()
        Calcular_Totales()
        If davPlu.Count > 0 Then
            ' Both lookup connections are opened once here, kept open for the whole loop, and
            ' closed after it.
            cnnBDAvtMro.ConnectionString = modstrcnnBDAvt
            cnnBDAvtMro.Open()
            cnnBDAvtHor.ConnectionString = modstrcnnBDAvt
            cnnBDAvtHor.Open()
            ' The loop counts the view but indexes the table's Rows. This works because no sort or
            ' filter is set on davPlu, so view positions match table positions.
            For intI = 0 To davPlu.Count - 1  'Para leer varios registros 
                Try
                    dr1 = dasPlu.Tables("tabPlu").Rows(intI)
                    Try
                        strClave = dr1.Item("aCve").Trim
                    Catch exc As Exception
                        strClave = ""
                    End Try
                    Try
                        decImpCat = dr1("aImp")
                    Catch exc As Exception
                        decImpCat = 0
                    End Try
                    ' Example: aImp 250 with decTotVta 1000 gives aPor 25. A zero total gives 0
                    ' instead of a division error.
                    If decTotVta <> 0 Then
                        dr1.Item("aPor") = (decImpCat / decTotVta) * 100
                    Else
                        dr1.Item("aPor") = 0
                    End If
                    dr1.Item("aTot") = decImpCat
                    ' strClave is left in a form field before each name lookup runs, and each
                    ' lookup leaves its result in its own field.
                    Select Case modRep
                        Case 5, 6 'Ventas Por Empleado con o sin Producto asociado sólo agrupados por Producto 
                            LeerNombre_Mesero()
                            dr1.Item("aNom") = strNomMro
                        Case 7 'Cuando hay asociado, cuando no hay daba error, ahora ya no necesita ir por Horas
                            LeerNombre_Hora()
                            dr1.Item("aNom") = strNomHor
                        Case Else
                            LeerNombre_Plu()
                            dr1.Item("aNom") = strNombre
                    End Select
                Catch exc3 As Exception
                    MessageBox.Show(exc3.Message.ToString())
                End Try
            Next
            cnnBDAvtMro.Close()
            cnnBDAvtMro.Dispose()
            cnnBDAvtHor.Close()
            cnnBDAvtHor.Dispose()
            ' Must run after the loop, because the loop resets aTot to aImp, and Calcular_Ajustes
            ' then lowers aTot by each row's accumulated adjustment.
            Calcular_Ajustes()
            ' The hourly rows are filled after the adjustments so they receive the adjusted aAju,
            ' aTot and aPaj values.
            If modRep = 7 Then
                Reasigna_Horas()
            End If
        Else
            ' A location without sales: its totals (zeros) reach the labels too.
            Calcular_Ajustes()
        End If
    End Sub
    ''' <summary>
    ''' For each hourly row, finds the employee rows with the same aCve and copies eight figure
    ''' columns onto it. It then makes davPlu point at the hourly view, so later readers of davPlu
    ''' see the hourly rows.
    ''' </summary>
    Private Sub Reasigna_Horas() 'Para pasar la Vta Real de cada Producto
        Exhibe_Horario()
        If davHrs.Count > 0 Then
            For intI = 0 To davHrs.Count - 1  'Para leer varios registros 
                Try
                    dr4 = dasHrs.Tables("tabHrs").Rows(intI)
                    Try
                        strClave = dr4.Item("aCve").Trim
                    Catch exc As Exception
                        strClave = ""
                    End Try
                    'Lee las Hrs
                    For intJ = 0 To davPlu.Count - 1  'Para leer varios registros 
                        Try
                            dr1 = dasPlu.Tables("tabPlu").Rows(intJ)
                            ' Only strClave is trimmed; the employee row's aCve is compared as
                            ' stored and must equal the trimmed key exactly.
                            If strClave.Trim = dr1.Item("aCve") Then
                                dr4.Item("aCta") = dr1.Item("aCta")
                                dr4.Item("aPlu") = dr1.Item("aPlu")
                                dr4.Item("aCan") = dr1.Item("aCan")
                                dr4.Item("aImp") = dr1.Item("aImp")
                                dr4.Item("aAju") = dr1.Item("aAju")
                                dr4.Item("aTot") = dr1.Item("aTot")
                                dr4.Item("aPor") = dr1.Item("aPor")
                                dr4.Item("aPaj") = dr1.Item("aPaj")
                            End If
                        Catch exc3 As Exception
                        End Try
                    Next
                Catch exc3 As Exception
                    MessageBox.Show(exc3.Message.ToString())
                End Try
            Next
            davPlu = davHrs  'Nuevo dataview ya con Vta Real
        End If
    End Sub
    ''' <summary>
    ''' Spreads each adjustment over the rows of its vwCtaTem group (aPtr) in proportion to their
    ''' amounts, and adds each share to the employee row with the same key. It then computes the
    ''' overall percentages and writes every total label.
    ''' </summary>
    Private Sub Calcular_Ajustes()
        Exhibe_Ajustes()
        If davAju.Count > 0 Then
            ' cnnBDAvtCta stays open for the whole loop because Exhibe_Cta queries on it without
            ' opening it.
            cnnBDAvtCta.ConnectionString = modstrcnnBDAvt
            cnnBDAvtCta.Open()
            For intJ = 0 To davAju.Count - 1  'Para leer varios registros 
                Try
                    dr2 = dasAju.Tables("tabAju").Rows(intJ)
                    Try
                        strPlu94 = dr2.Item("aPlu").Trim
                    Catch exc As Exception
                        strPlu94 = ""
                    End Try
                    Try
                        strPtr = dr2.Item("aPtr").Trim
                    Catch exc As Exception
                        strPtr = ""
                    End Try
                    Try
                        decAju = dr2.Item("aImp")
                    Catch exc As Exception
                        decAju = 0
                    End Try
                    Exhibe_Cta()
                    If davCta.Count > 0 Then
                        For intR = 0 To davCta.Count - 1  'Para leer varios registros 
                            Try
                                dr3 = dasCta.Tables("tabCta").Rows(intR)
                                Select Case modRep
                                    ' For any other report number, strCve keeps whatever value it
                                    ' held before.
                                    Case 27 'VtaEmpSup Detallado por Ticket
                                        Try
                                            strCve = dr3.Item("aCve").Trim
                                        Catch exc As Exception
                                            strCve = ""
                                        End Try
                                End Select
                                Try
                                    Try
                                        decImpCta = dr3.Item("aImp")
                                    Catch exc As Exception
                                        decImpCta = 0
                                    End Try
                                    ' Example: decAju 30 over group rows of 60 and 40 (decTotCta
                                    ' 100) adds 18 to one employee and 12 to the other.
                                    If decTotCta <> 0 Then
                                        decAjuCta = (decImpCta / decTotCta) * decAju
                                    Else
                                        decAjuCta = 0
                                    End If
                                    ' Stops at the first employee row whose aCve equals strCve.
                                    For intI = 0 To davPlu.Count - 1  'Para leer varios registros 
                                        dr1 = dasPlu.Tables("tabPlu").Rows(intI)
                                        If dr1.Item("aCve") = strCve Then
                                            ' A DBNull aAju is set to 0 first, because adding a
                                            ' number to DBNull would throw.
                                            If IsDBNull(dr1.Item("aAju")) Then dr1.Item("aAju") = 0
                                            dr1.Item("aAju") = dr1.Item("aAju") + decAjuCta 'Acumula
                                            Exit For
                                        End If
                                    Next
                                    ' Example: aAju 18 on aImp 200 gives aPaj 9 and aTot 182. A
                                    ' zero aImp gives aPaj 0 instead of a division error.
                                    If dr1.Item("aImp") = 0 Then
                                        dr1.Item("aPaj") = 0
                                    Else
                                        dr1.Item("aPaj") = (dr1.Item("aAju") / dr1.Item("aImp")) * 100
                                    End If
                                    dr1.Item("aTot") = dr1.Item("aImp") - dr1.Item("aAju")
                                Catch exc3 As Exception
                                    MessageBox.Show(exc3.Message.ToString())
                                End Try
                            Catch exc2 As Exception
                            End Try
                        Next
                    End If
                Catch exc3 As Exception
                    MessageBox.Show(exc3.Message.ToString())
                End Try
            Next
            cnnBDAvtCta.Close()
            cnnBDAvtCta.Dispose()
        End If
        ' Overall adjustment percentage, e.g. decTotAju 50 on decTotVta 1000 gives 5.0.
        If decTotVta = 0 Then
            decPor = 0
        Else
            decPor = (decTotAju / decTotVta) * 100
        End If
        ' "#,##0.00" groups thousands and keeps two decimals, e.g. 1234.5 shows as 1,234.50 with
        ' the current culture's separators.
        lblAju.Text = Format(decTotAju, "#,##0.00").ToString
        lblPor.Text = Format(decPor, "##0.0").ToString
        decTotVtaIva = decTotVta + decTotIva
        ' The net label is sales minus adjustments, while lblImp shows sales before adjustments.
        lblTot.Text = Format(decTotVta - decTotAju, "#,##0.00").ToString
        lblImp.Text = Format(decTotVta, "#,##0.00").ToString
        lblIva.Text = Format(decTotIva, "#,##0.00").ToString
        ' Total with tax is decTotVta + decTotIva. Adding decTotVtaAnt gives the grand total,
        ' which is also copied to modDecVtaTotal for use outside this form.
        decTotalVenta = decTotVta + decTotIva
        lblTotVta.Text = Format(decTotalVenta, "#,##0.00").ToString
        lblImpAnt.Text = Format(decTotVtaAnt, "#,##0.00").ToString
        modDecTotVtaAnt = decTotVtaAnt
        decVentaTotal = decTotalVenta + decTotVtaAnt
        modDecVtaTotal = decVentaTotal
        LblTotVenta.Text = Format(decVentaTotal, "#,##0.00").ToString
    End Sub
    ''' <summary>
    ''' Loads the vwCtaTem rows for the current strPtr into dasCta/davCta, then sums their aImp into
    ''' decTotCta, which Calcular_Ajustes uses as the divisor. It runs on the already-open
    ''' cnnBDAvtCta, so it must be called only while Calcular_Ajustes holds that connection open.
    ''' </summary>
    Private Sub Exhibe_Cta()
        Try
            strCta = "SELECT * FROM vwCtaTem" + _
            " WHERE aPtr = @aPtr"
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDAvtCta)
            dapCta.SelectCommand.Parameters.AddWithValue("@aPtr", strPtr)
            dasCta = New DataSet()
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")
            If Not dasCta Is Nothing Then
                davCta = New DataView
                davCta = dasCta.Tables("tabCta").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
        End Try
        ' Any failure of the sum leaves decTotCta at 0, and Calcular_Ajustes then gives every row
        ' of that group a share of 0.
        Try
            decTotCta = datCta.Compute("SUM(aImp)", strFiltro)
        Catch exc As Exception
            decTotCta = 0
        End Try
    End Sub
End Class
