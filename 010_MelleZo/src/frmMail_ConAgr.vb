Option Strict Off
Option Explicit On

''' <summary>
''' Dialog for choosing a group. It hands the choice back in modClaveGpo, which keeps a key only
''' when the form is closed through button 2 or by a double click on a group. Any other close clears
''' it.
''' </summary>
Public Class frmMail_ConAgr
    Inherits System.Windows.Forms.Form
    'Declaración de variables de impresión
    Dim claExhibeLogo As New claseExhibeLogo 'Para exhibir el logotipo de la empresa
    'Declaración de conexiones
    Dim cnnBDOpe As New SqlClient.SqlConnection 'Conexión para Insumos
    Dim cnnBDOpeMov As New SqlClient.SqlConnection
    Dim cnnBDOpeIni As New SqlClient.SqlConnection 'Cionexión para Inverntario inicial
    Dim cnnBDOpeAlm As New SqlClient.SqlConnection 'Conexión para Almacén
    Dim cnnBDOpePrv As New SqlClient.SqlConnection 'Conexión para Proveedores
    Dim cnnBDOpeCom As New SqlClient.SqlConnection 'Conexión para Compras
    Dim cnnBDOpeDoc As New SqlClient.SqlConnection 'Conexión para Documentos
    Dim cnnBDOpeCdx As New SqlClient.SqlConnection 'Conexión para Presentaciones
    Dim cnnBDOpeStk As New SqlClient.SqlConnection 'Conexión para Seguridad en el stock 
    Dim cnnBDOpeCdxIns As New SqlClient.SqlConnection 'Conexión para Presentaciones por Insumo
    Dim cnnBDOpePorIva As New SqlClient.SqlConnection 'Conexión para PorDefecto en el Iva
    Dim cnnBDOpefolio As New SqlClient.SqlConnection 'Conexión para el Folio del cheque
    'Declaración de DataAdapters, DataSets, commands, datareaders, variables  y dataViews
    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim dasCnt As New DataSet
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim davCnt As New DataView
    Dim strCnt As String
    Dim dapMov As New SqlClient.SqlDataAdapter
    Dim dasMov As New DataSet
    Dim cmdMov As New SqlClient.SqlCommand
    Dim strMov As String
    Dim davMov As New DataView
    Dim datMov As New DataTable
    Dim darMov As SqlClient.SqlDataReader
    'Inventario inicial
    Dim dapIni As New SqlClient.SqlDataAdapter
    Dim dasIni As New DataSet
    Dim cmdIni As New SqlClient.SqlCommand
    Dim strIni As String
    Dim davIni As New DataView
    Dim datIni As New DataTable
    Dim darIni As SqlClient.SqlDataReader
    'Insumos por documento
    Private dapIns As New SqlClient.SqlDataAdapter
    Private cmdIns As New SqlClient.SqlCommand
    Private darIns As SqlClient.SqlDataReader
    Private dasIns As New DataSet 'Conjunto de registros
    Private strIns As String
    Private davCdx As New DataView
    Private dapCdx As New SqlClient.SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String
    Private cmdCdx As New SqlClient.SqlCommand
    Private darCdx As SqlClient.SqlDataReader
    'LLenado del grid
    Private davCdx2 As New DataView
    Private dapCdx2 As New SqlClient.SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private datCdx2 As New DataTable
    Private strCdx2 As String
    Private cmdCdx2 As New SqlClient.SqlCommand
    Private darCdx2 As SqlClient.SqlDataReader
    '
    Dim davCdxIns As New DataView
    Dim dapCdxIns As New SqlClient.SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim datCdxIns As New DataTable
    Dim strCdxIns As String
    Dim cmdCdxIns As New SqlClient.SqlCommand
    Dim darCdxIns As SqlClient.SqlDataReader
    'Almacen por empresa , Articulos
    Dim dapAlm As New SqlClient.SqlDataAdapter
    Dim cmdAlm As New SqlClient.SqlCommand
    Dim darAlm As SqlClient.SqlDataReader
    Dim dasAlm As New DataSet 'Conjunto de registros
    Dim strAlm As String
    '
    Dim dapOpe As New SqlClient.SqlDataAdapter
    Dim cmdOpe As New SqlClient.SqlCommand
    Dim darOpe As SqlClient.SqlDataReader
    Dim dasOpe As New DataSet 'Conjunto de registros
    Dim strOpe As String
    '
    'Tipos de documentos 
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim darDoc As SqlClient.SqlDataReader
    Dim dasDoc As New DataSet 'Conjunto de registros
    Dim strDoc As String
    'Proveedores
    Dim dapCompras As New SqlClient.SqlDataAdapter
    Dim cmdCompras As New SqlClient.SqlCommand
    Dim darCompras As SqlClient.SqlDataReader
    Dim dasCompras As New DataSet 'Conjunto de registros
    Dim strCompras As String
    'Ciudades
    Dim dapCiudades As New SqlClient.SqlDataAdapter
    Dim darCiudades As SqlClient.SqlDataReader
    Dim cmdCiudades As New SqlClient.SqlCommand
    Dim strCiudades As String
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    'Iva
    Dim cmdIva As New SqlClient.SqlCommand
    Dim darIva As SqlClient.SqlDataReader
    Dim dasIva As New DataSet 'Conjunto de registros
    Dim dapIva As New SqlClient.SqlDataAdapter
    Dim strIva As String
    'Iva por Defecto
    Dim cmdPorIva As New SqlClient.SqlCommand
    Dim darPorIva As SqlClient.SqlDataReader
    Dim dasPorIva As New DataSet 'Conjunto de registros
    Dim dapPorIva As New SqlClient.SqlDataAdapter
    Dim strPorIva As String
    'PROVEEDORES
    Dim dapProveedores As New SqlClient.SqlDataAdapter
    Dim cmdProveedores As New SqlClient.SqlCommand
    Dim darProveedores As SqlClient.SqlDataReader
    Dim dasProveedores As New DataSet
    Dim strProveedores As String
    'SELECCION DE DATOS PARA MANDAR MAIL
    Private dapSel As New SqlClient.SqlDataAdapter
    Private cmdSel As New SqlClient.SqlCommand
    Private darSel As SqlClient.SqlDataReader
    Private dasSel As New DataSet 'Conjunto de registros
    Private datSel As New DataTable
    Private davSel As New DataView
    Private strSel As String
    'GRUPOS
    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim darGpo As SqlClient.SqlDataReader
    Dim dasGpo As New DataSet
    Dim davGpo As New DataView
    Dim datGpo As New DataTable
    Dim strGpo As String
    'Declaramos variables de impresión
    Private frmImp As New frmMail_ImpReportes
    '
    'Declaración de DataRows
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private dr3 As DataRow
    Private dr4 As DataRow
    'Declaración de variables enteras y dobles
    Dim decCanInvFisicoInicial As Decimal
    Dim decIni As Decimal
    Dim decEnt As Decimal 'Entradas
    Dim decSal As Decimal 'Salidas
    Dim decExi As Decimal 'Cantidad existente
    Dim decCanEntIni As Decimal 'Cantidad Entradas INCLUYENDO EL INICIAL
    Dim decCanSalIni As Decimal 'Cantidad Salidas INCLUYENDO EL INICIAL
    Dim decSue As Decimal 'Cantidad del día anterior
    Dim decFco As Decimal 'FISICO
    'Filtros
    Private strFilTip As String 'Delcaración de la variable que contendrá el filtro para la busqueda de tipo de financiamiento
    Private strFilAlm As String 'Delcaración de la variable que contendrá el filtro para la busqueda de almacen
    Private strFilIns As String 'Delcaración de la variable que contendrá el filtro para la busqueda de insumo
    Private strFiltro As String
    'Delcaración de la variable que contendrá la existencia de registros de detalle de orden de compra
    Dim bolExisteDoc As Boolean
    'Declaración de las variables del verificador
    Dim bolNuevoCdx As Boolean
    Dim bolExisteGpo As Boolean 'Verifica la existencia de un grupo
    Dim bolError As Boolean 'Verificar los errores
    'Para el almacen de componentes
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean
    'Declaración de la variable mensaje
    Dim intMensaje As Integer
    Dim Respuesta
    '
    'Declaración de variables generales
    Dim intI As Integer
    Dim intReg As Integer
    Dim intDoc As Integer 'Número de registros
    Dim strGrupo As String 'Clave del grupo
    Dim strTemporal As String 'Clave de Orden de compra
    Dim strCiu As String
    Dim strTip As String
    Dim strMon As String
    Dim strClave As String
    ''' <summary>
    ''' Key of the group whose contacts are on screen. Button 2 copies it to modClaveGpo, and it is
    ''' "" until a group is selected.
    ''' </summary>
    Dim strClaveGpo As String
    ''' <summary>
    ''' The array has slots 0 to 10. Msg_Error fills only 0 to 7.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As CheckBox
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim decIva As Decimal
    Dim decPiv As Decimal
    Dim decTca As Decimal
    Dim decCan As Decimal
    Dim decUni As Decimal
    Dim decExt As Decimal
    Dim decTotSub As Decimal
    Dim decTotIva As Decimal
    Dim decTotTot As Decimal
    Dim decCto As Decimal
    Dim strTabIva As String
    Dim strTiv As String
    Dim strFechaG As String 'Para la fecha del grid
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decIvaIns As Decimal
    Dim decMin As Decimal
    Dim decMax As Decimal
    Dim strCtaAlm As String
    Dim strCtaIva As String 'Cuenta de Iva
    Dim strCtaPrv As String
    Dim strCtaPrv2 As String
    Dim strFilNombre As String
    Dim strNomAlm As String
    Dim strNomIva As String
    Dim strNomPrv As String
    Dim strNomPrv2 As String
    Dim strPrm As String
    Dim strCta As String
    Dim strNom As String
    Dim strRef As String
    Dim strCon As String
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decDif As Decimal
    Dim decTipCam As Decimal
    'Declaración de conexiones a contabilidad
    Dim cnnBDCnt As New SqlClient.SqlConnection 'Catálogo de cuentas contables
    Dim cnnBDCnt2 As New SqlClient.SqlConnection 'Polizas
    Dim cnnBDCntCdx As New SqlClient.SqlConnection 'Polizas
    Dim cnnBDCntNomCta As New SqlClient.SqlConnection 'Polizas
    Dim cnnBDCntfolio As New SqlClient.SqlConnection 'Polizas
    Dim cmdNomCta As New SqlClient.SqlConnection 'Polizas
    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim strCtaContab As String
    Dim strDesc As String
    Dim strDescX As String
    Dim strCtaContabAnt As String
    Dim strCtaContabX As String
    Dim strClavePol As String
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteRegistro As Boolean
    'Para el tipo da cambio
    Dim bolClose As Boolean
    'Declaración de Adapters, Datasets, Commands, ReadeData y DataView de contabilidas
    Dim dapCuenta As New SqlClient.SqlDataAdapter 'Catálogo de cuentas contables
    Dim cmdCuenta As New SqlClient.SqlCommand 'Catálogo de cuentas
    Dim darCuenta As SqlClient.SqlDataReader 'Catálogo de cuentas
    Dim strCuenta As String 'Declaración de cadena
    'Polizas
    Dim dapPol As New SqlClient.SqlDataAdapter
    Dim cmdPol As New SqlClient.SqlCommand
    Dim darPol As SqlClient.SqlDataReader
    Dim strPol As String '
    'Nivel de partida
    Dim dapNivInf As New SqlClient.SqlDataAdapter 'Catálogo de cuentas contables
    Dim cmdNivInf As New SqlClient.SqlCommand 'Catálogo de cuentas
    Dim darNivInf As SqlClient.SqlDataReader 'Catálogo de cuentas
    Dim strNivInf As String 'Declaración de cadena
    'Declaración del incremento del folio
    Dim strIncFolio As String = "EXEC dbo.sp_FolioOco "
    Dim cmdFolio As New SqlClient.SqlCommand
    Dim strFolio As String 'Folio nuevo y actualizado para orden de compra
    Dim intFolio As Integer 'Folio de orden de compra
    Dim intFolioCheque As Integer  'Folio del cheque 
    ''' <summary>
    ''' Holds the grid's current row index only for the moment it is read back.
    ''' </summary>
    Dim intCRI As Integer

#Region " Windows Form Designer generated code "

    '+---------------------------------------------------------------------------------------------------------+
    '|                                      SUBRUTINAS GENERADAS POR EL SISTEMA                                |
    '+---------------------------------------------------------------------------------------------------------+


    'Evento Load
    Private Sub frmCom_Compras_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Exhibimos el logotipo de la empresa
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        'Limpiamos la variable pública de clave de insumo
        modClaveIns = ""
        'Cargamos los mensajes de error
        Msg_Error()
        'Inicializamos los campos
        Inicializar_Campos()
        'Exhibe los grupos
        Exhibe_grupos()
        'Cargamos el formato del grid de presentaciones
        Carga_FormatoCdx()
        chkOrd.Visible = True
        If davGpo.Count > 0 Then
            ' Imprimir starts disabled on purpose. Exhibe_Agrupacion further down enables it when
            ' the first group has contacts, so this block has to stay before that call.
            tbaPrincipal.Buttons(4).Enabled = False 'Imprimir
            tbaPrincipal.Buttons(6).Enabled = True 'Imprimir todas
        Else
            tbaPrincipal.Buttons(4).Enabled = False 'Imprimir
            tbaPrincipal.Buttons(6).Enabled = False 'Imprimir todas
        End If
        modClaveGpo = ""
        If davGpo.Count > 0 Then
            ' Selecting row 0 and loading its contacts makes the contact grid, strClaveGpo and
            ' modClaveGpo agree from the start.
            grdGpo.CurrentRowIndex = 0
            grdGpo.Select(grdGpo.CurrentRowIndex)
            strClaveGpo = davGpo.Item(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
            modClaveGpo = strClaveGpo
            Exhibe_Agrupacion()
        End If
        ' When modStaRep is 1 the form is only a viewer. Button 2 is disabled, so a group can only
        ' be returned by a double click.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(2).Enabled = False
        End If
        bolClose = False
        txtNombre.Focus()

    End Sub

    'Evento Closed
    Private Sub frmCom_Compras_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        ' Reached when the window is closed without a choice. The shared key is cleared so the
        ' caller does not act on a group that was only browsed.
        If bolClose = False Then
            modClaveGpo = ""
        End If

    End Sub

    'Evento click de la barra de herramientas
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' The cases are indexes into the toolbar's Buttons collection in the order of the
        ' designer's AddRange: 0, 1, 3 and 5 are separators, 2 is Insertar, 4 is Imprimir and 6 is
        ' ImprimirTodo. Adding or moving a button shifts these numbers here, in Load and in
        ' Exhibe_Agrupacion.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            ' Button 2 returns the group whose contacts are shown, not a new record. strClaveGpo
            ' is "" when no group was ever selected, so the caller can get an empty key.
            Case 2 'Botón de salir
                modClaveGpo = strClaveGpo
                ' Closed reads this flag, so it has to be set before Me.Close, or the key just
                ' stored would be wiped.
                bolClose = True
                Me.Close()

            ' The report gets the same view the contact grid shows, that is the contacts of the
            ' selected group only.
            Case 4 'Botón de imprimir grupo
                Cursor.Current = Cursors.WaitCursor
                modStaRei = ""
                modDataView = davCdx
                modRep = 5
                ' frmImp is one instance reused on every print. It reads modDataView and modRep
                ' when it is shown, so both have to be set before ShowDialog.
                frmImp.ShowDialog()
                Cursor.Current = Cursors.Default

            Case 6 'Botón de imprimir todos los reportes
                Cursor.Current = Cursors.WaitCursor
                modStaRei = ""
                ' Both queries return every contact of every group, joined to its group
                ' description. The check box only picks the order: by description (aDes) or by
                ' group key (aGpo).
                If chkOrd.Checked = True Then
                    strCdxIns = "SELECT OpeAgr.OpeAgr_Con AS aCon, OpeAgr.OpeAgr_Gpo AS aGpo, OpeAgr.OpeAgr_Tip AS aTip, OpeAgr.OpeAgr_Cve AS aCve, OpeAgr.OpeAgr_Nom AS aNom, OpeAgr.OpeAgr_Ema AS aEma, OpeGpo.OpeGpo_Desc AS aDes FROM OpeAgr INNER JOIN OpeGpo ON OpeAgr.OpeAgr_Gpo = OpeGpo.OpeGpo_Clave ORDER BY aDes"
                Else
                    'Leemos la tabla de Presentaciones
                    strCdxIns = "SELECT OpeAgr.OpeAgr_Con AS aCon, OpeAgr.OpeAgr_Gpo AS aGpo, OpeAgr.OpeAgr_Tip AS aTip, OpeAgr.OpeAgr_Cve AS aCve, OpeAgr.OpeAgr_Nom AS aNom, OpeAgr.OpeAgr_Ema AS aEma, OpeGpo.OpeGpo_Desc AS aDes FROM OpeAgr INNER JOIN OpeGpo ON OpeAgr.OpeAgr_Gpo = OpeGpo.OpeGpo_Clave ORDER BY aGpo"
                End If
                'Carga de data_view de CDXS
                Leer_CdxIns()
                ' If Leer_CdxIns failed, the print is abandoned so the report never receives an
                ' old view or one with no table.
                If bolError Then
                    Cursor.Current = Cursors.Default
                    Exit Select
                End If
                modDataView = davCdxIns
                modRep = 5
                frmImp.ShowDialog()
                Cursor.Current = Cursors.Default

            Case Else

        End Select

    End Sub

    'Cambio de selección de la búsqueda de grupos
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        Procesa_grid()

    End Sub

    'Evento DoubleClick del grid de grupos
    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick

        ' CurrentRowIndex is -1 when the grid has no rows (Mono keeps 0, hence the count). Without
        ' this check the lookup in davGpo would throw.
        If Not grdGpo.CurrentRowIndex = -1 AndAlso davGpo.Count > 0 Then
            ' Row positions in grdGpo match davGpo because the grid is bound to that same filtered
            ' view.
            modClaveGpo = davGpo.Item(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
            bolClose = True
            Me.Close()
        End If

    End Sub

    'Evento click de grupos
    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click

        ' Cleared first so that with no groups in the view the key stays empty instead of pointing
        ' at a group that was filtered out.
        strClaveGpo = ""
        intCRI = grdGpo.CurrentRowIndex
        If davGpo.Count > 0 Then grdGpo.CurrentRowIndex = intCRI
        If davGpo.Count > 0 Then
            strClaveGpo = davGpo.Item(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
            modClaveGpo = strClaveGpo
            grdGpo.Select(grdGpo.CurrentRowIndex)
            ' Carga_FormatoCdx first empties the contact table and rebinds the grid.
            ' Exhibe_Agrupacion then replaces it with the rows of the chosen group.
            Carga_FormatoCdx()
            Exhibe_Agrupacion()
        End If

    End Sub

    'Evento click de Pedido
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click

        ' This handler serves both Click and DoubleClick. It only highlights the current contact
        ' row and never closes the form.
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        If Not davCdx.Count = 0 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If

    End Sub

    '+---------------------------------------------------------------------------------------------------------+
    '|                              LECTURAS, CARGAS, EXHIBICIONES                                             |
    '+---------------------------------------------------------------------------------------------------------+

    'Verifica que exista el grupo
    Private Sub Leer_Grupo()

        ' Sets bolExisteGpo to True only when strGpo returns at least one row. The row's contents
        ' are not read.
        Try
            'Limpeamos el verificador de la existencia de un grupo
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            'Ejecutamos el Command para cargar los datos en el datareader
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader
            'Si la tabla tiene columnas o está vacía
            If darGpo.HasRows = True Then
                If darGpo.Read() Then 'Se posiciona en el primer registro
                    Try
                    Catch ex As Exception
                        Exit Try
                    End Try
                    'Exhibimos los datos del grupo
                    bolExisteGpo = True
                End If
            End If

        Catch ex As Exception
            'Macro para exhibir algún posible error
            MessageBox.Show(ex.Message.ToString)
        Finally
            'Cerramos la conexión y el datareader
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub 'Leer_Grupo

    'Carga el data_view de Presentaciones por Insumo
    Private Sub Leer_CdxIns()

        bolError = False
        Try
            'Indicamos la dirección de la base de datos
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            ' strCdxIns must already hold the full query text. The caller sets it before each
            ' call.
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            'Creamos el objeto dataset
            dasCdxIns = New DataSet 'Conjunto de registros
            'Llenamos el DataSet con el DataAdapter
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            'Creamos el dataview
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            'Si existe el dataset creamos el dataview
            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch ex As Exception
            'Desplegamos el mensaje de error de lectura.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolError = True
        Finally
            'Liberamos memoria y cerramos la conexión
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try

    End Sub 'Leer_CdxIns

    'Exhibición de datos de agrupación en grid de cdx
    Private Sub Exhibe_Agrupacion() '1

        Try
            'Cargamos la variable de conexión
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            'Abrimos la conexión de la Base de Datos
            cnnBDOpe.Open()
            'CORREO 
            'Seleccionamos los datos para mandar mail
            strCdx = "SELECT * FROM vwCli WHERE aGpo = @aGpo"
            ' The group key goes in as a parameter, so quotes in the key need no escaping here.
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            ' A blank key is sent as NULL. Under standard SQL null comparison "aGpo = NULL"
            ' matches no row, so the grid comes back empty.
            If strClaveGpo.Trim = "" Then
                dapCdx.SelectCommand.Parameters.AddWithValue("@aGpo", DBNull.Value)
            Else
                dapCdx.SelectCommand.Parameters.AddWithValue("@aGpo", strClaveGpo.Trim)
            End If
            'Limpiamos el DataSet
            dasCdx = New DataSet
            'Llenamos el DataSet con el DataAdapter
            dapCdx.Fill(dasCdx, "tblCdx")
            'Creamos el DataTable
            datCdx = dasCdx.Tables("tblCdx")
            'Creamos el DataView
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davCdx.AllowNew = False
                grdCdx.DataSource = davCdx
                ' CurrentRowIndex is -1 on an empty result (0 under Mono, hence the count). Selecting row 0 then would fail.
                If Not grdCdx.CurrentRowIndex = -1 AndAlso davCdx.Count > 0 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
            End If
        Catch ex As Exception
            'Desplegamos el mensaje de error de lectura.
            MessageBox.Show(ex.Message.ToString)
        Finally
            'Liberamos memoria y cerramos la conexión de la base de datos
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        ' This runs even when the read above failed. davCdx is then the view left by
        ' Carga_FormatoCdx, and the print button follows its row count.
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(4).Enabled = True 'Imprimir
            lblReg.Text = davCdx.Count.ToString
        Else
            tbaPrincipal.Buttons(4).Enabled = False 'Imprimir
            lblReg.Text = ""
        End If

    End Sub

    'Leectura de grupos
    Private Sub Exhibe_grupos()

        Try
            'Indicamos la dirección de la base de datos
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            ' The connection string is assigned on every call because the shared connection object
            ' is closed and disposed in each Finally block.
            cnnBDOpe.Open()

            strGpo = "SELECT * FROM vwGpo "
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            'Creamos el Dataset de Etiquetas con el DataAdapter
            dasGpo = New DataSet
            ' The table name "grdGpo" must match the MappingName of DataGridTableStyle1 for the
            ' Clave and Descripción columns to apply.
            dapGpo.Fill(dasGpo, "grdGpo")
            'Creamos el DataTable
            datGpo = dasGpo.Tables("grdGpo")
            If Not dasGpo Is Nothing Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("grdGpo").DefaultView
                davGpo.AllowNew = False
                grdGpo.DataSource = davGpo
                If Not grdGpo.CurrentRowIndex = -1 AndAlso davGpo.Count > 0 Then
                    grdGpo.Select(0)
                End If
            End If
        Catch ex As Exception
            'Desplegamos el mensaje de error de lectura.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Cerramos la conexión con la base de datos y liberamos espacio
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        ' Shows the number of groups in the view. Ejecuta_Filtro updates it again after each
        ' filter change.
        lblTotGpo.Text = davGpo.Count.ToString()

    End Sub

    'Exhibición de datos de Presentaciones
    Private Sub Exhibe_Cdx() '1

        Try
            'Cargamos la variable dela conexión
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            'Abrimos la conexión de la Base de Datos
            cnnBDOpe.Open()

            'Seleccionamos los datos
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            'Limpiamos el DataSet
            dasCdx = New DataSet
            'Llenamos el DataSet con el DataAdapter
            dapCdx.Fill(dasCdx, "tblCdx")
            'Creamos el DataTable
            datCdx = dasCdx.Tables("tblCdx")
            'Creamos el DataView
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                davCdx.AllowNew = False
                grdCdx.DataSource = davCdx
                If Not grdCdx.CurrentRowIndex = -1 AndAlso davCdx.Count > 0 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
            End If
        Catch ex As Exception
            'Desplegamos el mensaje de error de lectura.
            MessageBox.Show(ex.Message.ToString)
        Finally
            'Liberamos memoria y cerramos la conexión de la base de datos
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        lblReg.Text = davCdx.Count.ToString

    End Sub

    '+---------------------------------------------------------------------------------------------------------+
    '|                                CARGA FORMATO DE PRESENTACIONES POR DEFAULT EN GRID                      |
    '+---------------------------------------------------------------------------------------------------------+

    'Exhibición de formato de carga de Presentaciones
    Private Sub Carga_FormatoCdx() '1

        ' StrDup gives "000". PreparaStr turns it into '000' for the WHERE clause.
        strClave = StrDup(3, "0")
        Try
            ' Empties the rows left from the previous group. Without it, Fill would add the new
            ' rows to the existing "tblCdx" table instead of replacing them.
            dasCdx.Clear()
            'Cargamos la variable de conexión
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            'Abrimos la conexión de la Base de Datos
            cnnBDOpeCdx.Open()

            ' The aliases aTip, aCve, aNom and aEma match the MappingName of the contact grid's
            ' column styles. Renaming them blanks those columns.
            strCdx = "SELECT OpeAgr.OpeAgr_Con AS aCon, OpeAgr.OpeAgr_Gpo AS aGpo, OpeAgr.OpeAgr_Tip AS aTip, OpeAgr.OpeAgr_Cve AS aCve, OpeAgr.OpeAgr_Nom AS aNom, OpeAgr.OpeAgr_Ema AS aEma, OpeGpo.OpeGpo_Desc AS aDes FROM OpeAgr INNER JOIN OpeGpo ON OpeAgr.OpeAgr_Gpo = OpeGpo.OpeGpo_Clave WHERE OpeAgr.OpeAgr_Gpo = " + PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            davCdx.AllowNew = False
            grdCdx.DataSource = davCdx
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try

    End Sub

#End Region

    '+---------------------------------------------------------------------------------------------------------+
    '|                                        INICIALIZACIÓN DE CAMPOS                                         |
    '+---------------------------------------------------------------------------------------------------------+

    'Inicializa Campos
    Private Sub Inicializar_Campos() 'Ok
        txtNombre.Text = ""
        lblReg.Text = ""
    End Sub

    '+---------------------------------------------------------------------------------------------------------+
    '|                                       CONSTRUYE ARREGLO DE ERRORES                                      |
    '+---------------------------------------------------------------------------------------------------------+

    'Define Mensajes de Error
    Private Sub Msg_Error() 'Ok

        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"

    End Sub

    '+---------------------------------------------------------------------------------------------------------+
    '|                                       PREPARA CADENAS PARA EL SQL                                       |
    '+---------------------------------------------------------------------------------------------------------+

    'Preparación de datos a tabla
    Private Function PreparaStr(ByVal strValor As String) As String 'Ok

        ' A blank or all-space value becomes the SQL keyword NULL without quotes. Any other value
        ' is trimmed and wrapped in single quotes, with each inner quote doubled, for example
        ' "ab'c " becomes 'ab''c'.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            'Preparamos la cadena antes de mandarla a grabar
            strValor = Replace(strValor, "'", "''")
            ' The trim comes after the quote doubling, so leading and trailing spaces never reach
            ' the SQL or the filter text.
            Return "'" & strValor.Trim() & "'"
        End If

    End Function

    '+---------------------------------------------------------------------------------------------------------+
    '|                                       EXHIBE MENSAJE DE MANEJO                                          |
    '+---------------------------------------------------------------------------------------------------------+

    'Exhibe mensajes de la manipulación de datos
    Private Sub Exhibe_mensaje()

        Select Case intMensaje

            Case 1
                'Mensaje de confirmación de baja
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            Case 2
                'Mensaje de eliminación no permitida
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Select

    End Sub

    '+---------------------------------------------------------------------------------------------------------+
    '|                                       PARÁMETROS DE PROGRESS BAR                                        |
    '+---------------------------------------------------------------------------------------------------------+

    'Parámetros de progressBar
    Private Sub Parametros_ProgressBar()

        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1

    End Sub

    '+---------------------------------------------------------------------------------------------------------+
    '|                                              FILTROS                                                    |
    '+---------------------------------------------------------------------------------------------------------+

    Private Sub Procesa_grid()

        'Cargamos el datasource del grid
        ' Unbound while the filter changes: under Mono a grid bound to a view that a filter emptied
        ' keeps row 0 as current (and throws) when later filters bring rows back.
        grdGpo.DataSource = Nothing
        Ejecuta_Filtro()
        grdGpo.DataSource = davGpo
        If Not grdGpo.CurrentRowIndex = -1 AndAlso davGpo.Count > 0 Then
            grdGpo.Select(0)
        End If

        ' When the filter leaves no groups, the block below is skipped. The contact grid and
        ' strClaveGpo then keep the group shown before, and button 2 still returns it.
        intCRI = grdGpo.CurrentRowIndex
        If davGpo.Count > 0 Then grdGpo.CurrentRowIndex = intCRI
        If davGpo.Count > 0 Then
            ' After filtering, the current row is read from the filtered view, so the key is that
            ' of the first matching group, not of the row selected before.
            strClaveGpo = davGpo.Item(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
            modClaveGpo = strClaveGpo
            grdGpo.Select(grdGpo.CurrentRowIndex)
            Carga_FormatoCdx()
            Exhibe_Agrupacion()
        End If

    End Sub

    Private Sub Ejecuta_Filtro()

        ' An empty filter string clears RowFilter, so an empty search box shows every group again.
        strFiltro = ""

        If Not txtNombre.Text = "" Then
            ' The result is a DataView filter expression, not SQL. The * added at the end makes it
            ' a prefix match, for example typing ven gives (aDes LIKE 'ven*'). The search text is
            ' trimmed, so text made only of spaces gives '*' and matches every description that is
            ' not null.
            strFilNombre = "(aDes LIKE " + PreparaStr(EscapaLike(txtNombre.Text) + "*") + ")"
            strFiltro = strFilNombre
        End If
        'Ejecutamos el filtro
        davGpo.RowFilter = strFiltro
        ' Runs on each keystroke, together with the reload of contacts in Procesa_grid, so every
        ' change in the box costs two database reads when a group matches.
        lblTotGpo.Text = davGpo.Count.ToString

    End Sub

End Class
