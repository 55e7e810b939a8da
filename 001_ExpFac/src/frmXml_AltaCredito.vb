' Maintains the XmlCre table, whose rows pair a key with an account number and a description,
' through a form with three text boxes, a toolbar and a read-only grid fed from the vwCre view. A
' key is chosen by typing it to full length, by clicking a grid row or through a lookup dialog,
' and each path ends in Proceso_clave, which reads the stored row and sets bolExiste. Saving
' issues an UPDATE when bolExiste is true and an INSERT otherwise, while deleting asks for
' confirmation first. Both writes go through Actualiza_datos, after which the form returns to key
' entry and the grid is reloaded. All database work shares one connection field, which each call
' opens and closes for itself.
Imports System.Data.SqlClient
Public Class frmXml_AltaCredito
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Shared by Leer_Cta, Actualiza_datos and Exhibe_grid; each sets the connection string again
    ''' before opening because every call closes and disposes this same object when it finishes.
    ''' </summary>
    Private cnnBDXml As New SqlClient.SqlConnection
    Private dapCta As New SqlClient.SqlDataAdapter
    Private cmdCta As New SqlClient.SqlCommand
    Private darCta As SqlClient.SqlDataReader
    Private dasCta As New DataSet
    Private datCta As New DataTable
    Private davCta As New DataView
    Private strCta As String
    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    Private bolExisteGpo As Boolean
    Private intMensaje As Integer
    Private Respuesta
    Private bolError As Boolean
    Private strTemporal, strDesc As String
    Private MsgErr(10) As String
    Private intI, intJ As Integer
    Private decCan As Decimal = Nothing
    Private strCtoVta, strCve As String
    ''' <summary>
    ''' True when the current key was found in XmlCre; Proceso_grabar uses it to choose between
    ''' UPDATE and INSERT.
    ''' </summary>
    Private bolExiste As Boolean

    ''' <summary>
    ''' Starts in key-entry mode: only the key box is enabled, and the grid is filled before the
    ''' user types anything.
    ''' </summary>
    Private Sub frmPru_AltaGrupo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strCve = ""
        Call Inicializar_camposTxt()
        Call Exhibe_grid()
        txtCve.Enabled = True
        txtCta.Enabled = False
        txtDes.Enabled = False

        txtCve.Focus()
    End Sub

    Private Sub frmPru_AltaGrupo_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call Inicializar_camposTxt()
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' The cases are matched by the button's position in the toolbar. Exceptions are swallowed here
    ''' because the called routines show their own messages.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'grabar
                Try
                    Call Proceso_grabar()
                    Call Exhibe_grid()
                Catch ex As Exception

                End Try

            Case 4 'cancelar
                Try
                    Call Proceso_cancelar()
                Catch ex As Exception

                End Try

            Case 6 'borrar
                Try
                    Call Proceso_borrar()
                    Call Exhibe_grid()
                Catch ex As Exception

                End Try
                ' Runs after the delete attempt whatever its outcome, so the form always returns
                ' to key entry.
                Call Proceso_cancelar()
                txtCve.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Reaching MaxLength counts as a complete key. Padding the key in txtCve_KeyDown or setting it
    ''' from the grid can also reach this point.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If Len(txtCve.Text) = txtCve.MaxLength Then

            Call Proceso_clave()

            txtCve.Enabled = False
            txtCta.Enabled = True
            txtDes.Enabled = True
            txtCta.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Enter or Down accepts a short key: for example, a 12-character key gets one trailing space
    ''' so it reaches 13 characters, while fewer than 12 characters keep focus here and show the
    ''' error.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text.Trim) < 12 Then
                Beep()
                ErrorProv.SetError(txtCve, "Debe ser de 12 o 13 caracteres")
                txtCve.Focus()
                Exit Sub
            Else
                txtCve.Text = txtCve.Text.Trim + StrDup(13 - Len(txtCve.Text.Trim), " ")
                ErrorProv.SetError(txtCve, "")
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape in the account box abandons the edit and returns to key entry.
    ''' </summary>
    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCta.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Call Proceso_cancelar()
        End If
    End Sub

    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""
        txtCta.Text = ""
        txtDes.Text = ""
        ErrorProv.SetError(txtCve, "")
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtCta.Enabled = bolValor
        tbaPrincipal.Buttons.Item(2).Enabled = bolValor
        tbaPrincipal.Buttons.Item(4).Enabled = bolValor
    End Sub

    Private Sub Proceso_clave()
        txtCve.Enabled = False
        txtCta.Enabled = True
        txtDes.Enabled = True
        Call Leer_Cta()
        txtCta.Focus()
    End Sub

    ''' <summary>
    ''' Loads the account and description for the typed key and records in bolExiste whether a row
    ''' was found.
    ''' </summary>
    Private Sub Leer_Cta()
        Try
            bolExiste = False
            txtCta.Text = ""
            cnnBDXml.ConnectionString = mstrcnnBDXml
            cnnBDXml.Open()

            strCta = "SELECT * FROM XmlCre WHERE XmlCre_Cve = @Cve"

            cmdCta = New SqlClient.SqlCommand(strCta, cnnBDXml)
            ' The key is trimmed first. A blank key becomes DBNull, and comparing with = NULL
            ' matches no row, so bolExiste stays False.
            cmdCta.Parameters.AddWithValue("@Cve", PreparaStr(txtCve.Text))
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDXml)

            darCta = cmdCta.ExecuteReader()

            If darCta.HasRows() Then
                If darCta.Read Then
                    Try
                        ' Reads by ordinal from SELECT *, so it depends on the account and
                        ' description being the table's second and third columns. A NULL value
                        ' makes GetString throw, which is caught and shown as an empty box.
                        txtCta.Text = darCta.GetString(1).Trim
                    Catch ex As Exception
                        txtCta.Text = ""
                    End Try


                    Try
                        txtDes.Text = darCta.GetString(2).Trim
                    Catch ex As Exception
                        txtDes.Text = ""
                    End Try

                    bolExiste = True

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCta.Dispose()
            dapCta.Dispose()
            ' The reader is closed before the connection so the connection can be closed cleanly.
            If darCta IsNot Nothing Then darCta.Close()
            cnnBDXml.Close()
            cnnBDXml.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rejects the save when the account is missing. Otherwise it writes the three boxes and,
    ''' whether or not the write succeeded, clears the form.
    ''' </summary>
    Private Sub Proceso_grabar()
        If Not ValidaDesc() Then
            txtCta.Focus()
            Exit Sub
        End If

        If bolExiste Then
            Try
                strCta = "UPDATE XmlCre SET " & _
                "XmlCre_Cta = @p0" & _
                " ,XmlCre_Des = @p1" & _
                " WHERE XmlCre_Cve = @p2"

                dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDXml)

                strDatos = strCta
                ' Actualiza_datos names its parameters @p0, @p1 and so on in argument order, so
                ' the account, description and key must be passed in the order of the placeholders
                ' in the UPDATE.
                Call Actualiza_datos(PreparaStr(txtCta.Text), PreparaStr(txtDes.Text), PreparaStr(txtCve.Text))

                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCta.Dispose()
            End Try
        Else
            Try
                ' VALUES lists no column names, so the values fill the table's columns in declared
                ' order: key, then account, then description.
                strCta = "INSERT INTO XmlCre VALUES (" & _
                "@p0" & "," & _
                "@p1" & "," & _
                "@p2" & ")"

                dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDXml)

                strDatos = strCta
                Call Actualiza_datos(PreparaStr(txtCve.Text), PreparaStr(txtCta.Text), PreparaStr(txtDes.Text))

                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCta.Dispose()
            End Try
        End If
        Call Proceso_cancelar()

    End Sub

    Private Sub Proceso_cancelar()
        Call Inicializar_camposTxt()
        txtCve.Enabled = True
        txtCta.Enabled = False
        txtDes.Enabled = False
        txtCve.Focus()
    End Sub

    Private Sub Actualiza_datos(ByVal ParamArray parValores() As Object)
        Try
            cnnBDXml.ConnectionString = mstrcnnBDXml
            cnnBDXml.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDXml)
            For intPar As Integer = 0 To parValores.Length - 1
                cmdDatos.Parameters.AddWithValue("@p" & intPar, parValores(intPar))
            Next
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDXml.Close()
            cnnBDXml.Dispose()
        End Try
    End Sub

    Private Function ValidaDesc() As Boolean
        ' Accepts an account only when it is non-empty and does not start with a space, so " 1234"
        ' is refused while "1234 " is accepted.
        If txtCta.Text = "" Or Len(txtCta.Text) = 0 Or Mid(txtCta.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtCta, "Requiere un número de cuenta contable")
            Return False
        Else
            ErrorProv.SetError(txtCta, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' Trims the text and turns a blank value into DBNull. For example, "  ABC " becomes "ABC", and
    ''' "   " makes the column store NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1 'borrar
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Exclamation)

            Case 2 'eliminación no
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)

        End Select
    End Sub

    ''' <summary>
    ''' Opens the lookup modally and then reads mCve. An empty value means nothing was chosen;
    ''' otherwise the chosen key is loaded as if it had been typed.
    ''' </summary>
    Private Sub ConsultarCuentasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarCuentasToolStripMenuItem.Click
        Dim f As New frmXml_ConsultarCreditos

        f.ShowDialog()
        If mCve = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = mCve
            Call Proceso_clave()
            txtCta.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Asks before deleting; vbYes and DialogResult.Yes share the value 6, so the comparison works
    ''' on the dialog result.
    ''' </summary>
    Private Sub Proceso_borrar()
        Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If Respuesta = vbYes Then
            Try
                strCta = "DELETE XmlCre WHERE XmlCre_Cve = @p0"

                dapCta.DeleteCommand = New SqlClient.SqlCommand(strCta, cnnBDXml)
                strDatos = strCta

                Call Actualiza_datos(PreparaStr(txtCve.Text))

                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapCta.Dispose()
            End Try
        End If
        Call Proceso_cancelar()

    End Sub

    ''' <summary>
    ''' Reloads the whole vwCre view into the grid on every call, replacing the previous DataSet and
    ''' view.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDXml.ConnectionString = mstrcnnBDXml
            cnnBDXml.Open()

            strCta = "SELECT * FROM vwCre "

            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDXml)

            dasCta = New DataSet
            ' The table is named grdCta inside the DataSet, and the view and row count are taken
            ' from that name.
            dapCta.Fill(dasCta, "grdCta")

            datCta = dasCta.Tables("grdCta")

            If Not dasCta Is Nothing Then
                davCta = New DataView
                davCta = dasCta.Tables("grdCta").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davCta.AllowNew = False
                grdCta.DataSource = davCta

                If Not grdCta.CurrentRowIndex = -1 AndAlso davCta.Count > 0 Then
                    grdCta.Select(0)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDXml.Close()
            cnnBDXml.Dispose()
        End Try
        ' Runs outside the Try, so after a failed load it shows the count of whatever view davCta
        ' still holds.
        lblReg.Text = davCta.Count.ToString()
    End Sub

    ''' <summary>
    ''' Copies the clicked row's aCve, aCta and aDes columns into the boxes, then re-reads that key
    ''' from XmlCre.
    ''' </summary>
    Private Sub grdCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCta.Click
        ' CurrentRowIndex is -1 when the view has no rows (Mono keeps 0: the count tells).
        If Not grdCta.CurrentRowIndex = -1 AndAlso davCta.Count > 0 Then
            grdCta.Select(grdCta.CurrentRowIndex)
            txtCve.Text = davCta.Item(grdCta.CurrentRowIndex).Item("aCve").ToString().Trim
            txtCta.Text = davCta.Item(grdCta.CurrentRowIndex).Item("aCta").ToString().Trim
            txtDes.Text = davCta.Item(grdCta.CurrentRowIndex).Item("aDes").ToString().Trim
            bolExiste = True
            ' Proceso_clave calls Leer_Cta, which resets bolExiste and the account box from the
            ' database, so the values set just above end up as the stored row's values.
            Call Proceso_clave()
            txtCve.Enabled = False
            txtCta.Enabled = True
            txtDes.Enabled = True
            txtCta.Focus()
        End If
    End Sub

End Class
