' Loads one day's sales text files into SQL tables. Respalda_ventaAnterior copies the earlier
' files to "VA"-prefixed names, and Calcular_registrosOrder1 counts the order file's lines into
' intMax and reads the sale date from its first line. Each Grabar_ routine builds a positional
' INSERT from form-level fields, which the caller must fill before every call. The routine puts
' the statement text in strDatos and calls Actualiza_datos2. PreparaStr quotes every value, and a
' blank string becomes an unquoted NULL.
Partial Public Class frmMan_InstVta
    Inherits System.Windows.Forms.Form


#Region "Declaraciones"

#End Region


#Region "Renconstruye pbl"

    ''' <summary>
    ''' Each copy sits in its own Try with an empty Catch, so a missing or locked file is skipped
    ''' silently and the remaining files are still copied; the copy keeps the name with "VA" in
    ''' front, e.g. a file named ABC.TXT is copied to VAABC.TXT.
    ''' </summary>
    Private Sub Respalda_ventaAnterior()
        ' The file names below are relative, so they resolve against this directory; ChDir changes
        ' the current directory for the whole process, not just for this routine.
        ChDir(mstrPathAvt)
        Try
            FileCopy(Me.strPosb, "VA" & Me.strPosb)
        Catch ex As Exception
        End Try

        Try
            FileCopy(Me.strPosbxxx, "VA" & Me.strPosbxxx)
        Catch ex As Exception
        End Try


        Try
            FileCopy(Me.strSales, "VA" & Me.strSales)
        Catch ex As Exception
        End Try

        Try
            FileCopy(Me.strSalesxxx, "VA" & Me.strSalesxxx)
        Catch ex As Exception
        End Try
        Try

            FileCopy(Me.strOrder1, "VA" & Me.strOrder1)
        Catch ex As Exception
        End Try

        Try
            FileCopy(Me.strPluToCsv, "VA" & Me.strPluToCsv)
        Catch ex As Exception
        End Try

    End Sub


    Private Sub Exhibe_mensaje()
        ' Only value 1 of intMensaje shows anything; any other value leaves Respuesta untouched,
        ' so the caller must not read a stale answer from an earlier call.
        Select Case intMensaje
            Case 1
                ' Chr(13) breaks the text onto a second line, and the Yes/No choice is left in
                ' Respuesta for the caller to test.
                Respuesta = MessageBox.Show("Esta fecha de venta ya fué registrada." & Chr(13) & "Desea volver a calcular la póliza?.", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        End Select

    End Sub


    ' Habilita Fechas
    Private Sub Rango_Fecha()
        ' The picker accepts 1 January 2000 through yesterday, so today's date, whose sales may
        ' still be open, can't be chosen.
        dtpFecha.MinDate = New Date(2000, 1, 1)
        dtpFecha.MaxDate = Today.Date.AddDays(-1)
    End Sub

    'AGREGA EN EL QUERY
    Private Function PreparaStr(ByVal strValor As String) As String

        ' A blank or all-space value returns the bare word NULL without quotes, so the column gets
        ' SQL NULL instead of an empty string; strValor must not be Nothing because Trim is called
        ' on it.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            ' Single quotes are doubled before wrapping, so "O'Neil " becomes 'O''Neil' and the
            ' quote can't end the SQL literal early; trimming happens after the replace.
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If

    End Function

    ' Amounts go into the SQL with a decimal point whatever the culture of the machine.
    Private Function PreparaStr(ByVal decValor As Decimal) As String
        ' The result is still quoted, e.g. 1234.5 becomes '1234.5', and it's never NULL because
        ' zero gives "0"; Integer arguments such as intPer or the literal 1 also land here, since
        ' Integer widens to Decimal but only narrows to String.
        Return PreparaStr(decValor.ToString(Globalization.CultureInfo.InvariantCulture))
    End Function

    Private Sub Msg_Error()

        ' Indexes 0 to 7 are filled, so MsgErr must have at least eight slots; callers pick a
        ' message by its index.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"


    End Sub


    ''' <summary>
    ''' Unlike PreparaStr, quotes are removed rather than doubled and no wrapping quotes are added,
    ''' so "a'b " returns "ab"; a blank value returns the four-letter text NULL.
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            Return Replace(strValor, "'", "").Trim
        End If

    End Function

    ''' <summary>
    ''' Must run before the loop that uses intMax, because intMax and datFecVta are set here; it
    ''' reads from strPathTrfAvt, not from the directory that Respalda_ventaAnterior changes to.
    ''' </summary>
    Private Sub Calcular_registrosOrder1()

        intReg = 0
        ' Moves the progress bar one step before the file is read, whether or not the read
        ' succeeds.
        PBar1.PerformStep()

        Try
            ' File number 1 is fixed, so no other file may be open on number 1 at the same time;
            ' Finally closes it even when the open fails.
            FileOpen(1, strPathTrfAvt & "\" & strOrder1, OpenMode.Input)
            Do Until EOF(1)
                ' strLinea is a shared field, so after this loop it holds the file's last line.
                strLinea = LineInput(1)

                If intReg = 0 Then
                    ' Only the first line supplies the date: six characters starting at column 41.
                    strFecVta = Mid(strLinea, 41, 6)
                End If

                ' Errors are swallowed, so a missing file leaves intReg at 0 and intMax at 0;
                ' strFecVta isn't cleared, so an empty file keeps the date text from the previous
                ' run.
                intReg = intReg + 1
            Loop
        Catch ex As Exception
        Finally
            FileClose(1)
        End Try

        intMax = intReg

        Try
            ' The six characters are read as month, day, two-digit year; "031524" gives
            ' DateSerial(24, 3, 15), which is the 15th of March; Val turns non-digits into 0
            ' rather than failing.
            datFecVta = DateSerial(Val(Mid(strFecVta, 5, 2)), Val(Mid(strFecVta, 1, 2)), Val(Mid(strFecVta, 3, 2)))
        Catch ex As Exception
            ' Used only when DateSerial throws; the sale date then silently becomes the current
            ' day.
            datFecVta = Today()
        End Try

    End Sub


    ''' <summary>
    ''' Stores one raw text line in AvtOr1 keyed by strRcd; both values must be set by the caller
    ''' beforehand.
    ''' </summary>
    Private Sub Grabar_Or1()


        Try

            strNomAvt = "INSERT INTO AvtOr1 VALUES (" & _
                      PreparaStr(strRcd) & "," & _
                      PreparaStr(strLinea) & _
                        ")"
            ' The command is attached to the adapter, but the SQL also goes to Actualiza_datos2
            ' through strDatos, and that routine receives no other argument from here.
            dapNomAvt.InsertCommand = New SqlClient.SqlCommand(strNomAvt, cnnBDAvt)
            strDatos = strNomAvt
            Call Actualiza_datos2()
        Catch ex As Exception
            ' The error is only shown, not rethrown, so the calling loop goes on with the next
            ' record and the failed row is simply not written.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter is disposed after every insert, success or failure; the next Grabar_
            ' call assigns a new InsertCommand to the same field.
            dapNomAvt.Dispose()
        End Try

    End Sub

    Private Sub Grabar_Plu0()


        Try
            ' The VALUES list is positional with 25 entries and no column names, so its order must
            ' match the AvtCta table's column order exactly; the last value, the literal 1, goes
            ' in as '1' through the Decimal overload.
            strNomAvt = "INSERT INTO AvtCta VALUES (" & _
                PreparaStr(strHor) & "," & _
                PreparaStr(strFecG) & "," & _
                PreparaStr(strTPos) & "," & _
                PreparaStr(strCta) & "," & _
                PreparaStr(strNot) & "," & _
                PreparaStr(intPer) & "," & _
                PreparaStr(strNma) & "," & _
                PreparaStr(strMea) & "," & _
                PreparaStr(strMet) & "," & _
                PreparaStr(strCla) & "," & _
                PreparaStr(decCar) & "," & _
                PreparaStr(decIva) & "," & _
                PreparaStr(decCob) & "," & _
                PreparaStr(decCam) & "," & _
                PreparaStr(strCli) & "," & _
                PreparaStr(strPen) & "," & _
                PreparaStr(strCaj) & "," & _
                PreparaStr(strFol) & "," & _
                PreparaStr(strLocal) & "," & _
                PreparaStr(strHco) & "," & _
                PreparaStr(strRcd) & "," & _
                PreparaStr(strPtr) & "," & _
                PreparaStr(strTrf) & "," & _
                PreparaStr(strCt2) & "," & _
                PreparaStr(1) & _
                ")"
            dapNomAvt.InsertCommand = New SqlClient.SqlCommand(strNomAvt, cnnBDAvt)
            strDatos = strNomAvt
            Call Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomAvt.Dispose()
        End Try

    End Sub

    Private Sub Grabar_AvtOrd()


        Try
            ' Nine positional values into AvtOrd; decImp is the only number, and strSta fills the
            ' last column.
            strNomAvt = "INSERT INTO AvtOrd VALUES (" & _
                      PreparaStr(strRcd) & "," & _
                      PreparaStr(strMea) & "," & _
                      PreparaStr(strMeo) & "," & _
                      PreparaStr(strCt2) & "," & _
                      PreparaStr(strCta) & "," & _
                      PreparaStr(decImp) & "," & _
                      PreparaStr(strPtr1) & "," & _
                      PreparaStr(strPtr2) & "," & _
                      PreparaStr(strSta) & _
                        ")"
            dapNomAvt.InsertCommand = New SqlClient.SqlCommand(strNomAvt, cnnBDAvt)
            strDatos = strNomAvt
            Call Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomAvt.Dispose()
        End Try

    End Sub

    Private Sub Grabar_Plu0t()


        Try
            ' Same 25-value layout as Grabar_Plu0 but into AvtTrf, with strMeo in ninth place
            ' where Grabar_Plu0 uses strMet, and decImp last where Grabar_Plu0 has the constant 1.
            strNomAvt = "INSERT INTO AvtTrf VALUES (" & _
                PreparaStr(strHor) & "," & _
                PreparaStr(strFecG) & "," & _
                PreparaStr(strTPos) & "," & _
                PreparaStr(strCta) & "," & _
                PreparaStr(strNot) & "," & _
                PreparaStr(intPer) & "," & _
                PreparaStr(strNma) & "," & _
                PreparaStr(strMea) & "," & _
                PreparaStr(strMeo) & "," & _
                PreparaStr(strCla) & "," & _
                PreparaStr(decCar) & "," & _
                PreparaStr(decIva) & "," & _
                PreparaStr(decCob) & "," & _
                PreparaStr(decCam) & "," & _
                PreparaStr(strCli) & "," & _
                PreparaStr(strPen) & "," & _
                PreparaStr(strCaj) & "," & _
                PreparaStr(strFol) & "," & _
                PreparaStr(strLocal) & "," & _
                PreparaStr(strHco) & "," & _
                PreparaStr(strRcd) & "," & _
                PreparaStr(strPtr) & "," & _
                PreparaStr(strTrf) & "," & _
                PreparaStr(strCt2) & "," & _
                PreparaStr(decImp) & _
                ")"
            dapNomAvt.InsertCommand = New SqlClient.SqlCommand(strNomAvt, cnnBDAvt)
            strDatos = strNomAvt
            Call Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomAvt.Dispose()
        End Try

    End Sub
    Private Sub Grabar_Plus()


        Try
            ' Twenty-one positional values into AvtPlus; the list is identical to Grabar_Plu1 and
            ' Grabar_PluAnt, so a column change in one table has to be mirrored in each routine
            ' that writes it.
            strNomAvt = "INSERT INTO AvtPlus VALUES (" & _
                      PreparaStr(strPlu) & "," & _
                      PreparaStr(strHor) & "," & _
                      PreparaStr(strFecG) & "," & _
                      PreparaStr(strTPos) & "," & _
                      PreparaStr(strCta) & "," & _
                      PreparaStr(strNot) & "," & _
                      PreparaStr(strQty) & "," & _
                      PreparaStr(strVod) & "," & _
                      PreparaStr(strNoc) & "," & _
                      PreparaStr(decCan) & "," & _
                      PreparaStr(decImp) & "," & _
                      PreparaStr(decDes) & "," & _
                      PreparaStr(strMea) & "," & _
                      PreparaStr(strMeo) & "," & _
                      PreparaStr(strLocal) & "," & _
                      PreparaStr(strGer) & "," & _
                      PreparaStr(decPro) & "," & _
                      PreparaStr(strRcd) & "," & _
                      PreparaStr(strPtr) & "," & _
                      PreparaStr(strNolPlu) & "," & _
                      PreparaStr(strGteCanc) & _
                        ")"
            dapNomAvt.InsertCommand = New SqlClient.SqlCommand(strNomAvt, cnnBDAvt)
            strDatos = strNomAvt
            Call Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomAvt.Dispose()
        End Try

    End Sub

    Private Sub Grabar_Plu1()

        Try
            ' Same 21 values in the same order as Grabar_Plus, written to AvtPlu instead.
            strNomAvt = "INSERT INTO AvtPlu VALUES (" & _
                      PreparaStr(strPlu) & "," & _
                      PreparaStr(strHor) & "," & _
                      PreparaStr(strFecG) & "," & _
                      PreparaStr(strTPos) & "," & _
                      PreparaStr(strCta) & "," & _
                      PreparaStr(strNot) & "," & _
                      PreparaStr(strQty) & "," & _
                      PreparaStr(strVod) & "," & _
                      PreparaStr(strNoc) & "," & _
                      PreparaStr(decCan) & "," & _
                      PreparaStr(decImp) & "," & _
                      PreparaStr(decDes) & "," & _
                      PreparaStr(strMea) & "," & _
                      PreparaStr(strMeo) & "," & _
                      PreparaStr(strLocal) & "," & _
                      PreparaStr(strGer) & "," & _
                      PreparaStr(decPro) & "," & _
                      PreparaStr(strRcd) & "," & _
                      PreparaStr(strPtr) & "," & _
                      PreparaStr(strNolPlu) & "," & _
                      PreparaStr(strGteCanc) & _
                        ")"
            dapNomAvt.InsertCommand = New SqlClient.SqlCommand(strNomAvt, cnnBDAvt)
            strDatos = strNomAvt
            Call Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomAvt.Dispose()
        End Try

    End Sub

    Private Sub Grabar_PluSpl()


        Try
            ' Same list as Grabar_Plu1 plus strSpl as a 22nd value, so AvtSpl needs one more
            ' column than AvtPlu.
            strNomAvt = "INSERT INTO AvtSpl VALUES (" & _
                      PreparaStr(strPlu) & "," & _
                      PreparaStr(strHor) & "," & _
                      PreparaStr(strFecG) & "," & _
                      PreparaStr(strTPos) & "," & _
                      PreparaStr(strCta) & "," & _
                      PreparaStr(strNot) & "," & _
                      PreparaStr(strQty) & "," & _
                      PreparaStr(strVod) & "," & _
                      PreparaStr(strNoc) & "," & _
                      PreparaStr(decCan) & "," & _
                      PreparaStr(decImp) & "," & _
                      PreparaStr(decDes) & "," & _
                      PreparaStr(strMea) & "," & _
                      PreparaStr(strMeo) & "," & _
                      PreparaStr(strLocal) & "," & _
                      PreparaStr(strGer) & "," & _
                      PreparaStr(decPro) & "," & _
                      PreparaStr(strRcd) & "," & _
                      PreparaStr(strPtr) & "," & _
                      PreparaStr(strNolPlu) & "," & _
                      PreparaStr(strGteCanc) & "," & _
                      PreparaStr(strSpl) & _
                        ")"
            dapNomAvt.InsertCommand = New SqlClient.SqlCommand(strNomAvt, cnnBDAvt)
            strDatos = strNomAvt
            Call Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomAvt.Dispose()
        End Try

    End Sub

    Private Sub Grabar_PluAnt()


        Try
            ' Same 21-value list as Grabar_Plu1, written to AvtAnt.
            strNomAvt = "INSERT INTO AvtAnt VALUES (" & _
                      PreparaStr(strPlu) & "," & _
                      PreparaStr(strHor) & "," & _
                      PreparaStr(strFecG) & "," & _
                      PreparaStr(strTPos) & "," & _
                      PreparaStr(strCta) & "," & _
                      PreparaStr(strNot) & "," & _
                      PreparaStr(strQty) & "," & _
                      PreparaStr(strVod) & "," & _
                      PreparaStr(strNoc) & "," & _
                      PreparaStr(decCan) & "," & _
                      PreparaStr(decImp) & "," & _
                      PreparaStr(decDes) & "," & _
                      PreparaStr(strMea) & "," & _
                      PreparaStr(strMeo) & "," & _
                      PreparaStr(strLocal) & "," & _
                      PreparaStr(strGer) & "," & _
                      PreparaStr(decPro) & "," & _
                      PreparaStr(strRcd) & "," & _
                      PreparaStr(strPtr) & "," & _
                      PreparaStr(strNolPlu) & "," & _
                      PreparaStr(strGteCanc) & _
                        ")"
            dapNomAvt.InsertCommand = New SqlClient.SqlCommand(strNomAvt, cnnBDAvt)
            strDatos = strNomAvt
            Call Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomAvt.Dispose()
        End Try

    End Sub

    Private Sub Grabar_PluT()


        Try
            ' A shorter 15-value layout for AvtPlt; strCt2 comes sixth, right after strCta, and
            ' the seller, discount and cancellation fields used by the other PLU routines are left
            ' out.
            strNomAvt = "INSERT INTO AvtPlt VALUES (" & _
                          PreparaStr(strPlu) & "," & _
                          PreparaStr(strHor) & "," & _
                          PreparaStr(strFecG) & "," & _
                          PreparaStr(strTPos) & "," & _
                          PreparaStr(strCta) & "," & _
                          PreparaStr(strCt2) & "," & _
                          PreparaStr(strMea) & "," & _
                          PreparaStr(strMeo) & "," & _
                          PreparaStr(strNot) & "," & _
                          PreparaStr(strQty) & "," & _
                          PreparaStr(decCan) & "," & _
                          PreparaStr(decImp) & "," & _
                          PreparaStr(strLocal) & "," & _
                          PreparaStr(strRcd) & "," & _
                          PreparaStr(strPtr) & _
                            ")"
            dapNomAvt.InsertCommand = New SqlClient.SqlCommand(strNomAvt, cnnBDAvt)
            strDatos = strNomAvt
            Call Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomAvt.Dispose()
        End Try

    End Sub


#End Region

End Class
