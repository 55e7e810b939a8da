Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmMan_ConsultarNota
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its Leer_servidor call in Define_conexion leaves the server name and password that the
    ''' connection strings are built from.
    ''' </summary>
    Private claServidor As New claseServidor
    ''' <summary>
    ''' Client of the account selected in grdCta; grdPag_Click copies it into txtCli when a payment
    ''' is picked.
    ''' </summary>
    Private strCliCta As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Connections and adapters are created before anything reads data. Leer_FechaVenta runs before
    ''' Carga_Venta so lblVta shows the installed sale date. bLoad is cleared only at the end, so
    ''' TextChanged on txtLoc does not reload the grid during startup.
    ''' </summary>
    Private Sub frmMan_ConsultarNota_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo = New claseExhibeLogo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        cnnBDAvt = New SqlConnection : cnnBDEmp = New SqlConnection : cnnBDPlu = New SqlConnection
        cnnBDPlu2 = New SqlConnection : cnnBDPag = New SqlConnection : cnnBDAvtCdx = New SqlConnection
        cnnBDAvtPag = New SqlConnection : cnnBDAvtAju = New SqlConnection : cnnBDAvtCta = New SqlConnection
        cnnBDAvtCta2 = New SqlConnection : cnnBDAvtMro = New SqlConnection : cnnBDAvtHor = New SqlConnection
        cnnBDAvtHrs = New SqlConnection
        dapAvt = New SqlDataAdapter : dapPagos = New SqlDataAdapter : dapEmp = New SqlDataAdapter
        dapPag = New SqlDataAdapter : dapPlu = New SqlDataAdapter : dapPlu2 = New SqlDataAdapter
        dapCdx = New SqlDataAdapter : dapAju = New SqlDataAdapter : dapCta = New SqlDataAdapter
        dapCta2 = New SqlDataAdapter : dapMro = New SqlDataAdapter : dapHor = New SqlDataAdapter
        dapHrs = New SqlDataAdapter
        claRegSeg = New claseRegistraSeguridad
        ZipForge1 = New ComponentAce.Compression.ZipForge.ZipForge

        Define_conexion()

        ' Key of the AvtPrm row whose last sale date Leer_FechaVenta reads.
        strClavePrm = "0001"
        strOrder1 = "ORDER1.QUE"
        strPathTrfAvt = Mid(CurDir(), 1, 2) & "\TrfAvt"
        strPathDocs = Mid(CurDir(), 1, 2) & "\SierraDocs"
        strPathCalc = "calc.exe"
        modClaveUsuarioAcceso = ""
        modNombreUsuarioAcceso = Environment.UserName

        ' 25 is the sale note report that the print button uses.
        modRep = 25
        Leer_Parametros()
        Leer_FechaVenta()
        Carga_Venta()

        lblMsg.Text = "VENTA DE DIAS ANTERIORES"
        ' The caption is kept so the print button can pass it to the report as mMsgDa.
        strMsgDa = lblMsg.Text

        Leer_UrlSku()
        bLoad = False
        ActiveControl = txtLoc
    End Sub

    ''' <summary>
    ''' Servidor y clave de sa de claseServidor; catálogos BDAvt y BDSeg como en las demás partes.
    ''' </summary>
    Private Sub Define_conexion()
        ' Both strings use the server and password that Leer_servidor leaves in modSvrSql and
        ' modPswSql, and the BDAvt string turns pooling off. modAccBD "010110" gives modCnx 1,
        ' "011010" gives 2, and any other value gives 0.
        claServidor.Leer_servidor()
        modstrBDSEG = "BDSeg"
        modstrCnnBDSEG = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDSEG
        modstrcnnBDAvt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=BDAvt;POOLING=FALSE"
        Select Case modAccBD
            Case "010110"
                modCnx = 1
            Case "011010"
                modCnx = 2
            Case Else
                modCnx = 0
        End Select
    End Sub

    ''' <summary>
    ''' Fecha de la venta instalada (AvtPrm_UltFec, yyyyMMdd, que graba Instalar venta).
    ''' </summary>
    Private Sub Leer_FechaVenta()
        Try
            ' ConnectionString is set before every Open because each Finally block disposes the
            ' connection, and disposing clears it.
            cnnBDAvt.ConnectionString = modstrcnnBDAvt
            cnnBDAvt.Open()
            cmdAvt = New SqlCommand("SELECT AvtPrm_UltFec FROM AvtPrm WHERE AvtPrm_Cve = @Cve", cnnBDAvt)
            cmdAvt.Parameters.AddWithValue("@Cve", strClavePrm)
            ' With no matching row ExecuteScalar returns Nothing, so ToString throws. The empty
            ' Catch then leaves modDatVenta unchanged.
            strPrm = cmdAvt.ExecuteScalar().ToString.Trim
            ' The value is read as yyyyMMdd: characters 1-4 are the year, 5-6 the month and 7-8
            ' the day. Any other length keeps the current date.
            If Len(strPrm) = 8 Then modDatVenta = DateSerial(Val(Mid(strPrm, 1, 4)), Val(Mid(strPrm, 5, 2)), Val(Mid(strPrm, 7, 2)))
        Catch exc As Exception
        Finally
            cnnBDAvt.Close()
            cnnBDAvt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The grid is set up and loaded, then filtered by the location in txtLoc. After that the
    ''' selected account's detail and the totals are refreshed, and the sale date is shown.
    ''' </summary>
    Private Sub Carga_Venta()
        Exhibe_grid()
        Cargar_Grid()
        strFilLoc = "(aLoc = " & PreparaStr(txtLoc.Text) & ")"
        Procesa_grid()
        ' Cargar_Grid leaves davPag on the last check: the shown check's detail is read again
        grdCta_Click(Nothing, Nothing)
        Exhibe_Totales()
        lblVta.Text = modDatVenta.ToShortDateString
    End Sub

    Private Sub Leer_UrlSku()
        ' Both values are cleared first, so a missing or unreadable UrlSku.txt leaves the text
        ' boxes empty.
        strUrlSku = ""
        strSvrVta = ""
        Try
            FileOpen(1, strPathDocs & "\UrlSku.txt", OpenMode.Input)
            strLinea = LineInput(1)
            Dim ArrTexto() As String = Split(strLinea, ",")
            ' Only the first line is read, split on commas: the URL comes first and the sale
            ' server second. Anything after a second comma is ignored, so "a,b,c" gives URL "a"
            ' and server "b".
            strUrlSku = ArrTexto(0)
            If ArrTexto.Length > 1 Then strSvrVta = ArrTexto(1)
        Catch ex As Exception
        Finally
            FileClose(1)
        End Try
        txtUrl.Text = strUrlSku
        txtSvrVta.Text = strSvrVta
    End Sub

    ''' <summary>
    ''' Pagos (PLU 9...) de la cuenta strCve, en la tabla "tabPag" que lee Cargar_Grid; la conexión
    ''' cnnBDAvtPag la abre y cierra Cargar_Grid.
    ''' </summary>
    Private Sub Carga_Pago()
        Try
            ' aSup = '9' keeps only the payment lines of the account, ordered by record number.
            strPagos = "SELECT * FROM vwPlus WHERE aPtr = @Ptr AND aSup = '9' ORDER BY aRcd"
            dapPag.SelectCommand = New SqlCommand(strPagos, cnnBDAvtPag)
            dapPag.SelectCommand.Parameters.AddWithValue("@Ptr", strCve)
            dasPag = New DataSet
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")
            davPag = dasPag.Tables("tabPag").DefaultView
        Catch exc As Exception
            ' If Fill fails, datPag and davPag keep the previous account's payments because they
            ' are assigned only after a successful fill.
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapPag.Dispose()
        End Try
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Instalar venta
                Dim frmInst As New frmMan_InstVta
                frmInst.ShowDialog()
                frmInst.Dispose()
                ' bLoad stays True while the sale reloads, so the txtLoc change made by the reload
                ' does not run Procesa_grid a second time.
                bLoad = True
                Carga_Venta()
                bLoad = False

            Case 4 'Imprimir nota
                ' Nothing is printed without a selected row that is still inside the filtered
                ' view.
                If grdCta.CurrentRowIndex = -1 OrElse grdCta.CurrentRowIndex >= davCta.Count Then Exit Sub
                Cursor.Current = Cursors.WaitCursor
                dr1 = davCta.Item(grdCta.CurrentRowIndex).Row
                modRep = 25
                modDecSubNot = dr1.Item("aCar")
                modDecIvaNot = dr1.Item("aIva")
                modDecProNot = dr1.Item("aPro")
                ' The total is recomputed from subtotal plus IVA. Payment, change and paid amount
                ' are parsed back from the label text, so an empty label makes CDec throw.
                modDecTotNot = modDecSubNot + modDecIvaNot
                modDecPagNot = CDec(lblPag.Text)
                modDecCamNot = CDec(lblCam.Text)
                modDecPgoNot = CDec(lblPagado.Text)
                modStrFol = dr1.Item("aFol").ToString.Trim
                modStrCta = dr1.Item("aCta").ToString.Trim
                modStrLoc = dr1.Item("aLoc").ToString.Trim
                modStrAbr = dr1.Item("aMea").ToString.Trim
                modStrNom = dr1.Item("aNol").ToString.Trim
                modStrPos = dr1.Item("aPos").ToString.Trim
                modStrPer = dr1.Item("aPer").ToString.Trim
                modStrHor = lblHor.Text
                mMsgDa = strMsgDa
                mFec = lblVta.Text
                ' The detail lines of the note reach the report through this shared view.
                modDataView = davPlu2
                frmImp = New frmMan_ImpReportes
                frmImp.ShowDialog()
                frmImp.Dispose()
                Cursor.Current = Cursors.Default

            Case 6 'Actualizar BKmmddaaaa.zip
                Actualizar_BK()

            Case 8 'Reporte de venta del día
                modRep = 27
                Dim frmVtas As New frmMan_ConsultarVtasEmp
                frmVtas.ShowDialog()
                frmVtas.Dispose()
                ' Reset to the note report after the daily report closes.
                modRep = 25

            Case 10 'Calculadora
                Try
                    ' A start failure, such as no calc.exe found, is only reported and does not
                    ' stop the form.
                    Process.Start(strPathCalc)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Paso 3: vuelve a compactar los archivos de venta de TrfAvt (con la modificación del paso 2)
    ''' en BKmmddaaaa.zip y lo copia a la carpeta de donde Instalar venta lo toma.
    ''' </summary>
    Private Sub Actualizar_BK()
        Cursor.Current = Cursors.WaitCursor
        ' Month and day are padded to two digits and followed by the year, so month 3, day 5 gives
        ' "0305" and then the year digits.
        strfechaBk = Format(modDatVenta.Month, "00") & Format(modDatVenta.Day, "00") & modDatVenta.Year
        strBKmmddaaaa = "BK" & strfechaBk & ".zip"
        strZip = strPathTrfAvt & "\" & strBKmmddaaaa
        bolOk = False
        Try
            ZipForge1.FileName = strZip
            ' FileMode.Create rebuilds the archive, so it ends up holding only the files listed
            ' below.
            ZipForge1.OpenArchive(IO.FileMode.Create)
            ZipForge1.BaseDir = strPathTrfAvt
            ' Each file is added on its own and failures are skipped, so a missing file still lets
            ' the archive be closed and copied.
            For Each strFue In New String() {strOrder1, "POS-B", "POS-B.XXX", "SALES", "SALES.XXX"}
                Try
                    ZipForge1.AddFiles(strFue)
                Catch ex As Exception
                End Try
            Next
            ZipForge1.CloseArchive()
            ' Character 9 of modVecAvt set to "1" sends the zip to the BDrive ZBack folder on the
            ' current drive; otherwise it goes to modPathVenta.
            If Mid(modVecAvt, 9, 1) = "1" Then
                strDes = Mid(CurDir(), 1, 2) & "\BDrive\ZBack2\ZBack\" & strBKmmddaaaa
            Else
                strDes = modPathVenta & "\" & strBKmmddaaaa
            End If
            FileCopy(strZip, strDes)
            bolOk = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
        ' The security record is written and the pending-change flag cleared only when both the
        ' zip and the copy succeeded.
        If bolOk Then
            strTipo = "A"
            strActividad = "Actualizar " & strBKmmddaaaa
            Registra_seguridad()
            bolMod = False
            MessageBox.Show(strBKmmddaaaa & " actualizado", "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Handles both Click and CurrentCellChanged, so moving with the keyboard also reloads the
    ''' detail. Carga_Venta and btnGrabar call it with Nothing to refresh the shown account.
    ''' </summary>
    Private Sub grdCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCta.Click, grdCta.CurrentCellChanged
        If grdCta.CurrentRowIndex = -1 OrElse grdCta.CurrentRowIndex >= davCta.Count Then Exit Sub
        grdCta.Select(grdCta.CurrentRowIndex)
        Dim drCta As DataRow = davCta.Item(grdCta.CurrentRowIndex).Row
        ' aPtr is the account key. It drives the detail query and the three updates and the SALES
        ' line that btnGrabar changes.
        strClave = drCta.Item("aPtr").ToString.Trim
        decCamb = drCta.Item("aCam")
        decProp = drCta.Item("aPro")
        strHor1 = drCta.Item("aHor").ToString.Trim
        strCliCta = drCta.Item("aCli").ToString.Trim

        Try
            cnnBDPlu.ConnectionString = modstrcnnBDAvt
            cnnBDPlu.Open()
            ' Unlike Carga_Pago, this query has no aSup filter, so it loads every line of the
            ' account, payments included.
            strPlu = "SELECT * FROM vwPlus WHERE aPtr = @Ptr ORDER BY aRcd"
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand.Parameters.AddWithValue("@Ptr", strClave)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tblPlu")
            datPlu = dasPlu.Tables("tblPlu")
            davPlu = dasPlu.Tables("tblPlu").DefaultView
            ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
            davPlu.AllowNew = False
            grdPlu.DataSource = davPlu
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try

        ' The helpers called next get the same query text through strPlu2.
        strPlu2 = strPlu
        Leer_NotaCompleta()
        Cargar_NolPagos()
        ' Voids are calculated only when the account has lines.
        If davPlu IsNot Nothing AndAlso davPlu.Count > 0 Then Calcular_Voids()
        Leer_Pagos()

        lblSubNot.Text = Format(drCta.Item("aCar"), "#,##0.00")
        lblIvaNot.Text = Format(drCta.Item("aIva"), "#,##0.00")
        ' The note total is computed from the row as aCar + aIva, the same way the print button
        ' computes modDecTotNot.
        lblTotNot.Text = Format(drCta.Item("aCar") + drCta.Item("aIva"), "#,##0.00")
        lblProp.Text = Format(decProp, "#,##0.00")
        lblRegNot.Text = davPlu.Count.ToString
        Try
            ' The count adds up aCan only for lines that are not payments (aSup <> '9'); any
            ' Compute or Format error falls back to "0".
            lblPluNot.Text = Format(datPlu.Compute("SUM(aCan)", "aSup <> '9'"), "#,##0")
        Catch exc As Exception
            lblPluNot.Text = "0"
        End Try

        ' Tiempo de la cuenta: de la apertura (aHor) al último pago
        lblHor.Text = ""
        If strHor2 <> "" Then
            ' Times are read as HH:MM from characters 1-2 and 4-5 and turned into minutes. For
            ' example, opening at 23:50 gives 1430 and a last payment at 00:20 gives 20. The
            ' difference is -1410, plus 1440 gives 30, shown as "00:30".
            decHor1 = Val(Mid(strHor1, 1, 2)) * 60 + Val(Mid(strHor1, 4, 2))
            decHor2 = Val(Mid(strHor2, 1, 2)) * 60 + Val(Mid(strHor2, 4, 2))
            decMin3 = decHor2 - decHor1
            If decMin3 < 0 Then decMin3 = decMin3 + 1440
            decHor3 = Int(decMin3 / 60)
            decMin3 = decMin3 - decHor3 * 60
            strHor3 = Format(decHor3, "00") & ":" & Format(decMin3, "00")
            lblHor.Text = strHor3
        End If
        ' Clears the edit fields so a payment chosen on the previous account cannot be saved
        ' against this one.
        btnLimp_Click(Nothing, Nothing)
    End Sub

    Private Sub grdPag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPag.Click
        If grdPag.CurrentRowIndex = -1 OrElse grdPag.CurrentRowIndex >= davPag.Count Then Exit Sub
        grdPag.Select(grdPag.CurrentRowIndex)
        ' Copies the chosen payment's fields. strRcdA marks it as the record btnGrabar will
        ' change.
        dr2 = davPag.Item(grdPag.CurrentRowIndex).Row
        strHorX = dr2.Item("aHor").ToString.Trim
        strPosX = dr2.Item("aPos").ToString.Trim
        strPluX = dr2.Item("aPlu").ToString.Trim
        strNocX = dr2.Item("aNoc").ToString.Trim
        strVodX = dr2.Item("aVod").ToString.Trim
        strMeoX = dr2.Item("aMeo").ToString.Trim
        strGerX = dr2.Item("aGer").ToString.Trim
        decCanX = dr2.Item("aCan")
        decImpX = dr2.Item("aImp")
        strRcdA = dr2.Item("aRcd").ToString.Trim
        txtPlu.Text = strPluX
        txtDes.Text = strNocX
        txtCli.Text = strCliCta
        ' The fields become editable only after a payment is picked; btnLimp disables them again.
        txtPlu.Enabled = True
        txtDes.Enabled = True
        txtCli.Enabled = True
    End Sub

    ''' <summary>
    ''' Paso 2: cambia el PLU de cobro del pago elegido en grdPag (y el cliente de la cuenta) en BDAvt
    ''' y en el renglón de ORDER1.QUE (y SALES) de TrfAvt que el paso 3 vuelve a compactar.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        ' Needs a payment picked in grdPag (strRcdA is cleared by btnLimp) and a new PLU.
        If strRcdA = "" Or txtPlu.Text.Trim = "" Then Exit Sub
        strPluK = txtPlu.Text.Trim
        strDesK = txtDes.Text.Trim
        strNumCli = txtCli.Text.Trim
        Try
            cnnBDAvt.ConnectionString = modstrcnnBDAvt
            cnnBDAvt.Open()
            ' The three statements run one after another on one connection. An error stops at that
            ' statement, shows the message and skips the file changes and the security record.
            For Each strDatos In New String() { _
                "UPDATE AvtPlus SET AvtPlus_Plu = @Plu, AvtPlus_Noc = @Noc, AvtPlus_Nol = @Noc WHERE AvtPlus_Rcd = @Rcd AND AvtPlus_Ptr = @Ptr", _
                "UPDATE AvtPlu SET AvtPlu_Plu = @Plu, AvtPlu_Noc = @Noc, AvtPlu_Nol = @Noc WHERE AvtPlu_Rcd = @Rcd AND AvtPlu_Ptr = @Ptr", _
                "UPDATE AvtCta SET AvtCta_Cli = @Cli WHERE AvtCta_Ptr = @Ptr"}
                cmdDatos = New SqlCommand(strDatos, cnnBDAvt)
                ' Every statement receives all five parameters, but each uses only the ones it
                ' names.
                cmdDatos.Parameters.AddWithValue("@Plu", strPluK)
                cmdDatos.Parameters.AddWithValue("@Noc", strDesK)
                cmdDatos.Parameters.AddWithValue("@Rcd", strRcdA)
                cmdDatos.Parameters.AddWithValue("@Ptr", strClave)
                cmdDatos.Parameters.AddWithValue("@Cli", strNumCli)
                cmdDatos.ExecuteNonQuery()
                cmdDatos.Dispose()
            Next
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Exit Sub inside Catch still runs the Finally below, so the connection is closed.
            Exit Sub
        Finally
            cnnBDAvt.Close()
            cnnBDAvt.Dispose()
        End Try

        ' ORDER1.QUE: el renglón del pago (registro = col 16 y cols 1-4) lleva PLU en 31-35 y nombre en 51-62
        Modifica_Archivo(strPathTrfAvt & "\" & strOrder1, strRcdA, 31, Mid(strPluK & Space(5), 1, 5), 51, Mid(strDesK & Space(12), 1, 12))
        ' SALES: el renglón de la cuenta (cols 1-5) lleva el cliente en 78-85
        Modifica_Archivo(strPathTrfAvt & "\SALES", strClave, 78, Mid(strNumCli & Space(8), 1, 8), 0, "")

        ' Marks a change still pending until Actualizar_BK rebuilds the zip.
        bolMod = True
        strTipo = "M"
        strActividad = "Modificar Plu de cobro " & strPluX & " a " & strPluK & " cuenta " & strClave
        Registra_seguridad()

        ' The row is kept apart: Carga_Venta's Cargar_Grid uses intR
        Dim intFila As Integer = grdCta.CurrentRowIndex
        Carga_Venta()
        ' The saved row is restored only if it still exists in the reloaded view.
        If intFila <> -1 And intFila < davCta.Count Then grdCta.CurrentRowIndex = intFila
        grdCta_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Rewrites fixed-width fields in every line whose key matches. When intCol2 is 0 the key is
    ''' columns 1-5; otherwise it is column 16 followed by columns 1-4, so "1234" in columns 1-4
    ''' with "A" in column 16 gives "A1234". Values are written in place without changing the line's
    ''' length. Any error drops all changes, because the file is written only after the loop.
    ''' </summary>
    Private Sub Modifica_Archivo(ByVal strArchivo As String, ByVal strRegistro As String, ByVal intCol1 As Integer, ByVal strValor1 As String, ByVal intCol2 As Integer, ByVal strValor2 As String)
        Try
            ' Texto ANSI del punto de venta; los renglones guardan su fin (CR LF)
            Dim encAnsi As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
            ' Splitting on LF alone keeps each CR at the end of its line, so joining with LF
            ' rebuilds the original line ends.
            Dim Lineas() As String = Split(IO.File.ReadAllText(strArchivo, encAnsi), vbLf)
            For intJ = 0 To Lineas.Length - 1
                strLinea = Lineas(intJ)
                If intCol2 = 0 Then
                    strRcd = Mid(strLinea, 1, 5)
                Else
                    strRcd = Mid(strLinea, 16, 1) & Mid(strLinea, 1, 4)
                End If
                ' A line is changed only if it reaches the end of the first field; for a
                ' 5-character value at column 31 that means at least 35 characters.
                If strRcd = strRegistro And Len(strLinea) >= intCol1 + Len(strValor1) - 1 Then
                    Mid(strLinea, intCol1) = strValor1
                    If intCol2 > 0 Then Mid(strLinea, intCol2) = strValor2
                    Lineas(intJ) = strLinea
                End If
            Next
            IO.File.WriteAllText(strArchivo, Join(Lineas, vbLf), encAnsi)
        Catch exc As Exception
        End Try
    End Sub

    Private Sub btnLimp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLimp.Click
        txtPlu.Text = ""
        txtDes.Text = ""
        ' Eight nines fill the 8-column client field that btnGrabar writes into SALES.
        txtCli.Text = "99999999"
        txtPlu.Enabled = False
        txtDes.Enabled = False
        txtCli.Enabled = False
        strPluK = ""
        strDesK = ""
        strRcdA = ""
    End Sub

    Private Sub btnUrlSku_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUrlSku.Click
        Try
            ' Writes the single "url,server" line that Leer_UrlSku reads back; Output mode
            ' replaces the file's previous content.
            FileOpen(1, strPathDocs & "\UrlSku.txt", OpenMode.Output)
            PrintLine(1, txtUrl.Text.Trim & "," & txtSvrVta.Text.Trim)
            strUrlSku = txtUrl.Text.Trim
            strSvrVta = txtSvrVta.Text.Trim
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(1)
        End Try
        ' Unchecking the box disables the fields again through chkHabTxt_CheckedChanged.
        chkHabTxt.Checked = False
    End Sub

    Private Sub chkHabTxt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHabTxt.CheckedChanged
        txtUrl.Enabled = chkHabTxt.Checked
        txtSvrVta.Enabled = chkHabTxt.Checked
        btnUrlSku.Enabled = chkHabTxt.Checked
    End Sub

    Private Sub txtLoc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLoc.TextChanged
        ' Skipped while bLoad is set, so a reload that changes txtLoc does not filter twice.
        If bLoad = False Then
            strFilLoc = "(aLoc = " & PreparaStr(txtLoc.Text) & ")"
            Procesa_grid()
            Exhibe_Totales()
        End If
    End Sub

    Private Sub tsmConForPag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmConForPag.Click
        ' Cleared first so an empty value after the dialog means no payment form was chosen and
        ' the text boxes are left unchanged.
        modClavePlu = ""
        Dim frmCon As New frmCon_FormasPago
        frmCon.ShowDialog()
        frmCon.Dispose()
        If modClavePlu <> "" Then
            txtPlu.Text = modClavePlu
            txtDes.Text = modNombrePlu
        End If
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' Cleared first so closing the client list without choosing keeps the current client; a
        ' chosen client also updates strNumCli.
        modClaveCta = ""
        Dim frmCon As New frmCon_Clientes
        frmCon.ShowDialog()
        frmCon.Dispose()
        If modClaveCta <> "" Then
            txtCli.Text = modClaveCta
            strNumCli = modClaveCta
        End If
    End Sub

End Class
