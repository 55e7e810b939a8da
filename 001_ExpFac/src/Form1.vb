' Reads one CFDI invoice XML (version 3.2 or 3.3) from the path in strTxt and shows its main
' values on the form. Asignar_campos loads the file, reads the header attributes, then walks every
' cfdi:Concepto, sorts each into one of twelve buckets and adds its subtotal without IEPS, its
' IEPS and its IVA into form-level arrays, before reading the tax totals and retentions.
' Exhibe_campos only copies the resulting strings into labels, so it must run after
' Asignar_campos. Every XML lookup sits in its own Try, so a missing element or attribute gives
' "", "0.00" or 0 instead of an error.
Imports System.Data.Odbc
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.Xml

Partial Public Class Form1
    Inherits Form

#Region " Manejo de campos XML "

    ''' <summary>
    ''' Gets its results by position-based lookups: GetElementsByTagName(...).Item(n) returns
    ''' Nothing past the last element, and the following .Attributes access throws, which each Catch
    ''' turns into a default value. That is also how the concept loop finds its end.
    ''' </summary>
    Private Sub Asignar_campos()
#Region " Leer Elementos Del XML "

        ' Never changes from True. It serves as a Case label, so the second branch of each Select
        ' Case bolCtaFil is the one taken when bolCtaFil is True.
        Dim bolCtaExsFil As Boolean = True
        Dim Doc1 As New XmlDocument
        ' Nothing of the previous document is kept: an unknown version or a refused series leaves
        ' the fields empty.
        strSerie = "" : strFol = "" : strFec = "" : strTipComp = "" : strRfc = "" : strNomRec = "" : strUuid = "" : strFp = ""
        strSub = "0.00" : strIeps = "0.00" : strIva = "0.00" : strTot = "0.00" : strIvaRet = "0.00" : strIsrRet = "0.00"
        strDesc = "" : strDescOri = "" : strCon = "" : decIvaC = 0
        ' Resets the per-bucket arrays for each document. Indices 1 to 12 are the buckets and
        ' index 0 is never summed. decIepsX(1) and decIepsX(2) hold the IEPS of the False and True
        ' groups. intDocs is not reset here, so its counts carry over from one call to the next.
        ReDim decSubNieps(12) : ReDim decSubIeps(12) : ReDim decSubIva(12) : ReDim decIepsX(2)
        ' With no resolver, Load does not fetch external DTDs or entities that the file refers to.
        Doc1.XmlResolver = Nothing

        ' A failed load is ignored. The document stays empty, the version becomes "", no header
        ' field is read, and the concept loop ends on its first pass.
        Try
            Doc1.Load(strTxt)
        Catch ex As Exception
        End Try
        Try
            ' Version 3.2 names its attributes in lowercase, so "version" is tried first and
            ' "Version" (3.3) only when that gives nothing.
            strVer = Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("version").Value
        Catch ex As Exception
            strVer = ""
        End Try
        If strVer = "" Then
            Try
                strVer = Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("Version").Value
            Catch ex As Exception
                strVer = ""
            End Try
        End If

        ' Only "3.2" and "3.3" are read. Any other version leaves the header fields at the
        ' defaults set above.
        Select Case strVer
            Case "3.2"
                Try
                    strSerie = Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("serie").Value
                Catch ex As Exception
                    strSerie = ""
                End Try
                Try
                    strFol = Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("folio").Value
                Catch ex As Exception
                    strFol = ""
                End Try
                Try
                    ' CDate parses the attribute with the current culture, then Format rewrites
                    ' the date as dd/MM/yyyy. A value it cannot parse gives "".
                    strFec = Format(CDate(Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("fecha").Value), "dd/MM/yyyy").ToString
                Catch ex As Exception
                    strFec = ""
                End Try
                Try
                    strTipComp = Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("tipoDeComprobante").Value
                Catch ex As Exception
                    strTipComp = ""
                End Try
                Try
                    strRfc = Doc1.GetElementsByTagName("cfdi:Receptor").Item(0).Attributes("rfc").Value
                Catch ex As Exception
                    strRfc = ""
                End Try
                ' strRfc5 receives the receptor RFC just read, before Leer_Cre2 is called. The 3.3
                ' branch does the same.
                strRfc5 = strRfc
                Leer_Cre2()
                Try
                    strNomRec = Doc1.GetElementsByTagName("cfdi:Receptor").Item(0).Attributes("nombre").Value
                Catch ex As Exception
                    strNomRec = ""
                End Try
                Try
                    strUuid = Doc1.GetElementsByTagName("tfd:TimbreFiscalDigital").Item(0).Attributes("UUID").Value
                Catch ex As Exception
                    strUuid = ""
                End Try
                Try
                    ' The subtotal is shown with thousands separators and two decimals, so 1234.5
                    ' becomes "1,234.50".
                    strSub = Format(CDec(Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("subTotal").Value), "#,##0.00").ToString
                Catch ex As Exception
                    strSub = "0.00"
                End Try
            Case "3.3"
                Try
                    strSerie = Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("Serie").Value
                Catch ex As Exception
                    strSerie = ""
                End Try
                ' This check applies only to 3.3. When the series is rejected, the method exits
                ' here, and the remaining fields stay empty.
                Leer_Serie()
                If bolExisteSer = False Then
                    Beep()
                    MessageBox.Show("La serie " & strSerie & " del documento XML no existe", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                Try
                    strFp = Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("FormaPago").Value
                Catch ex As Exception
                    strFp = ""
                End Try
                Try
                    strFol = Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("Folio").Value
                Catch ex As Exception
                    strFol = ""
                End Try
                Try
                    strFec = Format(CDate(Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("Fecha").Value), "dd/MM/yyyy").ToString
                Catch ex As Exception
                    strFec = ""
                End Try
                Try
                    strTipComp = Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("TipoDeComprobante").Value
                Catch ex As Exception
                    strTipComp = ""
                End Try
                Try
                    strRfc = Doc1.GetElementsByTagName("cfdi:Receptor").Item(0).Attributes("Rfc").Value
                Catch ex As Exception
                    strRfc = ""
                End Try
                strRfc5 = strRfc
                Leer_Cre2()
                Try
                    strNomRec = Doc1.GetElementsByTagName("cfdi:Receptor").Item(0).Attributes("Nombre").Value
                Catch ex As Exception
                    strNomRec = ""
                End Try
                Try
                    strUuid = Doc1.GetElementsByTagName("tfd:TimbreFiscalDigital").Item(0).Attributes("UUID").Value
                Catch ex As Exception
                    strUuid = ""
                End Try
                Try
                    strSub = Format(CDec(Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("SubTotal").Value), "#,##0.00").ToString
                Catch ex As Exception
                    strSub = "0.00"
                End Try
        End Select

        ' intK is the index into cfdi:Concepto. The loop stops only when the description and the
        ' original description are both empty: past the last concept, on a concept without a
        ' description, or on the first pass when the version is unknown.
        bolSta = True
        intK = 0
        Do While bolSta = True
            Select Case strVer
                Case "3.2"
                    Try
                        strDesc = Doc1.GetElementsByTagName("cfdi:Concepto").Item(intK).Attributes("descripcion").Value
                    Catch ex As Exception
                        strDesc = ""
                    End Try
                    Try
                        ' The attribute string is converted to a decimal implicitly. A non-numeric
                        ' value throws and gives 0.
                        decCanC = Doc1.GetElementsByTagName("cfdi:Concepto").Item(intK).Attributes("cantidad").Value
                    Catch ex As Exception
                        decCanC = 0
                    End Try
                    Try
                        decImpC = Doc1.GetElementsByTagName("cfdi:Concepto").Item(intK).Attributes("importe").Value
                    Catch ex As Exception
                        decImpC = 0
                    End Try
                Case "3.3"
                    Try
                        strDesc = Doc1.GetElementsByTagName("cfdi:Concepto").Item(intK).Attributes("Descripcion").Value
                    Catch ex As Exception
                        strDesc = ""
                    End Try
                    ' The full text is kept so that a first word that comes out empty can be told
                    ' apart from a missing concept. For " ABC", InStr gives 1 and the trimmed
                    ' result is "", yet the loop goes on and the concept falls into the catch-all
                    ' bucket. The 3.2 branch never sets strDescOri, so there it stays "".
                    strDescOri = strDesc
                    intPc = InStr(1, strDesc, " ")
                    intLs = Len(strDesc)
                    Try
                        ' Keeps only the first word. For "LECHE ENTERA 1L", InStr gives 6 and
                        ' Remove(6, 9) leaves "LECHE ", which trims to "LECHE". A description with
                        ' no space is already one word and stays as it is.
                        If intPc > 0 Then strDesc = strDesc.Remove(InStr(1, strDesc, " "), Len(strDesc) - InStr(1, strDesc, " ")).Trim
                    Catch ex As Exception

                    End Try
                    Try
                        decCanC = Doc1.GetElementsByTagName("cfdi:Concepto").Item(intK).Attributes("Cantidad").Value
                    Catch ex As Exception
                        decCanC = 0
                    End Try
                    Try
                        decImpC = Doc1.GetElementsByTagName("cfdi:Concepto").Item(intK).Attributes("Importe").Value
                    Catch ex As Exception
                        decImpC = 0
                    End Try
                    If decImpC > 0 Then
                        Try
                            ' The IVA comes from the intK-th cfdi:Traslado in the whole document,
                            ' matched to the concept only by position. A concept whose importe is
                            ' zero or negative gets 0.
                            decIvaC = Doc1.GetElementsByTagName("cfdi:Traslado").Item(intK).Attributes("Importe").Value
                        Catch ex As Exception
                            decIvaC = 0
                        End Try
                    Else
                        decIvaC = 0
                    End If
            End Select
            ' intK moves forward before classification, so the next pass reads the next concept
            ' whatever bucket this one gets.
            intK += 1
            ' bolCtaFil chooses the group. False uses buckets 1 to 6 and True uses 7 to 12, the
            ' last of each being the catch-all for descriptions that match no strDescConc entry.
            ' The comparison is exact: on the first word for 3.3, on the whole description for
            ' 3.2.
            Select Case bolCtaFil
                Case False
                    Select Case strDesc
                        Case strDescConc(1)
                            strCon = "1"
                            intC = 1
                        Case strDescConc(2)
                            strCon = "2"
                            intC = 2
                        Case strDescConc(3)
                            strCon = "3"
                            intC = 3
                        Case strDescConc(4)
                            strCon = "4"
                            intC = 4
                        Case strDescConc(5)
                            strCon = "5"
                            intC = 5
                        ' An empty original as well means there is no concept left. intC = 0 skips
                        ' the accumulation below, and bolSta ends the loop.
                        Case ""
                            If strDescOri = "" Then
                                intC = 0
                                decCanC = 0
                                bolSta = False
                            Else
                                strCon = "6"
                                intC = 6
                            End If
                        Case Else
                            strCon = "6"
                            intC = 6
                    End Select
                Case bolCtaExsFil
                    Select Case strDesc
                        Case strDescConc(7)
                            strCon = "7"
                            intC = 7
                        Case strDescConc(8)
                            strCon = "8"
                            intC = 8
                        Case strDescConc(9)
                            strCon = "9"
                            intC = 9
                        Case strDescConc(10)
                            strCon = "10"
                            intC = 10
                        Case strDescConc(11)
                            strCon = "11"
                            intC = 11
                        Case ""
                            If strDescOri = "" Then
                                intC = 0
                                decCanC = 0
                                bolSta = False
                            Else
                                strCon = "12"
                                intC = 12
                            End If
                        Case Else
                            strCon = "12"
                            intC = 12
                    End Select
            End Select
            ' The previous concept's intC is overwritten in every branch above, so this test never
            ' accumulates a value twice.
            If intC > 0 Then
                Select Case bolCtaFil
                    Case False
                        ' Both groups read factors 4 to 9: intC+3 for buckets 1 to 6 and intC-3
                        ' for buckets 7 to 12. Bucket 1 and bucket 7 therefore share
                        ' decFacIeps(4). With a quantity of 10 and a factor of 0.35, the IEPS is
                        ' 3.50.
                        decIepsC = decCanC * decFacIeps(intC + 3)
                        ' Math.Round without a mode rounds a midpoint to the even digit, so 2.345
                        ' becomes 2.34 and 2.355 becomes 2.36.
                        decIepsC = Math.Round(decIepsC, 2)
                        decIepsX(1) += decIepsC
                    Case bolCtaExsFil
                        decIepsC = decCanC * decFacIeps(intC - 3)
                        decIepsC = Math.Round(decIepsC, 2)
                        decIepsX(2) += decIepsC
                End Select

                ' The amount without IEPS is the importe minus the IEPS: 100 - 3.50 = 96.50. When
                ' the IEPS is larger than the importe, the result is held at 0.
                decSubNIepsC = decImpC - decIepsC

                If decSubNIepsC < 0 Then
                    decSubNIepsC = 0
                End If
                ' Counts, per bucket, the concepts that carry a positive importe.
                If decImpC > 0 Then
                    intDocs(intC) += 1
                End If

                ' Only income and expense documents ("ingreso"/"egreso" in 3.2, "I"/"E" in 3.3)
                ' add to the subtotal without IEPS. Concepts of any other type still add their
                ' IEPS and IVA below.
                Select Case strVer
                    Case "3.2"
                        Select Case strTipComp
                            Case "ingreso"
                                decSubNieps(intC) += decSubNIepsC
                            Case "egreso"
                                decSubNieps(intC) += decSubNIepsC
                        End Select
                    Case "3.3"
                        Select Case strTipComp
                            Case "I"
                                decSubNieps(intC) += decSubNIepsC
                            Case "E"
                                decSubNieps(intC) += decSubNIepsC
                                decSubNieps(intC) = Math.Abs(decSubNieps(intC))
                        End Select
                End Select

                ' These per-bucket sums become the IEPS and IVA totals of a 3.3 document after the
                ' loop.
                decSubIeps(intC) += decIepsC
                decSubIva(intC) += decIvaC
            End If

        Loop

        ' Document-level taxes are read after the loop because 3.3 derives them from the bucket
        ' sums.
        Select Case strVer
            Case "3.2"
                Try
                    strNomImp = Doc1.GetElementsByTagName("cfdi:Traslado").Item(0).Attributes("impuesto").Value
                Catch ex As Exception
                    strNomImp = ""
                End Try
                ' Version 3.2 expects at most two cfdi:Traslado elements. If the first one is IVA,
                ' the second is IEPS, and otherwise the roles are swapped. A missing second
                ' element gives "0.00".
                If strNomImp = "IVA" Then
                    Try
                        strIva = Format(CDec(Doc1.GetElementsByTagName("cfdi:Traslado").Item(0).Attributes("importe").Value), "#,##0.00").ToString
                    Catch ex As Exception
                        strIva = "0.00"
                    End Try
                    Try
                        strIeps = Format(CDec(Doc1.GetElementsByTagName("cfdi:Traslado").Item(1).Attributes("importe").Value), "#,##0.00").ToString
                    Catch ex As Exception
                        strIeps = "0.00"
                    End Try
                Else
                    Try
                        strIeps = Format(CDec(Doc1.GetElementsByTagName("cfdi:Traslado").Item(0).Attributes("importe").Value), "#,##0.00").ToString
                    Catch ex As Exception
                        strIeps = "0.00"
                    End Try
                    Try
                        strIva = Format(CDec(Doc1.GetElementsByTagName("cfdi:Traslado").Item(1).Attributes("importe").Value), "#,##0.00").ToString
                    Catch ex As Exception
                        strIva = "0.00"
                    End Try
                End If
                Try
                    strTot = Format(CDec(Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("total").Value), "#,##0.00").ToString
                Catch ex As Exception
                    strTot = "0.00"
                End Try
                ' The retentions follow the same two-position rule, this time splitting IVA and
                ' ISR.
                Try
                    strNomImp = Doc1.GetElementsByTagName("cfdi:Retencion").Item(0).Attributes("impuesto").Value
                Catch ex As Exception
                    strNomImp = ""
                End Try
                If strNomImp = "IVA" Then
                    Try
                        strIvaRet = Format(CDec(Doc1.GetElementsByTagName("cfdi:Retencion").Item(0).Attributes("importe").Value), "#,##0.00").ToString
                    Catch ex As Exception
                        strIvaRet = "0.00"
                    End Try
                    Try
                        strIsrRet = Format(CDec(Doc1.GetElementsByTagName("cfdi:Retencion").Item(1).Attributes("importe").Value), "#,##0.00").ToString
                    Catch ex As Exception
                        strIsrRet = "0.00"
                    End Try
                Else
                    Try
                        strIsrRet = Format(CDec(Doc1.GetElementsByTagName("cfdi:Retencion").Item(0).Attributes("importe").Value), "#,##0.00").ToString
                    Catch ex As Exception
                        strIsrRet = "0.00"
                    End Try
                    Try
                        strIvaRet = Format(CDec(Doc1.GetElementsByTagName("cfdi:Retencion").Item(1).Attributes("importe").Value), "#,##0.00").ToString
                    Catch ex As Exception
                        strIvaRet = "0.00"
                    End Try
                End If
            Case "3.3"
                Try
                    strNomImp = Doc1.GetElementsByTagName("cfdi:Traslado").Item(0).Attributes("Impuesto").Value
                Catch ex As Exception
                    strNomImp = ""
                End Try
                If strNomImp = "002" Then
                End If

                ' For 3.3 the IEPS shown is the sum of buckets 1 to 12 from the loop, not an
                ' amount read from the document. Buckets holding 3.50 and 1.20 give "4.70".
                decIepsC = 0
                For intI = 1 To 12
                    decIepsC += decSubIeps(intI)
                Next
                strIeps = Format(CDec(decIepsC), "#,##0.00").ToString

                ' decIvaC is reused here as the accumulator, so its last per-concept value is
                ' discarded.
                decIvaC = 0
                For intI = 1 To 12
                    decIvaC += decSubIva(intI)
                Next
                strIva = Format(CDec(decIvaC), "#,##0.00").ToString

                Try
                    strTot = Format(CDec(Doc1.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("Total").Value), "#,##0.00").ToString
                Catch ex As Exception
                    strTot = "0.00"
                End Try
                Try
                    strNomImp = Doc1.GetElementsByTagName("cfdi:Retencion").Item(0).Attributes("Impuesto").Value
                Catch ex As Exception
                    strNomImp = ""
                End Try
                ' When the first retention's Impuesto is "002", element 0 goes to strIvaRet and
                ' element 1 to strIsrRet. Otherwise the two are swapped.
                If strNomImp = "002" Then
                    Try
                        strIvaRet = Format(CDec(Doc1.GetElementsByTagName("cfdi:Retencion").Item(0).Attributes("Importe").Value), "#,##0.00").ToString
                    Catch ex As Exception
                        strIvaRet = "0.00"
                    End Try
                    Try
                        strIsrRet = Format(CDec(Doc1.GetElementsByTagName("cfdi:Retencion").Item(1).Attributes("Importe").Value), "#,##0.00").ToString
                    Catch ex As Exception
                        strIsrRet = "0.00"
                    End Try
                Else
                    Try
                        strIsrRet = Format(CDec(Doc1.GetElementsByTagName("cfdi:Retencion").Item(0).Attributes("Importe").Value), "#,##0.00").ToString
                    Catch ex As Exception
                        strIsrRet = "0.00"
                    End Try
                    Try
                        strIvaRet = Format(CDec(Doc1.GetElementsByTagName("cfdi:Retencion").Item(1).Attributes("Importe").Value), "#,##0.00").ToString
                    Catch ex As Exception
                        strIvaRet = "0.00"
                    End Try
                End If
        End Select
#End Region
    End Sub

    ''' <summary>
    ''' Copies the values set by Asignar_campos into the labels. strFp is assigned only for 3.3, so
    ''' for 3.2 the label is empty.
    ''' </summary>
    Private Sub Exhibe_campos()
#Region " Exhibir Campos "
        lblSerie.Text = strSerie
        lblFolio.Text = strFol
        lblFecha.Text = strFec
        lblUuid.Text = strUuid
        lblRfc.Text = strRfc
        lblNombre.Text = strNomRec
        lblSubTotal.Text = strSub
        ' For 3.3 the IEPS and IVA labels show the totals summed from the concepts, not amounts
        ' read from the document.
        lblIeps.Text = strIeps
        lblIva.Text = strIva
        lblIvaRet.Text = strIvaRet
        lblIsrRet.Text = strIsrRet
        lblTotal.Text = strTot
        ' Only the file name is shown; the folder part of strTxt is dropped.
        lblXml.Text = My.Computer.FileSystem.GetName(strTxt)
        lblFp.Text = strFp
#End Region
    End Sub


#End Region


End Class
