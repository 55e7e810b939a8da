''' <summary>
''' A lookup form that loads every row of the query from Sql_Consulta into a grid, narrows the rows
''' by the text typed in txtNombre, and reports the chosen row's aCve through Asigna_Clave. Load
''' blanks the key, fills the shared DataView davGpo once, and each keystroke then only resets that
''' view's RowFilter. Picking a row by double click or the Insert button stores the key and sets
''' bolClose before closing, so FormClosed blanks the key only when the form is left without a
''' choice. Print hands the filtered view and report number 4 to the report form through module
''' variables.
''' </summary>
Public Class frmMail_ConGpo

    Dim claExhibeLogo As New claseExhibeLogo
    Dim frmImp As New frmMail_ImpReportes

    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim strGpo As String

    Private davGpo As New DataView
    Private datGpo As New DataTable

    Dim strFiltro, strFilNombre As String

    ''' <summary>
    ''' Set true just before a selection closes the form, so FormClosed does not overwrite the
    ''' chosen key with an empty one.
    ''' </summary>
    Dim bolClose As Boolean

    Private Sub frmMail_ConGpo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If Not bolClose Then
            Asigna_Clave("")
        End If
    End Sub

    Private Sub frmCnt_ConsultaGpo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        Asigna_Clave("")
        Inicializar_filtros()
        Exhibe_grid()
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        ' With modStaRep at 1 the Insert button is disabled, though a double click on the grid
        ' still selects and closes.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
        bolClose = False
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only indexes 2, 4 and 6 act; clicks on any other button index do nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Mostrar todos los datos originales
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4 'Insertar
                ' The empty Catch means an error while reading the current row skips the close and
                ' leaves the form open without a message.
                Try
                    Asigna_campos()
                    bolClose = True
                    Me.Close()
                Catch ex As Exception
                End Try
            Case 6 'Imprimir
                Cursor.Current = Cursors.WaitCursor
                Try
                    modRep = 4
                    ' The report receives the view as filtered and sorted on screen, not the full
                    ' table.
                    modDataView = davGpo
                    frmImp.ShowDialog()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged
        ' Both a click and a change of current cell highlight the whole row; the Count check keeps
        ' an emptied view from being selected.
        If grdGpo.CurrentRowIndex <> -1 AndAlso davGpo.Count > 0 Then
            grdGpo.Select(grdGpo.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        If grdGpo.CurrentRowIndex <> -1 AndAlso davGpo.Count > 0 Then
            Asigna_campos()
            bolClose = True
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        ' Unbound while the filter changes: under Mono a grid bound to a view that a filter emptied
        ' keeps row 0 as current (and throws) when later filters bring rows back.
        grdGpo.DataSource = Nothing
        Ejecuta_Proceso()
        grdGpo.DataSource = davGpo
        lblTotGpo.Text = davGpo.Count.ToString
        ' CurrentRowIndex is -1 when the view has no rows (Mono keeps 0: the count tells), and
        ' selecting row 0 then would fail.
        If grdGpo.CurrentRowIndex <> -1 AndAlso davGpo.Count > 0 Then
            grdGpo.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        ' The escaped text plus a trailing * passes through PreparaStr, which doubles any single
        ' quote, giving a prefix match on aDes.
        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(Me.txtNombre.Text) & "*") & ")"
        strFiltro = ""
        ' An empty box leaves the filter as "", which shows all rows.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        davGpo.RowFilter = strFiltro
        ' The active filter is also kept in module state alongside the view.
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdGpo.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
            ' The index is applied to the same view the grid shows, so it follows the current
            ' filter and sort.
            Asigna_Clave(davGpo(grdGpo.CurrentRowIndex)("aCve").ToString.Trim)
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" & vbCr & _
        "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strGpo = Sql_Consulta()
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "grdGpo")
            datGpo = dasGpo.Tables("grdGpo")
            If Not dasGpo Is Nothing Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("grdGpo").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davGpo.AllowNew = False
                grdGpo.DataSource = davGpo
                If grdGpo.CurrentRowIndex <> -1 AndAlso davGpo.Count > 0 Then
                    grdGpo.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Only the fill needs the connection; filtering and sorting afterwards work on the
            ' in-memory table the view holds.
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' If loading failed before the view was replaced, this counts the view created with the
        ' form.
        lblTotGpo.Text = davGpo.Count.ToString
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace input becomes the unquoted word NULL; otherwise quotes are doubled
        ' and the value trimmed inside quotes, so "ab'c " becomes 'ab''c'.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ' Lo propio de los grupos; frmMail_ConZon hereda esta forma y cambia solo esto
    Protected Overridable Sub Asigna_Clave(ByVal strClave As String)
        ' An empty string here means no row was chosen.
        modClaveGpo = strClave
    End Sub

    ''' <summary>
    ''' Whatever query an override returns must still supply aCve and aDes, which the filter and
    ''' selection read.
    ''' </summary>
    Protected Overridable Function Sql_Consulta() As String
        Return "SELECT * FROM vwGpo "
    End Function

End Class
