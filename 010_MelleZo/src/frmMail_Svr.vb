Imports System.Data.SqlClient
''' <summary>
''' Servidor de correo saliente: guarda en OpePrm (clave '0001', columnas 94 a 102) lo que
''' chkUno.Leer_Parametros lee al iniciar y al cerrar esta forma.
''' </summary>
Public Class frmMail_Svr
    'Control de logo
    Dim claExhibeLogo As New claseExhibeLogo
    'variables de conexión a la base de datos Ope
    Dim cnnBDOpe As New SqlConnection
    Dim cmdPrm As New SqlCommand
    ''' <summary>
    ''' Kept as a field so Leer_Campo can read the current row of Leer_Prm's query by ordinal.
    ''' </summary>
    Dim darPrm As SqlDataReader
    Dim strPrm As String
    Dim strDatos As String
    ''' <summary>
    ''' Key of the one OpePrm row this form reads and rewrites.
    ''' </summary>
    Dim strClavePrm As String = "0001"

    ''' <summary>
    ''' Loads the stored settings before any edit, then gives the server list the focus.
    ''' </summary>
    Private Sub frmMail_Svr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Leer_Prm()
        cmbSvr.Focus()
    End Sub

    ''' <summary>
    ''' Los servidores conocidos llenan servidor, puerto y seguridad como en chkUno; el 5 (Smtp) se
    ''' captura.
    ''' </summary>
    Private Sub cmbSvr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSvr.SelectedIndexChanged
        ' Index -1 or 5 matches no case and leaves the three boxes as they are, so a captured
        ' server is not overwritten.
        Select Case cmbSvr.SelectedIndex
            Case 0
                txtServidor.Text = "smtp.live.com" : txtPuerto.Text = "587" : cmbSsl.SelectedIndex = 0
            Case 1
                txtServidor.Text = "smtp.gmail.com" : txtPuerto.Text = "587" : cmbSsl.SelectedIndex = 0
            Case 2
                txtServidor.Text = "smtp.mail.yahoo.com" : txtPuerto.Text = "587" : cmbSsl.SelectedIndex = 1
            Case 3
                txtServidor.Text = "smtp.prodigy.net.mx" : txtPuerto.Text = "587" : cmbSsl.SelectedIndex = 1
            Case 4
                txtServidor.Text = "mail.proveedor.example" : txtPuerto.Text = "26" : cmbSsl.SelectedIndex = 1
        End Select
    End Sub

    Private Sub txtPuerto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPuerto.KeyPress
        ' Only digits and control keys such as Backspace reach the port box.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then Return
        e.Handled = True
    End Sub

    Private Sub Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancelar.Click
        ' Cancel discards edits by reloading the stored row.
        Leer_Prm()
        cmbSvr.Focus()
    End Sub

    Private Sub Grabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grabar.Click
        ' Both password boxes are compared trimmed. On a mismatch nothing is saved and the form
        ' stays open.
        If txtPsw1.Text.Trim <> txtPsw2.Text.Trim Then
            ErrorProv.SetError(txtPsw2, "El password del emisor es diferente")
            txtPsw2.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtPsw2, "")
        Proceso_Grabar()
        Me.Close()
    End Sub

    Private Sub Leer_Prm()
        Try
            ' The connection string is reassigned on every call because the Finally block disposes
            ' the shared connection.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT OpePrm_SvrSmtp, OpePrm_CveSmtp, OpePrm_SegSmtp, OpePrm_PtoSmtp, OpePrm_DeEmi, OpePrm_PswEmi, OpePrm_AsuEmi, OpePrm_MsgEmi, OpePrm_Copia" & _
                     " FROM OpePrm WHERE OpePrm_Cve = @Cve"
            cmdPrm = New SqlCommand(strPrm, cnnBDOpe)
            cmdPrm.Parameters.AddWithValue("@Cve", strClavePrm)
            darPrm = cmdPrm.ExecuteReader
            ' With no row for the key, the controls keep their current contents.
            If darPrm.Read Then
                ' El índice fija primero los valores del servidor conocido; los guardados quedan
                ' encima.
                cmbSvr.SelectedIndex = Val(Leer_Campo(1))
                ' Val turns an empty stored index into 0, so the first known server is selected
                ' before the saved server name replaces it.
                txtServidor.Text = Leer_Campo(0)
                ' Fields are read by ordinal in SELECT order: 0 server, 1 list index, 2 security,
                ' 3 port, then sender, password, subject, message and copy, so reordering the
                ' SELECT shifts every box. A security value of "1" selects index 1; anything else,
                ' including NULL, selects 0.
                cmbSsl.SelectedIndex = IIf(Leer_Campo(2) = "1", 1, 0)
                txtPuerto.Text = Leer_Campo(3)
                txtDe.Text = Leer_Campo(4)
                ' Both boxes get the stored password, so Grabar's comparison passes until one of
                ' them is edited.
                txtPsw1.Text = Leer_Campo(5)
                txtPsw2.Text = Leer_Campo(5)
                txtAsunto.Text = Leer_Campo(6)
                txtMensaje.Text = Leer_Campo(7)
                txtCopia.Text = Leer_Campo(8)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPrm.Dispose()
            If darPrm IsNot Nothing Then darPrm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Function Leer_Campo(ByVal intCol As Integer) As String
        ' NULL reads as an empty string, and other values are trimmed.
        If darPrm.IsDBNull(intCol) Then Return ""
        Return darPrm.GetString(intCol).Trim
    End Function

    ''' <summary>
    ''' Rewrites every column of the existing row. With no row for the key, the UPDATE changes
    ''' nothing and no row is added.
    ''' </summary>
    Private Sub Proceso_Grabar()
        strDatos = "UPDATE OpePrm SET OpePrm_SvrSmtp = @Svr" & _
                   " ,OpePrm_CveSmtp = @CveSmtp" & _
                   " ,OpePrm_SegSmtp = @Seg" & _
                   " ,OpePrm_PtoSmtp = @Pto" & _
                   " ,OpePrm_DeEmi = @De" & _
                   " ,OpePrm_PswEmi = @Psw" & _
                   " ,OpePrm_AsuEmi = @Asu" & _
                   " ,OpePrm_MsgEmi = @Msg" & _
                   " ,OpePrm_Copia = @Copia" & _
                   " WHERE OpePrm_Cve = @Cve"
        ' PreparaStr turns a blank box into NULL, which Leer_Campo reads back as "". With no
        ' server chosen (index -1), "0" is stored and Leer_Prm later selects index 0. Security
        ' stores "1" only for index 1.
        Actualiza_datos(modstrcnnBDOpe, strDatos, New SqlParameter("@Svr", PreparaStr(txtServidor.Text)), _
                        New SqlParameter("@CveSmtp", IIf(cmbSvr.SelectedIndex < 0, "0", cmbSvr.SelectedIndex.ToString)), _
                        New SqlParameter("@Seg", IIf(cmbSsl.SelectedIndex = 1, "1", "0")), _
                        New SqlParameter("@Pto", PreparaStr(txtPuerto.Text)), _
                        New SqlParameter("@De", PreparaStr(txtDe.Text)), _
                        New SqlParameter("@Psw", PreparaStr(txtPsw1.Text)), _
                        New SqlParameter("@Asu", PreparaStr(txtAsunto.Text)), _
                        New SqlParameter("@Msg", PreparaStr(txtMensaje.Text)), _
                        New SqlParameter("@Copia", PreparaStr(txtCopia.Text)), _
                        New SqlParameter("@Cve", strClavePrm))
        Beep()
    End Sub
End Class
