' Installs a transferred sale. It reads the fixed-width order file line by line, sends each line
' to Grabar_* writers according to its PLU prefix and status columns, and loads type "1" lines
' into AvtOrd over two SQL connections. Other methods check that the expected transfer files
' exist, restore them from "Bak" or "VA"-prefixed copies, and delete those copies. Others download
' a dated backup from a server and copy it to a destination chosen by modCnx. Methods share state
' only through form fields such as strLinea, strPlu, strPtr, decImp and strMensaje, so callers set
' these first. Calcula_registros must run before Parametros_ProgressBar, which must run before
' Crear_AvtOrd.
Partial Public Class frmMan_InstVta
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

#End Region




    ''' <summary>
    ''' Routes the current strLinea/strPlu to writers. A PLU starting with "971" goes to
    ''' Grabar_Ant0. Any other "9" PLU goes to Grabar_Ant9 only when columns 70–77 are nonzero, and
    ''' strCuarto is set first. Grabar_Plus and the column-122/column-30 branches then run for every
    ''' line.
    ''' </summary>
    Private Sub Grabar_Registro()

        ' "971" also starts with "9", so such a line still reaches Grabar_Plus below if its
        ' column-70 amount is nonzero.
        If Mid$(strPlu, 1, 3) = "971" Then 'tranmision de registro al final del archivo
            Grabar_Ant0()
        Else
            If Mid$(strPlu, 1, 1) = "9" Then
                ' Val reads the leading number and gives 0 for blank or non-numeric text. "
                ' 12.50" gives 12.5 and passes; "        " gives 0 and is skipped.
                If Val(Mid$(strLinea, 70, 8)) <> 0 Then 'registro de consignacion del TAEGO
                    strCuarto = Mid$(strLinea, 46, 5)
                    Grabar_Ant9()
                End If
            End If
        End If


        ' Every non-"9" PLU reaches Grabar_Plus, while a "9" PLU with a zero amount writes nothing
        ' here.
        If Mid$(strPlu, 1, 1) = "9" Then
            If Val(Mid$(strLinea, 70, 8)) <> 0 Then 'registro de consignacion del TAEGO
                Grabar_Plus()
            End If
        Else
            Grabar_Plus()
        End If

        'transmite al vendedor el plu consignado a traves del impuesto
        If Mid$(strLinea, 122, 1) = "f" Then 'el plu esta cancelado totalmente?
            ' In the fully cancelled branch, a voided line (column 30 "V") writes nothing more.
            If Mid$(strLinea, 30, 1) <> "V" Then 'el plu esta cancelado a traves de void?
                ' This test and the next are complementary, so exactly one of Grabar_PluAnt or
                ' Grabar_Plu1 runs.
                If Mid$(strPlu, 1, 1) <> "9" Then
                    Grabar_PluAnt()         'para que salga el ultimo impuesto
                End If
                If Mid$(strPlu, 1, 1) = "9" Then
                    Grabar_Plu1()
                End If
            End If
        Else 'el plu esta pendiente de surtir
            If Mid$(strLinea, 30, 1) <> "V" Then
                Grabar_Plu1()
                ' The extra Grabar_PluT write happens only for pending, non-void lines while
                ' strStaTrf is "A".
                If strStaTrf = "A" Then
                    ' strCta takes column 21 and strCt2 column 103, as Crear_AvtOrd reads them.
                    strCta = Mid$(strLinea, 21, 6)
                    strCt2 = Mid$(strLinea, 103, 6)
                    Grabar_PluT()
                End If
            Else
                ' strMotCan holds this line's column-108 character by the time Grabar_Voids runs,
                ' instead of a value left from an earlier line.
                strMotCan = Mid$(strLinea, 108, 1)
                Grabar_Voids()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads the AvtOrd row whose AvtOrd_Rcd equals strPtr into strMeo, taking the third column
    ''' (index 2). If no row matches, strMeo keeps its previous value. A null column makes GetString
    ''' throw, so strMeo becomes "". cnnBDImp must already be open, as Crear_AvtOrd leaves it.
    ''' </summary>
    Private Sub Leer_Ptr()

        Try
            strImp = "SELECT * FROM AvtOrd WHERE AvtOrd_Rcd = " + PreparaStr(strPtr)

            cmdImp = New SqlClient.SqlCommand(strImp, cnnBDImp)
            dapImp.SelectCommand = New SqlClient.SqlCommand(strImp, cnnBDImp)
            DarImp = cmdImp.ExecuteReader
            If DarImp.HasRows = True Then
                If DarImp.Read() Then
                    Try
                        strMeo = DarImp.GetString(2)
                    Catch ex As Exception
                        strMeo = ""
                    End Try

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdImp.Dispose()
            dapImp.Dispose()
            ' Closing the reader frees cnnBDImp for the next command, since a connection normally
            ' allows only one open DataReader.
            If DarImp IsNot Nothing Then DarImp.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Sums aImp over the vwOrd rows with aPtr = strPtr and aSta = 'A' into decImp, using cnnBDAvt.
    ''' For example, two rows of 10.50 and 4.25 give 14.75. A row whose aImp cannot convert shows a
    ''' message and is left out of the sum.
    ''' </summary>
    Private Sub Calcular_DecImp()

        Try

            strImp = "SELECT * FROM vwOrd WHERE aPtr = " + PreparaStr(strPtr) + " AND aSta = " + PreparaStr("A")
            dapImp.SelectCommand = New SqlClient.SqlCommand(strImp, cnnBDAvt)
            dasImp = New DataSet
            dapImp.Fill(dasImp, "tabImp")
            datImp = dasImp.Tables("tabImp")

            If Not dasImp Is Nothing Then
                davImp = New DataView
                davImp = dasImp.Tables("tabImp").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapImp.Dispose()
            ' Disposing the DataSet does not remove its tables, so the loop below can still read
            ' the filled rows.
            dasImp.Dispose()
        End Try

        decImp = 0
        With Me
            ' The counter is the form field intK, not a local, so this loop overwrites any value
            ' another method keeps there.
            For .intK = 0 To davImp.Count - 1
                Try
                    dr1 = dasImp.Tables("tabImp").Rows(.intK)
                    decImp = decImp + CDec(dr1.Item("aImp"))
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString())
                End Try
            Next
        End With

    End Sub

    ''' <summary>
    ''' Converts the four characters of strB40 into a six-digit decimal string in strB10. Each digit
    ''' is its character code minus 48 ("0"=0, "9"=9, ":"=10), weighted 64000, 1600, 40 and 1. For
    ''' example, "0012" gives 1*40 + 2 = 42, which becomes "000042".
    ''' </summary>
    Private Sub Convertir_Base40_a_Base10()


        dblP4 = Asc(Mid$(strB40, 1, 1)) - 48
        dblP3 = Asc(Mid$(strB40, 2, 1)) - 48
        dblP2 = Asc(Mid$(strB40, 3, 1)) - 48
        dblP1 = Asc(Mid$(strB40, 4, 1)) - 48


        dblB10 = (dblP1 * 1) + (dblP2 * 40) + (dblP3 * 1600) + (dblP4 * 64000)
        strB10 = dblB10
        Try
            ' Results of seven digits (1,000,000 up to 39*65641 = 2,559,999) make the StrDup count
            ' negative. StrDup then throws, and strB10 becomes "".
            strB10 = StrDup(6 - Len(strB10), "0") & strB10
        Catch ex As Exception
            strB10 = ""
        End Try

    End Sub


    ''' <summary>
    ''' Opens both connections with the same connection string, then reads strOrder1 from
    ''' strPathTrfAvt and advances PBar1 once per line. Only lines with "1" in column 9 are loaded.
    ''' Their fields go into form fields and then Grabar_AvtOrd; all other line types are skipped.
    ''' </summary>
    Private Sub Crear_AvtOrd()

        cnnBDAvt.ConnectionString = modstrcnnBDAvt
        cnnBDAvt.Open()
        cnnBDImp.ConnectionString = modstrcnnBDAvt
        cnnBDImp.Open()

        Try
            ChDir(strPathTrfAvt)
            FileOpen(5, strPathTrfAvt & "\" & strOrder1, OpenMode.Input)
            intI = 0
            While Not EOF(5)
                PBar1.PerformStep()
                strLinea = LineInput(5)
                intI += 1
                Select Case Mid$(strLinea, 9, 1)
                    Case "1"
                        'grabar en avtord
                        strRcd = Mid$(strLinea, 16, 1) & Mid$(strLinea, 1, 4)
                        strPtr1 = Mid$(strLinea, 112, 5)
                        strPtr2 = Mid$(strLinea, 117, 5)
                        strSta = Mid$(strLinea, 122, 1)
                        strMea = Mid$(strLinea, 91, 4)
                        strMeo = Mid$(strLinea, 95, 4)
                        strCta = Mid$(strLinea, 21, 6)
                        strCt2 = Mid$(strLinea, 103, 6)
                        Try
                            ' The implicit string-to-Decimal conversion turns "00001250" into
                            ' 1250; blank or non-numeric text throws and sets decImp to 0.
                            decImp = Mid$(strLinea, 70, 8)
                        Catch ex As Exception
                            decImp = 0
                        End Try
                        Grabar_AvtOrd()
                End Select
            End While
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            FileClose(5)
        End Try
        ' Exceptions in the loop are caught above, so the connections are still closed after a bad
        ' file.
        cnnBDImp.Close()
        cnnBDImp.Dispose()

        cnnBDAvt.Close()
        cnnBDAvt.Dispose()
    End Sub

    ''' <summary>
    ''' Copies each of the six files from the Bak subfolder over its copy in strPathTrfAvt. Each
    ''' copy has its own Try, so a missing backup does not stop the rest.
    ''' </summary>
    Private Sub Restaurar_archivos()

        Try
            FileCopy(strPathTrfAvt & "\Bak\" & strOrder1, strPathTrfAvt & "\" & strOrder1)
        Catch ex As Exception
        End Try

        Try
            FileCopy(strPathTrfAvt & "\Bak\" & strPosb, strPathTrfAvt & "\" & strPosb)
        Catch ex As Exception
        End Try

        Try
            FileCopy(strPathTrfAvt & "\Bak\" & strPosbxxx, strPathTrfAvt & "\" & strPosbxxx)
        Catch ex As Exception
        End Try

        Try
            FileCopy(strPathTrfAvt & "\Bak\" & strSales, strPathTrfAvt & "\" & strSales)
        Catch ex As Exception
        End Try

        Try
            FileCopy(strPathTrfAvt & "\Bak\" & strSalesxxx, strPathTrfAvt & "\" & strSalesxxx)
        Catch ex As Exception
        End Try

        Try
            FileCopy(strPathTrfAvt & "\Bak\" & strPluToCsv, strPathTrfAvt & "\" & strPluToCsv)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Changes the process's current directory to mstrPathAvt, so Dir checks there. Returns False
    ''' at the first of the six files that is missing, with an error text in strMensaje; otherwise
    ''' it keeps the success text.
    ''' </summary>
    Private Function Valida_archivosTransf() As Boolean

        strMensaje = "Archivos transferidos correctamente..."

        ChDir(mstrPathAvt)

        If Dir(strOrder1) = "" Then
            strMensaje = "Error al transferir archivos..."
            Return False
        End If

        If Dir(strPosb) = "" Then
            strMensaje = "Error al transferir archivos..."
            Return False
        End If

        If Dir(strPosbxxx) = "" Then
            strMensaje = "Error al transferir archivos..."
            Return False
        End If

        If Dir(strSales) = "" Then
            strMensaje = "Error al transferir archivos..."
            Return False
        End If

        If Dir(strSalesxxx) = "" Then
            strMensaje = "Error al transferir archivos..."
            Return False
        End If

        If Dir(strPluToCsv) = "" Then
            strMensaje = "Error al transferir archivo..."
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Like Valida_archivosTransf, but names the missing file in strMensaje and never checks
    ''' strPluToCsv. It checks strSales and strSalesxxx only when character 8 of modVecAvt is "0".
    ''' </summary>
    Private Function Valida_archivosTrfAvt() As Boolean

        strMensaje = "Archivos instalados correctamente..."

        ChDir(mstrPathAvt)

        If Dir(strOrder1) = "" Then
            strMensaje = "Error al instalar venta..." + strOrder1
            Return False
        End If

        If Dir(strPosb) = "" Then
            strMensaje = "Error al instalar venta..." + strPosb
            Return False
        End If

        If Dir(strPosbxxx) = "" Then
            strMensaje = "Error al instalar venta..." + strPosbxxx
            Return False
        End If

        If Mid$(modVecAvt, 8, 1) = "0" Then
            If Dir(strSales) = "" Then
                strMensaje = "Error al instalar venta..." + strSales
                Return False
            End If

            If Dir(strSalesxxx) = "" Then
                strMensaje = "Error al instalar venta..." + strSalesxxx
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Copies each "VA" file over its current file in mstrPathAvt. A failed copy counts as a
    ''' failure only when the VA source exists, so an absent VA file does not block the rest. The VA
    ''' copies are deleted only if no existing copy failed; after a partial restore they stay for
    ''' another attempt.
    ''' </summary>
    Private Sub Restaura_ventaAnterior()

        Dim bolRestaurado As Boolean = True
        ChDir(mstrPathAvt)
        Try
            FileCopy("VA" & strPosb, strPosb)
        Catch ex As Exception
            If System.IO.File.Exists("VA" & strPosb) Then bolRestaurado = False
        End Try

        Try
            FileCopy("VA" & strPosbxxx, strPosbxxx)
        Catch ex As Exception
            If System.IO.File.Exists("VA" & strPosbxxx) Then bolRestaurado = False
        End Try

        Try
            FileCopy("VA" & strSales, strSales)
        Catch ex As Exception
            If System.IO.File.Exists("VA" & strSales) Then bolRestaurado = False
        End Try

        Try
            FileCopy("VA" & strSalesxxx, strSalesxxx)
        Catch ex As Exception
            If System.IO.File.Exists("VA" & strSalesxxx) Then bolRestaurado = False
        End Try

        Try
            FileCopy("VA" & strOrder1, strOrder1)
        Catch ex As Exception
            If System.IO.File.Exists("VA" & strOrder1) Then bolRestaurado = False
        End Try

        Try
            FileCopy("VA" & strPluToCsv, strPluToCsv)
        Catch ex As Exception
            If System.IO.File.Exists("VA" & strPluToCsv) Then bolRestaurado = False
        End Try

        If bolRestaurado Then Borra_archivosVentaAnterior()

    End Sub
    ''' <summary>
    ''' Deletes the six "VA" copies in mstrPathAvt, ignoring each failure, such as a file that is
    ''' already absent.
    ''' </summary>
    Private Sub Borra_archivosVentaAnterior()

        ChDir(mstrPathAvt)
        Try
            Kill("VA" & strPosb)
        Catch ex As Exception
        End Try

        Try
            Kill("VA" & strPosbxxx)
        Catch ex As Exception
        End Try

        Try
            Kill("VA" & strSales)
        Catch ex As Exception
        End Try

        Try
            Kill("VA" & strSalesxxx)
        Catch ex As Exception
        End Try

        Try
            Kill("VA" & strOrder1)
        Catch ex As Exception
        End Try


        Try
            Kill("VA" & strPluToCsv)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Downloads strBKmmddaaaa from modPathUrl + modPathVenta2 into mstrPathAvt, then always calls
    ''' Copiar_BKmmddaaaa.
    ''' </summary>
    Private Sub Traer_archivos()

        bolError = False

        strFue = modPathUrl + modPathVenta2 & "/" & strBKmmddaaaa
        strDes = mstrPathAvt & "\" & strBKmmddaaaa

        Try
            ' Arguments: empty user name and password, a progress dialog shown, a 500 ms
            ' connection timeout, overwrite allowed, and an exception if the user cancels.
            My.Computer.Network.DownloadFile(strFue, strDes, "", "", True, 500, True, FileIO.UICancelOption.ThrowException)
            If Dir(strDes) = "" Then
                MessageBox.Show("No localizó la venta solicitada, o" & Chr(13) & "No se estableció comunicación con el Servidor.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolError = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            bolError = True
        End Try

        If bolError Then
            Try
                ' A failed or partial download is removed from strDes.
                Kill(strDes)
            Catch ex As Exception
            End Try
        End If

        Copiar_BKmmddaaaa()

    End Sub

    ''' <summary>
    ''' Sets bolErrTransf only from whether strBKmmddaaaa exists relative to the current directory;
    ''' failures of the copy itself are swallowed. modCnx 0 or 2 copies to modPathVenta, and modCnx
    ''' 1 copies to the ZBack share on modNomSvrSql; any other value copies nothing.
    ''' </summary>
    Private Sub Copiar_BKmmddaaaa()

        If Not System.IO.File.Exists(strBKmmddaaaa) Then
            bolErrTransf = True
            Exit Sub
        End If
        bolErrTransf = False

        Try
            If Len(modPathUrl) = 0 Then
                'solo Ips dedicadas
                Select Case modCnx
                    Case 0, 2
                        Try
                            strFue = strBKmmddaaaa
                            strDes = modPathVenta & "\" & strBKmmddaaaa
                            FileCopy(strFue, strDes)
                        Catch ex As Exception
                        End Try

                    Case 1
                        Try
                            strFue = strBKmmddaaaa
                            strDes = "\\" & modNomSvrSql & "\c\BDrive\ZBack\" & strBKmmddaaaa
                            FileCopy(strFue, strDes)
                        Catch ex As Exception
                        End Try
                End Select
                Exit Sub
            Else

                ' With a URL set, modNumLoc is appended to the folder name: modPathVenta
                ' "D:\Ventas" with modNumLoc "07" gives "D:\Ventas07\" plus the file name.
                Select Case modCnx
                    Case 0, 2
                        Try
                            strFue = strBKmmddaaaa
                            strDes = modPathVenta & modNumLoc & "\" & strBKmmddaaaa
                            FileCopy(strFue, strDes)
                        Catch ex As Exception
                        End Try
                    Case 1
                        Try
                            strFue = strBKmmddaaaa
                            strDes = "\\" & modNomSvrSql & "\c\BDrive\ZBack" & modNumLoc & "\" & strBKmmddaaaa
                            FileCopy(strFue, strDes)
                        Catch ex As Exception
                        End Try
                End Select
                Exit Sub
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restores five "VA" copies (all but strOrder1) in mstrPathAvt, ignoring every error, and
    ''' leaves the VA copies in place.
    ''' </summary>
    Private Sub Restaura_PosB()

        ChDir(mstrPathAvt)
        Try
            FileCopy("VA" & strPosb, strPosb)
        Catch ex As Exception
        End Try

        Try
            FileCopy("VA" & strPosbxxx, strPosbxxx)
        Catch ex As Exception
        End Try

        Try
            FileCopy("VA" & strSales, strSales)
        Catch ex As Exception
        End Try

        Try
            FileCopy("VA" & strSalesxxx, strSalesxxx)
        Catch ex As Exception
        End Try

        Try
            FileCopy("VA" & strPluToCsv, strPluToCsv)
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Counts the lines of strOrder1 in mstrPathAvt into intMax. A missing file leaves the count at
    ''' 0. strLinea is overwritten with the last line.
    ''' </summary>
    Private Sub Calcula_registros()

        intReg = 0
        Try
            FileOpen(1, mstrPathAvt & "\" & strOrder1, OpenMode.Input)
            While Not EOF(1)
                strLinea = LineInput(1)
                intReg = intReg + 1
            End While
        Catch ex As Exception
        Finally
            FileClose(1)
        End Try
        intMax = intReg
    End Sub

    ''' <summary>
    ''' Sets the bar range to 0..intMax with step 1, so each PerformStep in Crear_AvtOrd moves it by
    ''' one line.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

End Class
