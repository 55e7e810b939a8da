' Installs a chosen day's sales backup into the local system. The Load handler finds the transfer
' tool path, checks folders and the location, reads the SKU and sales servers from UrlSku.txt and
' builds the SKU connection string. Clicking the install button runs Instalar_Venta on a worker
' thread. That method names the zip after the picked date, copies it into the transfer folder,
' unpacks and checks it, then wraps Registrar_Venta between Respaldar_PosB and Restaurar_PosB.
' State passes through module-level fields such as strFue, strDes and modDatVenta, and the Closed
' handler turns modDatVenta into modFechaVta.
Imports System.Data.SqlClient
Imports System.Threading.Thread

Partial Public Class frmMan_InstVta
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMan_InstVta))
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblLoc = New System.Windows.Forms.Label
        Me.lblNomLoc = New System.Windows.Forms.Label
        Me.lblVta = New System.Windows.Forms.Label
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.grdCta = New System.Windows.Forms.DataGrid
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 136)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 41
        Me.PicLogo.TabStop = False
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Grabar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.ImageList1
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(310, 28)
        Me.tbaPrincipal.TabIndex = 42
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 2
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Intalar Venta"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox4)
        Me.GroupBox1.Controls.Add(Me.dtpFecha)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(296, 72)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(24, 24)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 50
        Me.PictureBox4.TabStop = False
        '
        'dtpFecha
        '
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Location = New System.Drawing.Point(104, 32)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecha.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.dtpFecha, "Fecha de venta")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 169)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(310, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'lblLoc
        '
        Me.lblLoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLoc.ForeColor = System.Drawing.Color.Blue
        Me.lblLoc.Location = New System.Drawing.Point(8, 112)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(40, 16)
        Me.lblLoc.TabIndex = 45
        Me.lblLoc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblLoc, "Número de localización")
        '
        'lblNomLoc
        '
        Me.lblNomLoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomLoc.ForeColor = System.Drawing.Color.Blue
        Me.lblNomLoc.Location = New System.Drawing.Point(48, 112)
        Me.lblNomLoc.Name = "lblNomLoc"
        Me.lblNomLoc.Size = New System.Drawing.Size(256, 16)
        Me.lblNomLoc.TabIndex = 46
        Me.lblNomLoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNomLoc, "Nombre de localización")
        '
        'lblVta
        '
        Me.lblVta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVta.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVta.ForeColor = System.Drawing.Color.Blue
        Me.lblVta.Location = New System.Drawing.Point(192, 136)
        Me.lblVta.Name = "lblVta"
        Me.lblVta.Size = New System.Drawing.Size(112, 32)
        Me.lblVta.TabIndex = 47
        Me.lblVta.Text = "28/03/2009"
        Me.lblVta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblVta, "Venta instalada")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'grdCta
        '
        Me.grdCta.CaptionBackColor = System.Drawing.Color.Red
        Me.grdCta.CaptionForeColor = System.Drawing.Color.White
        Me.grdCta.CaptionText = "CUENTAS"
        Me.grdCta.DataMember = ""
        Me.grdCta.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCta.Location = New System.Drawing.Point(110, 150)
        Me.grdCta.Name = "grdCta"
        Me.grdCta.ReadOnly = True
        Me.grdCta.Size = New System.Drawing.Size(20, 18)
        Me.grdCta.TabIndex = 58
        Me.grdCta.Visible = False
        '
        'frmMan_InstVta
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(310, 185)
        Me.Controls.Add(Me.grdCta)
        Me.Controls.Add(Me.lblVta)
        Me.Controls.Add(Me.lblNomLoc)
        Me.Controls.Add(Me.lblLoc)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.PBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMan_InstVenta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mantenimiento Sierra - Instalar Venta"
        Me.ToolTip1.SetToolTip(Me, "Avance")
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
    ''' <summary>
    ''' Execution continues after the Close call in the location check, so the remaining setup still
    ''' runs to the end of this handler.
    ''' </summary>
    Private Sub frmCnt_ManCarVta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        Msg_Error()
        Rango_Fecha()

        ' **** Leer archivos características del equipo 
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' Only the exact value AMD64 selects the x86 Program Files variable; any other value,
        ' including Nothing, uses the plain one.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        strPathWget = strPF & "\Utilerias SIERRA\Utilerias de Base de Datos SQL\TrfHtp.exe"

        ' **** Validar carpeta ventas
        Validar_CarpetaAvt()

        lblLoc.Text = modNumLoc.Trim
        lblNomLoc.Text = modNomLoc.Trim
        Leer_Loc()

        ' The installed date is shown only when it differs from today; the Closed handler applies
        ' the same rule to modFechaVta.
        If modDatVenta = Today.Date Then
            lblVta.Text = ""
        Else
            lblVta.Text = modDatVenta.ToShortDateString
        End If

        modAno = Today.Year.ToString

        ' Without a location the install button is disabled before the form closes, so no install
        ' can start.
        If lblLoc.Text = "" Then
            tbaPrincipal.Buttons(2).Enabled = False
            MessageBox.Show("Debe asignar una localización", "Proceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
        End If

        Validar_CarpetaBdrive() ' Validar carpeta y archivos bdrive

        Leer_mUrlSku() 'Determinar la BD de sku

        strBDSku = "Sku"
        If modNumLoc = "000" Or modNumLoc = "" Then
            strcnnBDSku = "Data Source=" & mUrlSku & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDSku & ";POOLING=FALSE"
        Else
            strcnnBDSku = "Data Source=" & mUrlSku & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDSku & ";POOLING=FALSE"
        End If

        ' Instalar_Venta runs on its own thread and touches PBar1, the toolbar and Close, which
        ' would otherwise raise cross-thread exceptions.
        CheckForIllegalCrossThreadCalls = False

    End Sub
    ''' <summary>
    ''' Reads the first line of UrlSku.txt as "skuServer,salesServer". The line "S1,S2" gives
    ''' mUrlSku = "S1" and mSvrVta = "S2". A line without a comma leaves mSvrVta empty through the
    ''' index exception, and a missing file clears both. File number 1 is fixed, so no other file
    ''' may hold it at the same time.
    ''' </summary>
    Private Sub Leer_mUrlSku()
        mUrlSku = ""
        mSvrVta = ""
        Try
            FileOpen(1, strPathDocs & "\UrlSku.txt", OpenMode.Input)
            strLinea = LineInput(1)
            Dim ArrTexto() As String = Split(strLinea, ",")
            Try
                mUrlSku = ArrTexto(0)
            Catch ex As Exception
                mUrlSku = ""
            End Try
            Try
                mSvrVta = ArrTexto(1)
            Catch ex As Exception
                mSvrVta = ""
            End Try
            FileClose(1)
        Catch ex As Exception
            mUrlSku = ""
            mSvrVta = ""
            FileClose(1)
        End Try
    End Sub
    ''' <summary>
    ''' Hands the installed date back to module state: empty when it is today, otherwise its short
    ''' date text.
    ''' </summary>
    Private Sub frmEys_RegEntSal_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If modDatVenta = Today.Date Then
            modFechaVta = ""
        Else
            modFechaVta = modDatVenta.ToShortDateString
        End If
    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim Archivo As Int32
        Dim INSTVTATHREAD As System.Threading.Thread
        ' Get the 0-based index of the button that was clicked.
        Archivo = tbaPrincipal.Buttons.IndexOf(e.Button)

        ' Index 2 is Grabar because the first two buttons are separators. The button is disabled
        ' before the thread starts so a second click can't run a parallel install, and
        ' Instalar_Venta re-enables it at the end.
        If Archivo = 2 Then
            intDia = dtpFecha.Value.DayOfYear
            tbaPrincipal.Buttons(2).Enabled = False
            INSTVTATHREAD = New System.Threading.Thread(AddressOf Instalar_Venta)
            INSTVTATHREAD.Start()

        End If

    End Sub
    Private Sub Instalar_Venta()
        ' Month 3 and day 7 give "0307" followed by the four-digit year, so the file sought is
        ' BK0307yyyy.zip, while strFechag holds yyyyMMdd.
        strFechaBk = Format(dtpFecha.Value.Month, "00") & Format(dtpFecha.Value.Day, "00") & dtpFecha.Value.Year
        strBKmmddaaaa = "BK" & strFechaBk & ".zip"
        strFechag = Format(dtpFecha.Value.Date, "yyyyMMdd")
        Cursor.Current = Cursors.WaitCursor

        ' Three PerformStep calls follow in this method, one per stage.
        intMax = 3
        Parametros_ProgressBar()

        ' **** Respaldar BK**

        PBar1.PerformStep()


        Respaldar_archivos()
        PBar1.PerformStep()

        Borrar_archivos()


        '****  Copiar bk al bdrive, previo a instalar la venta
        If modNumLoc = "000" Or modNumLoc = "" Then
            ' For location 000 or empty, modCnx 0 or 2 picks the source by the ninth character of
            ' modVecAvt: ZBack2\ZBack on the current drive, or modPathVenta. modCnx 1 picks one of
            ' the two ZBack folders on the sales server share by strSelCarp. The copy below is
            ' repeated after the If.
            Select Case modCnx
                Case 0, 2
                    If Mid(modVecAvt, 9, 1) = "1" Then
                        strFue = Mid(CurDir, 1, 2) & "\BDrive\ZBack2\ZBack\" & strBKmmddaaaa
                    Else
                        strFue = modPathVenta & "\" & strBKmmddaaaa
                    End If
                    Try
                        strDes = mstrPathAvt & "\" & strBKmmddaaaa
                        FileCopy(strFue, strDes)
                    Catch ex As Exception
                    End Try

                Case 1
                    If strSelCarp = "0" Then
                        strFue = "\\" & mSvrVta & "\c\BDrive\ZBack\" & strBKmmddaaaa
                    Else
                        strFue = "\\" & mSvrVta & "\c\BDrive\ZBack2\ZBack\" & strBKmmddaaaa
                    End If
                    Try
                        strDes = mstrPathAvt & "\" & strBKmmddaaaa
                        FileCopy(strFue, strDes)
                    Catch ex As Exception
                    End Try
            End Select


        Else
            ' Other locations resolve the same source and destination but copy only once, after
            ' the If.
            Select Case modCnx
                Case 0, 2
                    If Mid(modVecAvt, 9, 1) = "1" Then
                        strFue = Mid(CurDir, 1, 2) & "\BDrive\ZBack2\ZBack\" & strBKmmddaaaa
                    Else
                        strFue = modPathVenta & "\" & strBKmmddaaaa
                    End If

                    Try
                        strDes = mstrPathAvt & "\" & strBKmmddaaaa
                    Catch ex As Exception
                    End Try

                Case 1
                    If strSelCarp = "0" Then
                        strFue = "\\" & mSvrVta & "\c\BDrive\ZBack\" & strBKmmddaaaa
                    Else
                        strFue = "\\" & mSvrVta & "\c\BDrive\ZBack2\ZBack\" & strBKmmddaaaa
                    End If
                    Try
                        strDes = mstrPathAvt & "\" & strBKmmddaaaa
                    Catch ex As Exception
                    End Try
            End Select

        End If
        ' Copy errors are ignored here; whether the install proceeds is decided by
        ' Valida_archivosTrfAvt after unpacking.
        Try
            ' **** Instalar última venta
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try

        PBar1.PerformStep()

        Descompacta_Bk()
        PBar1.Visible = False

        '*** Validar archivos extraídos
        If Valida_archivosTrfAvt() Then
            bolErrTransf = False
            Respaldar_PosB()
            Crear_AscB()
            Registrar_Venta()
            Restaurar_PosB()
        Else
            bolErrTransf = True
        End If

        ' bolErrTransf is true only when validation failed, and Restaurar_archivos is then called
        ' before the error message.
        If bolErrTransf = False Then
            Leer_Encabezados()
            Grabar_parametros()
            strTipo = "A"
            strActividad = "Proceso automático: Instalar dia  " & dtpFecha.Value.ToShortDateString
            Registra_seguridad()

            MessageBox.Show("Venta del dia " & dtpFecha.Value.ToShortDateString & " instalada", "Satus", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Set before Close so the Closed handler publishes the new date.
            modDatVenta = dtpFecha.Value.Date
            Close()
        Else
            Restaurar_archivos()

            MessageBox.Show("Error al instalar dia " & dtpFecha.Value.ToShortDateString & "." & Chr(13) & "No existe la venta, o " & Chr(13) & "El servidor está apagado, o " & Chr(13) & "No hay internet.", "Venta no instalada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Cursor.Current = Cursors.Default
        tbaPrincipal.Buttons(2).Enabled = True

    End Sub

    ''' <summary>
    ''' After ChDir the relative names in Kill and File.Exists resolve inside strPathPos. The drive
    ''' for the full paths is the first two characters of CurDir, as in "C:", with \POS fixed under
    ''' it. Old backups are removed first so the copy creates fresh ones.
    ''' </summary>
    Private Sub Respaldar_PosB()
        ChDir(strPathPos)
        Try
            Kill("BakPOS-B")
        Catch ex As Exception
        End Try
        Try
            Kill("BakPOS-B.XXX")
        Catch ex As Exception
        End Try
        ' ****** Copiar POS-B a BakPOS-B
        Try
            strFue = Mid(CurDir, 1, 2) & "\POS\POS-B"
            strDes = Mid(CurDir, 1, 2) & "\POS\BakPOS-B"
            FileCopy(strFue, strDes)
        Catch ex As Exception
            ' Leaves when the live file exists but could not be copied, so it is not deleted
            ' without a backup. A file that is simply absent lets the method continue.
            If System.IO.File.Exists("POS-B") Then Exit Sub
        End Try
        ' ****** Copiar POS-B.xxx a BakPOS-B.xxx
        Try
            strFue = Mid(CurDir, 1, 2) & "\POS\POS-B.xxx"
            strDes = Mid(CurDir, 1, 2) & "\POS\BakPOS-B.xxx"
            FileCopy(strFue, strDes)
        Catch ex As Exception
            If System.IO.File.Exists("POS-B.XXX") Then Exit Sub
        End Try
        ' ****** Eliminar POS-B actual
        Try
            Kill("POS-B")
        Catch ex As Exception
        End Try
        Try
            Kill("POS-B.XXX")
        Catch ex As Exception
        End Try
        ' From here the drive comes from mstrPathAvt, and the extracted files are read from
        ' \TrfAvt on that drive.
        ChDir(mstrPathAvt)
        ' ****** Copiar TrfAvt\POS-B a POS\POS-B
        Try
            strFue = Mid(CurDir, 1, 2) & "\TrfAvt\POS-B"
            strDes = Mid(CurDir, 1, 2) & "\POS\POS-B"
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try
        ' ****** Copiar TrfAvt\POS-B.XXX a POS\POS-B.XXX
        Try
            strFue = Mid(CurDir, 1, 2) & "\TrfAvt\POS-B.XXX"
            strDes = Mid(CurDir, 1, 2) & "\POS\POS-B.XXX"
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reverses Respaldar_PosB. If BakPOS-B is missing, POS-B is left as it is, because the live
    ''' files are removed only when their backup exists.
    ''' </summary>
    Private Sub Restaurar_PosB()
        ' The drive letter again comes from strPathPos, so it must match the drive used by
        ' Respaldar_PosB for the backups to be found.
        ChDir(strPathPos)
        Try
            If System.IO.File.Exists(Mid(CurDir, 1, 2) & "\POS\BakPOS-B") Then Kill("POS-B")
        Catch ex As Exception
        End Try
        Try
            If System.IO.File.Exists(Mid(CurDir, 1, 2) & "\POS\BakPOS-B.xxx") Then Kill("POS-B.XXX")
        Catch ex As Exception
        End Try
        ' ****** Copiar BakPOS-B a POS-B
        Try
            strFue = Mid(CurDir, 1, 2) & "\POS\BakPOS-B"
            strDes = Mid(CurDir, 1, 2) & "\POS\POS-B"
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try
        ' ****** Copiar BakPOS-B.xxx a POS-B.xxx
        Try
            strFue = Mid(CurDir, 1, 2) & "\POS\BakPOS-B.xxx"
            strDes = Mid(CurDir, 1, 2) & "\POS\POS-B.xxx"
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try

        ' ****** Eliminar BakPOS-B actual
        Try
            Kill("BakPOS-B")
        Catch ex As Exception
        End Try
        Try
            Kill("BakPOS-B.XXX")
        Catch ex As Exception
        End Try
    End Sub


End Class
