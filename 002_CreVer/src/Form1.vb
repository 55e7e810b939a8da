' Builds encrypted version records for a set of installed programs and edits an encrypted settings
' file on a shared path. On load the form picks the Program Files folder from the processor
' architecture, refuses to run a second copy, tests the database and shows an access dialog before
' it maps slot numbers 1 to 43 to buttons and install folders. Each system button sets a slot
' number, a database system code and an executable name. Leer_VerSft then reads that executable's
' date and file version, and Crear_Vsft writes them into one 32-character slot of the vector in
' vvSft.dat, into that program's vSft.dat, and into the AutSis and AutLic2 tables. The methods
' pass their inputs and results through form fields rather than parameters, so the order of calls
' matters. Other buttons run backup executables, reset vvSft.dat to defaults, and read and write
' ss.dat.
Imports System.Data.SqlClient

Public Class Form1
    ''' <summary>
    ''' Server and port used both by the connection string built at load and by the one rebuilt in
    ''' Actualiza_datos.
    ''' </summary>
    Private SvrSql As String = "sqlhost.example,1433"
    ''' <summary>
    ''' One connection object shared by PruebaConexion_BDAut and Actualiza_datos. Each of them sets
    ''' its ConnectionString, opens it, and then closes and disposes it in a Finally block.
    ''' </summary>
    Private cnnBDAut As New SqlConnection
    ''' <summary>
    ''' File name only. Form1_Load joins it to strPf and strPathAdmSie to build strPathVVsft.
    ''' </summary>
    Private strVVsft As String = "vvSft.dat"
    Private strCnnBDAut As String

    Dim frmAcceso As New AccesoSierra                   ' Consulta de usuario
    Dim strRegVer As RegistroVersion
    Dim strVerFec, strArch2, strSis, strPath, strPf As String
    Dim strMensaje, strvSft, strSistema As String
    Dim strLinea, strVector, strVerNum As String
    Dim strUsr, strDoc, strSft, strUti As String
    Dim strSql, strBd, strSrv, strVec, strLics As String
    Dim strFecVal, strSisX, strFechaG As String

    ''' <summary>
    ''' Used from index 1 to 43, so that each slot number matches intSis; element 0 is never
    ''' assigned.
    ''' </summary>
    Dim ctrlSis(43) As Button                           ' Button control de sistemas
    ''' <summary>
    ''' Uses the same 1-to-43 indexing as ctrlSis. Every entry ends in a backslash, so callers
    ''' append the executable name or vSft.dat directly.
    ''' </summary>
    Dim strPathSis(43) As String                        ' Path de sistemas
    Dim intMaxSistemas As Integer = 43                  ' Total de sistemas en uso
    Dim strPathVVsft As String                          ' Path de proyectos
    Dim strClave As String
    Dim strPswSql As String
    Dim strLinea2 As String
    ''' <summary>
    ''' Slot number from 1 to 43, set by the clicked system button. It selects the install folder in
    ''' strPathSis and the 32-character position in strVector.
    ''' </summary>
    Dim intSis As Integer                               ' Sistema
    Dim intI As Integer                                 ' Contador
    ''' <summary>
    ''' Code written to AutSis_Sis. It is a separate numbering from intSis: for example, the POS
    ''' button uses slot 1 with code 25.
    ''' </summary>
    Dim intSisX As Integer                              ' Sistema Pos

    Dim datVerFec As Date
    ''' <summary>
    ''' Read at load by Leer_SS and rewritten by Crear_ssDat.
    ''' </summary>
    Dim strSS As String = "\\sqlserver.example\c\File Server\ss.dat"
    ''' <summary>
    ''' Relative folder placed after strPf to locate vvSft.dat. It is the same folder as slot 31 in
    ''' Cargar_PathSistemas.
    ''' </summary>
    Dim strPathAdmSie As String = "\Sistemas ORION\Administrador Orion\"
    Dim proProc As New Process
    ''' <summary>
    ''' Every line read from or written to vvSft.dat, vSft.dat and ss.dat passes through
    ''' EncryptPassword or DecryptPassword on this object.
    ''' </summary>
    Dim FuncCls As New EncDecMD5
    Dim objEncriptado As Object
    Dim objDesEncriptado As Object
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' The update methods assign InsertCommand on this adapter. Actualiza_datos, however, runs its
    ''' own command built from strDatos and lstParametros.
    ''' </summary>
    Dim dapDatos As New SqlDataAdapter
    Dim objStreamWriter As IO.StreamWriter
    Dim objStreamReader As IO.StreamReader
    ''' <summary>
    ''' Each update method replaces this list, and Actualiza_datos then reads it.
    ''' </summary>
    Dim lstParametros As New List(Of SqlParameter)

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sistemas de 32 o 64 bits
        strPf = Environment.GetEnvironmentVariable("processor_architecture")
        ' When the variable reads AMD64, the x86 Program Files folder is used. Any other value
        ' uses programfiles, and every install path is built from strPf.
        If strPf = "AMD64" Then
            strPf = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' Prueba ejecución unica
        If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
            ' A match means another process has the same process name, even if it was started from
            ' a different folder.
            MessageBox.Show("Este sistema ya está en ejecución...", "Crear vSft.dat", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        ' Cadena de conexion 
        strCnnBDAut = "Data Source=" & SvrSql & ";User ID=sa;Password=CLAVESQL;Initial Catalog=BDAut;POOLING=FALSE"
        ' PruebaConexion_BDAut returns an empty string on success and the error text on failure.
        ' Any error text closes the form before the access dialog appears.
        If PruebaConexion_BDAut() <> "" Then Me.Close() : Exit Sub

        ' Consulta si usuario tiene acceso al formato
        frmAcceso.ShowDialog()
        ' Path vvSft
        strPathVVsft = strPf & strPathAdmSie & strVVsft
        ' Acceso a usuarios autorizados
        If Not CBool(modPassword) Then
            ' Reached when modPassword converts to False after the access dialog closes. The form
            ' closes without mapping buttons or paths.
            MessageBox.Show("Clave no autorizada", "Acceso no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        Else
            ' Must run before any system button is clicked, because the click handlers index
            ' strPathSis by intSis.
            Call Crea_controles()
            Call Cargar_PathSistemas()
            ' Crear archivo de proyectos decimal
            If Not IO.File.Exists(strPathVVsft) Then
                ' A missing vvSft.dat is created from 1600 spaces, which is 50 blank slots of 32
                ' characters, so later reads always find a line.
                strVector = Space(1600)
                Call Crear_VVsft()
            End If
            ' Fills the ss.dat text boxes. Leer_SS swallows its own errors, so loading continues
            ' with blank boxes.
            Call Leer_SS()
        End If

        ' Fin de cargar formato
        Dim controlForm As New claseResizeForm
        controlForm.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        ' Exhibir logo
        Dim exhibeLogo As New claseLogoSierra
        exhibeLogo.clase_ExhibeLogo()
        ' Asigna logo a la caja picture (Tamaño 52,22 de 240 dpi)
        Try
            ' Failures to assign the logo or the icon are ignored, so the form still finishes
            ' loading.
            Me.PicLogo.Image = exhibeLogo.clase_picLogo1c
        Catch ex As System.Exception
        End Try
        Try
            Me.Icon = exhibeLogo.clase_icon
        Catch ex As System.Exception
        End Try
    End Sub


    ''' <summary>
    ''' Reads only the first line of vvSft.dat. The raw encrypted text goes to strLinea2 and the
    ''' decrypted vector to strVector, which Crear_Vsft then patches one slot at a time. If reading
    ''' or decrypting fails, a message is shown and strVector keeps its previous value.
    ''' </summary>
    Private Sub Leer_VVsft()
        Try
            objStreamReader = New IO.StreamReader(strPathVVsft)
            strLinea = objStreamReader.ReadLine
            strLinea2 = strLinea
            ' Desencriptar vvSft.dat
            objDesEncriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesEncriptado.ToString
            strVector = strLinea
            objStreamReader.Close()
        Catch ex As System.Exception
            MessageBox.Show("Error al leer licencia sskey:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces vvSft.dat with one encrypted line made from strVector. It then leaves that same
    ''' encrypted text in strLinea2 for Actualizar_VvSft. If the delete fails, for example because
    ''' the file is absent, the error is ignored.
    ''' </summary>
    Private Sub Crear_VVsft()
        Try
            Kill(strPathVVsft)                         ' Borrar vvSft.dat para crearlo nuevo
        Catch ex As System.Exception
        End Try

        Try
            ' False means overwrite rather than append, so the file always holds a single line.
            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strPathVVsft, False)
            strLinea = ""
            strLinea = strVector
            objEncriptado = FuncCls.EncryptPassword(strLinea)
            objStreamWriter.WriteLine(objEncriptado.ToString)
            strLinea2 = objEncriptado.ToString
            ' Cerrar el documento 
            objStreamWriter.Close()
        Catch ex As System.Exception
            objStreamWriter.Close()
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    Private Sub Leer_VerSft()
        ' A missing executable under strPathSis(intSis) is reported and nothing is read.
        ' FileVersion is Nothing when the file has no version resource.
        strPath = strPathSis(intSis) & strSis
        If Not IO.File.Exists(strPath) Then
            MessageBox.Show(strPath, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Leer fecha y hora de Ejecutable
        Dim fileInfo As New System.IO.FileInfo(strPath)
        ' The short date uses the current culture format, and the CDate call below parses it back
        ' with that same culture.
        strVerFec = fileInfo.LastWriteTime.ToShortDateString
        strVerNum = FileVersionInfo.GetVersionInfo(strPath).FileVersion
        Try
            ' datVerFec feeds the yyyyMMdd value in Actualiza_Version. If parsing fails, it falls
            ' back to today's date.
            datVerFec = CDate(strVerFec)
        Catch ex As Exception
            datVerFec = Today()
        End Try
    End Sub

    Private Sub Crear_Vsft()
        ' Repeats the existence check in Leer_VerSft. A missing executable therefore leaves every
        ' file and table unchanged, and version values left from an earlier click are never
        ' written.
        If Not IO.File.Exists(strPathSis(intSis) & strSis) Then Exit Sub
        ' Path de vSft.dat
        strvSft = strPathSis(intSis) & "vSft.dat"
        Try
            Kill(strvSft)                                ' Borrar vSft.dat
        Catch ex As Exception
        End Try
        Call Leer_VVsft()
        strVec = StrDup(2 - Len(intSis.ToString.Trim), "0") & intSis.ToString.Trim & strVerFec.Trim & StrDup(10 - Len(strVerFec.Trim), " ") & StrDup(20 - Len(strVerNum.Trim), " ") & strVerNum.Trim
        ' Actualizar vector
        Mid$(strVector, (32 * (intSis - 1)) + 1, 32) = strVec
        ' Writing the patched vector also refreshes strLinea2, which the next call uploads.
        Call Crear_VVsft()
        ' Uploads strLinea2, the encrypted line Crear_VVsft has just written.
        Call Actualizar_VvSft()
        ' Sends the version and date to the AutSis row selected by intSisX.
        Call Actualiza_Version()
        Try
            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strvSft, False)
            ' The per-program line is the date padded to 10 followed by the version left-aligned
            ' in 20, so 30 characters in all. In the vector slot the version is right-aligned
            ' instead. These assignments also overwrite strVerFec and strVerNum with their padded
            ' forms.
            strVerFec = strVerFec.Trim & StrDup(10 - Len(strVerFec.Trim), " ")
            strVerNum = strVerNum.Trim & StrDup(20 - Len(strVerNum.Trim), " ")
            strLinea = ""
            strLinea += strVerFec
            strLinea += strVerNum
            objEncriptado = FuncCls.EncryptPassword(strLinea)
            objStreamWriter.WriteLine(objEncriptado.ToString)
            ' Cerrar el documento 
            objStreamWriter.Close()
        Catch ex As Exception
            objStreamWriter.Close()
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A write failure skips the confirmation beep and message.
            Exit Sub
        End Try
        Beep()
        MessageBox.Show("         " & strSis, "vSft.dat Creado  ")
    End Sub

    ''' <summary>
    ''' Updates the AutSis row whose AutSis_Sis equals intSisX written as two digits. The date is
    ''' sent as yyyyMMdd text.
    ''' </summary>
    Private Sub Actualiza_Version()
        ' Pads to two digits: code 5 becomes "05", and 81 stays "81". A code of three digits would
        ' make StrDup fail.
        strSisX = StrDup(2 - Len(intSisX.ToString), "0") & intSisX.ToString
        strFechaG = Format(datVerFec.Date, "yyyyMMdd").ToString
        Try
            lstParametros = New List(Of SqlParameter)
            ' PreparaStr trims each value and sends DBNull for a blank one, so an empty version
            ' clears AutSis_Ver.
            lstParametros.Add(New SqlParameter("@Ver", PreparaStr(strVerNum)))
            lstParametros.Add(New SqlParameter("@Fec", PreparaStr(strFechaG)))
            lstParametros.Add(New SqlParameter("@Sis", PreparaStr(strSisX)))
            strDatos = "UPDATE AutSis SET AutSis_Ver = @Ver ,AutSis_Fec = @Fec WHERE AutSis_Sis = @Sis"
            dapDatos.InsertCommand = New SqlCommand(strDatos, cnnBDAut)
            Call Actualiza_datos()
        Catch ex As Exception
            dapDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The index order here matches Cargar_PathSistemas and the intSis value set in each click
    ''' handler.
    ''' </summary>
    Private Sub Crea_controles()
        ctrlSis(1) = btnPOS
        ctrlSis(2) = btnANV
        ctrlSis(3) = btnVIP
        ctrlSis(4) = btnCER
        ctrlSis(5) = btnRFC
        ctrlSis(6) = btnCNR
        ctrlSis(7) = btnCSD
        ctrlSis(8) = btnBRA
        ctrlSis(9) = btnIDE
        ctrlSis(10) = btnAvt
        ctrlSis(11) = btnPRU
        ctrlSis(12) = btnINV
        ctrlSis(13) = btnCOM
        ctrlSis(14) = btnIAR
        ctrlSis(15) = btnANR
        ctrlSis(16) = btnPDP
        ctrlSis(17) = btnORD
        ctrlSis(18) = btnFAC
        ctrlSis(19) = btnPRE
        ctrlSis(20) = btnAUD
        ctrlSis(21) = btnCNT
        ctrlSis(22) = btnCHP
        ctrlSis(23) = btnCXC
        ctrlSis(24) = btnCXP
        ctrlSis(25) = btnCBA
        ctrlSis(26) = btnNOM
        ctrlSis(27) = btnACT
        ctrlSis(28) = btnAFI
        ctrlSis(29) = btnEYS
        ctrlSis(30) = btnSEG
        ctrlSis(31) = btnSis
        ctrlSis(32) = btnPOL
        ctrlSis(33) = btnKey
        ctrlSis(34) = btnIbd
        ctrlSis(35) = btnDot
        ctrlSis(36) = btnTel
        ctrlSis(37) = btnVen
        ctrlSis(38) = btnLic
        ctrlSis(39) = btnSol
        ctrlSis(40) = btnPdv
        ctrlSis(41) = btnRec
        ctrlSis(42) = btnLis
        ctrlSis(43) = btnCrt
    End Sub

    ''' <summary>
    ''' Slots 33 and 34 sit under the Utilerias ORION folder. Slot 31 is the folder that also holds
    ''' vvSft.dat.
    ''' </summary>
    Private Sub Cargar_PathSistemas()
        strPathSis(1) = strPf & "\Sistemas ORION\Ventas Pos\"
        strPathSis(2) = strPf & "\Sistemas ORION\Análisis de Ventas\"
        strPathSis(3) = strPf & "\Sistemas ORION\Cliente Frecuente\"
        strPathSis(4) = strPf & "\Sistemas ORION\Certificados\"
        strPathSis(5) = strPf & "\Sistemas ORION\Facturación Rfc\"
        strPathSis(6) = strPf & "\Sistemas ORION\Comunicación Remota\"
        strPathSis(7) = strPf & "\Sistemas ORION\Clubes Sociales y Deportivos\"
        strPathSis(8) = strPf & "\Sistemas ORION\Brazaletes\"
        strPathSis(9) = strPf & "\Sistemas ORION\Identificación de Depósitos\"
        strPathSis(10) = strPf & "\Sistemas ORION\Auditoria de Ventas\"
        strPathSis(11) = strPf & "\Sistemas ORION\Costos\"
        strPathSis(12) = strPf & "\Sistemas ORION\Inventarios\"
        strPathSis(13) = strPf & "\Sistemas ORION\Compras\"
        strPathSis(14) = strPf & "\Sistemas ORION\Interfase Argus\"
        strPathSis(15) = strPf & "\Sistemas ORION\Análisis de Rendimiento\"
        strPathSis(16) = strPf & "\Sistemas ORION\Programación de Producción\"
        strPathSis(17) = strPf & "\Sistemas ORION\Ordenes de Compra\"
        strPathSis(18) = strPf & "\Sistemas ORION\Facturación\"
        strPathSis(19) = strPf & "\Sistemas ORION\Presupuestos\"
        strPathSis(20) = strPf & "\Sistemas ORION\Auditoria de Operación\"
        strPathSis(21) = strPf & "\Sistemas ORION\Contabilidad\"
        strPathSis(22) = strPf & "\Sistemas ORION\Cheques Póliza\"
        strPathSis(23) = strPf & "\Sistemas ORION\Cuentas por Cobrar\"
        strPathSis(24) = strPf & "\Sistemas ORION\Cuentas por Pagar\"
        strPathSis(25) = strPf & "\Sistemas ORION\Conciliación Bancaria\"
        strPathSis(26) = strPf & "\Sistemas ORION\Nomina\"
        strPathSis(27) = strPf & "\Sistemas ORION\Activos Fijos\"
        strPathSis(28) = strPf & "\Sistemas ORION\Análisis Financiero\"
        strPathSis(29) = strPf & "\Sistemas ORION\Entradas y Salidas\"
        strPathSis(30) = strPf & "\Sistemas ORION\Seguridad\"
        strPathSis(31) = strPf & "\Sistemas ORION\Administrador Orion\"
        strPathSis(32) = strPf & "\Sistemas ORION\Control de Servicios\"
        strPathSis(33) = strPf & "\Utilerias ORION\Autorizar Licencia\"
        strPathSis(34) = strPf & "\Utilerias ORION\Utilerias de Base de Datos SQL\"
        strPathSis(35) = strPf & "\Sistemas ORION\Diot\"
        strPathSis(36) = strPf & "\Sistemas ORION\Asesoria Telefónica\"
        strPathSis(37) = strPf & "\Sistemas ORION\Ventas\"
        strPathSis(38) = strPf & "\Sistemas ORION\Solicitud de Licencias\"
        strPathSis(39) = strPf & "\Sistemas ORION\Solicitud Modificación al Software\"
        strPathSis(40) = strPf & "\Sistemas ORION\Punto de Venta\"
        strPathSis(41) = strPf & "\Sistemas ORION\Recompensas\"
        strPathSis(42) = strPf & "\Sistemas ORION\Lista de Espera\"
        strPathSis(43) = strPf & "\Sistemas ORION\Certificados Pdv\"
    End Sub

#Region "Autorizacion de Sistemas"
    ''' <summary>
    ''' Every system handler follows this pattern. intSis picks the folder and vector slot, intSisX
    ''' picks the AutSis row, and strSis names the executable. Leer_VerSft must run first because
    ''' Crear_Vsft uses the date and version it leaves in fields.
    ''' </summary>
    Private Sub btnPOS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPOS.Click
        intSis = 1
        intSisX = 25
        strSis = "SiePosN.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnANV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnANV.Click
        intSis = 2
        intSisX = 17
        strSis = "SieAnv.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnVIP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVIP.Click
        intSis = 3
        intSisX = 18
        strSis = "SieVip.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnCER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCER.Click
        intSis = 4
        intSisX = 28
        strSis = "SieCer.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnRFC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRFC.Click
        intSis = 5
        intSisX = 20
        strSis = "SieRfc.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnCNR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCNR.Click
        intSis = 6
        intSisX = 27
        strSis = "SieCnr.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnCSD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCSD.Click
        intSis = 7
        intSisX = 21
        strSis = "SieCsd.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnBRA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBRA.Click
        intSis = 8
        intSisX = 10
        strSis = "SieBra.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnIDE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIDE.Click
        intSis = 9
        intSisX = 24
        strSis = "SieIde.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnAvt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvt.Click
        intSis = 10
        intSisX = 30
        strSis = "SieAvt.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnPRU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPRU.Click
        intSis = 11
        intSisX = 11
        strSis = "SiePru.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnINV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnINV.Click
        intSis = 12
        intSisX = 14
        strSis = "SieInv.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnCOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCOM.Click
        intSis = 13
        intSisX = 12
        strSis = "SieCom.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnIAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIAR.Click
        intSis = 14
        intSisX = 15
        strSis = "SieIar.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnANR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnANR.Click
        intSis = 15
        intSisX = 23
        strSis = "SieAnr.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnPDP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPDP.Click
        intSis = 16
        intSisX = 22
        strSis = "SiePdp.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnORD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnORD.Click
        intSis = 17
        intSisX = 13
        strSis = "SieOrd.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnFAC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFAC.Click
        intSis = 18
        intSisX = 19
        strSis = "SieFac.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnPRE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPRE.Click
        intSis = 19
        intSisX = 16
        strSis = "SiePre.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnAUD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAUD.Click
        intSis = 20
        intSisX = 29
        strSis = "SieAud.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnCNT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCNT.Click
        intSis = 21
        intSisX = 1
        strSis = "SieCnt.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnCHP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCHP.Click
        intSis = 22
        intSisX = 2
        strSis = "SieChp.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnCXC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCXC.Click
        intSis = 23
        intSisX = 3
        strSis = "SieCxc.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnCXP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCXP.Click
        intSis = 24
        intSisX = 4
        strSis = "SieCxp.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnCBA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCBA.Click
        intSis = 25
        intSisX = 5
        strSis = "SieCba.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnNOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNOM.Click
        intSis = 26
        intSisX = 6
        strSis = "SieNom.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnACT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnACT.Click
        intSis = 27
        intSisX = 8
        strSis = "SieAct.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnAFI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAFI.Click
        intSis = 28
        intSisX = 9
        strSis = "SieAnf.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnEYS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEYS.Click
        intSis = 29
        intSisX = 7
        strSis = "SieEys.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnSEG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSEG.Click
        intSis = 30
        intSisX = 26
        strSis = "SieSeg.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnSis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSis.Click
        intSis = 31
        ' From here on, the AutSis codes no longer follow the slot order, but every code used
        ' still fits in two digits.
        intSisX = 81
        strSis = "SieSis.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnPOL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPOL.Click
        intSis = 32
        intSisX = 32
        strSis = "SiePol.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKey.Click
        intSis = 33
        intSisX = 99
        strSis = "SieKey.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnIbd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIbd.Click
        intSis = 34
        intSisX = 98
        strSis = "SieIbd.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnDot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDot.Click
        intSis = 35
        intSisX = 33
        strSis = "SieDot.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnTel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTel.Click
        intSis = 36
        intSisX = 37
        strSis = "SieTel.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnVen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVen.Click
        intSis = 37
        intSisX = 38
        strSis = "SieVen.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnLic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLic.Click
        intSis = 38
        intSisX = 39
        strSis = "SieLic.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnSol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSol.Click
        intSis = 39
        intSisX = 40
        strSis = "SieSol.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub


    Private Sub btnPdv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPdv.Click
        intSis = 40
        intSisX = 45
        strSis = "SiePdv.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRec.Click
        intSis = 41
        intSisX = 46
        strSis = "SieRec.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnLis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLis.Click
        intSis = 42
        intSisX = 47
        strSis = "LisPdv.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

    Private Sub btnCrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCrt.Click
        intSis = 43
        intSisX = 49
        strSis = "SieCrt.Exe"
        Call Leer_VerSft()
        Call Crear_Vsft()
    End Sub

#End Region
#Region "Respaldar servidor"

    ''' <summary>
    ''' Each backup button stores the path of the executable to launch in strSistema, then calls
    ''' Respaldar.
    ''' </summary>
    Private Sub btnOpe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpe.Click
        strSistema = "c:\BakFs\BakOpeFs"
        Call Respaldar()
    End Sub

    Private Sub btnVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVta.Click
        strSistema = "c:\BakFs\BakVenFs"
        Call Respaldar()
    End Sub

    Private Sub btnAdm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdm.Click
        strSistema = "c:\BakFs\BakAdmFs"
        Call Respaldar()
    End Sub

    Private Sub btnPdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPdf.Click
        strSistema = "c:\BakFs\BakPdfFs"
        Call Respaldar()
    End Sub

    Private Sub btnPps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPps.Click
        strSistema = "c:\BakFs\BakPpsFs"
        Call Respaldar()
    End Sub

    Private Sub btnUti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUti.Click
        strSistema = "c:\BakFs\BakUtiFs"
        Call Respaldar()
    End Sub

    ''' <summary>
    ''' Starts the program in strSistema and blocks the form until it exits. It returns True when
    ''' the program has finished. If the start fails, it shows the error and returns False, and the
    ''' callers ignore the result.
    ''' </summary>
    Private Overloads Function Respaldar() As Boolean
        strMensaje = "Información no disponible "
        Try
            proProc = New Process
            proProc.StartInfo.FileName = strSistema
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.WaitForExit()
            proProc.Close()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString & vbCr & strMensaje, "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Only tests the connection. Whether or not Open succeeds, the Finally block closes and
    ''' disposes cnnBDAut, so later updates open it again in Actualiza_datos. When the connection is
    ''' already open, nothing is attempted and an empty string is returned.
    ''' </summary>
    Function PruebaConexion_BDAut(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Function de conexión alterna, sin parámetros de conexión
        If cnnBDAut.State <> ConnectionState.Open Then
            Try
                cnnBDAut.ConnectionString = strCnnBDAut
                cnnBDAut.Open()
                Return ""
            Catch ex As Exception
                ' Database reports the catalog named in the connection string, so it can be shown
                ' even though Open failed.
                MessageBox.Show("No puede abrir la Base de Datos " & vbCr & cnnBDAut.Database, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return ex.Message
            Finally
                cnnBDAut.Close()
                cnnBDAut.Dispose()
            End Try
        End If
        Return ""
    End Function

#End Region
#Region "Crear VVSft"
    ''' <summary>
    ''' Resets vvSft.dat to 50 default slots: a two-digit number, the fixed 10-character date, and
    ''' the 11-character version preceded by 9 spaces. That makes 2 + 10 + 9 + 11 = 32 characters
    ''' per slot, and 50 × 32 = 1600 fills the vector exactly. The database key is not updated here.
    ''' </summary>
    Private Sub btnVvsft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVvsft.Click
        strVector = Space(1600)
        strVerFec = "01/01/2010"
        strVerNum = "1.0.0.00000"
        strVec = ""
        For intI = 1 To 50
            ' The fixed date is already 10 characters, so unlike Crear_Vsft it needs no padding.
            strVec = StrDup(2 - Len(intI.ToString.Trim), "0") & intI.ToString.Trim & strVerFec & StrDup(20 - Len(strVerNum.Trim), " ") & strVerNum.Trim
            ' Actualizar vector
            Mid$(strVector, (32 * (intI - 1)) + 1, 32) = strVec
        Next
        Call Crear_VVsft()
        Beep()
    End Sub
#End Region


#Region "Sistema Ver"
    ''' <summary>
    ''' Handles the updater executable, which has no slot. Only its own vSft.dat is written, with no
    ''' vector or database update.
    ''' </summary>
    Private Sub btnVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVer.Click
        strSis = "SieVer.Exe"
        Call Leer_VerSftSieVer()
        Call Crear_VsftSieVer()
    End Sub

    ''' <summary>
    ''' Unlike Leer_VerSft, there is no existence check. GetVersionInfo raises FileNotFoundException
    ''' for a missing file, and that error reaches the click handler.
    ''' </summary>
    Private Sub Leer_VerSftSieVer()
        strPath = strPf & "\Sistemas ORION\Actualizar Software Orion Net\" & strSis
        ' Leer fecha y hora de Ejecutable
        Dim fileInfo As New System.IO.FileInfo(strPath)
        strVerFec = fileInfo.LastWriteTime.ToShortDateString
        strVerNum = FileVersionInfo.GetVersionInfo(strPath).FileVersion
    End Sub

    ''' <summary>
    ''' Writes the same 30-character date and version line as Crear_Vsft. Write errors are
    ''' swallowed, and the confirmation appears either way.
    ''' </summary>
    Private Sub Crear_VsftSieVer()
        ' Path del vSft.dat en el directorio 
        strvSft = strPf & "\Sistemas ORION\Actualizar Software Orion Net\vSft.dat"
        Try
            Kill(strvSft)                                ' Borrar vSft.dat
        Catch ex As Exception
        End Try
        Try
            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strvSft, False)
            strVerFec = strVerFec.Trim & StrDup(10 - Len(strVerFec.Trim), " ")
            strVerNum = strVerNum.Trim & StrDup(20 - Len(strVerNum.Trim), " ")
            strLinea = ""
            strLinea += strVerFec
            strLinea += strVerNum
            objEncriptado = FuncCls.EncryptPassword(strLinea)
            objStreamWriter.WriteLine(objEncriptado.ToString)
            ' Cerrar el documento 
            objStreamWriter.Close()
        Catch ex As Exception
            objStreamWriter.Close()
        End Try
        Beep()
        MessageBox.Show("         " & strSis, "vSft.dat Creado  ")
    End Sub

#End Region
    ''' <summary>
    ''' Returns DBNull for an empty or all-whitespace value and the trimmed text otherwise. Because
    ''' Trim is called on strValor, the argument must not be Nothing.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object
        If strValor.Trim() = "" Then
            ' Prepara null
            PreparaStr = DBNull.Value
        Else
            ' Prepara texto
            PreparaStr = strValor.Trim()
        End If
    End Function

#Region "Leer y crear ss.dat"

    ''' <summary>
    ''' Decrypts the single line of ss.dat and splits it into eight fields of 10 characters,
    ''' starting at characters 1, 11, 21 and so on up to 71. The date that Crear_ssDat adds after
    ''' them is not shown. Any error is ignored, which leaves the boxes as they were.
    ''' </summary>
    Private Sub Leer_SS()
        Try
            objStreamReader = New IO.StreamReader(strSS)
            strLinea = objStreamReader.ReadLine
            ' Desencriptar ss.dat
            objDesEncriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesEncriptado.ToString
            txtUsr.Text = Mid(strLinea, 1, 10).Trim
            txtDoc.Text = Mid(strLinea, 11, 10).Trim
            txtSft.Text = Mid(strLinea, 21, 10).Trim
            txtUti.Text = Mid(strLinea, 31, 10).Trim
            txtSql.Text = Mid(strLinea, 41, 10).Trim
            txtBd.Text = Mid(strLinea, 51, 10).Trim
            txtSrv.Text = Mid(strLinea, 61, 10).Trim
            txtLics.Text = Mid(strLinea, 71, 10).Trim
            objStreamReader.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnSS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSS.Click
        Call Crear_ssDat()
        Beep()
        MessageBox.Show("Archivo ss.dat,  creado... ", "Status...")
    End Sub

    Private Sub Crear_ssDat()
        ' Each box is trimmed and padded to exactly 10 characters so that Leer_SS can split the
        ' fields by position. Text longer than 10 characters makes StrDup raise an error before
        ' the file is opened.
        strUsr = txtUsr.Text.Trim & StrDup(10 - Len(txtUsr.Text.Trim), " ")
        strDoc = txtDoc.Text.Trim & StrDup(10 - Len(txtDoc.Text.Trim), " ")
        strSft = txtSft.Text.Trim & StrDup(10 - Len(txtSft.Text.Trim), " ")
        strUti = txtUti.Text.Trim & StrDup(10 - Len(txtUti.Text.Trim), " ")
        strSql = txtSql.Text.Trim & StrDup(10 - Len(txtSql.Text.Trim), " ")
        strBd = txtBd.Text.Trim & StrDup(10 - Len(txtBd.Text.Trim), " ")
        strSrv = txtSrv.Text.Trim & StrDup(10 - Len(txtSrv.Text.Trim), " ")
        strLics = txtLics.Text.Trim & StrDup(10 - Len(txtLics.Text.Trim), " ")
        ' Appended after the 80 field characters, so the line is longer than the part Leer_SS
        ' reads.
        strFecVal = Today.ToShortDateString
        Try
            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strSS, False)
            strLinea = ""
            strLinea += strUsr
            strLinea += strDoc
            strLinea += strSft
            strLinea += strUti
            strLinea += strSql
            strLinea += strBd
            strLinea += strSrv
            strLinea += strLics
            strLinea += strFecVal
            objEncriptado = FuncCls.EncryptPassword(strLinea)
            objStreamWriter.WriteLine(objEncriptado.ToString)
            ' Cerrar el documento 
            objStreamWriter.Close()
        Catch ex As Exception
            objStreamWriter.Close()
        End Try
        ' Uploads objEncriptado, which holds the encrypted line produced just above.
        Call Actualizar_SsDat()
    End Sub

    ''' <summary>
    ''' Stores the encrypted ss.dat line in the AutLic2 row whose key is the fixed strClave. If no
    ''' row matches, nothing changes and no message is shown.
    ''' </summary>
    Private Sub Actualizar_SsDat()
        ' Key del sistema ssdat para prueba 
        strClave = "ssdat00000000"
        Try
            lstParametros = New List(Of SqlParameter)
            lstParametros.Add(New SqlParameter("@Key", PreparaStr(CStr(objEncriptado))))
            lstParametros.Add(New SqlParameter("@Cve", PreparaStr(strClave)))
            strDatos = "UPDATE AutLic2 SET AutLic2_Key = @Key WHERE AutLic2_Cve = @Cve"
            dapDatos.InsertCommand = New SqlCommand(strDatos, cnnBDAut)
            Call Actualiza_datos()
        Catch ex As Exception
            dapDatos.Dispose()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Stores the encrypted vvSft.dat line in the AutLic2 row selected by its own fixed strClave.
    ''' </summary>
    Private Sub Actualizar_VvSft()
        ' Key del sistema vvsft para prueba 
        strClave = "vvsft00000000"
        Try
            lstParametros = New List(Of SqlParameter)
            ' strLinea2 is set by Leer_VVsft and Crear_VVsft, so one of them must have run
            ' earlier in the same action.
            lstParametros.Add(New SqlParameter("@Key", PreparaStr(strLinea2)))
            lstParametros.Add(New SqlParameter("@Cve", PreparaStr(strClave)))
            strDatos = "UPDATE AutLic2 SET AutLic2_Key = @Key WHERE AutLic2_Cve = @Cve"
            dapDatos.InsertCommand = New SqlCommand(strDatos, cnnBDAut)
            Call Actualiza_datos()
        Catch ex As Exception
            dapDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the UPDATE held in strDatos with lstParametros on a newly opened connection. The number
    ''' of rows affected is not checked. This connection string omits POOLING=FALSE, so pooling
    ''' follows the provider default.
    ''' </summary>
    Private Sub Actualiza_datos()
        strPswSql = "CLAVESQL"
        strCnnBDAut = "Data Source=" & SvrSql & ";User ID=sa;Password=" & strPswSql & ";Initial Catalog=BDAut"
        Try
            ' Abre conexión a bases de datos
            cnnBDAut.ConnectionString = strCnnBDAut
            cnnBDAut.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDAut)
            ' A SqlParameter can belong to only one command's collection, which is why every
            ' caller builds a new list before each call.
            cmdDatos.Parameters.AddRange(lstParametros.ToArray())
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs whether or not the update succeeded, so the connection is never left open
            ' between updates.
            cmdDatos.Dispose()
            cnnBDAut.Close()
            cnnBDAut.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads vvSft.dat as it stands and uploads its encrypted line unchanged. The message shows
    ''' strSis from the last system or updater button, which is empty if none has been clicked.
    ''' </summary>
    Private Sub btnCrearVvsft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCrearVvsft.Click
        Call Leer_VVsft()
        Call Actualizar_VvSft()
        Beep()
        MessageBox.Show("VvSft creado... " & strSis, "Fin de proceso...")
    End Sub

End Class
