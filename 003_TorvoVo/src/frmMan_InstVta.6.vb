Imports VB = Microsoft.VisualBasic
Imports System.Management
Imports System.Data.SqlClient
Partial Public Class frmMan_InstVta
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Builds and runs SQL INSERT statements that write a row into AvtVod, AvtEys, AvtAn0, AvtAn1
    ''' or AvtAn9 from form-level fields, all sent through Actualiza_datos2 on cnnBDAvt. It also
    ''' reads a sale date from an input file, makes sure the TrfAvt folder and its helper files
    ''' exist, and looks up catalog names in AvtCat or in an exported CSV. A binary file is scanned
    ''' to feed employee records to Leer_Emp/Grabar_Emp, and SKU2 rows feed customer records to
    ''' Leer_Cli/Grabar_Cli. The methods talk to each other only through shared fields such as
    ''' strPlu, strRcd, strDes and strDatos, so callers must fill those fields before each call and
    ''' open cnnBDAvt before any Grabar_ method runs.
    ''' </summary>
    Private Sub Grabar_Voids()
        Try
            ' The statement has no column list, so these 22 values must match the column order of
            ' AvtVod exactly; each value goes through PreparaStr before it is concatenated.
            strNomAvt = "INSERT INTO AvtVod VALUES (" _
                      & PreparaStr(strPlu) & "," _
                      & PreparaStr(strHor) & "," _
                      & PreparaStr(strFecG) & "," _
                      & PreparaStr(strTPos) & "," _
                      & PreparaStr(strCta) & "," _
                      & PreparaStr(strNot) & "," _
                      & PreparaStr(strQty) & "," _
                      & PreparaStr(strVod) & "," _
                      & PreparaStr(strNoc) & "," _
                      & PreparaStr(decCan) & "," _
                      & PreparaStr(decImp) & "," _
                      & PreparaStr(decDes) & "," _
                      & PreparaStr(strMea) & "," _
                      & PreparaStr(strMeo) & "," _
                      & PreparaStr(strLocal) & "," _
                      & PreparaStr(strGer) & "," _
                      & PreparaStr(decPro) & "," _
                      & PreparaStr(strRcd) & "," _
                      & PreparaStr(strPtr) & "," _
                      & PreparaStr(strNolPlu) & "," _
                      & PreparaStr(strSpl) & "," _
                      & PreparaStr(strMotCan) & ")"

            ' The adapter's InsertCommand is never executed. The insert really runs when
            ' Actualiza_datos2 builds its own command from strDatos on the same connection, which
            ' must already be open.
            dapNomAvt.InsertCommand = New SqlCommand(strNomAvt, cnnBDAvt)
            strDatos = strNomAvt
            Actualiza_datos2()
        Catch eErr As Exception
            ' Only errors while building the text reach this handler, because Actualiza_datos2
            ' catches and reports its own execution errors.
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomAvt.Dispose()
        End Try
    End Sub
    Private Sub Grabar_Eys()
        Try
            ' Eight values, in AvtEys column order.
            strNomEys = "INSERT INTO AvtEys VALUES (" _
                      & PreparaStr(strNum) & "," _
                      & PreparaStr(strPue) & "," _
                      & PreparaStr(strFenG) & "," _
                      & PreparaStr(strFsaG) & "," _
                      & PreparaStr(strHen) & "," _
                      & PreparaStr(strHsa) & "," _
                      & PreparaStr(strHtr) & "," _
                      & PreparaStr(strRcd) & ")"


            dapNomEys.InsertCommand = New SqlCommand(strNomEys, cnnBDAvt)
            strDatos = strNomEys
            Actualiza_datos2()
        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomEys.Dispose()
        End Try
    End Sub
    Private Sub Grabar_Ant0()
        Try
            ' AvtAn0 and AvtAn9 take the same first ten values in the same order, and AvtAn9 adds
            ' strCuarto at the end.
            strNomAvt = "INSERT INTO AvtAn0 VALUES (" _
                      & PreparaStr(strCta) & "," _
                      & PreparaStr(strHor) & "," _
                      & PreparaStr(strPlu) & "," _
                      & PreparaStr(strNoc) & "," _
                      & PreparaStr(decImp) & "," _
                      & PreparaStr(strMea) & "," _
                      & PreparaStr(strMeo) & "," _
                      & PreparaStr(strPtr) & "," _
                      & PreparaStr(strRcd) & "," _
                      & PreparaStr(strLocal) & ")"
            dapNomAvt.InsertCommand = New SqlCommand(strNomAvt, cnnBDAvt)
            strDatos = strNomAvt
            Actualiza_datos2()
        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomAvt.Dispose()
        End Try
    End Sub
    Private Sub Grabar_Ant1()
        Try
            ' AvtAn1 uses strDes where the other tables use strNoc and decImp. strDes is also set
            ' to a destination file path by Crear_AscB, so this takes whatever value was assigned
            ' last.
            strNomAvt = "INSERT INTO AvtAn1 VALUES (" _
                      & PreparaStr(strCta) & "," _
                      & PreparaStr(strHor) & "," _
                      & PreparaStr(strPlu) & "," _
                      & PreparaStr(strDes) & "," _
                      & PreparaStr(strMea) & "," _
                      & PreparaStr(strMeo) & "," _
                      & PreparaStr(strPtr) & "," _
                      & PreparaStr(strRcd) & "," _
                      & PreparaStr(strLocal) & ")"
            dapNomAvt.InsertCommand = New SqlCommand(strNomAvt, cnnBDAvt)
            strDatos = strNomAvt
            Actualiza_datos2()
        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomAvt.Dispose()
        End Try
    End Sub
    Private Sub Grabar_Ant9()
        Try
            strNomAvt = "INSERT INTO AvtAn9 VALUES (" _
                      & PreparaStr(strCta) & "," _
                      & PreparaStr(strHor) & "," _
                      & PreparaStr(strPlu) & "," _
                      & PreparaStr(strNoc) & "," _
                      & PreparaStr(decImp) & "," _
                      & PreparaStr(strMea) & "," _
                      & PreparaStr(strMeo) & "," _
                      & PreparaStr(strPtr) & "," _
                      & PreparaStr(strRcd) & "," _
                      & PreparaStr(strLocal) & "," _
                      & PreparaStr(strCuarto) & ")"

            dapNomAvt.InsertCommand = New SqlCommand(strNomAvt, cnnBDAvt)
            strDatos = strNomAvt
            Actualiza_datos2()
        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomAvt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Every Grabar_ method ends up here; it runs whatever SQL text is in strDatos on cnnBDAvt and
    ''' does not open that connection itself.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDAvt)
            cmdDatos.ExecuteNonQuery()
        Catch eErr As Exception
            ' The number and description come from the VB Err object, which is filled when the
            ' exception is caught.
            MessageBox.Show("Error al actualizar datos:" & VB.Err.Number.ToString & " " & VB.Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads only the first line of the file; characters 41 to 46 hold the date as month, day,
    ''' two-digit year. For example "031524" becomes DateSerial(24, 3, 15), and DateSerial maps year
    ''' 24 to 2024.
    ''' </summary>
    Private Sub Obtener_fecha()
        intReg = 0
        strFecVta = ""
        Try
            FileOpen(1, strPathTrfAvt & "\" & strOrder1, VB.OpenMode.Input)
            ' The loop exits on its first pass before intReg is incremented, so intMax is always
            ' set to 0 below.
            Do While Not EOF(1)
                strLinea = LineInput(1)
                If intReg = 0 Then
                    strFecVta = Mid(strLinea, 41, 6)
                    Exit Do
                End If
                intReg = intReg + 1
            Loop
        Catch eErr As Exception
        Finally
            FileClose(1)
        End Try
        intMax = intReg
        Try
            ' A blank date, or a missing or unreadable file, falls back to today's date, and so
            ' does any exception from the conversion.
            If Len(strFecVta.Trim) = 0 Then
                datFecVta = Today()
            Else
                datFecVta = DateSerial(CInt(Val(Mid(strFecVta, 5, 2))), CInt(Val(Mid(strFecVta, 1, 2))), CInt(Val(Mid(strFecVta, 3, 2))))
            End If
        Catch eErr As Exception
            datFecVta = Today()
        End Try
    End Sub

    ''' <summary>
    ''' Mid(CurDir(), 1, 2) is the drive of the current directory, for example "C:", which gives
    ''' "C:\TrfAvt". MkDir errors, such as a folder that already exists, are swallowed, so repeat
    ''' calls do no harm.
    ''' </summary>
    Private Sub Validar_CarpetaAvt()
        Try
            MkDir(Mid(CurDir(), 1, 2) & "\TrfAvt")

        Catch eErr As Exception

        End Try
        Try
            MkDir(Mid(CurDir(), 1, 2) & "\TrfAvt\Bak")

        Catch eErr As Exception

        End Try
        ' The two helper files are copied from the utilities folder only when they are missing.
        ' FileCopy errors are not caught here and go to the caller.
        If Dir(Mid(CurDir(), 1, 2) & "\TrfAvt\Pos2Asc.exe") = "" Then
            str1 = strPF & strDirUti & "\Utilerias de Base de Datos SQL\Pos2Asc.exe"
            str2 = Mid(CurDir(), 1, 2) & "\TrfAvt\Pos2Asc.exe"
            FileCopy(str1, str2)
        End If
        If Dir(Mid(CurDir(), 1, 2) & "\TrfAvt\posb") = "" Then
            str1 = strPF & strDirUti & "\Utilerias de Base de Datos SQL\posb"
            str2 = Mid(CurDir(), 1, 2) & "\TrfAvt\posb"
            FileCopy(str1, str2)
        End If
    End Sub
    ''' <summary>
    ''' Opens and closes its own connection, cnnBDNomAvt. bolExisteEys is True only when vwEys
    ''' returns at least one row for intDia; the query runs through cmdNomAvt, and the adapter's
    ''' SelectCommand is not used.
    ''' </summary>
    Private Sub Leer_Eys()
        'Carga la clase cnnBDNomAvt
        bolExisteEys = False
        Try
            cnnBDNomAvt.ConnectionString = modstrcnnBDAvt
            cnnBDNomAvt.Open()
            strNomAvt = "SELECT * FROM vwEys WHERE aDia = " & PreparaStr(intDia)
            cmdNomAvt = New SqlCommand(strNomAvt, cnnBDNomAvt)
            dapNomAvt.SelectCommand = New SqlCommand(strNomAvt, cnnBDNomAvt)
            darNomAvt = cmdNomAvt.ExecuteReader
            If darNomAvt.HasRows Then
                If darNomAvt.Read Then
                    bolExisteEys = True
                End If
            End If
        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomAvt.Dispose()
            dasNomAvt.Dispose()
            cnnBDNomAvt.Close()
            cnnBDNomAvt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses cnnBDCat, which must already be open because this method never opens it. strNolPlu and
    ''' strNocPlu are reset first, but strDepto is not, so when no row matches it keeps its earlier
    ''' value.
    ''' </summary>
    Private Sub Leer_NolPLu()
        bolExistePlu = False
        strNolPlu = ""
        strNocPlu = ""
        Try
            strCat = "SELECT * FROM AvtCat WHERE AvtCat_Plu = " & PreparaStr(strPlu)
            cmdCat = New SqlCommand(strCat, cnnBDCat)
            dapCat.SelectCommand = New SqlCommand(strCat, cnnBDCat)
            darCat = cmdCat.ExecuteReader
            If darCat.HasRows Then
                If darCat.Read Then
                    ' Columns 1, 2 and 7 are read as strings, and each falls back to "" on its own
                    ' if the read throws, for example on a null value.
                    Try
                        strNolPlu = darCat.GetString(1)
                    Catch eErr As Exception
                        strNolPlu = ""
                    End Try
                    Try
                        strNocPlu = darCat.GetString(2)
                    Catch eErr As Exception
                        strNocPlu = ""
                    End Try
                    Try
                        strDepto = darCat.GetString(7)
                    Catch eErr As Exception
                        strDepto = ""
                    End Try
                    bolExistePlu = True
                End If
            End If
        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCat.Dispose()
            dasCat.Dispose()
            darCat.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Scans the CSV line by line until a line's first five characters equal strPlu. The comparison
    ''' is on text, so strPlu must have the same width and padding. Lines whose first five
    ''' characters are not a positive number are skipped, and strNolPlu stays "" when nothing
    ''' matches.
    ''' </summary>
    Private Sub Leer_NolPlu2()
        Try
            FileOpen(4, mstrPathAvt & "\" & strPluToCsv, VB.OpenMode.Input)
            intJ = 0
            strNolPlu = ""
            Do While Not EOF(4)
                strLinea2 = LineInput(4)
                intJ = intJ + 1
                strNumPlu = Mid(strLinea2, 1, 5)
                If Val(strNumPlu) > 0 Then
                    If strNumPlu = strPlu Then
                        ' The name is taken from 24 characters starting at column 20, then trimmed
                        ' and stripped of quotes.
                        strNolPlu = Mid(strLinea2, 20, 24).Trim
                        strNolPlu = EliminaComillas(strNolPlu).Trim
                        Exit Do
                    End If
                End If
            Loop
        Catch eErr As Exception
            MessageBox.Show(eErr.Message)
        Finally
            FileClose(4)
        End Try
    End Sub
    ''' <summary>
    ''' ChDir makes mstrPathAvt the current directory before the exporter is started by its bare
    ''' file name.
    ''' </summary>
    Private Sub Crear_AscB()
        'Creacion de archivo ascb
        ChDir(mstrPathAvt)
        Try
            proLoc = New Process
            proLoc.StartInfo.FileName = "SNC_Export.exe"
            proLoc.StartInfo.Arguments = " XXX XXX -S POSB_CSV"
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            proLoc.Start()
            ' The wait makes the export finish before the CSV is copied below.
            proLoc.WaitForExit()
            proLoc.Close()
        Catch eErr As Exception
            MessageBox.Show(eErr.Message)
        End Try
        'Copiar 01 a 02
        Try
            ' Overwrites the CSV in mstrPathAvt with the copy from strPathPos; copy errors are
            ' ignored, which leaves any earlier file in place.
            strFue = strPathPos & "\" & strPluToCsv
            strDes = mstrPathAvt & "\" & strPluToCsv
            FileCopy(strFue, strDes)
        Catch eErr As Exception
        End Try
    End Sub

    ''' <summary>
    ''' FileGet in Binary mode reads as many characters as strRegistro already holds, so that
    ''' variable's current length sets the record size. Only records that start with "19" and have
    ''' "0002" at offset 18 are processed. Records must be at least 58 characters long for the
    ''' Substring calls to work.
    ''' </summary>
    Private Sub Actualizar_Empleados()
        ChDir(mstrPathAvt)
        FileOpen(1, strPosb, VB.OpenMode.Binary)
        intK = 1
        cnnBDEmp.ConnectionString = modstrcnnBDAvt
        cnnBDEmp.Open()
        cnnBDAvt.ConnectionString = modstrcnnBDAvt
        cnnBDAvt.Open()
        Do While Not EOF(1)
            FileGet(1, strRegistro)
            If strRegistro.Substring(0, 2) = "19" Then
                strRcd = strRegistro.Substring(18, 4).ToString
                If strRcd = "0002" Then
                    strNum = strRegistro.Substring(2, 4).ToString
                    strNol = strRegistro.Substring(22, 24).ToString
                    strNol = EliminaComillas(strNol)
                    strNoc = strRegistro.Substring(46, 12).ToString
                    strNoc = EliminaComillas(strNoc)
                    strAut = "0"
                    If Len(strNol.Trim) = 0 Then strNol = ""
                    If Len(strNoc.Trim) = 0 Then strNoc = ""
                    ' strStaCat is "0" here and "1" in Alta_Empleados; that value is the only
                    ' difference between the two methods.
                    strCve = strNum
                    strStaCat = "0"
                    Leer_Emp()
                    ' The bounds are compared as text, so for a four-character key "0000" is
                    ' excluded. intK counts the records passed to Grabar_Emp.
                    If (strCve >= "0001") And (strCve <= "9999") Then
                        Grabar_Emp()
                        intK = intK + 1
                    End If
                End If
            End If
        Loop
        cnnBDEmp.Close()
        cnnBDEmp.Dispose()
        cnnBDAvt.Close()
        cnnBDAvt.Dispose()
        FileClose(1)
    End Sub
    Private Sub Alta_Empleados()
        ChDir(mstrPathAvt)
        FileOpen(1, strPosb, VB.OpenMode.Binary)
        intK = 1
        cnnBDEmp.ConnectionString = modstrcnnBDAvt
        cnnBDEmp.Open()
        cnnBDAvt.ConnectionString = modstrcnnBDAvt
        cnnBDAvt.Open()
        Do While Not EOF(1)
            FileGet(1, strRegistro)
            If strRegistro.Substring(0, 2) = "19" Then
                strRcd = strRegistro.Substring(18, 4).ToString
                If strRcd = "0002" Then
                    strNum = strRegistro.Substring(2, 4).ToString
                    strNol = strRegistro.Substring(22, 24).ToString
                    strNol = EliminaComillas(strNol)
                    strNoc = strRegistro.Substring(46, 12).ToString
                    strNoc = EliminaComillas(strNoc)
                    strAut = "0"
                    If Len(strNol.Trim) = 0 Then strNol = ""
                    If Len(strNoc.Trim) = 0 Then strNoc = ""
                    strCve = strNum
                    ' Same scan as Actualizar_Empleados except for the status value "1".
                    strStaCat = "1"
                    Leer_Emp()
                    If (strCve >= "0001") And (strCve <= "9999") Then
                        Grabar_Emp()
                        intK = intK + 1
                    End If
                End If
            End If
        Loop
        cnnBDEmp.Close()
        cnnBDEmp.Dispose()
        cnnBDAvt.Close()
        cnnBDAvt.Dispose()
        FileClose(1)
    End Sub

    Private Sub Actualizar_Clientes()
        ' Cargar_Clientes fills dasSku and sets bolExisteBDSku; if it fails, the flag stays False
        ' and nothing is updated.
        Cargar_Clientes()
        If bolExisteBDSku = True Then
            cnnBDCli.ConnectionString = modstrcnnBDAvt
            cnnBDCli.Open()
            cnnBDAvt.ConnectionString = modstrcnnBDAvt
            cnnBDAvt.Open()
            If davSku.Count > 0 Then
                intMax = davSku.Count
                Parametros_ProgressBar()
                ' Rows are taken by index from the tabSku table while the count comes from its
                ' DefaultView; the two agree as long as the view has no filter. The progress bar
                ' moves one step per row.
                For intI = 0 To davSku.Count - 1
                    PBar1.PerformStep()
                    Try
                        dr1 = dasSku.Tables.Item("tabSku").Rows(intI)
                        Try
                            ' A null or missing value makes Trim throw, and the key becomes "".
                            strCve = dr1("aCve").Trim
                        Catch eErr As Exception
                            strCve = ""
                        End Try
                        Try
                            strNol = dr1("aNom").Trim
                        Catch eErr As Exception
                            strNol = ""
                        End Try
                        Try
                            strNol = Mid(strNol, 1, 80).Trim
                        Catch eErr As Exception
                            strNol = ""
                        End Try
                        Try
                            ' Keys that are not numeric become 0 and are skipped.
                            intCve = CInt(strCve)
                        Catch eErr As Exception
                            intCve = 0
                        End Try
                        If intCve > 0 Then
                            If Len(strCve) <= 10 Then
                                ' Keys of up to 10 characters lose their first two characters
                                ' before lookup; for example "0012345" becomes "12345".
                                strCve = Mid(strCve, 3)
                                Leer_Cli()
                                Grabar_Cli()
                            End If
                        End If
                    Catch eErr As Exception
                        MessageBox.Show(eErr.Message.ToString)
                    End Try
                Next
                PBar1.Visible = False
            End If
            cnnBDCli.Close()
            cnnBDCli.Dispose()
            cnnBDAvt.Close()
            cnnBDAvt.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' The flag is cleared first, and the catch block is empty, so a connection or query failure
    ''' leaves it False without any message.
    ''' </summary>
    Private Sub Cargar_Clientes()
        Try
            bolExisteBDSku = False

            cnnBDSku.ConnectionString = strcnnBDSku
            cnnBDSku.Open()

            ' SKU_Record is cast to VARCHAR(234) and returned as aNom, which Actualizar_Clientes
            ' cuts to 80 characters.
            strSku = "SELECT [SKU_INDEX] as aCve,CAST(SKU_Record as VARCHAR(234)) as aNom,[ID_INDEX] as aInd FROM SKU2"

            dapSku.SelectCommand = New SqlClient.SqlCommand(strSku, cnnBDSku)
            dasSku = New DataSet
            dapSku.Fill(dasSku, "tabSku")

            datSku = dasSku.Tables.Item("tabSku")
            ' dasSku was just created, so this check passes and the flag is set whenever Fill
            ' succeeds.
            If dasSku IsNot Nothing Then
                davSku = New DataView
                davSku = dasSku.Tables.Item("tabSku").DefaultView
                bolExisteBDSku = True
            End If

        Catch eErr As Exception
        Finally
            dapSku.Dispose()
            dasSku.Dispose()
            cnnBDSku.Close()
            cnnBDSku.Dispose()
        End Try
    End Sub

End Class
