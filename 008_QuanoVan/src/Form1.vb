' Prints batches of promissory notes and their guarantor backs through a report dialog, after a
' startup gate that needs a readable ss.dat and a plausible system date. Form1_Load installs
' helpers and reads ss.dat into module-level values through Leer_SsDat. It then loads saved
' defaults from Prm.dat with Leer_Prm, first creating the file with Crear_PrmDat when it is
' absent. The toolbar handler copies form fields into module-level mod* values, saves defaults
' through Grabar_Prm, and opens frmReporte once per group of up to three notes. Key and
' value-changed handlers keep the amount, day count, due date and amount-in-words in step, and
' Activar_Imprimir enables or disables the two print buttons; Prm.dat and ss.dat each hold one
' encrypted line of fixed-width fields cut out by position.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Public Class Form1
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()
        'Llamada requerida por el Diseñador de Windows Forms
        InitializeComponent()
    End Sub

#End Region
#Region " Declaraciones "
    ''' <summary>
    ''' Note amount; zero keeps the front-print button disabled in Activar_Imprimir, and it is reset
    ''' to zero on load and on clear.
    ''' </summary>
    Dim decImp As Decimal
    ''' <summary>
    ''' Late-interest percentage parsed from txtPor or Prm.dat; it is copied to modMoratorio when
    ''' printing.
    ''' </summary>
    Dim decPor As Decimal
    ''' <summary>
    ''' Days between the issue date and the due date; in day mode (rad2) it is also the spacing
    ''' between consecutive notes.
    ''' </summary>
    Dim intDias As Integer
    ''' <summary>
    ''' Shared loop counters: Cargar_cmbNum and both print loops reuse intI. intMax takes
    ''' cmbNum.SelectedIndex, which equals the note count because item n shows the number n.
    ''' </summary>
    Dim intI As Integer
    Dim intMax As Integer
    Dim intK As Integer
    Dim intNumPag As Integer
    Dim strPathCalc As String
    Dim strPf As String
    Dim strDoc1 As String
    Dim strDoc2 As String
    Dim strDoc3 As String
    Dim strNumPag As String
    ''' <summary>
    ''' "1" or "0" taken from chkImp; the back-print path reuses whatever the last front print or
    ''' Leer_Prm left here.
    ''' </summary>
    Dim strStaImp As String
    Dim strArchivo As String
    Dim datFec1 As Date
    Dim datFec2 As Date
    Dim datFec3 As Date
    Dim datTem As Date
    Dim strDirSie As String = "\Sistemas NORVALIA"
    Dim strDirUti As String = "\Utilerias Norvalia"
    Dim frmReporte As New frmPag_ImpReportes
    Dim claImpTxt As New claseImporteAtexto
    Dim strPath As String
    Dim strPrm As String = "Prm.dat"
    Dim strMet As String
    Dim strMon As String
    Dim Respuesta As Object
    Dim ActualizaSsDat As New dllActualizaSsDat.claActSsDat
    ''' <summary>
    ''' First two characters of the current directory, e.g. "C:" from C:\work, plus a fixed folder;
    ''' Form1_Load skips the single-instance check when a marker file exists there.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir, 1, 2) + "\NorvaliaDocs"
    Dim strDirUtiSql As String = "\Utilerias Norvalia\Utilerias de Base de Datos SQL\"
    Dim winDir As String
    Dim strVerSO As String
    Dim claInstServSie As New claseInstServSierra
    Dim strPathSsDat As String
    '-----------------
    Private FuncCls As New EncDecMD5
    Dim strLinea As String
    ''' <summary>
    ''' Reader and writer are fields shared by Leer_Prm, Leer_SsDat, Grabar_Prm and Crear_PrmDat, so
    ''' each Catch closes whichever instance was last assigned.
    ''' </summary>
    Dim objStreamReader As System.IO.StreamReader
    Dim objDesencriptado As Object
    '-----------------------------------------------------------
    Dim objEncriptado As Object
    Dim objStreamWriter As System.IO.StreamWriter
    ''' <summary>
    ''' Fixed-width fields of the Prm.dat record; widths 80, 1, 4, 5, 30, 1, 2, 1 and 3 give 127
    ''' characters, starting at positions 1, 81, 82, 86, 91, 121, 122, 124 and 125.
    ''' </summary>
    Dim strEmpresa As String
    Dim strDlls As String
    Dim strMoneda As String
    Dim strInteres As String
    Dim strLugarExp As String
    Dim strMetodo As String
    Dim strPagares As String
    Dim strImp As String
    Dim strForPag As String
    ''' <summary>
    ''' Reused by Leer_SsDat to hold the full path of ss.dat.
    ''' </summary>
    Dim strVerSft As String
#End Region
#Region " Main "

    ''' <summary>
    ''' Entry point runs the My.Forms default instance of this form on an STA thread, as Windows
    ''' Forms requires.
    ''' </summary>
    <System.STAThread()> _
    Shared Sub Main()
        System.Windows.Forms.Application.Run(My.Forms.Form1)
    End Sub
#End Region
#Region " Load Form "
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-----------------Permitir una sola instancia en ejecución------------------
        If Not (IO.File.Exists(strPathDocs + "\norvalia.txt")) Then
            If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
                Beep()
                MessageBox.Show("Este sistema ya está en ejecución...", "Correo Electrónico NORVALIA", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
        End If
        '----------------Instalar servicio --------------------------------
        winDir = Environment.GetEnvironmentVariable("windir")
        strVerSO = Environment.OSVersion.Version.Major()
        strPf = Environment.GetEnvironmentVariable("processor_architecture")
        ' On 64-bit Windows the 32-bit Program Files folder is used, so every path later built
        ' from strPf points there.
        If strPf = "AMD64" Then
            strPf = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = Environment.GetEnvironmentVariable("programfiles")
        End If
        claInstServSie.Instalar_ServicioSierra()
        mPathUrl = "http://" + mSvr
        ActualizaSsDat.Instalar_SsDat()
        Leer_SsDat()
        ' Leer_SsDat swallows its own read errors, so the file's existence and a non-empty user
        ' field are both checked here; either failing closes the form.
        strPathSsDat = strPf + strDirUtiSql + "ss.dat"
        If Not (IO.File.Exists(strPathSsDat)) Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" + Chr(13) + "Comuniquese a Norvalia...", "No autorizado", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        If mPswUsr = "" Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" + Chr(13) + "Comuniquese a Norvalia...", "No autorizado", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        ' mFecVal is the ninth 10-character field of ss.dat. If it cannot be parsed the check
        ' falls back to today and passes; a system date earlier than the stored date closes the
        ' form.
        Dim datFecVal As Date
        Try
            datFecVal = CDate(mFecVal)
        Catch myerror As Exception
            datFecVal = Today.Date
        End Try
        If Today.Date < datFecVal Then
            Beep()
            MessageBox.Show("La fecha de su computadora es incorrecta..." + Chr(13) + "Comuniquese a Norvalia...", "No autorizado", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        '---------------------------------------------------------------------------------------
        strPath = strPf + strDirUti + "\Utilerias de Base de Datos SQL\"
        '------------------------------------------------------------------
        Cargar_cmbNum()
        ' Index 1 selects "01"; Leer_Prm later replaces it with the saved count.
        cmbNum.SelectedIndex = 1
        '---------------------------------------------------------------
        If Not (IO.File.Exists(strPath + strPrm)) Then
            Crear_PrmDat()
        End If
        Leer_Prm()
        ' The amount starts at zero, which leaves the front-print button disabled until an amount
        ' is committed.
        decImp = 0.0
        Activar_Imprimir()
        txtCli.Focus()
    End Sub
#End Region
#Region " ToolBar Click "
    ''' <summary>
    ''' Button indexes 2, 4, 6, 8, 10 and 12 select front print, back print, calculator, clear,
    ''' parameters and about.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Pagar e
                ' datTem is used only in the confirmation text and matches the first note's due
                ' date in the loop below: one month after dtpVen in month mode, or dtpVen plus
                ' intDias days otherwise.
                If rad1.Checked Then
                    datTem = dtpVen.Value.Date.AddMonths(1)
                Else
                    datTem = dtpVen.Value.Date.AddDays(intDias)
                End If
                Respuesta = MessageBox.Show(("Esta solicitando imprimir: " & Chr(13) & cmbNum.SelectedItem & " pagarés de " & txtImp.Text.Trim & Chr(13) & _
                                             "Iniciando el " & datTem.ToShortDateString & Chr(13) & "Confirmar..."), "Parte de enfrente del pagaré...", MessageBoxButtons.YesNo, _
                                             MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                ' Comparing the DialogResult with MsgBoxResult.Yes works because both enums give
                ' Yes the value 6.
                If Respuesta = MsgBoxResult.Yes Then
                    ' Defaults are saved before printing, so the current company, rate, count,
                    ' format and options carry over into Prm.dat.
                    Grabar_Prm()
                    Cursor.Current = Cursors.WaitCursor
                    If chkImp.Checked Then
                        strStaImp = "1"
                    Else
                        strStaImp = "0"
                    End If
                    modImp = strStaImp
                    modNomEmp = txtEmp.Text.Trim
                    modLugExp = txtLug.Text.Trim
                    modMoneda = txtMoneda.Text.Trim
                    ModContrato = txtCto.Text.Trim
                    modFec = dtpFec.Value
                    modImporte = decImp
                    modTexto = txtTexto.Text.Trim
                    modMoratorio = decPor
                    modDocs = cmbNum.SelectedItem
                    modFirma = txtFir.Text.Trim
                    modForPag = txtForFac.Text.Trim
                    modNom = txtCli.Text.Trim
                    modDom = txtDom.Text.Trim
                    modCol = txtCol.Text.Trim
                    modCiu = txtCiu.Text.Trim
                    ' modRep = 2 marks the front side; the guarantor path sets 3.
                    modRep = 2
                    intI = 1
                    intMax = cmbNum.SelectedIndex
                    modNumPag = intMax
                    ModDoc1 = ""
                    modDoc2 = ""
                    modDoc3 = ""
                    ' Notes are grouped three per dialog: each pass fills slots 1 to 3 with
                    ' consecutive note numbers and due dates, then shows frmReporte once. For 7
                    ' notes (intMax = 7) the passes cover 1-3, 4-6 and 7, so three dialogs open,
                    ' the last with slots 2 and 3 blank and their dates Nothing.
                    While intI <= intMax
                        modDoc2 = ""
                        modDoc3 = ""
                        modFecVen2 = Nothing
                        modFecVen3 = Nothing
                        If intI <= intMax Then
                            If rad1.Checked Then
                                ' Note n falls due n months after dtpVen in month mode, or n times
                                ' intDias days after it in day mode; with intDias = 30, note 2 is
                                ' dtpVen plus 60 days.
                                modFecVen1 = dtpVen.Value.Date.AddMonths(intI)
                            Else
                                modFecVen1 = dtpVen.Value.Date.AddDays(intI * intDias)
                            End If
                            ' Labels read "n / total" with the zero-padded combo text, e.g. "2 /
                            ' 07".
                            ModDoc1 = intI.ToString & " / " & modDocs
                            intI = intI + 1
                            If intI <= intMax Then
                                If rad1.Checked Then
                                    modFecVen2 = dtpVen.Value.Date.AddMonths(intI)
                                Else
                                    modFecVen2 = dtpVen.Value.Date.AddDays(intI * intDias)
                                End If
                                modDoc2 = intI.ToString & " / " & modDocs
                                intI = intI + 1
                                If intI <= intMax Then
                                    If rad1.Checked Then
                                        modFecVen3 = dtpVen.Value.Date.AddMonths(intI)
                                    Else
                                        modFecVen3 = dtpVen.Value.Date.AddDays(intI * intDias)
                                    End If
                                    modDoc3 = intI.ToString & " / " & modDocs
                                    frmReporte.ShowDialog()
                                    intI = intI + 1
                                Else
                                    frmReporte.ShowDialog()
                                    intI = intI + 1
                                End If
                            Else
                                frmReporte.ShowDialog()
                                intI = intI + 1
                            End If
                        End If
                    End While
                    ' The fronts are done; the user must turn the sheets over before running the
                    ' guarantor print.
                    MessageBox.Show("Voltee los pagarés, e imprima la información de los avales", "Parte de atrás del pagaré...", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Cursor.Current = Cursors.Default
                    txtCli.Focus()
                End If
            ' Uses the same grouping as the front, one dialog per three notes, so the backs line
            ' up with the fronts; for 7 notes it also opens three dialogs. No per-note values
            ' change between these dialogs.
            Case 4 ' Aval
                Respuesta = MessageBox.Show("Esta solicitando imprimir el aval de " & Chr(13) & cmbNum.SelectedItem & " pagarés." & Chr(13) & _
                                            "Confirmar...", "Parte de atras del pagaré...", MessageBoxButtons.YesNo, _
                                            MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                If Respuesta = MsgBoxResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor
                    ' strStaImp holds the value set by the last front print or by Leer_Prm.
                    modImp = strStaImp
                    modAv1 = txtAv1.Text.Trim
                    modDom1 = txtDomAv1.Text.Trim
                    modCol1 = txtColAv1.Text.Trim
                    modCiu1 = txtCiuAv1.Text.Trim
                    modAv2 = txtAv2.Text.Trim
                    modDom2 = txtDomAv2.Text.Trim
                    modCol2 = txtColAv2.Text.Trim
                    modCiu2 = txtCiuAv2.Text.Trim
                    modRep = 3
                    intI = 1
                    intMax = cmbNum.SelectedIndex
                    While intI <= intMax
                        If intI <= intMax Then
                            intI = intI + 1
                            If intI <= intMax Then
                                intI = intI + 1
                                If intI <= intMax Then
                                    frmReporte.ShowDialog()
                                    intI = intI + 1
                                Else
                                    frmReporte.ShowDialog()
                                    intI = intI + 1
                                End If
                            Else
                                frmReporte.ShowDialog()
                                intI = intI + 1
                            End If
                        End If
                    End While
                    Cursor.Current = Cursors.Default
                    txtCli.Focus()
                End If
            Case 6 ' Calc
                ' The calculator is looked for in the utilities folder; a failed launch only shows
                ' the exception message.
                strPathCalc = strPf + strDirUti + "\Utilerias de Base de Datos SQL\Calc.exe"
                Try
                    Process.Start(strPathCalc)
                Catch myerror As Exception
                    MessageBox.Show(myerror.Message.ToString, "Error", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Clears the contract, client and guarantor fields and the amount, rebuilds the
            ' amount-in-words text for zero, and disables both print buttons through
            ' Activar_Imprimir. Company, rate, place and format fields are kept.
            Case 8 ' Limpiar
                txtCli.Text = ""
                txtDom.Text = ""
                txtCol.Text = ""
                txtCiu.Text = ""
                txtFir.Text = ""
                txtAv1.Text = ""
                txtDomAv1.Text = ""
                txtColAv1.Text = ""
                txtCiuAv1.Text = ""
                txtAv2.Text = ""
                txtDomAv2.Text = ""
                txtColAv2.Text = ""
                txtCiuAv2.Text = ""
                decImp = 0.0
                txtImp.Text = Format(decImp, "#,##0.00")
                ErrorProv.SetError(txtImp, "")
                Leer_Texto()
                Activar_Imprimir()
                txtCto.Text = ""
                txtCli.Focus()
            ' Prm.dat is re-read after the parameters dialog closes so the form shows the stored
            ' values; exceptions from either step are discarded.
            Case 10 ' Parámetros
                Cursor.Current = Cursors.WaitCursor
                Try
                    Dim LaPantalla As New frmPag_ManPar()
                    LaPantalla.ShowDialog()
                    Leer_Prm()
                Catch myerror As Exception

                End Try
                Cursor.Current = Cursors.Default
            ' Exceptions from the about dialog are discarded.
            Case 12 ' Informacion
                Cursor.Current = Cursors.WaitCursor
                Try
                    Dim LaPantalla As New frmAcercaDe()
                    LaPantalla.ShowDialog()
                Catch myerror As Exception

                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub
#End Region
#Region " Miscelaneos "
    ''' <summary>
    ''' Enter or Down commits the amount. Val stops at the first character it cannot read, so
    ''' "1,500.00" counts as 1 and passes the zero check, then CDec parses the whole text under the
    ''' current culture; a CDec failure leaves zero. Formatting turns 1500 into "1,500.00".
    ''' </summary>
    Private Sub txtImp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Val(txtImp.Text) = 0.0 Then
                Beep()
                ErrorProv.SetError(txtImp, "Debe ser diferente de cero")
                txtImp.Focus()
            Else
                Try
                    decImp = CDec(txtImp.Text)
                Catch myerror As Exception
                    decImp = 0.0
                End Try
                txtImp.Text = Format(decImp, "#,##0.00")
                ErrorProv.SetError(txtImp, "")
                ' Words are rebuilt before the buttons are re-evaluated so both reflect the new
                ' amount.
                Leer_Texto()
                Activar_Imprimir()
                dtpFec.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are marked handled so the box does not act on them; otherwise only
    ''' digits, control keys, '.' and '-' get through.
    ''' </summary>
    Private Sub txtImp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' decImp changes only in KeyDown, so leaving the box without Enter or Down keeps the
    ''' previously committed amount for the button state.
    ''' </summary>
    Private Sub txtImp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImp.LostFocus
        Activar_Imprimir()
    End Sub
    ''' <summary>
    ''' An unparseable rate becomes 0; the format "##0.0" turns 2 into "2.0", which fits the
    ''' 5-character Prm.dat field for non-negative values up to 999.9.
    ''' </summary>
    Private Sub txtPor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPor.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decPor = CDec(txtPor.Text)
            Catch myerror As Exception
                decPor = 0.0
            End Try
            txtPor.Text = Format(decPor, "##0.0")
            ErrorProv.SetError(txtPor, "")
            txtLug.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Switching currency re-renders the amount-in-words text.
    ''' </summary>
    Private Sub chkDls_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDls.CheckedChanged
        Leer_Texto()
    End Sub
    Private Sub txtPor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPor.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moving the issue date shifts the due date so the day count stays the same. Setting dtpVen
    ''' raises dtpVen_ValueChanged, which recomputes intDias from the new pair; with intDias of zero
    ''' or less the due date becomes the issue date.
    ''' </summary>
    Private Sub dtpFec_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        If intDias > 0 Then
            dtpVen.Value = CDate(dtpFec.Value.Date.AddDays(intDias).ToShortDateString)
        Else
            dtpVen.Value = CDate(dtpFec.Value.ToShortDateString)
        End If
        Try
            intDias = DateDiff(DateInterval.Day, dtpFec.Value.Date, dtpVen.Value.Date)
        Catch myerror As Exception
            intDias = 0
        End Try
        txtDias.Text = intDias.ToString
        txtDias.Focus()
    End Sub
    ''' <summary>
    ''' DateDiff counts calendar days from issue to due date; a due date before the issue date gives
    ''' a negative count.
    ''' </summary>
    Private Sub dtpVen_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpVen.ValueChanged
        Try
            intDias = DateDiff(DateInterval.Day, dtpFec.Value.Date, dtpVen.Value.Date)
        Catch myerror As Exception
            intDias = 0
        End Try
        txtDias.Text = intDias.ToString
        txtDias.Focus()
    End Sub
    ''' <summary>
    ''' Typed days set the due date relative to today, not to dtpFec; zero, negative or unparseable
    ''' input sets it to today. Setting dtpVen then recomputes intDias from dtpFec, so txtDias ends
    ''' up showing the difference from the issue date.
    ''' </summary>
    Private Sub txtDias_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                intDias = CInt(txtDias.Text)
            Catch myerror As Exception
                intDias = 0
            End Try
            If intDias > 0 Then
                dtpVen.Value = CDate(Today.AddDays(intDias).ToShortDateString)
            Else
                dtpVen.Value = CDate(Today.ToShortDateString)
            End If
            txtCto.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Only digits and control keys pass, so no sign or decimal point can be typed.
    ''' </summary>
    Private Sub txtDias_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDias.KeyPress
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
    ''' Up or Escape sends focus back to the amount box.
    ''' </summary>
    Private Sub txtDias_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtImp.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Only the first guarantor's name decides whether the back-print button is enabled.
    ''' </summary>
    Private Sub txtAv1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAv1.TextChanged
        Activar_Imprimir()
    End Sub
    Private Sub txtAv2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAv2.TextChanged
        Activar_Imprimir()
    End Sub
    ''' <summary>
    ''' Once the format code reaches MaxLength it is checked against an existing report file; on
    ''' success focus moves on, otherwise it stays here with the error shown.
    ''' </summary>
    Private Sub txtForFac_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForFac.TextChanged
        If Len(txtForFac.Text) = txtForFac.MaxLength Then
            If Valida_Formato() Then
                txtLug.Focus()
            Else
                txtForFac.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down left-pads the code to three digits with zeros, so "7" becomes "007" and an
    ''' empty box becomes "000".
    ''' </summary>
    Private Sub txtForFac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForFac.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtForFac.Text) <> 0 Then
                txtForFac.Text = StrDup(3 - Len(txtForFac.Text), "0") + txtForFac.Text
            Else
                txtForFac.Text = "000"
            End If
            txtLug.Focus()
        End If
    End Sub
    Private Sub txtForFac_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtForFac.KeyPress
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
    ''' Fills 61 items "00" to "60", so SelectedIndex equals the number shown; Leer_Prm relies on
    ''' this to set the index straight from the saved count.
    ''' </summary>
    Private Sub Cargar_cmbNum()
        intI = 0
        While intI <= 60
            cmbNum.Items.Add(StrDup(2 - Len(intI.ToString), "0") + intI.ToString)
            intI = intI + 1
        End While
    End Sub
    ''' <summary>
    ''' Changes the process's current directory to strPath so the relative name Prm.dat resolves
    ''' there. The decrypted line is cut by the same widths Grabar_Prm writes; Mid returns shorter
    ''' or empty strings when the line is short.
    ''' </summary>
    Private Sub Leer_Prm()
        ChDir(strPath)
        Try
            objStreamReader = New System.IO.StreamReader(strPrm)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString()
            strEmpresa = Mid(strLinea, 1, 80)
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
            Catch myerror As Exception
                txtEmp.Text = ""
            End Try
            Try
                decPor = CDec(strInteres)
            Catch myerror As Exception
                decPor = 0.0
            End Try
            txtPor.Text = Format(decPor, "##0.0")
            Try
                txtMoneda.Text = strMoneda.Trim
            Catch myerror As Exception
                txtMoneda.Text = ""
            End Try
            Try
                txtLug.Text = strLugarExp.Trim
            Catch myerror As Exception
                txtLug.Text = ""
            End Try
            Try
                strMet = strMetodo.Trim
            Catch myerror As Exception
                strMet = "0"
            End Try
            ' Method "0" selects month mode (rad1); any other value, empty included, selects day
            ' mode.
            If strMet = "0" Then
                rad1.Checked = True
                rad2.Checked = False
            Else
                rad1.Checked = False
                rad2.Checked = True
            End If
            Try
                strMon = strDlls.Trim
            Catch myerror As Exception
                strMon = "0"
            End Try
            ' Any value other than "0", empty included, checks the dollars box.
            If strMon = "0" Then
                chkDls.Checked = False
            Else
                chkDls.Checked = True
            End If
            Try
                strNumPag = strPagares.Trim
            Catch myerror As Exception
                strNumPag = 1
            End Try
            ' A saved count such as "12" becomes index 12, and an unparseable value falls back to
            ' 1. A value outside 0 to 60 makes SelectedIndex throw into the outer Catch, skipping
            ' the remaining fields.
            Try
                intNumPag = CInt(strNumPag)
            Catch myerror As Exception
                intNumPag = 1
            End Try
            cmbNum.SelectedIndex = intNumPag
            Try
                strStaImp = strImp.Trim()
            Catch myerror As Exception
                strStaImp = "1"
            End Try
            ' Only "0" clears the checkbox; empty or any other value checks it.
            If strStaImp = "0" Then
                chkImp.Checked = False
            Else
                chkImp.Checked = True
            End If
            Try
                strForPag = strForPag.Trim()
            Catch myerror As Exception
                strForPag = "000"
            End Try
            ' Left-pads the format code to three digits with zeros, the same rule
            ' txtForFac_KeyDown applies.
            strForPag = StrDup(3 - Len(strForPag), "0") + strForPag
            txtForFac.Text = strForPag
            objStreamReader.Close()
        Catch myerror As Exception
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Overwrites Prm.dat (append False) with one encrypted line built from the form. Each field is
    ''' right-padded with spaces to its width; longer text makes StrDup's count negative, which
    ''' throws into the Catch, so fields must fit 80, 1, 4, 5, 30, 1, 2, 1 and 3 characters.
    ''' </summary>
    Private Sub Grabar_Prm()
        ChDir(strPath)
        Try
            Dim objEncriptado As Object
            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strPrm, False)
            If rad1.Checked Then
                strMet = "0"
            Else
                strMet = "1"
            End If
            If chkDls.Checked Then
                strMon = "1"
            Else
                strMon = "0"
            End If
            If chkImp.Checked Then
                strStaImp = "1"
            Else
                strStaImp = "0"
            End If
            ' Example: a 3-character company name gets 77 spaces to fill its 80-character field.
            strEmpresa = txtEmp.Text.Trim + StrDup(80 - Len(txtEmp.Text.Trim), Chr(32))
            strDlls = strMon + StrDup(1 - Len(strMon), Chr(32))
            strMoneda = txtMoneda.Text.Trim + StrDup(4 - Len(txtMoneda.Text.Trim), Chr(32))
            strInteres = txtPor.Text.Trim + StrDup(5 - Len(txtPor.Text.Trim), Chr(32))
            strLugarExp = txtLug.Text.Trim + StrDup(30 - Len(txtLug.Text.Trim), Chr(32))
            strMetodo = strMet + StrDup(1 - Len(strMet), Chr(32))
            strPagares = cmbNum.SelectedItem.ToString.Trim + StrDup(2 - Len(cmbNum.SelectedItem.ToString.Trim), Chr(32))
            strImp = strStaImp + StrDup(1 - Len(strStaImp), Chr(32))
            strForPag = txtForFac.Text.Trim + StrDup(3 - Len(txtForFac.Text.Trim), Chr(32))
            Dim strMens1 As String = ""
            strMens1 += strEmpresa
            strMens1 += strDlls
            strMens1 += strMoneda
            strMens1 += strInteres
            strMens1 += strLugarExp
            strMens1 += strMetodo
            strMens1 += strPagares
            strMens1 += strImp
            strMens1 += strForPag
            ' The concatenated 127-character record is encrypted and written as a single line, the
            ' form Leer_Prm reads back.
            objEncriptado = FuncCls.EncryptPassword(strMens1)
            objStreamWriter.WriteLine(objEncriptado.ToString())
            objStreamWriter.Close()
        Catch myerror As Exception
            If objStreamWriter IsNot Nothing Then objStreamWriter.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes defaults in the same layout as Grabar_Prm: dollars on, rate 2, month mode, 12 notes
    ''' and format "000".
    ''' </summary>
    Private Sub Crear_PrmDat()
        ChDir(strPath)
        Try
            Dim objEncriptado As Object
            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strPrm, False)
            strEmpresa = "SISTEMAS NORVALIA SA DE CV"
            strDlls = "1"
            strMoneda = "USD"
            strInteres = "2"
            strLugarExp = "GUADALAJARA JAL"
            strMetodo = "0"
            strPagares = "12"
            strImp = "1"
            strForPag = "000"
            strEmpresa += StrDup(80 - Len(strEmpresa), Chr(32))
            strDlls += StrDup(1 - Len(strDlls), Chr(32))
            strMoneda += StrDup(4 - Len(strMoneda), Chr(32))
            strInteres += StrDup(5 - Len(strInteres), Chr(32))
            strLugarExp += StrDup(30 - Len(strLugarExp), Chr(32))
            strMetodo += StrDup(1 - Len(strMetodo), Chr(32))
            strPagares += StrDup(2 - Len(strPagares), Chr(32))
            strImp = strStaImp + StrDup(1 - Len(strStaImp), Chr(32))
            strForPag += StrDup(3 - Len(strForPag), Chr(32))
            Dim strMens1 As String = ""
            strMens1 += strEmpresa
            strMens1 += strDlls
            strMens1 += strMoneda
            strMens1 += strInteres
            strMens1 += strLugarExp
            strMens1 += strMetodo
            strMens1 += strPagares
            strMens1 += strImp
            strMens1 += strForPag
            objEncriptado = FuncCls.EncryptPassword(strMens1)
            objStreamWriter.WriteLine(objEncriptado.ToString())
            objStreamWriter.Close()
        Catch myerror As Exception
            If objStreamWriter IsNot Nothing Then objStreamWriter.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Front print needs a committed non-zero amount; back print needs a non-blank first guarantor
    ''' name.
    ''' </summary>
    Private Sub Activar_Imprimir()
        If decImp = 0.0 Then
            tbaPrincipal.Buttons(2).Enabled = False
        Else
            tbaPrincipal.Buttons(2).Enabled = True
        End If
        If Len(txtAv1.Text.Trim) = 0 Then
            tbaPrincipal.Buttons(4).Enabled = False
        Else
            tbaPrincipal.Buttons(4).Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Passes the amount and currency ("D" when dollars is checked, otherwise "P") to the
    ''' converter, clears its output field first, and shows the trimmed result.
    ''' </summary>
    Private Sub Leer_Texto()
        claImpTxt.Clase_DblImporte = decImp
        claImpTxt.Clase_StrImporte = ""
        '---- Moneda
        If chkDls.Checked Then
            claImpTxt.Clase_StrMoneda = "D"
        Else
            claImpTxt.Clase_StrMoneda = "P"
        End If
        claImpTxt.Clase_ConvierteImporteAtexto()
        txtTexto.Text = claImpTxt.Clase_StrImporte.Trim
    End Sub
    ''' <summary>
    ''' Rebuilds strPath and checks that Reps\Pagare&lt;code&gt;.rpt exists under it, e.g. code
    ''' "007" needs Reps\Pagare007.rpt; sets or clears the error icon to match.
    ''' </summary>
    Private Function Valida_Formato() As Boolean
        strPath = strPf + strDirUti + "\Utilerias de Base de Datos SQL\"
        strArchivo = strPath + "Reps\Pagare" + txtForFac.Text + ".rpt"
        If IO.File.Exists(strArchivo) Then
            ErrorProv.SetError(txtForFac, "")
        Else
            Beep()
            ErrorProv.SetError(txtForFac, "No existe el formato de pagaré")
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Clears the credential values first, so a failed read leaves mPswUsr empty, which Form1_Load
    ''' treats as unauthorized. The decrypted line holds nine 10-character fields at positions 1,
    ''' 11, 21 through 81, each trimmed; two URLs then embed the user field with different password
    ''' fields before the server name.
    ''' </summary>
    Private Sub Leer_SsDat()
        mPswUsr = ""
        mPswDoc = ""
        mPswSft = ""
        mPswUti = ""
        mPswSql = ""
        mPswLic = ""
        strVerSft = strPf + strDirUtiSql + "ss.dat"
        Try
            objStreamReader = New System.IO.StreamReader(strVerSft)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString()
            '======================================
            mPswUsr = (Mid(strLinea, 1, 10)).Trim
            mPswDoc = (Mid(strLinea, 11, 10)).Trim
            mPswSft = (Mid(strLinea, 21, 10)).Trim
            mPswUti = (Mid(strLinea, 31, 10)).Trim
            mPswSql = (Mid(strLinea, 41, 10)).Trim
            mPswBd = (Mid(strLinea, 51, 10)).Trim
            mPswSrv = (Mid(strLinea, 61, 10)).Trim
            mPswLic = (Mid(strLinea, 71, 10)).Trim
            mFecVal = (Mid(strLinea, 81, 10)).Trim
            mstrPathSvrSqlSft = "http://" + mPswUsr + ":" + mPswSft + "@" + mSvr
            mstrUrl = "http://" + mPswUsr + ":" + mPswDoc + "@" + mSvr
            objStreamReader.Close()
        Catch myerror As Exception
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try
    End Sub

#End Region

End Class
