''' <summary>
''' Lookup form over the client catalogue. The OpeCli table is loaded once, and all filtering is
''' then done in memory on davCli. The chosen client key goes back to the caller through
''' modClaveCli, which is left empty when the form closes without a choice.
''' </summary>
Public Class frmMail_ConCli

    '-----------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------'

    Private claExhibeLogo As New claseExhibeLogo
    Private frmImp As New frmMail_ImpReportes

    '   Conexión, DataAdpater, Dataset y Command a la tabla de Clientes
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private cnnBDOpeGpo As New SqlClient.SqlConnection
    Private cnnBDOpeSel As New SqlClient.SqlConnection
    Private cnnBDOpeZon As New SqlClient.SqlConnection
    Private dapCli As New SqlClient.SqlDataAdapter
    Private dasCli As New DataSet
    Private cmdCli As New SqlClient.SqlCommand
    Private strCli As String
    Private davCli As New DataView
    Private datCli As New DataTable


    '   Conexión, DataAdpater, Dataset y Command a la tabla de Zonas
    Private dapZon As New SqlClient.SqlDataAdapter
    Private cmdZon As New SqlClient.SqlCommand
    Private darZon As SqlClient.SqlDataReader
    Private dasZon As New DataSet
    Private strZon As String

    '   Conexión, DataAdpater, Dataset y Command a la tabla de Grupos
    Private dapGpo As New SqlClient.SqlDataAdapter
    Private cmdGpo As New SqlClient.SqlCommand
    Private darGpo As SqlClient.SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String

    '   Conexión, DataAdpater, Dataset y Command a la tabla de Selección
    Private dapSel As New SqlClient.SqlDataAdapter
    Private cmdSel As New SqlClient.SqlCommand
    Private darSel As SqlClient.SqlDataReader
    Private dasSel As New DataSet
    Private strSel As String

    '   Command para leer los datos de la empresa
    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand

    Private bolExisteCli As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteSel As Boolean
    Private bolExisteZon As Boolean
    Private bolClose As Boolean
    Private strEmail As String
    Private bLoad As Boolean = True

    'Filtros
    Private strFilZon As String
    Private strFilGpo As String
    Private strFilSel As String
    Private strFilNombre As String
    Private strFiltro As String
    Private strGpoDes As String
    Private strSelDes As String
    Private strZonDes As String

    '-----------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------'

    Dim strMsg As String

    '-------------------------------'
    '    Al cerrar la forma         '
    '-------------------------------'
    Private Sub frmMail_ConCli_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form was closed without a pick (window close rather than Insertar or double click),
        ' so the key is cleared and the caller sees no selection.
        If bolClose = False Then Asigna_Clave("")
    End Sub

    '-----------------------------------------------------------------------------------------'
    '   Al cargar la forma     '
    '-----------------------------'
    Private Sub frmMail_ConCli_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        '   Carga los parámetros para la ruta de las imágenes
        Carga_ParametrosImagenes()
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo


        '   Inicializa
        Asigna_Clave("")
        ' bLoad stays True while the boxes are cleared, so their TextChanged handlers do not
        ' filter before Exhibe_grid has loaded the table.
        bLoad = True
        Inicializar_Filtros()
        bLoad = False

        '   Llena el grid
        Exhibe_grid()

        ' Filtra
        Procesa_grid()

        ' Exhibe las descripciones en el tool tip
        Tool_tips()

        '   Inicializa
        modStrSort = ""
        strGpoDes = ""
        strSelDes = ""

        '   Si es modo solo consulta, desactiva el botón de insertar
        If modStaRep = 1 Then
            tsInsertar.Enabled = False
        End If

        '   Inicializa
        bolClose = False

        '   Pasa el focos a la búsqueda por nombre
        txtNombre.Focus()

    End Sub


    '-----------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------'
    '----------------------------------------------------------'
    '   Boton de Exhibir todo                                      '
    '----------------------------------------------------------'
    Private Sub tsCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCancelar.Click

        Cursor.Current = Cursors.WaitCursor

        ' Inicializa los filtros
        Inicializar_Filtros()

        ' Exhibe todos los registros
        Procesa_grid()

        Cursor.Current = Cursors.Default

    End Sub

    '----------------------------------------------------------------------------'
    ' Boton de Insertar                                                          '
    '----------------------------------------------------------------------------'
    Private Sub tsInsertar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsInsertar.Click

        ' If there is no current row, the index is -1 and the lookup throws. The empty Catch then
        ' leaves the form open with bolClose still False.
        Try
            ' Asigna los valores
            Asigna_Campos()

            ' Inicializa variable de cerrar
            bolClose = True

            '   Cierra
            Me.Close()

        Catch ex As Exception
        End Try
    End Sub

    '----------------------------------------------------------------------------------'
    ' Boton de imprimir                                                                '
    '----------------------------------------------------------------------------------'
    Private Sub tsImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsImprimir.Click

        Cursor.Current = Cursors.WaitCursor

        'Asigna el reporte a procesar
        If chkExp.Checked = False Then
            ' modRep tells the report form which output to produce: 1 for the catalogue, 12 when
            ' the bulk-mail export is checked.
            modRep = Rep_Catalogo()
        Else
            modRep = Rep_Exportar()
        End If

        strMsg = Titulo_Reporte()

        '   Se ejecutará el reporte
        modGpo = txtGpo.Text
        modNomGpo = strGpoDes
        modFiltro = ""
        Dim strContar As String

        If txtGpo.Text <> "" Then
            If modFiltro = "" Then
                ' Example: group "007" with the description "Norte" gives "G:007 Norte". strGpoDes
                ' holds the description from the last successful group lookup.
                modFiltro = "G:" & modGpo & " " & modNomGpo
            Else
                modFiltro = modFiltro + "  -  " + "G:" & modGpo & " " & modNomGpo
            End If
        End If

        '   Cacha el # de registros
        strContar = davCli.Count.ToString()

        ' The report receives the same filtered view the user is looking at, so it prints exactly
        ' the rows shown.
        modDataView = davCli

        '   Ejecuta el reporte
        frmImp.ShowDialog()
        Cursor.Current = Cursors.Default

    End Sub
    '----------------------------------------------------------------------------------------------------'
    '----------------------------------------------------------------------------------------------------'
    '-------------------------------------------------------------------'
    '   Cuando se posiciona en el grupo                               '
    '-------------------------------------------------------------------'
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown

        ' Si se cacho la tecla de enter y el texto no esta vacio
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) <> 0 Then
                ' Llena con "0" por la izquierda
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") + txtGpo.Text
            End If
        End If
    End Sub

    '-------------------------------------------------------------------'
    '   Cuando se presiona alguna tecla en el grupo                   '
    '-------------------------------------------------------------------'
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress

        '   Checa primero si se trata del enter, del tab o del escape
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            ' KeyDown has already handled the padding on Enter. These keys are marked handled so
            ' they are not processed as typed characters.
            e.Handled = True
            Exit Sub
        End If

        '   Solo permite numeros y borrar
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            ' Lets through digits plus control keys such as Backspace. Any other key is discarded.
            e.Handled = True
            Exit Sub
        End If
    End Sub

    '-------------------------------------------------------------------'
    '   Cuando cambia el grupo                                        '
    '-------------------------------------------------------------------'
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged

        '   Cuando se esta cargando la page no hace nada
        If bLoad = False Then

            '   Si la longitud actual del texto es igual a la mascara
            If Len(txtGpo.Text) = (txtGpo.MaxLength) Then

                '   Checa si esta en la base de datos
                Leer_Gpo()
                ' The group is looked up only once all three characters are typed. An unknown
                ' group leaves the previous filter on the grid and keeps the focus in the box.
                If bolExisteGpo = False Then
                    Beep()
                    ErrorProv.SetError(txtGpo, "No existe el grupo")
                    txtGpo.Focus()
                Else
                    Procesa_grid()
                    ErrorProv.SetError(txtGpo, "")
                    txtNombre.Focus()
                End If

            Else
                '   Checa si se borro el texto
                If Len(txtGpo.Text.Trim) = 0 Then
                    ' Clearing the group filters again with no group condition.
                    Procesa_grid()
                    ErrorProv.SetError(txtGpo, "")
                    txtNombre.Focus()
                End If
            End If
        End If
    End Sub


    '-------------------------------------------------------------------'
    '   Cuando cambia el nombre del cliente                           '
    '-------------------------------------------------------------------'
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        '   Cuando se esta cargando la page no hace nada
        If bLoad = False Then
            ' Filters again on every keystroke in the name box.
            Procesa_grid()
        End If

    End Sub

    '-------------------------------------------------------------------'
    ' Click en el grid                                              '
    '-------------------------------------------------------------------'
    Private Sub grdCli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCli.Click

        ' Si los datos del grid son validos
        If grdCli.CurrentRowIndex <> -1 AndAlso davCli.Count > 0 Then
            ' selecciona el registro actual
            grdCli.Select(grdCli.CurrentRowIndex)
        End If

    End Sub

    '-------------------------------------------------------------------'
    ' Doble Click sobre el grid                                              '
    '-------------------------------------------------------------------'
    Private Sub grdCli_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCli.DoubleClick
        If grdCli.CurrentRowIndex <> -1 AndAlso davCli.Count > 0 Then

            '----------------------------'
            '   Asigna los campos        '
            '----------------------------'
            Asigna_Campos()

            ' Inicializa variable de cerrar
            bolClose = True

            '   Cierra
            Me.Close()
        End If
    End Sub

    '----------------------------------------------------------------------------------------------------'
    '----------------------------------------------------------------------------------------------------'

    '---------------------------------------------'
    '   Consulta los grupos                       '
    '---------------------------------------------'
    Private Sub smsConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smsConGpo.Click

        ' Assigning the returned key to txtGpo raises TextChanged, which validates and filters
        ' when the key is three characters long.
        Dim frmConGpo As New frmMail_ConGpo()
        frmConGpo.ShowDialog()

        ' Cambia el focos
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
    End Sub

    '----------------------------------------------------------------------------------------------------'
    '----------------------------------------------------------------------------------------------------'
    '   Asigna los campos de la seleccion, para ser tomados en el abuelo                                                                 '
    '-------------------------------------------------------------------------'
    Private Sub Asigna_Campos()

        ' Asigna las variables tomadas en el grid
        Asigna_Clave(davCli(grdCli.CurrentRowIndex)("aCve").ToString.Trim())
    End Sub

    '-----------------------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------------------'
    ' Ejecutar el proceso de filtro                                                                                   '
    '-----------------------------------------------------------------------------------------------------------------'
    Private Sub Procesa_grid()

        ' Unbound while the filter changes: under Mono a grid bound to a view that a filter emptied
        ' keeps row 0 as current (and throws) when later filters bring rows back.
        grdCli.DataSource = Nothing
        ' Ejecuta el proceso de filtrar
        Ejecuta_Proceso()

        ' Asigna al grid el dataview 
        grdCli.DataSource = davCli

        ' Si los datos del grid son validos
        If grdCli.CurrentRowIndex <> -1 AndAlso davCli.Count > 0 Then
            ' selecciona el registro actual
            grdCli.Select(grdCli.CurrentRowIndex)
        End If

    End Sub

    '-----------------------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------------------'
    ' Ejecuta los filtros en el dataset genereando el dataview                                                        '
    '-----------------------------------------------------------------------------------------------------------------'
    Private Sub Ejecuta_Proceso()

        ' Filtra por nombre
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) + "*") & ")"

        ' Filtra por grupo
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"

        '   Inicializa
        strFiltro = ""

        ' Each part is added only when its box has text, so an empty filter shows every client.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If

        ' Asigna el filtro al dataview
        davCli.RowFilter = strFiltro

        '   Cacha el # de registros
        lblTotCli.Text = davCli.Count.ToString()
        modStrFiltro = strFiltro

    End Sub

    '-----------------------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------------------'
    ' Este procedimiento exhibe los pedidos en el grid                                  '
    '-------------------------------------------------------------------'
    Private Sub Exhibe_grid()

        ' Conecta el original
        Try

            '-----------------------------------------------------------------------------'
            ' Prepara la conexion para actualizar los clientes en el grid                 '
            '-----------------------------------------------------------------------------'

            ' Abre la conexion
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' Lee los clientes
            strCli = Sql_Catalogo()

            ' Indica el comando de lectura
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDOpe)

            ' Crea el dataset
            dasCli = New DataSet

            ' Llena el dataset
            dapCli.Fill(dasCli, "tblCli")

            '   Pasa valores a variable
            datCli = dasCli.Tables("tblCli")
            ' mDatTab refers to the same table that backs the grid.
            mDatTab = datCli

            If Not dasCli Is Nothing Then

                ' Crea el dataview con la informacion del dataset
                davCli = New DataView
                ' davCli becomes the table's DefaultView, and RowFilter is later set on that view.
                ' The DataView created on the line above is discarded.
                davCli = dasCli.Tables("tblCli").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davCli.AllowNew = False

                ' Hace referencia al default view
                grdCli.DataSource = davCli

                ' selecciona el registro actual
                If grdCli.CurrentRowIndex <> -1 AndAlso davCli.Count > 0 Then
                    ' Highlights the first row after loading.
                    grdCli.Select(0)
                End If

            End If

        Catch ex As Exception
            ' If the load fails, davCli stays an empty view, and the count shows 0.
            MessageBox.Show(ex.Message.ToString(), _
                     "Error", _
                     MessageBoxButtons.OK, _
                     MessageBoxIcon.Error)
        Finally
            ' Disposing the adapter and the dataset does not clear the filled table, so the view
            ' stays usable for in-memory filtering.
            dapCli.Dispose()
            dasCli.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        ' Cacha el # de registros
        lblTotCli.Text = davCli.Count.ToString()

    End Sub
    '-----------------------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------------------'
    '-----------------------------------------------------------------------------------------------------------------'
    '   Lee el grupo                                    '
    '---------------------------------------------'
    Private Sub Leer_Gpo()

        '   Inicializa
        bolExisteGpo = False

        Try

            ' Conexion de grupos
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            ' This connection is opened for each lookup and closed and disposed in Finally.
            cnnBDOpeGpo.Open()

            '   Lee el archivo 
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)
            If txtGpo.Text.Trim() = "" Then
                ' A NULL parameter compared with = matches no row, so an empty key reports the
                ' group as missing.
                cmdGpo.Parameters.AddWithValue("@Clave", DBNull.Value)
            Else
                cmdGpo.Parameters.AddWithValue("@Clave", txtGpo.Text.Trim())
            End If
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)

            ' Ejecuta la lectura
            darGpo = cmdGpo.ExecuteReader

            ' Lee el grupo
            If darGpo.HasRows = True Then
                ' Lee el nombre
                Try
                    darGpo.Read()
                    ' Column 1 of OpeGpo is taken as the description. A null or non-string value
                    ' leaves the description blank, but the group still counts as existing.
                    strGpoDes = darGpo.GetString(1).Trim()
                Catch ex As Exception
                    strGpoDes = ""
                End Try
                bolExisteGpo = True
            End If

        Catch ex As Exception
            ' After an error bolExisteGpo stays False, so the caller also shows "No existe el
            ' grupo".
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
    End Sub


    '------------------------------------------------------------------------------'
    '   Esta rutina inicializa los filtros
    '-------------------------------------------'
    Private Sub Inicializar_Filtros()
        ' Raises TextChanged on both boxes unless bLoad is True.
        txtGpo.Text = ""
        txtNombre.Text = ""
    End Sub

    '-------------------------------------------------------------------------------'
    '   Esta función carga los paramatros para las imagenes
    '-------------------------------------------------------------------------------'
    Private Sub Carga_ParametrosImagenes()
        'Asigna la imagen
        modLogoChico = modPathImag & "\Sierra1x.png"
        ' These paths are built from modPathImag. They are set in Load before the logo is
        ' requested.
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
        modSierraNet = modPathImag & "\SierraNet.png"

    End Sub

    '-------------------------------------------------------------------------------'
    '   Esta función prepara un valor de texto para sql                             '
    '-------------------------------------------------------------------------------'
    Private Function PreparaStr(ByVal strValor As String) As String

        ' De acuerdo al estado coloca el encabezado
        If strValor.Trim() = "" Then
            ' An unquoted NULL in a filter compares equal to no row. The callers add the filter
            ' only when the box has text.
            Return "NULL"
        Else
            ' Quita los apóstrofes (') simples
            strValor = Replace(strValor, "'", "''")
            ' Coloca los apóstrofes
            Return "'" & strValor.Trim() & "'"
        End If

    End Function

    '------------------------------------------------------------------------------'
    '   Exhibe las descripciones en el tool tip
    '-------------------------------------------'
    Private Sub Tool_tips()
        ' Chr(13) splits the tooltip into two lines.
        ToolTip1.SetToolTip(grdCli, "Doble click en registro para insertar" + Chr(13) + "Click en columna para ordenar")
    End Sub


    '-------------------------------------------------------------------------------'
    '   Lo propio del catálogo de clientes; frmMail_ConPrv y frmMail_ConOtr heredan
    '   esta forma y cambian solo esto
    '-------------------------------------------------------------------------------'
    Protected Overridable Sub Asigna_Clave(ByVal strClave As String)
        modClaveCli = strClave
    End Sub

    Protected Overridable Function Rep_Catalogo() As Integer
        Return 1
    End Function

    Protected Overridable Function Rep_Exportar() As Integer
        Return 12
    End Function

    Protected Overridable Function Titulo_Reporte() As String
        Return "Catálogo de clientes"
    End Function

    Protected Overridable Function Sql_Catalogo() As String
        Return "SELECT OpeCli_Cve AS aCve, OpeCli_Gpo AS aGpo, OpeCli_Nom AS aNom, OpeCli_NomCom AS aNomCom, OpeCli_Rfc AS aRfc, OpeCli_Ema AS aEma, OpeCli_CC AS aCC FROM OpeCli ORDER BY aCve"
    End Function

End Class
