' Lists the rows of the OpeEnv sent-mail table in a grid that cannot add rows, filters them by a
' name prefix typed in txtNombre, and on double-click or Insert returns the chosen row's aCve
' value through modClavePrv before closing. Load fills davPrv once from the database, and each
' filter change rebinds the grid to that same view and recounts it. Printing hands the current
' view to the report form. A checkbox reveals a delete button that empties OpeEnv over the shared
' cnnBDOpe connection, writes one audit row and reloads the grid.
Partial Public Class frmMail_ConEnv
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' Supplies the logo image shown in PicLogo during Load.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Created once with the form and reused by each print, which reopens it as a dialog.
    ''' </summary>
    Dim frmImp As New frmMail_ImpReportes
    ''' <summary>
    ''' Shared by the delete steps and Exhibe_grid; each opens it before use and closes and disposes
    ''' it afterwards.
    ''' </summary>
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDOpeGpo As New SqlClient.SqlConnection
    Dim cnnBDOpeSel As New SqlClient.SqlConnection
    Dim cnnBDOpeZon As New SqlClient.SqlConnection

    Dim dapTabla As New SqlClient.SqlDataAdapter
    Dim strTabla As String
    Dim datTabla As DataTable

    Dim dapOpe As New SqlClient.SqlDataAdapter
    Dim darOpe As SqlClient.SqlDataReader
    Dim cmdOpe As New SqlClient.SqlCommand
    Dim strOpe As String

    Dim dapPrv As New SqlClient.SqlDataAdapter
    Dim dasPrv As New DataSet
    Dim cmdPrv As New SqlClient.SqlCommand
    Dim strPrv As String
    Dim davPrv As New DataView
    Dim datPrv As New DataTable

    Dim dapZon As New SqlClient.SqlDataAdapter
    Dim cmdZon As New SqlClient.SqlCommand
    Dim darZon As SqlClient.SqlDataReader
    Dim dasZon As New DataSet
    Dim strZon As String

    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim darGpo As SqlClient.SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String

    Dim dapSel As New SqlClient.SqlDataAdapter
    Dim cmdSel As New SqlClient.SqlCommand
    Dim darSel As SqlClient.SqlDataReader
    Dim dasSel As New DataSet
    Dim strSel As String

    ''' <summary>
    ''' SQL text that Actualiza_Datos executes; callers set it immediately before each call.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim bolExistePrv As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteSel As Boolean
    Dim bolExisteZon As Boolean
    Dim Respuesta
    Dim strEmail As String

    ''' <summary>
    ''' True while Load resets the filter, so the TextChanged handler does not filter davPrv before
    ''' Exhibe_grid has filled it.
    ''' </summary>
    Dim bLoad As Boolean = True
    '********************************
    Dim strFilZon As String
    Dim strFilGpo As String
    Dim strFilSel As String
    Dim strFilNombre As String
    Dim strFiltro As String
    Dim strGpoDes As String
    Dim strSelDes As String
    Dim strZonDes As String
    Dim strMsg As String

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Order matters: image paths are built before the logo is fetched, the filter is cleared while
    ''' bLoad blocks TextChanged, and only then is the grid loaded and filtered. modClavePrv starts
    ''' empty, so closing without choosing a row returns an empty value.
    ''' </summary>
    Private Sub frmMail_ConPrv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Carga_ParametrosImagenes()
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClavePrv = ""
        bLoad = True
        Inicializar_Filtros()
        bLoad = False
        Exhibe_grid()
        Procesa_grid()
        Tool_tips()
        modStrSort = ""
        strGpoDes = ""
        strSelDes = ""
        ' With modStaRep equal to 1 the Insert button is disabled, leaving double-click as the
        ' only way to return a row.
        If modStaRep = 1 Then
            tsInsertar.Enabled = False
        End If
        ' Keeps the delete button hidden until the user ticks chkBor.
        chkBor.Checked = False
        chk_Borrar()
        txtNombre.Focus()
    End Sub

    ''' <summary>
    ''' Clearing the text also fires TextChanged, but that event does not fire if the box was
    ''' already empty, so Procesa_grid is called explicitly as well.
    ''' </summary>
    Private Sub tsCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCancelar.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_Filtros()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' If reading the current row throws, the exception is swallowed and Close is skipped, so the
    ''' form stays open.
    ''' </summary>
    Private Sub tsInsertar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsInsertar.Click
        Try
            Asigna_Campos()
            Me.Close()
        Catch Ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Passes davPrv itself, so the report receives the rows as currently filtered and sorted in
    ''' the grid.
    ''' </summary>
    Private Sub tsImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsImprimir.Click
        Cursor.Current = Cursors.WaitCursor
        modRep = 6
        strMsg = "Catálogo de correos enviados"
        modFiltro = ""
        modDataView = davPrv
        frmImp.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub tsbBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbBorrar.Click
        ' Button2 (No) is the default, so pressing Enter does not delete.
        Respuesta = MessageBox.Show("Desea borrar los correos enviados?" + vbCr + _
        "Se recomienda tener un respaldo.", "Confirmar...", _
        MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
        MessageBoxDefaultButton.Button2)
        ' Respuesta is an untyped Object holding a DialogResult; DialogResult.Yes and
        ' MsgBoxResult.Yes share the value 6, so the comparison matches a Yes click.
        If Respuesta = MsgBoxResult.Yes Then
            ' The connection must be open here because Borrar_Tabla_Iniciar and Proceso_registrar
            ' run their commands on it without opening it themselves.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strOpe = "TRUNCATE TABLE OpeEnv "
            strTabla = "DBCC CHECKIDENT(OpeEnv,RESEED,0)"
            Borrar_Tabla_Iniciar()
            Proceso_registrar()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
            ' After the table is emptied, the grid is reloaded so it shows only the audit row just
            ' inserted.
            Inicializar_Filtros()
            Exhibe_grid()
            Procesa_grid()
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' The VALUES list has no column names, so its seven values must follow the column order of
    ''' OpeEnv: date as yyyyMMdd, type, key, name, address, subject and message.
    ''' </summary>
    Private Sub Proceso_registrar()
        Try
            strGpo = "INSERT INTO OpeEnv VALUES (" & PreparaStr(Format(Today.Date, "yyyyMMdd").ToString) & "," & _
            PreparaStr("9") & "," & PreparaStr("99999") & "," & PreparaStr("SUPERVISOR") & "," & _
            PreparaStr("supervisor@correo.example") & "," & PreparaStr("BORRAR CORREOS ENVIADOS") & "," & _
            PreparaStr("SE SOLICITO BORRAR CORREOS ENVIADOS") & ")"
            dapGpo.InsertCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            strDatos = strGpo
            ' Execution goes through Actualiza_Datos using strDatos; any SQL error is shown there
            ' and not raised here.
            Actualiza_Datos()
            Beep()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Truncates OpeEnv, then reseeds its identity counter; both statements run through
    ''' Actualiza_Datos one after the other.
    ''' </summary>
    Private Sub Borrar_Tabla_Iniciar()
        Try
            dapOpe.DeleteCommand = New SqlClient.SqlCommand(strOpe, cnnBDOpe)
            strDatos = strOpe
            Actualiza_Datos()
            dapTabla.DeleteCommand = New SqlClient.SqlCommand(strTabla, cnnBDOpe)
            strDatos = strTabla
            Actualiza_Datos()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDOpe, which the caller must already have opened. Errors are shown and
    ''' swallowed, so a failed step does not stop the caller's later steps.
    ''' </summary>
    Private Sub Actualiza_Datos()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub grdPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPrv.Click
        ' CurrentRowIndex is -1 when the grid has no current row (Mono keeps 0 on an empty view).
        If grdPrv.CurrentRowIndex <> -1 AndAlso davPrv.Count > 0 Then
            grdPrv.Select(grdPrv.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' The guard skips empty views, where there is no row to return.
    ''' </summary>
    Private Sub grdPrv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPrv.DoubleClick
        If grdPrv.CurrentRowIndex <> -1 AndAlso davPrv.Count > 0 Then
            Asigna_Campos()
            Me.Close()
        End If
    End Sub

    Private Sub Asigna_Campos()
        ' CurrentRowIndex indexes davPrv in its displayed sort and filter order, so it picks the
        ' row the user sees as current.
        modClavePrv = davPrv.Item(grdPrv.CurrentRowIndex)("aCve").ToString.Trim
    End Sub

    ''' <summary>
    ''' Refilters davPrv, rebinds the grid and sets lblTotEnv to the number of rows that pass the
    ''' filter.
    ''' </summary>
    Private Sub Procesa_grid()
        ' Unbound while the filter changes: under Mono a grid bound to a view that a filter emptied
        ' keeps row 0 as current (and throws) when later filters bring rows back.
        grdPrv.DataSource = Nothing
        Ejecuta_Proceso()
        grdPrv.DataSource = davPrv
        lblTotEnv.Text = davPrv.Count.ToString
        If grdPrv.CurrentRowIndex <> -1 AndAlso davPrv.Count > 0 Then
            grdPrv.Select(grdPrv.CurrentRowIndex)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        ' The typed text goes through EscapaLike and gets a trailing * wildcard, so rows whose
        ' aNom starts with it match; for example, typing Ana gives (aNom LIKE 'Ana*') if
        ' EscapaLike leaves it unchanged.
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFiltro = ""
        ' Empty text gives an empty RowFilter, which shows every row.
        If Not txtNombre.Text = "" Then
            strFiltro = strFilNombre
        End If
        davPrv.RowFilter = strFiltro
        ' Stored in modStrFiltro so other code sharing the module variables can see the active
        ' filter.
        modStrFiltro = strFiltro
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' The aliases aNom and aCve are the names used by the row filter and by Asigna_Campos.
            strPrv = "SELECT OpeEnv_Fec AS aFec, OpeEnv_Tip AS aTip, OpeEnv_Cve AS aCve, " & _
            "OpeEnv_Nom AS aNom, OpeEnv_Ema AS aEma, OpeEnv_Asu AS aAsu, OpeEnv_Msg AS aMsg " & _
            "FROM OpeEnv ORDER BY aFec"
            dapPrv.SelectCommand = New SqlClient.SqlCommand(strPrv, cnnBDOpe)
            dasPrv = New DataSet()
            dapPrv.Fill(dasPrv, "tblPrv")
            datPrv = dasPrv.Tables("tblPrv")
            ' Stores the loaded table in mDatTab, where other code can reach it.
            mDatTab = datPrv
            If dasPrv IsNot Nothing Then
                davPrv = New DataView
                davPrv = dasPrv.Tables("tblPrv").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davPrv.AllowNew = False
                grdPrv.DataSource = davPrv
                If grdPrv.CurrentRowIndex <> -1 AndAlso davPrv.Count > 0 Then
                    grdPrv.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPrv.Dispose()
            dasPrv.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' Runs after Finally, so the label is set even when loading fails, counting whatever view
        ' davPrv holds.
        lblTotEnv.Text = davPrv.Count.ToString
    End Sub

    Private Sub Inicializar_Filtros()
        txtNombre.Text = ""
    End Sub

    Private Sub Carga_ParametrosImagenes()
        ' Each path is the folder in modPathImag joined with a backslash and a fixed file name.
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
        modSierraNet = modPathImag & "\SierraNet.png"
    End Sub

    ''' <summary>
    ''' Turns a value into a quoted literal: blank or all-space input becomes NULL; otherwise single
    ''' quotes are doubled and the value trimmed, so O'Brien becomes 'O''Brien'. The filter in
    ''' Ejecuta_Proceso also uses it.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPrv, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub chkBor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBor.CheckedChanged
        chk_Borrar()
    End Sub

    Private Sub chk_Borrar()
        ' The delete button is visible only while chkBor is ticked.
        If chkBor.Checked = True Then
            tsbBorrar.Visible = True
        Else
            tsbBorrar.Visible = False
        End If
    End Sub

End Class
