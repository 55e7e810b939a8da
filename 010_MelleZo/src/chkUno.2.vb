' Drives the main form of a mail-sending application. On load it checks that it may run, builds
' one connection string for each of three databases for the current year and tests them, then
' prepares the grids and toolbar. Load runs its checks in order and closes the form at the first
' failure, so later steps such as Define_conexion and the connection tests only run once the
' ss.dat file, its password value and the machine date all pass. Menu and toolbar handlers open
' modal dialogs. Shared values such as strPF, modSvrSql and modClaveLicencia are held outside this
' class and filled by the calls made during load.
#Region "Imports"
Imports System.IO
Imports System.Data.SqlClient

Imports Microsoft.Win32

Imports System.ServiceProcess

Imports System.Management

Imports dllActualizaSsDat.ActualizaSsDat

Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
#End Region

Partial Public Class chkUno
    Inherits System.Windows.Forms.Form

    Private WithEvents cmbSsl As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Hides the form before showing the closing dialog modally, so the dialog is the only window
    ''' left on screen. This also runs when Load closes the form after a failed check.
    ''' </summary>
    Private Sub chkUno_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Visible = False

        Dim frmFin As New frmMail_Fin
        frmFin.ShowDialog()

        Beep()

    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Carga_ParametrosImagenes()

        ' The single-instance check is skipped when the marker file exists in strPathDocs.
        ' GetProcessesByName counts this process too, so a count of 2 means one other copy is
        ' already running.
        If File.Exists(strPathDocs & "\sierra.txt") = False Then
            Dim PreviousInstances As Integer = Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length

            If PreviousInstances > 1 Then
                Beep()
                MessageBox.Show("Este sistema ya está en ejecución...", "Correo Electrónico BRISAMAR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
        End If

        winDir = System.Environment.GetEnvironmentVariable("windir")

        strVerSO = System.Environment.OSVersion.Version.Major  'Windows 7 = 6 / XP = 5

        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        ' On a 64-bit processor the 32-bit Program Files folder is used, so strPF points to where
        ' 32-bit programs are installed. strPathSsDat is built from it below.
        If strPF = "AMD64" Then strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)") Else strPF = System.Environment.GetEnvironmentVariable("programfiles")

        claInstServSie.Instalar_ServicioSierra()

        mPathUrl = "http://" & mSvr

        ActualizaSsDat.Instalar_SsDat()

        Leer_SsDat()

        ' The path is built only after Instalar_SsDat and Leer_SsDat have run. The existence check
        ' that follows decides whether loading continues.
        strPathSsDat = strPF & strDirUtiSql & "ss.dat"

        If File.Exists(strPathSsDat) = False Then

            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & "Comuniquese a Brisamar...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub

        End If

        ' An empty mPswUsr after reading is treated the same as a missing file and shows the same
        ' message.
        If mPswUsr = "" Then

            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & "Comuniquese a Brisamar...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub

        End If

        Dim fecVal As Date
        ' If mFecVal cannot be converted to a Date, today is used instead, which lets the check
        ' below pass.
        Try
            fecVal = mFecVal
        Catch ex As Exception
            fecVal = Today.Date
        End Try

        ' Rejects a machine clock earlier than the stored date. A stored date one day ahead of
        ' today closes the form, while an equal date passes.
        If Today.Date < fecVal Then
            Beep()
            MessageBox.Show("La fecha de su computadora es incorrecta..." & Chr(13) & "Comuniquese a Brisamar...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        Define_conexion()

        sbaPrincipal.Panels(0).Text = strNomSvr
        sbaPrincipal.Panels(1).Text = modSvrSql

        claValFormatoFecha.ValidaFormatoFecha()
        bolAutorizaFecha = claValFormatoFecha.bolAutorizaFecha

        ' No message is shown here before closing.
        If bolAutorizaFecha = False Then Me.Close() : Exit Sub

        Leer_LicenciaTemporal()

        ' The year is part of each database name, so licence key K and year Y give BDOpe_K_Y. A
        ' new year therefore points to different databases.
        modAno = Today.Year.ToString

        modstrBDOpe = "BDOpe_" & modClaveLicencia & "_" & modAno
        modstrcnnBDOpe = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"

        modstrBDNom = "BDNom_" & modClaveLicencia & "_" & modAno
        modstrcnnBDNom = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDNom & ";POOLING=FALSE"

        modstrBDCsd = "BDCsd_" & modClaveLicencia & "_" & modAno
        modstrcnnBDCSd = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCsd & ";POOLING=FALSE"

        Dim rtn As String

        ' An empty return means the test succeeded. The operations database is required, so its
        ' failure closes the form, while failures of the other two only disable their menu items
        ' and toolbar buttons.
        rtn = PruebaConexion_BDOpe("", "", "")
        If rtn <> "" Then
            Beep()
            MessageBox.Show("No hay conexión a la " & Chr(13) & "Base de Datos de Operación " & modstrBDOpe, "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
            Exit Sub
        End If

        rtn = PruebaConexion_BDNom("", "", "")
        If rtn <> "" Then
            mnuAltEmp.Enabled = False
            ToolStripButton1.Enabled = False
        End If

        rtn = PruebaConexion_BDCsd("", "", "")
        If rtn <> "" Then
            mnuAltSoc.Enabled = False
            ToolStripButton2.Enabled = False
        End If

        ' Parameters are read after the connection tests and read again after the server dialog
        ' closes in msSvrEmiMje_Click.
        Leer_Parametros()

        Tool_tips()
        Tool_tips2()

        Carga_FormatoCdx()
        Carga_FormatoCdx2()

        Habilita_btnEnviar()

        Leer_mLicPc()
        sbaPrincipal.Panels(2).Text = mLicPc

        Validar_Carpeta()

        txtAsunto.Focus()

    End Sub

    Private Sub msAltaCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msAltaCli.Click

        ' The wait cursor covers building the dialog. ShowDialog blocks until the dialog closes,
        ' and then the default cursor returns.
        Cursor.Current = Cursors.WaitCursor()

        Dim frm As New frmMail_AltCli
        frm.ShowDialog()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub msAltaPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msAltaPrv.Click

        Cursor.Current = Cursors.WaitCursor

        Dim Frm As New frmMail_AltPrv
        Frm.ShowDialog()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        Cursor.Current = Cursors.WaitCursor

        Dim Frm As New frmMail_AltEmp
        Frm.ShowDialog()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmMail_AltSoc
        frm.ShowDialog()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub msAltaOtros_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msAltaOtros.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmMail_AltOtr
        frm.ShowDialog()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub tsbMailChimp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbMailChimp.Click

        Cursor.Current = Cursors.WaitCursor

        ' Opens the address with the system's default handler for web links.
        Process.Start("http://mailchimp.com/")

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub msSvrEmiMje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msSvrEmiMje.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmMail_Svr
        frm.ShowDialog()

        ' Reads the parameters again so settings changed in the dialog take effect without a
        ' restart.
        Leer_Parametros()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub tsbIni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbIni.Click
        ' Resets both grids and clears the total labels to start a new message.
        Carga_FormatoCdx()
        Carga_FormatoCdx2()
        lblTotCor.Text = ""
        lblTotAdj.Text = ""
        txtAsunto.Focus()

    End Sub

    Private Sub mnuRev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRev.Click

        Cursor.Current = Cursors.WaitCursor

        Validar_Emails()

        ' intErr is set by Validar_Emails. The success message appears only when it is zero, so
        ' any report of invalid addresses is left to that method.
        If intErr = 0 Then
            MessageBox.Show("Todos los correos electrónicos son válidos.", "Autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If

        Cursor.Current = Cursors.Default

    End Sub

End Class
