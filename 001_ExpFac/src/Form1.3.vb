Imports System.Xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()
        'Los eventos ValueChanged que InitializeComponent dispara no procesan el grid
        bload = True
        davCdx = New DataView
        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents Serie As ExpFac.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblExt As System.Windows.Forms.Label
    Friend WithEvents txtArch As System.Windows.Forms.TextBox
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkT As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ValidarXml As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Exhibir As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblXml As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblIeps As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblIsrRet As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblIvaRet As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents lblSubTotal As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblUuid As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblNombre As System.Windows.Forms.Label
    Friend WithEvents lblRfc As System.Windows.Forms.Label
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents lblFolio As System.Windows.Forms.Label
    Friend WithEvents lblSerie As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnXml As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Folio As ExpFac.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fecha As ExpFac.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Uuid As ExpFac.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SubTotal As ExpFac.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As ExpFac.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As ExpFac.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Rfc As ExpFac.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As ExpFac.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents btnCom As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtRfc As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFol As System.Windows.Forms.TextBox
    Friend WithEvents txtSer As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents CreditosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeriesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CuentasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CuentasToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParametrosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblFp As System.Windows.Forms.Label
#End Region

    Dim cnnBDXml As New SqlClient.SqlConnection 'Base local configuraciones xml electrónico
    Dim cnnBDCre As New SqlClient.SqlConnection 'Base local de créditos contpaqs
    Dim cnnBDSer As New SqlClient.SqlConnection 'Base local de series xml
    Dim davCdx As DataView 'Vista de documentos xml
    Dim dapSer As New SqlClient.SqlDataAdapter 'Adaptador de series xml
    Dim cmdSer As SqlClient.SqlCommand 'Encargado de mandar el open a sql server de la fuente de datos
    Dim darSer As SqlClient.SqlDataReader 'Proporciona un medio de leer un flujo de filas de SQL Server. Se crea llamando la ExecuteReader del objeto SqlCommand.
    Dim strSer As String 'Setencia de la tabla de series xml

    Dim dapCta As New SqlClient.SqlDataAdapter 'Adaptador de cuentas contables xml
    Dim cmdCta As SqlClient.SqlCommand 'Encargado de mandar el open a sql server de la fuente de datos
    Dim darCta As SqlClient.SqlDataReader 'Proporciona un medio de leer un flujo de filas de SQL Server. Se crea llamando la ExecuteReader del objeto SqlCommand.
    Dim strCta As String 'Setencia de la tabla de cuentas contables xml

    Dim dapVersion As New SqlClient.SqlDataAdapter 'Adaptador de Versión de la base de datos
    Dim cmdVersion As SqlClient.SqlCommand 'Encargado de mandar el open a sql server de la fuente de datos
    Dim darVersion As SqlClient.SqlDataReader 'Proporciona un medio de leer un flujo de filas de SQL Server. Se crea llamando la ExecuteReader del objeto SqlCommand.
    Dim strVersion As String 'Setencia de la tabla de versión

    Dim dapCre As New SqlClient.SqlDataAdapter 'Adaptador de créditos
    Dim cmdCre As SqlClient.SqlCommand 'Encargado de mandar el open a sql server de la fuente de datos
    Dim darCre As SqlClient.SqlDataReader 'Proporciona un medio de leer un flujo de filas de SQL Server. Se crea llamando la ExecuteReader del objeto SqlCommand.
    Dim strCre As String 'Setencia de la tabla de créditos

    Dim dapPrm As New SqlClient.SqlDataAdapter 'Adaptador de parámetros
    Dim cmdPrm As SqlClient.SqlCommand 'Encargado de mandar el open a sql server de la fuente de datos
    Dim darPrm As SqlClient.SqlDataReader 'Proporciona un medio de leer un flujo de filas de SQL Server. Se crea llamando la ExecuteReader del objeto SqlCommand.
    Dim strPrm As String 'Setencia de la tabla de parámetros

    Dim strPathCfd As String 'Path para el xml
    Dim strPF As String 'Ruta de los programas
    Dim strTxt As String 'Ruta completa del xml
    Dim intI As Integer 'contador
    Dim strSerie As String 'Serie del xml
    Dim strNom As String 'Nombre del adjunto
    Dim bload As Boolean 'Inicializar grid
    Dim strDirUti As String 'Directorio del usuario
    Dim strPathCnt As String 'Path de contabilidad

    ''' <summary>
    ''' Untyped; it holds the DialogResult, whose Yes value is 6, the same as vbYes, which the
    ''' comparison below relies on.
    ''' </summary>
    Dim Respuesta 'Variable que almacena la respuesta del usuario ante un mensaje
    Dim bolExisteCre As Boolean 'Bandera
    Dim bolExisteSer As Boolean 'Bandera
    Dim strRep As String 'Reporte
    Dim strCtaContabCre As String 'Cadea cuenta contabilidad del crédito
    Dim proLoc As Process 'Procesar en local el reporte

    'Ajuste de la póliza
    Dim strCtaCnt(9) As String 'Cuenta de contabilidad 
    Dim strCtaFil(9) As String 'Cuenta de la filial
    Dim decFacIeps(9) As Decimal 'Facturas ieps importe 4-16
    Dim intMaxCtaCnt As Integer = 9 'Maximo nivel en el catalogo de cuentas contables
    Dim intCta As Integer 'Contador
    Dim intJ As Integer 'Contador
    Dim intVer As Integer 'Contador 
    Dim decGIva As Decimal 'Vector de impuestos iva
    Dim strRfc5 As String 'Cadena derecha rfc de 5
    Dim strCve As String 'Cadena de la clave del catálogo
    Dim decImp As Decimal 'Decimal con el nuevo valor
    Dim decGIeps As Decimal  'Importe del ieps
    ''' <summary>
    ''' Slots 1 to 12 are read by Ajustar_Poliza; slot 0 is not used.
    ''' </summary>
    Dim decTotNieps(12) As Decimal 'Vector de ingresos significativos por tasa de ieps
    Dim decDeb As Decimal 'Valor calculado de 7012
    Dim decHab As Decimal 'Valor calculado de 2010 - 2012
    Dim bolError As Boolean 'Bnadera para indicar error al leer la tabla de versión.
    Dim bolCtaFil As Boolean 'Bandera para indicar si el crédito es virtual
    Dim strVector As String  'Vector para controlar las actualizaciones de la Base de Datos
    Dim strFp As String 'Cadena forma de pago
    Dim decCliAp As Decimal 'Clientes 
    Dim decIngAp As Decimal 'Ingresos
    Dim decTotAp As Decimal 'Total de loas partidas aproximadas
    Dim decDifAp As Decimal 'Diferencia aproximada
    Dim decGIeps1 As Decimal 'Ieps de la tasa 16
    Dim decGIeps2 As Decimal 'Ieps de la tasa 53
    ''' <summary>
    ''' Untyped arrays filled from index 1 by Cargar_Mp.
    ''' </summary>
    Dim strNumMp(10) 'Vector con el número de medio de pago
    Dim strDesMp(10) 'Vector con la descripición del medio de pago

    ''' <summary>
    ''' Compares the debit line (decDeb - decHab) with the credit lines: the 12 income-by-IEPS-rate
    ''' slots plus total IEPS and IVA. Example: decDeb 1000, decHab 0, slot 1 862.07, IEPS 0 and IVA
    ''' 137.92 give 999.99, a difference of 0.01. On Yes, the whole difference, positive or
    ''' negative, goes to the first slot above zero, so slot 1 becomes 862.08. If no slot is
    ''' positive, nothing changes and no message says so.
    ''' </summary>
    Private Sub Ajustar_Poliza()
        'Ajustar la poliza, si existe diferencia entre partidas de crédito 
        decCliAp = decDeb - decHab
        decIngAp = 0
        'Obtener el ieps importe total
        decGIeps = decGIeps1 + decGIeps2
        'Poner en cero el total de las partidas aproximadas
        For intJ = 1 To 12
            ' Slots that are missing or past the end of the array count as zero.
            Try 'Intentar 
                decImp = decTotNieps(intJ) 'Poner el importe 
            Catch er As Exception 'Si marca un error
                'Poner el valor en cero el decimal
                decImp = 0
            End Try 'Fin del bloque
            decIngAp = decIngAp + decImp 'Suma la partida 
        Next intJ
        'Totalizar las partidas de crédito
        decTotAp = decIngAp + decGIeps + decGIva
        'Obtener la diferencia entre la partida 7012 y 2010 - 2012
        decDifAp = decCliAp - decTotAp
        ' The comparison is exact, so a difference below one cent still asks and may show as 0.00.
        ' The default button is No, so Enter leaves the entry unadjusted.
        If decDifAp <> 0 Then 'Si existe diferencia
            Beep() 'Campana
            'Mostrar el mensaje
            Respuesta = MessageBox.Show("Se encontró una diferencia de " & Format(decDifAp, "#,##0.00") & vbCr & _
                    "Desea ajustar esta diferencia ?." & vbCr & vbCr & _
                    "Confirmar...", "Ajustar póliza...", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            'Si existe diferencia
            'Si la respuesta es si entonces busca una partida con valor positivo, para aumentar las diferencias
            If Respuesta = vbYes Then 'Si 
                For intJ = 1 To 12 'Buscar una partida con valor positvo
                    Try 'Intentar 
                        decImp = decTotNieps(intJ) 'Poner el importe 
                    Catch er As Exception 'Si marca un error
                        'Poner el valor en cero el decimal
                        decImp = 0
                    End Try 'Fin del bloque
                    If decImp > 0 Then 'Si es mayor que cero
                        'Agregar a la partida la diferencia
                        decTotNieps(intJ) = decTotNieps(intJ) + decDifAp
                        Exit For 'Salir del ciclo
                    End If
                Next intJ
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changes the process's current directory to strPathCnt, so Dir and notepad both resolve the
    ''' relative report name there; the change stays after returning. The UI is blocked until
    ''' notepad closes.
    ''' </summary>
    Private Sub Exhibe_reporte()
        ChDir(strPathCnt) 'Ruta
        'Poner el reporte en el formato de documento
        strRep = txtArch.Text.Trim & lblExt.Text.Trim
        'Verificar si existe 
        If Dir(strRep) = "" Then 'Si no existe sale del procedimiento
            MessageBox.Show("No existe el reporte.." & strRep, "Comunicación remota", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub 'Sale del procedimiento
        End If 'Si existe
        Try 'Intentar 
            'Ejecuta el programa
            proLoc = New Process
            ' No separator is added between strPF and strDirUti.
            proLoc.StartInfo.FileName = strPF & strDirUti & "\notepad.exe"
            proLoc.StartInfo.Arguments = strRep
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proLoc.Start()
            proLoc.WaitForExit()
            proLoc.Close()
        Catch Er As Exception 'Si hay un error
            MessageBox.Show(Er.Message) 'Mensaje del sistema
        End Try 'Fin del bloque
    End Sub

    Private Sub dtpFec_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        Asigna_Arch()
        ' Buttons are addressed by position and change only when the view has documents; davCdx
        ' must already exist.
        If davCdx.Count > 0 Then
            ToolBar1.Buttons(6).Enabled = True
            ToolBar1.Buttons(8).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the report name from "F", the two-digit month and day of each date, then the year.
    ''' Example: month 3 day 5 to month 4 day 2 gives "F03050402" followed by the start year; a
    ''' single date gives "F0305" plus its year. In range mode only the start year is used.
    ''' </summary>
    Private Sub Asigna_Arch()
        If chkT.Checked = True Then 'Si está activado
            'Agregar el texto del reporte 
            txtArch.Text = "F" & _
            StrDup(2 - Len(dtpFechaIni.Value.Month.ToString.Trim), "0") & _
            dtpFechaIni.Value.Month.ToString.Trim & _
            StrDup(2 - Len(dtpFechaIni.Value.Day.ToString.Trim), "0") & _
            dtpFechaIni.Value.Day.ToString.Trim & _
            StrDup(2 - Len(dtpFechaFin.Value.Month.ToString.Trim), "0") & _
            dtpFechaFin.Value.Month.ToString.Trim & _
            StrDup(2 - Len(dtpFechaFin.Value.Day.ToString.Trim), "0") & _
            dtpFechaFin.Value.Day.ToString.Trim & _
            dtpFechaIni.Value.Year.ToString.Trim
        Else
            'Agregar el texto del reporte 
            txtArch.Text = "F" & _
            StrDup(2 - Len(dtpFec.Value.Month.ToString.Trim), "0") & _
            dtpFec.Value.Month.ToString.Trim & _
            StrDup(2 - Len(dtpFec.Value.Day.ToString.Trim), "0") & _
            dtpFec.Value.Day.ToString.Trim & _
            dtpFec.Value.Year.ToString.Trim
        End If
        ' While bload is True the grid is not reprocessed.
        If bload = False Then 'No utiliza la primera carga
            Procesa_grid()
        End If 'Primera carga
    End Sub

    Private Sub chkT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkT.CheckedChanged
        Asigna_Arch()
    End Sub

    ''' <summary>
    ''' Reads the series and payment method of the invoice strNom under strPathCfd and stops if the
    ''' series is not in XmlSer. Otherwise it loads the mapping for each key from 1 to intMaxCtaCnt
    ''' as a two-digit code ("01", "02", ...) into the same index of the account arrays. Both
    ''' connections end closed and disposed on both exit paths.
    ''' </summary>
    Private Sub Leer_Ctas()
        'Abrir la fuente de datos de Bancos
        cnnBDXml.ConnectionString = mstrcnnBDXml
        cnnBDXml.Open()
        'Abrir la fuente de datos de Créditos
        cnnBDCre.ConnectionString = mstrcnnBDXml
        cnnBDCre.Open()
        'Inicializar el documento xml
        Dim xmlDocumento As XmlDocument = New XmlDocument
        'Obtener la ruta completa del txt
        strTxt = strPathCfd & "\" & strNom
        ' A missing or malformed file is ignored; the lookups below then find no element and fall
        ' back to empty strings.
        Try : xmlDocumento.Load(strTxt) : Catch Ex As Exception : End Try
        ' The tag is matched by qualified name, so the root must use the prefix "cfdi"; version 3.3
        ' names the attribute "Serie" and 3.2 "serie"; a missing one gives "".
        Try : strSerie = xmlDocumento.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("Serie").Value : Catch Ex As Exception : strSerie = "" : End Try
        If strSerie = "" Then
            Try : strSerie = xmlDocumento.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("serie").Value : Catch Ex As Exception : strSerie = "" : End Try
        End If
        Try : strFp = xmlDocumento.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("FormaPago").Value : Catch Ex As Exception : strFp = "" : End Try
        'Leer serie
        Leer_Serie()
        If bolExisteSer = False Then 'Si no existe la serie, no deja contabilizar
            Beep() 'Campana
            'Mostrar el mensaje
            MessageBox.Show("La serie " & strSerie & " del documento XML no existe", _
            "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' The account arrays are not touched when the series is rejected, so they keep values
            ' from the previous document.
            cnnBDCre.Close() : cnnBDCre.Dispose() 'Cerrar la fuente de datos de Créditos
            cnnBDXml.Close() : cnnBDXml.Dispose() 'Cerrar la fuente de datos de Bancos
            Exit Sub 'Y salir del procedimiento
        End If

        '*******************************************************************************************************************
        'Cargar las partidas
        '*******************************************************************************************************************
        For intI = 1 To intMaxCtaCnt
            'Poner la clave del catalogo 
            strCve = StrDup(2 - Len(intI.ToString.Trim), "0") & intI.ToString.Trim
            'Asignar la cuenta contable
            intCta = intI
            'Leer la cta contable
            Leer_Cta()
        Next intI
        cnnBDCre.Close() : cnnBDCre.Dispose() 'Cerrar la fuente de datos de Créditos
        cnnBDXml.Close() : cnnBDXml.Dispose() 'Cerrar la fuente de datos de Bancos
    End Sub

    ''' <summary>
    ''' Needs cnnBDXml open and strSerie, strCve and intCta set, with intCta inside the bounds of
    ''' strCtaCnt, decFacIeps and strCtaFil. Any error is swallowed, leaving that account unloaded.
    ''' </summary>
    Private Sub Leer_Cta()
        Try
            'Carga la instrucción 
            strCta = "SELECT * FROM XmlCta WHERE XmlCta_Ser = @Ser AND XmlCta_Cve = @Cve"
            cmdCta = New SqlClient.SqlCommand(strCta, cnnBDXml) 'Marca el recurso al comando
            cmdCta.Parameters.AddWithValue("@Ser", If(strSerie, ""))
            cmdCta.Parameters.AddWithValue("@Cve", If(strCve, ""))
            dapCta.SelectCommand() = New SqlClient.SqlCommand(strCta, cnnBDXml) 'Marca el recurso al adaptador
            darCta = cmdCta.ExecuteReader() 'Ejecuta la instrucción
            ' When no row matches, the three slots keep whatever they held before.
            If darCta.HasRows Then 'Si hay id
                If darCta.Read Then
                    'Cargar solo la cuenta contable
                    Try : strCtaCnt(intCta) = darCta.GetString(2) : Catch Ex As Exception : strCtaCnt(intCta) = "" : End Try
                    Try : decFacIeps(intCta) = darCta.GetDecimal(4) : Catch Ex As Exception : decFacIeps(intCta) = 0 : End Try
                    Try : strCtaFil(intCta) = darCta.GetString(5) : Catch Ex As Exception : strCtaFil(intCta) = "" : End Try
                End If
            End If
            cmdCta.Dispose() : dapCta.Dispose() : darCta.Close() 'Cerrar tabla
        Catch Ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the credit by strRfc5 on an already open cnnBDCre. bolExisteCre is true only when a
    ''' row was read; column 1 holds its account.
    ''' </summary>
    Private Sub Leer_Cre()
        bolExisteCre = False '0=No 1=Si
        strCtaContabCre = "" 'Inicializar
        Try 'Intentar
            strCre = "SELECT * FROM XmlCre WHERE XmlCre_Cve = @Cve"
            cmdCre = New SqlClient.SqlCommand(strCre, cnnBDCre) 'Marca el recurso al comando
            cmdCre.Parameters.AddWithValue("@Cve", If(strRfc5, ""))
            dapCre.SelectCommand() = New SqlClient.SqlCommand(strCre, cnnBDCre) 'Marca el recurso al adaptador
            darCre = cmdCre.ExecuteReader() 'Ejecuta la instrucción
            If darCre.HasRows Then 'Si hay id
                If darCre.Read Then
                    'Cargar el concepto de la cta contable de la tabla
                    Try : strCtaContabCre = darCre.GetString(1) : Catch Ex As Exception : strCtaContabCre = "" : End Try
                    bolExisteCre = True 'La cuenta existe
                End If
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        Finally
            cmdCre.Dispose() : dapCre.Dispose() : If darCre IsNot Nothing Then darCre.Close() 'Cerrar tabla
        End Try
    End Sub

    ''' <summary>
    ''' Like Leer_Cre, but it only sets bolCtaFil. If no row is found, strCtaContabCre keeps the
    ''' value from the previous lookup.
    ''' </summary>
    Private Sub Leer_Cre2()
        bolCtaFil = False 'Inicializar
        Try 'Intentar
            strCre = "SELECT * FROM XmlCre WHERE XmlCre_Cve = @Cve"
            cmdCre = New SqlClient.SqlCommand(strCre, cnnBDCre) 'Marca el recurso al comando
            cmdCre.Parameters.AddWithValue("@Cve", If(strRfc5, ""))
            dapCre.SelectCommand() = New SqlClient.SqlCommand(strCre, cnnBDCre) 'Marca el recurso al adaptador
            darCre = cmdCre.ExecuteReader() 'Ejecuta la instrucción
            If darCre.HasRows Then 'Si hay id
                If darCre.Read Then
                    'Cargar el concepto de la cta contable de la tabla
                    Try : strCtaContabCre = darCre.GetString(1) : Catch Ex As Exception : strCtaContabCre = "" : End Try
                    ' The first 14 characters of the account must equal mCtaFil exactly, as
                    ' trimmed by Leer_Prm.
                    If Mid(strCtaContabCre, 1, 14) = mCtaFil Then
                        bolCtaFil = True
                    End If
                End If
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        Finally
            cmdCre.Dispose() : dapCre.Dispose() : If darCre IsNot Nothing Then darCre.Close() 'Cerrar tabla
        End Try
    End Sub

    Private Sub ParametrosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametrosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor 'Cursor en espera 
        Dim frmBpro_ManPrm_Obj As New frmXml_ManPrm
        frmBpro_ManPrm_Obj.ShowDialog()
        Cursor.Current = Cursors.Default 'Cursor predeterminado
    End Sub

    ''' <summary>
    ''' Parameters come from the single row keyed "0001": column 1 is the policy type and column 2
    ''' the filial account. mTipPol is cleared first but mCtaFil is not, so mCtaFil keeps its
    ''' previous value when the row is missing.
    ''' </summary>
    Private Sub Leer_Prm()
        Try
            mTipPol = "" 'Inicializar
            cnnBDXml.ConnectionString = mstrcnnBDXml
            cnnBDXml.Open()
            strPrm = "SELECT * FROM XmlPrm WHERE XmlPrm_Cve = " & PreparaStr("0001")
            cmdPrm = New SqlClient.SqlCommand(strPrm, cnnBDXml) 'Marca el recurso al comando
            dapPrm.SelectCommand() = New SqlClient.SqlCommand(strPrm, cnnBDXml) 'Marca el recurso al adaptador
            darPrm = cmdPrm.ExecuteReader() 'Ejecuta la instrucción
            If darPrm.HasRows Then 'Si hay id
                If darPrm.Read Then
                    Try : mTipPol = darPrm.GetString(1).Trim : Catch Ex As Exception : mTipPol = "" : End Try
                    Try : mCtaFil = darPrm.GetString(2).Trim : Catch Ex As Exception : mCtaFil = "" : End Try
                End If
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        Finally
            If cmdPrm IsNot Nothing Then cmdPrm.Dispose()
            dapPrm.Dispose() : If darPrm IsNot Nothing Then darPrm.Close() 'Cerrar tabla
            cnnBDXml.Close() : cnnBDXml.Dispose() 'Cerrar la fuente de datos de Bancos
        End Try
    End Sub

    ''' <summary>
    ''' Each position of strVector is one upgrade step. A step runs only while its character is "0",
    ''' and then its flag is set to "1" and written back, so steps run once per database and in
    ''' order. The vector is read again before each step so it sees what the previous UPDATE stored.
    ''' </summary>
    Private Sub Verifica_Version()
        Leer_TablaVersion()
        If Mid(strVector, 1, 1) = "0" Then
            '***************************************************************
            'Alterar la tabla XmlCta; Agregar en XmlCta_facIeps
            '***************************************************************
            strVersion = "ALTER TABLE XmlCta ADD XmlCta_FacIeps decimal (18,4)"
            Actualiza_BDXml()
            'Descripcion: Eliminar la vista de la tabla
            strVersion = "DROP VIEW vwCta"
            ' The view names its columns, so it is dropped here and rebuilt below to show the new
            ' column.
            Actualiza_BDXml()
            'Descripcion: Construir la vista de la tabla
            strVersion = "CREATE VIEW vwCta " & _
            "AS SELECT XmlCta_Cve AS aCve, XmlCta_Cta AS aCta, XmlCta_Des AS aDes, XmlCta_FacIeps AS aFacIeps " & _
            "FROM XmlCta"
            Actualiza_BDXml()

            '***************************************************************
            'Marcar la tabla de versión como actualizada
            '***************************************************************
            Mid(strVector, 1, 1) = "1"
            ' A failed statement only sets bolError, and the next call resets it, so this flag is
            ' written even when an earlier statement of the step failed. Mid as a statement
            ' replaces in place and needs the vector to be at least as long as the position.
            strVersion = "UPDATE XmlVersion SET XmlVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDXml()
        End If

        Leer_TablaVersion()
        If Mid(strVector, 2, 1) = "0" Then
            '***************************************************************
            'Actualizar los datos
            '***************************************************************
            strVersion = "INSERT INTO XmlCta VALUES (" & _
                        PreparaStr("09") & "," & _
                        PreparaStr("") & "," & _
                        PreparaStr("OTROS") & "," & _
                        PreparaStr("") & _
                        ")"
            Actualiza_BDXml()
            '***************************************************************
            'Marcar la tabla de versión como actualizada
            '***************************************************************
            Mid(strVector, 2, 1) = "1"
            strVersion = "UPDATE XmlVersion SET XmlVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDXml()
        End If

        Leer_TablaVersion()
        If Mid(strVector, 3, 1) = "0" Then
            '*******************************************************************************
            'Agregar la tabla XmlCta en el campo de filial
            '*******************************************************************************
            strVersion = "ALTER TABLE XmlCta ADD XmlCta_Fil char(19)"
            Actualiza_BDXml()
            'Eliminar la vista 
            strVersion = "DROP VIEW vwCta"
            Actualiza_BDXml()
            'Construir la vista 
            strVersion = "CREATE VIEW vwCta " & _
            "AS SELECT XmlCta_Cve AS aCve, XmlCta_Cta AS aCta, XmlCta_Des AS aDes, " & _
            "XmlCta_FacIeps AS aFacIeps, XmlCta_Fil AS aFil " & _
            "FROM XmlCta"
            Actualiza_BDXml()
            '*******************************************************************************
            'Agregar la tabla XmlPrm en el campo de filial
            '*******************************************************************************
            strVersion = "ALTER TABLE XmlPrm ADD XmlPrm_Fil char(19)"
            Actualiza_BDXml()

            '***************************************************************
            'Marcar la tabla de versión como actualizada
            '***************************************************************
            Mid(strVector, 3, 1) = "1"
            strVersion = "UPDATE XmlVersion SET XmlVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDXml()
        End If

        Leer_TablaVersion()
        ' Dropping and recreating XmlCta discards every stored account mapping. The rebuilt table
        ' puts the series column first, which sets the ordinals Leer_Cta reads: 2 account, 4 IEPS
        ' factor, 5 filial account.
        If Mid(strVector, 4, 1) = "0" Then
            '***************************************************************
            'Eliminar la tabla XmlCta 
            '***************************************************************
            strVersion = "DROP TABLE xmlCta "
            Actualiza_BDXml()
            '***************************************************************
            'Crear la tabla XmlCta modificada 
            '***************************************************************
            strVersion = "CREATE TABLE XmlCta (" & _
                "XmlCta_Ser char(3), " & _
                "XmlCta_Cve char(2), " & _
                "XmlCta_Cta char(19), " & _
                "XmlCta_Des char(80), " & _
                "XmlCta_FacIeps decimal(18, 4), " & _
                "XmlCta_Fil char(19)) "
            ' XmlCta_Ser char(3) matches XmlSer_Cve char(3), the key Leer_Serie checks before
            ' accounts are loaded.
            Actualiza_BDXml()
            'Eliminar la vista 
            strVersion = "DROP VIEW vwCta "
            Actualiza_BDXml()
            'Crear la vista de catalogo de cuentas 
            strVersion = "CREATE VIEW vwCta " & _
            "AS SELECT XmlCta_Ser AS aSer, " & _
            "XmlCta_Cve AS aCve, " & _
            "XmlCta_Cta AS aCta, " & _
            "XmlCta_Des AS aDes, " & _
            "XmlCta_FacIeps AS aFacIeps, " & _
            "XmlCta_Fil AS aFil " & _
            "FROM XmlCta"
            Actualiza_BDXml()
            '********************************************************************************
            'Crear la tabla de series
            '********************************************************************************
            strVersion = "CREATE TABLE XmlSer (" & _
            "XmlSer_Cve char(3) NOT NULL, " & _
            "XmlSer_Des char(80), " & _
            "PRIMARY KEY (XmlSer_Cve))"
            Actualiza_BDXml()
            '********************************************************************************
            'Crear la vista de series
            '********************************************************************************
            strVersion = "CREATE VIEW vwSer " & _
            "AS SELECT XmlSer_Cve AS aCve, " & _
            "XmlSer_Des AS aDes " & _
            "FROM XmlSer"
            Actualiza_BDXml()
            '***************************************************************
            'Marcar la tabla de versión como actualizada
            '***************************************************************
            Mid(strVector, 4, 1) = "1"
            strVersion = "UPDATE XmlVersion SET XmlVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDXml()
        End If
        'Validar la versión del software
        Validar_Version()
    End Sub

    ''' <summary>
    ''' Counts the "1" flags in the first 100 positions; Mid past the end yields an empty string, so
    ''' a shorter vector is fine. Exactly 4 flags are accepted: "1111" passes, while "11111" gives 5
    ''' and "1101" gives 3, and both are refused.
    ''' </summary>
    Private Sub Validar_Version()
        'Validar la versión del software
        intVer = 0 'Inicializar
        For intI = 1 To 100
            If Mid(strVector, intI, 1) = "1" Then 'Si es uno
                intVer = intVer + 1
            End If
        Next
        If intVer <> 4 Then 'Si el software no es compatible con la base de datos
            MessageBox.Show("La versión instalada de su software no puede operar con esta Base de Datos." & vbCr & _
                    "Instale la versión mas actualizada de software.", "Versión de software no compatible", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolError = True 'Con error para que no abra el proceso de poliza
        Else
            bolError = False 'El número de progrmación es soportado por la base de datos
        End If
    End Sub

    ''' <summary>
    ''' Takes column 0 of the first row only. An empty table or any error sets bolError, and
    ''' strVector then keeps its previous value.
    ''' </summary>
    Private Sub Leer_TablaVersion()
        Try
            'Abrir la fuente de datos de Bancos
            cnnBDXml.ConnectionString = mstrcnnBDXml
            cnnBDXml.Open()
            'Carga la instrucción 
            strVersion = "SELECT * FROM XmlVersion"
            cmdVersion = New SqlClient.SqlCommand(strVersion, cnnBDXml) 'Marca el recurso al comando
            darVersion = cmdVersion.ExecuteReader() 'Ejecuta la instrucción
            If darVersion.HasRows Then 'Si hay id
                If darVersion.Read Then
                    bolError = False 'Marcar que no hay error
                    strVector = darVersion.GetString(0).Trim 'Marcar el vector
                End If
            Else
                bolError = True 'No trajo información la tabla
            End If
        Catch Ex As Exception
            bolError = True
        Finally
            If cmdVersion IsNot Nothing Then cmdVersion.Dispose() 'Limpia el comando
            cnnBDXml.Close() : cnnBDXml.Dispose() 'Cerrar la fuente de datos de Bancos
        End Try
    End Sub

    ''' <summary>
    ''' Runs strVersion as given and records only success or failure in bolError; the connection is
    ''' opened and closed for each statement.
    ''' </summary>
    Private Sub Actualiza_BDXml()
        Try
            'Abrir la fuente de datos de Bancos
            cnnBDXml.ConnectionString = mstrcnnBDXml
            cnnBDXml.Open()
            'Cargar la instrucción de inserción
            cmdVersion = New SqlClient.SqlCommand(strVersion, cnnBDXml)
            dapVersion.InsertCommand() = New SqlClient.SqlCommand(strVersion, cnnBDXml)
            cmdVersion.ExecuteNonQuery() 'Actualiza la tabla 
            bolError = False 'Marcar que no hay error
        Catch Ex As Exception
            bolError = True
        Finally
            dapVersion.Dispose() 'Limpia el Adaptador
            cmdVersion.Dispose() 'Limpia el comando
            cnnBDXml.Close() : cnnBDXml.Dispose() 'Cerrar la fuente de datos de Bancos
        End Try
    End Sub

    ''' <summary>
    ''' Any index other than 0 or 1, such as -1, leaves the previous type in txtTip.
    ''' </summary>
    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        'Poner el tipo de documento
        Select Case cmbTip.SelectedIndex
            Case 0 : txtTip.Text = "GI"
            Case 1 : txtTip.Text = "NC"
        End Select
        txtTip.Text = txtTip.Text.ToUpper 'Tipo de documento
        'Inicializar el id del documento 
        Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' Uses its own connection, opened and closed here, so cnnBDXml and cnnBDCre stay open for the
    ''' caller. bolExisteSer is true only when a row keyed by strSerie is read.
    ''' </summary>
    Private Sub Leer_Serie()
        Try
            bolExisteSer = False 'Inicializar
            cnnBDSer.ConnectionString = mstrcnnBDXml
            cnnBDSer.Open()
            strSer = "SELECT * FROM XmlSer WHERE XmlSer_Cve = @Cve"
            cmdSer = New SqlClient.SqlCommand(strSer, cnnBDSer) 'Marca el recurso al comando
            cmdSer.Parameters.AddWithValue("@Cve", If(strSerie, ""))
            dapSer.SelectCommand() = New SqlClient.SqlCommand(strSer, cnnBDSer) 'Marca el recurso al adaptador
            darSer = cmdSer.ExecuteReader() 'Ejecuta la instrucción
            If darSer.HasRows Then 'Si hay id
                If darSer.Read Then
                    bolExisteSer = True
                End If
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        Finally
            If cmdSer IsNot Nothing Then cmdSer.Dispose()
            dapSer.Dispose() : If darSer IsNot Nothing Then darSer.Close() 'Cerrar tabla
            cnnBDSer.Close() : cnnBDSer.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The index is not the code: 07 and 09 to 27 are absent, so slot 7 holds "08" and slot 10
    ''' holds "99". Look codes up through strNumMp. Both arrays need indexes up to 10; slot 0 is
    ''' unused.
    ''' </summary>
    Private Sub Cargar_Mp()
        strNumMp(1) = "01"
        strNumMp(2) = "02"
        strNumMp(3) = "03"
        strNumMp(4) = "04"
        strNumMp(5) = "05"
        strNumMp(6) = "06"
        strNumMp(7) = "08"
        strNumMp(8) = "28"
        strNumMp(9) = "29"
        strNumMp(10) = "99"
        strDesMp(1) = "Efectivo"
        strDesMp(2) = "Cheque nominativo"
        strDesMp(3) = "Transferencia electrónica de fondos"
        strDesMp(4) = "Tarjeta de Crédito"
        strDesMp(5) = "Monedero Electrónico"
        strDesMp(6) = "Dinero electrónico"
        strDesMp(7) = "Vales de despensa"
        strDesMp(8) = "Tarjeta de Débito"
        strDesMp(9) = "Tarjeta de Servicio"
        strDesMp(10) = "Otros"
    End Sub

End Class
