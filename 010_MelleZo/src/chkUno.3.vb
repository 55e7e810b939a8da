' Handles the mail form's menus, context menus, recipient and attachment grids, and its address
' check. Most menu items open a modal dialog under a wait cursor; the insert handlers clear a
' module-level key, show a lookup dialog, and if the key came back set, read the contact and push
' its addresses into grdCdx through Valida_ExisteEnGrid and Registra_EnGrid. Those steps share
' fields rather than parameters: strEmaX, strCCX, intSel, bolExisteCve, dr4 and the loop counters
' intI and intJ. Habilita_btnEnviar runs at the end of each recipient change. Validar_Emails walks
' the recipients, tests each address with Validar_Correo (characters, '@', and a domain lookup in
' OpeSvr on cnnBDSvr), and writes failures to a fixed-width CSV on file number 2.
Imports System.Data
Imports System.Data.SqlClient
Imports Crystal = CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms
Imports System.Management
Imports System.Runtime.InteropServices

Partial Public Class chkUno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The wait cursor is set before the modal dialog and restored only after ShowDialog returns,
    ''' that is, once the dialog closes; the same pattern repeats in the plain menu handlers below.
    ''' </summary>
    Private Sub mnuAltCli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltCli.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_AltCli As New frmMail_AltCli
        frmMail_AltCli.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltPrv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltPrv.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_AltPrv As New frmMail_AltPrv
        frmMail_AltPrv.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltEmp.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_AltEmp As New frmMail_AltEmp
        frmMail_AltEmp.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltSoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltSoc.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_AltSoc As New frmMail_AltSoc
        frmMail_AltSoc.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltOtr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltOtr.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_AltOtr As New frmMail_AltOtr
        frmMail_AltOtr.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltGpo.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_AltGpo As New frmMail_AltGpo
        frmMail_AltGpo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltAgr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltAgr.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_AltAgr As New frmMail_AltAgr
        frmMail_AltAgr.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepCli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepCli.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_ConCli As New frmMail_ConCli
        frmMail_ConCli.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepPrv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepPrv.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_ConPrv As New frmMail_ConPrv
        frmMail_ConPrv.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepOtr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepOtr.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_ConOtr As New frmMail_ConOtr
        frmMail_ConOtr.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepGpo.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_ConGpo As New frmMail_ConGpo
        frmMail_ConGpo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepAgr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepAgr.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_ConAgr As New frmMail_ConAgr
        frmMail_ConAgr.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepCorEnv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepCorEnv.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_ConEnv As New frmMail_ConEnv
        frmMail_ConEnv.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltSvrSmtp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltSvrSmtp.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_Svr As New frmMail_Svr
        frmMail_Svr.ShowDialog()
        ' Leer_Parametros runs only after the server dialog has closed, so it reads whatever state
        ' that dialog left.
        Leer_Parametros()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub MnuServidores_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuServidores.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_AltSvr As New frmMail_AltSvr
        frmMail_AltSvr.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAcercaDe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAcercaDe.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMail_AcercaDe As New frmMail_AcercaDe
        frmMail_AcercaDe.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmsInsAgr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmsInsAgr.Click
        ' The key is cleared first because the lookup dialog signals a choice by setting it; still
        ' empty afterwards means nothing was chosen and focus just returns to the subject box.
        modClaveGpo = ""
        Dim frmMail_ConAgr As New frmMail_ConAgr
        frmMail_ConAgr.ShowDialog()
        If modClaveGpo = "" Then
            txtAsunto.Focus()
        Else
            Exhibe_Cdx3()
            If davCdx3.Count > 0 Then
                ' The loop reads table rows by the same index as davCdx3, so the view and tblCdx3
                ' are expected to list rows in the same order; it uses intJ because
                ' Valida_ExisteEnGrid owns intI.
                For intJ = 0 To davCdx3.Count - 1
                    dr4 = dasCdx3.Tables("tblCdx3").Rows(intJ)
                    strGpoX = dr4("aGpo")
                    strTipX = dr4("aTip").ToString
                    strCveX = dr4("aCve")
                    strNomX = dr4("aNom").ToString
                    strEmaX = dr4("aEma").ToString

                    ' Unlike btnAgr_Click, no empty or '@' check is made here. A null name or
                    ' address is read as "".
                    If Valida_ExisteEnGrid() Then Continue For
                    Registra_EnGrid()
                Next
                ' The recipient total is refreshed only when the group had at least one member.
                lblTotCor.Text = davCdx.Count.ToString
            End If
            btnAgr.Focus()
        End If
        Habilita_btnEnviar()
    End Sub

    Private Sub cmsInsCli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmsInsCli.Click
        modClaveCli = ""
        Dim frmMail_ConCli As New frmMail_ConCli
        frmMail_ConCli.ShowDialog()
        If modClaveCli = "" Then
            txtAsunto.Focus()
        Else
            ' intSel tells Leer_Cve which catalog to read: 0 here, 1 for the provider handler, 2
            ' for the "other" handler, and 3 or 4 through Agrega_Contacto. Leer_Cve is expected to
            ' set bolExisteCve, strEmaX and strCCX, which are read right after it.
            intSel = 0
            Leer_Cve()
            If bolExisteCve Then
                If Len(strEmaX) > 0 Then
                    ' The empty Then branch is the duplicate case: the address is already a
                    ' recipient, so nothing is added.
                    If Valida_ExisteEnGrid() Then
                    Else
                        Registra_EnGrid()
                    End If
                End If
                If Len(strCCX) > 0 Then
                    ' The CC address becomes a recipient of its own by overwriting strEmaX,
                    ' because both Valida_ExisteEnGrid and Registra_EnGrid read only that field.
                    strEmaX = strCCX
                    If Valida_ExisteEnGrid() Then
                    Else
                        Registra_EnGrid()
                    End If
                End If
            End If
            btnAgr.Focus()
        End If
        Habilita_btnEnviar()
    End Sub

    Private Sub cmsInsprv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmsInsprv.Click
        modClavePrv = ""
        Dim frmMail_ConPrv As New frmMail_ConPrv
        frmMail_ConPrv.ShowDialog()
        If modClavePrv = "" Then
            txtAsunto.Focus()
        Else
            intSel = 1
            Leer_Cve()
            If bolExisteCve Then
                If Len(strEmaX) > 0 Then
                    If Valida_ExisteEnGrid() Then
                    Else
                        Registra_EnGrid()
                    End If
                End If
                If Len(strCCX) > 0 Then
                    strEmaX = strCCX
                    If Valida_ExisteEnGrid() Then
                    Else
                        Registra_EnGrid()
                    End If
                End If
            End If
            btnAgr.Focus()
        End If
        Habilita_btnEnviar()
    End Sub

    Private Sub EmpleadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmpleadosToolStripMenuItem.Click
        modClaveEmp = ""
        Dim frmMail_ConEmp As New frmMail_ConEmp
        frmMail_ConEmp.ShowDialog()
        ' The key is passed after ShowDialog returns, so Agrega_Contacto sees the value the
        ' employee lookup left in modClaveEmp.
        Agrega_Contacto(modClaveEmp, 3)
    End Sub

    Private Sub SociosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SociosToolStripMenuItem.Click
        modClaveSoc = ""
        Dim frmMail_ConSoc As New frmMail_ConSoc
        frmMail_ConSoc.ShowDialog()
        Agrega_Contacto(modClaveSoc, 4)
    End Sub

    ''' <summary>
    ''' Adds the employee or partner chosen in its lookup (strClave empty: none chosen); intSelX
    ''' tells Leer_Cve which catalog to read. They have no CC address.
    ''' </summary>
    Private Sub Agrega_Contacto(ByVal strClave As String, ByVal intSelX As Integer)
        If strClave = "" Then
            txtAsunto.Focus()
        Else
            intSel = intSelX
            Leer_Cve()
            If bolExisteCve AndAlso Len(strEmaX) > 0 AndAlso Not Valida_ExisteEnGrid() Then Registra_EnGrid()
            btnAgr.Focus()
        End If
        Habilita_btnEnviar()
    End Sub

    Private Sub cmsInsOtr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmsInsOtr.Click
        modClaveOtr = ""
        Dim frmMail_ConOtr As New frmMail_ConOtr
        frmMail_ConOtr.ShowDialog()
        If modClaveOtr = "" Then
            txtAsunto.Focus()
        Else
            intSel = 2
            Leer_Cve()
            If bolExisteCve Then
                If Len(strEmaX) > 0 Then
                    If Valida_ExisteEnGrid() Then
                    Else
                        Registra_EnGrid()
                    End If
                End If
                If Len(strCCX) > 0 Then
                    strEmaX = strCCX
                    If Valida_ExisteEnGrid() Then
                    Else
                        Registra_EnGrid()
                    End If
                End If
            End If
            btnAgr.Focus()
        End If
        Habilita_btnEnviar()
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        If davCdx.Count = 0 Then Exit Sub
        ' Unselects the highlighted row and then reselects the current one, so only the current
        ' row stays highlighted.
        grdCdx.UnSelect(grdCdx.CurrentRowIndex)
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        If davCdx.Count = 0 Then Exit Sub
        grdCdx.Select(grdCdx.CurrentRowIndex)
        btnAgr.Focus()
    End Sub

    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        If davCdx.Count = 0 Then Exit Sub
        grdCdx.UnSelect(grdCdx.CurrentRowIndex)
        ' The row under the cursor: Mono's grid may not move CurrentRowIndex on the click.
        intCRI = grdCdx.HitTest(grdCdx.PointToClient(Control.MousePosition)).Row
        If intCRI = -1 Then intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        If intCRI <> -1 Then
            ' Removes the recipient from the view; the total label and the send button state
            ' follow from the new count.
            davCdx.Delete(intCRI)
            If davCdx.Count > 0 AndAlso grdCdx.CurrentRowIndex <> -1 Then grdCdx.Select(grdCdx.CurrentRowIndex)
            lblTotCor.Text = davCdx.Count.ToString
            btnAgr.Focus()
        End If
        ' Runs even when no row was deleted, so the send button always reflects the current
        ' recipient list.
        Habilita_btnEnviar()
    End Sub

    Private Sub grdCdx2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx2.Click
        If davCdx2.Count = 0 Then Exit Sub
        grdCdx2.UnSelect(grdCdx2.CurrentRowIndex)
        intCRI2 = grdCdx2.CurrentRowIndex
        grdCdx2.CurrentRowIndex = intCRI2
        If davCdx2.Count = 0 Then Exit Sub
        grdCdx2.Select(grdCdx2.CurrentRowIndex)
        btnAdj.Focus()
    End Sub

    Private Sub grdCdx2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx2.DoubleClick
        If davCdx2.Count = 0 Then Exit Sub
        grdCdx2.UnSelect(grdCdx2.CurrentRowIndex)
        ' Same deletion as in the recipient grid, but for attachments: it exits without deleting
        ' when no row is found and updates lblTotAdj instead of lblTotCor.
        intCRI2 = grdCdx2.HitTest(grdCdx2.PointToClient(Control.MousePosition)).Row
        If intCRI2 = -1 Then intCRI2 = grdCdx2.CurrentRowIndex
        If intCRI2 = -1 Then Exit Sub
        davCdx2.Delete(intCRI2)
        If davCdx2.Count > 0 AndAlso grdCdx2.CurrentRowIndex <> -1 Then grdCdx2.Select(grdCdx2.CurrentRowIndex)
        lblTotAdj.Text = davCdx2.Count.ToString
        btnAdj.Focus()
    End Sub

    Private Sub btnAgr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAgr.Click
        modClaveGpo = ""
        Dim frmMail_ConAgr As New frmMail_ConAgr
        frmMail_ConAgr.ShowDialog()
        If modClaveGpo = "" Then
            txtAsunto.Focus()
        Else
            Cursor.Current = Cursors.WaitCursor
            Exhibe_Cdx3()
            If davCdx3.Count > 0 Then
                ' intMax must be set before Parametros_ProgressBar, which sizes the bar that
                ' PerformStep advances once per group member.
                intMax = davCdx3.Count
                Parametros_ProgressBar()
                For intJ = 0 To davCdx3.Count - 1
                    PBar1.PerformStep()
                    dr4 = dasCdx3.Tables("tblCdx3").Rows(intJ)

                    ' Each field is read inside its own Try, so a null or missing value becomes ""
                    ' instead of aborting the whole group.
                    Try
                        strGpoX = dr4("aGpo")
                    Catch ex As Exception
                        strGpoX = ""
                    End Try
                    strTipX = dr4("aTip").ToString
                    Try
                        strCveX = dr4("aCve").Trim
                    Catch ex As Exception
                        strCveX = ""
                    End Try
                    Try
                        strNomX = dr4("aNom")
                    Catch ex As Exception
                        strNomX = ""
                    End Try
                    Try
                        strEmaX = dr4("aEma").Trim
                    Catch ex As Exception
                        strEmaX = ""
                    End Try

                    If strEmaX = "" Then Continue For
                    strPos = InStr(1, strEmaX, "@")
                    If (strPos = "0") Then
                        Continue For
                    End If

                    If Valida_ExisteEnGrid() Then Continue For
                    Registra_EnGrid()
                Next
                PBar1.Visible = False
                lblTotCor.Text = davCdx.Count.ToString
            End If
            Cursor.Current = Cursors.Default
            btnAgr.Focus()
        End If
        Habilita_btnEnviar()
    End Sub

    Private Sub Validar_Emails()
        Respuesta = MessageBox.Show("Desea revisar los correos electrónicos? " + vbCr + vbCr + "ESTE PROCESO VERIFICA:" + vbCr + "Que el registro tenga asignado un correo electrónico." + vbCr _
        + "Que el correo tenga una estructura válida." + vbCr + "Confirmar...", "Validar Información...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        ' The dialog defaults to No (Button2), so pressing Enter cancels the check.
        If Respuesta <> MsgBoxResult.Yes Then Exit Sub
        If davCdx.Count = 0 Then Exit Sub

        intMax = davCdx.Count
        Parametros_ProgressBar()

        ' The report goes on the drive of the current directory: with CurDir "D:\Apps" the path
        ' becomes "D:\SierraDocs\Varios\ResultadoCorreo.csv".
        strArch = Mid(CurDir(), 1, 2) & "\SierraDocs\Varios\ResultadoCorreo.csv"
        ' Any earlier report is deleted first; the empty Catch ignores the error raised when no
        ' file exists yet.
        Try : Kill(strArch) : Catch ex As Exception : End Try

        ' File number 2 is also written by Crear_ArchivoEmail, so it must stay open until the
        ' FileClose after the loop.
        FileOpen(2, strArch, OpenMode.Output) '1=grabar

        bolResp = False : intErr = 0
        ' The connection is opened once for the whole pass because Existe_Svr runs its query on
        ' cnnBDSvr for every address and does not open it itself.
        cnnBDSvr.ConnectionString = modstrcnnBDOpe
        cnnBDSvr.Open()

        ' intI drives this loop while Validar_Correo and its helpers use intJ, so the two counters
        ' do not collide; bolResp ends the loop early when set.
        For intI As Integer = 0 To davCdx.Count - 1
            If bolResp Then Exit For
            PBar1.PerformStep()

            Try
                dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                Try
                    strCve = dr1("aCve").Trim
                Catch ex As Exception
                    strCve = ""
                End Try
                Try
                    strNom = dr1("aNom").Trim
                Catch ex As Exception
                    strNom = ""
                End Try
                Try
                    strEmail = dr1("aEma").Trim
                Catch ex As Exception
                    strEmail = ""
                End Try

                ' strMsg is cleared per row so the report line gets only this address's failure
                ' reason.
                bolErr = False : strMsg = ""
                ' Each failing address increments intErr and adds one report line; valid ones
                ' leave no trace in the file.
                If Not Validar_Correo() Then
                    intErr = intErr + 1
                    Crear_ArchivoEmail()
                End If

            Catch ex As Exception
                ' An error on one row is shown and the loop continues with the next row.
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next

        cnnBDSvr.Close()
        cnnBDSvr.Dispose()
        FileClose(2)

        PBar1.Visible = False

        If intErr > 0 Then
            ' Dir returns "" when the file is absent, so the report is shown only if it really
            ' exists.
            If Dir(strArch) = "" Then
                MessageBox.Show("No existe el reporte.." + strArch, "Correo Electrónico...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("Archivo creado en: " + strArch + vbCr + "Se detectaron " + intErr.ToString + " de " + davCdx.Count.ToString + ", registros con problemas" + vbCr + "en el correo electrónico.", "Información...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Try
                    proLoc = New Process
                    proLoc.StartInfo.FileName = strPF + strDirUti + "\Utilerias de Base de Datos SQL\notepad.exe"
                    proLoc.StartInfo.Arguments = strArch
                    proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proLoc.Start()
                    ' WaitForExit blocks this form until the user closes the editor.
                    proLoc.WaitForExit()
                    proLoc.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Function Validar_Correo() As Boolean
        Validar_Correo = False
        'VACIOS
        If Len(strEmail) = 0 Then strMsg = "Sin correo electrónico" : Exit Function

        'ESPACIOS
        For intJ = 1 To Len(strEmail)
            If Mid(strEmail, intJ, 1) = " " Then strMsg = "No se permiten espacios" : Exit Function
        Next

        'NO PERMITIDOS
        For intJ = 1 To Len(strEmail)
            ' Only the comma, ñ, Ñ and the five lowercase accented vowels are rejected; other
            ' characters pass this step.
            If Mid(strEmail, intJ, 1) = "," Or Mid(strEmail, intJ, 1) = "ñ" Or Mid(strEmail, intJ, 1) = "Ñ" Or Mid(strEmail, intJ, 1) = "á" Or Mid(strEmail, intJ, 1) = "é" Or Mid(strEmail, intJ, 1) = "í" Or Mid(strEmail, intJ, 1) = "ó" Or Mid(strEmail, intJ, 1) = "ú" Then
                strMsg = "Carcater inválido , ñ Ñ á é í ó ú" : Exit Function
            End If
        Next

        Buscar_Svr()
        ' Buscar_Svr yields "" both when there is no '@' and when '@' is the last character, so
        ' "ana@" is also reported as missing '@'.
        If strSvrX = "" Then strMsg = "Falta @ en correo" : Exit Function

        Existe_Svr()
        If Not bolExisteSvr Then strMsg = "Servidor desconocido" : Exit Function

        Validar_Correo = True
    End Function

    Private Sub Existe_Svr()
        ' bolExisteSvr is reset first, so a query error leaves the domain counted as unknown.
        Try
            bolExisteSvr = False
            strSvr = "SELECT * FROM OpeSvr WHERE OpeSvr_Nom = @OpeSvr_Nom"
            cmdSvr = New SqlClient.SqlCommand(strSvr, cnnBDSvr)
            ' The domain is passed as a parameter, not concatenated into the SQL text.
            cmdSvr.Parameters.AddWithValue("@OpeSvr_Nom", strSvrX)
            dapSvr.SelectCommand = New SqlClient.SqlCommand(strSvr, cnnBDSvr)
            darSvr = cmdSvr.ExecuteReader
            ' Any matching row is enough; the columns returned by SELECT * are not read.
            If darSvr.HasRows Then
                If darSvr.Read() Then
                    bolExisteSvr = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdSvr.Dispose()
            dapSvr.Dispose()
            darSvr.Close()
        End Try
    End Sub

    Private Sub Buscar_Svr()
        For intJ = 1 To Len(strEmail)
            If Mid(strEmail, intJ, 1) = "@" Then strSvrX = Mid(strEmail, intJ + 1) : Exit Sub
        Next
        strSvrX = ""
    End Sub

    Private Sub Buscar_Car()
        For intJ = 1 To Len(strEmail)
            ' Works like Buscar_Svr but splits on the character in strCar and writes the remainder
            ' to strSvr.
            If Mid(strEmail, intJ, 1) = strCar Then strSvr = Mid(strEmail, intJ + 1) : Exit Sub
        Next
        strSvr = ""
    End Sub

    Private Sub Crear_ArchivoEmail()
        Dim strBlk As String

        ' strLinea starts empty so a formatting error below leaves an empty report line instead of
        ' the previous row's text.
        strLinea = ""
        Try
            ' Names are cut to 50 and addresses to 40 characters so the padding counts below stay
            ' non-negative for those columns.
            If Len(strNom.Trim) > 50 Then strNom = Mid(strNom, 1, 50)
        Catch ex As Exception
            strNom = ""
        End Try

        Try
            If Len(strEmail.Trim) > 40 Then strEmail = Mid(strEmail, 1, 40)
        Catch ex As Exception
            strEmail = ""
        End Try

        Try
            ' The line is fixed-width: key right-aligned in 5, name padded to 50, address to 40,
            ' then the reason. Key "12", name "Ana" and address "ana" give "   12, Ana" plus 47
            ' spaces, ", ana" plus 37 spaces, then ", Falta @ en correo". A key longer than 5
            ' characters makes StrDup throw before strLinea is set, so the error is shown and an
            ' empty line is written.
            strBlk = StrDup(5 - Len(strCve.Trim), " ")
            strLinea = strBlk + strCve.Trim + ", "
            strBlk = StrDup(50 - Len(strNom.Trim), " ")
            strLinea = strLinea + strNom.Trim + strBlk + ", "
            strBlk = StrDup(40 - Len(strEmail.Trim), " ")
            strLinea = strLinea + strEmail.Trim + strBlk + ", "
            strLinea = strLinea + strMsg

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        Try
            Print(2, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        ' Print does not end the line; PrintLine(2) adds the line break, so each failing address
        ' takes exactly one line.
        PrintLine(2)
    End Sub

    ''' <summary>
    ''' Looks for strEmaX among the recipients already in grdCdx and returns True on the first
    ''' exact, case-sensitive match against the trimmed stored address. It reads row intI and moves
    ''' grdCdx.CurrentRowIndex, so the grid's current row changes as a side effect. It uses the
    ''' field intI, so callers must not loop on intI themselves.
    ''' </summary>
    Private Function Valida_ExisteEnGrid() As Boolean
        Valida_ExisteEnGrid = False
        If davCdx.Count = 0 Then Exit Function
        ' The grid's current row follows the loop, so on a match it is left at the matching row.
        grdCdx.CurrentRowIndex = 0

        For intI = 0 To davCdx.Count - 1
            strEmaA = davCdx.Item(intI).Item("aEma").ToString.Trim
            If strEmaX = strEmaA Then Return True
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
            grdCdx.CurrentRowIndex = intI + 1
        Next
    End Function

End Class
