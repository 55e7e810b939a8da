' Builds a fixed-width text export of an accounting entry from the rows of the view davCdx. The
' export has a "P" header line, then one "M" line per document posting its total, then summary "M"
' lines on the opposite side for the per-concept subtotals, the VAT and two IEPS amounts. Totals
' live in form-level fields that Crear_ArchivoTxt resets, accumulates row by row, and then
' corrects before Ajustar_Poliza runs and the summary lines are written. Output goes through VB
' file number 1, opened at the start and closed at the end. cnnBDCre is open only around the
' per-row loop, where Leer_Cre is called.
Imports System.IO.Directory
Imports System.IO.File

Imports System.Data.SqlClient

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Crear_ArchivoTxt()

        ' intMax is set to the row count before Parametros_ProgressBar runs, and the loop below
        ' calls PerformStep once per row.
        intMax = davCdx.Count
        Call Parametros_ProgressBar()
        ' The output path is the folder strPathCnt plus the typed file name and the extension
        ' shown in lblExt.
        strArch = strPathCnt & "\" & txtArch.Text.Trim & lblExt.Text.Trim
        Try
            ' Any previous export with the same name is deleted first, so FileOpen in Output mode
            ' always starts a fresh file. A failure, such as the file not existing yet, is
            ' ignored.
            Kill(strArch)
        Catch ex As Exception

        End Try

        ' The grand totals are form fields, so they must be zeroed here or a second export would
        ' add to the first one's figures.
        decGSub = 0
        decGIva = 0
        For intI = 1 To 6
            decConc(intI) = 0
        Next
        Try
            ' File number 1 stays in use until the FileClose at the end. If opening fails, the
            ' method exits before the database connection is opened.
            FileOpen(1, strArch, OpenMode.Output)
        Catch ex As Exception
            Beep()
            MessageBox.Show(ex.ToString)
            Exit Sub
        End Try

        Try
            strFec5 = Format(dtpFec.Value.Date, "ddMMyyyy").ToString
        Catch ex As Exception
            strFec5 = Format(Now, "ddMMyyyy").ToString
        End Try

        If chkT.Checked = True Then
            ' When chkT is checked, the header date becomes a range: start month and day, end
            ' month and day, then the start year, each part zero-padded to two digits. For
            ' example, month 3 becomes "03".
            strFec5 = StrDup(2 - Len(dtpFechaIni.Value.Month.ToString.Trim), "0") & _
                        dtpFechaIni.Value.Month.ToString.Trim & _
                        StrDup(2 - Len(dtpFechaIni.Value.Day.ToString.Trim), "0") & _
                        dtpFechaIni.Value.Day.ToString.Trim & _
                        StrDup(2 - Len(dtpFechaFin.Value.Month.ToString.Trim), "0") & _
                        dtpFechaFin.Value.Month.ToString.Trim & _
                        StrDup(2 - Len(dtpFechaFin.Value.Day.ToString.Trim), "0") & _
                        dtpFechaFin.Value.Day.ToString.Trim & _
                        dtpFechaIni.Value.Year.ToString.Trim
        End If

        ' Header record: "P", the date text and the text of txtTip, each followed by a space.
        strLinea = "P "
        strLinea += strFec5 & " "
        strLinea += txtTip.Text & " "
        Try
            ' Print writes without a line terminator, and the PrintLine(1) that follows ends the
            ' record. Every record in this method follows that pairing.
            Print(1, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        PrintLine(1)

        ' The connection is opened once for the whole row loop, so Leer_Cre can use it for each
        ' document.
        cnnBDCre.ConnectionString = mstrcnnBDXml
        Try
            cnnBDCre.Open()
        Catch ex As Exception
            ' File number 1 is released, so the next export can open it again.
            FileClose(1)
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        End Try

        ' intDocs and decTotNieps are indexed 1 to 12, one slot per aSub1..aSub12 column.
        ' decTotNieps(n) collects the column total that later becomes summary line n.
        For intI = 1 To 12
            intDocs(intI) = 0
            decTotNieps(intI) = 0
        Next

        decDeb = 0 : decHab = 0

        decGIeps1 = 0
        decGIeps2 = 0
        decGTot = 0

        For intI = 0 To davCdx.Count - 1
            ' Advances the bar once per row, matching intMax set above.
            pBar1.PerformStep()
            strLinea = ""
            ' Every field below is read from view row intI, not through the grid: under Mono the
            ' grid can hold no rows after a filter that matched nothing was cleared, and its
            ' current row need not follow CurrentRowIndex.
            ' CInt followed by ToString drops leading zeros from the folio. A missing or
            ' non-numeric folio becomes an empty string.
            Try : strFac5 = CInt(davCdx(intI)("aFol")).ToString.Trim
            Catch ex As Exception : strFac5 = ""
            End Try
            ' ToShortDateString follows the current culture's short date format. A missing or
            ' invalid date is replaced by today.
            Try : strFec5 = CDate(davCdx(intI)("aFec")).ToShortDateString
            Catch ex As Exception : strFec5 = Now.ToShortDateString
            End Try
            ' A value that cannot be trimmed makes the Try fail, and the RFC falls back to empty.
            Try : strRfc5 = davCdx(intI)("aRfc").Trim
            Catch ex As Exception : strRfc5 = ""
            End Try
            ' Leer_Cre runs after strRfc5 has been read for this row and while cnnBDCre is open.
            Call Leer_Cre()
            Try : strNom5 = davCdx(intI)("aNom").Trim
            Catch ex As Exception : strNom5 = ""
            End Try
            Try : strTipComp = davCdx(intI)("aTipComp").Trim
            Catch ex As Exception : strTipComp = ""
            End Try
            ' Missing or unconvertible amounts count as 0, so a damaged row adds nothing to the
            ' totals.
            Try : decSubT = davCdx(intI)("aSub")
            Catch ex As Exception : decSubT = 0
            End Try
            Try : decIvaT = davCdx(intI)("aIva")
            Catch ex As Exception : decIvaT = 0
            End Try
            Try : decTotal = davCdx(intI)("aTot")
            Catch ex As Exception : decTotal = 0
            End Try
            Try : decSubNieps(1) = davCdx(intI)("aSub1")
            Catch ex As Exception : decSubNieps(1) = 0
            End Try
            ' Each column subtotal is added to its running total whatever the document type,
            ' unlike the sums below, which only count ingreso/I and egreso/E rows.
            decTotNieps(1) = decTotNieps(1) + decSubNieps(1)
            Try : decSubNieps(2) = davCdx(intI)("aSub2")
            Catch ex As Exception : decSubNieps(2) = 0
            End Try
            decTotNieps(2) = decTotNieps(2) + decSubNieps(2)
            Try : decSubNieps(3) = davCdx(intI)("aSub3")
            Catch ex As Exception : decSubNieps(3) = 0
            End Try
            decTotNieps(3) = decTotNieps(3) + decSubNieps(3)
            Try : decSubNieps(4) = davCdx(intI)("aSub4")
            Catch ex As Exception : decSubNieps(4) = 0
            End Try
            decTotNieps(4) = decTotNieps(4) + decSubNieps(4)
            Try : decSubNieps(5) = davCdx(intI)("aSub5")
            Catch ex As Exception : decSubNieps(5) = 0
            End Try
            decTotNieps(5) = decTotNieps(5) + decSubNieps(5)
            Try : decSubNieps(6) = davCdx(intI)("aSub6")
            Catch ex As Exception : decSubNieps(6) = 0
            End Try
            decTotNieps(6) = decTotNieps(6) + decSubNieps(6)
            Try : decSubNieps(7) = davCdx(intI)("aSub7")
            Catch ex As Exception : decSubNieps(7) = 0
            End Try
            decTotNieps(7) = decTotNieps(7) + decSubNieps(7)
            Try : decSubNieps(8) = davCdx(intI)("aSub8")
            Catch ex As Exception : decSubNieps(8) = 0
            End Try
            decTotNieps(8) = decTotNieps(8) + decSubNieps(8)
            Try : decSubNieps(9) = davCdx(intI)("aSub9")
            Catch ex As Exception : decSubNieps(9) = 0
            End Try
            decTotNieps(9) = decTotNieps(9) + decSubNieps(9)
            Try : decSubNieps(10) = davCdx(intI)("aSub10")
            Catch ex As Exception : decSubNieps(10) = 0
            End Try
            decTotNieps(10) = decTotNieps(10) + decSubNieps(10)
            Try : decSubNieps(11) = davCdx(intI)("aSub11")
            Catch ex As Exception : decSubNieps(11) = 0
            End Try
            decTotNieps(11) = decTotNieps(11) + decSubNieps(11)
            Try : decSubNieps(12) = davCdx(intI)("aSub12")
            Catch ex As Exception : decSubNieps(12) = 0
            End Try
            decTotNieps(12) = decTotNieps(12) + decSubNieps(12)
            Try : decTem1 = davCdx(intI)("aIeps1")
            Catch ex As Exception : decTem1 = 0
            End Try
            Try : decTem2 = davCdx(intI)("aIeps2")
            Catch ex As Exception : decTem2 = 0
            End Try
            ' Both document types add to the same IEPS totals. A row of any other type adds
            ' nothing to decGIeps1, decGIeps2, decGIeps, the VAT, the subtotal or the total.
            Select Case strTipComp
                Case "ingreso", "I"
                    decGIeps1 += decTem1
                    decGIeps2 += decTem2
                Case "egreso", "E"
                    decGIeps1 += decTem1
                    decGIeps2 += decTem2
            End Select
            Try : strUuid5 = davCdx(intI)("aUuid").Trim
            Catch ex As Exception : strUuid5 = ""
            End Try
            ' The exchange rate defaults to 1 when the column is missing or unreadable.
            Try : decTc = davCdx(intI)("aTca")
            Catch ex As Exception : decTc = 1
            End Try
            Try : strFp = davCdx(intI)("aFp").Trim
            Catch ex As Exception : strFp = ""
            End Try
            Try : strCon = davCdx(intI)("aCon").Trim
            Catch ex As Exception : strCon = ""
            End Try
            Try : decIeps = davCdx(intI)("aIeps")
            Catch ex As Exception : decIeps = 0
            End Try
            Select Case strTipComp
                Case "ingreso", "I"
                    decGIeps += decIeps
                Case "egreso", "E"
                    decGIeps += decIeps
            End Select
            Select Case strTipComp
                Case "ingreso", "I"
                    decGIva += decIvaT
                    decGSub += decSubT
                    decGTot += decTotal
                    decDeb += decTotal
                Case "egreso", "E"
                    decGIva += decIvaT
                    decGSub += decSubT
                    decGTot += decTotal
                    decDeb += decTotal
            End Select
            Select Case strTipComp
                Case "ingreso", "I"
                    For intJ = 1 To 12
                        If decSubNieps(intJ) > 0 Then
                            ' For each concept column with a positive amount, the document's
                            ' subtotal less its IEPS is added to that concept. For example, a
                            ' subtotal of 1000, IEPS of 80 and aSub1 of 500 adds 920 to
                            ' decConc(1).
                            decConc(intJ) = (decConc(intJ) + decSubT) - decIeps
                        End If
                    Next
                Case "egreso", "E"
                    For intJ = 1 To 12
                        If decSubNieps(intJ) > 0 Then
                            decConc(intJ) = (decConc(intJ) + decSubT) - decIeps
                        End If
                    Next
            End Select
            ' The total is formatted with two decimals and right-aligned in a 15-character column.
            ' For example, 1234.5 becomes "1234.50" preceded by 8 spaces. A value longer than 15
            ' characters makes StrDup fail, and the column is left blank.
            strTotal = Format(decTotal, "###0.00").ToString
            Try : strTotal = StrDup(15 - Len(strTotal.Trim), " ") & strTotal.Trim
            Catch ex As Exception : strTotal = StrDup(15, " ")
            End Try
            Select Case strTipComp
                Case "ingreso", "I"
                    ' The folio is zero-padded to 8 digits: 123 gives "FACTURA/00000123". A row
                    ' whose payment method matches an entry in strNumMp gets that entry's
                    ' description appended; all 10 slots are checked.
                    strDesc = "FACTURA/" & StrDup(8 - Len(strFac5), "0") & strFac5 & "  " & strFec5 & "  " & strNom5
                    For intX = 1 To 10
                        If strNumMp(intX) = strFp Then
                            strDesc += "  FORMA PAGO: " & strDesMp(intX)
                        End If
                    Next
                Case "egreso", "E"
                    strDesc = "NOTA CR/" & StrDup(8 - Len(strFac5), "0") & strFac5 & "  " & strFec5 & "  " & strNom5
            End Select
            ' The description column is exactly 150 characters: longer text is cut, shorter text
            ' is trimmed and padded on the right with spaces.
            If Len(strDesc.Trim) > 150 Then
                strDesc = Mid(strDesc, 1, 150)
            Else
                strDesc = strDesc.Trim & StrDup(150 - Len(strDesc.Trim), " ")
            End If
            ' From here the folio, RFC, UUID and exchange rate are padded to widths of 8, 13, 36
            ' and 15. The RFC and UUID are left-aligned; the folio and exchange rate are
            ' right-aligned.
            strFac5 = StrDup(8 - Len(strFac5), " ") & strFac5
            strRfc5 = strRfc5 & StrDup(13 - Len(strRfc5), " ")
            strUuid5 = strUuid5 & StrDup(36 - Len(strUuid5), " ")
            strTc = Format(decTc, "###0.00000").ToString
            Try : strTc = StrDup(15 - Len(strTc.Trim), " ") & strTc.Trim
            Catch ex As Exception : strTc = StrDup(15, " ")
            End Try
            ' The per-document account is strCtaContabCre when bolExisteCre is set, otherwise
            ' strCtaCnt(1). It is padded to 19 characters, or left blank if it is longer.
            If bolExisteCre Then
                strCtaContab = strCtaContabCre
            Else
                strCtaContab = strCtaCnt(1)
            End If
            Try : strCtaContab = strCtaContab.Trim & StrDup(19 - Len(strCtaContab.Trim), " ")
            Catch ex As Exception : strCtaContab = StrDup(19, " ")
            End Try
            ' Record layout: "M", the account, two 15-character amount columns, 8 blanks, the
            ' description, the RFC, the UUID and the exchange rate, separated by single spaces. An
            ' ingreso puts the total in the first amount column; an egreso puts it in the second.
            Try
                ' Consolidar en el Debe del Cargo a Clientes:
                strLinea = "M "
                strLinea += strCtaContab & " "
                Select Case strTipComp
                    Case "ingreso", "I"
                        strLinea += strTotal & " "
                        strLinea += (StrDup(15, " ")) & " "
                    Case "egreso", "E"
                        strLinea += (StrDup(15, " ")) & " "
                        strLinea += strTotal & " "
                End Select
                strLinea += StrDup(8, " ") & " "
                strLinea += strDesc & " "
                strLinea += strRfc5 & " "
                strLinea += strUuid5 & " "
                strLinea += strTc
            Catch ex As Exception
            End Try
            Try
                Print(1, strLinea)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            PrintLine(1)
        Next
        ' The connection is only needed for the per-row lookups, so it is released before the
        ' summary lines.
        cnnBDCre.Close() : cnnBDCre.Dispose()
        ' The summary lines take their debit or credit side from the type of document the grid
        ' shows (cmbTip), not from the last row.
        If cmbTip.SelectedIndex = 1 Then strTipComp = "E" Else strTipComp = "I"
        ' The VAT is forced to make subtotal plus VAT equal the total. For example, a subtotal of
        ' 1000, VAT of 159.99 and total of 1160 give a VAT of 160.00.
        If decGSub + decGIva <> decGTot Then
            decGIva = decGTot - decGSub
        End If
        ' Ajustar_Poliza runs after all per-document totals are accumulated and the VAT is
        ' corrected, and before any summary line is written.
        Call Ajustar_Poliza()
        ' Concepts 1 to 6 post to strCtaCnt(4) to strCtaCnt(9), and concepts 7 to 12 post to
        ' strCtaFil(4) to strCtaFil(9). The concept label from strDescConc is padded to 13
        ' characters.
        For intI = 1 To 12
            If intI < 7 Then
                Try : strCtaContab = strCtaCnt(intI + 3).Trim & StrDup(19 - Len(strCtaCnt(intI + 3).Trim), " ")
                Catch ex As Exception : strCtaContab = StrDup(19, " ")
                End Try
            Else
                Try : strCtaContab = strCtaFil(intI - 3).Trim & StrDup(19 - Len(strCtaFil(intI - 3).Trim), " ")
                Catch ex As Exception : strCtaContab = StrDup(19, " ")
                End Try
            End If
            Try : decImp = decTotNieps(intI)
            Catch ex As Exception : decImp = 0
            End Try
            strImp = Format(decImp, "###0.00").ToString
            Try : strImp = StrDup(15 - Len(strImp.Trim), " ") & strImp.Trim
            Catch ex As Exception : strImp = StrDup(15, " ")
            End Try
            Try : strDesc = strDescConc(intI).Trim & StrDup(13 - Len(strDescConc(intI).Trim), " ")
            Catch ex As Exception : strDesc = StrDup(13, " ")
            End Try
            Try : strDocs = (StrDup(5 - Len(intDocs(intI).ToString.Trim), " ")) & intDocs(intI).ToString.Trim
            Catch ex As Exception : strDocs = StrDup(5, " ")
            End Try
            strDesc = "FACTURACION DEL DIA " & strFec5 & "  " & strDesc
            If Len(strDesc.Trim) > 150 Then
                strDesc = Mid(strDesc, 1, 150)
            Else
                strDesc = strDesc.Trim & StrDup(150 - Len(strDesc.Trim), " ")
            End If
            ' Only concepts with a positive accumulated amount get a line, so unused columns
            ' produce nothing.
            If decImp > 0 Then
                Try
                    ' Consolidar en el Haber:
                    strLinea = "M "
                    strLinea += strCtaContab & " "
                    ' Summary lines take the side opposite to the per-document lines: for "I" the
                    ' amount goes in the second column, for "E" in the first.
                    Select Case strTipComp
                        Case "ingreso", "I"
                            strLinea += (StrDup(15, " ")) & " "
                            strLinea += strImp & " "
                        Case "egreso", "E"
                            strLinea += strImp & " "
                            strLinea += (StrDup(15, " ")) & " "
                    End Select
                    strLinea += StrDup(8, " ") & " "
                    strLinea += strDesc & " "
                    ' RFC and UUID columns are left blank, and the exchange rate is fixed at
                    ' 1.00000, right-aligned in the same 15-character width.
                    strLinea += StrDup(13, " ") & " "
                    strLinea += StrDup(36, " ") & " "
                    strLinea += "        1.00000"
                    Try
                        Print(1, strLinea)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                    PrintLine(1)
                Catch ex As Exception
                End Try
            End If
        Next
        ' Consolidamos el Haber:
        Try : strCtaContab = strCtaCnt(2).Trim & StrDup(19 - Len(strCtaCnt(2).Trim), " ")
        Catch ex As Exception : strCtaContab = StrDup(19, " ")
        End Try
        ' The VAT line posts the corrected decGIva to strCtaCnt(2). Its description carries the
        ' row count padded to 5 characters. No line is written when the VAT is zero or negative.
        strGIva = Format(decGIva, "###0.00").ToString
        Try : strGIva = StrDup(15 - Len(strGIva.Trim), " ") & strGIva.Trim
        Catch ex As Exception : strGIva = StrDup(15, " ")
        End Try
        Try : strDocs = (StrDup(5 - Len(davCdx.Count.ToString.Trim), " ")) & davCdx.Count.ToString.Trim
        Catch ex As Exception : strDocs = StrDup(5, " ")
        End Try
        strMsg = "IVA" & StrDup(10, " ")
        strDesc = "FACTURACION DEL DIA " & strFec5 & "  " & strMsg & " " & strDocs & " FACTURAS"
        If Len(strDesc.Trim) > 150 Then
            strDesc = Mid(strDesc, 1, 150)
        Else
            strDesc = strDesc.Trim & StrDup(150 - Len(strDesc.Trim), " ")
        End If
        If decGIva > 0 Then
            Try
                ' Consolidar en el Haber:
                strLinea = "M "
                strLinea += strCtaContab & " "
                Select Case strTipComp
                    Case "ingreso", "I"
                        strLinea += (StrDup(15, " ")) & " "
                        strLinea += strGIva & " "
                    Case "egreso", "E"
                        strLinea += strGIva & " "
                        strLinea += (StrDup(15, " ")) & " "
                End Select
                strLinea += StrDup(8, " ") & " "
                strLinea += strDesc & " "
                strLinea += StrDup(13, " ") & " "
                strLinea += StrDup(36, " ") & " "
                strLinea += "        1.00000"
            Catch ex As Exception
            End Try
            Try
                Print(1, strLinea)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            PrintLine(1)
        End If

        ' Consolidamos el Haber:
        Try : strCtaContab = strCtaCnt(3).Trim & StrDup(19 - Len(strCtaCnt(3).Trim), " ")
        Catch ex As Exception : strCtaContab = StrDup(19, " ")
        End Try
        ' Only strDesc built in this block carries into the IEPS loop below; the loop recomputes
        ' the account and amount for each of its lines.
        strGIeps = Format(decGIeps, "###0.00").ToString
        Try : strGIeps = StrDup(15 - Len(strGIeps.Trim), " ") & strGIeps.Trim
        Catch ex As Exception : strGIeps = StrDup(15, " ")
        End Try
        Try : strDocs = (StrDup(5 - Len(davCdx.Count.ToString.Trim), " ")) & davCdx.Count.ToString.Trim
        Catch ex As Exception : strDocs = StrDup(5, " ")
        End Try
        strMsg = "IEPS" & StrDup(9, " ")
        strDesc = "FACTURACION DEL DIA " & strFec5 & "  " & strMsg & " " & strDocs & " FACTURAS"
        If Len(strDesc.Trim) > 150 Then
            strDesc = Mid(strDesc, 1, 150)
        Else
            strDesc = strDesc.Trim & StrDup(150 - Len(strDesc.Trim), " ")
        End If
        ' Two IEPS lines are written: pass 1 posts decGIeps1 to strCtaCnt(3), and pass 2 posts
        ' decGIeps2 to strCtaFil(3). A pass whose amount is not positive writes nothing.
        For intI = 1 To 2
            Select Case intI
                Case 1
                    decGIeps = decGIeps1
                    Try : strCtaContab = strCtaCnt(3).Trim & StrDup(19 - Len(strCtaCnt(3).Trim), " ")
                    Catch ex As Exception : strCtaContab = StrDup(19, " ")
                    End Try
                Case 2
                    decGIeps = decGIeps2
                    Try : strCtaContab = strCtaFil(3).Trim & StrDup(19 - Len(strCtaFil(3).Trim), " ")
                    Catch ex As Exception : strCtaContab = StrDup(19, " ")
                    End Try
            End Select
            strGIeps = Format(decGIeps, "###0.00").ToString
            Try : strGIeps = StrDup(15 - Len(strGIeps.Trim), " ") & strGIeps.Trim
            Catch ex As Exception : strGIeps = StrDup(15, " ")
            End Try
            If decGIeps > 0 Then
                Try
                    ' Consolidar en el Haber:
                    strLinea = "M "
                    strLinea += strCtaContab & " "
                    Select Case strTipComp
                        Case "ingreso", "I"
                            strLinea += (StrDup(15, " ")) & " "
                            strLinea += strGIeps & " "
                        Case "egreso", "E"
                            strLinea += strGIeps & " "
                            strLinea += (StrDup(15, " ")) & " "
                    End Select
                    strLinea += StrDup(8, " ") & " "
                    strLinea += strDesc & " "
                    strLinea += StrDup(13, " ") & " "
                    strLinea += StrDup(36, " ") & " "
                    strLinea += "        1.00000"
                Catch ex As Exception
                End Try
                Try
                    Print(1, strLinea)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
                PrintLine(1)
            End If
        Next
        ' Closing file number 1 flushes the export and frees the number for the next run.
        FileClose(1)
        Try
            ' Moves the grid selection back to the first row. Any failure here, such as an empty
            ' grid, is ignored, since the file is already complete.
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
        Catch ex As Exception
        End Try
        pBar1.Visible = False
        Beep()
        ' Reports the folder and file name of the finished export.
        MessageBox.Show("Archivo creado en: " & Chr(13) & strPathCnt & "\", _
                "Archivo " & txtArch.Text.Trim & lblExt.Text.Trim & " creado...", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
