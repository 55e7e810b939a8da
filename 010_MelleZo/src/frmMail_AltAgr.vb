Imports System.Data.SqlClient
''' <summary>
''' Agrupación de correos: agrega a un grupo (OpeAgr) clientes, proveedores, otros, empleados o
''' socios con su nombre y correo; doble clic en el grid quita al miembro. Los miembros llegan a
''' los envíos por grupo a través de vwCli.
''' </summary>
Public Class frmMail_AltAgr
    'Control de logo
    Dim claExhibeLogo As New claseExhibeLogo
    'variables de conexión a las bases de datos
    Dim cnnBDOpe As New SqlConnection
    ''' <summary>
    ''' Used only by Leer_Cve, whose connection string changes with the member type.
    ''' </summary>
    Dim cnnBDCve As New SqlConnection
    Dim dapAgr As New SqlDataAdapter
    Dim dasAgr As New DataSet
    ''' <summary>
    ''' View bound to grdAgr; Exhibe_Agr replaces it on each reload, and the double-click handler
    ''' reads rows from it by grid index.
    ''' </summary>
    Dim davAgr As New DataView
    Dim strAgr As String
    Dim cmdCve As New SqlCommand
    Dim darCve As SqlDataReader
    Dim strCve As String
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim strGpo As String
    '
    Dim strDatos As String
    ''' <summary>
    ''' Set only by Leer_Gpo; Grabar refuses to insert while False. Inicializar_Campos leaves it
    ''' alone, so the group stays chosen across several inserts.
    ''' </summary>
    Dim bolExisteGpo As Boolean
    ''' <summary>
    ''' Set True only by Leer_Cve when the key is found.
    ''' </summary>
    Dim bolExisteCve As Boolean
    Dim Respuesta As Object

    Private Sub frmMail_AltAgr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Moving from no selection to index 0 also raises SelectedIndexChanged, which clears the
        ' member fields.
        cmbTip.SelectedIndex = 0
        Inicializar_Campos()
        txtGpo.Text = ""
        lblGpo.Text = ""
        ' txtGpo is empty here, so the grid query filters on an empty group key.
        Exhibe_Agr()
        txtGpo.Focus()
    End Sub
    ''' <summary>
    ''' Shared by both key boxes, each padded to its own MaxLength: "7" in a box with MaxLength 3
    ''' becomes "007".
    ''' </summary>
    Private Sub Clave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown, txtCve.KeyDown
        Dim txtX As TextBox = sender
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtX.Text) = 0 Then
                txtX.Focus()
            Else
                ' Completa la clave con ceros a la izquierda; al llenar MaxLength TextChanged la busca.
                txtX.Text = StrDup(txtX.MaxLength - Len(txtX.Text), "0") & txtX.Text
            End If
        End If
    End Sub
    Private Sub Clave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress, txtCve.KeyPress
        ' Enter, Tab and Escape characters are marked handled so none is typed into the box.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            ' Digits and control characters such as Backspace pass; Char.IsNumber also accepts
            ' other Unicode numeric characters.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                Return
            End If
            e.Handled = True
        End If
    End Sub
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        ' Looks up only once the key is full length, whether typed or padded.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Leer_Gpo()
            If bolExisteGpo = False Then
                Beep()
                ErrorProv.SetError(txtGpo, "No Existe el grupo")
                txtGpo.Focus()
            Else
                ErrorProv.SetError(txtGpo, "")
                cmbTip.Focus()
            End If
            ' Reloads the grid for the key in the box whether or not the group exists.
            Exhibe_Agr()
        End If
    End Sub
    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        ' The key's meaning depends on the type, so a change clears the member fields.
        Inicializar_Campos()
    End Sub
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' On success txtNom stays disabled, so focus goes to the e-mail, which can still be edited
        ' before saving.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Leer_Cve()
            If bolExisteCve = False Then
                Beep()
                ErrorProv.SetError(txtCve, "No Existe la clave")
                txtCve.Focus()
            Else
                ErrorProv.SetError(txtCve, "")
                txtEma.Focus()
            End If
        End If
    End Sub
    ' Menús contextuales
    Private Sub tsmConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmConGpo.Click
        Dim frmMail_ConGpo As New frmMail_ConGpo
        frmMail_ConGpo.ShowDialog()
        ' frmMail_ConGpo leaves the chosen key in modClaveGpo; empty means nothing was picked.
        ' Setting txtGpo.Text then runs the lookup through TextChanged when the key is full
        ' length.
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
    End Sub
    Private Sub tsmAltGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAltGpo.Click
        Dim frmMail_AltGpo As New frmMail_AltGpo
        frmMail_AltGpo.ShowDialog()
    End Sub
    ''' <summary>
    ''' Abre la consulta del tipo elegido y toma la clave que ésta deja.
    ''' </summary>
    Private Sub tsmConCve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmConCve.Click
        Dim strClave As String = ""
        ' Cases follow the same indices as Leer_Cve and the value stored in OpeAgr_Tip; any other
        ' index leaves strClave empty.
        Select Case cmbTip.SelectedIndex
            Case 0
                Dim frm As New frmMail_ConCli
                frm.ShowDialog()
                strClave = modClaveCli
            Case 1
                Dim frm As New frmMail_ConPrv
                frm.ShowDialog()
                strClave = modClavePrv
            Case 2
                Dim frm As New frmMail_ConOtr
                frm.ShowDialog()
                strClave = modClaveOtr
            Case 3
                Dim frm As New frmMail_ConEmp
                frm.ShowDialog()
                strClave = modClaveEmp
            Case 4
                Dim frm As New frmMail_ConSoc
                frm.ShowDialog()
                strClave = modClaveSoc
        End Select
        If strClave = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = strClave
        End If
    End Sub
    'Fin Menús contextuales
    Private Sub Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancelar.Click
        ' Clears only the member; the group and its grid stay.
        Inicializar_Campos()
        txtCve.Focus()
    End Sub
    Private Sub Grabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grabar.Click
        ' Both keys must have been found by their lookups before anything is inserted.
        If bolExisteGpo = False Then
            ErrorProv.SetError(txtGpo, "No Existe el grupo")
            txtGpo.Focus()
            Exit Sub
        End If
        If bolExisteCve = False Then
            ErrorProv.SetError(txtCve, "No Existe la clave")
            txtCve.Focus()
            Exit Sub
        End If
        strDatos = "INSERT INTO OpeAgr (OpeAgr_Gpo, OpeAgr_Tip, OpeAgr_Cve, OpeAgr_Nom, OpeAgr_Ema) VALUES (@Gpo, @Tip, @Cve, @Nom, @Ema)"
        ' OpeAgr_Tip stores the combo index as text, "0" to "4", matching the cases of Leer_Cve.
        Actualiza_datos(modstrcnnBDOpe, strDatos, New SqlParameter("@Gpo", txtGpo.Text.Trim), _
                        New SqlParameter("@Tip", cmbTip.SelectedIndex.ToString), _
                        New SqlParameter("@Cve", txtCve.Text.Trim), _
                        New SqlParameter("@Nom", PreparaStr(txtNom.Text)), _
                        New SqlParameter("@Ema", PreparaStr(txtEma.Text)))
        Beep()
        ' Refreshes the grid, then clears the member so another can be added to the same group.
        Exhibe_Agr()
        Inicializar_Campos()
        txtCve.Focus()
    End Sub
    Private Sub grdAgr_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAgr.DoubleClick
        ' Guards against an empty view or no current row before indexing davAgr.
        If davAgr.Count = 0 Or grdAgr.CurrentRowIndex = -1 Then Exit Sub
        ' The row id is taken before the confirmation dialog, and the delete targets that id
        ' rather than the grid position.
        Dim intCon As Integer = davAgr.Item(grdAgr.CurrentRowIndex).Item("aCon")
        Respuesta = MessageBox.Show("Desea quitar del grupo a " + davAgr.Item(grdAgr.CurrentRowIndex).Item("aNom").ToString.Trim + "?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        ' vbYes and DialogResult.Yes share the same value, so the comparison matches a Yes answer.
        If Respuesta = vbYes Then
            strDatos = "DELETE FROM OpeAgr WHERE OpeAgr_Con = @Con"
            Actualiza_datos(modstrcnnBDOpe, strDatos, New SqlParameter("@Con", intCon))
            Beep()
        End If
        ' Reloads even when the answer was No.
        Exhibe_Agr()
    End Sub
    Private Sub Inicializar_Campos()
        txtCve.Text = ""
        txtNom.Text = ""
        txtEma.Text = ""
        ' Clearing the flag forces a new key lookup before the next insert.
        bolExisteCve = False
        ErrorProv.SetError(txtCve, "")
        ' The name comes only from the lookup, so the box stays disabled.
        txtNom.Enabled = False
    End Sub
    Private Sub Leer_Gpo()
        Try
            ' Reset first so a failed query or a missing row leaves the group as not found.
            bolExisteGpo = False
            lblGpo.Text = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            cmdGpo.Parameters.AddWithValue("@Clave", txtGpo.Text.Trim)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.Read Then
                Try
                    ' Column 1 of SELECT *; a null or non-text value throws here and just leaves
                    ' the label empty while the group still counts as found.
                    lblGpo.Text = darGpo.GetString(1).Trim
                Catch ex As Exception
                    lblGpo.Text = ""
                End Try
                bolExisteGpo = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            ' darGpo is Nothing only when no call has yet reached ExecuteReader.
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Nombre y correo de la clave según el tipo: 0 OpeCli, 1 OpePrv, 2 OpeOtr (Operación),
    ''' 3 NomEmp (Nómina) y 4 CsdSoc (Socios).
    ''' </summary>
    Private Sub Leer_Cve()
        Try
            bolExisteCve = False
            Select Case cmbTip.SelectedIndex
                Case 0
                    cnnBDCve.ConnectionString = modstrcnnBDOpe
                    strCve = "SELECT OpeCli_Nom, OpeCli_Ema FROM OpeCli WHERE OpeCli_Cve = @Cve"
                Case 1
                    cnnBDCve.ConnectionString = modstrcnnBDOpe
                    strCve = "SELECT OpePrv_Nom, OpePrv_Ema FROM OpePrv WHERE OpePrv_Cve = @Cve"
                Case 2
                    cnnBDCve.ConnectionString = modstrcnnBDOpe
                    strCve = "SELECT OpeOtr_Nom, OpeOtr_Ema FROM OpeOtr WHERE OpeOtr_Cve = @Cve"
                Case 3
                    cnnBDCve.ConnectionString = modstrcnnBDNom
                    ' Employees keep surname columns apart, read at positions 2 and 3 and appended
                    ' to the name.
                    strCve = "SELECT NomEmp_Nom, NomEmp_Ema, NomEmp_ApePat, NomEmp_ApeMat FROM NomEmp WHERE NomEmp_Cve = @Cve"
                Case 4
                    cnnBDCve.ConnectionString = modstrcnnBDCsd
                    strCve = "SELECT CsdSoc_Nom, CsdSoc_Ema FROM CsdSoc WHERE CsdSoc_Cve = @Cve"
            End Select
            cnnBDCve.Open()
            cmdCve = New SqlCommand(strCve, cnnBDCve)
            cmdCve.Parameters.AddWithValue("@Cve", txtCve.Text.Trim)
            darCve = cmdCve.ExecuteReader
            If darCve.Read Then
                ' In every query column 0 is the name and column 1 the e-mail.
                txtNom.Text = Leer_Campo(0)
                If cmbTip.SelectedIndex = 3 Then
                    txtNom.Text = (txtNom.Text & " " & Leer_Campo(2) & " " & Leer_Campo(3)).Trim
                End If
                txtEma.Text = Leer_Campo(1)
                bolExisteCve = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCve.Dispose()
            If darCve IsNot Nothing Then darCve.Close()
            cnnBDCve.Close()
            cnnBDCve.Dispose()
        End Try
    End Sub
    Private Function Leer_Campo(ByVal intCol As Integer) As String
        ' Null columns read as empty text and the rest are trimmed; only valid while darCve is
        ' open inside Leer_Cve.
        If darCve.IsDBNull(intCol) Then Return ""
        Return darCve.GetString(intCol).Trim
    End Function
    Private Sub Exhibe_Agr()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' The aliases are the column names grdAgr shows and that the double-click handler
            ' reads (aCon, aNom).
            strAgr = "SELECT OpeAgr_Con AS aCon, OpeAgr_Tip AS aTip, OpeAgr_Cve AS aCve, OpeAgr_Nom AS aNom, OpeAgr_Ema AS aEma FROM OpeAgr WHERE OpeAgr_Gpo = @Gpo ORDER BY aNom"
            dapAgr.SelectCommand = New SqlCommand(strAgr, cnnBDOpe)
            dapAgr.SelectCommand.Parameters.AddWithValue("@Gpo", txtGpo.Text.Trim)
            ' A fresh DataSet each time, so Fill never appends to the rows of an earlier group.
            dasAgr = New DataSet
            dapAgr.Fill(dasAgr, "tblAgr")
            davAgr = dasAgr.Tables("tblAgr").DefaultView
            ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
            davAgr.AllowNew = False
            grdAgr.DataSource = davAgr
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapAgr.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' Read after Finally: if the query failed, the count is from the view left by the previous
        ' load.
        lblReg.Text = davAgr.Count.ToString
    End Sub
End Class
