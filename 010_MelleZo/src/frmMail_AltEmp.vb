Imports System.Data.Sql
Imports System.Data.SqlClient
''' <summary>
''' Modifica el correo y el grupo de un empleado en NomEmp (Base de Datos de Nómina). Los grupos
''' son los de OpeGpo en la Base de Datos de Operación.
''' </summary>
Public Class frmMail_AltEmp
    'Control de logo
    Dim claExhibeLogo As New claseExhibeLogo
    'variables de conexión a la base de datos Nom y Ope
    Dim cnnBDNom As New SqlConnection
    ''' <summary>
    ''' A connection apart from cnnBDNom, because Leer_Gpo can run while Leer_Emp still holds its
    ''' reader open.
    ''' </summary>
    Dim cnnBDOpeGpo As New SqlConnection
    'Carga empleados
    Dim cmdEmp As New SqlCommand
    Dim darEmp As SqlDataReader
    Dim strEmp As String
    'Carga Grupo
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim strGpo As String
    '
    Dim strDatos As String
    ''' <summary>
    ''' Set by Leer_Emp; decides whether the editing controls stay enabled.
    ''' </summary>
    Dim bolExisteEmp As Boolean
    ''' <summary>
    ''' Set only by Leer_Gpo and passed to GrupoNoExiste before saving.
    ''' </summary>
    Dim bolExisteGpo As Boolean
    Private Sub frmMail_AltEmp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Inicializar_Campos()
        ' Until an employee is found only the key box accepts input.
        Activar_Controles(False)
        txtEmp.Enabled = True
        txtEmp.Focus()
    End Sub
    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) = 0 Then
                txtEmp.Focus()
            Else
                ' Completa la clave a 5 dígitos; al llenar MaxLength TextChanged busca al empleado.
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape characters are swallowed; only digits and control keys such as
    ''' Backspace reach the box.
    ''' </summary>
    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                Return
            End If
            e.Handled = True
        End If
    End Sub
    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If Len(txtEmp.Text) = txtEmp.MaxLength Then
            ' Controls are enabled before the lookup and disabled again below if the key is not
            ' found.
            Activar_Controles(True)
            Leer_Emp()
            ' The key is locked while its record is edited; Cancel, Grabar or a failed lookup
            ' enable it again.
            txtEmp.Enabled = False
            If bolExisteEmp = False Then
                Beep()
                ErrorProv.SetError(txtEmp, "No Existe el empleado")
                Activar_Controles(False)
                txtEmp.Enabled = True
                txtEmp.Focus()
                Return
            Else
                ErrorProv.SetError(txtEmp, "")
                txtEma.Focus()
            End If
        End If
    End Sub
    Private Sub Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancelar.Click
        ' Cancel clears every field, including the group, and locks editing again.
        Inicializar_Campos()
        Activar_Controles(False)
        txtEmp.Enabled = True
        txtEmp.Focus()
    End Sub
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) = 0 Then
                txtGpo.Focus()
            Else
                ' Pads to a fixed 3 digits, e.g. "4" becomes "004"; TextChanged looks it up once
                ' the length reaches MaxLength.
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
        ' Also runs when Leer_Emp loads a full-length group key, so a stored group is checked and
        ' its name shown as soon as the employee is read.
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
    'Empleados
    Private Sub tsmConEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmConEmp.Click
        Dim frmMail_ConEmp As New frmMail_ConEmp
        frmMail_ConEmp.ShowDialog()
        ' frmMail_ConEmp leaves its pick in modClaveEmp; empty means nothing was chosen, otherwise
        ' setting the text runs the employee lookup.
        If modClaveEmp = "" Then
            txtEmp.Focus()
        Else
            txtEmp.Text = modClaveEmp
        End If
    End Sub
    'Grupos
    Private Sub tsmConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmConGpo.Click
        Dim frmMail_ConGpo As New frmMail_ConGpo
        frmMail_ConGpo.ShowDialog()
        ' Same convention with modClaveGpo for groups.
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
        ' Saving stops when GrupoNoExiste reports True for the group key and its lookup flag.
        If GrupoNoExiste(txtGpo, bolExisteGpo, ErrorProv) Then Return
        Proceso_Grabar()
        ' After saving the form returns to the empty state with only the key box enabled.
        Inicializar_Campos()
        Activar_Controles(False)
        txtEmp.Enabled = True
        txtEmp.Focus()
    End Sub
    Private Sub Inicializar_Campos()
        txtEmp.Text = ""
        txtRfc.Text = ""
        txtNom.Text = ""
        txtEma.Text = ""
        txtGpo.Text = ""
        lblGpo.Text = ""
    End Sub
    Private Sub Activar_Controles(ByVal bolValor As Boolean)
        ' RFC and name belong to Nómina and stay disabled; only e-mail and group follow bolValor.
        txtRfc.Enabled = False
        txtNom.Enabled = False
        txtEma.Enabled = bolValor
        txtGpo.Enabled = bolValor
    End Sub
    Private Sub Leer_Emp()
        Try
            ' Reset first so a failed query or a missing row reports not found.
            bolExisteEmp = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT NomEmp_Rfc, NomEmp_Nom, NomEmp_ApePat, NomEmp_ApeMat, NomEmp_Ema, NomEmp_Gpo FROM NomEmp" & _
                        " WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlCommand(strEmp, cnnBDNom)
            ' The key passes through PreparaStr, as does every parameter value this form sends.
            cmdEmp.Parameters.AddWithValue("@Cve", PreparaStr(txtEmp.Text.Trim))
            darEmp = cmdEmp.ExecuteReader
            If darEmp.Read = True Then
                txtRfc.Text = Leer_Campo(0)
                ' Nombre completo: nombre, apellido paterno y materno.
                txtNom.Text = (Leer_Campo(1) & " " & Leer_Campo(2) & " " & Leer_Campo(3)).Trim
                txtEma.Text = Leer_Campo(4)
                ' Setting the group key may raise txtGpo_TextChanged and run Leer_Gpo while darEmp
                ' is still open.
                txtGpo.Text = Leer_Campo(5)
                bolExisteEmp = True
            End If
        Catch Err As Exception
            MessageBox.Show(Err.Message.ToString)
        Finally
            cmdEmp.Dispose()
            If darEmp IsNot Nothing Then darEmp.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    Private Function Leer_Campo(ByVal intCol As Integer) As String
        ' Null columns read as empty text and the rest are trimmed; only valid while darEmp is
        ' open inside Leer_Emp.
        If darEmp.IsDBNull(intCol) Then Return ""
        Return darEmp.GetString(intCol).Trim
    End Function
    ''' <summary>
    ''' Looks the group up by its padded key and shows its name in lblGpo.
    ''' </summary>
    Private Sub Leer_Gpo()
        Try
            bolExisteGpo = False
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            ' Groups live in the Operación database even though employees are in Nómina.
            strGpo = "SELECT * FROM OpeGpo" & _
                        " WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            cmdGpo.Parameters.AddWithValue("@Clave", PreparaStr(txtGpo.Text.Trim))
            darGpo = cmdGpo.ExecuteReader
            If darGpo.Read = True Then
                Try
                    ' Column 1 of SELECT *; if it is null or not text the label stays empty but
                    ' the group still counts as found.
                    lblGpo.Text = darGpo.GetString(1).Trim
                Catch ex As Exception
                    lblGpo.Text = ""
                End Try
                bolExisteGpo = True
            End If
        Catch Err As Exception
            MessageBox.Show(Err.Message.ToString)
        Finally
            cmdGpo.Dispose()
            ' darGpo is Nothing only when no call has yet reached ExecuteReader.
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
    End Sub
    Private Sub Proceso_Grabar()
        ' Sólo se escriben correo y grupo; los demás datos son de Nómina.
        strDatos = "UPDATE NomEmp SET NomEmp_Ema = @Ema" & _
                     " ,NomEmp_Gpo = @Gpo" & _
                     " WHERE NomEmp_Cve = @Cve"
        ' The key box was disabled after a successful lookup, so its text is the key that was
        ' read.
        Actualiza_datos(modstrcnnBDNom, strDatos, New SqlParameter("@Ema", PreparaStr(txtEma.Text.Trim)), _
                        New SqlParameter("@Gpo", PreparaStr(txtGpo.Text.Trim)), _
                        New SqlParameter("@Cve", PreparaStr(txtEmp.Text)))
        Beep()
    End Sub
End Class
