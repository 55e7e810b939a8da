' Audits SKU records held in a SQL Server database named SKU against the PLU data loaded from a
' POS-B path, and shows the SKUs whose PLU is not found. A two-line settings file supplies the
' server name and the POS-B path; it fills the text boxes on load, and readSQL writes it back
' before each connection. The audit button runs GetData, which loads the POS-B data and then
' decodes each SQL hex record into dtSKUDec, and then CompareSKUvPLU. Each button fills a public
' table and sets mIntDt before opening frmSku_Lista.
Imports System.Data.SqlClient
Public Class frmSku_MenuPrincipal

    'INICIALIZACION

    Dim strDatFile As String = "C:\POS\SKUvPLU.dat"
    Dim strSQLServer As String
    Dim strSQLPassword As String
    Dim strPathPOSB As String
    Dim sqlstr As String
    Dim adapter As SqlDataAdapter
    ''' <summary>
    ''' Raw query rows: column 0 is SKU_INDEX, column 1 is SKU_Record as a hex string, column 2 is
    ''' ID_INDEX.
    ''' </summary>
    Dim dtSKUdb As New DataTable
    ''' <summary>
    ''' Decoded SKUs, one row per query row, rebuilt on every readSQL.
    ''' </summary>
    Public dtSKUDec As New DataTable
    ''' <summary>
    ''' SKUs whose PLU has no entry in idxPlus.
    ''' </summary>
    Public dtResult As New DataTable
    ''' <summary>
    ''' Set to 1 for the SKU list, 2 for the PLU list and 3 for the audit result, just before
    ''' frmSku_Lista is shown.
    ''' </summary>
    Public mIntDt As Integer
    ''' <summary>
    ''' Receives the matched entry from idxPlus.TryGetValue; only the hit or miss is used.
    ''' </summary>
    Dim rwPlu As DataRow = Nothing
    Dim strError As String
    Dim strResults As String
    'Parametros de SKU
    Dim strUPC As String
    Dim strLongDesc As String
    Dim strPlu As String
    Dim strTabIva As String
    Dim strUnidad As String
    Dim strShortDes As String
    Dim strUPCAlt As String
    Dim strPrecio As String
    Dim strDept As String
    Dim strInPack As String
    Dim strUnits As String
    Dim strPrice2 As String
    Dim strPrice3 As String
    Dim strPrice4 As String
    Dim strPrice2Q As String
    Dim strPrice3Q As String
    Dim strPrice4Q As String
    ''' <summary>
    ''' Base offset for field positions, reset to 0 for each record.
    ''' </summary>
    Dim intReg As Integer = 0


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Detalle Botones
        ToolTip1.SetToolTip(btnAud, "Audita que todos los SKUs tengan asignado" & vbCr & "un PLU y éste exista en la Base de Datos")

        ' The fields must be read before the text boxes are set; setting Text raises TextChanged,
        ' which copies the same values back into the fields.
        LeeSettingsDat()

        Me.TxbSQLServer.Text = strSQLServer
        Me.TxbPathPOSB.Text = strPathPOSB

    End Sub

    ''' <summary>
    ''' Stops at the first failing step. Button1_Click reads bolReadPOSB afterwards to tell a POS-B
    ''' failure from a SQL failure.
    ''' </summary>
    Public Function GetData() As Boolean

        '1.- Lee Archivo CB1 PluFile y acarrea campos deseados en DatatableSkuPosB

        CargaPOSBArray(strPathPOSB)

        If Not bolReadPOSB Then
            Return False
        End If

        CargaPOSBArrayATabla()

        If Not bolReadPOSB Then
            Return False
        End If

        '2.- Lee Datos SKU de Instancia SQL

        If readSQL() = True Then

            Return True

        Else

            Return False

        End If

    End Function

    Function readSQL() As Boolean

        Dim res As Boolean = False
        strError = Nothing

        Dim myConnection As New SqlConnection
        Dim cnSKUDB As SqlConnection
        Dim myCommand As New SqlCommand
        Dim myCommand2 As New SqlCommand

        'Guarda Cambios en Settings.dat
        GuardaSettingsDat()

        'Genera el SQLstring para Instancia SQL 
        cnSKUDB = New SqlConnection("Server=" & strSQLServer & ";uid=YOUR_DB_USER;pwd=YOUR_DB_PASSWORD;database=SKU")

        Try
            cnSKUDB.Open()

            'SQL selecciona Plus asignados
            sqlstr = "SELECT [SKU_INDEX],CONVERT(VARCHAR(MAX),SKU_Record,2),[ID_INDEX] FROM dbo.SKU2 " _
            & "Where SKU_INDEX like '12%'"

            dtSKUdb = New DataTable

            adapter = New SqlClient.SqlDataAdapter(sqlstr, cnSKUDB)
            adapter.Fill(dtSKUdb)

            cnSKUDB.Close()

            ' Decoding runs inside the Try, so a malformed record also makes readSQL return False,
            ' with its message in strError.
            fillDatatable(dtSKUdb)

            res = True

        Catch excSql As Exception

            ' Button1_Click shows this message when the POS-B read succeeded.
            strError = excSql.Message.ToString

            res = False

        Finally

            cnSKUDB.Close()
            cnSKUDB.Dispose()

        End Try

        Return res

    End Function

    Sub fillDatatable(ByVal dt As DataTable)

        dtSKUDec = New DataTable
        dtSKUDec.Columns.Add("UPC", GetType(String))
        dtSKUDec.Columns.Add("Nombre Largo", GetType(String))
        dtSKUDec.Columns.Add("Nombre Corto", GetType(String))
        dtSKUDec.Columns.Add("Precio", GetType(Decimal))
        dtSKUDec.Columns.Add("PLU", GetType(String))
        dtSKUDec.Columns.Add("UPC Alterno", GetType(String))
        dtSKUDec.Columns.Add("TablaIVA", GetType(String))
        dtSKUDec.Columns.Add("Q", GetType(Integer))

        Dim item As Data.DataRow

        For Each Value As Object In dt.Rows

            ' Passes SKU_INDEX and the hex record. The price string is converted to Decimal when
            ' it is stored in the Precio column.
            Me.GetSKUValues(Value(0), Value(1))

            item = dtSKUDec.NewRow()
            item("UPC") = strUPC
            item("Nombre Largo") = strLongDesc
            item("Nombre Corto") = strShortDes
            item("Precio") = strPrecio
            item("PLU") = strPlu
            item("UPC Alterno") = strUPCAlt
            item("TablaIVA") = strTabIva
            item("Q") = 1
            dtSKUDec.Rows.Add(item)

        Next

    End Sub

    ''' <summary>
    ''' The UPC is characters 3 to 14 of SKU_INDEX: "12ABCDEFGHIJKL" gives "ABCDEFGHIJKL". An index
    ''' shorter than 14 characters throws, and readSQL catches it. Offsets and lengths are the
    ''' values LeerPOStringHex expects, each counted from intReg.
    ''' </summary>
    Sub GetSKUValues(ByVal strS As String, ByVal strD As String)

        'Obtiene UPC
        intReg = 0
        strUPC = strS.Substring(2, 12)

        'Obtiene datos Descripcion Larga
        strLongDesc = HexToStr(LeerPOStringHex(strD, intReg + 1, 24))

        'Obtiene PLU
        strPlu = HexToStr(LeerPOStringHex(strD, intReg + 37, 5))

        'Obtiene datos Descripcion Corta
        strShortDes = HexToStr(LeerPOStringHex(strD, intReg + 73, 12))

        'Obtiene datos UPC Alterno
        strUPCAlt = HexToStr(LeerPOStringHex(strD, intReg + 85, 12))

        'Obtiene datos PRECIO
        strPrecio = ConvertPOSRHextoDec(LeerPOStringHex(strD, intReg + 97, 4), 4, False) / 1000

        'Obtiene datos Tabla IVA
        strTabIva = ConvertPOSRHextoDec(LeerPOStringHex(strD, intReg + 179, 2), 4, False)

        ' A non-numeric PLU becomes empty, so CompareSKUvPLU looks up "" for it.
        If Not IsNumeric(strPlu) Then
            strPlu = String.Empty
        End If

        If Not IsNumeric(strUPCAlt) Then
            strUPCAlt = String.Empty
        End If

    End Sub

#Region "Compara"

    ''' <summary>
    ''' Keeps each dtSKUDec row whose PLU key is missing from idxPlus, copied as it is with Q set to
    ''' 1.
    ''' </summary>
    Sub CompareSKUvPLU()

        Try

            dtResult = New DataTable
            dtResult.Columns.Add("UPC", GetType(String))
            dtResult.Columns.Add("Nombre Largo", GetType(String))
            dtResult.Columns.Add("Nombre Corto", GetType(String))
            dtResult.Columns.Add("Precio", GetType(Decimal))
            dtResult.Columns.Add("PLU", GetType(String))
            dtResult.Columns.Add("UPC Alterno", GetType(String))
            dtResult.Columns.Add("TablaIVA", GetType(String))
            dtResult.Columns.Add("Q", GetType(Integer))

            Dim strClave As String
            Dim itemR As Data.DataRow

            For Each itemX As Object In dtSKUDec.Rows

                strClave = itemX("PLU").ToString

                If Not idxPlus.TryGetValue(strClave, rwPlu) Then
                    itemR = dtResult.NewRow()
                    itemR("UPC") = itemX("UPC")
                    itemR("Nombre Largo") = itemX("Nombre Largo")
                    itemR("Nombre Corto") = itemX("Nombre Corto")
                    itemR("Precio") = itemX("Precio")
                    itemR("PLU") = itemX("PLU")
                    itemR("UPC Alterno") = itemX("UPC Alterno")
                    itemR("TablaIVA") = itemX("TablaIVA")
                    itemR("Q") = 1
                    dtResult.Rows.Add(itemR)
                End If

            Next

            ' DefaultView.ToTable replaces dtResult with a copy sorted by UPC. An empty table is
            ' left as it is.
            If dtResult.Rows.Count > 0 Then
                dtResult.DefaultView.Sort = "UPC ASC"
                dtResult = dtResult.DefaultView.ToTable
            End If

            mIntDt = 3

            Dim frm As New frmSku_Lista
            frm.Show()

        Catch ex As Exception
            ' The message only goes to strError, and no form opens.
            strError = ex.Message.ToString
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' An existing non-empty file is read directly. A missing or empty file is first filled with
    ''' defaults (host\SQLEXPRESS and C:\Pos\POS-B) and then read by the final block. An empty first
    ''' line is replaced by the bare host name. A file with fewer than two lines throws in the read,
    ''' shows a message box and returns False.
    ''' </summary>
    Public Function LeeSettingsDat() As Boolean

        If System.IO.File.Exists(strDatFile) Then

            'El Archivo ini existe
            Dim fileStringReader As String() = IO.File.ReadAllLines(strDatFile)

            If IO.File.ReadAllLines(strDatFile).Length > 0 Then

                'Lee el archivo Settings

                Try

                    If fileStringReader(0) = String.Empty Then
                        fileStringReader(0) = System.Net.Dns.GetHostName.ToString
                    End If
                    strSQLServer = fileStringReader(0)
                    strPathPOSB = fileStringReader(1)
                    Return True

                Catch ex As Exception

                    MsgBox(ex.Message)
                    Return False

                End Try

            Else

                ' The file exists but has no lines, so it is overwritten with the defaults.
                Try

                    'Graba Valores Default
                    Dim sw As New System.IO.StreamWriter(strDatFile, False)
                    sw.WriteLine(System.Net.Dns.GetHostName & "\SQLEXPRESS")
                    sw.WriteLine("C:\Pos\POS-B")
                    sw.Close()

                Catch ex As Exception

                    MsgBox(ex.Message)
                    Return False

                End Try

            End If

        Else

            'Crea el Settings.dat

            Try

                'Graba Valores Default
                Dim sw As New System.IO.StreamWriter(strDatFile, False)
                sw.WriteLine(System.Net.Dns.GetHostName & "\SQLEXPRESS")
                sw.WriteLine("C:\Pos\POS-B")
                sw.Close()

            Catch ex As Exception

                MsgBox(ex.Message)
                Return False

            End Try

        End If

        ' Reached only after the defaults were written.
        Try

            Dim fileStringReader As String() = IO.File.ReadAllLines(strDatFile)

            If fileStringReader(0) = String.Empty Then
                fileStringReader(0) = System.Net.Dns.GetHostName.ToString
            End If
            strSQLServer = fileStringReader(0)

            strPathPOSB = fileStringReader(1)
            Return True

        Catch ex As Exception

            MsgBox(ex.Message)
            Return False

        End Try

    End Function

    Sub GuardaSettingsDat()

        'ESCRIBE LA CONFIGURACION SETTINGSDAT
        Try

            ' False overwrites the file instead of appending, so it always holds just the current
            ' two values.
            Dim sw As New System.IO.StreamWriter(strDatFile, False)
            sw.WriteLine(strSQLServer)
            sw.WriteLine(strPathPOSB)
            sw.Close()

        Catch ex As Exception

            MsgBox(ex.Message)
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Keeps the field in step with typing, so the next readSQL connects to, and saves, the edited
    ''' server name.
    ''' </summary>
    Private Sub TxbSQLServer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxbSQLServer.TextChanged

        strSQLServer = TxbSQLServer.Text

    End Sub

    Private Sub TxbPathPOSB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxbPathPOSB.TextChanged

        strPathPOSB = TxbPathPOSB.Text

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAud.Click

        If GetData() = True Then
            CompareSKUvPLU()
        Else
            ' If bolReadPOSB is still true, the failure came from readSQL, so the SQL error is
            ' shown; otherwise the POS-B path is shown.
            MsgBox(If(bolReadPOSB, "Error #1 Leyendo Base de Datos SKU" & vbCr & strError, "Error #1 Leyendo " & strPathPOSB))
        End If

    End Sub

    ''' <summary>
    ''' Shows the POS-B PLU table alone, sorted by PLU, without querying SQL.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlu.Click

        CargaPOSBArray(strPathPOSB)

        If bolReadPOSB = True Then

            CargaPOSBArrayATabla()

            If bolReadPOSB = True Then

                mIntDt = 2

                ' The sorted copy replaces dtPOSBPlus before the list form opens.
                If dtPOSBPlus.Rows.Count > 0 Then
                    dtPOSBPlus.DefaultView.Sort = "PLU ASC"
                    dtPOSBPlus = dtPOSBPlus.DefaultView.ToTable
                End If

                Dim frmPlu As New frmSku_Lista
                frmPlu.Show()

            Else
                MsgBox("Error #2 Leyendo " & strPathPOSB)

            End If

        Else
            MsgBox("Error #1 Leyendo " & strPathPOSB)

        End If


    End Sub

    ''' <summary>
    ''' Shows the decoded SKUs sorted by UPC. Through readSQL this also saves the settings file.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSku.Click

        If readSQL() = True Then

            mIntDt = 1

            If dtSKUDec.Rows.Count > 0 Then

                dtSKUDec.DefaultView.Sort = "UPC ASC"
                dtSKUDec = dtSKUDec.DefaultView.ToTable

            End If

            Dim frmSkus As New frmSku_Lista
            frmSkus.Show()

        Else

            MsgBox("Error #1 Leyendo Base de Datos SKU")

        End If

    End Sub

End Class
