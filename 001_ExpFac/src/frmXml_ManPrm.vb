' Maintains the single XmlPrm row keyed '0001'. On load, Leer_Prm reads that row into two text
' boxes and copies the values to the shared mTipPol and mCtaFil. The Save toolbar button calls
' Proceso_grabar, which updates the row through Actualiza_datos with parameters from ValorParam
' and then clears the fields, while Cancel only clears them. The SQL text passes from
' Proceso_grabar to Actualiza_datos through the strDatos field, and each database routine opens
' and closes the one connection field itself.
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Public Class frmXml_ManPrm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Each user sets the connection string from mstrcnnBDXml before opening and closes the
    ''' connection in its own Finally block.
    ''' </summary>
    Dim cnnBDXml As New SqlClient.SqlConnection
    Dim dapPrm As New SqlClient.SqlDataAdapter
    Dim cmdPrm As New SqlClient.SqlCommand
    Dim darPrm As SqlClient.SqlDataReader
    Dim dasPrm As New DataSet
    Dim strPrm As String
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim bolExisteGpo As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal, strDesc As String
    Dim MsgErr(10) As String
    Dim intI, intJ As Integer
    Dim decCan As Decimal = 0.0
    Dim strCtoVta As String
    Dim strCve As String


    Private Sub frmPru_AltaGrupo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strCve = ""
        Inicializar_camposTxt()
        txtCve.Enabled = True
        Leer_Prm()
        txtCve.Focus()
    End Sub

    Private Sub frmPru_AltaGrupo_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        txtCve.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are matched by their position in the toolbar, so reordering the buttons changes
        ' which action runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Grabar
                Try
                    Proceso_grabar()
                    ' Save errors are shown inside Proceso_grabar and rethrown, so the form
                    ' closes only after a successful save.
                    Me.Close()
                Catch exc As Exception

                End Try
            Case 4 'Cancelar
                Try
                    Proceso_cancelar()
                Catch exc As Exception

                End Try
            Case 6 'Borrar
        End Select
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = Chr(13) Or _
           e.KeyChar = Chr(9) Or _
           e.KeyChar = Chr(27) Then
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub

    ''' <summary>
    ''' Clears both boxes and the error icon on txtCve, and is called on load, on close and after
    ''' save or cancel.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""
        txtFil.Text = ""
        ErrorProv.SetError(txtCve, "")
    End Sub

    Private Sub Leer_Prm()
        Try
            txtCve.Text = ""

            cnnBDXml.ConnectionString = mstrcnnBDXml
            cnnBDXml.Open()

            ' PreparaStr quotes the key, so the filter reads XmlPrm_Cve = '0001'.
            strPrm = "SELECT * FROM XmlPrm WHERE " & _
                          "XmlPrm_Cve = " & PreparaStr("0001")

            cmdPrm = New SqlClient.SqlCommand(strPrm, cnnBDXml)
            dapPrm.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDXml)
            darPrm = cmdPrm.ExecuteReader

            If darPrm.HasRows Then
                ' Only the first matching row is read, and columns are taken by position in SELECT
                ' *: column 1 goes to txtCve and column 2 to txtFil.
                If darPrm.Read Then
                    Try
                        ' GetString throws on a NULL column, so the Catch leaves the box blank
                        ' instead.
                        txtCve.Text = darPrm.GetString(1).Trim
                    Catch
                        txtCve.Text = ""
                    End Try

                    mTipPol = txtCve.Text

                    Try
                        txtFil.Text = darPrm.GetString(2).Trim
                    Catch
                        txtFil.Text = ""
                    End Try

                    mCtaFil = txtFil.Text

                End If
            End If


        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdPrm.Dispose()
            dapPrm.Dispose()
            ' The reader is still Nothing if opening or executing failed, hence the check.
            If darPrm IsNot Nothing Then darPrm.Close()
            cnnBDXml.Close()
            cnnBDXml.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        ' mTipPol takes the untrimmed text and mCtaFil the trimmed account (as Leer_Prm reads it)
        ' before the update runs, so both change even when the update fails.
        mTipPol = txtCve.Text
        mCtaFil = txtFil.Text.Trim

        Try
            strPrm = "UPDATE XmlPrm SET " & _
                       "XmlPrm_Tip = @Tip " & _
                       ",XmlPrm_Fil = @Fil " & _
                       "WHERE XmlPrm_Cve = " & PreparaStr("0001")

            dapPrm.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDXml)

            ' Actualiza_datos runs whatever SQL strDatos holds, so this assignment must come
            ' before that call.
            strDatos = strPrm

            ' ValorParam trims each value and sends NULL for a blank one, so '  ' becomes DBNull
            ' and ' A1 ' becomes 'A1'.
            Actualiza_datos(New SqlClient.SqlParameter("@Tip", ValorParam(txtCve.Text)), _
                            New SqlClient.SqlParameter("@Fil", ValorParam(txtFil.Text)))
            Beep()
            ' Exit Try still runs Finally and then reaches Proceso_cancelar, while after a failure
            ' the rethrow skips it and the typed values stay on screen.
            Exit Try

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        Finally
            dapPrm.Dispose()
        End Try

        Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Runs strDatos with the given parameters as a non-query and passes any error back to the
    ''' caller.
    ''' </summary>
    Private Sub Actualiza_datos(ByVal ParamArray parametros() As SqlClient.SqlParameter)
        Try
            cnnBDXml.ConnectionString = mstrcnnBDXml
            cnnBDXml.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDXml)
            cmdDatos.Parameters.AddRange(parametros)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDXml.Close()
            cnnBDXml.Dispose()
        End Try
    End Sub

    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            ValorParam = DBNull.Value
        Else
            ValorParam = strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' Builds a quoted literal for SQL assembled as text by doubling single quotes and trimming, so
    ''' "O'Brien " becomes 'O''Brien'; a blank value gives the bare keyword NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Picks the prompt from intMensaje: 1 asks to confirm a delete and stores the answer in
    ''' Respuesta, 2 warns that the record is related, and any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", _
                                     "Aviso!", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", _
                                     "Opción no permitida!", _
                                     MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
        End Select
    End Sub

End Class
