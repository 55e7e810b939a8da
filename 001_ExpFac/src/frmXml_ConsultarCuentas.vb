Imports System.Data.SqlClient

Public Class frmXml_ConsultarCuentas
    Inherits System.Windows.Forms.Form

    Dim cnnBDXml As New SqlConnection()
    Dim dapCta As New SqlDataAdapter()
    Dim dasCta As New DataSet
    Dim cmdCta As New SqlCommand
    Dim strCta As String
    Dim davCta As New DataView
    Dim datCta As New DataTable

    Dim strFiltro As String
    Dim strFilNombre As String

    Private Sub frmCnt_ConsultaGpo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar_filtros() 'Inicializamos los filtros
        Exhibe_grid()         'Cargamos por primera vez el grid
        Tool_tips()           'Inicializamos los tool_tips del forma
        txtNombre.Focus()     'Colocamos el foco en la caja de descripción
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Separators count in the index, so 2 is ExhibeTodo and 4 is Insertar.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2  '(Exhibir todo)
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()               'Inicializamos los filtros
                ' Still needed when the box was already empty, because then TextChanged does not
                ' fire.
                Procesa_grid()                      'Cargamos el grid
                Cursor.Current = Cursors.Default

            Case 4  '(Insertar)

                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try

        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()                      'Cargamos el grid
    End Sub

    Private Sub grdCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCta.Click, grdCta.CurrentCellChanged
        If Me.grdCta.CurrentRowIndex = -1 OrElse davCta.Count = 0 Then Exit Sub
        grdCta.Select(grdCta.CurrentRowIndex)
    End Sub

    Private Sub grdCta_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCta.DoubleClick

        'Hacemos el click en la tool bar (Insertar)
        If Me.grdCta.CurrentRowIndex = -1 OrElse davCta.Count = 0 Then Exit Sub
        Asigna_campos()
        Me.Close()
    End Sub

    Private Sub Procesa_grid()
        ' Unbound while the filter changes: under Mono a grid bound to a view that a filter emptied
        ' keeps row 0 as current when later filters bring rows back.
        Me.grdCta.DataSource = Nothing
        Ejecuta_Proceso()                     'Generamos los filtros

        Me.grdCta.DataSource = davCta
        ' CurrentRowIndex is -1 when the view has no rows (Mono keeps 0: the count tells).
        If Me.grdCta.CurrentRowIndex <> -1 AndAlso davCta.Count > 0 Then Me.grdCta.Select(0)

        lblReg.Text = Me.davCta.Count.ToString   'Cálculo de registros

    End Sub

    Private Sub Ejecuta_Proceso()

        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(Me.txtNombre.Text) & "*") & ")"
        strFiltro = ""

        If Me.txtNombre.Text <> "" Then strFiltro = strFilNombre

        Me.davCta.RowFilter = strFiltro


    End Sub

    Private Sub Inactivar_campos()          'Inactivamos los campos del form 
        grdCta.Enabled = False       'Inactivamos el grid
        Me.tbaPrincipal.Buttons(2).Enabled = False
        Me.tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes davCta, so the key comes from the row as filtered and sorted on
        ' screen. With no current row this throws, and in Insertar the Try skips the Close.
        mCve = Me.davCta.Item(Me.grdCta.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()

        'Cargamos los tool_tips
        Me.ToolTip1.SetToolTip(Me.grdCta, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")

    End Sub

    Private Sub Exhibe_grid()

        Try
            cnnBDXml.ConnectionString = mstrcnnBDXml
            cnnBDXml.Open()

            strCta = "SELECT * FROM vwCta "

            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDXml)

            dasCta = New DataSet
            Me.dapCta.Fill(dasCta, "grdCta")

            datCta = dasCta.Tables("grdCta")
            ' Ligar a la grid 
            If Not dasCta Is Nothing Then

                davCta = New System.Data.DataView
                ' Ejecuta_Proceso filters this DefaultView, so the grid must be bound to it and
                ' not to a separate view.
                davCta = dasCta.Tables("grdCta").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davCta.AllowNew = False

                Me.grdCta.DataSource = Me.davCta
                If Me.grdCta.CurrentRowIndex <> -1 AndAlso davCta.Count > 0 Then Me.grdCta.Select(0)

            End If

        Catch exc As Exception

            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            ' The rows stay in the filled table, so the grid keeps working after the connection is
            ' closed.
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDXml.Close()
            cnnBDXml.Dispose()

        End Try

        ' After a load error this shows the count of the empty initial view.
        lblReg.Text = Me.davCta.Count.ToString

    End Sub

    Private Sub Inicializar_filtros()                           'Inicializamos los filtros
        ' Clearing a non-empty box raises TextChanged, which already reloads the grid.
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then Return "NULL"              'Si el string viene vacio regresamos Null
        strValor = Replace(strValor, "'", "''")               'Ponemos 2 apostrofes en lugar de 1 en el Filtro
        Return "'" & strValor.Trim & "'"

    End Function


End Class
