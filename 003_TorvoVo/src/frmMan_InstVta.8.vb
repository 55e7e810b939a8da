Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

''' <summary>
''' Registro de la venta del día en BDAvt a partir de los archivos del punto de venta que
''' Instalar_Venta deja en TrfAvt (formatos en el README de la parte):
''' SALES (una cuenta por renglón), ORDER1.QUE (renglones de las cuentas y pagos),
''' POS-B (registros de 256: empleados "19", encabezado "17", entradas y salidas "20") y
''' PLUtoCSV.csv (catálogo de PLUs que exporta SNC_Export).
''' </summary>
Partial Public Class frmMan_InstVta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole load in a fixed order. The sale date comes first because strFecG is built
    ''' from it. The wipe and AvtOrd creation happen before any connection is opened here. The
    ''' catalog, accounts and lines are written while the three connections are open. Employees,
    ''' clients and staff entries and exits are handled after those connections are closed.
    ''' </summary>
    Private Sub Registrar_Venta()
        ' Fecha de la venta: la del encabezado de ORDER1.QUE
        Obtener_fecha()
        ' Eight digits with zero padding: four for the year, then two for the month and two for
        ' the day.
        strFecG = Format(datFecVta, "yyyyMMdd")

        Calcula_registros()
        ' The value is worked out before Parametros_ProgressBar is called. For example, intReg =
        ' 100 gives 16 + 200 = 216. Below, only Registrar_Renglones advances PBar1, once per
        ' ORDER1.QUE line.
        intMax = 16 + 2 * intReg
        Parametros_ProgressBar()

        ' Borrar_Venta abre y cierra cnnBDAvt en cada instrucción
        Borrar_Venta()
        ' Runs before the connection strings below are set and opened.
        Crear_AvtOrd()

        ' Every use of cnnBDAvt in this class sets ConnectionString before Open, because each
        ' earlier use ends with Close and Dispose.
        cnnBDAvt.ConnectionString = modstrcnnBDAvt
        cnnBDAvt.Open()
        ' cnnBDCat and cnnBDImp get the same connection string as cnnBDAvt. They are three
        ' separate connections to the same database, so the routines below can each work on their
        ' own.
        cnnBDCat.ConnectionString = modstrcnnBDAvt
        cnnBDCat.Open()
        cnnBDImp.ConnectionString = modstrcnnBDAvt
        cnnBDImp.Open()

        Grabar_Catalogo()
        Registrar_Cuentas()
        Registrar_Renglones()

        ' Closed in the reverse order of opening. This happens only after all three
        ' Registrar/Grabar steps have returned; each of them catches its own errors, so these
        ' lines are always reached.
        cnnBDImp.Close()
        cnnBDImp.Dispose()
        cnnBDCat.Close()
        cnnBDCat.Dispose()
        cnnBDAvt.Close()
        cnnBDAvt.Dispose()

        ' Runs with the three connections already closed. Leer_Emp and Leer_Cli need cnnBDEmp and
        ' cnnBDCli opened by their caller, and Grabar_Emp and Grabar_Cli issue their commands on
        ' cnnBDAvt.
        Alta_Empleados()
        Actualizar_Clientes()

        Leer_Eys()
        ' Registrar_EntSal runs only when Leer_Eys leaves bolExisteEys False.
        If Not bolExisteEys Then Registrar_EntSal()
        PBar1.Visible = False
    End Sub

    ''' <summary>
    ''' AvtCat desde PLUtoCSV.csv: PLU 1-5, nombre corto 7-18, nombre 20-43, precio 45-54, depto 56-57.
    ''' </summary>
    Private Sub Grabar_Catalogo()
        Try
            ' File number 4, in mstrPathAvt rather than in strPathTrfAvt.
            FileOpen(4, mstrPathAvt & "\" & strPluToCsv, OpenMode.Input)
            Do While Not EOF(4)
                strLinea2 = LineInput(4)
                strNumPlu = Mid(strLinea2, 1, 5)
                ' A line is kept only if its first five columns trim to five characters. For
                ' example, "  123" trims to three and is skipped, and so is a shorter or blank
                ' line.
                If Len(strNumPlu.Trim) = 5 Then
                    strDatos = "INSERT INTO AvtCat VALUES (@Plu, @Nol, @Noc, @Pre, @Sup, @Cat, @Sta, @Dep)"
                    cmdDatos = New SqlCommand(strDatos, cnnBDAvt)
                    cmdDatos.Parameters.AddWithValue("@Plu", strNumPlu)
                    ' Mid is 1-based: 24 characters from column 20 cover columns 20-43.
                    cmdDatos.Parameters.AddWithValue("@Nol", EliminaComillas(Mid(strLinea2, 20, 24)))
                    cmdDatos.Parameters.AddWithValue("@Noc", EliminaComillas(Mid(strLinea2, 7, 12)))
                    ' Val skips blanks and reads up to the first non-numeric character, so "
                    ' 125.50" gives 125.5 and a blank field gives 0.
                    cmdDatos.Parameters.AddWithValue("@Pre", CDec(Val(Mid(strLinea2, 45, 10))))
                    ' Both values are taken from the PLU itself. For PLU "12345", @Sup is "1" and
                    ' @Cat is "12".
                    cmdDatos.Parameters.AddWithValue("@Sup", Mid(strNumPlu, 1, 1))
                    cmdDatos.Parameters.AddWithValue("@Cat", Mid(strNumPlu, 1, 2))
                    cmdDatos.Parameters.AddWithValue("@Sta", "1")
                    cmdDatos.Parameters.AddWithValue("@Dep", Mid(strLinea2, 56, 2).Trim)
                    cmdDatos.ExecuteNonQuery()
                    cmdDatos.Dispose()
                End If
            Loop
        Catch eErr As Exception
            ' An exception ends the loop. Rows inserted before it stay in AvtCat, since no
            ' transaction wraps the inserts.
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(4)
        End Try
    End Sub

    ''' <summary>
    ''' AvtCta (y AvtTrf para las cuentas traspasadas) desde SALES, una cuenta por renglón.
    ''' </summary>
    Private Sub Registrar_Cuentas()
        Try
            ' File number 5. Registrar_Renglones reuses the same number, which works only because
            ' this Finally closes it first.
            FileOpen(5, strPathTrfAvt & "\" & strSales, OpenMode.Input)
            Do While Not EOF(5)
                strLinea = LineInput(5)
                If Len(strLinea.Trim) = 0 Then Continue Do
                ' Fixed 1-based columns. Each value goes into a class field, which Grabar_Plu0 and
                ' the transfer routines read instead of taking arguments.
                strPtr = Mid$(strLinea, 1, 5)
                strHor = Mid$(strLinea, 6, 5)
                strTPos = Mid$(strLinea, 11, 1)
                strLocal = Mid$(strLinea, 12, 1)
                strCta = Mid$(strLinea, 13, 6)
                strNot = Mid$(strLinea, 19, 3)
                ' Val on three characters, so "  4" gives 4 and blanks give 0.
                intPer = Val(Mid$(strLinea, 22, 3))
                strNma = Mid$(strLinea, 25, 4)
                strMea = Mid$(strLinea, 29, 4)
                strMet = Mid$(strLinea, 33, 4)
                strCla = Mid$(strLinea, 37, 1)
                decCar = Val(Mid$(strLinea, 38, 10))
                decIva = Val(Mid$(strLinea, 48, 10))
                decCob = Val(Mid$(strLinea, 58, 10))
                decCam = Val(Mid$(strLinea, 68, 10))
                strCli = Mid$(strLinea, 78, 8)
                strPen = Mid$(strLinea, 86, 1)
                strCaj = Mid$(strLinea, 87, 4)
                strFol = Mid$(strLinea, 91, 6)
                strHco = Mid$(strLinea, 97, 5)
                strRcd = Mid$(strLinea, 102, 5)
                strTrf = Mid$(strLinea, 107, 1)
                strCt2 = Mid$(strLinea, 108, 6)
                ' Every non-blank account is written, whether or not it was transferred.
                Grabar_Plu0()
                ' A transferred account ("A" in column 107) also goes through Leer_Ptr, then
                ' Calcular_DecImp, then Grabar_Plu0t. They run in that order, so each one sees the
                ' fields the previous one set.
                If strTrf = "A" Then
                    Leer_Ptr()
                    Calcular_DecImp()
                    Grabar_Plu0t()
                End If
            Loop
        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(5)
        End Try
    End Sub

    ''' <summary>
    ''' Renglones de ORDER1.QUE: todos a AvtOr1; los de tipo "1" (columna 9) a Grabar_Registro.
    ''' </summary>
    Private Sub Registrar_Renglones()
        Try
            FileOpen(5, strPathTrfAvt & "\" & strOrder1, OpenMode.Input)
            Do While Not EOF(5)
                ' Steps once per ORDER1.QUE line, before the line is read, whether or not the line
                ' is of type "1".
                PBar1.PerformStep()
                strLinea = LineInput(5)
                ' The key is column 16 followed by columns 1-4. For example, "2" and "0031" give
                ' "20031". It is set for every line, before Grabar_Or1.
                strRcd = Mid$(strLinea, 16, 1) & Mid$(strLinea, 1, 4)
                Grabar_Or1()
                If Mid$(strLinea, 9, 1) = "1" Then
                    strHor = Mid$(strLinea, 10, 5)
                    strTPos = Mid$(strLinea, 16, 1)
                    strLocal = Mid$(strLinea, 17, 1)
                    strCta = Mid$(strLinea, 21, 6)
                    strNot = Mid$(strLinea, 27, 3)
                    strVod = Mid$(strLinea, 30, 1)
                    strPlu = Mid$(strLinea, 31, 5)
                    strQty = Mid$(strLinea, 36, 5)
                    ' Val of the five quantity characters, so "00003" gives 3.
                    decCan = Val(strQty)
                    strNoc = Mid$(strLinea, 51, 12)
                    decDes = Val(Mid$(strLinea, 63, 7))
                    decImp = Val(Mid$(strLinea, 70, 8))
                    decPro = Val(Mid$(strLinea, 78, 7))
                    strGer = Mid$(strLinea, 85, 4)
                    strMea = Mid$(strLinea, 91, 4)
                    strMeo = Mid$(strLinea, 95, 4)
                    strGteCanc = Mid$(strLinea, 99, 4)
                    strCt2 = Mid$(strLinea, 103, 6)
                    strSpl = Mid$(strLinea, 109, 3)
                    strPtr = Mid$(strLinea, 112, 5)
                    strStaTrf = Mid$(strLinea, 122, 1)
                    Leer_NolPLu()
                    ' Leer_NolPlu2 is the fallback lookup, used only when Leer_NolPLu leaves
                    ' bolExistePlu False.
                    If Not bolExistePlu Then Leer_NolPlu2()
                    ' A blank short name in the line is replaced by strNocPlu from whichever
                    ' lookup ran.
                    If strNoc.Trim = "" Then strNoc = strNocPlu
                    Grabar_Registro()
                    ' Grabar_PluSpl runs only when columns 109-111 are not blank.
                    If strSpl.Trim <> "" Then Grabar_PluSpl()
                End If
            Loop
        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(5)
        End Try
    End Sub

    ''' <summary>
    ''' Entradas y salidas del personal: registros "20" de POS-B a AvtEys.
    ''' </summary>
    Private Sub Registrar_EntSal()
        Try
            ' Changing directory lets strPosb be opened by its bare name.
            ChDir(mstrPathAvt)
            FileOpen(1, strPosb, OpenMode.Binary)
            cnnBDAvt.ConnectionString = modstrcnnBDAvt
            cnnBDAvt.Open()
            Do While Not EOF(1)
                ' In Binary mode, FileGet into a String reads as many characters as strRegistro
                ' currently holds, so its length sets the record size.
                FileGet(1, strRegistro)
                ' Substring is 0-based, unlike the Mid calls above: the type is characters 0-1,
                ' and the employee number is characters 2-5.
                If strRegistro.Substring(0, 2) = "20" Then
                    strNum = strRegistro.Substring(2, 4)
                    strPue = strRegistro.Substring(6, 4)
                    ' Entry and exit dates are eight characters each, at 10-17 and 18-25.
                    strFenG = strRegistro.Substring(10, 8)
                    strFsaG = strRegistro.Substring(18, 8)
                    strHen = strRegistro.Substring(26, 5)
                    strHsa = strRegistro.Substring(31, 5)
                    strHtr = strRegistro.Substring(36, 5)
                    strRcd = strRegistro.Substring(41, 5)
                    ' Grabar_Eys runs while the cnnBDAvt connection opened above is still open.
                    Grabar_Eys()
                End If
            Loop
        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The file and the connection are both closed even after an error.
            FileClose(1)
            cnnBDAvt.Close()
            cnnBDAvt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Encabezado del ticket del punto de venta (registro "17" de POS-B): datos de empresa del
    ''' juego 1, que el reporte de ventas usa cuando la posición 5 de modVecAvt es "1".
    ''' </summary>
    Private Sub Leer_Encabezados()
        ' The Catch is empty, so a missing or short file leaves the mod*1 values as they were,
        ' with no message.
        Try
            ChDir(mstrPathAvt)
            FileOpen(1, strPosb, OpenMode.Binary)
            Do While Not EOF(1)
                FileGet(1, strRegistro)
                ' Only the first "17" record is used; Exit Do stops the scan there.
                If strRegistro.Substring(0, 2) = "17" Then
                    ' Four 40-character fields at 2, 42, 82 and 122, then the RFC in 20 characters
                    ' at 162-181.
                    modEmp1 = strRegistro.Substring(2, 40).Trim
                    modDom1 = strRegistro.Substring(42, 40).Trim
                    modCol1 = strRegistro.Substring(82, 40).Trim
                    modCiu1 = strRegistro.Substring(122, 40).Trim
                    modRfc1 = strRegistro.Substring(162, 20).Trim
                    Exit Do
                End If
            Loop
        Catch eErr As Exception
        Finally
            FileClose(1)
        End Try
    End Sub

    Private Sub Leer_Loc()
        Try
            bolExisteRegistro = False
            cnnBDAvt.ConnectionString = modstrcnnBDAvt
            cnnBDAvt.Open()
            strLoc = "SELECT * FROM AvtLoc WHERE AvtLoc_Cve = @Loc"
            cmdLoc = New SqlCommand(strLoc, cnnBDAvt)
            ' The branch number is passed as text.
            cmdLoc.Parameters.AddWithValue("@Loc", CStr(modNumLoc))
            DarLoc = cmdLoc.ExecuteReader()
            ' Only the first matching row is read. With no row, bolExisteRegistro stays False and
            ' the mod*0 values are not touched.
            If (DarLoc.HasRows = True) AndAlso DarLoc.Read() Then
                ' Each column has its own Try, so a column that cannot be read as the expected
                ' type, such as a NULL, falls back to its default while the others are still read.
                Try
                    modEmp0 = DarLoc.GetString(3).Trim()
                Catch ex As Exception
                    modEmp0 = ""
                End Try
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
                ' City and RFC are joined with three spaces into modCiu0, for example "CIUDAD" and
                ' "RFC" give "CIUDAD   RFC", and modRfc0 is then emptied.
                modCiu0 = modCiu0.Trim + "   " + modRfc0.Trim
                modRfc0 = ""
                Try
                    ' Column 8 is read as a decimal. If it cannot be read, the rate is 0 and
                    ' modIvaLoc falls back to "0".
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
            cmdLoc.Dispose()
            If DarLoc IsNot Nothing Then DarLoc.Close()
            cnnBDAvt.Close()
            cnnBDAvt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Carpetas de respaldo del punto de venta: BDrive\ZBack y BDrive\ZBack2\ZBack. strSelCarp
    ''' dice de cuál se toma el BK por red: "0" ZBack, "1" ZBack2\ZBack (posición 9 de modVecAvt).
    ''' </summary>
    Private Sub Validar_CarpetaBdrive()
        ' The parent folders are checked before their children, and Graba_Carp is called once for
        ' each of the four, with the current strCarp and ExisteCarpeta.
        For Each strCarp In New String() {"\BDrive", "\BDrive\ZBack", "\BDrive\ZBack2", "\BDrive\ZBack2\ZBack"}
            ' Prefixes the drive of the current directory. For example, "C:\App" gives
            ' "C:\BDrive\ZBack".
            strCarp = Mid(CurDir(), 1, 2) & strCarp
            ' Dir with the Directory attribute returns a non-empty name only when the folder
            ' exists.
            ExisteCarpeta = (Dir(strCarp, FileAttribute.Directory) <> "")
            Graba_Carp()
        Next
        If Mid(modVecAvt, 9, 1) = "1" Then
            strSelCarp = "1"
        Else
            strSelCarp = "0"
        End If
    End Sub

    ''' <summary>
    ''' Sólo dice si el empleado strCve ya está en AvtEmp (cnnBDEmp abierta por quien llama).
    ''' </summary>
    Private Sub Leer_Emp()
        ' Reset first, so a failed query reads as "not found".
        bolExisteEmp = False
        Try
            cmdEmp = New SqlCommand("SELECT AvtEmp_Cve FROM AvtEmp WHERE AvtEmp_Cve = @Cve", cnnBDEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", strCve)
            darEmp = cmdEmp.ExecuteReader()
            ' Read returns True when at least one row matches.
            bolExisteEmp = darEmp.Read()
        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString)
        Finally
            If darEmp IsNot Nothing Then darEmp.Close()
            cmdEmp.Dispose()
        End Try
    End Sub

    Private Sub Grabar_Emp()
        Try
            ' Depends on Leer_Emp having been called for the same strCve just before. The INSERT
            ' relies on AvtEmp's column order matching @Cve, @Nol, @Noc, @Aut, @Sta.
            If bolExisteEmp Then
                strEmp = "UPDATE AvtEmp SET AvtEmp_Nol = @Nol, AvtEmp_Noc = @Noc, AvtEmp_Aut = @Aut, AvtEmp_Sta = @Sta WHERE AvtEmp_Cve = @Cve"
            Else
                strEmp = "INSERT INTO AvtEmp VALUES (@Cve, @Nol, @Noc, @Aut, @Sta)"
            End If
            cmdDatos = New SqlCommand(strEmp, cnnBDAvt)
            cmdDatos.Parameters.AddWithValue("@Cve", strCve)
            cmdDatos.Parameters.AddWithValue("@Nol", strNol.Trim)
            cmdDatos.Parameters.AddWithValue("@Noc", strNoc.Trim)
            cmdDatos.Parameters.AddWithValue("@Aut", strAut)
            cmdDatos.Parameters.AddWithValue("@Sta", strStaCat)
            cmdDatos.ExecuteNonQuery()
        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sólo dice si el cliente strCve ya está en AvtCli (cnnBDCli abierta por quien llama).
    ''' </summary>
    Private Sub Leer_Cli()
        bolExisteCli = False
        Try
            cmdCli = New SqlCommand("SELECT AvtCli_Cve FROM AvtCli WHERE AvtCli_Cve = @Cve", cnnBDCli)
            cmdCli.Parameters.AddWithValue("@Cve", strCve)
            darCli = cmdCli.ExecuteReader()
            bolExisteCli = darCli.Read()
        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString)
        Finally
            If darCli IsNot Nothing Then darCli.Close()
            cmdCli.Dispose()
        End Try
    End Sub

    Private Sub Grabar_Cli()
        Try
            ' Depends on Leer_Cli for the same strCve. Unlike Grabar_Emp, strNol is sent here
            ' without trimming.
            If bolExisteCli Then
                strDatos = "UPDATE AvtCli SET AvtCli_Nol = @Nol WHERE AvtCli_Cve = @Cve"
            Else
                strDatos = "INSERT INTO AvtCli VALUES (@Cve, @Nol)"
            End If
            cmdDatos = New SqlCommand(strDatos, cnnBDAvt)
            cmdDatos.Parameters.AddWithValue("@Cve", strCve)
            cmdDatos.Parameters.AddWithValue("@Nol", strNol)
            cmdDatos.ExecuteNonQuery()
        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

End Class
