' A tray-resident scheduler that backs up SQL Server databases once a day at a configured
' quarter-hour, or on demand. For each row of the backup view, it detaches the database, copies
' its data and log files into a per-system backup folder, zips the copies and attaches the
' database again. Load runs a chain of gate checks: single instance, configuration file, clock,
' regional format, license files, PC license, authorization and user options. Any failed check
' sets DoClose and closes the form. Shared form fields carry state between steps: intSis and
' strBDz pick the system, Asignar_Sistema and Respaldar_BaseDeDatos fill paths, file names and
' SQL, and bolStatus reports each step's success. Timer1 starts Inicia_Proceso when the stored
' date and hour come due, and results go to the BakBak status table and the security log.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO 'Manipulacion de archivos
Imports System.Type
Imports System.Security.Cryptography

Imports ComponentAce.Compression.Archiver
Imports ComponentAce.Compression.ZipForge
Imports ComponentAce.Compression.Libs.ZLib
Imports System.Data.SqlTypes


''' <summary>
''' Almost all working state lives in form-level fields rather than parameters, so the order in
''' which methods are called decides which values they see.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Used only by Leer_Parametros, which runs once from Load and disposes it afterwards.
    ''' </summary>
    Dim cnnBDPrm As New SqlConnection

    ''' <summary>
    ''' Shared by Actualiza_datos and Leer_Cdx; each assigns the connection string again before
    ''' opening, then closes and disposes it when done.
    ''' </summary>
    Dim cnnBDBak As New SqlConnection
    Dim cnnBDSeg As New SqlConnection
    Dim claServidor As New claseServidor
    Dim claLicPc As New claseLicPc
    Dim claLicsServidor As New claseLicsServidor
    Dim InstalaLicencia As New claseInstalaLicencia
    Dim claLicMacAdr As New claseMacAdr
    Dim claLicMacAdrVista As New claseMacAdrVista
    Dim claAutorizaLicencia As New claseAutorizaLicencia
    Dim ActualizaSsDat As New dllActualizaSsDat.claActSsDat
    Dim strRegistroLicencia As RegistroLicencia
    Dim strLicenciaTemporal As LicenciaTemporal
    Dim ZipForge1 As New ZipForge
    Dim strZip As String
    Dim darTemp As SqlDataReader
    '-- BD bak
    Dim dapPrm As New SqlDataAdapter
    Dim darPrm As SqlDataReader
    Dim cmdPrm As New SqlCommand
    Dim strPrm As String
    ''' <summary>
    ''' Key of the single BakPrm row that holds the schedule; it is both read and updated with this
    ''' value.
    ''' </summary>
    Dim strPrmReg As String = "0001"
    Dim cmdDatos As New SqlCommand
    Dim strDatos As String
    Dim bolError As Boolean
    Dim bolAutFecha As Boolean
    ''' <summary>
    ''' Form1_Closing only lets the form really close when this is True; otherwise closing just
    ''' hides the form to the tray.
    ''' </summary>
    Dim DoClose As Boolean = False
    Dim strTemporal As String
    Dim strI As String
    Dim strTit As String
    Dim strNomSvr As String

    Dim intMax As Integer
    Dim intP As Integer
    Dim intPR As Integer
    Dim intPM As Integer
    ''' <summary>
    ''' Number of menu entries driven by the option vector; positions 1 to 3 of the vector map to
    ''' ctrlMenu(1) to ctrlMenu(3), and index 0 is never filled.
    ''' </summary>
    Dim intMaxOpc As Integer = 3
    Dim ctrlMenu(3) As System.Windows.Forms.MenuItem


    Dim strFechag As String
    Dim strHora As String
    Dim strFec As String
    Dim strIdioma As String
    Dim strVerSft As String
    Dim intAno As Integer
    Dim intHor As Integer
    Dim intMin As Integer
    Dim intI As Integer
    Dim intOpc As Integer
    Dim datFec As Date
    Dim datHor As Date
    Dim Respuesta

    'Bak
    Dim cnnBD As New SqlConnection
    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader

    Dim davCdx2 As New DataView
    Dim dapCdx2 As New SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim strCdx2 As String
    Dim cmdCdx2 As New SqlCommand
    Dim darCdx2 As SqlDataReader

    Dim strCnnBD As String
    Dim strCnnBDm As String
    Dim strConecBD As String
    Dim strDesconecBD As String
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strBdd As String
    Dim strBDsis As String
    Dim strDir As String

    Dim strLic As String
    Dim strSistema As String
    Dim strBD As String
    Dim strPath As String
    Dim strBdBak As String
    Dim strFecha As String
    Dim strSta As String
    Dim strBDDat As String
    Dim strBDLog As String
    Dim strBdML As String
    Dim strFue As String
    Dim strDes As String
    Dim strPathBak As String
    Dim strBDz As String
    Dim strBKmmddaaaa As String
    Dim strCve As String
    Dim strAutorizacionesSS As String
    Dim strClaveLicencia As String
    Dim strClaveSS As String
    Dim strCodigoSS As String
    Dim strFechaPruebaSS As String
    Dim strLicencia As String
    Dim strLicenciaSS As String
    Dim strNombreFiscalSS As String
    Dim strNumeroAutSS As String
    Dim strNumeroStaSS As String
    Dim strPathZip As String
    Dim strStatusPruebaSS As String
    Dim strVerSO As String
    Dim strVectorOpciones As String
    Dim strNombre As String
    Dim strOpciones As String
    Dim strUsuarioSistema As String

    Dim intSis As Integer
    Dim intBd As Integer
    Dim intJ As Integer
    Dim intDias As Integer
    Dim ExisteCarpeta As Boolean


    Dim bolStatus As Boolean
    Dim bolErrLicPc As Boolean
    Dim bolExisteLicPc As Boolean
    Dim bolAutorizaLicencia As Boolean
    Dim bolExisteRegistro As Boolean

    ''' <summary>
    ''' Appended to the Program Files folder chosen in Load to locate ss.dat.
    ''' </summary>
    Dim strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL\"
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive part of the current directory, such as "C:". When
    ''' sierra.txt exists in this folder, Load skips the single-instance check.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) + "\SierraDocs"
    Dim claInstServSie As New claseInstServSierra
    Dim strPathSsDat As String

    ''' <summary>
    ''' Decrypts the first line of ss.dat and of both license key files.
    ''' </summary>
    Private FuncCls As EncDecMD5

    'Manipuladores de archivos 
    Dim objStreamReader As StreamReader
    Dim objDesencriptado
    Dim objStreamWriter As StreamWriter
    Dim objEncriptado
    Dim strLinea As String

    Dim strPF As String

    Public Sub New()
        MyBase.New()
        ' Created before InitializeComponent so that it already exists when the Load handler reads
        ' the encrypted files.
        FuncCls = New EncDecMD5

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub


    ''' <summary>
    ''' Order matters throughout. Leer_SsDat must run before the checks that use mPswUsr and
    ''' mFecVal, and before Define_conexion, which needs the SQL field. Validar_FormatoFecha sets
    ''' bolAutFecha before Carga_Anos builds the hour labels. Leer_LicenciaTemporal sets
    ''' modClaveLicencia, which Leer_Licencia_SSkey needs for its file name. Carga_controles must
    ''' fill ctrlMenu before Autoriza_Opciones runs.
    ''' </summary>
    Private Sub frmCnt_ManCarVta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without the marker file, any second running process with the same name makes this
        ' instance close.
        If Not System.IO.File.Exists(strPathDocs & "\sierra.txt") Then
            ' The count includes the current process, so a value above 1 means another copy is
            ' already running.
            If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
                Beep()
                MessageBox.Show("Este sistema ya está en ejecución...", _
                  "Timer para respladar Bases de Datos", MessageBoxButtons.OK, MessageBoxIcon.Error)

                DoClose = True
                ' DoClose was set first, so Form1_Closing lets this close proceed instead of
                ' hiding the form.
                Me.Close()
                Exit Sub
            End If
        End If

        ' Only the major version number is kept; Leer_mLicPc compares Val of it against 6.
        strVerSO = Environment.OSVersion.Version.Major

        strPF = Environment.GetEnvironmentVariable("processor_architecture")

        ' On a 64-bit processor architecture, the 32-bit Program Files folder becomes the base for
        ' the ss.dat path.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        'Instalacion de servicio instalador: SiservA
        claInstServSie.Instalar_ServicioSierra()

        ' The URL base is built from the server name held in mSvr.
        mPathUrl = "http://" & mSvr

        ActualizaSsDat.Instalar_SsDat()
        ' Leer_SsDat builds its path from strPF, so strPF must already be set at this point.
        Leer_SsDat()

        strPathSsDat = strPF & strDirUti & "ss.dat"
        ' The file is checked after it is read, because Leer_SsDat ignores a missing file and
        ' leaves every field empty.
        If Not System.IO.File.Exists(strPathSsDat) Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & _
                            "Comuniquese a Sierra...", _
                  "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DoClose = True
            Me.Close()
            Exit Sub
        End If

        ' Leer_SsDat clears mPswUsr first, so it stays empty when the file could not be read or
        ' decrypted, or when its first field is blank.
        If mPswUsr = "" Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & _
                            "Comuniquese a Sierra...", _
                  "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DoClose = True
            Me.Close()
            Exit Sub
        End If

        Dim datFecVal As Date
        Try
            ' An unparsable date falls back to today, which passes the check below.
            datFecVal = CType(mFecVal, Date)
        Catch ex As Exception
            datFecVal = Today.Date
        End Try
        ' Closes when the computer clock is earlier than the date stored in ss.dat.
        If Today.Date < datFecVal Then
            Beep()
            MessageBox.Show("La fecha de su computadora es incorrecta..." & Chr(13) & _
                            "Comuniquese a Sierra...", _
                  "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DoClose = True
            Me.Close()
            Exit Sub
        End If

        ' Must run before anything opens a connection, since it builds modstrcnnBDBak and
        ' modstrCnnBDSEG and sets modCnx.
        Define_conexion()

        Validar_FormatoFecha()
        ' Validar_FormatoFecha closes the form on its own but returns control here, so Load has to
        ' test DoClose to stop.
        If DoClose Then Exit Sub

        ' Needs bolAutFecha from Validar_FormatoFecha to pick the hour label style.
        Carga_Anos()

        ' Licenses are fetched from the server in Local (0) and Network (1) modes, and skipped in
        ' Internet mode (2).
        If modCnx <> 2 Then
            claLicsServidor.Traer_LicsSvr()
        End If

        InstalaLicencia.Instala_licencia()

        ' Sets modClaveLicencia, modNombreEmpresa and modCodigo; the next call uses
        ' modClaveLicencia to find the key file.
        Me.Leer_LicenciaTemporal()
        ' Also sets mLicAutPc, which is compared with mLicPc further down.
        Me.Leer_Licencia_SSkey()

        modAutorizaciones = strAutorizacionesSS

        'Lee licencia de cada Pc
        claLicPc.Leer_LicenciaPc()

        ' A True value from claLicPc signals a failure here, and the form closes.
        bolErrLicPc = claLicPc.bolLicPc

        If bolErrLicPc Then
            DoClose = True
            Me.Close()
            Exit Sub
        End If

        'Lee licencia de cada Pc
        Me.Leer_mLicPc()
        ' Leer_mLicPc accepts the PC when one of its MAC-based licenses equals mLicPc, or
        ' unconditionally in Network mode.
        If Not Me.bolExisteLicPc Then
            DoClose = True
            Me.Close()
            Exit Sub
        End If

        'Compara licencia de la Pc que está leyendo la Licencia, con la Licencia de la PC que aparece en el archivo de licencia de Sierra para autorizarlo
        If mLicPc <> mLicAutPc Then
            MessageBox.Show("Este sistema no está autorizado" & Chr(13) & _
            "para operar en esta pc." & Chr(13) & _
            "La licencia de esta pc es " & mLicPc.ToString() & "", _
            "Sistema no autorizado ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DoClose = True
            Me.Close()
            Exit Sub
        End If

        modAutorizaLicencia = False
        ' The values passed here come from the temporary license file read by
        ' Leer_LicenciaTemporal.
        claAutorizaLicencia.ClaveLicencia = modClaveLicencia
        claAutorizaLicencia.NombreFiscal = modNombreEmpresa
        claAutorizaLicencia.Codigo = modCodigo
        claAutorizaLicencia.Sistema = modSistema

        claAutorizaLicencia.Autoriza_Licencia()
        bolAutorizaLicencia = claAutorizaLicencia.bolAutorizaLicencia

        If Not bolAutorizaLicencia Then
            modAccesoAutorizado = False
            ' Stops the timer so that no tick starts a backup while the form is closing.
            Me.Timer1.Enabled = False
            DoClose = True

            Me.Close()
            Exit Sub
        End If

        ' The scheduler always acts as fixed user 9111. Its options key is that user key followed
        ' by modSistema; if modSistema were "Bak", the lookup key would be "9111Bak".
        modClaveUsuarioAcceso = "9111"
        modClaveUsuario = "9111"
        modNombreUsuarioAcceso = "SUPERVISOR RESPALDOS PROGRAMADOS"
        strUsuarioSistema = modClaveUsuario & modSistema

        Leer_Opciones()

        ' intOpc is the sum of the first three option digits, so 0 means none of the three menu
        ' entries is enabled.
        If intOpc = 0 Then
            MessageBox.Show("El usuario 9111 Supervisor Respaldos Programados." & Chr(13) & _
                            "No está autorizado.  No tiene opciones asignadas." & Chr(13) & _
                            "El supervisor debe autorizarle opciones, " & Chr(13) & _
                            "en el Sistema de Seguridad.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            DoClose = True
            Me.Close()
            Exit Sub
        End If

        ' Leer_Opciones has already stored the padded vector in modOpciones, so this keeps
        ' strVectorOpciones in step with it.
        strVectorOpciones = modOpciones

        ' Fills dtpFec, cmbHora, datFec, datHor and intDias, which the timer and the cleanup step
        ' depend on.
        Leer_Parametros()

        'Desplegar Parámetros
        lblUltFec.Text = dtpFec.Value.ToShortDateString
        lblUltHor.Text = cmbHora.SelectedItem
        ' The next run is shown as the day after the last backup, at the same hour.
        lblProFec.Text = dtpFec.Value.AddDays(1).ToShortDateString
        lblProHor.Text = cmbHora.SelectedItem

        Tool_tips()

        ni.Visible = True

        Call NotifyIcon()

        ' Enabled only after datFec and datHor are loaded, because Timer1_Tick compares against
        ' both.
        Timer1.Enabled = True

        strFec = TimeOfDay.ToShortTimeString


        Carga_controles()
        ' Needs ctrlMenu filled by Carga_controles on the line before.
        Autoriza_Opciones()

    End Sub

    ''' <summary>
    ''' Unless DoClose is set, a close is cancelled and the form hides to the tray, so the window's
    ''' close button never stops the scheduler.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If DoClose = False Then
            e.Cancel = True ' leave form loaded 
            Me.WindowState = FormWindowState.Minimized
            Me.Visible = False
            ni.Visible = True
        Else
            Timer1.Enabled = False
            ni.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Restores the window from the tray and hides the icon while the window is visible.
    ''' </summary>
    Private Sub mnuExhibir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExhibir.Click
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
        ni.Visible = False
    End Sub
    Private Sub mnuStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStatus.Click
            ' The wait cursor covers construction of the status form, which is then shown modally.
            Cursor.Current = Cursors.WaitCursor

            Dim x As New frmBak_ConsultarStatus
            x.ShowDialog()

            Cursor.Current = Cursors.Default


    End Sub
    ''' <summary>
    ''' The user's way to end the program: DoClose lets Form1_Closing pass the close through.
    ''' </summary>
    Private Sub mnuCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCerrar.Click
        Timer1.Enabled = False
        DoClose = True
        Me.Close()
    End Sub
    Private Sub ni_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ni.DoubleClick
        ' Only a minimized, hidden window is restored; a double-click while the window is shown
        ' does nothing.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Visible = True
            Me.WindowState = FormWindowState.Normal
            ni.Visible = False
        End If
    End Sub
    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Minimizing hides the window and leaves only the tray icon.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Minimized
            Me.Visible = False
            ni.Visible = True
        End If
    End Sub
    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        ' The default button is No, so pressing Enter does not start a backup.
        Respuesta = MessageBox.Show("Desea respaldar manualmente?", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

        ' Respuesta is an Object compared under Option Strict Off; DialogResult.Yes and vbYes
        ' share the value 6.
        If Respuesta = vbYes Then
            ' A manual run also records today as the last backup date, so the timer will not fire
            ' again today.
            Me.Inicia_Proceso()
        End If

    End Sub

    ''' <summary>
    ''' Reads the schedule row: column 1 holds the last backup date, column 2 the hour as an index
    ''' into cmbHora, and column 5 the number of days to keep zip files. Each column has its own
    ''' fallback when it is missing or invalid.
    ''' </summary>
    Private Sub Leer_Parametros()

        Try
            cnnBDPrm.ConnectionString = modstrcnnBDBak
            cnnBDPrm.Open()

            ' PreparaStr turns "0001" into the literal '0001'.
            strPrm = "SELECT * FROM BakPrm WHERE BakPrm_Cve = " & PreparaStr(strPrmReg)
            cmdPrm = New SqlCommand(strPrm, cnnBDPrm)

            dapPrm.SelectCommand = New SqlCommand(strPrm, cnnBDPrm)

            darPrm = cmdPrm.ExecuteReader

            If darPrm.HasRows Then
                If darPrm.Read Then
                    Try
                        ' A NULL or non-date value leaves the last backup date as today.
                        datFec = darPrm.GetDateTime(1)
                    Catch ex As Exception
                        datFec = Today.Date
                    End Try
                    dtpFec.Value = datFec
                    Try
                        ' The stored string is converted to an Integer index under Option Strict
                        ' Off. With index = hour × 4 + minute / 15, "32" selects 8:00 AM. A
                        ' non-numeric or out-of-range value falls back to 24, which is 6:00 AM.
                        cmbHora.SelectedIndex = darPrm.GetString(2)
                    Catch ex As Exception
                        cmbHora.SelectedIndex = 24
                    End Try

                    Try
                        ' The hour label is parsed as a time with the current culture. Timer1_Tick
                        ' uses only its short time string; if parsing fails, the current time of
                        ' day is used instead.
                        datHor = CType(cmbHora.SelectedItem, Date)
                    Catch ex As Exception
                        datHor = TimeOfDay
                    End Try

                    Try
                        ' Number of days Borrar_AZip keeps files, defaulting to 7.
                        intDias = darPrm.GetInt32(5)
                    Catch ex As Exception
                        intDias = 7
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The reader is closed before the connection it belongs to.
            cmdPrm.Dispose()
            dapPrm.Dispose()
            If darPrm IsNot Nothing Then darPrm.Close()

            cnnBDPrm.Close()
            cnnBDPrm.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Saves only the date of the last backup; the hour index in column 2 is not rewritten here.
    ''' </summary>
    Private Sub Grabar_parametros()

        ' The yyyyMMdd form is read by SQL Server the same way whatever its language setting.
        strFechag = Format(dtpFec.Value, "yyyyMMdd").ToString

        Try

            strPrm = "UPDATE BakPrm SET BakPrm_Fec = " & PreparaStr(strFechag) & " WHERE BakPrm_Cve = " & PreparaStr(strPrmReg)

            dapPrm.UpdateCommand = New SqlCommand(strPrm, cnnBDPrm)

            strDatos = strPrm
            ' The UPDATE actually runs through Actualiza_datos, which executes whatever text is in
            ' strDatos.
            Call Actualiza_datos()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPrm.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Runs the SQL text in strDatos against BDBak, so callers must set strDatos first. Errors are
    ''' shown in a message box and not rethrown, so the caller carries on.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try

            cnnBDBak.ConnectionString = modstrcnnBDBak
            cnnBDBak.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDBak)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()

            cnnBDBak.Close()
            cnnBDBak.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' The connection strings are built from whatever modSvrSql and modPswSql hold once
    ''' Leer_servidor has run.
    ''' </summary>
    Private Sub Define_conexion()

        'Ejecutar con Servidor local en Ventas con Internet
        claServidor.Leer_servidor()

        'Asigna conexión a BDSeg
        modstrBDSEG = "BDSeg"
        ' All connections log in as sa with the password from positions 41-50 of ss.dat. Without
        ' pooling no idle connection keeps BDSeg or BDBak in use when the backup detaches them.
        modstrCnnBDSEG = "Data Source=" & modSvrSql & ";" & _
            "User ID=sa;Password=" & modPswSql & ";" & _
            "Initial Catalog=" & modstrBDSEG & ";POOLING=FALSE"
        modstrBDBak = "BDBak"
        ' Same server and login as BDSeg; only the catalog differs.
        modstrcnnBDBak = "Data Source=" & modSvrSql & ";" & _
                "User ID=sa;Password=" & modPswSql & ";" & _
                "Initial Catalog=" & modstrBDBak & ";POOLING=FALSE"

        'Obtiene servidor
        Me.Asigna_modCnx()

    End Sub
    ''' <summary>
    ''' Maps the six-character access code to modCnx: 0 is Local, 1 is Network and 2 is Internet,
    ''' and any other code counts as Local. Load uses modCnx to skip the license fetch, Leer_mLicPc
    ''' to skip the MAC check, and Copiar_BD to switch to a network share path.
    ''' </summary>
    Private Sub Asigna_modCnx()

        Select Case modAccBD
            'Local
            Case "010010"
                modCnx = 0
                strNomSvr = "Local"
                'Red
            Case "010110"
                modCnx = 1
                strNomSvr = "Red"
                'Internet
            Case "011010"
                modCnx = 2
                strNomSvr = "Internet"
            Case Else
                modCnx = 0
                strNomSvr = "Local"
        End Select

    End Sub
    ''' <summary>
    ''' Fills the year list with 2000 to 2099 (100 entries) and the hour list with 96 quarter-hour
    ''' labels, in order from midnight to 11:45 PM.
    ''' </summary>
    Private Sub Carga_Anos()

        'Crea año
        intI = 0
        ' intI only counts the years added; nothing below uses it.
        For intAno = 2000 To 2099
            cmbAno.Items.Add(intAno.ToString)
            intI = intI + 1
        Next
        'Crea horas de12 am a11 am
        For intHor = 0 To 11
            For intMin = 0 To 45 Step 15

                ' In es-MX mode the hour is padded to two digits and "a.m." is used. StrDup(2 -
                ' Len) adds one "0" for a single digit and nothing for two digits, so 5 gives
                ' "05".
                If bolAutFecha Then
                    strHora = StrDup(2 - Len(intHor.ToString.Trim), "0") & intHor.ToString.Trim & ":" & _
                    StrDup(2 - Len(intMin.ToString.Trim), "0") & intMin.ToString.Trim & " a.m."
                Else
                    ' In en-US mode the hour is not padded, giving labels such as "5:15 AM".
                    strHora = intHor.ToString.Trim & ":" & _
                    StrDup(2 - Len(intMin.ToString.Trim), "0") & intMin.ToString.Trim & " AM"
                End If
                cmbHora.Items.Add(strHora)
            Next
        Next
        'Crea horas de 12 a 12 mediodia
        For intHor = 12 To 12
            For intMin = 0 To 45 Step 15

                If bolAutFecha Then
                    strHora = StrDup(2 - Len(intHor.ToString.Trim), "0") & intHor.ToString.Trim & ":" & _
                    StrDup(2 - Len(intMin.ToString.Trim), "0") & intMin.ToString.Trim & " p.m."
                Else
                    strHora = intHor.ToString.Trim & ":" & _
                    StrDup(2 - Len(intMin.ToString.Trim), "0") & intMin.ToString.Trim & " PM"
                End If
                cmbHora.Items.Add(strHora)
            Next
        Next
        'Crea horas de 1pm a 11 pm
        For intHor = 1 To 11
            For intMin = 0 To 45 Step 15

                If bolAutFecha Then
                    strHora = StrDup(2 - Len(intHor.ToString.Trim), "0") & intHor.ToString.Trim & ":" & _
                    StrDup(2 - Len(intMin.ToString.Trim), "0") & intMin.ToString.Trim & " p.m."
                Else
                    strHora = intHor.ToString.Trim & ":" & _
                    StrDup(2 - Len(intMin.ToString.Trim), "0") & intMin.ToString.Trim & " PM"
                End If
                cmbHora.Items.Add(strHora)
            Next
        Next

    End Sub
    ''' <summary>
    ''' Accepts only the es-MX and en-US cultures; bolAutFecha picks the hour label style and any
    ''' other culture closes the program.
    ''' </summary>
    Sub Validar_FormatoFecha()

        bolAutFecha = False

        strIdioma = System.Globalization.CultureInfo.CurrentCulture.Name

        If strIdioma = ("es-MX") Then
            bolAutFecha = True
        ElseIf strIdioma = "en-US" Then
            bolAutFecha = False
        Else
            System.Windows.Forms.MessageBox.Show("Sólo opera para formato español e ingles." & Chr(13) & _
            ("Modifique en configuracion regional y de idioma, para poder operar."), _
            "Error: Formato de fecha no permitido", System.Windows.Forms.MessageBoxButtons.OK, _
            System.Windows.Forms.MessageBoxIcon.Error)
            DoClose = True
            Me.Close()
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Hides the form to the tray when it starts minimized; a form in any other state stays
    ''' visible.
    ''' </summary>
    Private Sub NotifyIcon()
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Minimized
            Me.Visible = False
            ni.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Fires a backup when the current day is after the last backup date and the short time equals
    ''' the scheduled hour. Because the comparison is to the minute, every tick inside that minute
    ''' matches. Setting datFec to today first stops further runs that day; if the program was not
    ''' running at the scheduled minute, the next day's matching minute triggers the run.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        lblHora.Text = TimeOfDay.ToLongTimeString

        If Today.Date > datFec Then

            If datHor.ToShortTimeString = TimeOfDay.ToShortTimeString Then

                datFec = Today.Date
                dtpFec.Value = datFec
                Inicia_Proceso()

            End If
        End If
    End Sub
    ''' <summary>
    ''' A blank or all-space value becomes the unquoted SQL NULL. Otherwise single quotes are
    ''' doubled and the trimmed value is wrapped in quotes, so "ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Dim strTempStr As String

        If strValor.Trim = "" Then
            strTempStr = "NULL"
        Else
            ' Quotes are replaced before the trim, so surrounding spaces are still removed from
            ' the quoted result.
            strValor = Replace(strValor, "'", "''")
            strTempStr = "'" & strValor.Trim & "'"
        End If

        PreparaStr = strTempStr
    End Function
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(PictureBox4, "Se hará el respaldo de las Bases de Datos" & Chr(13) & _
        "seleccionadas, a la hora señalada." & Chr(13) & _
        "En \SierraBDBak\Sis\Bak, en formato ZIP.")
    End Sub
    ''' <summary>
    ''' Runs one backup pass in a fixed order. Leer_Cdx loads the list and Carga_Cdx fills its
    ''' display columns. The folders are created, and every status is reset to 0 so that only
    ''' databases backed up in this run end at 1. Then the databases are backed up. The date is
    ''' saved whatever each database's outcome was.
    ''' </summary>
    Private Sub Inicia_Proceso()

        Leer_Cdx()
        Carga_Cdx()
        Crear_SierraBDBak()
        Inicializa_Status()
        Respaldar_BD()
        'Graba alta
        dtpFec.Value = Today.Date
        Grabar_parametros()
        lblUltFec.Text = dtpFec.Value.ToShortDateString
        lblUltHor.Text = cmbHora.SelectedItem
        lblProFec.Text = dtpFec.Value.AddDays(1).ToShortDateString
        lblProHor.Text = cmbHora.SelectedItem
        Beep()

    End Sub
    ''' <summary>
    ''' Loads the rows of vwBak into table tabCdx of dasCdx and exposes them through davCdx. The
    ''' connection is closed before the rows are used, so later steps work on the disconnected copy.
    ''' </summary>
    Private Sub Leer_Cdx()

        Try
            cnnBDBak.ConnectionString = modstrcnnBDBak
            cnnBDBak.Open()

            strCdx = "SELECT * FROM vwBak"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDBak)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()

            cnnBDBak.Close()
            cnnBDBak.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' For each row, the zero-based system number in aSis plus one gives the case number 1 to 18
    ''' used by the other methods.
    ''' </summary>
    Private Sub Carga_Cdx()

        For intI = 0 To Me.davCdx.Count - 1

            Try

                dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                intSis = dr1.Item("aSis") + 1
                ' Only strBDsis from Asigna_Bdd is used here.
                Asigna_Bdd()
                dr1.Item("aDsis") = strBDsis
                ' aAno is an offset from 2000, so a stored 5 is shown as "2005".
                dr1.Item("aDano") = (2000 + CType(dr1.Item("aAno"), Integer)).ToString

            Catch ex As Exception

            End Try

        Next

    End Sub
    ''' <summary>
    ''' For each row the sequence is detach, copy, attach, then record the result. bolStatus carries
    ''' each step's result to the next test, and errors in a row are ignored so the loop goes on to
    ''' the next row.
    ''' </summary>
    Private Sub Respaldar_BD()

        For intI = 0 To Me.davCdx.Count - 1

            Try

                dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                ' Key of the BakBak row whose status Actualiza_Status writes.
                strCve = dr1.Item("aCve")

                intSis = dr1.Item("aSis") + 1
                strBDz = dr1.Item("aBd")
                strBDz = strBDz.Trim
                strLic = dr1.Item("aLic")
                strLic = strLic.Trim

                ' Builds the detach and attach SQL for this row's database before the detach is
                ' attempted.
                Me.Asignar_Sistema()
                ' If the detach fails, the database was never taken offline, so only the failure
                ' is logged.
                Me.Separar_BD()

                If bolStatus Then
                    Me.Respaldar_BaseDeDatos()

                    If bolStatus Then
                        strSta = "1"
                        ' Rebuilds strPath, because Copiar_BD may have changed it to a network
                        ' share path, while sp_attach_db needs the path as the server sees it.
                        Me.Asignar_Sistema()
                        Me.Adjuntar_BD()

                        If bolStatus Then
                            ' Collects three letters of each attached database name, starting at
                            ' the third character, so "BDSeg" adds "Seg"; intBd counts these
                            ' databases.
                            strBdBak = strBdBak & " " & Mid(strBD, 3, 3)
                            intBd = intBd + 1
                        End If
                        ' The success status and its log entry are written once the database
                        ' (BDBak and BDSeg among them) is attached again.
                        Me.Actualiza_Status()
                    Else
                        strSta = "0"
                        ' A failed copy still attaches the database again.
                        Me.Asignar_Sistema()
                        Me.Adjuntar_BD()
                        Me.Actualiza_Seguridad()
                    End If
                Else
                    strSta = "0"
                    Me.Actualiza_Seguridad()
                End If

            Catch ex As Exception

            End Try

        Next

    End Sub
    ''' <summary>
    ''' Sets every BakBak row to status '0' at the start of a pass.
    ''' </summary>
    Private Sub Inicializa_Status()

        Try

            strCdx2 = "UPDATE BakBak SET BakBak_Sta = " & PreparaStr("0")

            dapCdx2.UpdateCommand = New SqlCommand(strCdx2, cnnBDBak)

            strDatos = strCdx2
            Call Actualiza_datos()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Writes this row's status to BakBak and then logs it to the security log.
    ''' </summary>
    Private Sub Actualiza_Status()

        Try

            strCdx2 = "UPDATE BakBak SET BakBak_Sta = " & PreparaStr(strSta) & " WHERE BakBak_Cve = " & PreparaStr(strCve)

            dapCdx2.UpdateCommand = New SqlCommand(strCdx2, cnnBDBak)

            strDatos = strCdx2
            Call Actualiza_datos()
            Call Actualiza_Seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Builds the security log text from strSta and hands it to Registra_seguridad with type "P".
    ''' Only statuses "0" and "1" set the text, and it is cut to 200 characters.
    ''' </summary>
    Private Sub Actualiza_Seguridad()

        strTipo = "P"

        Select Case strSta
            Case "0"
                strActividad = "Bkz. NO se realizó respaldo programado de Base de Datos " & strBDz.Trim
            Case "1"
                strActividad = "Bkz. Respaldo programado de Base de Datos " & strBDz.Trim
        End Select
        If Len(strActividad.Trim) > 200 Then
            strActividad = Mid(strActividad, 1, 200)
        End If

        Registra_seguridad()

    End Sub
    ''' <summary>
    ''' Maps the system number to a display name, a database name and the server folder holding its
    ''' files. Systems 1, 2, 9, 10 and 15 use fixed database names, 17 appends the license to
    ''' "BDDot_", and the rest take the name from the row. An unknown number leaves the previous
    ''' values in place. The call at the end keeps the attach and detach SQL in step with strBD and
    ''' strPath.
    ''' </summary>
    Private Sub Asignar_Sistema()

        Select Case intSis

            Case 1
                strSistema = "Seguridad"
                strBD = "BDSeg"
                ' Only the drive part of the current directory is used, so the ChDir in Crear_Zip
                ' does not move these paths off their drive.
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Seg"
            Case 2
                strSistema = "Comunicación Remota"
                strBD = "BDCnr"
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Cnr"
            Case 3
                strSistema = "Facturación Rfc"
                strBD = strBDz
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Rfc"
            Case 4
                strSistema = "Análisis de Ventas"
                strBD = strBDz
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Anv"
            Case 5
                strSistema = "Cliente Frecuente"
                strBD = strBDz
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Vip"
            Case 6
                strSistema = "Certificados"
                strBD = strBDz
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Cer"
            Case 7
                strSistema = "Contabilidad"
                strBD = strBDz
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Cnt"
            Case 8
                strSistema = "Operación"
                strBD = strBDz
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Ope"
            Case 9
                strSistema = "Respaldos"
                strBD = "BDBak"
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Bak"
            Case 10
                strSistema = "Autorizaciones"
                strBD = "BDAut"
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Aut"
            Case 11
                strSistema = "Cuentas por Cobrar"
                strBD = strBDz
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Cxc"
            Case 12
                strSistema = "Cuentas por Pagar"
                strBD = strBDz
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Cxp"
            Case 13
                strSistema = "Nómina"
                strBD = strBDz
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Nom"
            Case 14
                strSistema = "Conciliación Bancaria"
                strBD = strBDz
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Cba"
            Case 15
                strSistema = "Control de Servicios"
                strBD = "BDPol"
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Pol"

            Case 16
                strSistema = "Auditoría de Ventas"
                strBD = strBDz
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Avt"

            Case 17
                strSistema = "Diot"
                ' The database name matches the file names that Asignar_strBd2 builds for the same
                ' system.
                strBD = "BDDot_" & strLic.Trim
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Dot"

            Case 18
                strSistema = "Auditoría de Operación"
                strBD = strBDz
                strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Aud"

        End Select

        Asignar_conexion()

    End Sub
    ''' <summary>
    ''' Sets the file names and backup folder for the system, then copies. bolStatus starts False
    ''' and only Copiar_BD sets it True, so an unknown system number counts as a failure.
    ''' </summary>
    Private Sub Respaldar_BaseDeDatos()

        Cursor.Current = Cursors.WaitCursor

        bolStatus = False

        Select Case intSis
            Case 1
                strBDDat = "BDSeg_Data.MDF"
                strBDLog = "BDSeg_Log.LDF"
                strPathBak = Mid(CurDir(), 1, 2) & "\SierraBDBak\Seg"

                Copiar_BD()

            Case 2
                strBDDat = "BDCnr_Data.MDF"
                strBDLog = "BDCnr_Log.LDF"
                strPathBak = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnr"

                Copiar_BD()

            Case 3
                ' Asignar_strBd takes the files from strBDz and the folder from three letters of
                ' strBdML starting at the third character, so "BDRfc" gives the folder "Rfc".
                strBdML = "BDRfc"
                Me.Asignar_strBd()
                Copiar_BD()

            Case 4
                strBdML = "BDAnv"
                Me.Asignar_strBd()
                Copiar_BD()

            Case 5
                strBdML = "BDVip"
                Me.Asignar_strBd()
                Copiar_BD()

            Case 6
                strBdML = "BDCer"
                Me.Asignar_strBd()
                Copiar_BD()

            Case 7
                strBdML = "BDCnt"
                Me.Asignar_strBd()
                Copiar_BD()

            Case 8
                strBdML = "BDOpe"
                Me.Asignar_strBd()
                Copiar_BD()

            Case 9
                strBDDat = "BDBak_Data.MDF"
                strBDLog = "BDBak_Log.LDF"
                strPathBak = Mid(CurDir(), 1, 2) & "\SierraBDBak\Bak"

                Copiar_BD()

            Case 10
                strBDDat = "BDAut_Data.MDF"
                strBDLog = "BDAut_Log.LDF"
                strPathBak = Mid(CurDir(), 1, 2) & "\SierraBDBak\Aut"

                Copiar_BD()

            Case 11
                strBdML = "BDCxc"
                Me.Asignar_strBd()
                Copiar_BD()

            Case 12
                strBdML = "BDCxp"
                Me.Asignar_strBd()
                Copiar_BD()

            Case 13
                strBdML = "BDNom"
                Me.Asignar_strBd()
                Copiar_BD()

            Case 14
                strBdML = "BDCba"
                Me.Asignar_strBd()
                Copiar_BD()

            Case 15
                strBDDat = "BDPol_Data.MDF"
                strBDLog = "BDPol_Log.LDF"
                strPathBak = Mid(CurDir(), 1, 2) & "\SierraBDBak\Pol"

                Copiar_BD()

            Case 16
                strBdML = "BDAvt"
                Me.Asignar_strBd()
                Copiar_BD()

            Case 17
                strBdML = "BDDot"
                ' This system uses the license-suffixed names from Asignar_strBd2 instead of
                ' strBDz.
                Me.Asignar_strBd2()
                Copiar_BD()

            Case 18
                strBdML = "BDAud"
                Me.Asignar_strBd()
                Copiar_BD()

        End Select

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Attaches the database again through master with the SQL built by Asignar_conexion. Any
    ''' failure is shown with the system name as the caption and leaves bolStatus False.
    ''' </summary>
    Private Sub Adjuntar_BD()

        Cursor.Current = Cursors.WaitCursor
        cnnBD.ConnectionString = strCnnBDm

        bolStatus = False

        Try

            cnnBD.Open()

            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBD
            cmdDatos.ExecuteNonQuery()

            bolStatus = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()

        End Try

        cnnBD.Close()
        cnnBD.Dispose()

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Detaches the database through master so that its files can be copied. The 'true' argument
    ''' makes sp_detach_db skip updating statistics. Errors are ignored silently and only bolStatus
    ''' reports them.
    ''' </summary>
    Private Sub Separar_BD()

        Cursor.Current = Cursors.WaitCursor
        cnnBD.ConnectionString = strCnnBDm

        bolStatus = False

        Try

            cnnBD.Open()

            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strDesconecBD
            cmdDatos.ExecuteNonQuery()

            bolStatus = True

        Catch ex As Exception

        Finally
            cmdDatos.Dispose()

        End Try

        cnnBD.Close()
        cnnBD.Dispose()

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' File names come from the row's database name, so "BDRfc01" gives "BDRfc01_Data.MDF" and
    ''' "BDRfc01_Log.LDF".
    ''' </summary>
    Private Sub Asignar_strBd()
        strBDDat = strBDz & "_Data.MDF"
        strBDLog = strBDz & "_Log.LDF"
        strPathBak = Mid(CurDir(), 1, 2) & "\SierraBDBak\" & Mid(strBdML, 3, 3)
    End Sub

    ''' <summary>
    ''' With strBdML "BDDot" and license "L1", the data file is "BDDot_L1_Data.MDF" and the folder
    ''' is "Dot".
    ''' </summary>
    Private Sub Asignar_strBd2()
        strBDDat = strBdML & "_" & strLic.Trim & "_Data.MDF"
        strBDLog = strBdML & "_" & strLic.Trim & "_Log.LDF"
        strPathBak = Mid(CurDir(), 1, 2) & "\SierraBDBak\" & Mid(strBdML, 3, 3)
    End Sub
    ''' <summary>
    ''' Copies each file twice: once into the system's backup folder, where it overwrites the
    ''' previous copy, and once into its Bak subfolder, where Crear_Zip zips it and deletes it. Any
    ''' copy error shows a message and leaves bolStatus False.
    ''' </summary>
    Private Sub Copiar_BD()

        If modCnx <> 0 Then
            ' Outside Local mode the source becomes a share on the SQL server named "C", whatever
            ' the drive: "C:\SierraBD\Rfc" becomes "\\<server>\C\SierraBD\Rfc".
            strPath = "\\" & modNomSvrSql & "\C\" & Mid(strPath, 4)
        End If

        Try
            strFue = strPath & "\" & strBDDat
            strDes = strPathBak & "\" & strBDDat
            ' FileCopy does not create folders, so Crear_SierraBDBak must have made them already.
            FileSystem.FileCopy(strFue, strDes)

            strDes = strPathBak & "\Bak\" & strBDDat
            FileSystem.FileCopy(strFue, strDes)

            strFue = strPath & "\" & strBDLog
            strDes = strPathBak & "\" & strBDLog
            FileSystem.FileCopy(strFue, strDes)

            strDes = strPathBak & "\Bak\" & strBDLog
            FileSystem.FileCopy(strFue, strDes)

            ' Crear_Zip handles its own errors, so a failed archive does not clear bolStatus.
            Me.Crear_Zip()
            ' Set before Borrar_AZip, which prunes this folder.
            strPathZip = strPathBak & "\Bak"

            Me.Borrar_AZip()

            bolStatus = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Adds the copied data and log files to a zip named after the database and today's date, then
    ''' deletes the loose copies. A second run on the same day adds to the existing archive.
    ''' </summary>
    Private Sub Crear_Zip()

        ' Day, month, year, so the archive name reads as <database>_ddMMyyyy.zip.
        strFecha = Format(Today.Date, "ddMMyyyy")

        mstrPathTrf = strPathBak & "\Bak"
        strBKmmddaaaa = strBDz

        ' Changing the current directory lets Kill below remove the copies by their bare file
        ' names.
        ChDir(mstrPathTrf)

        Try
            strZip = mstrPathTrf & "\" & strBDz & "_" & strFecha & ".zip"
            ZipForge1.FileName = strZip

            ' Dir returns an empty string when the archive does not exist yet.
            If Dir(Me.strZip) = "" Then
                ZipForge1.OpenArchive(FileMode.Create)
                ' AddFiles resolves the bare file names against BaseDir.
                ZipForge1.BaseDir = mstrPathTrf
                ZipForge1.AddFiles(strBDDat)
                ZipForge1.AddFiles(strBDLog)
            Else
                ZipForge1.OpenArchive(FileMode.Open)
                ZipForge1.BaseDir = mstrPathTrf
                ZipForge1.AddFiles(strBDDat)
                ZipForge1.AddFiles(strBDLog)
            End If

        Catch ex As Exception

        Finally
            ' The archive is closed even when adding files fails.
            ZipForge1.CloseArchive()
        End Try

        Try
            ' Deletion failures are ignored, and the loose copy then stays in the Bak folder until
            ' Borrar_AZip removes it.
            Kill(strBDDat)

        Catch ex As Exception

        End Try

        Try
            Kill(strBDLog)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Builds the attach and detach SQL from strBD and strPath, doubling any quotes. For "BDSeg"
    ''' under "C:\SierraBD\Seg" the attach names "C:\SierraBD\Seg\BDSeg_Data.mdf" and
    ''' "C:\SierraBD\Seg\BDSeg_Log.ldf", so the files must follow the &lt;name&gt;_Data/_Log
    ''' pattern.
    ''' </summary>
    Private Sub Asignar_conexion()

        strConecBD = "EXEC sp_attach_db '" & Replace(strBD, "'", "''") & "', '" & Replace(strPath, "'", "''") & "\" & Replace(strBD, "'", "''") & "_Data.mdf', '" & Replace(strPath, "'", "''") & "\" & Replace(strBD, "'", "''") & "_Log.ldf'"
        strDesconecBD = "EXEC sp_detach_db '" & Replace(strBD, "'", "''") & "', 'true'"

        ' Attach and detach run from master, because the target database is offline or about to
        ' be.
        strCnnBDm = "Data Source=" & modSvrSql & ";" & _
            "User ID=sa;Password=" & modPswSql & ";" & _
            "Initial Catalog=master"

        strCnnBD = "Data Source=" & modSvrSql & ";" & _
            "User ID=sa;Password=" & modPswSql & ";" & _
            "Initial Catalog=" & strBD


    End Sub
    ''' <summary>
    ''' Maps the system number to a database prefix, a display name and an archive path. Carga_Cdx
    ''' reads only strBDsis; strZip depends on mstrPathTrf and strFecha from the last Crear_Zip
    ''' call.
    ''' </summary>
    Private Sub Asigna_Bdd()

        strBDz = strBDz.Trim

        Select Case intSis
            Case 1
                strBdd = "BDSeg"
                strBDsis = "Seguridad"
                strZip = mstrPathTrf & "\" & strBdd & "_" & strFecha & ".zip"
            Case 2
                strBdd = "BDCnr"
                strBDsis = "Comunicación Remota"
                strZip = mstrPathTrf & "\" & strBdd & "_" & strFecha & ".zip"
            Case 3
                strBdd = "BDRfc"
                strBDsis = "Facturación Rfc"
                strZip = mstrPathTrf & "\" & strBDz & "_" & strFecha & ".zip"
            Case 4
                strBdd = "BDAnv"
                strBDsis = "Análisis de Ventas"
                strZip = mstrPathTrf & "\" & strBDz & "_" & strFecha & ".zip"
            Case 5
                strBdd = "BDVip"
                strBDsis = "Cliente Frecuente"
                strZip = mstrPathTrf & "\" & strBDz & "_" & strFecha & ".zip"
            Case 6
                strBdd = "BDCer"
                strBDsis = "Certificados"
                strZip = mstrPathTrf & "\" & strBDz & "_" & strFecha & ".zip"
            Case 7
                strBdd = "BDCnt"
                strBDsis = "Contabilidad"
                strZip = mstrPathTrf & "\" & strBDz & "_" & strFecha & ".zip"
            Case 8
                strBdd = "BDOpe"
                strBDsis = "Operación"
                strZip = mstrPathTrf & "\" & strBDz & "_" & strFecha & ".zip"
            Case 9
                strBdd = "BDBak"
                strBDsis = "Respaldos"
                strZip = mstrPathTrf & "\" & strBdd & "_" & strFecha & ".zip"
            Case 10
                strBdd = "BDAut"
                strBDsis = "Autorizaciones"
                strZip = mstrPathTrf & "\" & strBdd & "_" & strFecha & ".zip"
            Case 11
                strBdd = "BDCxc"
                strBDsis = "Cuentas por Cobrar"
                strZip = mstrPathTrf & "\" & strBDz & "_" & strFecha & ".zip"
            Case 12
                strBdd = "BDCxp"
                strBDsis = "Cuentas por Pagar"
                strZip = mstrPathTrf & "\" & strBDz & "_" & strFecha & ".zip"
            Case 13
                strBdd = "BDNom"
                strBDsis = "Nómina"
                strZip = mstrPathTrf & "\" & strBDz & "_" & strFecha & ".zip"
            Case 14
                strBdd = "BDCba"
                strBDsis = "Conciliación Bancaria"
                strZip = mstrPathTrf & "\" & strBDz & "_" & strFecha & ".zip"
            Case 15
                strBdd = "BDPol"
                strBDsis = "Control de Servicios"
                strZip = mstrPathTrf & "\" & strBdd & "_" & strFecha & ".zip"
            Case 16
                strBdd = "BDAvt"
                strBDsis = "Auditoría de Ventas"
                strZip = mstrPathTrf & "\" & strBdd & "_" & strFecha & ".zip"
            Case 17
                strBdd = "BDDot"
                strBDsis = "Diot"
                strZip = mstrPathTrf & "\" & strBDz & "_" & strFecha & ".zip"
            Case 18
                strBdd = "BDAud"
                strBDsis = "Auditoría de Operación"
                strZip = mstrPathTrf & "\" & strBdd & "_" & strFecha & ".zip"
        End Select


    End Sub
    ''' <summary>
    ''' Creates the backup root and, for each system code, a folder with a Bak subfolder. Each
    ''' parent is made before its child, and each step is skipped when the folder exists; creation
    ''' errors are ignored. The folder names must match the three-letter codes produced by
    ''' Respaldar_BaseDeDatos, plus "Bra".
    ''' </summary>
    Private Sub Crear_SierraBDBak()

        'Crear Carpeta base
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak")
            Catch ex As Exception

            End Try

        End If


        'Crear Carpeta modulo seguridad
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Seg"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Seg")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Seg\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Seg\Bak")
            Catch ex As Exception

            End Try

        End If

        'Crear Carpeta modulo comunicaciones remotas
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnr"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnr")
            Catch ex As Exception

            End Try

        End If

        'Crear Carpeta modulo Backup del modulo de comunicaciones remotas
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnr\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnr\Bak")
            Catch ex As Exception

            End Try

        End If

        'Crear Carpeta Facturacion Electronica
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Rfc"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Rfc")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Rfc\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Rfc\Bak")
            Catch ex As Exception

            End Try
        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Anv"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Anv")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Anv\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Anv\Bak")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Vip"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Vip")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Vip\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Vip\Bak")
            Catch ex As Exception

            End Try

        End If

        'Crear Carpeta Certificados
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cer"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cer")
            Catch ex As Exception

            End Try
        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cer\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cer\Bak")
            Catch ex As Exception

            End Try

        End If

        'Crear Carpeta Contabilidad
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnt"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnt")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnt\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnt\Bak")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Ope"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Ope")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Ope\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Ope\Bak")
            Catch ex As Exception

            End Try

        End If

        'Crear Carpeta modulo Respaldos
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Bak")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Bak\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Bak\Bak")
            Catch ex As Exception
            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Aut"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Aut")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Aut\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Aut\Bak")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxc"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxc")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxc\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxc\Bak")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxp"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxp")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxp\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxp\Bak")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Nom"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Nom")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Nom\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Nom\Bak")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cba"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cba")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cba\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cba\Bak")
            Catch ex As Exception

            End Try

        End If

        'Crear Carpeta Servicio a Clientes

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Pol"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Pol")
            Catch ex As Exception

            End Try

        End If


        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Pol\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Pol\Bak")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Avt"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Avt")
            Catch ex As Exception

            End Try
        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Avt\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Avt\Bak")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Dot"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Dot")
            Catch ex As Exception

            End Try
        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Dot\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Dot\Bak")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Aud"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Aud")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Aud\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Aud\Bak")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Bra"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Bra")
            Catch ex As Exception

            End Try

        End If

        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Bra\Bak"
        ExisteCarpeta = System.IO.Directory.Exists(strDir)
        If ExisteCarpeta = False Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Bra\Bak")
            Catch ex As Exception

            End Try

        End If


    End Sub
    ''' <summary>
    ''' Reads the license key file named after modClaveLicencia and cuts its decrypted first line
    ''' into fixed-width fields. Mid returns an empty string past the end of the line, so a short
    ''' line gives empty fields instead of an error.
    ''' </summary>
    Private Sub Leer_Licencia_SSkey()

        strClaveLicencia = modClaveLicencia
        strLicencia = modPathLics & "\" & "SS" & strClaveLicencia & ".key"

        Try
            objStreamReader = New StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString

            strLicenciaSS = Mid(strLinea, 1, 6).Trim
            strNombreFiscalSS = Mid(strLinea, 7, 80).Trim
            strCodigoSS = Mid(strLinea, 87, 8).Trim
            strClaveSS = Mid(strLinea, 95, 8).Trim
            ' The authorizations field is later copied to modAutorizaciones by Load.
            strAutorizacionesSS = Mid(strLinea, 103, 50).Trim
            strStatusPruebaSS = Mid(strLinea, 153, 50).Trim
            strFechaPruebaSS = Mid(strLinea, 203, 500).Trim

            strNumeroAutSS = Mid(strLinea, 703, 2).Trim
            strNumeroStaSS = Mid(strLinea, 705, 2).Trim
            ' Positions 706 to 709 are skipped; the authorized PC license starts at 710.
            mLicAutPc = Mid(strLinea, 710, 6).Trim

            objStreamReader.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' In Network mode (modCnx 1) the PC is accepted without a check. Otherwise mLicPc must equal
    ''' one of the 10 slots of modLicMacAdr. If no slot matches and the Windows major version is 6
    ''' or higher, the slots are filled again by the Vista routine and checked again.
    ''' </summary>
    Private Sub Leer_mLicPc()
        'Asigna Licencia de acceso a este sistema
        Me.bolExisteLicPc = False
        If modCnx <> 1 Then
            claLicMacAdr.Licencia_MacAdr()
            For intI = 1 To 10
                If modLicMacAdr(intI) = mLicPc Then
                    bolExisteLicPc = True
                    Exit Sub
                End If
            Next
            ' Si no lo encontró con módulo MacAdr 
            ' busca con módulo MacAdrVista
            If Val(strVerSO) >= 6 Then

                claLicMacAdrVista.Licencia_MacAdrVista()
                For intI = 1 To 10
                    If modLicMacAdr(intI) = mLicPc Then
                        bolExisteLicPc = True
                        Exit Sub
                    End If
                Next
            End If
        Else
            Me.bolExisteLicPc = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the fixed file SS000000.key from \WinLic on the current drive. It yields the license
    ''' key (6 characters), company name (80) and code (8), laid out like the start of the SS key
    ''' file.
    ''' </summary>
    Private Sub Leer_LicenciaTemporal()
        strLicencia = Mid(CurDir(), 1, 2) & "\WinLic\" + "SS000000.key"
        Try
            objStreamReader = New StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString

            modClaveLicencia = Mid(strLinea, 1, 6).Trim
            modNombreEmpresa = Mid(strLinea, 7, 80).Trim
            modCodigo = Mid(strLinea, 87, 8).Trim

            objStreamReader.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Position j of the option vector enables ctrlMenu(j), so "101" enables Exhibir and Cerrar and
    ''' disables Status.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        'Opciones habilitadas para este usuaro
        For intJ = 1 To intMaxOpc
            If Mid(strVectorOpciones, intJ, 1) = "1" Then
                ctrlMenu(intJ).Enabled = True
            Else
                ctrlMenu(intJ).Enabled = False
            End If
        Next intJ
    End Sub
    ''' <summary>
    ''' Must run before Autoriza_Opciones; otherwise the ctrlMenu entries are Nothing.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuExhibir
        ctrlMenu(2) = mnuStatus
        ctrlMenu(3) = mnuCerrar
    End Sub
    ''' <summary>
    ''' Looks up the user's option vector in SegOpciones; column 1 is the name and column 2 the
    ''' vector. intOpc sums the first three digits with Val, so "110…" gives 2, and a missing row
    ''' gives 0.
    ''' </summary>
    Private Sub Leer_Opciones()
        Try

            cnnBDSeg.ConnectionString = modstrCnnBDSEG
            cnnBDSeg.Open()


            strOpciones = "SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = " & PreparaStr(strUsuarioSistema.ToString)

            cmdDatos = New SqlCommand(strOpciones, cnnBDSeg)
            darTemp = cmdDatos.ExecuteReader

            If darTemp.HasRows Then
                If darTemp.Read Then

                    strNombre = darTemp.GetString(1).Trim
                    strVectorOpciones = darTemp.GetString(2)

                    intOpc = 0
                    For intI = 1 To intMaxOpc
                        intOpc = intOpc + Val(Mid(strVectorOpciones, intI, 1))
                    Next intI
                Else
                    MessageBox.Show("Error al leer registro: " & _
                    Err.Number.ToString + " " + Err.Description, _
                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                intOpc = 0
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            If darTemp IsNot Nothing Then darTemp.Close()

            cnnBDSeg.Close()
            cnnBDSeg.Dispose()
        End Try

        ' With no name or an empty vector, the vector becomes 100 zeros, which disables every menu
        ' entry.
        If strNombre = "" Then
            bolExisteRegistro = False
            strVectorOpciones = StrDup(100, "0")
        Else
            bolExisteRegistro = True
            If strVectorOpciones = "" Then
                strVectorOpciones = StrDup(100, "0")
            End If
        End If

        modOpciones = strVectorOpciones

    End Sub

    ''' <summary>
    ''' Deletes every file in the Bak folder, not only zips, whose last write is more than intDias
    ''' days before now. With intDias 7, a file 7.5 days old is deleted and one exactly 7.0 days old
    ''' is kept.
    ''' </summary>
    Private Sub Borrar_AZip()

        Dim directorio As New DirectoryInfo(strPathZip)
        Dim contenido As FileInfo() = directorio.GetFiles
        Dim archivo As FileInfo
        Dim intFile As Integer
        Dim FechaHoyServer As DateTime
        Dim intervalo As TimeSpan

        FechaHoyServer = DateTime.Now

        For Each archivo In contenido
            intFile = intFile + 1
        Next

        For Each archivo In contenido
            intervalo = FechaHoyServer.Subtract(archivo.LastWriteTime)

            If intervalo.TotalDays > intDias Then
                archivo.Delete()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Clears the fields first so that a missing or unreadable file leaves them empty, which Load
    ''' detects through mPswUsr. The decrypted first line is cut into nine fixed 10-character
    ''' fields, the last at positions 81 to 90 holding the date checked in Load.
    ''' </summary>
    Private Sub Leer_SsDat()

        mPswUsr = ""
        mPswDoc = ""
        mPswSft = ""
        mPswUti = ""
        mPswSql = ""
        mPswLic = ""

        strVerSft = strPF & strDirUti & "ss.dat"

        Try
            objStreamReader = New StreamReader(strVerSft)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString

            mPswUsr = Mid(strLinea, 1, 10).Trim
            mPswDoc = Mid(strLinea, 11, 10).Trim
            mPswSft = Mid(strLinea, 21, 10).Trim
            mPswUti = Mid(strLinea, 31, 10).Trim
            mPswSql = Mid(strLinea, 41, 10).Trim
            mPswBd = Mid(strLinea, 51, 10).Trim
            mPswSrv = Mid(strLinea, 61, 10).Trim
            mPswLic = Mid(strLinea, 71, 10).Trim
            mFecVal = Mid(strLinea, 81, 10).Trim

            ' Both URLs put the first field and another field as user info before the server name.
            mstrPathSvrSqlSft = "http://" & mPswUsr & ":" & mPswSft & "@" & mSvr
            mstrUrl = "http://" & mPswUsr & ":" & mPswDoc & "@" & mSvr

            objStreamReader.Close()

        Catch exc As Exception
            ' The error is not shown; the emptied fields are the only sign of failure.
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try

    End Sub

End Class
