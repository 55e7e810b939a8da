#Region "Imports"
Imports system.IO
Imports System.Data
Imports System.Data.SqlClient
#End Region

Public Class frmXml_ConsultarCreditos
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()
    End Sub


#End Region
    'Genera conexiones
    Private cnnBDXml As New SqlConnection
    Dim dapCta As New SqlDataAdapter
    Dim dasCta As New DataSet
    Dim cmdCta As New SqlCommand
    Dim strCta As String
    Dim davCta As New DataView
    Dim datCta As New DataTable

    Dim strFiltro As String   'Almacena cadena consulta
    Dim strFilNombre As String

    Private Sub frmCnt_ConsultaGpo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar_filtros()
        Exhibe_grid()
        Tool_tips()
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Cases match button positions in tbaPrincipal, where separators count: 2 is ExhibeTodo
        ' and 4 is Insertar. Reordering the buttons breaks this and Inactivar_campos.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            ' The window closes only if Asigna_campos succeeds; otherwise it stays open and shows
            ' no message.
            Case 4
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub grdCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCta.CurrentCellChanged, grdCta.Click
        ' Highlights the whole row on a click or when the current cell moves.
        If grdCta.CurrentRowIndex <> -1 AndAlso davCta.Count > 0 Then grdCta.Select(grdCta.CurrentRowIndex)
    End Sub

    Private Sub grdCta_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCta.DoubleClick
        If grdCta.CurrentRowIndex <> -1 AndAlso davCta.Count > 0 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

#Region "Programacion tablas dinamicas"

    Private Sub Procesa_grid()
        ' Unbound while the filter changes: under Mono a grid bound to a view that a filter emptied
        ' keeps row 0 as current when later filters bring rows back.
        grdCta.DataSource = Nothing
        Ejecuta_Proceso()
        grdCta.DataSource = davCta
        ' CurrentRowIndex is -1 when the view has no rows (Mono keeps 0: the count tells).
        If grdCta.CurrentRowIndex <> -1 AndAlso davCta.Count > 0 Then grdCta.Select(0)
        lblReg.Text = davCta.Count.ToString
    End Sub
    ''' <summary>
    ''' Filtering works on the rows already loaded, so typing runs no new query. For the text ab the
    ''' filter is (aDes LIKE 'ab*').
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        ' PREPARAR FILTROS
        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"

        ' APLICAR EL FILTRO
        strFiltro = ""
        ' Empty text clears the filter and all rows show.
        If txtNombre.Text <> "" Then strFiltro = strFilNombre
        davCta.RowFilter = strFiltro       ' APLICAR EL FILTRO

    End Sub

    Private Sub Inactivar_campos()
        'Inhabilita objetos  
        grdCta.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex counts rows of davCta as filtered and sorted, because the grid is bound
        ' to that view.
        mCve = Me.davCta.Item(Me.grdCta.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCta, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDXml.ConnectionString = mstrcnnBDXml
            cnnBDXml.Open()

            'Recupera datos del cliente
            strCta = "SELECT * FROM vwCre "
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDXml)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "grdCta")
            datCta = dasCta.Tables("grdCta")

            'Definición de vista para desplegar y filtrar
            If Not dasCta Is Nothing Then
                davCta = New DataView
                davCta = dasCta.Tables("grdCta").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davCta.AllowNew = False
                grdCta.DataSource = davCta
                If grdCta.CurrentRowIndex <> -1 AndAlso davCta.Count > 0 Then grdCta.Select(0)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDXml.Close()
            cnnBDXml.Dispose()
        End Try
        lblReg.Text = davCta.Count.ToString
    End Sub

    Private Sub Inicializar_filtros()
        ' Clearing a box that held text raises TextChanged, which reapplies the filter.
        txtNombre.Text = ""
    End Sub

    ''' <summary>
    ''' Wraps the value in single quotes and doubles any inner ones, so O'Brien becomes 'O''Brien'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'AVERIGUA SI É NULL O STRING VACIO
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        'DUPLICA LAS COMILLAS SIMPLE
        strValor = Replace(strValor, "'", "''")
        'PONER COMILLAS ENMARCANDO
        Return ("'" & strValor.Trim & "'")
    End Function
#End Region

End Class
