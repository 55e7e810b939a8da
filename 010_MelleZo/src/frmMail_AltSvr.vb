' Maintains the list of server names in the OpeSvr table: on load the form fills a grid with every
' row, typing a name and pressing Enter or Down inserts it after a duplicate check, and
' double-clicking a grid row deletes that name after a Yes/No confirmation. Every database step
' sets the connection string, opens, works and then closes and disposes the one form-level
' connection, cnnBDOpe, so the steps run one after another, never nested. Insert and delete pass
' their SQL text and @Nom value through the fields strDatos and objNom to Actualiza_datos, and
' each change ends with Exhibe_Cdx reloading the grid and the row count.
Imports System.Data.SqlClient

Public Class frmMail_AltSvr

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#Region "Definición de Variables"
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Shared by Leer_Svr, Exhibe_Cdx and Actualiza_datos, each of which opens it and closes it
    ''' again before returning.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeCdx As New SqlConnection
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim darCdx As SqlClient.SqlDataReader
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim davCdx As New DataView
    Dim strCdx As String
    Dim strDatos As String
    Dim objNom As Object
    Dim cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' Results of Leer_Svr, read by Proceso_grabar right after the call; bolError means the lookup
    ''' threw and its answer is unknown.
    ''' </summary>
    Dim bolExisteSvr As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim MsgErr(10) As String
    Dim intI, intJ As Integer
    ''' <summary>
    ''' Name taken from the grid row on double-click, kept here because Proceso_borrar reloads the
    ''' grid before it runs the delete.
    ''' </summary>
    Dim strSvrX As String
#End Region

#Region "Inicio del Programa"
    Private Sub frmPru_AltaGrupo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Inicializar el objeto que contiene el logo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        '
        'Inicializamos mensajes de error
        Msg_Error()
        ' Msg_Error runs first because ValidaDesc reads MsgErr(0) for its error text.
        Inicializar_camposTxt()
        Exhibe_Cdx()
        txtDesc.Focus()
    End Sub
#End Region

#Region "cerrar el formulario"
    Private Sub frmPru_AltaGrupo_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'Iniciación de Variables
        Inicializar_camposTxt()
        'Posicionarse en txtDesc
        txtDesc.Focus()
    End Sub
#End Region

#Region "Botones"
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Index 2 is the third toolbar button; it clears the entry and reloads the grid from
            ' the database.
            Case 2
                Inicializar_camposTxt()
                Exhibe_Cdx()
                txtDesc.Enabled = True
                txtDesc.Focus()
        End Select
    End Sub
#End Region

#Region "Teclas"
#Region "TipoProducto"
    Private Sub txtDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Nothing converts to 0 here, so this is true only when the box holds text; an empty
            ' box just keeps focus.
            If Len(txtDesc.Text) <> Nothing Then
                ' Proceso_grabar clears the box itself on most paths, but on a failed validation
                ' it returns early, so Proceso_cancelar runs here to reset the field anyway.
                Proceso_grabar()
                Proceso_cancelar()
            Else
                txtDesc.Focus()
            End If
        End If
    End Sub
#End Region
#End Region

#Region "DataGrid"
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        If davCdx.Count > 0 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
            txtDesc.Focus()
        End If
    End Sub
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        If davCdx.Count > 0 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
            ' Reads the name from the DataView row, not the grid cell, so the value matches the
            ' row shown at CurrentRowIndex.
            strSvrX = davCdx.Item(grdCdx.CurrentRowIndex).Item("OpeSvr_Nom").ToString.Trim
            Proceso_borrar()
            ' After the reload the view may be empty (the last server deleted), so the row is
            ' reselected only when rows remain.
            If grdCdx.CurrentRowIndex <> -1 AndAlso davCdx.Count > 0 Then
                grdCdx.Select(grdCdx.CurrentRowIndex)
            End If
            txtDesc.Focus()
        End If

    End Sub
#End Region

#Region "Subrutinas Generales"
    Private Sub Inicializar_camposTxt()
        txtDesc.Text = ""
        ErrorProv.SetError(txtDesc, "")
    End Sub
    Private Sub Leer_Svr()
        Try
            ' Both flags are reset on every call so a result left from an earlier lookup is never
            ' reused.
            bolExisteSvr = False
            bolError = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM OpeSvr WHERE OpeSvr_Nom = @Nom"
            cmdCdx = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            ' ValorParam trims, so " abc " is looked up as "abc", the same value the insert would
            ' store.
            cmdCdx.Parameters.AddWithValue("@Nom", ValorParam(txtDesc.Text))
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            darCdx = cmdCdx.ExecuteReader
            If darCdx.HasRows = True Then
                If darCdx.Read Then
                    bolExisteSvr = True
                End If
            End If
        Catch expArchivo As Exception
            bolError = True
            MessageBox.Show(expArchivo.Message.ToString)
        Finally
            cmdCdx.Dispose()
            dapCdx.Dispose()
            ' The reader is closed before the connection; darCdx stays Nothing if the query threw
            ' before running.
            If darCdx IsNot Nothing Then darCdx.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Sub Proceso_grabar()
        ' Validamos la descripción
        If Not ValidaDesc() Then
            txtDesc.Focus()
            Exit Sub
        End If
        ' Verificamos que el servidor no exista
        Leer_Svr()
        ' With bolError set the existence check never finished, so the field is cleared and
        ' nothing is written.
        If bolError Then
            Proceso_cancelar()
            Exit Sub
        End If
        ' A lookup that raised an error stops the save above, so the insert runs only after a
        ' completed check.
        If bolExisteSvr = False Then
            Try
                ' The statement gives no column list, so it relies on OpeSvr having exactly one
                ' column, the name.
                strCdx = "INSERT INTO OpeSvr VALUES (@Nom)"
                dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
                strDatos = strCdx
                objNom = ValorParam(txtDesc.Text)
                Actualiza_datos()
                Beep()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
            End Try
            Exhibe_Cdx()
        Else
            MessageBox.Show("El servidor " + txtDesc.Text.Trim() + " ya existe.", "Status...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Proceso_cancelar()
    End Sub
    ''' <summary>
    ''' Reloads the whole OpeSvr table into a new DataSet, binds its default view to the grid and
    ''' shows the row count.
    ''' </summary>
    Private Sub Exhibe_Cdx()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM OpeSvr "
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davCdx.AllowNew = False
                grdCdx.DataSource = davCdx
                ' CurrentRowIndex is -1 when the table is empty (0 under Mono: the count tells), so
                ' the first row is selected only when rows exist.
                If grdCdx.CurrentRowIndex <> -1 AndAlso davCdx.Count > 0 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
            End If
        Catch expDatos As Exception
            MessageBox.Show(expDatos.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' Runs after Finally even when the fill threw; davCdx then still holds the previous view,
        ' so the label shows its count.
        lblReg.Text = davCdx.Count.ToString
    End Sub
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        txtDesc.Enabled = True
        txtDesc.Focus()
    End Sub
    Private Sub Proceso_borrar()
        Respuesta = MessageBox.Show("Desea borrar el servidor " + strSvrX.Trim() + "?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        ' Only a Yes answer deletes; on No the grid is still reloaded and the entry cleared.
        If Respuesta = vbYes Then
            Try
                strCdx = "DELETE OpeSvr WHERE OpeSvr_Nom = @Nom"
                dapCdx.DeleteCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
                strDatos = strCdx
                objNom = ValorParam(strSvrX)
                Actualiza_datos()
                Beep()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            Finally
                dapCdx.Dispose()
            End Try
        End If
        Exhibe_Cdx()
        Proceso_cancelar()
    End Sub
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' Con parámetros
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Nom", objNom)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Only slots 0 to 7 of the eleven-slot array are filled; the rest stay Nothing.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
    Private Function ValidaDesc() As Boolean
        ' Rejects an empty box or text starting with a space: " abc" fails, while "abc " passes
        ' and ValorParam later trims it to "abc".
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            ValidaDesc = False
            Exit Function
        End If
        ErrorProv.SetError(txtDesc, "")
        Return True
    End Function
    ''' <summary>
    ''' Builds a quoted SQL literal: "O'Neil" becomes 'O''Neil', and blank or all-space text becomes
    ''' the word NULL without quotes.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" + strValor.Trim + "'"
    End Function
    ''' <summary>
    ''' Blank or all-space text becomes DBNull.Value, so the parameter is sent as SQL NULL; any
    ''' other text is sent trimmed.
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function
    Private Sub Exhibe_mensaje()
        ' Case 1 stores the user's Yes/No answer in Respuesta for the caller; case 2 only informs;
        ' other values show nothing.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

#End Region
End Class
