Imports System.Data.SqlClient
Imports System.IO

Public Class frmBak_ConsultarStatus
#Region " Inicio ......................... "

    'VARIABLE GLOBALES
    Dim cnnBDSeg As New SqlConnection
    Dim cnnBDBak As New SqlConnection
    Dim cnnBDPrm As New SqlConnection
    Dim darTemp As SqlDataReader
    Dim RegLicSS As New Module1.RegistroLicencia
    'BAK
    Dim dapPrm As New SqlDataAdapter
    Dim dasPrm As New DataSet
    Dim darPrm As SqlDataReader
    Dim cmdPrm As New SqlCommand
    Dim strPrm As String
    Dim strPrmReg As String = "0001"
    'Catalogo CDX
    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader
    Dim cmdDatos As New SqlCommand
    Dim strDatos, strVectorOpciones, strOpciones, strNombre As String
    Dim intAno As Integer
    Dim intI, intJ, intSis, intOpc As Integer
    Dim strUsuarioSistema As String  'Nombre del usuario del sistema o empresa
    Dim bolError As Boolean
    Dim bolStatus As Boolean
    Dim bolNuevoCdx As Boolean
    Dim bolExisteBd As Boolean
    Dim bolAutFecha As Boolean
    Dim strBDDat, strBDLog As String 'Variables para cada uno de los archivos (dat,log)
    Dim strFue, strDes As String 'Variables de la Ruta
    Dim strDir As String 'Variable para el directorio
    Dim strBdML As String 'Variable para la Base de Datos
    Dim strBdBak As String 'Variable para la sucursal a respaldar
    Dim strNomSvr As String 'Variable del servidor
    Dim strKey As String 'Variable de llave
    Dim strCnx As String 'Variable del String de Conexión
    Dim strNomEmp As String  'Variable del nombre de la empresa
    Dim strCve As String 'Variable para el cdx calve
    Dim strBdd, strBDsis As String 'Variables de la base de datos
    Dim strSta As String
    Dim strIdioma As String
    Dim strHora As String
    Dim ExisteCarpeta As Boolean '*
    Dim bolErrorOpt As Boolean
    Dim bolExisteRegistro As Boolean
    Dim intHor, intMin As Integer
    Dim intCRI As Integer 'Variables para establecer la posición del grid
    Dim dr1, dr2 As DataRow 'Data row
    Dim datFec As Date
    Dim bLoad As Boolean = True 'Controla la carga de la página
    Dim FuncCls As New EncDecMD5    'Funciones EncDecMD5
    Dim objStreamReader As StreamReader
    Dim strLinea As String
    Dim objDesencriptado
    ' Vista y columnas de BakPrm (fecha, hora) que exhibe; 012_SieTmf las cambia para la transferencia.
    Protected strVista As String = "vwBak"
    Protected intColFec As Integer = 1
    Protected intColHor As Integer = 2

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Stops when another process with this executable's name is already running. The count
    ''' includes this process, so more than one means a second copy.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Carga datos del db

        If (Diagnostics.Process.GetProcessesByName( _
        Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1) Then
            MessageBox.Show("Este sistema ya está en ejecución...", "Ventas Pos...", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
            Exit Sub
        End If

        ' This must run before Carga_Cdx, which walks davCdx and rewrites rows of the table filled
        ' here.
        Exhibe_Cdx()    'Expone los Cdx en el grid
        Carga_Cdx() 'Exhibe sólo las bases de datos

        ' This must run before Carga_Anos, which reads bolAutFecha to choose the hour text format.
        Validar_FormatoFecha()   'Valida formato de fecha
        Carga_Anos()    'Carga años
        ' This needs the hour list from Carga_Anos, because it selects cmbHora by index.
        Leer_Parametros()   'Carga parametros

        bLoad = False

    End Sub

    Private Sub Leer_Lic()

        bolError = True
        ' The key file name is "SS" plus strDir plus ".key", read from the modPathLics folder.
        strKey = "SS" & strDir & ".key"
        strFue = modPathLics & "\" & strKey
        'Lee el key de la Pc
        Try
            objStreamReader = New StreamReader(strFue)
            strLinea = objStreamReader.ReadLine
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString
            ' The company name is the 80 characters starting at position 7 of the decrypted first
            ' line, trimmed.
            strNomEmp = Mid(strLinea, 7, 80).Trim
            objStreamReader.Close()
            ' bolError is cleared only after the file was read and decrypted without error.
            bolError = False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString & vbCr & "LicPc.key.  Ejecute Licencia Pc en Servidor" & vbCr & "GenKey", "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolError = True
        End Try

    End Sub

    Private Sub Exhibe_Cdx()
        Try
            cnnBDBak.ConnectionString = modstrcnnBDBak
            cnnBDBak.Open()
            strCdx = "SELECT * FROM " & strVista
            'Asigna la instruccion al dataadapter
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDBak)
            dasCdx = New DataSet
            ' The table name "tabCdx" must match DataGridTableStyle1.MappingName, or the grid does
            ' not apply the column styles.
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                'Establece los valores a la vista
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davCdx.AllowNew = False
                'Liga la vista al Datagrid
                GrdCdx.DataSource = davCdx
                ' CurrentRowIndex is -1 when the view has no rows, so the first-row selection is
                ' skipped on an empty list.
                If GrdCdx.CurrentRowIndex <> -1 Then
                    GrdCdx.CurrentRowIndex = 0
                    GrdCdx.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDBak.Close()
            cnnBDBak.Dispose()
        End Try
        ' This runs after Finally even when loading failed, so the label shows the count of
        ' whatever view davCdx holds.
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Rows are changed in place in the table bound to the grid, so the Proyecto, Año and Sta
    ''' columns show the derived values.
    ''' </summary>
    Private Sub Carga_Cdx()

        'Carga solo las bases de datos
        For intI = 0 To davCdx.Count - 1
            ' An error on one row is swallowed so the remaining rows are still processed; that row
            ' keeps its stored values.
            Try
                dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                ' aSis is zero-based while Asigna_Bdd uses 1 to 18, e.g. aSis 0 gives 1,
                ' "Seguridad".
                intSis = CInt(dr1("aSis")) + 1 'Obtiene el número del sistema
                strSta = CStr(dr1("aSta"))
                Asigna_Bdd() 'Obtiene el nombre de la BdeD
                dr1("aDsis") = strBDsis 'Reemplaza el valor del nombre del archivo.key por el nombre de la Base de Datos
                ' aAno holds the year as an offset from 2000, e.g. 15 is shown as "2015".
                dr1("aDano") = (2000 + CInt(dr1("aAno"))).ToString
                ' Status values other than "0" or "1" leave aSt2 as it was read.
                Select Case strSta
                    Case "0"
                        dr1("aSt2") = "NO"
                    Case "1"
                        dr1("aSt2") = "SI"
                End Select
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub Leer_Parametros()

        Try
            cnnBDPrm.ConnectionString = modstrcnnBDBak

            cnnBDPrm.Open()
            'Genera la instruccion para la búsqueda de CxP
            strPrm = "SELECT * FROM BakPrm WHERE BakPrm_Cve = " & PreparaStr(strPrmReg)
            ' Prepara la tabla
            cmdPrm = New SqlClient.SqlCommand(strPrm, cnnBDPrm)
            dapPrm.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDPrm)
            ' Only the first matching row is read; column 1 is the last backup date and column 2
            ' the hour index.
            darPrm = cmdPrm.ExecuteReader
            If darPrm.HasRows Then
                If darPrm.Read Then
                    Try
                        ' A null or non-date value throws here, so today's date is shown instead.
                        datFec = darPrm.GetDateTime(intColFec)
                    Catch ex As Exception
                        datFec = Today
                    End Try
                    lblUltFec.Text = datFec.Date.ToShortDateString
                    Try
                        ' The text is converted to an index into the 96 hour entries; a
                        ' non-numeric or out-of-range value falls back to 24, which is 6:00 a.m.
                        cmbHora.SelectedIndex = darPrm.GetString(intColHor)
                    Catch ex As Exception
                        cmbHora.SelectedIndex = 24
                    End Try
                    ' This shows the combo text, so the hour format follows the regional setting.
                    lblUltHor.Text = cmbHora.SelectedItem
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            cmdPrm.Dispose()
            dapPrm.Dispose()
            If darPrm IsNot Nothing Then darPrm.Close()
            cnnBDPrm.Close()
            cnnBDPrm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a quoted SQL literal with quotes doubled, e.g. O'Neil becomes 'O''Neil'; a blank
    ''' value becomes the bare word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL" 'Si  es nulo el valor
        strValor = Replace(strValor, "'", "''") 'Agrega tantas comillas como se encuentren
        Return "'" & strValor.Trim & "'"   'Regresa el estring con comillas
    End Function


    ''' <summary>
    ''' Maps the 1-based system number to the database to back up and its display name; outside 1 to
    ''' 18 both fields keep their previous values.
    ''' </summary>
    Private Sub Asigna_Bdd()

        Select Case intSis
            Case 1
                strBdd = "BDSeg" 'Base de datos el cual se respaldara
                strBDsis = "Seguridad"
            Case 2
                strBdd = "BDCnr" 'Base de datos el cual se respaldara
                strBDsis = "Comunicación Remota"
            Case 3
                strBdd = "BDRfc" 'Base de datos el cual se respaldara
                strBDsis = "Facturación Rfc"
            Case 4
                strBdd = "BDAnv" 'Base de datos el cual se respaldara
                strBDsis = "Análisis de Ventas"
            Case 5
                strBdd = "BDVip" 'Base de datos el cual se respaldara
                strBDsis = "Cliente Frecuente"
            Case 6
                strBdd = "BDCer" 'Base de datos el cual se respaldara
                strBDsis = "Certificados"
            Case 7
                strBdd = "BDCnt" 'Base de datos el cual se respaldara
                strBDsis = "Contabilidad"
            Case 8
                strBdd = "BDOpe" 'Base de datos el cual se respaldara
                strBDsis = "Operación"
            Case 9
                strBdd = "BDBak" 'Base de datos el cual se respaldara
                strBDsis = "Respaldos"

            Case 10
                strBdd = "BDAut" 'Base de datos el cual se respaldara
                strBDsis = "Autorizaciones"
            Case 11
                strBdd = "BDCxc" 'Base de datos el cual se respaldara
                strBDsis = "Cuentas por Cobrar"
            Case 12
                strBdd = "BDCxp" 'Base de datos el cual se respaldara
                strBDsis = "Cuentas por Pagar"
            Case 13
                strBdd = "BDNom" 'Base de datos el cual se respaldara
                strBDsis = "Nómina"
            Case 14
                strBdd = "BDCba" 'Base de datos el cual se respaldara
                strBDsis = "Conciliación Bancaria"
            Case 15
                strBdd = "BDPol" 'Base de datos el cual se respaldara
                strBDsis = "Control de Servicios"
            Case 16
                strBdd = "BDAvt" 'Base de datos el cual se respaldara
                strBDsis = "Auditoría de Ventas"
            Case 17
                strBdd = "BDDot" 'Base de datos el cual se respaldara
                strBDsis = "Diot"
            Case 18
                strBdd = "BDAud" 'Base de datos el cual se respaldara
                strBDsis = "Auditoría de Operación"
        End Select

    End Sub

#End Region

#Region " Eventos del Datagrid "

    Private Sub GrdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrdCdx.Click
        intCRI = GrdCdx.CurrentRowIndex
        ' Reassigning the current row and selecting it highlights the whole clicked row.
        GrdCdx.CurrentRowIndex = intCRI
        If davCdx.Count > 0 Then GrdCdx.Select(GrdCdx.CurrentRowIndex)
    End Sub

#End Region

    Public Sub Validar_FormatoFecha()
        'Valida Formato de la fecha corta 
        bolAutFecha = False 'Inicializa variable
        strIdioma = System.Globalization.CultureInfo.CurrentCulture.Name 'Obtiene el nombre del idioma
        ' Only es-MX and en-US are accepted; any other culture shows an error and closes the form.
        If strIdioma = "es-MX" Then
            bolAutFecha = True 'Español
        ElseIf strIdioma = "en-US" Then
            bolAutFecha = False 'Inglés
        Else
            MessageBox.Show("Sólo opera para formato español e ingles." & vbCr & "Modifique en configuracion regional y de idioma, para poder operar.", _
            "Error: Formato de fecha no permitido", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If
    End Sub

    'Carga los Anos y Horas
    Private Sub Carga_Anos()
        ' Fills the years 2000 to 2099 and 96 quarter-hour entries, so an hour's index is hour × 4
        ' + quarter, e.g. 14:30 is 14 × 4 + 2 = 58.
        intI = 0  'Contador
        'Exhibe los años
        intAno = 2000
        Do
            cmbAno.Items.Add(intAno.ToString)
            intI = intI + 1  'Avanza al siguiente índice
            intAno = intAno + 1  'Año
        Loop While intAno <= 2099
        'Exhibe las horas
        'Carga las horas
        intHor = 0
        Do       'am
            intMin = 0
            Do
                If bolAutFecha = True Then
                    ' The Spanish format pads the hour to two digits ("06:15 a.m."); the English
                    ' one does not ("6:15 AM").
                    strHora = StrDup(2 - Len(intHor.ToString.Trim), "0") & intHor.ToString.Trim & ":" & StrDup(2 - Len(intMin.ToString.Trim), "0") & intMin.ToString.Trim & " a.m."     'Consigue la hora formateada
                Else
                    strHora = intHor.ToString.Trim & ":" & StrDup(2 - Len(intMin.ToString.Trim), "0") & intMin.ToString.Trim & " AM"     'Consigue la hora formateada
                End If
                cmbHora.Items.Add(strHora)     'Carga el combo
                intMin = intMin + 15            'Incrementa en quince los minutos
            Loop While intMin <= 45
            intHor = intHor + 1             'Avanza al siguiente índice
        Loop While intHor <= 11
        ' Noon gets its own block so it appears as 12 p.m. rather than 0; the afternoon then
        ' restarts at 1.
        intHor = 12
        Do   'pm
            intMin = 0
            Do
                If bolAutFecha = True Then
                    strHora = StrDup(2 - Len(intHor.ToString.Trim), "0") & intHor.ToString.Trim & ":" & StrDup(2 - Len(intMin.ToString.Trim), "0") & intMin.ToString.Trim & " p.m."     'Consigue la hora formateada
                Else
                    strHora = intHor.ToString.Trim & ":" & StrDup(2 - Len(intMin.ToString.Trim), "0") & intMin.ToString.Trim & " PM"     'Consigue la hora formateada
                End If
                cmbHora.Items.Add(strHora)     'Carga el combo
                intMin = intMin + 15            'Incrementa en quince los minutos
            Loop While intMin <= 45
            intHor = intHor + 1             'Avanza al siguiente índice
        Loop While intHor <= 12
        intHor = 1
        Do     'pm
            intMin = 0
            Do
                If bolAutFecha = True Then
                    strHora = StrDup(2 - Len(intHor.ToString.Trim), "0") & intHor.ToString.Trim & ":" & StrDup(2 - Len(intMin.ToString.Trim), "0") & intMin.ToString.Trim & " p.m."     'Consigue la hora formateada
                Else
                    strHora = intHor.ToString.Trim & ":" & StrDup(2 - Len(intMin.ToString.Trim), "0") & intMin.ToString.Trim & " PM"     'Consigue la hora formateada
                End If
                cmbHora.Items.Add(strHora)     'Carga el combo
                intMin = intMin + 15            'Incrementa en quince los minutos
            Loop While intMin <= 45
            intHor = intHor + 1             'Avanza al siguiente índice
        Loop While intHor <= 11
    End Sub


End Class
