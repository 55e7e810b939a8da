Imports System.ServiceModel
Imports System.Xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Dim claServidor As New claseServidor 'Servidor Sql

    'Campos del documento xml
    Dim strVer, strFol, strFec, strTipComp, strRfc, strNomRec, strUuid, strSub, strIeps, strIva, strTot As String
    Dim strIvaRet, strIsrRet, strNomImp, strDesc, strDescOri, strCon As String
    'Archivo txt de la póliza
    Dim strArch, strFec5, strLinea, strFac5, strNom5, strUuid5, strTc, strTotal, strCtaContab, strImp As String
    Dim strDocs, strMsg, strGIva, strGIeps As String
    Dim intK, intC, intPc, intLs, intMax, intX As Integer
    Dim bolSta As Boolean
    Dim decCanC, decImpC, decIvaC, decIepsC, decSubNIepsC As Decimal
    Dim decGSub, decGTot, decSubT, decIvaT, decTotal, decTem1, decTem2, decTc, decIeps As Decimal
    ''' <summary>
    ''' Primera palabra de la descripción de cada concepto: 1 a 5 cuentas 04 a 08, 6 otros;
    ''' 7 a 12 los mismos para la filial.
    ''' </summary>
    Dim strDescConc(12) As String
    Dim decSubNieps(12) As Decimal 'Importe sin ieps por concepto
    Dim decSubIeps(12) As Decimal 'Ieps por concepto
    Dim decSubIva(12) As Decimal 'Iva por concepto
    Dim decConc(12) As Decimal 'Importe por concepto
    Dim decIepsX(2) As Decimal 'Ieps propio (1) y de la filial (2)
    Dim intDocs(12) As Integer 'Partidas por concepto
    Dim strFiltro As String 'Filtro del grid

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Servidor y base de datos de configuraciones xml
        claServidor.Leer_servidor()
        mstrcnnBDXml = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=BDXml"
        'Rutas de los programas, de los xml y de la póliza
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)") Else strPF = System.Environment.GetEnvironmentVariable("programfiles")
        strDirUti = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
        strPathCfd = Mid(CurDir(), 1, 2) & "\SierraDocs\Xml"
        strPathCnt = Mid(CurDir(), 1, 2) & "\SierraDocs\Contabilidad"
        'Versión de la base de datos
        Verifica_Version()
        If bolError Then 'No abre el proceso de póliza
            Me.Close()
            Exit Sub
        End If
        Leer_Prm()
        Cargar_Mp()
        strDescConc(1) = "DIESEL" : strDescConc(2) = "MAGNA" : strDescConc(3) = "PREMIUM"
        strDescConc(4) = "ACEITES" : strDescConc(5) = "MAPAS" : strDescConc(6) = "OTROS"
        For intI = 7 To 12
            strDescConc(intI) = strDescConc(intI - 6)
        Next
        cmbTip.SelectedIndex = 0
        If mTipPol <> "" Then txtTip.Text = mTipPol 'Tipo de póliza de los parámetros
        dtpFec.Value = Today
        bload = False
        Asigna_Arch()
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 2 'Limpiar campos
                Inicializar_Campos()
            Case 4 'Validar XML en el SAT
                Cursor.Current = Cursors.WaitCursor
                Validar_Sat()
                Cursor.Current = Cursors.Default
            Case 6 'Exportar archivo a txt
                Cursor.Current = Cursors.WaitCursor
                'Cuentas de la serie del primer documento
                If davCdx.Count > 0 Then strNom = davCdx(0)("aXml")
                Leer_Ctas()
                If bolExisteSer Then
                    Crear_ArchivoTxt()
                    ToolBar1.Buttons(8).Enabled = True
                End If
                Cursor.Current = Cursors.Default
            Case 8 'Exhibir archivo txt
                Exhibe_reporte()
        End Select
    End Sub

    ''' <summary>
    ''' Llena la vista "TabCdx" con los xml de la carpeta strPathCfd de la fecha (o del rango con
    ''' chkT) y la filtra por tipo de documento y por las cajas de filtro.
    ''' </summary>
    Private Sub Procesa_grid()
        Dim datCdx As New DataTable("TabCdx")
        Dim datFec As Date
        Dim drwCdx As DataRow
        Cursor.Current = Cursors.WaitCursor
        For Each strCol As String In New String() {"aSer", "aFol", "aUuid", "aRfc", "aNom", "aTipComp", "aCon", "aFp", "aXml"}
            datCdx.Columns.Add(strCol, GetType(String))
        Next
        datCdx.Columns.Add("aFec", GetType(Date))
        For Each strCol As String In New String() {"aSub", "aIva", "aTot", "aIeps1", "aIeps2", "aIeps"}
            datCdx.Columns.Add(strCol, GetType(Decimal))
        Next
        For intJ = 1 To 12
            datCdx.Columns.Add("aSub" & intJ.ToString, GetType(Decimal))
        Next
        If System.IO.Directory.Exists(strPathCfd) Then
            Dim strXmls() As String = System.IO.Directory.GetFiles(strPathCfd, "*.xml")
            Array.Sort(strXmls)
            For Each strXml As String In strXmls
                'Sólo los documentos de la fecha o del rango
                Dim xmlDocumento As New XmlDocument
                Try : xmlDocumento.Load(strXml) : Catch Ex As Exception : End Try
                Try : datFec = CDate(Leer_Atributo(xmlDocumento, "cfdi:Comprobante", "Fecha", "fecha")).Date : Catch Ex As Exception : Continue For : End Try
                If (chkT.Checked And (datFec < dtpFechaIni.Value.Date Or datFec > dtpFechaFin.Value.Date)) Or _
                   (Not chkT.Checked And datFec <> dtpFec.Value.Date) Then Continue For
                strNom = My.Computer.FileSystem.GetName(strXml)
                Leer_Xml()
                If bolExisteSer And strFec <> "" Then
                    drwCdx = datCdx.NewRow
                    drwCdx("aSer") = strSerie : drwCdx("aFol") = strFol : drwCdx("aFec") = datFec
                    drwCdx("aUuid") = strUuid : drwCdx("aRfc") = strRfc : drwCdx("aNom") = strNomRec
                    drwCdx("aSub") = CDec(strSub) : drwCdx("aIva") = CDec(strIva) : drwCdx("aTot") = CDec(strTot)
                    drwCdx("aIeps1") = decIepsX(1) : drwCdx("aIeps2") = decIepsX(2) : drwCdx("aIeps") = CDec(strIeps)
                    drwCdx("aTipComp") = strTipComp : drwCdx("aCon") = strCon : drwCdx("aFp") = strFp
                    drwCdx("aXml") = strNom
                    For intJ = 1 To 12
                        drwCdx("aSub" & intJ.ToString) = decSubNieps(intJ)
                    Next
                    datCdx.Rows.Add(drwCdx)
                End If
            Next
        End If
        davCdx = datCdx.DefaultView
        ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
        davCdx.AllowNew = False
        Ejecuta_Proceso()                     'Filtra y enlaza el grid
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lee el xml strNom de strPathCfd con las cuentas de su serie; bolExisteSer queda en False si
    ''' la serie no está dada de alta.
    ''' </summary>
    Private Sub Leer_Xml()
        Leer_Ctas()
        If bolExisteSer = False Then Exit Sub
        cnnBDCre.ConnectionString = mstrcnnBDXml
        cnnBDCre.Open()
        Asignar_campos()
        cnnBDCre.Close() : cnnBDCre.Dispose()
    End Sub

    'Filtro por tipo de documento y por serie, folio, rfc y nombre
    Private Sub Ejecuta_Proceso()
        If davCdx.Table Is Nothing Then Exit Sub
        Select Case cmbTip.SelectedIndex
            Case 1 : strFiltro = "(aTipComp IN ('E','egreso'))"
            Case Else : strFiltro = "(aTipComp IN ('I','ingreso'))"
        End Select
        If txtSer.Text <> "" Then strFiltro += " AND (aSer LIKE " & PreparaStr(EscapaLike(txtSer.Text) & "*") & ")"
        If txtFol.Text <> "" Then strFiltro += " AND (aFol LIKE " & PreparaStr(EscapaLike(txtFol.Text) & "*") & ")"
        If txtRfc.Text <> "" Then strFiltro += " AND (aRfc LIKE " & PreparaStr(EscapaLike(txtRfc.Text) & "*") & ")"
        If txtNom.Text <> "" Then strFiltro += " AND (aNom LIKE " & PreparaStr(EscapaLike(txtNom.Text) & "*") & ")"
        ' Unbound while the filter changes: under Mono a grid bound to a view that a filter emptied
        ' keeps row 0 as current when later filters bring rows back.
        grdCdx.DataSource = Nothing
        davCdx.RowFilter = strFiltro
        grdCdx.DataSource = davCdx
        lblReg.Text = davCdx.Count.ToString
    End Sub

    Private Sub txtSer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSer.TextChanged, txtFol.TextChanged, txtRfc.TextChanged, txtNom.TextChanged
        Ejecuta_Proceso()
    End Sub

    Private Sub Inicializar_Campos()
        lblSerie.Text = "" : lblFolio.Text = "" : lblFecha.Text = "" : lblUuid.Text = ""
        lblRfc.Text = "" : lblNombre.Text = "" : lblSubTotal.Text = "" : lblIeps.Text = ""
        lblIva.Text = "" : lblIvaRet.Text = "" : lblIsrRet.Text = "" : lblTotal.Text = ""
        lblXml.Text = "" : lblFp.Text = ""
        txtSer.Text = "" : txtFol.Text = "" : txtRfc.Text = "" : txtNom.Text = ""
        Ejecuta_Proceso()
    End Sub

    Private Sub Parametros_ProgressBar()
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Step = 1
        PBar1.Value = 0
        PBar1.Visible = True
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        ' CurrentRowIndex is -1 when the view has no rows (Mono keeps 0: the count tells).
        If grdCdx.CurrentRowIndex = -1 OrElse davCdx.Count = 0 Then Exit Sub
        grdCdx.Select(grdCdx.CurrentRowIndex)
        strNom = davCdx(grdCdx.CurrentRowIndex)("aXml")
        Leer_Xml()
        Exhibe_campos()
    End Sub

    'Consultar carpeta de XMLs
    Private Sub btnXml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXml.Click
        Dim fbdXml As New FolderBrowserDialog
        fbdXml.SelectedPath = strPathCfd
        If fbdXml.ShowDialog = DialogResult.OK Then
            strPathCfd = fbdXml.SelectedPath
            Procesa_grid()
        End If
    End Sub

    'Exhibir XML del rango de fechas indicado
    Private Sub btnCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCom.Click
        If chkT.Checked Then
            Asigna_Arch()
        Else
            chkT.Checked = True
        End If
    End Sub

    Private Sub SeriesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeriesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmXml_AltaSeries_Obj As New frmXml_AltaSeries
        frmXml_AltaSeries_Obj.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CuentasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CuentasToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmXml_AltaCredito_Obj As New frmXml_AltaCredito
        frmXml_AltaCredito_Obj.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CuentasToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CuentasToolStripMenuItem2.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmXml_AltaCuentas_Obj As New frmXml_AltaCuentas
        frmXml_AltaCuentas_Obj.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Consulta en el servicio del SAT (My.Settings.UrlSat) el estado del documento del renglón
    ''' actual del grid: rfc del emisor y del receptor, total y UUID.
    ''' </summary>
    Private Sub Validar_Sat()
        Dim xmlDocumento As New XmlDocument
        Dim strRe, strRr, strTt, strId As String
        If grdCdx.CurrentRowIndex = -1 OrElse davCdx.Count = 0 Then Exit Sub
        strTxt = strPathCfd & "\" & davCdx(grdCdx.CurrentRowIndex)("aXml")
        Try : xmlDocumento.Load(strTxt) : Catch Ex As Exception : End Try
        strRe = Leer_Atributo(xmlDocumento, "cfdi:Emisor", "Rfc", "rfc")
        strRr = Leer_Atributo(xmlDocumento, "cfdi:Receptor", "Rfc", "rfc")
        strTt = Leer_Atributo(xmlDocumento, "cfdi:Comprobante", "Total", "total")
        strId = Leer_Atributo(xmlDocumento, "tfd:TimbreFiscalDigital", "UUID", "UUID")
        Try
            Dim bndSat As New BasicHttpBinding(If(My.Settings.UrlSat.StartsWith("https"), BasicHttpSecurityMode.Transport, BasicHttpSecurityMode.None))
            Dim facSat As New ChannelFactory(Of IConsultaCFDIService)(bndSat, New EndpointAddress(My.Settings.UrlSat))
            Dim acuSat As Acuse = facSat.CreateChannel().Consulta("?re=" & strRe & "&rr=" & strRr & "&tt=" & strTt & "&id=" & strId)
            facSat.Close()
            MessageBox.Show("Estado: " & acuSat.Estado & vbCr & acuSat.CodigoEstatus & vbCr & vbCr & _
                    "UUID: " & strId, "Validar XML en el SAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Validar XML en el SAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Atributo del primer elemento, con el nombre de la versión 3.3 o el de la 3.2
    Private Function Leer_Atributo(ByVal xmlDocumento As XmlDocument, ByVal strEle As String, ByVal strAtr33 As String, ByVal strAtr32 As String) As String
        Try : Return xmlDocumento.GetElementsByTagName(strEle).Item(0).Attributes(strAtr33).Value : Catch Ex As Exception : End Try
        Try : Return xmlDocumento.GetElementsByTagName(strEle).Item(0).Attributes(strAtr32).Value : Catch Ex As Exception : End Try
        Return ""
    End Function

    ''' <summary>
    ''' Doubles single quotes and wraps the trimmed value in quotes; a blank value becomes NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

End Class
