' Lets the user pick a supplier by its numeric key, shows the record read from table OpePrv, and
' saves only its e-mail, CC and group columns back. Typing into txtPrv is limited to digits, and
' Enter or Down pads the key with zeros. Once the key reaches MaxLength, TextChanged runs
' Leer_Prv, which fills the read-only fields and calls Leer_Gpo to show the group name. Grabar
' checks the group, runs the UPDATE through Proceso_Grabar and Actualiza_datos, and then resets
' the form to wait for a new key. The table-specific SQL and message sit in overridable functions,
' so a derived form reuses the same flow.
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Public Class frmMail_AltPrv
    'Control de logo
    Dim claExhibeLogo As New claseExhibeLogo
    'variables de conexión a la base de datos Ope
    Dim cnnBDOpe As New SqlConnection
    ''' <summary>
    ''' Kept apart from cnnBDOpe because Leer_Gpo runs from inside Leer_Prv while darPrv is still
    ''' open on cnnBDOpe.
    ''' </summary>
    Dim cnnBDOpeGpo As New SqlConnection
    'Carga proveedores
    Dim dapPrv As New SqlDataAdapter
    Dim cmdPrv As New SqlCommand
    Dim darPrv As SqlDataReader
    Dim dasPrv As New DataSet
    Dim strPrv As String
    'Carga Grupo
    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String
    '
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' Each lookup sets its flag to False first and turns it True only when a row was actually
    ''' read.
    ''' </summary>
    Dim bolExistePrv As Boolean
    Dim bolExisteGpo As Boolean
    Dim strEmail As String
    Private Sub frmMail_AltPrv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Carga paths de imagenes
        Carga_ParametrosImagenes()
        '
        'Iniciando objeto de control Logo
        claExhibeLogo.clase_ExhibeLogo()
        '
        'Obteniendo Imagen Logo
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        '
        Inicializar_Campos()
        ' Only the key box is left usable until a supplier is found.
        Activar_Controles(False)
        txtPrv.Enabled = True
        txtPrv.Focus()
    End Sub
    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPrv.Text) = 0 Then
                txtPrv.Focus()
            Else
                ' Left-pads to five digits, so "42" becomes "00042". The new text raises
                ' TextChanged, which looks the key up once its length equals MaxLength.
                txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") & txtPrv.Text
            End If

        End If
    End Sub
    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress
        ' Enter, Tab and Esc are swallowed here so they are not typed into the box; KeyDown still
        ' sees Enter.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            ' Digits and other control keys such as Backspace pass through; anything else is
            ' discarded.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                Return
            End If
            e.Handled = True
        End If
    End Sub
    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        ' Only a full-length key triggers the lookup, so partial typing does nothing.
        If Len(txtPrv.Text) = txtPrv.MaxLength Then
            ' Controls are enabled first; if no supplier row comes back they are switched off
            ' again and the key box is reopened.
            Activar_Controles(True)
            Leer_Prv()
            ' The key box stays locked while a found supplier is being edited; Cancelar or Grabar
            ' unlock it.
            txtPrv.Enabled = False
            If bolExistePrv = False Then
                Beep()
                ErrorProv.SetError(txtPrv, Msg_NoExiste())
                Activar_Controles(False)
                txtPrv.Enabled = True
                txtPrv.Focus()
                Return
            Else
                ErrorProv.SetError(txtPrv, "")
                txtEma.Focus()
            End If
        End If
    End Sub
    Private Sub Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancelar.Click
        Inicializar_Campos()
        Activar_Controles(False)
        txtPrv.Enabled = True
        txtPrv.Focus()
    End Sub
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) = 0 Then
                txtGpo.Focus()
            Else
                ' Same padding as the supplier key but to three digits, so "7" becomes "007".
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            End If

        End If
    End Sub
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                Return
            End If
            e.Handled = True
        End If
    End Sub
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        ' Unlike the supplier key, a missing group leaves the other controls enabled so the user
        ' can retype it.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Leer_Gpo()
            If bolExisteGpo = False Then
                Beep()
                ErrorProv.SetError(txtGpo, "No Existe el grupo")
                txtGpo.Focus()
                Return
            Else
                ErrorProv.SetError(txtGpo, "")
                txtEma.Focus()
            End If
        End If
    End Sub
    ' Menús contextuales
    'Proveedores
    Protected Overridable Sub tsmConPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmConPrv.Click
        Dim frmMail_ConPrv As New frmMail_ConPrv
        frmMail_ConPrv.ShowDialog()
        ' An empty value after the dialog closes means no supplier was chosen. Otherwise, setting
        ' the text runs the lookup through TextChanged when its length equals MaxLength.
        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = modClavePrv
        End If
    End Sub
    'Grupos
    Private Sub tsmConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmConGpo.Click
        Dim frmMail_ConGpo As New frmMail_ConGpo
        frmMail_ConGpo.ShowDialog()
        ' Same pattern as the supplier search: an empty key only returns focus.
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
    'Fin Menús contextuales
    Private Sub Grabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grabar.Click
        ' If GrupoNoExiste returns True, the save is skipped and the form is left as it is.
        If GrupoNoExiste(txtGpo, bolExisteGpo, ErrorProv) Then Return
        Proceso_Grabar()
        ' After saving, the form goes back to its starting state, waiting for a new supplier key.
        Inicializar_Campos()
        Activar_Controles(False)
        txtPrv.Enabled = True
        txtPrv.Focus()
    End Sub
    Private Sub Inicializar_Campos()
        txtPrv.Text = ""
        txtRfc.Text = ""
        txtNom.Text = ""
        txtNomCom.Text = ""
        txtEma.Text = ""
        txtCC.Text = ""
        txtGpo.Text = ""
        lblGpo.Text = ""
    End Sub
    Private Sub Activar_Controles(ByVal bolValor As Boolean)
        ' RFC and both names always stay read-only; only e-mail, CC and group follow bolValor.
        txtRfc.Enabled = False
        txtNom.Enabled = False
        txtNomCom.Enabled = False
        txtEma.Enabled = bolValor
        txtCC.Enabled = bolValor
        txtGpo.Enabled = bolValor
    End Sub
    Private Sub Leer_Prv()
        Try
            ' Reset first, so an exception or an empty result reports the supplier as missing.
            bolExistePrv = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            'Carga Proveedores
            strPrv = Sql_Leer()
            cmdPrv = New SqlCommand(strPrv, cnnBDOpe)
            ' A blank key is sent as DBNull through PreparaStr.
            cmdPrv.Parameters.AddWithValue("@Cve", PreparaStr(txtPrv.Text.Trim))
            dapPrv.SelectCommand = New SqlCommand(strPrv, cnnBDOpe)
            darPrv = cmdPrv.ExecuteReader
            If darPrv.HasRows = True Then
                If darPrv.Read = True Then
                    ' Columns are read by ordinal from SELECT *, so the table behind Sql_Leer must
                    ' keep this column order. Each read has its own Try, so a NULL or non-string
                    ' column just leaves that box empty.
                    Try
                        txtRfc.Text = darPrv.GetString(1).Trim
                    Catch ex As Exception
                        txtRfc.Text = ""
                    End Try
                    Try
                        txtNom.Text = darPrv.GetString(2).Trim
                    Catch ex As Exception
                        txtNom.Text = ""
                    End Try
                    Try
                        txtNomCom.Text = darPrv.GetString(25).Trim
                    Catch ex As Exception
                        txtNomCom.Text = ""
                    End Try
                    Try
                        txtEma.Text = darPrv.GetString(9).Trim
                    Catch ex As Exception
                        txtEma.Text = ""
                    End Try
                    Try
                        txtCC.Text = darPrv.GetString(28).Trim
                    Catch ex As Exception
                        txtCC.Text = ""
                    End Try
                    Try
                        'ojo aquí segun la estructura Grupo es el 12
                        txtGpo.Text = darPrv.GetString(12).Trim
                        ' Setting txtGpo.Text may already have run Leer_Gpo through TextChanged;
                        ' this call shows the group name whatever the text length. A NULL group
                        ' column skips the lookup, and the supplier still counts as found.
                        Leer_Gpo()
                    Catch ex As Exception
                    End Try
                    bolExistePrv = True
                End If
            End If
        Catch Err As Exception
            MessageBox.Show(Err.Message.ToString)
        Finally
            ' Runs on success and failure alike; the connection is closed each time so the next
            ' lookup can open it again.
            cmdPrv.Dispose()
            dapPrv.Dispose()
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Sub Leer_Gpo()
        Try
            bolExisteGpo = False
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            'Carga Grupo
            strGpo = "SELECT * FROM OpeGpo" & _
                        " WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            cmdGpo.Parameters.AddWithValue("@Clave", PreparaStr(txtGpo.Text.Trim))
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows = True Then
                If darGpo.Read = True Then
                    Try
                        ' Column 1 of OpeGpo is shown as the group name beside the key.
                        lblGpo.Text = darGpo.GetString(1).Trim
                    Catch ex As Exception
                        lblGpo.Text = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If
        Catch Err As Exception
            MessageBox.Show(Err.Message.ToString)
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
            strPrv = Sql_Grabar()
            dapPrv.UpdateCommand = New System.Data.SqlClient.SqlCommand(strPrv, cnnBDOpe)
            ' Actualiza_datos reads its SQL from strDatos, so the text is copied there before the
            ' call.
            strDatos = strPrv
            ' Parameter names must match those in Sql_Grabar; a blank e-mail, CC or group is
            ' written as NULL.
            Actualiza_datos(New SqlParameter("@Ema", PreparaStr(txtEma.Text.Trim)), _
                            New SqlParameter("@CC", PreparaStr(txtCC.Text.Trim)), _
                            New SqlParameter("@Gpo", PreparaStr(txtGpo.Text.Trim)), _
                            New SqlParameter("@Cve", PreparaStr(txtPrv.Text)))
            '
            Beep()

        Catch ex As Exception
        End Try
    End Sub
    Private Sub Actualiza_datos(ByVal ParamArray parParametros() As SqlParameter)
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            ' The caller's parameters are attached as given. A SqlParameter can belong to only one
            ' command, so each save builds new ones.
            cmdDatos.Parameters.AddRange(parParametros)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As Object
        'Procedimiento que prepara el valor string para ser asignado como parámetro: NULL si está vacío
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function
    Private Sub Carga_ParametrosImagenes()
        ' Load calls this before setting up the logo object; each path is the shared image folder
        ' plus a fixed file name.
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
        modSierraNet = modPathImag & "\SierraNet.png"
    End Sub
    '-------------------------------------------------------------------------------'
    '   Lo propio de los proveedores; frmMail_AltCli hereda esta forma y cambia solo esto
    '-------------------------------------------------------------------------------'
    Protected Overridable Function Msg_NoExiste() As String
        Return "No Existe el proveedor"
    End Function
    Protected Overridable Function Sql_Leer() As String
        Return "SELECT * FROM OpePrv" & _
                        " WHERE OpePrv_Cve = @Cve"
    End Function
    Protected Overridable Function Sql_Grabar() As String
        ' An override must use the parameter names @Ema, @CC, @Gpo and @Cve that Proceso_Grabar
        ' supplies.
        Return "UPDATE OpePrv SET OpePrv_Ema = @Ema" & _
                         " ,OpePrv_CC = @CC" & _
                         " ,OpePrv_Gpo = @Gpo" & _
                         " WHERE OpePrv_Cve = @Cve"
    End Function
End Class
