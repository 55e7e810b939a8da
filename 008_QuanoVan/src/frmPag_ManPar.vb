' Loads, edits and saves a set of pagaré parameters that are stored as one encrypted fixed-width
' line in Prm.dat, inside the utilities folder under Program Files. On load the form finds that
' folder and fills the count combo with 00 to 60. Leer_Prm then decrypts the line and spreads its
' fields over the controls. Key handlers filter and pad what the user types, and the format code
' is checked against a matching .rpt file under Reps. The toolbar's third button calls Grabar_Prm,
' which rebuilds the same record from the controls, encrypts it, overwrites the file, and closes
' the form only if that works.
Imports System.IO

Public Class frmPag_ManPar
    Inherits System.Windows.Forms.Form


    'Variables a nivel de clase
    Dim decImp As Decimal
    Dim decPor As Decimal
    Dim intDias As Int32
    Dim intI, intMax, intK As Integer
    Dim intPagares, intNumPag As Integer
    Dim strPathCalc As String
    Dim strPf As String 'Program files
    Dim strDirSie As String = "\Contoso"
    Dim strDirUti As String = "\Utilerias Norvalia"
    Dim strDoc1 As String
    Dim strDoc2 As String
    Dim strDoc3 As String
    Dim strStaImp As String
    Dim datFec1 As Date
    Dim datFec2 As Date
    Dim datFec3 As Date
    Dim datTem As Date
    Private frmReporte As New frmPag_ImpReportes
    Private claImpTxt As New claseImporteAtexto
    Dim strPath As String
    Dim strNumPag As String
    Dim strArchivo As String
    ''' <summary>
    ''' This is a relative file name. Leer_Prm and Grabar_Prm both ChDir into strPath first, so it
    ''' resolves inside that folder.
    ''' </summary>
    Dim strPrm As String = "Prm.dat"
    Dim strMet As String
    Dim strMon As String
    Dim FuncCls As New EncDecMD5
    Dim strLinea As String
    Dim objStreamReader As StreamReader
    Dim objDesencriptado, objEncriptado As Object
    Dim objStreamWriter As StreamWriter
    ''' <summary>
    ''' These hold the fixed-width slices of the decrypted record in file order: 80, 1, 4, 5, 30, 1,
    ''' 2, 1 and 3 characters, 127 in all. Leer_Prm and Grabar_Prm must keep the same offsets.
    ''' </summary>
    Dim strEmpresa, strDlls, strMoneda, strInteres, strLugarExp, strMetodo, strPagares, strImp, strForPag As String
    ''' <summary>
    ''' This is set only after a complete write in Grabar_Prm, and the toolbar handler reads it to
    ''' decide whether to close.
    ''' </summary>
    Dim bolGrabado As Boolean

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A 64-bit processor architecture selects the x86 Program Files folder, otherwise the
        ' plain one is used. The utilities path is built from whichever is chosen.
        strPf = Environment.GetEnvironmentVariable("processor_architecture")
        If strPf = "AMD64" Then
            strPf = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = Environment.GetEnvironmentVariable("programfiles")
        End If
        strPath = strPf & strDirUti & "\Utilerias de Base de Datos SQL\"
        Call Cargar_cmbNum()
        ' This selects "01" as the default, and Leer_Prm overrides it when the file supplies a
        ' count.
        cmbNum.SelectedIndex = 1
        Call Leer_Prm()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only the button at index 2 has an action.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Beep()
                Call Grabar_Prm()
                ' If saving failed, the form stays open after the error message so the values can
                ' be corrected.
                If bolGrabado Then Me.Close()
        End Select
    End Sub

    Private Sub txtPor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPor.KeyDown
        ' On Enter or Down the text is parsed and reformatted. Anything CDec rejects becomes 0, so
        ' "abc" shows as "0.0" and "7" shows as "7.0".
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            'Convertir el valor del importe
            Try
                decPor = CDec(txtPor.Text)
            Catch ex As Exception
                decPor = 0
            End Try
            'Mostrar el importe formateado
            txtPor.Text = Format(decPor, "##0.0")
            ErrorProv.SetError(txtPor, "")
            txtLug.Focus()
        End If
    End Sub

    Private Sub txtPor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPor.KeyPress
        ' Enter, Tab and Escape are swallowed here even though they are control characters. Other
        ' control keys such as Backspace pass, as do digits, the dot and the minus sign.
        If ((e.KeyChar = ControlChars.Cr) Or (e.KeyChar = ControlChars.Tab) Or (e.KeyChar = Chr(27))) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-") Then
                Exit Sub
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtForFac_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForFac.TextChanged
        ' Validation runs only once the text reaches MaxLength. That includes text set from code,
        ' such as in Leer_Prm or by the zero padding in txtForFac_KeyDown.
        If Len(txtForFac.Text) = txtForFac.MaxLength Then
            If Valida_Formato() Then
                txtLug.Focus()
            Else
                txtForFac.Focus()
            End If
        End If
    End Sub

    Private Sub txtForFac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForFac.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            'Completar con ceros a la izquierda el folio de la factura
            If Len(txtForFac.Text) <> 0 Then
                ' The code is left-padded to three digits, so "5" becomes "005".
                txtForFac.Text = StrDup(3 - Len(txtForFac.Text), "0") & txtForFac.Text
            Else
                txtForFac.Text = "000"
            End If
        End If
    End Sub

    Private Sub txtForFac_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtForFac.KeyPress
        If ((e.KeyChar = ControlChars.Cr) Or (e.KeyChar = ControlChars.Tab) Or (e.KeyChar = Chr(27))) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                Exit Sub
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub Cargar_cmbNum()
        intI = 0
        Do
            ' This adds 61 items, "00" through "60", so each item's index equals its numeric
            ' value. Leer_Prm relies on that when it sets SelectedIndex from the stored count.
            cmbNum.Items.Add(StrDup(2 - Len(intI.ToString), "0") & intI.ToString)
            intI = intI + 1
        Loop While intI <= 60
    End Sub

    Private Sub Leer_Prm()
        ' ChDir sits outside the Try, so a failure here is not absorbed by the Catch below.
        ChDir(strPath)
        Try
            objStreamReader = New StreamReader(strPrm)
            'Lee la línea del archivo
            strLinea = objStreamReader.ReadLine()
            'Desencripta la información
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            'Convierte los valores encriptados a cadena de caracteres
            strLinea = objDesencriptado.ToString
            'El registro - desencriptado - se compone de:
            strEmpresa = Mid(strLinea, 1, 80)
            ' Mid returns an empty string for positions past the end. A short or empty line
            ' therefore leaves the trailing fields empty instead of raising an exception.
            strDlls = Mid(strLinea, 81, 1)
            strMoneda = Mid(strLinea, 82, 4)
            strInteres = Mid(strLinea, 86, 5)
            strLugarExp = Mid(strLinea, 91, 30)
            strMetodo = Mid(strLinea, 121, 1)
            strPagares = Mid(strLinea, 122, 2)
            strImp = Mid(strLinea, 124, 1)
            strForPag = Mid(strLinea, 125, 3)
            Try
                txtEmp.Text = strEmpresa.Trim
            Catch ex As Exception
                txtEmp.Text = ""
            End Try
            Try
                ' An empty or non-numeric rate throws here and falls back to 0.
                decPor = CDec(strInteres)
            Catch ex As Exception
                decPor = 0
            End Try
            txtPor.Text = Format(decPor, "##0.0")
            Try
                txtMoneda.Text = strMoneda.Trim
            Catch ex As Exception
                txtMoneda.Text = ""
            End Try
            Try
                txtLug.Text = strLugarExp.Trim
            Catch ex As Exception
                txtLug.Text = ""
            End Try
            Try
                strMet = strMetodo.Trim
            Catch ex As Exception
                strMet = "0"
            End Try
            ' Only "0" selects rad1, so an empty method field selects rad2.
            If strMet = "0" Then
                rad1.Checked = True
                rad2.Checked = False
            Else
                rad1.Checked = False
                rad2.Checked = True
            End If
            Try
                strMon = strDlls.Trim
            Catch ex As Exception
                strMon = "0"
            End Try
            If strMon = "0" Then
                chkDls.Checked = False
            Else
                chkDls.Checked = True
            End If
            Try
                strNumPag = strPagares.Trim
            Catch ex As Exception
                strNumPag = 1
            End Try
            Try
                ' An empty count fails CInt and defaults to 1.
                intNumPag = CInt(strNumPag)
            Catch ex As Exception
                intNumPag = 1
            End Try
            ' The index equals the count. A value above 60 throws, and the outer Catch then skips
            ' every field after this one.
            cmbNum.SelectedIndex = intNumPag
            Try
                strStaImp = strImp.Trim
            Catch ex As Exception
                strStaImp = "1"
            End Try
            If strStaImp = "0" Then
                chkImp.Checked = False
            Else
                chkImp.Checked = True
            End If
            Try
                strForPag = strForPag.Trim
            Catch ex As Exception
                strForPag = "000"
            End Try
            'Completar con ceros a la izquierda el formato de pagaré
            strForPag = StrDup(3 - Len(strForPag), "0") & strForPag
            txtForFac.Text = strForPag
            objStreamReader.Close()

        Catch ex As Exception
            ' Any failure, such as a missing Prm.dat, is silent and leaves the controls with
            ' whatever was set before the failure.
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try
    End Sub
    Private Sub Grabar_Prm()
        ' It is cleared first so that any exception below leaves it False.
        bolGrabado = False
        ChDir(strPath)
        Try
            ' The file is opened with append set to False, so the previous record is replaced
            ' instead of added to.
            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strPrm, False)
            If rad1.Checked = True Then
                strMet = "0"
            Else
                strMet = "1"
            End If
            If chkDls.Checked = True Then
                strMon = "1"
            Else
                strMon = "0"
            End If
            If chkImp.Checked = True Then
                strStaImp = "1"
            Else
                strStaImp = "0"
            End If
            'El registro - desencriptado - se compone de:
            strEmpresa = txtEmp.Text.Trim & StrDup(80 - Len(txtEmp.Text.Trim), " ")
            strDlls = strMon & StrDup(1 - Len(strMon), " ")
            strMoneda = txtMoneda.Text.Trim & StrDup(4 - Len(txtMoneda.Text.Trim), " ")
            strInteres = txtPor.Text.Trim & StrDup(5 - Len(txtPor.Text.Trim), " ")
            strLugarExp = txtLug.Text.Trim & StrDup(30 - Len(txtLug.Text.Trim), " ")
            strMetodo = strMet & StrDup(1 - Len(strMet), " ")
            ' The selected item is already two digits from Cargar_cmbNum. With no selection,
            ' SelectedItem is Nothing and the call throws into the Catch.
            strPagares = cmbNum.SelectedItem.ToString.Trim & StrDup(2 - Len(cmbNum.SelectedItem.ToString.Trim), " ")
            strImp = strStaImp & StrDup(1 - Len(strStaImp), " ")
            strForPag = txtForFac.Text.Trim & StrDup(3 - Len(txtForFac.Text.Trim), " ")
            Dim strCadena As String = ""
            strCadena = strCadena & strEmpresa
            strCadena = strCadena & strDlls
            strCadena = strCadena & strMoneda
            strCadena = strCadena & strInteres
            strCadena = strCadena & strLugarExp
            strCadena = strCadena & strMetodo
            strCadena = strCadena & strPagares
            strCadena = strCadena & strImp
            strCadena = strCadena & strForPag
            'Encripta la información
            objEncriptado = FuncCls.EncryptPassword(strCadena)
            objStreamWriter.WriteLine(objEncriptado.ToString)
            objStreamWriter.Close()
            bolGrabado = True
        Catch ex As Exception
            If objStreamWriter IsNot Nothing Then objStreamWriter.Close()
            MessageBox.Show("No se pudieron grabar los parámetros: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function Valida_Formato() As Boolean
        strPath = strPf & strDirUti & "\Utilerias de Base de Datos SQL\"
        ' The file name embeds the code as typed, so code "012" looks for Reps\Pagare012.rpt under
        ' strPath.
        strArchivo = strPath & "Reps\Pagare" & txtForFac.Text & ".rpt"
        If System.IO.File.Exists(strArchivo) = True Then
            ErrorProv.SetError(txtForFac, "")
        Else
            Beep()
            ErrorProv.SetError(txtForFac, "No existe el formato de pagaré")
            ' Returning False makes txtForFac_TextChanged keep the focus on the code box.
            Return False
        End If
        Return True
    End Function


End Class
