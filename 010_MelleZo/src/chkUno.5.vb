' Loads and edits the e-mail (SMTP) settings of a form and supports its start-up checks.
' Leer_Parametros reads the first OpePrm row for strClavePrm into the m-prefixed fields and the
' text boxes. It sets cmbSvr.SelectedIndex while its reader is still open, and index 5 makes the
' change handler call Leer_ParametrosSmtp, which therefore uses its own connection and reader.
' Other helpers read fixed-width records from decrypted files into shared fields, test connection
' strings, create working folders and match this PC against the registered hardware addresses.
' Most state is held in class-level fields shared across the partial class.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Management
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms

Partial Public Class chkUno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps the modAccBD code to a connection mode (0, 1 or 2) and its display name. Any
    ''' unrecognised code falls back to mode 0, the same as "010010". Leer_mLicPc later relies on
    ''' modCnx = 1.
    ''' </summary>
    Private Sub Asigna_modCnx()

        Select Case modAccBD
            Case "010010"
                modCnx = 0
                strNomSvr = "Local"
            Case "010110"
                modCnx = 1
                strNomSvr = "Red"
            Case "011010"
                modCnx = 2
                strNomSvr = "Internet"
            Case Else
                modCnx = 0
                strNomSvr = "Local"
        End Select

    End Sub

    ''' <summary>
    ''' Returns "" when cnnBDOpe opens with modstrcnnBDOpe or is already open, and otherwise returns
    ''' the exception message. Finally closes and disposes the connection even after a successful
    ''' open, so the test never leaves it open. The "" already chosen by Return is still what the
    ''' caller receives.
    ''' </summary>
    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Same test for modstrcnnBDNom, reusing the cnnBDOpe object. When cnnBDOpe is already open, it
    ''' returns "" without touching the connection string.
    ''' </summary>
    Public Function PruebaConexion_BDNom(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDNom
                cnnBDOpe.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Same test for modstrcnnBDCsd on the shared cnnBDOpe object.
    ''' </summary>
    Public Function PruebaConexion_BDCsd(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDCsd
                cnnBDOpe.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive, so a current directory of "C:\Work" gives
    ''' "C:\WinLic\SS000000.key". Any read or decrypt failure is swallowed and leaves the three
    ''' license fields unchanged.
    ''' </summary>
    Private Sub Leer_LicenciaTemporal()
        strLicencia = Mid(CurDir(), 1, 2) & "\WinLic\SS000000.key"

        Try

            objStreamReader = New IO.StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()

            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString

            ' Fixed-width layout of the decrypted line: characters 1-6, then 7-86, then 88-95. On
            ' a short line Mid returns shorter or empty text rather than failing.
            modClaveLicencia = Mid(strLinea, 1, 6).Trim
            modNombreEmpresa = Mid(strLinea, 7, 80).Trim
            modCodigo = Mid(strLinea, 88, 8).Trim

            objStreamReader.Close()
        Catch ex As Exception
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The reader comes from cmdOpe, so only cmdOpe's query is executed here. When strClavePrm is
    ''' blank the parameter is DBNull, and "= NULL" matches no row under default SQL Server
    ''' settings, so the controls keep their current values.
    ''' </summary>
    Private Sub Leer_Parametros()

        Try
            '   Abre la conexión y define el objeto comando.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            Dim objCve As Object = DBNull.Value
            If strClavePrm.Trim <> "" Then objCve = strClavePrm.Trim
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = @OpePrm_Cve"

            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            cmdOpe.Parameters.AddWithValue("@OpePrm_Cve", objCve)
            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand.Parameters.AddWithValue("@OpePrm_Cve", objCve)
            darOpe = cmdOpe.ExecuteReader

            If darOpe.HasRows Then

                'Tomamos el primer renglon.
                If darOpe.Read() Then
                    Try

                        ' Columns are read by position from SELECT *, so the OpePrm column order
                        ' must keep these fields at ordinals 94-102. A NULL or non-string value
                        ' throws, and that single field falls back to its default.
                        mCveSmtp = darOpe.GetString(95).Trim

                    Catch ex As Exception
                        mCveSmtp = "0"

                    End Try

                    ' The string converts implicitly under Option Strict Off ("5" becomes 5). A
                    ' changed index fires cmbSvr_SelectedIndexChanged at this point, which for 0-4
                    ' writes preset values that the stored values below then overwrite. For 5 it
                    ' triggers Leer_ParametrosSmtp. Non-numeric text throws to the outer Catch and
                    ' skips the remaining fields.
                    cmbSvr.SelectedIndex = mCveSmtp
                    Try
                        mSvrSmtp = darOpe.GetString(94).Trim
                    Catch ex As Exception
                        mSvrSmtp = "smtp.live.com"
                    End Try
                    txtServidor.Text = mSvrSmtp.Trim
                    Try
                        mSegSmtp = darOpe.GetString(96).Trim
                    Catch ex As Exception
                        mSegSmtp = "0"
                    End Try
                    ' A value that CInt cannot convert throws here, reaching the outer Catch, so
                    ' port, sender and message fields are not loaded.
                    intSsl = CInt(mSegSmtp)

                    ' Stored 0 means security on and 1 means off; any other number, such as 2, is
                    ' treated as on. cmbSsl index 0 is the "on" entry.
                    Select Case intSsl
                        Case 0
                            bolSsl = True
                        Case 1
                            bolSsl = False    'not websafe option
                        Case Else
                            bolSsl = True     'default value
                    End Select
                    cmbSsl.SelectedIndex = IIf(bolSsl, 0, 1)

                    Try
                        mPtoSmtp = darOpe.GetString(97).Trim
                    Catch ex As Exception
                        mPtoSmtp = "587"
                    End Try
                    txtPuerto.Text = mPtoSmtp.Trim
                    Try
                        mDeEmi = darOpe.GetString(98).Trim
                    Catch ex As Exception
                        mDeEmi = ""
                    End Try
                    txtDe.Text = mDeEmi.Trim
                    Try
                        mPswEmi = darOpe.GetString(99).Trim
                    Catch ex As Exception
                        mPswEmi = ""
                    End Try
                    ' Both password boxes receive the same stored value, so they start out equal.
                    txtPsw1.Text = mPswEmi.Trim
                    txtPsw2.Text = mPswEmi.Trim

                    Try
                        mAsuEmi = darOpe.GetString(100).Trim
                    Catch ex As Exception
                        mAsuEmi = ""
                    End Try
                    txtAsunto.Text = mAsuEmi.Trim

                    Try
                        mMsgEmi = darOpe.GetString(101).Trim
                    Catch ex As Exception
                        mMsgEmi = ""
                    End Try
                    txtMensaje.Text = mMsgEmi.Trim

                    Try
                        mCopia = darOpe.GetString(102).Trim
                    Catch ex As Exception
                        mCopia = ""
                    End Try
                    txtCopia.Text = mCopia.Trim

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            ' Cleanup runs whether or not the load failed. Both the reader and the connection are
            ' closed, so the next call can reopen cnnBDOpe.
            If cmdOpe IsNot Nothing Then cmdOpe.Dispose()
            dapOpe.Dispose()

            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()

            cnnBDOpe.Dispose()

        End Try

        ' These three boxes are disabled after every load, including a failed one.
        txtServidor.Enabled = False
        cmbSsl.Enabled = False
        txtPuerto.Enabled = False

    End Sub

    ''' <summary>
    ''' Same load as Leer_Parametros, but on its own connection, command and reader and without
    ''' setting cmbSvr.SelectedIndex. That lets the index-change handler call it from inside
    ''' Leer_Parametros without firing itself again or closing that reader.
    ''' </summary>
    Private Sub Leer_ParametrosSmtp()
        ' These locals shadow the class fields of the same names. The Finally below therefore
        ' closes only this reader, and Leer_Parametros's darOpe stays open for it to finish
        ' reading.
        Dim cmdOpe As SqlCommand = Nothing
        Dim darOpe As SqlDataReader = Nothing

        Try
            '   Abre la conexión y define el objeto comando.
            cnnBDOpeSmtp.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSmtp.Open()

            Dim objCve As Object = DBNull.Value
            If strClavePrm.Trim <> "" Then objCve = strClavePrm.Trim
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = @OpePrm_Cve"

            cmdOpe = New SqlCommand(strPrm, cnnBDOpeSmtp)
            cmdOpe.Parameters.AddWithValue("@OpePrm_Cve", objCve)

            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpeSmtp)
            dapOpe.SelectCommand.Parameters.AddWithValue("@OpePrm_Cve", objCve)
            darOpe = cmdOpe.ExecuteReader

            If darOpe.HasRows Then

                'Tomamos el primer renglon.
                If darOpe.Read() Then
                    Try
                        mSvrSmtp = darOpe.GetString(94).Trim
                    Catch ex As Exception
                        mSvrSmtp = "smtp.live.com"
                    End Try
                    txtServidor.Text = mSvrSmtp.Trim
                    Try
                        mSegSmtp = darOpe.GetString(96).Trim
                    Catch ex As Exception
                        mSegSmtp = "0"
                    End Try
                    ' Same 0 = on, 1 = off, otherwise on mapping as in Leer_Parametros.
                    intSsl = CInt(mSegSmtp)

                    Select Case intSsl
                        Case 0
                            bolSsl = True
                        Case 1
                            bolSsl = False    'not websafe option
                        Case Else
                            bolSsl = True     'default value
                    End Select
                    cmbSsl.SelectedIndex = IIf(bolSsl, 0, 1)

                    Try
                        mPtoSmtp = darOpe.GetString(97).Trim
                    Catch ex As Exception
                        mPtoSmtp = "587"
                    End Try
                    txtPuerto.Text = mPtoSmtp.Trim
                    Try
                        mDeEmi = darOpe.GetString(98).Trim
                    Catch ex As Exception
                        mDeEmi = ""
                    End Try
                    txtDe.Text = mDeEmi.Trim
                    Try
                        mPswEmi = darOpe.GetString(99).Trim
                    Catch ex As Exception
                        mPswEmi = ""
                    End Try
                    txtPsw1.Text = mPswEmi.Trim
                    txtPsw2.Text = mPswEmi.Trim

                    Try
                        mAsuEmi = darOpe.GetString(100).Trim
                    Catch ex As Exception
                        mAsuEmi = ""
                    End Try
                    txtAsunto.Text = mAsuEmi.Trim

                    Try
                        mMsgEmi = darOpe.GetString(101).Trim
                    Catch ex As Exception
                        mMsgEmi = ""
                    End Try
                    txtMensaje.Text = mMsgEmi.Trim

                    Try
                        mCopia = darOpe.GetString(102).Trim
                    Catch ex As Exception
                        mCopia = ""
                    End Try
                    txtCopia.Text = mCopia.Trim

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            If cmdOpe IsNot Nothing Then cmdOpe.Dispose()
            dapOpe.Dispose()

            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpeSmtp.Close()

            cnnBDOpeSmtp.Dispose()

        End Try

        txtServidor.Enabled = False
        cmbSsl.Enabled = False
        txtPuerto.Enabled = False

    End Sub
    ''' <summary>
    ''' Produces a quoted SQL literal. Blank or whitespace-only input yields the bare word NULL, and
    ''' embedded single quotes are doubled, so "O'Brien " becomes "'O''Brien'". The trim happens
    ''' after the replacement.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return ("NULL")
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")
    End Function
    ''' <summary>
    ''' Builds the full paths of the form's images under modPathImag. Nothing is loaded here.
    ''' </summary>
    Private Sub Carga_ParametrosImagenes()

        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"         'Imagen Puente
        modLogoSierra = modPathImag & "\Sierra4.jpg"       'Imagen Personas
        modSierraNet = modPathImag & "\SierraNet.png"       'Logo

    End Sub

    ''' <summary>
    ''' The logo file name is the text of the selected cmbSvr item, looked up in the Logos folder
    ''' under strPF + modPathDirUti. The new image is placed in picSvr before the previous one is
    ''' disposed, so the picture box never holds a disposed image. On any failure, such as a missing
    ''' file, picSvr keeps showing the previous image.
    ''' </summary>
    Private Sub Exhibe_logoEmail()

        Try
            Dim imgNuevo = Image.FromFile(strPF + modPathDirUti & "\Logos\" & cmbSvr.SelectedItem)
            picSvr.Image = imgNuevo
            If imgLogo IsNot Nothing Then imgLogo.Dispose()
            imgLogo = imgNuevo
        Catch
            imgLogo = Nothing
        End Try

    End Sub
    Private Sub Tool_tips()
        ' Chr(13) splits the tooltip into two lines.
        ToolTip1.SetToolTip(grdCdx, "Doble click en registro para borrar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    Private Sub Tool_tips2()
        ToolTip2.SetToolTip(grdCdx2, "Doble click en registro para borrar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    ''' <summary>
    ''' intMax must be set before this call. Each PerformStep then adds 1, reaching Maximum after
    ''' intMax steps.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Sending is possible only while the davCdx view has at least one row.
    ''' </summary>
    Private Sub Habilita_btnEnviar()

        If davCdx.Count > 0 Then
            btnEnviar.Enabled = True
        Else
            btnEnviar.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Network mode (modCnx = 1) is accepted without any hardware check. Otherwise each fill
    ''' routine loads modLicMacAdr(1..10), and the first entry equal to mLicPc marks the PC as
    ''' licensed.
    ''' </summary>
    Private Sub Leer_mLicPc()
        bolExisteLicPc = False

        If modCnx = 1 Then   'Modificamos que solo para los servidores via red lea la PC
            bolExisteLicPc = True
            Exit Sub
        End If

        claLicMacAdr.Licencia_MacAdr()
        For intI = 1 To 10
            If modLicMacAdr(intI) = mLicPc Then
                bolExisteLicPc = True
                Exit Sub
            End If
        Next

        ' This is a string comparison, not a numeric one: "6.1" >= "6" is true, but "10" >= "6" is
        ' false, because "1" sorts before "6".
        If strVerSO >= "6" Then
            claLicMacAdrVista.Licencia_MacAdrVista()
            For intI = 1 To 10
                If modLicMacAdr(intI) = mLicPc Then
                    bolExisteLicPc = True
                    Exit Sub
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Indexes 0-4 fill fixed host, port and security presets; index 4 also clears the sender.
    ''' cmbSsl must contain the items "Si" and "No". Index 5 reloads the stored OpePrm values
    ''' instead of a preset, and an index of -1 changes nothing.
    ''' </summary>
    Private Sub cmbSvr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSvr.SelectedIndexChanged

        intSel = cmbSvr.SelectedIndex
        Select Case intSel

            Case 0
                txtServidor.Text = "smtp.live.com"
                txtPuerto.Text = "587"
                cmbSsl.SelectedItem = "Si"
                Exhibe_logoEmail()

            Case 1
                txtServidor.Text = "smtp.gmail.com"
                txtPuerto.Text = "587"
                cmbSsl.SelectedItem = "Si"
                Exhibe_logoEmail()

            Case 2
                txtServidor.Text = "smtp.mail.yahoo.com"
                txtPuerto.Text = "587"
                cmbSsl.SelectedItem = "No"
                Exhibe_logoEmail()

            Case 3
                txtServidor.Text = "smtp.prodigy.net.mx"
                txtPuerto.Text = "587"
                cmbSsl.SelectedItem = "No"
                Exhibe_logoEmail()

            Case 4
                txtServidor.Text = "mail.proveedor.example"
                txtPuerto.Text = "26"
                cmbSsl.SelectedItem = "No"
                txtDe.Text = ""
                Exhibe_logoEmail()

            Case 5
                Leer_ParametrosSmtp()
                Exhibe_logoEmail()

        End Select

    End Sub
    ''' <summary>
    ''' Creates SierraDocs and its Varios subfolder on the drive of the current directory. Creation
    ''' errors are ignored, so the folders may still be missing afterwards.
    ''' </summary>
    Private Sub Validar_Carpeta()
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs"
        If Not System.IO.Directory.Exists(strPath) Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception
            End Try
        End If
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Varios"
        If Not System.IO.Directory.Exists(strPath) Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' The six password fields are cleared first, so they are empty if the file cannot be read.
    ''' mPswBd, mPswSrv and mFecVal are not cleared and keep their earlier values on failure.
    ''' strDirUtiSql needs a trailing separator, because "ss.dat" is appended directly.
    ''' </summary>
    Private Sub Leer_SsDat()

        mPswUsr = ""
        mPswDoc = ""
        mPswSft = ""
        mPswUti = ""
        mPswSql = ""
        mPswLic = ""
        strVerSft = strPF + strDirUtiSql & "ss.dat"

        Try

            objStreamReader = New IO.StreamReader(strVerSft)
            strLinea = objStreamReader.ReadLine()

            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString

            ' The decrypted line holds nine 10-character fields starting at characters 1, 11, 21,
            ' ..., 81.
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
End Class
