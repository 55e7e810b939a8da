Imports System.Data.SqlClient
''' <summary>
''' Alta, cambio y baja de los grupos de correo (OpeGpo). Una clave que ya existe se modifica;
''' doble clic en el grid borra el grupo.
''' </summary>
Public Class frmMail_AltGpo
    'Control de logo
    Dim claExhibeLogo As New claseExhibeLogo
    'variables de conexión a la base de datos Ope
    Dim cnnBDOpe As New SqlConnection
    ''' <summary>
    ''' Reused by every Exhibe_Gpo call, which rebuilds its select command on the shared connection.
    ''' </summary>
    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    ''' <summary>
    ''' View bound to grdGpo. The click handlers map the grid's current row index to a row of this
    ''' view, so it must stay the grid's data source.
    ''' </summary>
    Dim davGpo As New DataView
    Dim strGpo As String
    '
    Dim strDatos As String
    ''' <summary>
    ''' Set by Leer_Gpo for the typed key. Proceso_Grabar reads it to choose UPDATE over INSERT.
    ''' </summary>
    Dim bolExisteGpo As Boolean
    Dim Respuesta As Object

    ''' <summary>
    ''' Fills the grid first, then leaves the form waiting for a key with the description locked.
    ''' </summary>
    Private Sub frmMail_AltGpo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Exhibe_Gpo()
        Proceso_Cancelar()
    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Pads short keys with leading zeros, so "7" becomes "007". An empty box keeps the focus
        ' and nothing is looked up.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) = 0 Then
                txtCve.Focus()
            Else
                ' Completa la clave a 3 dígitos; al llenar MaxLength TextChanged busca el grupo.
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Esc are swallowed. Digits and other control characters such as Backspace
    ''' pass, and anything else is dropped.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                Return
            End If
            e.Handled = True
        End If
    End Sub
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' Only a key of full length triggers the lookup, so the reset to empty text in
        ' Proceso_Cancelar does not. The key then stays locked until Cancelar or a save.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Leer_Gpo()
            txtCve.Enabled = False
            txtDesc.Enabled = True
            txtDesc.Focus()
        End If
    End Sub
    Private Sub txtDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyDown
        If e.KeyCode = Keys.Enter Then Proceso_Grabar()
    End Sub
    Private Sub Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancelar.Click
        Proceso_Cancelar()
    End Sub
    Private Sub Grabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grabar.Click
        Proceso_Grabar()
    End Sub
    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click
        ' Selects the whole current row, but only when the view has rows and the grid reports a
        ' current row.
        If davGpo.Count > 0 And grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.Select(grdGpo.CurrentRowIndex)
        End If
    End Sub
    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        If davGpo.Count > 0 And grdGpo.CurrentRowIndex <> -1 Then
            ' The key comes from the aCve column of the view row under the grid's current row,
            ' trimmed before the delete.
            Proceso_Borrar(davGpo.Item(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim)
        End If
    End Sub
    Private Sub Proceso_Cancelar()
        txtCve.Text = ""
        txtDesc.Text = ""
        ErrorProv.SetError(txtDesc, "")
        txtDesc.Enabled = False
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub
    Private Sub Leer_Gpo()
        Try
            ' Cleared before the read, so a failed connection or a missing key leaves the entry
            ' treated as new.
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            cmdGpo.Parameters.AddWithValue("@Clave", txtCve.Text.Trim)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.Read Then
                Try
                    ' Column 1 of SELECT * is taken as the description. A NULL or non-text value
                    ' leaves the box empty instead of aborting the lookup.
                    txtDesc.Text = darGpo.GetString(1).Trim
                Catch ex As Exception
                    txtDesc.Text = ""
                End Try
                bolExisteGpo = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The reader is closed before the connection, and both are released even when Open or
            ' the query throws.
            cmdGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Sub Proceso_Grabar()
        ' A key shorter than full length has not been looked up, so bolExisteGpo does not describe
        ' it and nothing is saved.
        If Len(txtCve.Text) <> txtCve.MaxLength Then
            txtCve.Focus()
            Exit Sub
        End If
        If txtDesc.Text.Trim = "" Then
            Beep()
            ErrorProv.SetError(txtDesc, "Este campo requiere información")
            txtDesc.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtDesc, "")
        ' If Leer_Gpo found key "012", its description is rewritten. An unknown key is inserted as
        ' a new row.
        If bolExisteGpo Then
            strDatos = "UPDATE OpeGpo SET OpeGpo_Desc = @Desc WHERE OpeGpo_Clave = @Clave"
        Else
            strDatos = "INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES (@Clave, @Desc)"
        End If
        ' Actualiza_datos reports its own errors, so the beep, grid refresh and reset below run
        ' whether or not the statement succeeded.
        Actualiza_datos(modstrcnnBDOpe, strDatos, New SqlParameter("@Clave", txtCve.Text.Trim), New SqlParameter("@Desc", txtDesc.Text.Trim))
        Beep()
        Exhibe_Gpo()
        Proceso_Cancelar()
    End Sub
    Private Sub Proceso_Borrar(ByVal strClave As String)
        Respuesta = MessageBox.Show("Desea borrar el grupo " + strClave + "?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If Respuesta = vbYes Then
            strDatos = "DELETE FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            Actualiza_datos(modstrcnnBDOpe, strDatos, New SqlParameter("@Clave", strClave))
            Beep()
        End If
        ' The grid is refreshed and the entry reset even when the user answers No.
        Exhibe_Gpo()
        Proceso_Cancelar()
    End Sub
    Private Sub Exhibe_Gpo()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM vwGpo ORDER BY aCve"
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            ' A new DataSet each time keeps earlier rows from piling up in tblGpo.
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "tblGpo")
            davGpo = dasGpo.Tables("tblGpo").DefaultView
            ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
            davGpo.AllowNew = False
            grdGpo.DataSource = davGpo
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapGpo.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' Runs after the Finally block. If the query fails, davGpo still holds the previous view,
        ' so the count shown is the earlier one.
        lblReg.Text = davGpo.Count.ToString
    End Sub
End Class
