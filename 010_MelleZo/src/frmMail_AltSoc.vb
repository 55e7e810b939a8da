' Lets a user pick a member by numeric key, see the member's name and stored email, edit the email
' and write it back to the CsdSoc table. When the key box reaches its MaxLength, Leer_Cli queries
' CsdSoc, fills the fields and sets bolExisteCli; a group key is checked the same way by Leer_Gpo
' against OpeGpo, which shows the group name. On save, Proceso_Grabar puts the UPDATE text in
' strDatos and Actualiza_datosCsd runs it with parameters; afterwards the form is cleared and
' locked again. Each query opens its connection and disposes it in its own Finally block.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmMail_AltSoc
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Shared by Leer_Cli and Actualiza_datos, which point it at different connection strings, so
    ''' each must set ConnectionString before opening it.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cnnBDCsd As New SqlConnection
    Private cnnBDOpeGpo As New SqlConnection
    Private dapCli As New SqlDataAdapter
    Private cmdCli As New SqlClient.SqlCommand
    Private darCli As SqlClient.SqlDataReader
    Private dasCli As New DataSet
    Private strCli As String
    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlClient.SqlCommand
    Private darGpo As SqlClient.SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String
    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' Set only by Leer_Cli; it stays False when the key is not found or the query throws.
    ''' </summary>
    Private bolExisteCli As Boolean
    Private bolExisteGpo As Boolean
    Private strEmail As String

    ''' <summary>
    ''' Image paths are set before the logo class is asked for its image; then only the key box is
    ''' left enabled.
    ''' </summary>
    Private Sub frmMail_AltCli_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Carga_ParametrosImagenes()
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Call Inicializar_Campos()
        Call Activar_Controles(False)
        txtCli.Enabled = True
        txtCli.Focus()

    End Sub

    ''' <summary>
    ''' Lookup runs only when the text length equals MaxLength, so clearing the box in
    ''' Inicializar_Campos does not trigger it. The detail controls are enabled before the read and
    ''' the key is locked after it; on a miss that order is undone.
    ''' </summary>
    Private Sub txtCli_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCli.TextChanged
        If Len(txtCli.Text) = txtCli.MaxLength Then
            Call Activar_Controles(True)
            Call Leer_Cli()
            txtCli.Enabled = False
            If bolExisteCli = False Then
                Beep()
                ErrorProv.SetError(txtCli, "No Existe el socio")
                Call Activar_Controles(False)
                txtCli.Enabled = True
                txtCli.Focus()
                Exit Sub
            End If
            ErrorProv.SetError(txtCli, "")
            txtEma.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Left-pads with zeros to five characters, e.g. "12" becomes "00012". Setting Text raises
    ''' TextChanged, which starts the lookup if five matches MaxLength.
    ''' </summary>
    Private Sub txtCli_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCli.Text) = 0 Then
                txtCli.Focus()
                Exit Sub
            End If
            txtCli.Text = StrDup(5 - Len(txtCli.Text), "0") & txtCli.Text
        End If

    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed; other control keys such as Backspace pass, and every
    ''' non-numeric character is rejected.
    ''' </summary>
    Private Sub txtCli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCli.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike the member key, the group box stays enabled after a lookup, so a different group can
    ''' be typed at any time.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Call Leer_Gpo()
            If bolExisteGpo = False Then
                Beep()
                ErrorProv.SetError(txtGpo, "No Existe el grupo")
                txtGpo.Focus()
                Exit Sub
            End If
            ErrorProv.SetError(txtGpo, "")
            txtEma.Focus()
        End If

    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) = 0 Then
                txtGpo.Focus()
                Exit Sub
            End If
            ' Same padding rule as the member key, but to three characters, e.g. "7" becomes
            ' "007".
            txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
        End If

    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub Cancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancelar.Click
        Call Inicializar_Campos()
        Call Activar_Controles(False)
        txtCli.Enabled = True
        txtCli.Focus()

    End Sub

    ''' <summary>
    ''' modClaveSoc is read after the dialog closes; a blank value means nothing was chosen, and
    ''' otherwise assigning it to txtCli starts the usual lookup through TextChanged.
    ''' </summary>
    Private Sub tsmConCli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmConCli.Click
        Dim objConsulta As New frmMail_ConSoc

        objConsulta.ShowDialog()
        If modClaveSoc = "" Then
            txtCli.Focus()
        Else
            txtCli.Text = modClaveSoc
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the member lookup, using modClaveGpo and txtGpo.
    ''' </summary>
    Private Sub tsmConGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmConGpo.Click

        Dim objConsulta As New frmMail_ConGpo

        objConsulta.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If

    End Sub

    Private Sub tsmAltGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmAltGpo.Click

        Dim objGpos As New frmMail_AltGpo

        objGpos.ShowDialog()

    End Sub

    ''' <summary>
    ''' If GrupoNoExiste returns True, nothing is saved and the form keeps its contents; otherwise
    ''' the update runs and the form is reset for the next key.
    ''' </summary>
    Private Sub Grabar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grabar.Click
        If GrupoNoExiste(txtGpo, bolExisteGpo, ErrorProv) Then Return
        Call Proceso_Grabar()
        Call Inicializar_Campos()
        Call Activar_Controles(False)
        txtCli.Enabled = True
        txtCli.Focus()

    End Sub

    Private Sub Inicializar_Campos()
        txtCli.Text = ""
        txtRfc.Text = ""
        txtNom.Text = ""
        txtNomCom.Text = ""
        txtEma.Text = ""
        txtCC.Text = ""
        txtGpo.Text = ""
        lblGpo.Text = ""

    End Sub

    ''' <summary>
    ''' RFC and name are always read-only; the flag only toggles the editable fields.
    ''' </summary>
    Private Sub Activar_Controles(ByVal bolValor As Boolean)
        txtRfc.Enabled = False
        txtNom.Enabled = False
        txtNomCom.Enabled = bolValor
        txtEma.Enabled = bolValor
        txtCC.Enabled = bolValor
        txtGpo.Enabled = bolValor

    End Sub

    Private Sub Leer_Cli()
        Try
            bolExisteCli = False

            ' The member table is read through the modstrcnnBDCSd connection string even though
            ' the connection field is also used by Actualiza_datos with another one.
            cnnBDOpe.ConnectionString = modstrcnnBDCSd
            cnnBDOpe.Open()
            strCli = "SELECT * FROM CsdSoc" & _
                " WHERE CsdSoc_Cve = @Cve"
            cmdCli = New SqlCommand(strCli, cnnBDOpe)
            cmdCli.Parameters.AddWithValue("@Cve", PreparaStr(txtCli.Text.Trim))
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDOpe)

            darCli = cmdCli.ExecuteReader
            ' The columns are read by position from SELECT *, so this depends on the table's
            ' column order: column 1 is shown as the name and column 19 as the email. GetString
            ' throws on NULL or non-string values, and the inner Try blanks the field in that
            ' case.
            If darCli.HasRows Then
                If darCli.Read Then
                    txtRfc.Text = ""
                    Try
                        txtNom.Text = darCli.GetString(1).Trim
                    Catch ex As Exception
                        txtNom.Text = ""
                    End Try

                    txtNomCom.Text = ""
                    Try
                        txtEma.Text = darCli.GetString(19).Trim
                    Catch ex As Exception
                        txtEma.Text = ""
                    End Try

                    txtCC.Text = ""
                    lblGpo.Text = ""
                    bolExisteCli = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            ' darCli can still be Nothing here when Open or ExecuteReader failed.
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    Private Sub Leer_Gpo()
        Try
            ' Cleared first so any failure below leaves the group marked as missing.
            bolExisteGpo = False
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo" & _
                " WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            cmdGpo.Parameters.AddWithValue("@Clave", PreparaStr(txtGpo.Text.Trim))
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        lblGpo.Text = darGpo.GetString(1).Trim
                    Catch ex As Exception
                        lblGpo.Text = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try


    End Sub

    Private Sub Proceso_Grabar()
        Try

            ' Only the email column is updated; the key identifies the row.
            strCli = "UPDATE CsdSoc SET " & _
              "CsdSoc_Ema = @Ema" & _
              " WHERE CsdSoc_Cve = @Cve"
            dapCli.UpdateCommand = New SqlCommand(strCli, cnnBDCsd)
            ' Actualiza_datosCsd reads the SQL from strDatos, so this assignment has to come
            ' before the call.
            strDatos = strCli
            ' PreparaStr turns a blank email into DBNull, so clearing the box stores NULL.
            Call Actualiza_datosCsd(New SqlParameter("@Ema", PreparaStr(txtEma.Text.Trim)), _
                New SqlParameter("@Cve", PreparaStr(txtCli.Text)))
            ' Actualiza_datosCsd catches its own errors, so this beep sounds whether the update
            ' succeeded or not.
            Beep()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs strDatos without parameters against the modstrcnnBDOpe database.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The caller supplies new SqlParameter objects on every call, which are added to a new command
    ''' built from strDatos.
    ''' </summary>
    Private Sub Actualiza_datosCsd(ByVal ParamArray parParametros() As SqlParameter)
        Try
            cnnBDCsd.ConnectionString = modstrcnnBDCSd
            cnnBDCsd.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCsd)
            cmdDatos.Parameters.AddRange(parParametros)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            ' Inside a Catch block the Err object reflects the caught exception, so Err.Number and
            ' Err.Description describe it.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            cmdDatos.Dispose()
            cnnBDCsd.Close()
            cnnBDCsd.Dispose()
        End Try

    End Sub

    Private Function PreparaStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then Return DBNull.Value
        Return strValor.Trim

    End Function

    ''' <summary>
    ''' The module path is expected without a trailing separator, since a backslash is added, e.g.
    ''' "X" gives "X\Sierra1.png".
    ''' </summary>
    Private Sub Carga_ParametrosImagenes()
        modLogoChico = modPathImag & "\Sierra1x.png"

        modLogoGrande = modPathImag & "\Sierra1.png"

        modLogoSolo = modPathImag & "\Sierra6.jpg"

        modLogoSierra = modPathImag & "\Sierra4.jpg"

        modSierraNet = modPathImag & "\SierraNet.png"

    End Sub

End Class
