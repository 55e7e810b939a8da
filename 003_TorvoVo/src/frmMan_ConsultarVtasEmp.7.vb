' Helper routines for a form that looks up sales by employee. They total the loaded sales tables
' and look up the names of products, waiters and hours. They also load parameters and type
' descriptions from the database, copy each sales row into module arrays and mail a PDF report.
' The routines share state through form and module fields: Leer_Parametros fills modNumLoc and
' modVecSup, which Inicializar_filtros and Exhibe_Tipos then read. The lookups take their key from
' strClave and leave the result in strNombre, strNomMro or strNomHor.
#Region "   Options  --------------------------------------------------------------------"
Option Strict Off
Option Explicit On
#End Region

#Region "   Imports  --------------------------------------------------------------------"
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Text
#End Region

Partial Public Class frmMan_ConsultarVtasEmp
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "   Calcular_Totales"
    ''' <summary>
    ''' Sums all of datPlu under an empty filter: aImp goes to decTotVta and aCan to decTot. If
    ''' Compute or the conversion of its result fails, that total is set to 0.
    ''' </summary>
    Private Sub Calcular_Totales()
        strFiltro = ""
        Try
            decTotVta = datPlu.Compute("SUM(aImp)", strFiltro)
        Catch ex As Exception
            decTotVta = 0
        End Try
        Try
            decTot = datPlu.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decTot = 0
        End Try
        ' The tax total is read from AvtCta only when prices exclude IVA (modIva not "1").
        ' Otherwise decTotIva keeps its earlier value, which Inicializar_filtros sets to 0.
        If modIva <> "1" Then
            strIva = "SELECT SUM(AvtCta_Iva) " & _
                   "FROM AvtCta "
            ' Like the sales, the tax is of the location in txtLoc when it has one.
            If txtLoc.Text <> "" Then strIva = strIva & "WHERE AvtCta_Loc = @aLoc"
            ' Each call opens its own connection and disposes of it afterwards, so nothing stays
            ' open between calls.
            cnnBDIva.ConnectionString = modstrcnnBDAvt
            cnnBDIva.Open()
            Try
                cmdIva = New SqlCommand(strIva, cnnBDIva)
                ' The parameter is added in both cases, but without the WHERE clause the query
                ' does not refer to it.
                cmdIva.Parameters.AddWithValue("@aLoc", txtLoc.Text)
                ' An empty table returns DBNull, which fails the Decimal conversion and gives 0.
                decTotIva = cmdIva.ExecuteScalar
            Catch ex As Exception
                decTotIva = 0
            Finally
                cmdIva.Dispose()
            End Try
            cnnBDIva.Close()
            cnnBDIva.Dispose()
        End If
    End Sub
#End Region

#Region "   Calcular Totales2"
    ''' <summary>
    ''' Sums aImp of datPlu2 into decTotVtaAnt. The sum is limited to the location in txtLoc when it
    ''' has one.
    ''' </summary>
    Private Sub Calcular_TotalesPlu2()

        strFiltro = ""
        If txtLoc.Text <> "" Then
            ' With txtLoc "001" the filter is (aLoc = '001'). Empty text leaves the filter empty,
            ' so every row counts.
            strFiltro = "(aLoc = " & PreparaStr(txtLoc.Text) & ")"
        End If
        Try
            decTotVtaAnt = datPlu2.Compute("SUM(aImp)", strFiltro)
        Catch ex As Exception
            decTotVtaAnt = 0
        End Try

    End Sub
#End Region

#Region "   Leer_Nombre_Plu"
    ''' <summary>
    ''' Scans the text file line by line, comparing the first five characters with strClave after
    ''' trimming both. On a match it takes 24 characters from column 20 as the name. For example,
    ''' strClave "12" matches a line that starts "12   ". If no line matches, strNombre stays "".
    ''' </summary>
    Private Sub LeerNombre_Plu()
        strNombre = ""
        Try
            ' File number 1 is fixed, so no other file may be open under that number while this
            ' runs.
            FileOpen(1, mstrPathAvt & "\" & strPluToCsv, OpenMode.Input)
            Do While Not EOF(1)
                strLinea = LineInput(1)
                intK = Val(Mid(strLinea, 1, 1))
                strClaveX = Mid(strLinea, 1, 5)
                If strClave.Trim = strClaveX.Trim Then
                    strNombre = Mid(strLinea, 20, 24).Trim
                    FileClose(1)
                    Exit Sub
                End If
                intLinea += 1
            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            FileClose(1)
        End Try
    End Sub
#End Region

#Region "   Leer_Nombre_Mesero"
    ''' <summary>
    ''' Reads the AvtEmp row for strClave on cnnBDAvtMro, which is not opened here, and puts its
    ''' second column, trimmed, into strNomMro. A null or non-text value gives "". When no row is
    ''' found, strNomMro keeps its earlier value.
    ''' </summary>
    Private Sub LeerNombre_Mesero()
        Try
            strMro = "SELECT * FROM AvtEmp WHERE AvtEmp_Cve = @Cve"
            cmdMro = New SqlCommand(strMro, cnnBDAvtMro)
            ' A blank key goes as DBNull, and "= NULL" matches no row.
            cmdMro.Parameters.AddWithValue("@Cve", ValorParam(strClave))
            dapMro.SelectCommand = New SqlCommand(strMro, cnnBDAvtMro)
            darMro = cmdMro.ExecuteReader()
            If darMro.HasRows Then
                If darMro.Read Then
                    Try
                        strNomMro = darMro.GetString(1).Trim
                    Catch ex As Exception
                        strNomMro = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdMro.Dispose()
            dapMro.Dispose()
            ' The reader must be closed before the same connection can run another command.
            darMro.Close()
        End Try
    End Sub
#End Region

#Region "   Leer_Nombre_Hora"
    ''' <summary>
    ''' Same lookup as LeerNombre_Mesero, but on AvtHor through cnnBDAvtHor, leaving the second
    ''' column in strNomHor.
    ''' </summary>
    Private Sub LeerNombre_Hora()
        Try
            strHor = "SELECT * FROM AvtHor WHERE AvtHor_Cve = @Cve"
            cmdHor = New SqlCommand(strHor, cnnBDAvtHor)
            cmdHor.Parameters.AddWithValue("@Cve", ValorParam(strClave))
            dapHor.SelectCommand = New SqlCommand(strHor, cnnBDAvtHor)
            darHor = cmdHor.ExecuteReader()
            If darHor.HasRows Then
                If darHor.Read Then
                    Try
                        strNomHor = darHor.GetString(1).Trim
                    Catch ex As Exception
                        strNomHor = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdHor.Dispose()
            dapHor.Dispose()
            darHor.Close()
        End Try
    End Sub
#End Region

#Region "   Inicializar_Filtros "
    ''' <summary>
    ''' Clears the location box and the tax total. It then takes the IVA mode and decimals from the
    ''' location settings when modNumLoc is set, or from the PC settings otherwise.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtLoc.Text = ""
        decTotIva = 0
        ' With no location number, strVecSup takes modVecSup as read by Leer_Parametros.
        If modNumLoc = "" Then
            strVecSup = modVecSup
        Else
            Leer_Loc()
        End If
        If modNumLoc <> "" Then
            modDecIva = modDecIvaLoc
            modIva = modIvaLoc
        Else
            modDecIva = modDecIvaPc
            modIva = modIvaPc
        End If
    End Sub
#End Region

#Region "	Preparar_String"
    ''' <summary>
    ''' Builds an SQL literal: blank input gives unquoted NULL, and other input has its single
    ''' quotes doubled and is trimmed and wrapped. For example, "O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return ("NULL")
        End If
        strValor = Replace(strValor, "'", "''")
        Return ("'" & (strValor.Trim) & "'")
    End Function

    ''' <summary>
    ''' The same rule for command parameters: blank input gives DBNull.Value, and other input is
    ''' passed trimmed.
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function
#End Region

#Region "   Leer_Parametros"
    ''' <summary>
    ''' Reads the AvtPrm row whose key is strClavePrm and takes columns 7 to 11 by position.
    ''' bolExisteRegistro becomes True only when a row was read.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False
            cnnBDAvt.ConnectionString = modstrcnnBDAvt
            cnnBDAvt.Open()
            strPrm = "SELECT * FROM AvtPrm WHERE AvtPrm_Cve = @Cve"
            cmdAvt = New SqlCommand(strPrm, cnnBDAvt)
            cmdAvt.Parameters.AddWithValue("@Cve", ValorParam(strClavePrm))
            dapAvt.SelectCommand = New SqlCommand(strPrm, cnnBDAvt)
            darAvt = cmdAvt.ExecuteReader
            If darAvt.HasRows Then
                If darAvt.Read Then
                    Try
                        modVecAvt = darAvt.GetString(7)
                    Catch ex As Exception
                        ' A missing column 7 falls back to thirty "0" characters.
                        modVecAvt = StrDup(30, "0")
                    End Try
                    Try
                        modNumLoc = darAvt.GetString(8)
                    Catch ex As Exception
                        ' This default is not empty, so a null column still leads
                        ' Inicializar_filtros and Exhibe_Tipos into their location branch with
                        ' "000".
                        modNumLoc = "000"
                    End Try
                    Try
                        modNomLoc = darAvt.GetString(9)
                    Catch ex As Exception
                        modNomLoc = ""
                    End Try
                    Try
                        modPathUrl = darAvt.GetString(10)
                    Catch ex As Exception
                        modPathUrl = ""
                    End Try
                    Try
                        ' If column 11 fails, a message is shown and modVecSup keeps its earlier
                        ' value, yet the record still counts as found.
                        modVecSup = darAvt.GetString(11).Trim
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdAvt.Dispose()
            dapAvt.Dispose()
            darAvt.Close()
            cnnBDAvt.Close()
            cnnBDAvt.Dispose()
        End Try
    End Sub
#End Region

#Region "   Inicializa_Tipos"
    ''' <summary>
    ''' Resets the ten class and cut accumulators to zero.
    ''' </summary>
    Private Sub Inicializa_Tipos()
        modDecCla1 = 0 : modDecCla2 = 0 : modDecCla3 = 0 : modDecCla4 = 0 : modDecCla5 = 0
        modDecCor1 = 0 : modDecCor2 = 0 : modDecCor3 = 0 : modDecCor4 = 0 : modDecCor5 = 0
    End Sub
#End Region

#Region "   Exhibe Tipos"
    ''' <summary>
    ''' Loads vwTipos for the current location and copies the aDes of each of the first rows into
    ''' the class labels and the modStrCla fields.
    ''' </summary>
    Private Sub Exhibe_Tipos()
        Try
            cnnBDTip.ConnectionString = modstrcnnBDAvt
            cnnBDTip.Open()

            ' With no location number, the literal '000' is written into the query instead of the
            ' parameter.
            If modNumLoc = "" Then
                strTip = "SELECT * FROM vwTipos WHERE aLoc = " & PreparaStr("000")
            Else
                strTip = "SELECT * FROM vwTipos WHERE aLoc = @Loc"
            End If
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDTip)
            ' The parameter is added in both branches, but the literal query does not refer to it.
            dapTip.SelectCommand.Parameters.AddWithValue("@Loc", ValorParam(modNumLoc))
            dasTip = New DataSet()
            dapTip.Fill(dasTip, "tabTip")
            datTip = dasTip.Tables("tabTip")
            If Not (dasTip Is Nothing) Then
                davTip = New DataView()
                davTip = dasTip.Tables("tabTip").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDTip.Close()
            cnnBDTip.Dispose()
        End Try
        ' The row order from the view decides which row becomes class 1 to 5. Rows after the fifth
        ' are ignored. With fewer rows, the remaining labels keep their previous text. A null aDes
        ' fails the assignment and leaves the label empty.
        For intI = 0 To davTip.Count - 1
            dr7 = dasTip.Tables("tabTip").Rows(intI)
            Select Case intI
                Case 0 '            ***************************************************************     TIPO 1 CLASE
                    Try
                        lblCla1.Text = dr7("aDes")
                    Catch ex As Exception
                        lblCla1.Text = ""
                    End Try
                    modStrCla1 = lblCla1.Text.Trim
                Case 1 '            ***************************************************************     TIPO 2 CLASE
                    Try
                        lblCla2.Text = dr7("aDes")
                    Catch ex As Exception
                        lblCla2.Text = ""
                    End Try
                    modStrCla2 = lblCla2.Text.Trim
                Case 2 '            ***************************************************************     TIPO 3 CLASE
                    Try
                        lblCla3.Text = dr7("aDes")
                    Catch ex As Exception
                        lblCla3.Text = ""
                    End Try
                    modStrCla3 = lblCla3.Text.Trim
                Case 3 '            ***************************************************************     TIPO 4 CLASE
                    Try
                        lblCla4.Text = dr7("aDes")
                    Catch ex As Exception
                        lblCla4.Text = ""
                    End Try
                    modStrCla4 = lblCla4.Text.Trim
                Case 4 '            ***************************************************************     TIPO 5 CLASE
                    Try
                        lblCla5.Text = dr7("aDes")
                    Catch ex As Exception
                        lblCla5.Text = ""
                    End Try
                    modStrCla5 = lblCla5.Text.Trim
            End Select
        Next
    End Sub
#End Region

#Region "	Ventas_Por_Sup"
    ''' <summary>
    ''' Clears slots 1 to 8 of the three module arrays, then copies row i of tabPlu into slot i+1.
    ''' For example, the third row (intI = 2) fills index 3 with aImp, aTot and aAju. Slot 0 is
    ''' never touched.
    ''' </summary>
    Private Sub Ventas_Por_Sup()
        For intI = 1 To 8
            modDecVta(intI) = 0 : modDecVtaNeta(intI) = 0
            modDecCort(intI) = 0
        Next
        For intI = 0 To davPlu.Count - 1
            Try
                dr1 = dasPlu.Tables("tabPlu").Rows(intI)
                Try
                    modDecVta(intI + 1) = dr1("aImp")
                Catch ex As Exception
                    modDecVta(intI + 1) = 0
                End Try
                Try
                    modDecVtaNeta(intI + 1) = dr1("aTot")
                Catch ex As Exception
                    modDecVtaNeta(intI + 1) = 0
                End Try
                Try
                    modDecCort(intI + 1) = dr1("aAju")
                Catch ex As Exception
                    modDecCort(intI + 1) = 0
                End Try
            Catch ex As Exception
            End Try
        Next
    End Sub
#End Region

#Region "   Enviar_Email"
    ''' <summary>
    ''' Mails mRep.pdf to strEmail, and to strEmailX as a copy when that is not empty, using the
    ''' SMTP server, port and security in mSvrSmtp, mPtoSmtp and mSegSmtp. The sender mDeEmi is used
    ''' both as the login and as the From address.
    ''' </summary>
    Private Sub Enviar_Email()
        Cursor.Current = Cursors.WaitCursor
        Try
            bolInter = False
            strPath = mRep & ".pdf"
            mCopia = mCopia.Trim
            modNombreEmpresa = modNombreEmpresa.Trim
            ' A value of 1 turns SSL off, while 0 or any other number turns it on. A non-numeric
            ' value makes CInt throw, and the outer Catch shows the message before anything is
            ' sent.
            intSsl = CInt(mSegSmtp)
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select
            ' The attachment is created before the inner Try, so a missing PDF raises straight to
            ' the outer Catch.
            Dim Adj As New System.Net.Mail.Attachment(strPath)
            Dim SmtpMail As System.Net.Mail.SmtpClient = Nothing
            Dim MessageMail As System.Net.Mail.MailMessage = Nothing

            Try
                SmtpMail = New System.Net.Mail.SmtpClient()
                MessageMail = New System.Net.Mail.MailMessage()
                SmtpMail.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                SmtpMail.Port = CInt(mPtoSmtp)
                SmtpMail.Host = mSvrSmtp
                SmtpMail.EnableSsl = bolSsl

                MessageMail = New Net.Mail.MailMessage
                With MessageMail
                    .From = New System.Net.Mail.MailAddress(mDeEmi)
                    .To.Add(CStr(strEmail))
                    If Len(strEmailX) > 0 Then
                        .CC.Add(strEmailX)
                    End If
                    ' The subject carries the report name, for example "Venta " followed by the
                    ' value of mRep.
                    .Subject = "Venta " & mRep
                    .Body = mMsgEmi
                    .Attachments.Add(Adj)
                End With
                Try
                    SmtpMail.Send(MessageMail)
                    ' bolInter becomes True only after Send succeeds. The attachment, message and
                    ' client are disposed on every path below, which releases the PDF file.
                    bolInter = True
                    MessageMail.Attachments.Dispose()
                Catch a As Exception
                    MessageBox.Show(a.Message.ToString)
                End Try
            Catch e As Exception
                MessageBox.Show(e.Message.ToString)
            Finally
                If MessageMail IsNot Nothing Then MessageMail.Dispose()
                If SmtpMail IsNot Nothing Then SmtpMail.Dispose()
                Adj.Dispose()
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        ' Every exception in the routine is caught, so the wait cursor is always restored here.
        Cursor.Current = Cursors.Default
    End Sub
#End Region

End Class
