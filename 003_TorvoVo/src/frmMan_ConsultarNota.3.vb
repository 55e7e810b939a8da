' Loads records from SQL Server into DataSets and DataViews, binds some of them to DataGrid
' controls, and adds totals to each row and to labels. Exhibe_grid fills davCta from a joined
' query. Cargar_Grid then walks that table row by row, calling Carga_Pago, Leer_Emp and Exhibe_Cta
' to fill the placeholder columns. Exhibe_Totales then writes the sums to labels. The methods pass
' values through shared form fields such as strCve, strPtr, intI, intJ, dr1, dr2, davPag, davCta2
' and strNol, so a helper depends on its caller having set those fields and opened the helper's
' connection first. PreparaStr builds the quoted literals that most queries here splice into their
' SQL text.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient


Partial Public Class frmMan_ConsultarNota

    Inherits System.Windows.Forms.Form

    Private Sub Leer_NotaCompleta()

        Try
            cnnBDPlu2.ConnectionString = modstrcnnBDAvt
            cnnBDPlu2.Open()
            dapPlu2.SelectCommand = New SqlCommand(strPlu2, cnnBDPlu2)
            dapPlu2.SelectCommand.Parameters.AddWithValue("@Ptr", strClave)
            dasPlu2 = New DataSet
            dapPlu2.Fill(dasPlu2, "tblPlu2")
            datPlu2 = dasPlu2.Tables("tblPlu2")
            ' dasPlu2 was assigned just above, so this branch runs whenever Fill did not throw; an
            ' empty result still gives a view whose Count is 0.
            If dasPlu2 IsNot Nothing Then ' Existen registros  ==================================
                davPlu2 = New DataView
                davPlu2 = dasPlu2.Tables("tblPlu2").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapPlu2.Dispose()
            dasPlu2.Dispose()
            cnnBDPlu2.Close()
            cnnBDPlu2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' For each tblPlu2 row whose aPlu starts with "9", copies aNoc into aNol in the in-memory
    ''' table only; nothing is written back to the database. It requires davPlu2 from
    ''' Leer_NotaCompleta.
    ''' </summary>
    Private Sub Cargar_NolPagos()

        If davPlu2.Count > 0 Then

            cnnBDPlu2.ConnectionString = modstrcnnBDAvt
            cnnBDPlu2.Open()

            For intI = 0 To davPlu2.Count - 1
                Try
                    ' Rows(intI) indexes the table while the loop bound comes from the view; they
                    ' line up because no sort or filter is set on davPlu2.
                    dr1 = dasPlu2.Tables("tblPlu2").Rows(intI)
                    Try
                        ' A DBNull aPlu cannot convert to String, so it falls back to "", which
                        ' never matches "9".
                        strCve = dr1.Item("aPlu")
                    Catch exc As Exception
                        strCve = ""
                    End Try

                    ' Mid on "" returns "" rather than throwing. For example, "912" takes the copy
                    ' and "812" does not.
                    If Mid(strCve, 1, 1) = "9" Then
                        dr1.Item("aNol") = dr1.Item("aNoc")
                    End If
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try
            Next

            cnnBDPlu2.Close()
            cnnBDPlu2.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Sums aImp of every davPlu row whose aVod is "V" into decVoid by stepping the grid's current
    ''' row, so grdPlu must be bound to davPlu in the same row order.
    ''' </summary>
    Private Sub Calcular_Voids()

        ' Calcular el total de items del grid Voids
        decVoid = 0

        ' Count is turned into text and implicitly back into an Integer. With zero rows the loop
        ' body never runs.
        intReg = davPlu.Count.ToString
        ' Reading starts at row 0. Each pass reads the current row before moving to the next
        ' index, up to the last row.
        grdPlu.CurrentRowIndex = 0

        For intI = 1 To intReg

            ' The value comes from the row under the grid cursor. For 3 rows, passes read rows 0,
            ' 1 and 2, and the last pass does not move the cursor. An empty or non-numeric aImp on
            ' a "V" row throws from CDec, and this method does not catch it.
            strVoid = davPlu.Item(grdPlu.CurrentRowIndex)("aVod").ToString.Trim
            If strVoid = "V" Then
                decVoid = decVoid + CDec(davPlu.Item(grdPlu.CurrentRowIndex)("aImp").ToString.Trim)
            End If
            If intI < intReg Then
                grdPlu.CurrentRowIndex = intI
                grdPlu.UnSelect(grdPlu.CurrentRowIndex)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads the vwPlus rows for strClave whose aSup is '9', ordered by aRcd, and binds them to
    ''' grdPag. It then totals aImp, fills the payment labels and takes strHor2 from the last row.
    ''' </summary>
    Private Sub Leer_Pagos()
        Try
            cnnBDPag.ConnectionString = modstrcnnBDAvt
            cnnBDPag.Open()

            ' PreparaStr(9) gets the Integer implicitly as "9" and yields '9'. A blank strClave
            ' yields "aPtr = NULL", which under SQL Server's default null comparison matches no
            ' row.
            strPag = "SELECT * FROM vwPlus WHERE aPtr = " + PreparaStr(strClave) + " AND aSup = " + PreparaStr(9) + " ORDER BY aRcd"

            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDPag)
            dasPag = New DataSet
            dapPag.Fill(dasPag, "tblPag")
            datPag = dasPag.Tables("tblPag")

            If dasPag IsNot Nothing Then ' Existen registros  ==================================
                davPag = New DataView
                davPag = dasPag.Tables("tblPag").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davPag.AllowNew = False
                grdPag.DataSource = davPag
                ' CurrentRowIndex is -1 while the grid has no current row, so selection only
                ' happens when a row exists.
                If grdPag.CurrentRowIndex <> -1 AndAlso davPag.Count > 0 Then
                    grdPag.CurrentRowIndex = 0
                    grdPag.Select(0)
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapPag.Dispose()
            dasPag.Dispose()
            cnnBDPag.Close()
            cnnBDPag.Dispose()
        End Try


        'recalcular totales

        strFiltro = ""

        Try
            ' An empty filter sums all rows. With no rows SUM returns DBNull, which cannot go into
            ' decTot, so the Catch sets 0; the same happens if datPag was never filled.
            decTot = datPag.Compute("SUM(aImp)", strFiltro)
        Catch exc As Exception
            decTot = 0
        End Try

        lblRegPag.Text = davPag.Count.ToString
        lblPag.Text = Format((decTot), "#,##0.00").ToString
        lblCam.Text = Format((decCamb), "#,##0.00").ToString
        ' decCamb is set outside this method. For example, decTot 150 and decCamb 20 show
        ' "170.00".
        lblPagado.Text = Format((decTot + decCamb), "#,##0.00").ToString

        'Hora del cobro========================

        strHor2 = ""
        intReg = davPag.Count
        ' Moves the cursor to the last row (index 2 for 3 rows) to read aHor of the highest aRcd,
        ' then the next block returns the cursor to row 0.
        If grdPag.CurrentRowIndex <> -1 AndAlso davPag.Count > 0 Then
            grdPag.CurrentRowIndex = intReg - 1
            strHor2 = davPag.Item(grdPag.CurrentRowIndex)("aHor").ToString.Trim
            grdPag.UnSelect(grdPag.CurrentRowIndex)
        End If
        If grdPag.CurrentRowIndex <> -1 AndAlso davPag.Count > 0 Then
            grdPag.CurrentRowIndex = 0
            grdPag.Select(0)
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the location filter to davCta and rebinds grdCta, then selects the first row that
    ''' remains.
    ''' </summary>
    Private Sub Procesa_grid()
        ' Unbound while the filter changes: Mono's grid bound to a view the filter emptied fails
        ' (and stays stuck) when the next filter brings rows back; the binding below rebuilds it.
        grdCta.DataSource = Nothing
        'Escoger proceso
        Ejecuta_Proceso()
        'Si hay registros asignamos datasource
        grdCta.DataSource = davCta
        'Si hay registros seleccionamos el primero del grid
        If grdCta.CurrentRowIndex <> -1 AndAlso davCta.Count > 0 Then
            grdCta.Select(0)
        End If
    End Sub

    ''' <summary>
    ''' The filter is strFilLoc only when txtLoc has text; otherwise it is cleared so every row
    ''' shows. The same text is copied into modStrFiltro.
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        strFiltro = ""
        If txtLoc.Text <> "" Then
            strFiltro = strFilLoc
        End If
        davCta.RowFilter = strFiltro
        modStrFiltro = strFiltro

    End Sub

    ''' <summary>
    ''' Disables the grid and the toolbar buttons at indexes 2 and 4.
    ''' </summary>
    Private Sub Inactivar_campos()
        'Inactivar grid
        grdCta.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False 'Consultar
        tbaPrincipal.Buttons(4).Enabled = False 'Eliminar
    End Sub

    ''' <summary>
    ''' Copies aCve, aDes and aUrl of the grid's current row into module fields. A CurrentRowIndex
    ''' of -1 makes Item throw.
    ''' </summary>
    Private Sub Asigna_campos()

        modClaveCta = davCta.Item(grdCta.CurrentRowIndex)("aCve").ToString.Trim
        modNombreCta = davCta.Item(grdCta.CurrentRowIndex)("aDes").ToString.Trim

        modUrl = davCta.Item(grdCta.CurrentRowIndex)("aUrl").ToString.Trim

    End Sub

    Private Sub Tool_tips()
        ' Chr(13) breaks the tooltip into two lines.
        ToolTip1.SetToolTip(grdCta, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()

        Try
            cnnBDAvt.ConnectionString = modstrcnnBDAvt
            cnnBDAvt.Open()

            ' Only modRep 25 sets strCta; any other value runs whatever text strCta already holds.
            Select Case modRep
                Case 25   ' Grid de Cuentas
                    ' The literals 0.0000, 0.00 and '-' create decimal and text columns in the
                    ' DataTable. Cargar_Grid later adds to or overwrites these in memory, so the
                    ' query must keep these aliases for it to work.
                    strCta = "SELECT AvtCta.AvtCta_Fol AS aFol, AvtCta.AvtCta_Cta AS aCta, AvtCta.AvtCta_Hor AS aHor, " _
             & "AvtCta.AvtCta_Loc AS aLoc, AvtCta.AvtCta_Mea AS aMea, AvtCta.AvtCta_Nma AS aNma, " _
             & "AvtCta.AvtCta_Cla AS aCla, AvtCta.AvtCta_Car AS aCar, AvtCta.AvtCta_Iva AS aIva, " _
             & "0.0000 AS aPro, AvtCta.AvtCta_Cob AS aCob, AvtCta.AvtCta_Cam AS aCam, 0.0000 AS a91, " _
             & "0.0000 AS a92, 0.0000 AS a93, 0.0000 AS a94, 0.0000 AS a95, 0.0000 AS a96, 0.0000 AS a97, " _
             & "0.0000 AS a98, 0.0000 AS a99, 0.0000 AS aAbi, " _
             & "AvtCta.AvtCta_Pos AS aPos, AvtCta.AvtCta_Per AS aPer, AvtCta.AvtCta_Caj AS aCaj, " _
             & "AvtCta.AvtCta_Hco AS aHco, AvtCta.AvtCta_Cli AS aCli, '-' AS aNomCli, AvtEmp.AvtEmp_Nol AS aNol, " _
             & "AvtEmp.AvtEmp_Noc AS aNoc, '-' AS aNom, '-' AS aPosCob, '-' AS aHorCob, AvtCta.AvtCta_Reg AS aRcd, " _
             & "AvtCta.AvtCta_Ptr AS aPtr, AvtCta.AvtCta_Trf AS aTrf, " _
             & "AvtCta.AvtCta_Ct2 AS aCt2, '-' AS aNca, " _
             & "AvtCta.AvtCta_Not AS aNot, 0.00 AS aTot, " _
             & "AvtCta.AvtCta_Fec AS aFec " _
             & "FROM  AvtCta INNER JOIN " _
             & "AvtEmp ON AvtCta.AvtCta_Mea = AvtEmp.AvtEmp_Cve " _
             & "ORDER BY aFol"

            End Select

            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDAvt)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")

            If dasCta IsNot Nothing Then ' Existen registros  ==================================
                davCta = New DataView
                davCta = dasCta.Tables("tabCta").DefaultView
                davCta.AllowNew = False
                grdCta.DataSource = davCta
                If grdCta.CurrentRowIndex <> -1 AndAlso davCta.Count > 0 Then
                    grdCta.CurrentRowIndex = 0
                    grdCta.Select(0)
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDAvt.Close()
            cnnBDAvt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs once per davCta row and fills in that row's placeholders. Carga_Pago is called with
    ''' strCve set to aPtr. Then the last row of davPag sets aPosCob and aHorCob, Leer_Emp sets
    ''' aNom, and Exhibe_Cta's lines are summed into aPro and a91 to a99 before aAbi is derived. All
    ''' three connections stay open for the whole loop, and Exhibe_Cta and Leer_Emp use theirs
    ''' without opening them.
    ''' </summary>
    Private Sub Cargar_Grid()

        ' With zero rows no connection opens and Exhibe_Totales is not called.
        If davCta.Count > 0 Then


            cnnBDAvtCta2.ConnectionString = modstrcnnBDAvt
            cnnBDAvtCta2.Open()

            cnnBDEmp.ConnectionString = modstrcnnBDAvt
            cnnBDEmp.Open()

            cnnBDAvtPag.ConnectionString = modstrcnnBDAvt
            cnnBDAvtPag.Open()

            For intI = 0 To davCta.Count - 1
                Try
                    ' The loop bound comes from the view but rows come from the table, so they
                    ' cover the same rows only while davCta has no RowFilter.
                    dr1 = dasCta.Tables("tabCta").Rows(intI)

                    Try
                        strCve = dr1.Item("aPtr")
                    Catch exc As Exception
                        strCve = ""
                    End Try

                    Carga_Pago()

                    If davPag.Count > 0 Then
                        intR = davPag.Count
                        intK = 0
                        Try
                            ' intK reaches intR only on the last index, so this copies from the
                            ' final payment row. For 3 payments it copies at intJ = 2; an error
                            ' leaves the '-' placeholders.
                            For intJ = 0 To davPag.Count - 1
                                intK = intK + 1
                                If intK = intR Then

                                    dr2 = dasPag.Tables("tabPag").Rows(intJ)
                                    dr1.Item("aPosCob") = dr2.Item("aPos")
                                    dr1.Item("aHorCob") = dr2.Item("aHor")
                                    Exit For
                                End If
                            Next

                        Catch ex As Exception
                        End Try
                    Else
                        ' With no payments the '-' placeholders become empty strings.
                        dr1.Item("aPosCob") = ""
                        dr1.Item("aHorCob") = ""
                    End If


                    ' Any other modRep value leaves aNom at its '-' placeholder.
                    Select Case modRep

                        ' Case 9 (and the notes grid, 25) names each check by its waiter key
                        ' (aMea), and case 11 by its cashier key (aCaj). strCve is overwritten here
                        ' after holding aPtr.
                        Case 9, 25

                            Try
                                strCve = dr1.Item("aMea")
                            Catch exc As Exception
                                strCve = ""
                            End Try
                            Leer_Emp()
                            ' Leer_Emp resets strNol to "" first, so a key with no match writes an
                            ' empty name.
                            dr1.Item("aNom") = strNol

                        Case 11   'Cajera

                            Try
                                strCve = dr1.Item("aCaj")
                            Catch exc As Exception
                                strCve = ""
                            End Try
                            Leer_Emp()
                            dr1.Item("aNom") = strNol


                    End Select

                    Try
                        Try
                            ' Trim is late-bound on the column value. A DBNull aPtr throws and
                            ' falls back to "", so Exhibe_Cta then queries with aPtr = NULL.
                            strPtr = dr1.Item("aPtr").Trim
                        Catch exc As Exception
                            strPtr = ""
                        End Try

                        Exhibe_Cta()

                        ' With no lines, a91 to a99, aPro and aAbi keep their 0.0000 placeholders.
                        If davCta2.Count > 0 Then

                            For intJ = 0 To davCta2.Count - 1
                                Try
                                    dr2 = dasCta2.Tables("tabCta2").Rows(intJ)
                                    Try
                                        Try
                                            strPlu = dr2.Item("aPlu")
                                        Catch exc As Exception
                                            strPlu = ""
                                        End Try

                                        decImp = dr2.Item("aImp")

                                        dr1.Item("aPro") = dr1.Item("aPro") + dr2.Item("aPro")
                                        ' Every line adds to aPro, but only a prefix "91" to "99"
                                        ' routes aImp to its column. For example, aPlu "9315" adds
                                        ' to a93, while "1215" adds to none.
                                        Select Case Mid(strPlu, 1, 2)
                                            Case "91"
                                                dr1.Item("a91") = dr1.Item("a91") + decImp
                                            Case "92"
                                                dr1.Item("a92") = dr1.Item("a92") + decImp
                                            Case "93"
                                                dr1.Item("a93") = dr1.Item("a93") + decImp
                                            Case "94"
                                                dr1.Item("a94") = dr1.Item("a94") + decImp
                                            Case "95"
                                                dr1.Item("a95") = dr1.Item("a95") + decImp
                                            Case "96"
                                                dr1.Item("a96") = dr1.Item("a96") + decImp
                                            Case "97"
                                                dr1.Item("a97") = dr1.Item("a97") + decImp
                                            Case "98"
                                                dr1.Item("a98") = dr1.Item("a98") + decImp
                                            Case "99"
                                                dr1.Item("a99") = dr1.Item("a99") + decImp
                                        End Select
                                    Catch exc As Exception
                                    End Try
                                Catch exc As Exception
                                End Try

                            Next

                            ' decPag is the row's sum over the nine columns a91 to a99.
                            decPag = dr1.Item("a91") + dr1.Item("a92") + dr1.Item("a93") + dr1.Item("a94") + dr1.Item("a95") + dr1.Item("a96") + dr1.Item("a97") + dr1.Item("a98") + dr1.Item("a99")

                            decPag = decPag + dr1.Item("aCam") - dr1.Item("aPro")

                            ' Example: a91 100, a92 50, aCam 10 and aPro 5 give decPag 155. With
                            ' aCar 140 and aIva 22.40, aAbi is 7.40.
                            dr1.Item("aAbi") = dr1.Item("aCar") + dr1.Item("aIva") - decPag

                        End If

                    Catch exc As Exception
                        MessageBox.Show(exc.Message.ToString)
                    End Try

                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try
            Next

            ' Runs only when rows existed, and before the connections close.
            Exhibe_Totales()

            cnnBDAvtCta2.Close()
            cnnBDAvtCta2.Dispose()

            cnnBDEmp.Close()
            cnnBDEmp.Dispose()

            cnnBDAvtPag.Close()
            cnnBDAvtPag.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Computes over datCta with the same filter text the view uses, so the sums cover the rows the
    ''' grid shows. For example, aCar 1000 and aIva 160 show a total of "1,160.00". An empty sum
    ''' gives DBNull, which falls to 0.
    ''' </summary>
    Private Sub Exhibe_Totales()

        If txtLoc.Text <> "" Then
            strFiltro = strFilLoc
        Else
            strFiltro = ""
        End If


        lblReg.Text = davCta.Count.ToString
        Try
            decTot = datCta.Compute("SUM(aCar)", strFiltro)
        Catch exc As Exception
            decTot = 0
        End Try
        lblSub.Text = Format((decTot), "#,##0.00").ToString
        Try
            decIva = datCta.Compute("SUM(aIva)", strFiltro)
        Catch exc As Exception
            decIva = 0
        End Try
        lblIva.Text = Format((decIva), "#,##0.00").ToString


        lblTot.Text = Format((decTot + decIva), "#,##0.00").ToString

    End Sub

    ''' <summary>
    ''' Loads the vwCtaTem9 rows for strPtr into davCta2 over cnnBDAvtCta2. The caller opens and
    ''' closes that connection, which is why nothing here closes it.
    ''' </summary>
    Private Sub Exhibe_Cta()

        Try
            strCta2 = "SELECT * FROM vwCtaTem9 WHERE aPtr = " & PreparaStr(strPtr)
            dapCta2.SelectCommand = New SqlCommand(strCta2, cnnBDAvtCta2)
            dasCta2 = New DataSet
            dapCta2.Fill(dasCta2, "tabCta2")
            datCta2 = dasCta2.Tables("tabCta2")

            If dasCta2 IsNot Nothing Then ' Existen registros  ==================================
                davCta2 = New DataView
                davCta2 = dasCta2.Tables("tabCta2").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta2.Dispose()
            dasCta2.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Sums aImp into decTotVta and aCan into decTot over every datCta row. A missing column or an
    ''' empty table makes Compute throw or return DBNull, and that total becomes 0.
    ''' </summary>
    Private Sub Calcular_Totales()

        strFiltro = ""

        '***Calcular total de ventas apartir de clavar*****
        Try
            decTotVta = datCta.Compute("SUM(aImp)", strFiltro)
        Catch exc As Exception
            decTotVta = 0
        End Try

        Try
            decTot = datCta.Compute("SUM(aCan)", strFiltro)
        Catch exc As Exception
            decTot = 0
        End Try


    End Sub

    ''' <summary>
    ''' Builds a SQL literal. Blank or whitespace-only input gives an unquoted NULL; otherwise
    ''' apostrophes are doubled and the trimmed text is quoted, so "ab'c " becomes 'ab''c'. Nothing
    ''' throws at Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        End If
        'Remplazar apostrofes por doble-apostrofes requerido en MS SQL 
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function

    ''' <summary>
    ''' Reads the AvtPrm row whose key is strClavePrm into module fields. Columns are taken by
    ''' ordinal 7 to 11, so they depend on the table's column order under SELECT *.
    ''' bolExisteRegistro becomes True only when a row is read.
    ''' </summary>
    Private Sub Leer_Parametros()

        Try
            bolExisteRegistro = False

            cnnBDAvt.ConnectionString = modstrcnnBDAvt
            cnnBDAvt.Open()

            strPrm = "SELECT * FROM AvtPrm WHERE AvtPrm_Cve = " & PreparaStr(strClavePrm)

            cmdAvt = New SqlCommand(strPrm, cnnBDAvt)
            dapAvt.SelectCommand = New SqlCommand(strPrm, cnnBDAvt)

            darAvt = cmdAvt.ExecuteReader()

            If darAvt.HasRows Then

                If darAvt.Read Then
                    Try
                        ' A DBNull or non-string value falls back to a string of 30 "0"
                        ' characters.
                        modVecAvt = darAvt.GetString(7) ' 30
                    Catch exc As Exception
                        modVecAvt = StrDup(30, "0")
                    End Try

                    Try
                        modNumLoc = darAvt.GetString(8)       ' número de localidad
                    Catch exc As Exception
                        modNumLoc = "000"
                    End Try
                    Try
                        modNomLoc = darAvt.GetString(9).Trim        ' nombre de localiad
                    Catch exc As Exception
                        modNomLoc = ""
                    End Try
                    Try
                        modPathUrl = darAvt.GetString(10).Trim
                    Catch exc As Exception
                        modPathUrl = ""
                    End Try
                    Try
                        ' Unlike the fields above, a failure here only shows a message and leaves
                        ' modVecSup as it was.
                        modVecSup = darAvt.GetString(11).Trim
                    Catch exc As Exception
                        MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                    bolExisteRegistro = True

                End If

            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdAvt.Dispose()
            dapAvt.Dispose()
            darAvt.Close()
            cnnBDAvt.Close()
            cnnBDAvt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up strCve in AvtEmp over cnnBDEmp, which Cargar_Grid opens, and returns the text at
    ''' ordinal 1 in strNol. strNol and bolExisteEmp are reset first, so a miss or an error leaves
    ''' "" and False.
    ''' </summary>
    Private Sub Leer_Emp()

        Try
            strNol = ""
            bolExisteEmp = False

            strEmp = "SELECT * FROM AvtEmp " _
                & "WHERE AvtEmp_Cve = " & PreparaStr(strCve)

            cmdEmp = New SqlCommand(strEmp, cnnBDEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDEmp)

            darEmp = cmdEmp.ExecuteReader()

            If darEmp.HasRows Then

                If darEmp.Read() Then
                    Try
                        strNol = darEmp.GetString(1)
                    Catch exc As Exception
                        strNol = ""
                    End Try
                    bolExisteEmp = True

                End If

                '"Registro encontrado y leido"
                bolExisteEmp = True

            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            ' The reader must close before the next call, since one SqlConnection serves one open
            ' reader at a time by default, and Cargar_Grid calls this once per row.
            darEmp.Close()
        End Try


    End Sub


End Class 'frmMan_ConsultarNota
