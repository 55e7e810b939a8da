' Maintains records in the OpeOtr table through a key-driven edit form: entering or choosing a
' five-digit key loads the matching row into the text boxes, and saving writes them back with an
' UPDATE or, for a key not found, an INSERT. Group and zone codes are checked against OpeGpo and
' OpeZon as they are typed, showing their description in a label and flagging unknown codes with
' the error provider. Each lookup runs on its own connection, so the group and zone reads can
' happen while the record reader is still open. The bolExiste flags carry lookup results from the
' read methods to the event handlers and to saving. Lookup dialogs return their choice through
' module-level variables, where an empty string means nothing was chosen.
Option Explicit On

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmMail_AltOtr
    'Datos de cliente
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Four separate connections are kept because Leer_Otr calls Leer_Gpo and Leer_Zon while its
    ''' own reader is still open, and a SqlConnection allows only one open reader at a time.
    ''' </summary>
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDOpeGpo As New SqlClient.SqlConnection
    Dim cnnBDOpeCli As New SqlClient.SqlConnection
    Dim cnnBDOpeZon As New SqlClient.SqlConnection

    '----------------Zonas--------------------
    Dim dapZon As New SqlDataAdapter
    Dim cmdZon As New SqlCommand
    Dim darZon As SqlDataReader
    Dim dasZon As New DataSet
    Dim strZon As String
    '----------------Clientes--------------------
    Dim dapCli As New SqlDataAdapter
    Dim cmdCli As New SqlCommand
    Dim darCli As SqlDataReader
    Dim dasCli As New DataSet
    Dim strCli As String

    '--------------Grupos--------------
    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String

    Dim dapOtr As New SqlDataAdapter
    Dim cmdOtr As New SqlCommand
    Dim darOtr As SqlDataReader
    Dim dasOtr As New DataSet
    Dim strOtr As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    ''' <summary>
    ''' Set by Leer_Otr when the key was found; Proceso_Grabar uses it to choose between UPDATE and
    ''' INSERT.
    ''' </summary>
    Dim bolExisteOtr As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteCli As Boolean
    Dim bolExisteZon As Boolean
    ''' <summary>
    ''' Set by Existe_Cli when the query itself failed, so the free-key search in cmaAsiCli stops
    ''' instead of treating a failure as a free key.
    ''' </summary>
    Dim bolErrorCli As Boolean

    Dim strEmail As String
    Dim strClave As String

    ''' <summary>
    ''' The image paths must be set before the logo class is asked for its image. Only the key box
    ''' starts enabled, so a record must be loaded before any other field can be edited.
    ''' </summary>
    Private Sub frmMail_AltOtr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Carga_ParametrosImagenes()
        'PathImag & Preparación para mostrar imagen
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        Inicializar_Campos()
        Activar_Controles(False)

        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' Loading happens only once the key reaches the box's MaxLength, so partial keys never
        ' query the database; the key box is then locked until Cancelar or a save resets the form.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Activar_Controles(True)
            Leer_Otr()
            txtCve.Enabled = False
            txtRfc.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) = 0 Then
                txtCve.Focus()
            Else
                ' Pads a short key with leading zeros, e.g. "7" becomes "00007"; changing Text
                ' raises TextChanged, which loads the record once the length matches MaxLength.
                txtCve.Text = StrDup(5 - Len(txtCve.Text), "0") + txtCve.Text
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are swallowed so they insert nothing; otherwise only digits and
        ' control keys such as Backspace get through.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        ' A full-length group code is looked up at once; the label and error provider show the
        ' result, and focus moves on to the email box only when the group exists.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Leer_Gpo()
            If bolExisteGpo = False Then
                Beep()
                ErrorProv.SetError(txtGpo, "No Existe el grupo")
                txtCve.Focus()
            Else
                ErrorProv.SetError(txtGpo, "")
                txtEma.Focus()
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) = 0 Then
                txtGpo.Focus()
            Else
                ' Same zero padding as the key, to three digits, e.g. "5" becomes "005".
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") + txtGpo.Text
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub smiConZon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiConZon.Click
        Dim objfrmMail_ConZon As New frmMail_ConZon

        objfrmMail_ConZon.ShowDialog()
        ' Setting txtZon.Text raises txtZon_TextChanged, which validates the chosen zone the same
        ' way as a typed one.
        If modClaveZon = "" Then
            txtZon.Focus()
        Else
            txtZon.Text = modClaveZon
        End If

    End Sub

    Private Sub txtZon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZon.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtZon.Text) = 0 Then
                txtZon.Focus()
            Else
                txtZon.Text = StrDup(3 - Len(txtZon.Text), "0") + txtZon.Text
            End If
        End If
    End Sub

    Private Sub txtZon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZon.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtZon_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZon.TextChanged
        ' Mirrors the group check: a full-length zone code is looked up and marked with the error
        ' provider when missing.
        If Len(txtZon.Text) = txtZon.MaxLength Then
            Leer_Zon()
            If bolExisteZon = False Then
                Beep()
                ErrorProv.SetError(txtZon, "No Existe la zona")
                txtCve.Focus()
            Else
                ErrorProv.SetError(txtZon, "")
                txtZon.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the label and flag first so a failed or empty lookup leaves the zone reported as
    ''' missing. Only the first matching row is used, and column 1 is taken as the zone description.
    ''' </summary>
    Private Sub Leer_Zon()
        lblZon.Text = ""
        bolExisteZon = False

        Try
            cnnBDOpeZon.ConnectionString = modstrcnnBDOpe
            cnnBDOpeZon.Open()
            strZon = "SELECT * FROM OpeZon WHERE OpeZon_Cve = " + PreparaStr(txtZon.Text)

            cmdZon = New SqlCommand(strZon, cnnBDOpeZon)

            dapZon.SelectCommand = New SqlCommand(strZon, cnnBDOpeZon)

            darZon = cmdZon.ExecuteReader

            If darZon.HasRows Then
                If darZon.Read Then
                    Try
                        ' GetString throws on a NULL or non-text value, which is caught so the
                        ' label is left blank while the zone still counts as found.
                        lblZon.Text = darZon.GetString(1).Trim
                    Catch eLec As Exception
                        lblZon.Text = ""
                    End Try
                    bolExisteZon = True
                End If
            End If

        Catch ex As Exception
            ' Any database error is shown to the user and bolExisteZon stays False, so the code is
            ' reported as missing.
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdZon.Dispose()
            dapZon.Dispose()
            If darZon IsNot Nothing Then darZon.Close()
            cnnBDOpeZon.Close()
            cnnBDOpeZon.Dispose()
        End Try
    End Sub


    Private Sub Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancelar.Click
        Inicializar_Campos()
        Activar_Controles(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub tsmConOtr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmConOtr.Click
        Dim objfrmMail_ConOtr As New frmMail_ConOtr

        objfrmMail_ConOtr.ShowDialog()

        If modClaveOtr = "" Then
            txtCve.Focus()
        Else
            ' The form is cleared before the chosen key is set, so the TextChanged on txtCve loads
            ' the chosen record into empty fields.
            Inicializar_Campos()
            txtCve.Text = modClaveOtr
        End If
    End Sub

    ''' <summary>
    ''' Finds the lowest unused key in OpeOtr by testing keys 00001 to 99999 in order on one
    ''' connection that stays open for the whole loop, and puts the first free one in the key box,
    ''' which then loads as a new record.
    ''' </summary>
    Private Sub cmaAsiCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmaAsiCli.Click
        cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCli.Open()

        For i As Integer = 1 To 99999
            ' Builds the five-digit key for the counter, e.g. i = 42 gives "00042".
            strClave = StrDup(5 - Len(i.ToString.Trim), "0") + i.ToString.Trim
            Existe_Cli()
            If bolErrorCli Then
                txtCve.Focus()
                cnnBDOpeCli.Close()
                cnnBDOpeCli.Dispose()
                Exit Sub
            End If
            If bolExisteCli = False Then
                Inicializar_Campos()
                txtCve.Text = strClave
                txtCve.Focus()
                cnnBDOpeCli.Close()
                cnnBDOpeCli.Dispose()
                Exit Sub
            End If
        Next

        ' Reached only when every key from 00001 to 99999 is already in use.
        MessageBox.Show("No hay espacio disponible", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtCve.Focus()

        cnnBDOpeCli.Close()
        cnnBDOpeCli.Dispose()
    End Sub

    Private Sub tsmConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmConGpo.Click
        Dim objfrmMail_ConGpo As New frmMail_ConGpo

        objfrmMail_ConGpo.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
    End Sub

    Private Sub tsmAltGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAltGpo.Click
        Dim objFrm As New frmMail_AltGpo
        objFrm.ShowDialog()
    End Sub

    Private Sub Grabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grabar.Click
        ' When GrupoNoExiste returns True the save is skipped and the form is left as it is for
        ' correction.
        If GrupoNoExiste(txtGpo, bolExisteGpo, ErrorProv) Then Return
        Proceso_Grabar()
        Inicializar_Campos()
        Activar_Controles(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Expects cnnBDOpeCli to be open already; cmaAsiCli opens it once and closes it, so this
    ''' method closes only its reader. A row for strClave sets bolExisteCli, and any exception sets
    ''' bolErrorCli.
    ''' </summary>
    Private Sub Existe_Cli()
        Try
            bolExisteCli = False
            bolErrorCli = False
            strCli = "SELECT * FROM OpeOtr WHERE OpeOtr_Cve = " + PreparaStr(strClave)
            cmdCli = New SqlCommand(strCli, cnnBDOpeCli)

            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDOpeCli)

            darCli = cmdCli.ExecuteReader

            If darCli.HasRows Then
                bolExisteCli = True
            End If

        Catch ex As Exception
            bolErrorCli = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Clearing txtCve also raises its TextChanged, but an empty box never matches MaxLength, so no
    ''' lookup runs.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtCve.Text = ""

        txtRfc.Text = ""
        txtNom.Text = ""
        txtNomCom.Text = ""
        txtEma.Text = ""
        txtCC.Text = ""
        txtGpo.Text = ""
        lblGpo.Text = ""
        txtZon.Text = ""
        lblZon.Text = ""
    End Sub

    ''' <summary>
    ''' The key box is left out; callers enable or disable it separately, because it must stay
    ''' editable while the other fields are locked.
    ''' </summary>
    Private Sub Activar_Controles(ByVal bolValor As Boolean)
        txtRfc.Enabled = bolValor
        txtNom.Enabled = bolValor
        txtNomCom.Enabled = bolValor
        txtEma.Enabled = bolValor
        txtCC.Enabled = bolValor
        txtGpo.Enabled = bolValor
        txtZon.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Resets bolExisteOtr first, so a key that is not found, or a failed read, makes the next save
    ''' an INSERT.
    ''' </summary>
    Private Sub Leer_Otr()
        Try
            bolExisteOtr = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strOtr = "SELECT * FROM OpeOtr WHERE OpeOtr_Cve = " + PreparaStr(txtCve.Text.Trim)

            cmdOtr = New SqlCommand(strOtr, cnnBDOpe)

            dapOtr.SelectCommand = New SqlCommand(strOtr, cnnBDOpe)

            darOtr = cmdOtr.ExecuteReader

            ' Columns are read by position 1 to 7 in the same order the INSERT in Proceso_Grabar
            ' writes them, with column 0 being the key.
            If darOtr.HasRows Then
                If darOtr.Read Then
                    Try
                        txtRfc.Text = darOtr.GetString(1).Trim
                    Catch eLec As Exception
                        txtRfc.Text = ""
                    End Try
                    Try
                        txtNom.Text = darOtr.GetString(2).Trim
                    Catch eLec As Exception
                        txtNom.Text = ""
                    End Try
                    Try
                        txtNomCom.Text = darOtr.GetString(3).Trim
                    Catch eLec As Exception
                        txtNomCom.Text = ""
                    End Try
                    Try
                        txtEma.Text = darOtr.GetString(4).Trim
                    Catch eLec As Exception
                        txtEma.Text = ""
                    End Try
                    Try
                        txtCC.Text = darOtr.GetString(5).Trim
                    Catch eLec As Exception
                        txtCC.Text = ""
                    End Try
                    Try
                        ' Setting txtGpo.Text may already trigger a lookup through
                        ' txtGpo_TextChanged; the explicit Leer_Gpo call fills the label whatever
                        ' the code's length.
                        txtGpo.Text = darOtr.GetString(6).Trim
                        Leer_Gpo()
                    Catch eLec As Exception
                    End Try
                    Try
                        ' A failed read of the zone column leaves txtZon untouched instead of
                        ' blanking it, unlike the first five columns.
                        txtZon.Text = darOtr.GetString(7).Trim
                        Leer_Zon()
                    Catch eLec As Exception
                    End Try
                    bolExisteOtr = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdOtr.Dispose()
            dapOtr.Dispose()
            If darOtr IsNot Nothing Then darOtr.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try
    End Sub


    Private Sub Leer_Gpo()
        Try
            bolExisteGpo = False
            lblGpo.Text = ""
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " + PreparaStr(txtGpo.Text.Trim)

            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)

            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpeGpo)

            darGpo = cmdGpo.ExecuteReader

            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        lblGpo.Text = darGpo.GetString(1).Trim
                    Catch eLec As Exception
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

    ''' <summary>
    ''' Chooses UPDATE or INSERT from bolExisteOtr, builds the statement with every value passed
    ''' through PreparaStr, and runs it through Actualiza_datos via strDatos. The form is reset at
    ''' the end whether or not the write succeeded.
    ''' </summary>
    Private Sub Proceso_Grabar()
        Try
            If bolExisteOtr Then
                ' The WHERE clause uses the key as typed, not trimmed, which matches how the
                ' INSERT stores it.
                strOtr = "UPDATE OpeOtr SET OpeOtr_Rfc = " + PreparaStr(txtRfc.Text.Trim) + _
                                    " ,OpeOtr_Nom = " + PreparaStr(txtNom.Text.Trim) + _
                                    " ,OpeOtr_NomCom = " + PreparaStr(txtNomCom.Text.Trim) + _
                                    " ,OpeOtr_Ema = " + PreparaStr(txtEma.Text.Trim) + _
                                    " ,OpeOtr_CC = " + PreparaStr(txtCC.Text.Trim) + _
                                    " ,OpeOtr_Gpo = " + PreparaStr(txtGpo.Text.Trim) + _
                                    " ,OpeOtr_Zon = " + PreparaStr(txtZon.Text.Trim) + _
                                    " WHERE OpeOtr_Cve = " + PreparaStr(txtCve.Text)

                dapOtr.UpdateCommand = New SqlCommand(strOtr, cnnBDOpe)
                strDatos = strOtr
                Actualiza_datos()
                Beep()
            Else    'Insert
                ' The flag is raised before the insert runs, so a repeated save of the same key in
                ' this state would be an UPDATE.
                bolExisteOtr = True
                ' Positional INSERT with no column list: the table's columns must be, in order,
                ' key, Rfc, Nom, NomCom, Ema, CC, Gpo and Zon, as Leer_Otr also assumes.
                strOtr = "INSERT INTO OpeOtr VALUES (" + PreparaStr(txtCve.Text) + _
                                                      "," + PreparaStr(txtRfc.Text.Trim) + _
                                                      "," + PreparaStr(txtNom.Text.Trim) + _
                                                      "," + PreparaStr(txtNomCom.Text.Trim) + _
                                                      "," + PreparaStr(txtEma.Text.Trim) + _
                                                      "," + PreparaStr(txtCC.Text.Trim) + _
                                                      "," + PreparaStr(txtGpo.Text.Trim) + _
                                                      "," + PreparaStr(txtZon.Text.Trim) + _
                                                       ")"

                dapOtr.InsertCommand = New SqlCommand(strOtr, cnnBDOpe)
                strDatos = strOtr
                Actualiza_datos()
                Beep()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOtr.Dispose()
        End Try
        Inicializar_Campos()
        Activar_Controles(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Runs the statement held in strDatos on a freshly opened cnnBDOpe; errors are shown here and
    ''' not passed up, so Proceso_Grabar goes on as if the write succeeded.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' Uses the Err object for the number and description of the caught exception.
            MessageBox.Show("Error al actualizar datos:" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal: blank or all-space input becomes the unquoted word NULL,
    ''' and anything else has single quotes doubled and is wrapped in quotes after trimming, e.g.
    ''' "O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function

    ''' <summary>
    ''' Builds full paths for the logo images under modPathImag and stores them in module-level
    ''' variables shared with other code.
    ''' </summary>
    Private Sub Carga_ParametrosImagenes()
        modLogoChico = modPathImag + "\Sierra1x.png"
        modLogoGrande = modPathImag + "\Sierra1.png"
        modLogoSolo = modPathImag + "\Sierra6.jpg"
        modLogoSierra = modPathImag + "\Sierra4.jpg"
        modSierraNet = modPathImag + "\SierraNet.png"
    End Sub

End Class
