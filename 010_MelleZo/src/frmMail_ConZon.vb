Public Class frmMail_ConZon

    Dim claExhibeLogo As New claseExhibeLogo

    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim strGpo As String

    Private davGpo As New DataView
    Private datGpo As New DataTable

    Dim strFiltro, strFilNombre As String

    Dim bolClose As Boolean

    Private Sub frmMail_ConZon_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Only a pick sets bolClose, so closing any other way leaves the caller an empty zone
        ' key.
        If Not bolClose Then
            modClaveZon = ""
        End If
    End Sub

    Private Sub frmMail_ConZon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveZon = ""
        Inicializar_filtros()
        Exhibe_grid()
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        If modStaRep = 1 Then
            ' Index 4 is the Insertar button.
            tbaPrincipal.Buttons(4).Enabled = False
        End If
        bolClose = False
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' These indexes count the separators too (2 is ExhibeTodo, 4 is Insertar),
        ' so reordering the toolbar buttons changes which case runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Mostrar todos los datos originales
                Cursor.Current = Cursors.WaitCursor
                ' Clearing the text raises TextChanged only if it held text, so the grid is
                ' refreshed here explicitly as well.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4 'Insertar
                Try
                    Asigna_campos()
                    bolClose = True
                    Me.Close()
                Catch ex As Exception
                End Try
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.Select(grdGpo.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        If grdGpo.CurrentRowIndex <> -1 Then
            Asigna_campos()
            bolClose = True
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdGpo.DataSource = davGpo
        lblTotGpo.Text = davGpo.Count.ToString
        ' CurrentRowIndex is -1 when the view has no rows, and selecting row 0 then would fail.
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        ' The appended "*" makes this a prefix match and doubled quotes keep the RowFilter valid,
        ' so "Ven" becomes (aDes LIKE 'Ven*').
        strFilNombre = "(aDes LIKE " & PreparaStr(Me.txtNombre.Text & "*") & ")"
        strFiltro = ""
        ' An empty box clears the filter and shows every zone.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        davGpo.RowFilter = strFiltro
        ' modStrFiltro gets the same filter the grid shows.
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdGpo.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
            ' The row index points into the filtered and sorted view, not the table.
            modClaveZon = davGpo(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" & vbCr & _
        "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strGpo = "SELECT OpeZon_Cve AS aCve, OpeZon_Des AS aDes FROM OpeZon "
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "grdGpo")
            datGpo = dasGpo.Tables("grdGpo")
            If Not dasGpo Is Nothing Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("grdGpo").DefaultView
                grdGpo.DataSource = davGpo
                If grdGpo.CurrentRowIndex <> -1 Then
                    grdGpo.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        lblTotGpo.Text = davGpo.Count.ToString
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            ' An unquoted NULL is returned for blank input, so this is not a string literal.
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

End Class
