' Maintains ledger-account settings in table XmlCta for each series and key. The user types a
' series, which Leer_Serie checks against XmlSer, then a key from 01 to 09, after which Leer_Cta
' loads the account, description, IEPS factor and filter for that pair. Saving from the toolbar
' runs an UPDATE on XmlCta only when Leer_Cta found the row, then resets the form and refreshes
' the grid bound to view vwCta. The flags bolExisteSer and bolExisteCta carry lookup results from
' the readers to the handlers, and intPtr carries the selected grid row across refreshes. Entry
' moves from series to key to the account fields by enabling one box at a time.
Option Explicit On 
Option Strict On

Imports System.Data.SqlClient

Public Class frmXml_AltaCuentas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by Leer_Cta, Actualiza_datos and Exhibe_grid; each one sets the connection string,
    ''' opens the connection and closes it before returning, so no two of them may overlap.
    ''' </summary>
    Private cnnBDXml As New SqlConnection
    ''' <summary>
    ''' Used only by Leer_Serie, so a series lookup does not depend on the state of cnnBDXml.
    ''' </summary>
    Private cnnBDSer As New SqlConnection

    ' Alta de cuentas

    ' Cuentas
    Private dapCta As New SqlDataAdapter 'Dataset
    Private cmdCta As New SqlCommand     'Comando
    Private darCta As SqlDataReader      'Lector
    Private datCta As New DataTable              'Tabla
    Private davCta As New DataView              'Vista
    Private dasCta As New DataSet                'Conjunto de datos
    Private strCta As String             'Instrucción

    ' Series
    Private dapSer As New SqlDataAdapter 'Dataset
    Private cmdSer As New SqlCommand     'Comando
    Private darSer As SqlDataReader      'Lector
    Private datSer As New DataTable              'Tabla
    Private davSer As New DataView               'Vista
    Private dasSer As New DataSet                'Conjunto de datos
    Private strSer As String             'Instrucción

    ''' <summary>
    ''' SQL text built by Proceso_grabar and attached to cmdDatos by Actualiza_datos, so it must be
    ''' set before that call.
    ''' </summary>
    Private strDatos As String
    ''' <summary>
    ''' Proceso_grabar fills the parameters; Actualiza_datos adds the text and connection, runs the
    ''' command and disposes it.
    ''' </summary>
    Private cmdDatos As New SqlCommand

    Private bolExisteGpo As Boolean
    Private intMensaje As Integer
    ''' <summary>
    ''' Grid row to reselect after Exhibe_grid rebinds the view; set by a save or a grid click.
    ''' </summary>
    Private intPtr As Integer
    Private Respuesta As Object
    Private bolError As Boolean
    ''' <summary>
    ''' Set by Leer_Cta; True only when a row exists for the current series and key, and it is the
    ''' only condition under which Proceso_grabar writes anything.
    ''' </summary>
    Private bolExisteCta As Boolean
    ''' <summary>
    ''' Set by Leer_Serie; the series handlers read it to decide whether entry may move on to the
    ''' key.
    ''' </summary>
    Private bolExisteSer As Boolean
    Private strTemporal As String
    Private strDesc As String
    Private MsgErr(10) As String
    Private intI As Integer
    Private intJ As Integer
    Private decCan As Decimal = 0D
    Private strCtoVta As String
    Private strCve As String
    ''' <summary>
    ''' Holds the IEPS factor as parsed or read; any parse or read failure leaves it at 0.
    ''' </summary>
    Private decFacIeps As Decimal
    ''' <summary>
    ''' Stays True until Load finishes, so clearing the boxes during start-up does not run the
    ''' TextChanged lookups.
    ''' </summary>
    Private bLoad As Boolean = True

    ''' <summary>
    ''' Clears the fields and fills the grid while bLoad is still True, then leaves only the series
    ''' box enabled.
    ''' </summary>
    Private Sub frmPru_AltaGrupo_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load

        strCve = ""

        ' Inicaliza los textbox
        Call Inicializar_camposTxt()

        intPtr = 0

        Call Exhibe_grid()

        bLoad = False

        ' Activa el textbox de cuentas
        txtSer.Enabled = True
        txtCve.Enabled = False
        txtCta.Enabled = False
        txtFil.Enabled = False
        txtFacIeps.Enabled = False

        ' Posiciona el cursor en el objeto
        txtCve.Focus()

    End Sub

    Private Sub frmPru_AltaGrupo_Closed(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Closed

        Call Inicializar_camposTxt()

        ' Posiciona el cursor en el objeto
        txtCve.Focus()

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
            Handles tbaPrincipal.ButtonClick

        ' The index counts every toolbar button, separators included, so 2 is save and 4 is
        ' cancel.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2 ' Grabar

                Try

                    ' Proceso_grabar ends by resetting the fields; the grid row is then captured
                    ' so Exhibe_grid can reselect it after reloading. Any exception here is
                    ' ignored.
                    Proceso_grabar()
                    intPtr = grdCta.CurrentRowIndex
                    Exhibe_grid()

                Catch ex As Exception

                End Try

            Case 4 ' Cancelar

                Try

                    Proceso_cancelar()
                    txtSer.Text = ""
                    txtSer.Enabled = True
                    txtSer.Focus()

                Catch ex As Exception

                End Try

            Case 6 ' Borrar

        End Select

    End Sub


    ' Procedimiento permite leer serie
    Private Sub txtSer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtSer.TextChanged

        ' Ignores the changes made while the form loads.
        If bLoad Then
            Exit Sub
        End If

        ' The lookup runs only once the text fills MaxLength, so clearing or partial typing does
        ' nothing.
        If Len(txtSer.Text) <> txtSer.MaxLength Then
            Exit Sub
        End If

        ' Obtiene la serie
        Leer_Serie()

        ' A known series locks the series box and moves entry to the key; an unknown one leaves
        ' the series box active and flags it.
        If bolExisteSer Then
            ' Desctiva la caja de texto
            txtSer.Enabled = False

            ' Activa la caja de texto
            txtCve.Enabled = True

            ' Limpia la descripción del grupo
            ErrorProv.SetError(txtSer, "")

            ' Pasa a la caja de clave
            txtCve.Focus()
            
        Else
            ' Emite un sonido
            Beep()
            ErrorProv.SetError(txtSer, "No existe la serie")
            txtSer.Focus()
        End If

    End Sub

    Private Sub txtSer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles txtSer.KeyDown

        ' Enter or Down forces the series check even before the text fills MaxLength.
        If Not e.KeyCode = Keys.Enter And Not e.KeyCode = Keys.Down Then Exit Sub

        ' Verifica que la serie exista
        Leer_Serie()
        If Not bolExisteSer Then
            Beep()
            ErrorProv.SetError(txtSer, "No existe la serie")
            txtSer.Focus()
            Exit Sub
        End If
        txtCve.Enabled = True

        ' Desctiva la caja de texto
        txtSer.Enabled = False

        ' Pasa a la caja de clave
        txtCve.Focus()

    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtCve.TextChanged

        If bLoad Then
            Exit Sub
        End If

        ' Runs only when the key fills MaxLength; Val then has to give 1 to 9, so "05" passes,
        ' while "00" and "10" are rejected and keep focus on the key.
        If Len(txtCve.Text) <> txtCve.MaxLength Then
            Exit Sub
        End If

        ' Verifica se la clave esta entre 01 y 09
        If Val(txtCve.Text) < 1 Or Val(txtCve.Text) > 9 Then
            Beep()
            ErrorProv.SetError(txtCve, "Clave inválida")
            txtCve.Focus()
            Exit Sub
        End If

        ' Limpia la clave del grupo
        ErrorProv.SetError(txtCve, "")

        ' Activa el boton de grabar
        tbaPrincipal.Buttons(2).Enabled = True

        ' Loads any saved account for this series and key before the account box takes input.
        Call Proceso_clave()

        ' Desactiva la caja de texto
        txtCve.Enabled = False
        ' Activa la caja de texto
        txtCta.Enabled = True
        txtFacIeps.Enabled = True

        ' Keys 01 and 02 never take a filter value; every other key does.
        Select Case txtCve.Text
            Case "01", "02"
                txtFil.Enabled = False
            Case Else
                txtFil.Enabled = True
        End Select

        ' Pasa a la caja de descripción
        txtCta.Focus()
    End Sub


    ' Procedimiento se dispara antes de que se presione una tecla
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles txtCve.KeyDown

        ' Pads a single digit with a leading zero on Enter or Down: "5" becomes "05", and that
        ' change runs txtCve_TextChanged. With two digits, StrDup gets 0 and the text stays the
        ' same.
        If Not e.KeyCode = Keys.Enter And Not e.KeyCode = Keys.Down Then Exit Sub

        ' Obtiene la longitud del texto
        If Not Len(txtCve.Text) = 0 Then
            txtCve.Text = StrDup(2 - Len(txtCve.Text), "0") & txtCve.Text
        Else
            txtCve.Focus()
        End If

    End Sub

    ' Procedimiento se dispara
    Private Sub txtCve_KeyPress(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress

        ' Enter, Tab and Escape characters are swallowed so they are never typed into the box;
        ' their KeyDown handling still runs.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Exit Sub
        End If

        ' Digits and control characters such as Backspace pass through; every other character is
        ' discarded.
        If Char.IsNumber(e.KeyChar) Then Exit Sub
        If Char.IsControl(e.KeyChar) Then Exit Sub

        ' Desecha el caracter
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Handles the account box: Up or Escape abandons the whole entry and returns to the series.
    ''' </summary>
    Private Sub txtDesc_KeyUp(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCta.KeyUp

        ' Verifica que se presiono la tecla ARRIBA o ESCAPE
        If Not e.KeyCode = Keys.Up And Not e.KeyCode = Keys.Escape Then Exit Sub

        ' Cancela
        Call Proceso_cancelar()

    End Sub

    ''' <summary>
    ''' Clearing the boxes runs their TextChanged handlers, which return at once because an empty
    ''' text does not match MaxLength (or because bLoad is set).
    ''' </summary>
    Private Sub Inicializar_camposTxt()

        ' Inicaliza caja de texto
        txtSer.Text = ""
        txtCve.Text = ""
        txtCta.Text = ""
        txtFil.Text = ""
        lblDes.Text = ""
        txtFacIeps.Text = ""

        ' Limpia la clave del grupo
        ErrorProv.SetError(txtCve, "")

        ' Desactiva el almacenamiento
        tbaPrincipal.Buttons(2).Enabled = False

    End Sub

    ''' <summary>
    ''' Enables or disables the account and filter boxes together with the save and cancel buttons.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)

        ' Activa la caja de texto
        txtCta.Enabled = bolValor
        txtFil.Enabled = bolValor

        tbaPrincipal.Buttons(2).Enabled = bolValor
        tbaPrincipal.Buttons(4).Enabled = bolValor

    End Sub

    Private Sub Proceso_clave()

        ' Activa la caja de texto
        txtCta.Enabled = True
        ' Same rule as txtCve_TextChanged: the filter box is disabled for keys 01 and 02.
        txtFil.Enabled = Not (txtCve.Text = "01" Or txtCve.Text = "02")

        Call Leer_Cta()

        txtCta.Focus()


    End Sub

    ''' <summary>
    ''' Looks up the XmlCta row for the series and key now in the boxes, so callers must set both
    ''' before calling it; the account box is cleared first, so a missing row leaves it blank.
    ''' </summary>
    Private Sub Leer_Cta()

        Try

            ' Inicaliza valor
            bolExisteCta = False

            txtCta.Text = ""

            ' With no series there is nothing to look up; the method returns before opening the
            ' connection.
            If txtSer.Text = "" Then Exit Sub

            ' Abre la conexión
            cnnBDXml.ConnectionString = mstrcnnBDXml
            cnnBDXml.Open()

            ' Blank values go in as DBNull through ValorParametro; other values go in trimmed.
            strCta = "SELECT * FROM XmlCta " & _
                   "WHERE XmlCta_Ser = @Ser" & _
                   " AND XmlCta_Cve = @Cve"

            cmdCta = New SqlCommand(strCta, cnnBDXml)
            cmdCta.Parameters.AddWithValue("@Ser", ValorParametro(txtSer.Text))
            cmdCta.Parameters.AddWithValue("@Cve", ValorParametro(txtCve.Text))

            ' Instrucción
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDXml)

            darCta = cmdCta.ExecuteReader
            ' Se encontro la instrucción
            If darCta.HasRows Then
                If darCta.Read Then
                    Try
                        ' Columns are read by position: 2 account, 3 description, 4 IEPS factor, 5
                        ' filter. Each read has its own Try, so a NULL or a wrong type blanks only
                        ' that field.
                        txtCta.Text = darCta.GetString(2).Trim
                    Catch ex As Exception
                        txtCta.Text = ""
                    End Try

                    Try
                        lblDes.Text = darCta.GetString(3).Trim
                    Catch ex As Exception
                        lblDes.Text = ""
                    End Try
                    Try
                        decFacIeps = darCta.GetDecimal(4)
                    Catch ex As Exception
                        decFacIeps = 0D
                    End Try
                    ' Four decimal places, for example 0.265 shows as "0.2650".
                    txtFacIeps.Text = Format(decFacIeps, "##0.0000")

                    Try
                        txtFil.Text = darCta.GetString(5).Trim
                    Catch ex As Exception
                        txtFil.Text = ""
                    End Try


                    ' Marks the pair as existing, which lets Proceso_grabar run its UPDATE.
                    bolExisteCta = True

                End If

            End If

            cmdCta.Dispose()
            dapCta.Dispose()
            darCta.Close()
            cnnBDXml.Close()
            cnnBDXml.Dispose()

        Catch ex As Exception

            If darCta IsNot Nothing Then darCta.Close()
            cnnBDXml.Close()
            MessageBox.Show(ex.Message.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Requires an account, parses the IEPS factor, updates the existing row, and always ends by
    ''' resetting the form, even when nothing was written.
    ''' </summary>
    Private Sub Proceso_grabar()

        Dim ex As Exception

        ' Verifica sí se capturo la cuenta
        If ValidaDesc() = False Then
            txtCta.Focus()
            Exit Sub
        End If

        Try
            ' Text that CDec cannot parse, such as "1.2.3" or "-", is saved as 0.
            decFacIeps = CDec(txtFacIeps.Text)
        Catch ex
            decFacIeps = 0D
        End Try


        ' Verifica si la cuenta existe
        If bolExisteCta Then

            ' Instrucción
            Try

                ' Only the account, IEPS factor and filter change; series and key pick out the
                ' row.
                strCta = "UPDATE XmlCta SET " & _
                "XmlCta_Cta = @Cta ," & _
                "XmlCta_FacIeps = @FacIeps ," & _
                "XmlCta_Fil = @Fil" & _
                " WHERE XmlCta_Ser = @Ser" & _
                " AND XmlCta_Cve = @Cve"

                dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDXml)
                strDatos = strCta

                ' Parámetros de la instrucción
                cmdDatos = New SqlCommand
                ' The UPDATE text is not attached here; Actualiza_datos sets it from strDatos
                ' together with the connection.
                cmdDatos.Parameters.AddWithValue("@Cta", ValorParametro(txtCta.Text))
                cmdDatos.Parameters.AddWithValue("@FacIeps", decFacIeps)
                cmdDatos.Parameters.AddWithValue("@Fil", ValorParametro(txtFil.Text))
                cmdDatos.Parameters.AddWithValue("@Ser", ValorParametro(txtSer.Text))
                cmdDatos.Parameters.AddWithValue("@Cve", ValorParametro(txtCve.Text))

                ' Actualiza la información
                Call Actualiza_datos()

                ' Emite un sonido
                Beep()

            Catch ex
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
            Finally
                dapCta.Dispose()
            End Try

        End If

        ' Runs whether or not the row existed, so an unsaved entry is discarded.
        Call Proceso_cancelar()

    End Sub

    ''' <summary>
    ''' Returns the form to its first step: fields cleared, save disabled, only the series box
    ''' enabled.
    ''' </summary>
    Private Sub Proceso_cancelar()

        Call Inicializar_camposTxt()

        ' Activa la caja de texto
        txtSer.Enabled = True
        txtCve.Enabled = False
        txtCta.Enabled = False
        txtFil.Enabled = False
        txtFacIeps.Enabled = False

        ' Posiciona el cursor en el objeto
        txtSer.Focus()

    End Sub

    ''' <summary>
    ''' Runs the command that Proceso_grabar prepared. Errors are shown here and not passed back, so
    ''' the caller carries on either way.
    ''' </summary>
    Private Sub Actualiza_datos()

        Dim ex As Exception

        Try

            cnnBDXml.ConnectionString = mstrcnnBDXml
            cnnBDXml.Open()

            ' Both the text and the connection must be set here, because Proceso_grabar builds
            ' cmdDatos without them.
            cmdDatos.CommandText = strDatos
            cmdDatos.Connection = cnnBDXml

            'Actualiza la información en la tabla
            cmdDatos.ExecuteNonQuery()

        Catch ex
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDXml.Close()
            cnnBDXml.Dispose()
        End Try


    End Sub


    ''' <summary>
    ''' Rejects an empty account or one that starts with a space, for example " 1105", and flags the
    ''' account box.
    ''' </summary>
    Private Function ValidaDesc() As Boolean

        If txtCta.Text = "" Or Len(txtCta.Text) = 0 Or Mid(txtCta.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtCta, "Requiere un número de cuenta contable")
            Return False
        End If
        ErrorProv.SetError(txtCta, "")
        Return True

    End Function

    ''' <summary>
    ''' Builds a quoted SQL literal: "O'Neil" becomes "'O''Neil'", "  ab " becomes "'ab'", and a
    ''' blank value becomes the unquoted word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")

        Return "'" & strValor.Trim & "'"

    End Function

    ' Obtiene el valor de un parámetro de texto
    Private Function ValorParametro(ByVal strValor As String) As Object

        ' A blank or all-space text becomes DBNull.Value, so the column is set to or compared with
        ' NULL rather than an empty string.
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If

        Return strValor.Trim

    End Function

    ''' <summary>
    ''' Code 1 asks for a yes/no answer and stores it in Respuesta; code 2 only informs; any other
    ''' value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()

        Select Case intMensaje

            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select


    End Sub

    ''' <summary>
    ''' Opens the lookup dialog modally; the chosen key comes back through the shared mCve value.
    ''' </summary>
    Private Sub ConsultarCuentasToolStripMenuItem_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles ConsultarCuentasToolStripMenuItem.Click

        Dim frmCta As New frmXml_ConsultarCuentas

        frmCta.ShowDialog()

        ' An empty mCve means no key was chosen, so the current entry is kept.
        If mCve = "" Then
            txtCve.Focus()
            Exit Sub
        End If
        ' The chosen key is then used with whatever series is already in txtSer.
        txtCve.Text = mCve
        Call Proceso_clave()

        txtCta.Focus()

    End Sub

    ''' <summary>
    ''' On Enter or Down, shows the factor again in fixed format; text that does not parse becomes
    ''' "0.0000".
    ''' </summary>
    Private Sub txtFacIeps_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFacIeps.KeyDown

        If Not e.KeyCode = Keys.Enter And Not e.KeyCode = Keys.Down Then Exit Sub

        Try
            decFacIeps = CDec(txtFacIeps.Text)
        Catch ex As Exception
            decFacIeps = 0D
        End Try
        txtFacIeps.Text = Format(decFacIeps, "##0.0000")

    End Sub

    ''' <summary>
    ''' Allows digits, control characters, the point and the minus sign; the order of these
    ''' characters is not checked, so the text may still fail CDec later.
    ''' </summary>
    Private Sub txtFacIeps_KeyPress(ByVal sender As Object, _
               ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFacIeps.KeyPress

        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Then Exit Sub
        If Char.IsControl(e.KeyChar) Then Exit Sub
        If e.KeyChar = "."c Then Exit Sub
        If e.KeyChar = "-"c Then Exit Sub

        ' Desecha el caracter
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Reloads every row of vwCta into a new DataSet, binds its default view to the grid, and puts
    ''' the cursor back on row intPtr.
    ''' </summary>
    Private Sub Exhibe_grid()

        Dim ex As Exception

        Try

            ' Abre la conexión
            cnnBDXml.ConnectionString = mstrcnnBDXml
            cnnBDXml.Open()

            strCta = "SELECT * FROM vwCta "

            ' Instrucción de la tabla
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDXml)
            'Tabla
            dasCta = New DataSet
            ' Llena el data set con la informacion de la instrucción
            dapCta.Fill(dasCta, "grdCta")

            ' The view taken from this table stays bound to the grid after the DataSet is disposed
            ' in Finally.
            datCta = dasCta.Tables("grdCta")
            If Not dasCta Is Nothing Then
                ' Obtiene la vista de la tabla
                davCta = New DataView
                davCta = dasCta.Tables("grdCta").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davCta.AllowNew = False
                ' Asigna la vista al grid
                grdCta.DataSource = davCta
                'total de registros
                If grdCta.CurrentRowIndex <> -1 AndAlso davCta.Count > 0 Then
                    'posiciona cursor en el datagrid
                    grdCta.CurrentRowIndex = intPtr
                    ' Reselects only when the grid has a current row and the view holds rows.
                    grdCta.Select(intPtr)
                End If
            End If

        Catch ex
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDXml.Close()
            cnnBDXml.Dispose()
        End Try

        ' Runs after Finally; if the query failed, the count shown is that of the previous view.
        lblReg.Text = davCta.Count.ToString

    End Sub

    ' Procedimiento permite leer serie
    Private Sub Leer_Serie()

        ' Leer_Serie reports whether XmlSer holds a row whose key equals the trimmed series text,
        ' through bolExisteSer only.
        Try

            ' Inicaliza valor
            bolExisteSer = False

            ' Abre la conexión
            cnnBDSer.ConnectionString = mstrcnnBDXml
            cnnBDSer.Open()

            ' Only whether a row exists is used; no column is read.
            strSer = "SELECT * FROM XmlSer WHERE XmlSer_Cve = @Ser"

            cmdSer = New SqlCommand(strSer, cnnBDSer)
            cmdSer.Parameters.AddWithValue("@Ser", ValorParametro(txtSer.Text))

            ' Instrucción
            dapSer.SelectCommand = New SqlCommand(strSer, cnnBDSer)

            darSer = cmdSer.ExecuteReader
            ' Se encontro la instrucción
            If darSer.HasRows Then
                If darSer.Read Then
                    ' Almacena la descripción del grupo
                    bolExisteSer = True
                End If

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString)

        Finally
            ' Cleanup runs on success and on failure, and the reader is closed only if it was
            ' opened.
            cmdSer.Dispose()
            dapSer.Dispose()
            If darSer IsNot Nothing Then darSer.Close()
            cnnBDSer.Close()
            cnnBDSer.Dispose()
        End Try

    End Sub

    Private Sub grdCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles grdCta.Click

        ' -1 means the grid has no current row, for example when it is empty (Mono keeps 0 there:
        ' the count tells).
        If grdCta.CurrentRowIndex = -1 OrElse davCta.Count = 0 Then
            Exit Sub
        End If

        ' The row index is kept so the next refresh can restore it.
        intPtr = grdCta.CurrentRowIndex
        grdCta.Select(grdCta.CurrentRowIndex)
        ' Obtiene la serie seleccionada
        txtSer.Text = davCta.Item(grdCta.CurrentRowIndex).Item("aSer").ToString.Trim
        ' Obtiene la clave seleccionada
        txtCve.Text = davCta.Item(grdCta.CurrentRowIndex).Item("aCve").ToString.Trim
        ' Obtiene la serie seleccionada
        txtCta.Text = davCta.Item(grdCta.CurrentRowIndex).Item("aCta").ToString.Trim
        txtFil.Text = davCta.Item(grdCta.CurrentRowIndex).Item("aFil").ToString.Trim
        lblDes.Text = davCta.Item(grdCta.CurrentRowIndex).Item("aDes").ToString.Trim
        ' Assigning txtSer and txtCve above runs their TextChanged handlers, which look up the
        ' series and validate the key when the text fills MaxLength.
        txtFacIeps.Text = CStr(davCta.Item(grdCta.CurrentRowIndex).Item("aFacIeps"))

        ' Reads XmlCta for the series and key just copied from the row; its values replace those
        ' taken from the grid, and the fields are blank if no row exists.
        Call Proceso_clave()

        txtCta.Focus()

    End Sub

End Class
