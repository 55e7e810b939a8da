' Runs as a tray-resident scheduler that, once a day at a configured quarter-hour, downloads
' zipped database backups over HTTP from the servers listed in view vwTrf. It stores them in
' per-system folders on the current drive, records each result in BakTrf and in a security log,
' and prunes old local files. Load runs a chain of startup gates (single instance, ss.dat,
' validation date, culture, user options), and any failing gate sets DoClose and closes the form.
' Methods hand state to each other through form fields and module variables: per row,
' Transferir_BD fills strBDz, strPath2, strPath3 and the URL fields, Traer_archivos reads them and
' sets bolErrTransf, and Actualiza_datos executes whatever SQL is left in strDatos. Leer_Cdx must
' run before Carga_Cdx and Transferir_BD, and Carga_controles must run before Autoriza_Opciones.
Imports System.IO
Public Class Form1
    Private proLoc As New Process
    Private proProc As New Process
    Private strRegTem As RegistroTem
    Private cnnBDPrm As New SqlClient.SqlConnection
    Private cnnBDBak As New SqlClient.SqlConnection
    Private cnnBDSeg As New SqlClient.SqlConnection
    Private claServidor As New claseServidor
    Private claLicPc As New claseLicPc
    Private claLicsServidor As New claseLicsServidor
    Private InstalaLicencia As New claseInstalaLicencia
    Private claLicMacAdr As New claseMacAdr
    Private claLicMacAdrVista As New claseMacAdrVista
    Private claAutorizaLicencia As New claseAutorizaLicencia
    Private ActualizaSsDat As New dllActualizaSsDat.claActSsDat
    Private strRegistroLicencia As RegistroLicencia
    Private strLicenciaTemporal As LicenciaTemporal
    Private strZip As String
    Private darTemp As SqlClient.SqlDataReader
    Private dapPrm As New SqlClient.SqlDataAdapter
    Private darPrm As SqlClient.SqlDataReader
    Private cmdPrm As New SqlClient.SqlCommand
    Private strPrm As String
    ''' <summary>
    ''' Key of the single BakPrm row that Leer_Parametros reads and Grabar_parametros updates; both
    ''' pass it through PreparaStr, giving the quoted literal '0001'.
    ''' </summary>
    Private strPrmReg As String = "0001"
    Private cmdDatos As New SqlClient.SqlCommand
    Private strDatos As String
    Private bolError As Boolean
    ''' <summary>
    ''' True for es-MX. Validar_FormatoFecha sets it and Carga_Anos reads it to pick the hour text
    ''' format, so Validar_FormatoFecha has to run first.
    ''' </summary>
    Private bolAutFecha As Boolean
    ''' <summary>
    ''' Outcome of the latest Traer_archivos call; Transferir_BD reads it right afterwards to choose
    ''' status '1' or '0'.
    ''' </summary>
    Private bolErrTransf As Boolean
    ''' <summary>
    ''' Gate for Form1_Closing: while False, a close request only hides the form to the tray; it is
    ''' set True just before every Me.Close in this class.
    ''' </summary>
    Private DoClose As Boolean = False
    Private strTemporal As String
    Private strI As String
    Private strTit As String
    Private strNomSvr As String
    Private strArch As String
    Private strArchivo As String
    Private strBk As String
    Private strVerSft As String
    Private strMensaje As String
    ''' <summary>
    ''' Server-side URL path joined into the download address; Transferir_BD replaces its initial
    ''' value with strPath3 for each row before downloading.
    ''' </summary>
    Private strPath4 As String = "/bdrive/zback/"
    ''' <summary>
    ''' Drive of the current directory (the first two characters of CurDir, e.g. "C:") plus the docs
    ''' folder; a marker file there lets Load skip the single-instance check.
    ''' </summary>
    Private strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
    Private strPF As String
    Private strPathWget As String
    Private str1 As String
    Private str2 As String
    Private strTem As String
    Private strActSft As String
    Private strPathFtp As String
    Private strZBack As String
    Private strFechaBk As String
    Private strCarp As String
    Private intMax As Integer
    Private intP As Integer
    Private intPR As Integer
    Private intPM As Integer
    Private intMaxOpc As Integer = 3
    ''' <summary>
    ''' Indexed 1 to intMaxOpc with element 0 left unset, matching the 1-based positions that Mid
    ''' reads from the option vector in Autoriza_Opciones.
    ''' </summary>
    Private ctrlMenu(3) As MenuItem
    Private strFechag As String
    Private strHora As String
    Private strFec As String
    Private strIdioma As String
    Private intAno As Integer
    Private intHor As Integer
    Private intMin As Integer
    Private intI As Integer
    Private intOpc As Integer
    ''' <summary>
    ''' Date of the last scheduled run; the timer fires only on a later date and then sets this
    ''' field to today.
    ''' </summary>
    Private datFec As Date
    ''' <summary>
    ''' Scheduled time of day; only its short-time text is compared with the clock.
    ''' </summary>
    Private datHor As Date
    Private Respuesta As Object
    Private cnnBD As New SqlClient.SqlConnection
    ''' <summary>
    ''' Default view of table tabCdx in dasCdx. Carga_Cdx and Transferir_BD take the row count from
    ''' this view but fetch rows by position from the table; the two line up because the view is
    ''' never sorted or filtered here.
    ''' </summary>
    Private davCdx As New DataView
    Private dapCdx As New SqlClient.SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String
    Private cmdCdx As New SqlClient.SqlCommand
    Private darCdx As SqlClient.SqlDataReader
    Private davCdx2 As New DataView
    Private dapCdx2 As New SqlClient.SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private datCdx2 As New DataTable
    Private strCdx2 As String
    Private cmdCdx2 As New SqlClient.SqlCommand
    Private darCdx2 As SqlClient.SqlDataReader
    Private strCnnBD As String
    Private strCnnBDm As String
    Private strConecBD As String
    Private strDesconecBD As String
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private strBdd As String
    Private strBDsis As String
    Private strDir As String
    Private strLic As String
    Private strSistema As String
    Private strBD As String
    Private strPath As String
    Private strBdBak As String
    Private strFecha As String
    Private strSta As String
    Private strBDDat As String
    Private strBDLog As String
    Private strBdML As String
    Private strFue As String
    Private strDes As String
    Private strPathBak As String
    Private strBDz As String
    Private strBKmmddaaaa As String
    Private strCve As String

    Private strAutorizacionesSS As String
    Private strClaveLicencia As String
    Private strClaveSS As String
    Private strCodigoSS As String
    Private strFechaPruebaSS As String
    Private strLicencia As String
    Private strLicenciaSS As String
    Private strNombreFiscalSS As String
    Private strNumeroAutSS As String
    Private strNumeroStaSS As String
    Private strPathZip As String
    Private strPath2 As String
    Private strPath3 As String
    Private strStatusPruebaSS As String
    Private strVerSO As String
    ''' <summary>
    ''' String of '0'/'1' flags, one per menu position starting at 1.
    ''' </summary>
    Private strVectorOpciones As String
    Private strNombre As String
    Private strOpciones As String
    Private strUsuarioSistema As String
    Private intSis As Integer
    Private intBd As Integer
    Private intJ As Integer
    ''' <summary>
    ''' Retention in days used by Borrar_AZip, loaded from BakPrm column 10.
    ''' </summary>
    Private intDias As Integer
    Private ExisteCarpeta As Boolean
    Private bolStatus As Boolean
    Private bolErrLicPc As Boolean
    Private bolExisteLicPc As Boolean
    Private bolAutorizaLicencia As Boolean
    Private bolExisteRegistro As Boolean

    ''' <summary>
    ''' Folder holding ss.dat relative to strPF; it is appended directly to strPF.
    ''' </summary>
    Private strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL\"
    Private claInstServSie As New claseInstServSierra
    ''' <summary>
    ''' Full path of ss.dat, rebuilt in Load from strPF and strDirUti after Leer_SsDat, only to test
    ''' that the file exists.
    ''' </summary>
    Private strPathSsDat As String

    ''' <summary>
    ''' Decryptor applied to the first line of ss.dat and of both license key files before their
    ''' fixed-width fields are sliced.
    ''' </summary>
    Private FuncCls As New EncDecMD5
    Private objStreamReader As StreamReader
    Private objDesencriptado As Object
    Private objStreamWriter As StreamWriter
    Private objEncriptado As Object
    Private strLinea As String

#Region "    frmCnt_ManCarVta_Load    "
    ''' <summary>
    ''' Startup sequence; each failed gate shows a message, sets DoClose and closes, so the later
    ''' steps never run. The steps depend on each other's state: ss.dat before the validation date,
    ''' culture before the hour list, the temporary license before the SS key file, and user options
    ''' before menus are enabled.
    ''' </summary>
    Private Sub frmCnt_ManCarVta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The marker file in strPathDocs disables the single-instance check; without it, a second
        ' process with this process's name makes the new instance close.
        If Not File.Exists(strPathDocs & "\sierra.txt") Then
            If Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Length > 1 Then
                Beep()
                MessageBox.Show("Este sistema ya está en ejecución...", "Timer para transferir Bases de Datos", MessageBoxButtons.OK, MessageBoxIcon.Error)
                DoClose = True
                Me.Close()
                Exit Sub
            End If
        End If

        ' Only the major version number is kept, as text; Leer_mLicPc compares it with "6".
        strVerSO = CStr(Environment.OSVersion.Version.Major)

        ' strPF ends as the 32-bit Program Files folder: on AMD64 the (x86) variable is used,
        ' otherwise the plain one, and ss.dat is looked up under it.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        claInstServSie.Instalar_ServicioSierra()

        ' Traer la dirección de descarga del servidor Sierra
        mPathUrl = "http://" & mSvr

        ' Instalar ss.dat
        ActualizaSsDat.Instalar_SsDat()
        ' Leer_SsDat blanks mPswUsr first and leaves it blank on any read or decode error, so the
        ' empty check below also catches an unreadable ss.dat, not only a missing one.
        Leer_SsDat()
        strPathSsDat = strPF & strDirUti & "ss.dat"
        If Not File.Exists(strPathSsDat) Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & vbCr & "Comuniquese a Sierra..." _
                   , "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DoClose = True
            Me.Close()
            Exit Sub
        End If
        ' Same message as for a missing file, because an empty first field means ss.dat could not
        ' be read or decoded.
        If mPswUsr = "" Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & vbCr & "Comuniquese a Sierra..." _
                   , "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DoClose = True
            Me.Close()
            Exit Sub
        End If

        ' An unparseable validation date falls back to today, which passes the check; only a
        ' parsed date later than today closes the program, as when mFecVal holds tomorrow.
        Dim datFecVal As Date
        Try
            datFecVal = CDate(mFecVal)
        Catch ex As Exception
            datFecVal = Today.Date
        End Try
        If Today.Date < datFecVal Then
            Beep()
            MessageBox.Show("La fecha de su computadora es incorrecta..." & vbCr & "Comuniquese a Sierra..." _
                   , "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DoClose = True
            Me.Close()
            Exit Sub
        End If

        'Leida la ruta se define la conexion
        Define_conexion()

        ' Validar_FormatoFecha closes the form itself on an unsupported culture but cannot stop
        ' Load, hence the DoClose test. It must precede Carga_Anos, which reads bolAutFecha.
        Validar_FormatoFecha()
        If DoClose Then Exit Sub

        Carga_Anos()

        ' The server license list is fetched only when modCnx is not 2, the value Asigna_modCnx
        ' gives to access code 011010.
        If modCnx <> 2 Then         ' 2 conexion Internet
            claLicsServidor.Traer_LicsSvr()
        End If

        InstalaLicencia.Instala_licencia()

        ' Leer_LicenciaTemporal sets modClaveLicencia, which Leer_Licencia_SSkey uses to build its
        ' key file name, so these two calls must keep this order.
        Leer_LicenciaTemporal()

        Leer_Licencia_SSkey()

        ' Publishes to module state the authorization field sliced from the SS key file.
        modAutorizaciones = strAutorizacionesSS

        claLicPc.Leer_LicenciaPc()
        bolErrLicPc = claLicPc.bolLicPc

        ' modAutorizaLicencia is reset before claAutorizaLicencia receives the values read from
        ' the temporary license; its verdict is then copied to bolAutorizaLicencia.
        modAutorizaLicencia = False
        claAutorizaLicencia.ClaveLicencia = modClaveLicencia
        claAutorizaLicencia.NombreFiscal = modNombreEmpresa
        claAutorizaLicencia.Codigo = modCodigo
        claAutorizaLicencia.Sistema = modSistema
        claAutorizaLicencia.Autoriza_Licencia()

        bolAutorizaLicencia = claAutorizaLicencia.bolAutorizaLicencia

        ' Fixed user code for this program; joined with modSistema, it forms the key that
        ' Leer_Opciones looks up in SegOpciones.
        modClaveUsuarioAcceso = "9111"
        modClaveUsuario = "9111"
        modNombreUsuarioAcceso = "SUPERVISOR TRANSFERENCIAS PROGRAMADAS"
        strUsuarioSistema = modClaveUsuario & modSistema
        Leer_Opciones()

        ' intOpc counts the 1s among the first intMaxOpc positions of the option vector. Zero,
        ' including the case where no SegOpciones row exists, ends the program.
        If intOpc = 0 Then
            MessageBox.Show("El usuario 9111 Supervisor Transferencias Programadas." & vbCr _
                            & "No está autorizado.  No tiene opciones asignadas." & vbCr _
                            & "El supervisor debe autorizarle opciones, " & vbCr _
                            & "en el Sistema de Seguridad.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            DoClose = True
            Me.Close()
            Exit Sub
        End If

        strVectorOpciones = modOpciones
        ' Leer_Parametros sets datFec, datHor, cmbHora and intDias, which the timer and
        ' Borrar_AZip depend on, so it must run before Timer1 is enabled.
        Leer_Parametros()
        ' The labels show the stored last date and hour and, as the next run, the following day at
        ' the same hour.
        lblUltFec.Text = dtpFec.Value.ToShortDateString
        lblUltHor.Text = cmbHora.SelectedItem
        lblProFec.Text = dtpFec.Value.AddDays(1).ToShortDateString
        lblProHor.Text = cmbHora.SelectedItem
        Tool_tips()
        ' The tray icon is made visible before NotifyIcon hides a form that starts minimized, so
        ' the program stays reachable from the tray.
        ni.Visible = True
        NotifyIcon()
        Timer1.Enabled = True

        strFec = TimeOfDay.ToShortTimeString

        ' ctrlMenu has to be filled before Autoriza_Opciones indexes it.
        Carga_controles()
        Autoriza_Opciones()
    End Sub

    ''' <summary>
    ''' Closing is cancelled and the form goes to the tray. DoClose is set by mnuCerrar and by the
    ''' start's failing checks, so only these end the program.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not DoClose Then
            e.Cancel = True
            Me.WindowState = FormWindowState.Minimized
            Me.Visible = False
            ni.Visible = True
        Else
            ' A real close stops the timer, so no transfer starts during shutdown, and removes the
            ' tray icon.
            Timer1.Enabled = False
            ni.Visible = False
        End If
    End Sub

#End Region

#Region "    Menú     "
    ''' <summary>
    ''' Restores the form from the tray; the icon is hidden while the window is shown, the reverse
    ''' of Form1_SizeChanged.
    ''' </summary>
    Private Sub mnuExhibir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExhibir.Click
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
        ni.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the status dialog modally; the wait cursor covers its construction and is reset once
    ''' the dialog closes.
    ''' </summary>
    Private Sub mnuStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStatus.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmBak_ConsultaStataus As New frmBak_ConsultaStatus

        frmBak_ConsultaStataus.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The only menu handler that ends the program: setting DoClose makes Form1_Closing let the
    ''' close through.
    ''' </summary>
    Private Sub mnuCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCerrar.Click
        Timer1.Enabled = False
        DoClose = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores only a minimized form; double-clicks while the window is shown do nothing.
    ''' </summary>
    Private Sub ni_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ni.DoubleClick
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Visible = True
            Me.WindowState = FormWindowState.Normal
            ni.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Minimizing by any means hides the window and shows the tray icon; reassigning Minimized
    ''' leaves the state unchanged.
    ''' </summary>
    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Minimized
            Me.Visible = False
            ni.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation, with No as the default button, then runs Inicia_Proceso outside the
    ''' schedule. datFec is not changed here, so the timer's own test is unaffected by a manual run.
    ''' </summary>
    Private Sub PicLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        'Respaldar toda la información y cerrar
        Respuesta = MessageBox.Show("Desea respaldar manualmente?", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

        ' DialogResult.Yes and MsgBoxResult.Yes share the value 6, so comparing the boxed dialog
        ' result works.
        If Respuesta = MsgBoxResult.Yes Then
            Inicia_Proceso()
        End If
    End Sub
#End Region

#Region "    Leer_Parametros     "
    ''' <summary>
    ''' Reads the BakPrm row keyed by strPrmReg and loads the schedule by column ordinal: 6 is the
    ''' last run date, 7 the hour index as text, and 10 the retention days. Each value has its own
    ''' fallback (today, index 24, current time, 7), so one bad column does not stop the others. If
    ''' no row exists, none of them is assigned.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            cnnBDPrm.ConnectionString = modstrcnnBDBak
            cnnBDPrm.Open()
            strPrm = "SELECT * FROM BakPrm WHERE BakPrm_Cve = " & PreparaStr(strPrmReg)
            cmdPrm = New SqlClient.SqlCommand(strPrm, cnnBDPrm)
            dapPrm.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDPrm)
            darPrm = cmdPrm.ExecuteReader
            If darPrm.HasRows Then
                If darPrm.Read Then
                    Try
                        datFec = darPrm.GetDateTime(6)
                    Catch ex As Exception
                        datFec = Today
                    End Try
                    ' The picker holds the last run date; Inicia_Proceso later overwrites it with
                    ' today and Grabar_parametros saves it back.
                    dtpFec.Value = datFec
                    Try
                        ' The stored text is an index into the 96 quarter-hour items built by
                        ' Carga_Anos. The fallback 24 selects the item for hour 6, minute 0, since
                        ' the list has four items per hour counted from hour 0.
                        cmbHora.SelectedIndex = CInt(darPrm.GetString(7))
                    Catch ex As Exception
                        cmbHora.SelectedIndex = 24          'Media noche
                    End Try
                    Try
                        ' datHor is parsed back from the displayed hour text, so that text must
                        ' parse in the current culture; the timer compares datHor's short-time
                        ' string with the clock.
                        datHor = CDate(cmbHora.SelectedItem)
                    Catch ex As Exception
                        datHor = TimeOfDay
                    End Try
                    Try
                        ' Age limit in days used by Borrar_AZip; it defaults to 7 when the column
                        ' is null or not an integer.
                        intDias = darPrm.GetInt32(10)           'Borrar archivos en carpeta de documentos respaldados
                    Catch ex As Exception
                        intDias = 7
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Everything is released in Finally, including disposing the connection, so every
            ' opener in this class assigns ConnectionString again before calling Open.
            cmdPrm.Dispose()
            dapPrm.Dispose()
            If darPrm IsNot Nothing Then darPrm.Close()
            cnnBDPrm.Close()
            cnnBDPrm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the picker date into BakPrm_Fec2 of the strPrmReg row as yyyyMMdd text (four-digit
    ''' year, then two-digit month and day). The SQL reaches the database through strDatos and
    ''' Actualiza_datos, which opens its own BDBak connection.
    ''' </summary>
    Private Sub Grabar_parametros()
        strFechag = Format(dtpFec.Value, "yyyyMMdd").ToString
        Try
            strPrm = "UPDATE BakPrm SET BakPrm_Fec2 = " & PreparaStr(strFechag) _
                                & " WHERE BakPrm_Cve = " & PreparaStr(strPrmReg)
            dapPrm.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDPrm)
            strDatos = strPrm
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPrm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes the SQL currently in strDatos against BDBak on a connection opened and disposed on
    ''' each call. Errors are shown here and not rethrown, so callers such as Actualiza_Status carry
    ''' on and their own Catch blocks never see a SQL failure.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDBak.ConnectionString = modstrcnnBDBak
            cnnBDBak.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDBak)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDBak.Close()
            cnnBDBak.Dispose()
        End Try
    End Sub

#End Region

#Region "    Define_conexion     "
    ''' <summary>
    ''' Builds the BDSeg and BDBak connection strings in module state from modSvrSql and modPswSql
    ''' as they stand after claServidor.Leer_servidor, then classifies the connection mode. Every
    ''' later database call in this class uses one of these two strings, so this must run before
    ''' Leer_Opciones, Leer_Parametros and Leer_Cdx.
    ''' </summary>
    Private Sub Define_conexion()

        claServidor.Leer_servidor()

        ' BDSeg
        modstrBDSEG = "BDSeg"
        modstrCnnBDSEG = "Data Source=" & modSvrSql & ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=" & modstrBDSEG

        'BDBak
        modstrBDBak = "BDBak"
        modstrcnnBDBak = "Data Source=" & modSvrSql & ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=" & modstrBDBak

        Asigna_modCnx()

    End Sub

    ''' <summary>
    ''' Maps the access code modAccBD to modCnx (0, 1 or 2) and a label; unknown codes fall back to
    ''' 0. modCnx 2 makes Load skip the server license fetch, and modCnx 1 makes Leer_mLicPc accept
    ''' the PC without checking MAC addresses.
    ''' </summary>
    Private Sub Asigna_modCnx()
        Select Case modAccBD
            Case "010010"   ' Computadora que sube la información BDBak
                modCnx = 0
                strNomSvr = "Local"     'Conexión Servidor Local     (SieSvr)
            Case "010110"
                modCnx = 1
                strNomSvr = "Red"      'Conexión Red o Internet
            Case "011010"
                modCnx = 2
                strNomSvr = "Internet"     'Conexión por internet
            Case Else
                modCnx = 0
                strNomSvr = "Local"
        End Select
    End Sub
#End Region

#Region "    Carga_Anos    "
    ''' <summary>
    ''' Fills cmbAno with the years 2000 to 2099 and cmbHora with 96 quarter-hour entries in clock
    ''' order: hours 0 to 11 AM (48), 12 PM (4), then 1 to 11 PM (44). Leer_Parametros stores and
    ''' restores a list position, so this order must not change.
    ''' </summary>
    Private Sub Carga_Anos()
        intI = 0
        intAno = 2000
        Do While intAno <= 2099
            cmbAno.Items.Add(intAno.ToString)
            intI = intI + 1
            intAno = intAno + 1
        Loop

        intHor = 0
        Do While intHor <= 11
            intMin = 0
            Do While intMin <= 45
                ' es-MX zero-pads the hour and uses "a.m."/"p.m.", while en-US leaves the hour
                ' unpadded with "AM"/"PM"; hour 0, minute 15 gives "00:15 a.m." versus "0:15 AM".
                If bolAutFecha Then
                    ' StrDup(2 - length, "0") prepends one zero to a single-digit value: 5 becomes
                    ' "05", and 45 stays "45".
                    strHora = StrDup(2 - Len((intHor).ToString.Trim), "0") & (intHor).ToString.Trim _
                    & ":" & StrDup(2 - Len((intMin).ToString.Trim), "0") & (intMin).ToString.Trim _
                    & " a.m."
                Else
                    strHora = (intHor).ToString.Trim & ":" _
                    & StrDup(2 - Len((intMin).ToString.Trim), "0") & (intMin).ToString.Trim _
                    & " AM"
                End If
                cmbHora.Items.Add(strHora)
                intMin = intMin + 15
            Loop
            intHor += 1
        Loop

        ' Noon is emitted on its own, so 12 PM sits between 11 AM and 1 PM and the list stays in
        ' clock order.
        intHor = 12
        Do While intHor <= 12
            intMin = 0
            Do While intMin <= 45
                If bolAutFecha Then
                    strHora = StrDup(2 - Len((intHor).ToString.Trim), "0") & (intHor).ToString.Trim _
                    & ":" & StrDup(2 - Len((intMin).ToString.Trim), "0") & (intMin).ToString.Trim _
                    & " p.m."
                Else
                    strHora = (intHor).ToString.Trim & ":" _
                    & StrDup(2 - Len((intMin).ToString.Trim), "0") & (intMin).ToString.Trim _
                    & " PM"
                End If
                cmbHora.Items.Add(strHora)
                intMin = intMin + 15
            Loop
            intHor = intHor + 1
        Loop
        intHor = 1
        Do While intHor <= 11
            intMin = 0
            Do While intMin <= 45
                If bolAutFecha Then
                    strHora = StrDup(2 - Len((intHor).ToString.Trim), "0") & (intHor).ToString.Trim _
                  & ":" & StrDup(2 - Len((intMin).ToString.Trim), "0") & (intMin).ToString.Trim _
                  & " p.m."
                Else
                    strHora = (intHor).ToString.Trim & ":" _
                  & StrDup(2 - Len((intMin).ToString.Trim), "0") & (intMin).ToString.Trim _
                  & " PM"
                End If
                cmbHora.Items.Add(strHora)
                intMin = intMin + 15
            Loop
            intHor = intHor + 1
        Loop
    End Sub

    ''' <summary>
    ''' Accepts only the es-MX and en-US cultures and records which one in bolAutFecha; any other
    ''' culture shows a message, sets DoClose and closes. Me.Close does not end Load, which is why
    ''' Load checks DoClose after this call.
    ''' </summary>
    Public Sub Validar_FormatoFecha()
        bolAutFecha = False
        strIdioma = System.Globalization.CultureInfo.CurrentCulture.Name 'cultura actual  
        If strIdioma = "es-MX" Then
            bolAutFecha = True
        ElseIf strIdioma = "en-US" Then
            bolAutFecha = False
        Else
            MessageBox.Show("Sólo opera para formato español e ingles." _
            & vbCr _
            & "Modifique en configuracion regional y de idioma, " & "para poder operar.", _
            "Error: Formato de fecha no permitido", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
            DoClose = True
            Me.Close()
        End If
    End Sub
#End Region

#Region "    NotifyIcon    "

    ''' <summary>
    ''' Hides the form to the tray if it is already minimized, as when it starts minimized; a normal
    ''' window is left as it is.
    ''' </summary>
    Private Sub NotifyIcon()
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Minimized
            Me.Visible = False
            ni.Visible = True
        End If
    End Sub

#End Region

#Region "    Timer1_Tick y Controles    "
    ''' <summary>
    ''' Updates the clock label and fires the daily run once the date is past datFec and the minute
    ''' matches datHor. datFec is advanced to today before Inicia_Proceso, so later ticks in the
    ''' same minute, and for the rest of the day, fail the first test. Example: with datFec
    ''' yesterday and datHor 2:00 AM, the first tick at 2:00 today runs exactly once.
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
    ''' Turns a value into a SQL literal: blank or whitespace-only input becomes unquoted NULL;
    ''' otherwise single quotes are doubled and the trimmed text is wrapped in quotes. Example: "
    ''' O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

#End Region

#Region "    Tool_tips    "
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(PictureBox4, "Se transferirá el respaldo de las Bases de Datos" _
        & vbCr & "seleccionadas, a la hora señalada." & vbCr _
        & "En la carpeta \SierraBDBak\Sis\Bak.")
    End Sub
#End Region

#Region "    Inicia_Proceso    "
    ''' <summary>
    ''' One transfer run, in dependency order: load the list to fetch, fill the display columns,
    ''' ensure the local folders, reset every BakTrf status to '0', and download row by row. It then
    ''' records today as the last run in the picker, in BakPrm and in the labels, but it does not
    ''' assign datFec; the timer does that itself.
    ''' </summary>
    Private Sub Inicia_Proceso()
        Leer_Cdx()
        Carga_Cdx()
        Crear_SierraBDBak()
        Inicializa_Status()
        Transferir_BD()
        dtpFec.Value = Today.Date
        Grabar_parametros()
        lblUltFec.Text = dtpFec.Value.ToShortDateString
        lblUltHor.Text = cmbHora.SelectedItem
        lblProFec.Text = dtpFec.Value.AddDays(1).ToShortDateString
        lblProHor.Text = cmbHora.SelectedItem
        Beep()
    End Sub

#End Region

#Region "    Leer_Cdx    "
    ''' <summary>
    ''' Fills table tabCdx of a new DataSet from view vwTrf on BDBak and points davCdx at its
    ''' default view. If the fill fails, the error is shown and davCdx keeps whatever view it held
    ''' before.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            cnnBDBak.ConnectionString = modstrcnnBDBak
            cnnBDBak.Open()
            strCdx = "SELECT * FROM vwTrf"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDBak)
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

#End Region

#Region "    Cargar Cdx    "
    Private Sub Carga_Cdx()
        ' Adds display values to each fetched row. aSis plus 1 selects the case in Asigna_Bdd,
        ' whose name goes to aDsis, and aAno is read as years after 2000; aSis 6 with aAno 24
        ' gives intSis 7 ("Contabilidad") and "2024". Errors are ignored row by row.
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                intSis = CInt(dr1("aSis")) + 1
                Asigna_Bdd()
                dr1("aDsis") = strBDsis
                dr1("aDano") = ((2000 + CInt(dr1("aAno"))).ToString)
            Catch ex As Exception
            End Try
        Next
    End Sub
#End Region

#Region "    Transferir Archivos    "
    ''' <summary>
    ''' Downloads one zip per row of tabCdx. For each row it reads the key, system, database and
    ''' license, picks paths via Asignar_Sistema, builds today's file name and lets Traer_archivos
    ''' fetch it. Success sets that key's BakTrf_Sta to '1' and logs it; failure leaves the '0' from
    ''' Inicializa_Status and logs the miss. An exception in one row is swallowed, so the next row
    ''' still runs.
    ''' </summary>
    Private Sub Transferir_BD()
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                strCve = CStr(dr1("aCve"))                          'Cve
                ' intSis is 1-based, so aSis 0 selects case 1 of Asignar_Sistema.
                intSis = CInt(dr1("aSis")) + 1               'Nos regresa la posicion del arreglo
                strBDz = CStr(dr1("aBd"))                        'Base de datos a respaldar
                strBDz = strBDz.Trim
                strLic = CStr(dr1("aLic"))                         'Licencia del sistema a respaldar
                strLic = strLic.Trim
                strFecha = Format(Today.Date, "ddMMyyyy")
                strFecha = Format(Today.Date, "ddMMyyyy")           'Ultima fecha en que se hizo el respaldo
                ' Must run after strBDz and strLic are set, because several cases build strBD from
                ' them, and before strPath2 and strPath3 are copied into the transfer paths.
                Asignar_Sistema()
                ' The row's aSvr becomes the http base for both the download URL and
                ' modPathSvrSieSqlHtp.
                modUrl = ("http://" & dr1("aSvr"))                  'Direccion del Servidor origen de la información
                mstrPathTrf = strPath2                               '\SierraBDBak\Sis\Bak        PC
                strPath4 = strPath3                                 '/SierraBDBak/Sis/Bak/       SVR
                ' Example: strBDz "BDCnt" gives "BDCnt_" followed by today's day, month and
                ' four-digit year, then ".zip". The download succeeds only if a file with exactly
                ' that name exists at the server path.
                strBKmmddaaaa = strBDz & "_" & strFecha & ".zip"    'Archivo con extension a transferir y descomprimir (bd_ddmmaa.zip)
                modPathCarpPcHtp = strPath2
                modPathSvrSieSqlHtp = "http://" & dr1("aSvr")
                Traer_archivos()
                ' Traer_archivos sets bolErrTransf on both outcomes, so no earlier row's value
                ' carries over.
                If Not bolErrTransf Then
                    strSta = "1"
                    Actualiza_Status()
                    Asignar_Sistema()
                    ' Appends each downloaded file name, space separated, and counts it in intBd;
                    ' this method does not reset either value.
                    strBdBak = strBdBak & " " & strBKmmddaaaa
                    intBd += 1
                Else
                    strSta = "0"
                    Actualiza_Seguridad()
                End If
                ' Pruning runs for every row, whether the download succeeded or failed, in that
                ' row's local folder (modPathCarpPcHtp).
                Borrar_AZip()
            Catch ex As Exception
            End Try
        Next
    End Sub
#End Region

#Region "   Traer_archivos     "
    Private Sub Traer_archivos()
        ' Transferir el archivo comprimido
        strFue = modUrl.Trim & strPath4 & strBKmmddaaaa
        strDes = mstrPathTrf & "\" & strBKmmddaaaa

        Dim strUsr As String = ""
        Dim strPsw As String = ""
        Try
            ' Arguments: empty credentials, progress UI shown, a 500 ms connection timeout,
            ' overwrite of an existing file, and an exception if the user cancels the dialog; any
            ' exception counts as a failed transfer.
            My.Computer.Network.DownloadFile(strFue, strDes, strUsr, strPsw, True, 500, True, FileIO.UICancelOption.ThrowException)
            bolError = False
            bolErrTransf = False
        Catch ex As Exception
            bolError = True
            bolErrTransf = True
        End Try
        ' A failed download removes whatever may have been written to strDes; an error while
        ' deleting, such as a missing file, is ignored.
        If bolError Then
            Try
                Kill(strDes)
            Catch ex As Exception
            End Try
        End If
    End Sub
#End Region

#Region "     Inicializa_Status   "
    ''' <summary>
    ''' Sets BakTrf_Sta to '0' on every BakTrf row, so after the run only rows downloaded in this
    ''' run carry '1'. Like the other writes, it goes through strDatos and Actualiza_datos.
    ''' </summary>
    Private Sub Inicializa_Status()
        Try
            strCdx2 = "UPDATE BakTrf SET BakTrf_Sta = " _
                    & PreparaStr("0")
            dapCdx2.UpdateCommand = New SqlClient.SqlCommand(strCdx2, cnnBDBak)
            strDatos = strCdx2
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose()
        End Try
    End Sub
#End Region

#Region "     Actualiza_Status   "
    ''' <summary>
    ''' Writes strSta to the row whose BakTrf_Cve is strCve, then adds a security log entry;
    ''' Transferir_BD sets both fields before calling.
    ''' </summary>
    Private Sub Actualiza_Status()
        Try
            strCdx2 = "UPDATE BakTrf SET BakTrf_Sta = " _
                    & PreparaStr(strSta) _
                    & " WHERE BakTrf_Cve = " & PreparaStr(strCve)
            dapCdx2.UpdateCommand = New SqlClient.SqlCommand(strCdx2, cnnBDBak)
            strDatos = strCdx2
            Actualiza_datos()
            Actualiza_Seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose()
        End Try
    End Sub
#End Region

#Region "     Actualiza_Seguridad       "
    ''' <summary>
    ''' Prepares strTipo and strActividad for Registra_seguridad from strSta and the database name:
    ''' '0' logs a missed backup and '1' a completed one, while any other value reuses the previous
    ''' text. The text is cut to 200 characters, so a 230-character message keeps its first 200.
    ''' </summary>
    Private Sub Actualiza_Seguridad()
        strTipo = "P"
        Select Case strSta
            Case "0"
                strActividad = "Bkt. NO se realizó respaldo programado de Base de Datos " & strBDz.Trim
            Case "1"
                strActividad = "Bkt. Respaldo programado de Base de Datos " & strBDz.Trim
        End Select
        If Len(strActividad.Trim) > 200 Then
            strActividad = Mid(strActividad, 1, 200)
        End If
        Registra_seguridad()
    End Sub
#End Region

#Region "       Asignar_Sistema    "
    ''' <summary>
    ''' Maps intSis (1 to 18) to a display name, the database name in strBD, and three folder forms:
    ''' strPath on the local data tree, strPath2 the local folder that receives downloads, and
    ''' strPath3 the matching URL path on the server. Cases 1, 2, 9, 10 and 15 use fixed database
    ''' names, case 17 appends the trimmed license, and the rest take strBDz from the row. Any other
    ''' intSis leaves all five fields as the previous row set them.
    ''' </summary>
    Private Sub Asignar_Sistema()
            Select Case intSis
                Case 1
                    strSistema = "Seguridad"
                    strBD = "BDSeg"
                    ' Mid(CurDir(), 1, 2) keeps the drive of the current directory, e.g. "D:" from
                    ' "D:\Apps", so every folder lives on that drive.
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Seg"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Seg\Bak"
                    strPath3 = "/SierraBDBak/Seg/Bak/"
                Case 2
                    strSistema = "Comunicación Remota"
                    strBD = "BDCnr"
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Cnr"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnr\Bak"
                    strPath3 = "/SierraBDBak/Cnr/Bak/"
                Case 3
                    strSistema = "Facturación Rfc"
                    strBD = strBDz
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Rfc"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Rfc\Bak"
                    strPath3 = "/SierraBDBak/Rfc/Bak/"
                Case 4
                    strSistema = "Análisis de Ventas"
                    strBD = strBDz
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Anv"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Anv\Bak"
                    strPath3 = "/SierraBDBak/Anv/Bak/"
                Case 5
                    strSistema = "Cliente Frecuente"
                    strBD = strBDz
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Vip"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Vip\Bak"
                    strPath3 = "/SierraBDBak/Vip/Bak/"
                Case 6
                    strSistema = "Certificados"
                    strBD = strBDz
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Cer"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cer\Bak"
                    strPath3 = "/SierraBDBak/Cer/Bak/"
                Case 7
                    strSistema = "Contabilidad"
                    strBD = strBDz
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Cnt"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnt\Bak"
                    strPath3 = "/SierraBDBak/Cnt/Bak/"
                Case 8
                    strSistema = "Operación"
                    strBD = strBDz
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Ope"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Ope\Bak"
                    strPath3 = "/SierraBDBak/Ope/Bak/"
                Case 9
                    strSistema = "Respaldos"
                    strBD = "BDBak"
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Bak"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Bak\Bak"
                    strPath3 = "/SierraBDBak/Bak/Bak/"
                Case 10
                    strSistema = "Autorizaciones"
                    strBD = "BDAut"
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Aut"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Aut\Bak"
                    strPath3 = "/SierraBDBak/Aut/Bak/"
                Case 11
                    strSistema = "Cuentas por Cobrar"
                    strBD = strBDz
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Cxc"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxc\Bak"
                    strPath3 = "/SierraBDBak/Cxc/Bak/"
                Case 12
                    strSistema = "Cuentas por Pagar"
                    strBD = strBDz
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Cxp"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxp\Bak"
                    strPath3 = "/SierraBDBak/Cxp/Bak/"
                Case 13
                    strSistema = "Nómina"
                    strBD = strBDz
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Nom"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Nom\Bak"
                    strPath3 = "/SierraBDBak/Nom/Bak/"
                Case 14
                    strSistema = "Conciliación Bancaria"
                    strBD = strBDz
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Cba"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cba\Bak"
                    strPath3 = "/SierraBDBak/Cba/Bak/"
                Case 15
                    strSistema = "Control de Servicios"
                    strBD = "BDPol"
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Pol"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Pol\Bak"
                    strPath3 = "/SierraBDBak/Pol/Bak/"
                Case 16
                    strSistema = "Auditoría de Ventas"
                    strBD = strBDz
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Avt"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Avt\Bak"
                    strPath3 = "/SierraBDBak/Avt/Bak/"
                Case 17
                    strSistema = "Diot"
                    strBD = "BDDot" & "_" & strLic.Trim
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Dot"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Dot\Bak"
                    strPath3 = "/SierraBDBak/Dot/Bak/"
                Case 18
                    strSistema = "Auditoría de Operación"
                    strBD = strBDz
                    strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Aud"
                    strPath2 = Mid(CurDir(), 1, 2) & "\SierraBDBak\Aud\Bak"
                    strPath3 = "/SierraBDBak/Aud/Bak/"
            End Select
    End Sub
#End Region

#Region "       Asigna_Bdd      "
    ''' <summary>
    ''' Gives the standard database name and display name for intSis 1 to 17, which Carga_Cdx uses
    ''' to fill aDsis; outside that range, strBdd and strBDsis keep their previous values.
    ''' </summary>
    Private Sub Asigna_Bdd()
        Select Case intSis
            Case 1
                strBdd = "BDSeg"
                strBDsis = "Seguridad"
            Case 2
                strBdd = "BDCnr"
                strBDsis = "Comunicación Remota"
            Case 3
                strBdd = "BDRfc"
                strBDsis = "Facturación Rfc"
            Case 4
                strBdd = "BDAnv"
                strBDsis = "Análisis de Ventas"
            Case 5
                strBdd = "BDVip"
                strBDsis = "Cliente Frecuente"
            Case 6
                strBdd = "BDCer"
                strBDsis = "Certificados"
            Case 7
                strBdd = "BDCnt"
                strBDsis = "Contabilidad"
            Case 8
                strBdd = "BDOpe"
                strBDsis = "Operación"
            Case 9
                strBdd = "BDBak"
                strBDsis = "Respaldos"
            Case 10
                strBdd = "BDAut"
                strBDsis = "Autorizaciones"
            Case 11
                strBdd = "BDCxc"
                strBDsis = "Cuentas por Cobrar"
            Case 12
                strBdd = "BDCxp"
                strBDsis = "Cuentas por Pagar"
            Case 13
                strBdd = "BDNom"
                strBDsis = "Nómina"
            Case 14
                strBdd = "BDCba"
                strBDsis = "Conciliación Bancaria"
            Case 15
                strBdd = "BDPol"
                strBDsis = "Control de Servicios"
            Case 16
                strBdd = "BDAvt"
                strBDsis = "Auditoría de Ventas"
            Case 17
                strBdd = "BDDot"
                strBDsis = "Diot"
        End Select
    End Sub
#End Region

#Region "    Crear_SierraBDBak    "
    ''' <summary>
    ''' Makes sure the backup root on the current drive exists, together with a code folder and its
    ''' Bak subfolder for each system code that Asignar_Sistema maps. Each parent is checked and
    ''' created before its child, and creation errors are ignored.
    ''' </summary>
    Private Sub Crear_SierraBDBak()
        'Crear Carpeta Bak si no existe
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Seg"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Seg")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Seg\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Seg\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnr"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnr")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnr\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnr\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Rfc"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Rfc")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Rfc\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Rfc\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Anv"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Anv")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Anv\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Anv\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Vip"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Vip")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Vip\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Vip\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cer"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cer")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cer\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cer\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnt"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnt")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnt\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cnt\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Ope"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Ope")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Ope\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Ope\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Bak\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Bak\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Aut"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Aut")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Aut\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Aut\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxc"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxc")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxc\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxc\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxp"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxp")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxp\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cxp\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Nom"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Nom")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Nom\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Nom\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cba"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cba")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Cba\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Cba\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Pol"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Pol")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Pol\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Pol\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Avt"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Avt")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Avt\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Avt\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Dot"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Dot")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Dot\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Dot\Bak")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Aud"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Aud")
            Catch ex As Exception
            End Try
        End If
        strDir = Mid(CurDir(), 1, 2) & "\SierraBDBak\Aud\Bak"
        ExisteCarpeta = Directory.Exists(strDir)
        If Not ExisteCarpeta Then
            Try
                MkDir(Mid(CurDir(), 1, 2) & "\SierraBDBak\Aud\Bak")
            Catch ex As Exception
            End Try
        End If

    End Sub
#End Region

#Region "    LeerLic SS key    "
    ''' <summary>
    ''' Reads the first line of SS&lt;license&gt;.key in modPathLics, decrypts it and slices
    ''' fixed-width fields with 1-based Mid: 1-6 license, 7-86 fiscal name, 87-94 code, 95-102 key,
    ''' 103-152 authorizations, 153-202 trial status, 203-702 trial date text, two 2-character
    ''' fields at 703 and 705, and 710-715 into mLicAutPc. A short line yields empty fields. On
    ''' error a message is shown and the fields keep their earlier values.
    ''' </summary>
    Private Sub Leer_Licencia_SSkey()
        strClaveLicencia = modClaveLicencia
        strLicencia = modPathLics & "\SS" & strClaveLicencia & ".key"

        Try
            objStreamReader = New StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString

            strLicenciaSS = Mid(strLinea, 1, 6).Trim
            strNombreFiscalSS = Mid(strLinea, 7, 80).Trim
            strCodigoSS = Mid(strLinea, 87, 8).Trim
            strClaveSS = Mid(strLinea, 95, 8).Trim

            strAutorizacionesSS = Mid(strLinea, 103, 50).Trim

            strStatusPruebaSS = Mid(strLinea, 153, 50).Trim
            strFechaPruebaSS = Mid(strLinea, 203, 500).Trim
            strNumeroAutSS = Mid(strLinea, 703, 2).Trim
            strNumeroStaSS = Mid(strLinea, 705, 2).Trim
            mLicAutPc = Mid(strLinea, 710, 6).Trim

            objStreamReader.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "     Leer_mLicPc      "
    ''' <summary>
    ''' Sets bolExisteLicPc when mLicPc matches one of modLicMacAdr(1..10). The list is loaded first
    ''' by claLicMacAdr.Licencia_MacAdr and, if nothing matches and strVerSO compares &gt;= "6",
    ''' again by claLicMacAdrVista. The search exits at the first match, and with modCnx 1 the PC
    ''' counts as present without a check.
    ''' </summary>
    Private Sub Leer_mLicPc()
        bolExisteLicPc = False
        If modCnx <> 1 Then             ' 1 conexion interna
            'Leer las direcciones MAC de las PC que operarán Locales en donde se instaló red Windows XP
            claLicMacAdr.Licencia_MacAdr()
            For intI = 1 To 10
                If modLicMacAdr(intI) = mLicPc Then
                    bolExisteLicPc = True
                    Exit Sub
                End If
            Next
            If strVerSO >= "6" Then
                'Leer las direcciones MAC de las PC que operarán Locales en donde se instaló red Windows Vista
                claLicMacAdrVista.Licencia_MacAdrVista()
                For intI = 1 To 10
                    If modLicMacAdr(intI) = mLicPc Then
                        bolExisteLicPc = True
                        Exit Sub
                    End If
                Next
            End If

        Else
            bolExisteLicPc = True
        End If
    End Sub

#End Region

#Region "    LeerLicenciaTemporal    "
    ''' <summary>
    ''' Reads the fixed-name key file in WinLic on the current drive, decrypts its first line and
    ''' sets modClaveLicencia (1-6), modNombreEmpresa (7-86) and modCodigo (87-94). These feed
    ''' claAutorizaLicencia and name the file that Leer_Licencia_SSkey reads.
    ''' </summary>
    Private Sub Leer_LicenciaTemporal()
        strLicencia = Mid(CurDir(), 1, 2) & "\WinLic\SS000000.key"

        Try
            objStreamReader = New StreamReader(strLicencia)

            strLinea = objStreamReader.ReadLine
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
#End Region

#Region "    Autoriza_Opciones    "
    ''' <summary>
    ''' Enables each menu in ctrlMenu(1..intMaxOpc) when the same position of strVectorOpciones is
    ''' "1". Example: "101" enables Exhibir and Cerrar and disables Status. A position past the end
    ''' of the vector reads as "" and disables its menu.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            If Mid(strVectorOpciones, intJ, 1) = "1" Then
                ctrlMenu(intJ).Enabled = True
            Else
                ctrlMenu(intJ).Enabled = False
            End If
        Next
    End Sub
#End Region

#Region "    Carga_controles    "
    ''' <summary>
    ''' Fixes each menu's position in the option vector: 1 show, 2 status, 3 close.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuExhibir
        ctrlMenu(2) = mnuStatus
        ctrlMenu(3) = mnuCerrar
    End Sub
#End Region

#Region "    Leer_Opciones    "
    ''' <summary>
    ''' Looks up the SegOpciones row for strUsuarioSistema in BDSeg, taking column 1 as the user
    ''' name and column 2 as the option vector. intOpc adds the digit values of the vector's first
    ''' intMaxOpc characters via Val, so "110" gives 2. With no row, intOpc is 0, which makes Load
    ''' close.
    ''' </summary>
    Private Sub Leer_Opciones()
        Try
            'Datos 
            cnnBDSeg.ConnectionString = modstrCnnBDSEG
            cnnBDSeg.Open()
            strOpciones = "SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = " _
            & PreparaStr(strUsuarioSistema.ToString)
            cmdDatos = New SqlClient.SqlCommand(strOpciones, cnnBDSeg)
            darTemp = cmdDatos.ExecuteReader
            If darTemp.HasRows Then
                If darTemp.Read Then
                    strNombre = darTemp.GetString(1).Trim
                    strVectorOpciones = darTemp.GetString(2)
                    intOpc = 0
                    For intI = 1 To intMaxOpc
                        intOpc = intOpc + Val(Mid(strVectorOpciones, intI, 1))
                    Next
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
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
        ' A blank name or an empty vector is replaced by 100 zeros before the vector is published
        ' in modOpciones for Autoriza_Opciones.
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
#End Region

#Region "   Borrar_AZip     "
    ''' <summary>
    ''' Deletes each file directly in modPathCarpPcHtp whose last write is more than intDias days
    ''' old, measured in fractional days from now. With intDias 7, a file written 7.5 days ago is
    ''' deleted and one written 6.9 days ago stays. Subfolders are not touched, and an exception
    ''' here reaches the row Catch in Transferir_BD.
    ''' </summary>
    Private Sub Borrar_AZip()
        ' Borrar archivos en carpeta de documentos transferidos
        Dim di As New System.IO.DirectoryInfo(modPathCarpPcHtp)
        Dim aryFi As System.IO.FileInfo() = di.GetFiles()
        Dim fi As System.IO.FileInfo
        Dim tsd As TimeSpan
        Dim dt As DateTime
        Dim intAño As Integer
        dt = DateTime.Now

        For Each fi In aryFi
            intAño += 1
        Next
        For Each fi In aryFi
            tsd = dt.Subtract(fi.LastWriteTime)
            If tsd.TotalDays > intDias Then
                fi.Delete()
            End If
        Next
        'La condición intDias refiere la cantidad de días configurados para borrar archivos que contemplados 
        'en la carpeta de documentos en la PC los cuales fueron transferidos por medio de la página web (default 7 días)
    End Sub
#End Region

#Region "     Leer_SsDat      "
    ''' <summary>
    ''' Reads the first line of ss.dat under strPF (so strPF must be set first), decrypts it and
    ''' splits it into nine 10-character fields, the last being the validation date text mFecVal at
    ''' 81-90. It then builds two http URLs that carry user information from the decoded fields
    ''' ahead of the host mSvr. Six fields, mPswUsr among them, are blanked first and stay blank if
    ''' reading fails, which Load detects.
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
            strLinea = objStreamReader.ReadLine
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

            mstrPathSvrSqlSft = "http://" & mPswUsr & ":" & mPswSft & "@" & mSvr
            mstrUrl = "http://" & mPswUsr & ":" & mPswDoc & "@" & mSvr
            objStreamReader.Close()
        Catch ex As Exception
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try
    End Sub
#End Region

End Class
