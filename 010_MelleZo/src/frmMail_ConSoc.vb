Public Class frmMail_ConSoc
    Dim claExhibeLogo As New claseExhibeLogo
    ''Variables para Reportes de Crystal
    Dim frmImp As New frmMail_ImpReportes

    '' Variables para ADO
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDOpeGpo As New SqlClient.SqlConnection
    Dim cnnBDOpeSel As New SqlClient.SqlConnection
    Dim cnnBDOpeZon As New SqlClient.SqlConnection
    '' Cliente DataAdapter y DataSet
    Dim dapCli As New SqlClient.SqlDataAdapter
    Dim dasCli As New DataSet
    '' Cliente Command y Reader
    Dim cmdCli As New SqlClient.SqlCommand
    ''Cliente SQL Table
    Dim strCli As String


    '' Cliente DataView
    Dim davCli As New DataView

    '' DataTable
    Dim datCli As New DataTable


    '' Zona DataAdapter y DataSet
    Dim dapZon As New SqlClient.SqlDataAdapter
    '' Zona Command y Reader
    Dim cmdZon As New SqlClient.SqlCommand
    Dim darZon As SqlClient.SqlDataReader
    Private dasZon As New DataSet
    Dim strZon As String
    '' Grupo DataAdapter y DataSet
    Dim dapGpo As New SqlClient.SqlDataAdapter
    '' Grupo Command y Reader
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim darGpo As SqlClient.SqlDataReader
    Private dasGpo As New DataSet
    Dim strGpo As String

    '' DataAdapter y DataSet
    Dim dapSel As New SqlClient.SqlDataAdapter
    '' Grupo Command y Reader
    Dim cmdSel As New SqlClient.SqlCommand
    Dim darSel As SqlClient.SqlDataReader
    Private dasSel As New DataSet
    Dim strSel As String

    '' Command CarteraCliente
    Dim strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand

    '' Búsqueda de solicitudes
    Dim bolExisteCli As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteSel As Boolean
    Dim bolExisteZon As Boolean
    Dim bolClose As Boolean

    Dim strEmail As String
    Dim bLoad As Boolean = True
    Dim strFilZon As String
    Dim strFilGpo As String
    Dim strFilSel As String
    Dim strFilNombre As String
    Dim strFiltro As String

    Dim strGpoDes As String
    Dim strSelDes As String
    Dim strZonDes As String
    Dim strMsg As String
    ''' <summary>
    ''' If the window closes any way other than picking a member, modClaveSoc is reset to empty.
    ''' bolClose is set just before Me.Close on a pick.
    ''' </summary>
    Private Sub frmMail_ConCli_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not bolClose Then
            modClaveSoc = ""
        End If
    End Sub

    ''' <summary>
    ''' Filters are cleared while bLoad is True so the TextChanged handlers do not filter the grid
    ''' before Exhibe_grid has loaded the data. Exhibe_grid must run before Procesa_grid, because
    ''' the filter is applied to the view that Exhibe_grid creates.
    ''' </summary>
    Private Sub frmMail_ConCli_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ''Carga rutas de imágenes
        Carga_ParametrosImagenes()
        ''Se intenta cargar la imagen
        Call claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveSoc = ""
        bLoad = True
        ''Filtros de grid
        Inicializar_Filtros()
        bLoad = False
        ''Se exhibe el contenido del grid
        Exhibe_grid()
        Procesa_grid()
        ''Tool tips
        Tool_tips()
        modStrSort = ""
        strGpoDes = ""
        strSelDes = ""
        ''Nivel de acceso
        If modStaRep = 1 Then
            tsInsertar.Enabled = False
        End If
        bolClose = False
        Me.txtNombre.Focus()
    End Sub

    Private Sub tsCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCancelar.Click
        Cursor.Current = Cursors.WaitCursor
        ''Filtros de grid
        Inicializar_Filtros()
        ''Se exhibe el contenido del grid
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub tsInsertar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsInsertar.Click
        Try
            Call Asigna_Campos()
            bolClose = True
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub tsImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsImprimir.Click
        Cursor.Current = Cursors.WaitCursor
        ''Ejecuta Reporte de Contenido de Grid
        If chkExp.Checked = False Then
            ' 10 prints the catalog and 11 prints the bulk-mail export, based on chkExp.
            modRep = 10
        Else
            modRep = 11
        End If
        ''Cabecera
        strMsg = "Catálogo de socios"
        modGpo = txtGpo.Text
        modNomGpo = strGpoDes
        ''Texto de filtros
        modFiltro = ""
        If txtGpo.Text <> "" Then
            If modFiltro = "" Then
                modFiltro = "G:" & modGpo & " " & modNomGpo
            Else
                modFiltro = modFiltro & "  -  G:" & modGpo & " " & modNomGpo

            End If
        End If

        Dim strNumReg As String
        strNumReg = davCli.Count.ToString

        ' The report receives the same filtered view that the grid shows.
        modDataView = davCli
        frmImp.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) <> 0 Then
                ' Pads the group code with leading zeros to three digits, for example "7" becomes
                ' "007". MaxLength 3 keeps 3 - Len from going negative. The padded text fires
                ' TextChanged, which looks up the group.
                txtGpo.Text = StrDup(3 - (Len(txtGpo.Text)), "0") & txtGpo.Text
            End If
        End If
    End Sub
    'Grupo
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        ' Enter, Tab and Esc are swallowed. Digits and other control keys such as Backspace pass
        ' through, and every other key is rejected.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub
    'Grupo
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        ' Only a complete three-character code is looked up. A shorter non-blank code leaves the
        ' grid as it is, and an empty box removes the group filter.
        If bLoad = False Then
            '' txtGpo
            If Len(txtGpo.Text) = txtGpo.MaxLength Then
                Call Leer_Gpo()
                If bolExisteGpo = False Then
                    Beep()
                    Me.ErrorProv.SetError(txtGpo, "No existe el grupo")
                    txtGpo.Focus()
                Else
                    Procesa_grid()
                    ErrorProv.SetError(txtGpo, "")
                    Me.txtNombre.Focus()
                End If
            ElseIf Len(txtGpo.Text.Trim) = 0 Then
                Procesa_grid()
                ErrorProv.SetError(txtGpo, "")
                Me.txtNombre.Focus()
            End If
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Selects the whole current row, not just the cell that was clicked.
    ''' </summary>
    Private Sub grdCli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCli.Click
        If grdCli.CurrentRowIndex <> -1 AndAlso davCli.Count > 0 Then
            grdCli.Select(grdCli.CurrentRowIndex)
        End If
    End Sub
    'DOUBLE CLICK GRID
    Private Sub grdCli_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCli.DoubleClick
        If grdCli.CurrentRowIndex <> -1 AndAlso davCli.Count > 0 Then
            Call Asigna_Campos()
            bolClose = True
            Me.Close()
        End If
    End Sub
    Private Sub smsConGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles smsConGpo.Click
        Dim objGpo As New frmMail_ConGpo
        objGpo.ShowDialog()
        ' An empty modClaveGpo means no group was chosen. Otherwise, setting the text starts the
        ' lookup through TextChanged.
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If

    End Sub
    ''Procedimientos
    Private Sub Asigna_Campos()
        ' CurrentRowIndex is used as an index into davCli. This holds only while grdCli is bound
        ' to davCli, so the index points at the filtered, sorted row. With no current row this
        ' throws, and tsInsertar_Click swallows the error and leaves the window open.
        modClaveSoc = davCli.Item(grdCli.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub
    Private Sub Procesa_grid()
        ' Unbound while the filter changes: under Mono a grid bound to a view that a filter emptied
        ' keeps row 0 as current (and throws) when later filters bring rows back.
        Me.grdCli.DataSource = Nothing
        Ejecuta_Proceso()
        Me.grdCli.DataSource = davCli
        If grdCli.CurrentRowIndex <> -1 AndAlso davCli.Count > 0 Then
            grdCli.Select(grdCli.CurrentRowIndex)
        End If

    End Sub
    Private Sub Ejecuta_Proceso()
        ' The name filter is a prefix match, for example "Gar" gives (aNom LIKE 'Gar*'). It is
        ' added to strFiltro only when the box is not empty.
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        ' The group filter is an exact match, for example (aGpo = '007').
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        strFiltro = ""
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

        davCli.RowFilter = strFiltro

        lblTotCli.Text = davCli.Count.ToString

        ' The filter expression is also exposed in modStrFiltro for use outside this form.
        modStrFiltro = strFiltro
    End Sub
    Private Sub Exhibe_grid()
        Try
            ''Apertura de conexión y tablas de datos
            cnnBDOpe.ConnectionString = modstrcnnBDCSd
            cnnBDOpe.Open()

            ' aNomCom, aRfc and aCC are filled with "-" so that the grid and report columns mapped
            ' to them always have a value.
            strCli = "SELECT CsdSoc_Cve AS aCve, CsdSoc_Gpo AS aGpo, CsdSoc_Nom AS aNom, " & _
                     "'-' AS aNomCom, " & _
                     "'-' AS aRfc, " & _
                     "CsdSoc_Ema AS aEma, " & _
                     "'-' AS aCC " & _
                     "FROM CsdSoc " & _
                     "ORDER BY aCve"


            ''Programar Select de generación de repore
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDOpe)


            ''Apertura de conexión y tablas de datos
            ''Inicialización del select command para llenar la tabla Clientes
            dasCli = New DataSet
            ''Lectura de la tabla
            dapCli.Fill(dasCli, "tblCli")

            ''Asignación de la tabla de Clientes al dataview
            datCli = dasCli.Tables("tblCli")
            mDatTab = datCli
            If Not dasCli Is Nothing Then
                ''Programar Select de generación de repore
                davCli = New DataView
                ' davCli becomes the table's DefaultView, so RowFilter changes on davCli act on
                ' that shared default view.
                davCli = dasCli.Tables("tblCli").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davCli.AllowNew = False
                ''Llenado del grid
                grdCli.DataSource = davCli
                If grdCli.CurrentRowIndex <> -1 AndAlso davCli.Count > 0 Then
                    grdCli.Select(0)
                End If
            End If

            ' Sale is reached whether or not loading fails, so the total reflects whatever davCli
            ' holds.
            GoTo Sale
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ''liberación de recursos
            dapCli.Dispose()
            dasCli.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
Sale:
        lblTotCli.Text = davCli.Count.ToString
    End Sub

    ''' <summary>
    ''' Sets bolExisteGpo when OpeGpo has any row for the code. The group description is read from
    ''' the second column.
    ''' </summary>
    Private Sub Leer_Gpo()
        bolExisteGpo = False
        Try
            ''Apertura de conexión y tablas de datos
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()

            ''Inicialización del select command


            strGpo = "SELECT * FROM OpeGpo " & _
                     "WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)
            If txtGpo.Text.Trim = "" Then
                cmdGpo.Parameters.AddWithValue("@Clave", DBNull.Value)
            Else
                cmdGpo.Parameters.AddWithValue("@Clave", txtGpo.Text.Trim)
            End If

            ''Programar Select de generación de repore
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)

            ''Ejecución del comando
            darGpo = cmdGpo.ExecuteReader()

            ''Lectura de la tabla
            If darGpo.HasRows Then
                Try
                    darGpo.Read()
                    ' If the second column cannot be read as a string, the description is left
                    ' empty, but the group still counts as existing.
                    strGpoDes = darGpo.GetString(1).Trim
                Catch ex As Exception
                    strGpoDes = ""
                End Try

                bolExisteGpo = True
            End If
            ' The Finally block still runs after Exit Sub and releases the reader and the
            ' connection.
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ''liberación de recursos
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
    End Sub
    Private Sub Inicializar_Filtros()
        txtGpo.Text = ""
        txtNombre.Text = ""
    End Sub

    Private Sub Carga_ParametrosImagenes()
        ''Parámetros donde se almacena la ruta de los logotipos
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
        modSierraNet = modPathImag & "\SierraNet.png"
    End Sub

    ''' <summary>
    ''' Returns NULL for blank input. Otherwise it doubles single quotes and wraps the trimmed value
    ''' in quotes, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            strValor = "'" & strValor.Trim & "'"
            Return strValor
        End If
    End Function
    'Tool_tips
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCli, "Doble click en registro para insertar" & Chr(13) _
                            & "Click en columna para ordenar")

    End Sub

End Class
