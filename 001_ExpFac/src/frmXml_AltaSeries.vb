' Maintains the series catalog (XmlSer), keyed by a three-character code with a description, and
' lists the series from vwSer in a grid. Typing a full code or clicking a grid row loads that
' series, then the toolbar saves or deletes it. Saving a new series also inserts nine default
' XmlCta rows taken from strDesc; deleting removes the series and its XmlCta rows. All methods
' share the form-level connections, commands and flags, and each one reassigns the connection
' string before opening, because the previous user closed and disposed it.
Imports System.Data.SqlClient
Imports System.Data
Imports System.XML

Public Class frmXml_AltaSeries

    Dim cnnBDXml As New SqlConnection
    Dim cnnBDLoc As New SqlConnection
    Dim cnnBDSum As New SqlConnection

    Dim dapXml As New SqlDataAdapter
    Dim cmdXml As New SqlCommand
    Dim darXml As SqlDataReader
    Dim dasXml As New DataSet
    Dim davXml As New DataView
    Dim datXml As New DataTable
    Dim strXml As String
    Dim cmdSum As New SqlCommand
    Dim strSum As String

    Dim dapLoc As New SqlDataAdapter
    Dim cmdLoc As New SqlCommand
    Dim darLoc As SqlDataReader
    Dim dasLoc As New DataSet
    Dim davLoc As New DataView
    Dim datLoc As New DataTable
    Dim strLoc As String
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim Respuesta
    Dim bolExiste As Boolean
    Dim bolFallo As Boolean

    Dim intI As Integer
    Dim intK As Integer
    Dim intSum As Integer
    Dim strCveBtn As String
    Dim strPanX As String
    Dim strLocX As String
    Dim strBtnX As String
    Dim strPluX As String
    Dim strImgX As String
    Dim strTxtX As String
    Dim strMsg As String
    Dim strNum As String
    Dim intNegBlaX As Integer
    Dim intNorNegX As Integer
    Dim intTamLetX As Integer
    ''' <summary>
    ''' Stays True until the form finishes loading, so the TextChanged that Inicializar_Campos
    ''' raises while clearing the key does not trigger a lookup.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim intAut As Integer
    Dim intJ As Integer
    Dim intMaxOpc As Integer = 1
    Dim ctrlMenu(1) As ToolStripMenuItem
    Dim strDes As String
    Dim strUrl As String
    Dim strPsw As String
    Dim strLic As String
    ''' <summary>
    ''' Default descriptions for the nine XmlCta rows created with a new series; only indexes 1 to 9
    ''' are filled, so index 0 is never used.
    ''' </summary>
    Dim strDesc(9) As String

    Private Sub frmPdv_AltaLocaliaciones_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar_Campos()
        Exhibe_Ser()
        ' strDesc is filled after the first grid load, which does not need it; only Proceso_grabar
        ' reads it.
        bLoad = False
        strDesc(1) = "CLIENTES PAGO DE CONTADO"
        strDesc(2) = "IVA"
        strDesc(3) = "IEPS"
        strDesc(4) = "DIESEL"
        strDesc(5) = "MAGNA"
        strDesc(6) = "PREMIUM"
        strDesc(7) = "ACEITES"
        strDesc(8) = "MAPAS Y GUIAS"
        strDesc(9) = "OTROS"
        txtCve.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Button positions are fixed: 2 resets the form, 4 saves and 6 deletes, and each action
        ' then refreshes the grid.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2    'Cancelar
                Cursor.Current = Cursors.WaitCursor
                Inicializar_Campos()
                Exhibe_Ser()
                Cursor.Current = Cursors.Default
            Case 4    'Aceptar
                Cursor.Current = Cursors.WaitCursor
                Proceso_grabar()
                Exhibe_Ser()
                Cursor.Current = Cursors.Default
            Case 6    'Borrar
                Cursor.Current = Cursors.WaitCursor
                strLocX = txtCve.Text
                If Not ValidaBaja() Then Exit Sub
                Proceso_Borrar()
                Exhibe_Ser()
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad Then Exit Sub
        ' A lookup runs only when the key reaches MaxLength, which the zero padding in
        ' txtCve_KeyDown can also cause. The key is then locked, so a different code needs Cancel
        ' or a save or delete, all of which call Inicializar_Campos.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Leer_Serie()
            ' Delete is allowed only for a series already in the table, while Save is enabled in
            ' both cases and chooses between UPDATE and INSERT.
            If bolExiste Then
                tbaPrincipal.Buttons(6).Enabled = True
                ErrorProv.SetError(txtCve, "")
            Else
                tbaPrincipal.Buttons(6).Enabled = False
            End If
            tbaPrincipal.Buttons(4).Enabled = True
            txtCve.Enabled = False
            txtDes.Enabled = True
            txtDes.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                ' Left-pads with zeros to three characters, e.g. "7" gives StrDup(2, "0") & "7" =
                ' "007". Assigning Text raises TextChanged, which then does the lookup.
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub grdLoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLoc.DoubleClick, grdLoc.Click
        ' CurrentRowIndex is -1 when the view has no rows (Mono keeps 0: the count tells).
        If grdLoc.CurrentRowIndex <> -1 AndAlso davLoc.Count > 0 Then
            grdLoc.Select(grdLoc.CurrentRowIndex)
            ' Assigning the key first raises TextChanged, which may run Leer_Serie and clear
            ' txtDes. The following lines then overwrite the description and bolExiste from the
            ' grid row.
            txtCve.Text = davLoc.Item(grdLoc.CurrentRowIndex).Item("aCve").ToString.Trim
            txtDes.Text = davLoc.Item(grdLoc.CurrentRowIndex).Item("aDes").ToString.Trim
            strDes = txtDes.Text
            bolExiste = True
            txtCve.Focus()
        End If
    End Sub

    Private Function ValidaBaja() As Boolean
        Return True
    End Function

    Private Sub Exhibe_Ser()
        Try
            cnnBDLoc.ConnectionString = mstrcnnBDXml
            cnnBDLoc.Open()
            strLoc = "SELECT * FROM vwSer "
            dapLoc.SelectCommand = New SqlCommand(strLoc, cnnBDLoc)
            dasLoc = New DataSet
            dapLoc.Fill(dasLoc, "tabSer")
            datLoc = dasLoc.Tables("tabSer")
            ' On failure the Catch leaves davLoc as the previous view, so lblReg below still shows
            ' that earlier count.
            If Not dasLoc Is Nothing Then
                davLoc = New DataView
                davLoc = dasLoc.Tables("tabSer").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davLoc.AllowNew = False
                grdLoc.DataSource = davLoc
                If grdLoc.CurrentRowIndex <> -1 AndAlso davLoc.Count > 0 Then
                    grdLoc.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapLoc.Dispose()
            dasLoc.Dispose()
            cnnBDLoc.Close()
            cnnBDLoc.Dispose()
        End Try
        lblReg.Text = davLoc.Count.ToString
    End Sub

    Private Sub Leer_Serie()
        Try
            ' These are reset before the query so that a missing row leaves the form in "new
            ' series" state: bolExiste False and an empty description.
            bolExiste = False
            txtDes.Text = ""
            strDes = ""
            cnnBDXml.ConnectionString = mstrcnnBDXml
            cnnBDXml.Open()
            strXml = "SELECT * FROM XmlSer " & _
                "WHERE XmlSer_Cve = @Cve"
            cmdXml = New SqlCommand(strXml, cnnBDXml)
            cmdXml.Parameters.Add(PreparaPar("@Cve", txtCve.Text))
            dapXml.SelectCommand = New SqlCommand(strXml, cnnBDXml)
            darXml = cmdXml.ExecuteReader
            If darXml.HasRows Then
                If darXml.Read Then
                    Try
                        ' Ordinal 1 is taken as the description, i.e. the second column of XmlSer;
                        ' a NULL or non-string value makes GetString throw, which yields an empty
                        ' description.
                        txtDes.Text = CStr(darXml.GetString(1)).Trim
                    Catch ex As Exception
                        txtDes.Text = ""
                    End Try
                    strDes = txtDes.Text
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdXml.Dispose()
            dapXml.Dispose()
            If darXml IsNot Nothing Then darXml.Close()
            cnnBDXml.Close()
            cnnBDXml.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        If Not ValidaDesc() Then
            txtDes.Focus()
            Exit Sub
        End If
        Try
            strDes = txtDes.Text.Trim
        Catch ex As Exception
            strDes = ""
        End Try
        Try
            ' bolExiste comes from Leer_Serie or a grid click, and it decides between UPDATE and
            ' INSERT.
            If bolExiste Then
                strLoc = "UPDATE XmlSer " & _
                        "SET XmlSer_Des = @Des" & _
                        " WHERE XmlSer_Cve = @Cve"
                dapLoc.UpdateCommand() = New SqlCommand(strLoc, cnnBDXml)
                strDatos = strLoc
                Actualiza_datos(PreparaPar("@Des", strDes), PreparaPar("@Cve", txtCve.Text))
                Beep()
            Else
                ' Set before the INSERT runs, so it is True even when the insert fails.
                bolExiste = True
                strLoc = "INSERT INTO XmlSer VALUES (@Cve,@Des)"
                dapLoc.InsertCommand() = New SqlCommand(strLoc, cnnBDXml)
                strDatos = strLoc
                Actualiza_datos(PreparaPar("@Cve", txtCve.Text), PreparaPar("@Des", strDes))
                ' The default account rows are created only if the series row was inserted.
                If bolFallo Then Exit Try
                cnnBDLoc.ConnectionString = mstrcnnBDXml
                ' Actualiza_datos2 does not open a connection, so cnnBDLoc is opened here and
                ' shared by all nine inserts.
                cnnBDLoc.Open()
                For intI = 1 To 9
                    ' Two-digit account number, e.g. intI = 1 gives "0" & "1" = "01". The loop
                    ' only reaches 9, so it never needs more than one zero.
                    strNum = StrDup(2 - Len(intI.ToString), "0").ToString & intI.ToString
                    strLoc = "INSERT INTO XmlCta VALUES (@P1,@P2,@P3,@P4,@P5,@P6)"
                    dapLoc.InsertCommand() = New SqlCommand(strLoc, cnnBDXml)
                    strDatos = strLoc
                    ' P3 and P6 become DBNull through PreparaPar. The integer 0 is converted to
                    ' the string "0", which PreparaPar keeps as a value.
                    Actualiza_datos2(PreparaPar("@P1", txtCve.Text), _
                        PreparaPar("@P2", strNum), _
                        PreparaPar("@P3", ""), _
                        PreparaPar("@P4", strDesc(intI)), _
                        PreparaPar("@P5", 0), _
                        PreparaPar("@P6", ""))
                Next
                cnnBDLoc.Close()
                cnnBDLoc.Dispose()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapLoc.Dispose()
        End Try
        ' The form returns to key-entry state whether the save worked or not.
        Inicializar_Campos()
    End Sub

    Private Sub Proceso_Borrar()
        Beep()
        ' The default button is No (Button2), so pressing Enter does not delete.
        Respuesta = MessageBox.Show("¿ Desea borrar la serie " & txtCve.Text & " " & txtDes.Text & " ?" & Chr(13) & Chr(13) & _
                "Confirmar...", "Borrar serie...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        ' The MessageBox result is compared with MsgBoxResult.Yes, which has the same value as
        ' DialogResult.Yes.
        If Respuesta = MsgBoxResult.Yes Then
            strLoc = "DELETE XmlSer " & _
                "WHERE XmlSer_Cve = @Cve"
            ' The series row is deleted before its XmlCta rows, and each deletion runs through
            ' Actualiza_datos on its own connection. A failure in the first does not stop the
            ' second.
            dapLoc.DeleteCommand() = New SqlCommand(strLoc, cnnBDLoc)
            strDatos = strLoc
            Actualiza_datos(PreparaPar("@Cve", txtCve.Text))
            strLoc = "DELETE XmlCta " & _
                "WHERE XmlCta_Ser = @Cve"
            dapLoc.DeleteCommand() = New SqlCommand(strLoc, cnnBDLoc)
            strDatos = strLoc
            Actualiza_datos(PreparaPar("@Cve", txtCve.Text))
            Beep()
        End If
        Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' Runs strDatos, so callers set it first. Errors are shown and not rethrown; bolFallo tells
    ''' the caller that the statement failed.
    ''' </summary>
    Private Sub Actualiza_datos(ByVal ParamArray parDatos() As SqlParameter)
        ' bolFallo stays True unless ExecuteNonQuery returns, so any exception while connecting or
        ' executing is reported as a failure.
        Try
            bolFallo = True
            cnnBDLoc.ConnectionString = mstrcnnBDXml
            cnnBDLoc.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDLoc)
            cmdDatos.Parameters.AddRange(parDatos)
            cmdDatos.ExecuteNonQuery()
            bolFallo = False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDLoc.Close()
            cnnBDLoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDLoc without opening or closing it, so the caller must open the
    ''' connection first and close it afterwards. It does not set bolFallo, and an error only shows
    ''' a message, so the caller's loop goes on.
    ''' </summary>
    Private Sub Actualiza_datos2(ByVal ParamArray parDatos() As SqlParameter)
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDLoc)
            cmdDatos.Parameters.AddRange(parDatos)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Function ValidaDesc() As Boolean
        ' Rejects an empty description or one starting with a space, e.g. " ABC". The saved value
        ' is trimmed later, so only trailing spaces are removed silently.
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, "Debe ingresar una descripción")
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns to key entry: the key is editable, the description is locked, Save and Delete are
    ''' disabled and bolExiste is cleared. While bLoad is False, clearing txtCve raises TextChanged,
    ''' which stops at the length check.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtCve.Text = ""
        txtDes.Text = ""
        txtCve.Enabled = True
        txtDes.Enabled = False
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtDes, "")
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = False
        bolExiste = False
        txtCve.Focus()
    End Sub

    Private Function PreparaPar(ByVal strNombre As String, ByVal strValor As String) As SqlParameter
        ' Blank or whitespace-only values are stored as NULL and anything else is trimmed, e.g. "
        ' " gives DBNull and " A1 " gives "A1". This is why the empty XmlCta fields are saved as
        ' NULL.
        If strValor.Trim = "" Then
            Return New SqlParameter(strNombre, DBNull.Value)
        Else
            Return New SqlParameter(strNombre, strValor.Trim)
        End If
    End Function

End Class
