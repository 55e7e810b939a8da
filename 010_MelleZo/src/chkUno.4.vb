Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Drawing.Bitmap
Imports ControlTextBoxString
Imports dllActualizaSsDat.ClaseCnx

Imports System
Imports System.Net
Imports System.Net.Mail 'Paquete para correo
Imports System.Net.Mime.MediaTypeNames

Partial Public Class chkUno
    Inherits System.Windows.Forms.Form

    Private Sub Registra_EnGrid()
        bolNuevoCdx = True 'Alta
        Dim cdxROW As DataRowView
        If bolNuevoCdx Then
            'Registro nuevo
            Try
                ' Adds one recipient row from the values Leer_Cve filled in.
                davCdx.AllowNew = True
                cdxROW = davCdx.AddNew
                cdxROW.BeginEdit()
                cdxROW("aGpo") = strGpoX
                cdxROW("aTip") = strTipX
                cdxROW("aCve") = strCveX
                cdxROW("aNom") = strNomX
                cdxROW("aEma") = strEmaX
                cdxROW.EndEdit()
                davCdx.AllowNew = False
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        Else 'Modifica directa en grid
            Try
                davCdx(grdCdx.CurrentRowIndex)("aGpo") = strGpoX
                davCdx(grdCdx.CurrentRowIndex)("aTip") = strTipX
                davCdx(grdCdx.CurrentRowIndex)("aCve") = strCveX
                davCdx(grdCdx.CurrentRowIndex)("aNom") = strNomX
                davCdx(grdCdx.CurrentRowIndex)("aEma") = strEmaX
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        End If
        bolNuevoCdx = True 'Alta

    End Sub

    Private Sub Exhibe_Cdx3() 'Carga cliente en el dataset
        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open() 'abrimos la conexión

            ' Loads every contact of group modClaveGpo into davCdx3.
            strCdx3 = "SELECT * FROM vwCli WHERE aGpo = " & PreparaStr(modClaveGpo)
            dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDOpeCdx3)
            'definimos nuestro objeto DataSet para almacenar las filas de las tablas	
            dasCdx3 = New DataSet
            'llenamos el adaptador enviándole el objeto DataSet 
            'el parámetro string que observan indica el nombre que le damos a la tabla que tiene el dataset en memoria
            'El nombre de la tabla virtual no necesariamente, tiene que ser el mismo con el que está físicamente en la base de datos
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            'utilizamos el dataset para que funcione como tabla
            datCdx3 = dasCdx3.Tables("tblCdx3")
            'Verificamos que dataset guarda datos
            If dasCdx3 Is Nothing Then
            Else
                'Dejamos listo el dataview para enlazar
                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try
    End Sub


    Private Sub btnAdj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdj.Click
        'Cargamos hasta 5 archivos adjuntos
        If davCdx2.Count = 5 Then
            Beep()
            MessageBox.Show("Sólo se permite afjuntar 5 archivos", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        'Abrimos explorador
        opfExplorador.InitialDirectory = "c:\"
        opfExplorador.Filter = "key files (*.*)|*.*"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True

        If opfExplorador.ShowDialog() = DialogResult.OK Then
            'ruta del archivo
            stmRuta = opfExplorador.OpenFile
            If Not (stmRuta Is Nothing) Then
                strRut = opfExplorador.FileName.Trim
                mFeRutSel = strRut
                stmRuta.Close()
                Registra_EnGrid2()
                lblTotAdj.Text = davCdx2.Count.ToString
            End If
        End If
    End Sub

    Private Sub Registra_EnGrid2()

        bolNuevoCdx = True 'Alta
        Dim cdxROW As DataRowView
        If bolNuevoCdx Then
            'Registro nuevo
            Try
                ' Adds the chosen file path as a new attachment row.
                davCdx2.AllowNew = True
                cdxROW = davCdx2.AddNew
                cdxROW.BeginEdit()
                cdxROW("aRut") = strRut
                cdxROW.EndEdit()
                davCdx2.AllowNew = False
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        Else 'Modifica directa en grid
            Try
                davCdx2(grdCdx.CurrentRowIndex)("aRut") = strRut
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        End If
        bolNuevoCdx = True 'Alta

    End Sub

    Private Sub Leer_Cve()
        Try
            ' bolExisteCve ends true only when a row was found and read.
            bolExisteCve = False
            'Inicializamos
            strGpoX = "" : strTipX = "" : strCveX = "" : strNomX = "" : strEmaX = ""
            strCveGpo = ""
            strCCX = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            ' Employees are in the payroll database and partners in the partners database.
            If intSel = 3 Then cnnBDOpe.ConnectionString = modstrcnnBDNom
            If intSel = 4 Then cnnBDOpe.ConnectionString = modstrcnnBDCsd
            cnnBDOpe.Open()
            ' intSel picks the table: 0 clients, 1 suppliers, 2 others, 3 employees, 4 partners.
            ' The same number is stored as text in strTipX.
            Select Case intSel
                Case 0 'Cliente
                    'Buscamos registro
                    strCve = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " & PreparaStr(modClaveCli)
                Case 1 'Proveedor
                    'Buscamos registro
                    strCve = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(modClavePrv)
                Case 2 'Otros
                    'Buscamos registro
                    strCve = "SELECT * FROM OpeOtr WHERE OpeOtr_Cve = " & PreparaStr(modClaveOtr)
                Case 3 'Empleados
                    strCve = "SELECT NomEmp_Gpo, NomEmp_Nom, NomEmp_ApePat, NomEmp_ApeMat, NomEmp_Ema FROM NomEmp WHERE NomEmp_Cve = @Cve"
                Case 4 'Socios
                    strCve = "SELECT CsdSoc_Gpo, CsdSoc_Nom, CsdSoc_Ema FROM CsdSoc WHERE CsdSoc_Cve = @Cve"
            End Select
            cmdCve = New SqlCommand(strCve, cnnBDOpe)
            If intSel = 3 Then cmdCve.Parameters.AddWithValue("@Cve", modClaveEmp)
            If intSel = 4 Then cmdCve.Parameters.AddWithValue("@Cve", modClaveSoc)

            dapCve.SelectCommand = New SqlCommand(strCve, cnnBDOpe)
            darCve = cmdCve.ExecuteReader()

            ' Only the first row read is used.
            If darCve.HasRows Then
                If darCve.Read() Then
                    Select Case intSel
                        Case 0 'Cliente
                            'Grupo
                            Try
                                ' Each field has its own Try, so a NULL or non-text column leaves
                                ' that field empty instead of stopping the lookup.
                                strGpoX = darCve.GetString(12).Trim
                            Catch ex As Exception
                                strGpoX = ""
                            End Try
                            'Tipo
                            strTipX = intSel.ToString
                            'Clave
                            strCveX = modClaveCli
                            'Nombre
                            Try
                                strNomX = darCve.GetString(2).Trim
                            Catch ex As Exception
                                strNomX = ""
                            End Try
                            'Correo
                            Try
                                strEmaX = darCve.GetString(9).Trim
                            Catch ec As Exception
                                strEmaX = ""
                            End Try
                            'Correo con copia
                            Try
                                strCCX = darCve.GetString(28).Trim
                            Catch ed As Exception
                                strCCX = ""
                            End Try
                            bolExisteCve = True

                        Case 1 'Proveedor
                            'Grupo
                            Try
                                strGpoX = darCve.GetString(12).Trim
                            Catch ex As Exception
                                strGpoX = ""
                            End Try
                            'Tipo
                            strTipX = intSel.ToString
                            'Clave
                            strCveX = modClavePrv
                            'Nombre
                            Try
                                strNomX = darCve.GetString(2).Trim
                            Catch ex As Exception
                                strNomX = ""
                            End Try
                            'Correo
                            Try
                                strEmaX = darCve.GetString(9).Trim
                            Catch ec As Exception
                                strEmaX = ""
                            End Try
                            'Correo con copia
                            Try
                                strCCX = darCve.GetString(28).Trim
                            Catch ed As Exception
                                strCCX = ""
                            End Try
                            bolExisteCve = True

                        Case 2 'Otros
                            'Grupo
                            Try
                                ' Other contacts keep group, e-mail and copy at ordinals 6, 4 and
                                ' 5, while clients and suppliers use 12, 9 and 28. The name is at
                                ' 2 in all three.
                                strGpoX = darCve.GetString(6).Trim
                            Catch ex As Exception
                                strGpoX = ""
                            End Try
                            'Tipo
                            strTipX = intSel.ToString
                            'Clave
                            strCveX = modClaveOtr
                            'Nombre
                            Try
                                strNomX = darCve.GetString(2).Trim
                            Catch ex As Exception
                                strNomX = ""
                            End Try
                            'Correo
                            Try
                                strEmaX = darCve.GetString(4).Trim
                            Catch ec As Exception
                                strEmaX = ""
                            End Try
                            'Correo con copia
                            Try
                                strCCX = darCve.GetString(5).Trim
                            Catch ed As Exception
                                strCCX = ""
                            End Try
                            bolExisteCve = True

                        Case 3, 4 'Empleados, Socios
                            'Grupo, tipo y clave
                            If Not darCve.IsDBNull(0) Then strGpoX = darCve.GetString(0).Trim
                            strTipX = intSel.ToString
                            strCveX = IIf(intSel = 3, modClaveEmp, modClaveSoc)
                            'Nombre (el de un empleado lleva sus apellidos) y correo
                            For intJ = 1 To darCve.FieldCount - 2
                                If Not darCve.IsDBNull(intJ) Then strNomX = (strNomX & " " & darCve.GetString(intJ).Trim).Trim
                            Next
                            If Not darCve.IsDBNull(darCve.FieldCount - 1) Then strEmaX = darCve.GetString(darCve.FieldCount - 1).Trim
                            bolExisteCve = True
                    End Select
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdCve IsNot Nothing Then cmdCve.Dispose()
            dapCve.Dispose()
            If darCve IsNot Nothing Then darCve.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Carga_FormatoCdx()
        strClave = StrDup(3, "0")
        Try
            ' Clearing first keeps a reload from adding rows on top of the old ones.
            dasCdx.Clear()
            'abrimos conexión
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwAgr WHERE aGpo  = " & PreparaStr(strClave)
            'Cargamos el dataset con sqladapter
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            'inicializamos la variable y la enlazamos al dataview
            'y que funcione como tabla
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
            davCdx.AllowNew = False
            grdCdx.DataSource = davCdx

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The dataset is not disposed because the grid keeps showing its view. Only the
            ' adapter and connection are released.
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try

    End Sub

    Private Sub Carga_FormatoCdx2()
        strClave = StrDup(10, "A")
        Try
            dasCdx2.Clear()
            'abrimos conexión
            cnnBDOpeCdx2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx2.Open()
            strCdx2 = "SELECT * FROM vwAdj WHERE aRut  = " & PreparaStr(strClave)
            'Cargamos el dataset con sqladapter
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDOpeCdx2)
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            'inicializamos la variable y la enlazamos al dataview
            'y que funcione como tabla
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
            davCdx2.AllowNew = False
            grdCdx2.DataSource = davCdx2

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The dataset is kept for the bound grid, as in Carga_FormatoCdx.
            dapCdx2.Dispose()
            cnnBDOpeCdx2.Close()
            cnnBDOpeCdx2.Dispose()
        End Try

    End Sub

    Private Sub btnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnviar.Click

        'Verificar leyenda de Entrada
        If Len(txtDe.Text.Trim) = 0 Then
            MessageBox.Show("No tiene asignado correo saliente.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'Si password y conf son iguales
        If txtPsw1.Text.Trim <> txtPsw2.Text.Trim Then
            ' Both password boxes are compared after trimming, and the error mark is cleared when
            ' they match.
            ErrorProv.SetError(txtPsw2, "El password del emisor es diferente")
            txtPsw2.Focus()
            Exit Sub
        Else
            ErrorProv.SetError(txtPsw2, "")
        End If

        'Verificar si hay correos
        If davCdx.Count = 0 Then
            MessageBox.Show("No hay correo a enviar.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            btnAgr.Focus()
            Exit Sub
        End If

        mCopia = mCopia.Trim
        modNombreEmpresa = modNombreEmpresa.Trim
        strEmaXX = ""

        lblEnv.Visible = True
        Cursor.Current = Cursors.WaitCursor

        intMax = davCdx.Count

        Parametros_ProgressBar()

        'Grabamos valores del emisor 
        Asigna_Valores()

        'Inicializamos
        grdCdx.CurrentRowIndex = 0 'Indica el registro seleccionado
        intBlock = 0
        intKontBlock = 1

        lblHora.Text = TimeOfDay.ToLongTimeString 'Muestra hora actual

        For IntB = 0 To davCdx.Count - 1
            PBar1.PerformStep()

            ' The row of this pass is read by IntB, the index CurrentRowIndex is moved in step
            ' with (Mono's DataGrid can leave CurrentRowIndex at 0 once rows were added).
            strEmaX = davCdx(IntB)("aEma").Trim

            Try
                If Len(strEmaXX) = 0 Then
                    strEmaXX = strEmaX
                Else
                    strEmaXX = strEmaXX & "," & strEmaX
                End If
                Verifica_Envio()

            Catch ex As Exception
            End Try

            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
            ' On the last pass this points one past the final row.
            grdCdx.CurrentRowIndex = IntB + 1

        Next 'Para I

        ' After the loop the row index is past the end, so selection returns to the first row.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(0)
        End If

        ' Only a partial batch can remain here. A batch sent inside the loop left intBlock at
        ' zero, so no empty message goes out.
        If intBlock > 0 Then
            Enviar_Email()
        End If

        'Si no esta vacía la Copia
        If Len(txtCopia.Text.Trim) > 0 Then
            ' The extra copy is its own message with the same subject, body and attachments. Its
            ' address goes in Bcc like the list.
            strEmaXX = txtCopia.Text.Trim
            Enviar_Email()
        End If

        ' The send is logged in OpeEnv when the last message went out.
        If bolInter Then Grabar_Mail()

        lblEnv.Visible = False
        PBar1.Visible = False

        ' Both counts come from the two lists, not from how many sends succeeded.
        MessageBox.Show("Fueron Enviados: " & _
            vbCr & "" & davCdx.Count.ToString & " correos, y " & _
            vbCr & "" & davCdx2.Count.ToString & " archivos adjuntos", _
             "Envio completado...", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub Verifica_Envio()
        ' intBlock counts the addresses already joined before this one, so a batch goes out when
        ' this address makes nupNum.Value of them. With 3, the third, sixth and ninth recipients
        ' each trigger a send of three. With 0, every recipient goes alone.
        If intBlock + 1 >= nupNum.Value Then
            Enviar_Email()
            ' The list and the counter are cleared together, so intBlock is above zero exactly
            ' while strEmaXX holds unsent addresses. The check after the loop relies on this.
            strEmaXX = ""
            intBlock = 0
            intJr = 0
            ' The pause is entered in minutes on the form, so 2 minutes becomes 120 seconds. The
            ' wait follows every full batch, including a batch that ends the list.
            intSegundos = 60 * CInt(nudMin.Value.ToString)
            Espera_intSegundos()
        Else
            intBlock = intBlock + 1
        End If
    End Sub

    Public Sub Espera_intSegundos()
        ' A stopwatch, not DateAndTime.Timer (seconds since midnight), so a pause that spans
        ' midnight still ends. The loop keeps the form's thread busy for the whole pause.
        Dim swEspera As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()
        Do
        Loop While swEspera.Elapsed.TotalSeconds < intSegundos
    End Sub

    Private Sub Grabar_Mail()

        ' The date is written as eight digits: year, then month, then day.
        strFechaG = Format(Today.Date, "yyyyMMdd").ToString
        strAsunto = txtAsunto.Text.Trim
        strMensaje = txtMensaje.Text.Trim

        ' The VALUES list is positional, so its order must match the column order of OpeEnv.
        strDatos = "INSERT INTO OpeEnv VALUES (" & _
            PreparaStr(strFechaG) & "," & _
            PreparaStr("0") & "," & _
            PreparaStr("00000") & "," & _
            PreparaStr("Correo masivo - MelleZo") & "," & _
            PreparaStr("Enviados " & _
                davCdx.Count.ToString & " correos, y " & _
                davCdx2.Count.ToString & " adjuntos") & "," & _
            PreparaStr(strAsunto) & "," & _
            PreparaStr(strMensaje) & _
        ")"

        dapDatos.InsertCommand = New SqlCommand(strDatos, cnnBDOpe)
        ' Actualiza_datos runs whatever strDatos holds, so strDatos must be built before this
        ' call.
        Actualiza_datos()

    End Sub

    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open() 'abrimos la conexión
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            ' Runs on a connection that the Finally closes whether or not the statement succeeds.
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Asigna_Valores()

        mSvrSmtp = txtServidor.Text.Trim
        mCveSmtp = cmbSvr.SelectedIndex
        mSegSmtp = cmbSsl.SelectedIndex

        ' Same index-to-encryption mapping as in Enviar_Email.
        intSsl = mSegSmtp
        Select Case intSsl
            Case 0 : bolSsl = True
            Case 1 : bolSsl = False
            Case Else : bolSsl = True
        End Select

        mPtoSmtp = txtPuerto.Text.Trim

        mDeEmi = txtDe.Text.Trim
        mPswEmi = txtPsw1.Text.Trim
        mAsuEmi = txtAsunto.Text.Trim
        mMsgEmi = txtMensaje.Text.Trim
        mCopia = txtCopia.Text.Trim

    End Sub

    Private Sub Enviar_Email()

        Try
            bolInter = False

            ' The paths are read from the attachment list in row order, so the files appear in the
            ' message in grid order (by row index: Mono's DataGrid can keep CurrentRowIndex at 0).
            Select Case davCdx2.Count
                Case 1
                    'Definir el attachment
                    grdCdx2.CurrentRowIndex = 0
                    strPath0 = davCdx2(0)("aRut")
                Case 2
                    'Definir el attachment
                    grdCdx2.CurrentRowIndex = 0
                    strPath0 = davCdx2(0)("aRut")
                    grdCdx2.CurrentRowIndex = 1
                    strPath1 = davCdx2(1)("aRut")
                Case 3
                    'Definir el attachment
                    grdCdx2.CurrentRowIndex = 0
                    strPath0 = davCdx2(0)("aRut")
                    grdCdx2.CurrentRowIndex = 1
                    strPath1 = davCdx2(1)("aRut")
                    grdCdx2.CurrentRowIndex = 2
                    strPath2 = davCdx2(2)("aRut")
                    Dim attachment1 As New System.Net.Mail.Attachment(strPath0)
                    Dim attachment2 As New System.Net.Mail.Attachment(strPath1)
                    Dim attachment3 As New System.Net.Mail.Attachment(strPath2)
                    attachment1.Dispose() : attachment2.Dispose() : attachment3.Dispose()
                Case 4
                    'Definir el attachment
                    grdCdx2.CurrentRowIndex = 0
                    strPath0 = davCdx2(0)("aRut")
                    grdCdx2.CurrentRowIndex = 1
                    strPath1 = davCdx2(1)("aRut")
                    grdCdx2.CurrentRowIndex = 2
                    strPath2 = davCdx2(2)("aRut")
                    grdCdx2.CurrentRowIndex = 3
                    strPath3 = davCdx2(3)("aRut")
                    Dim attachment1 As New System.Net.Mail.Attachment(strPath0)
                    Dim attachment2 As New System.Net.Mail.Attachment(strPath1)
                    Dim attachment3 As New System.Net.Mail.Attachment(strPath2)
                    Dim attachment4 As New System.Net.Mail.Attachment(strPath3)
                    attachment1.Dispose() : attachment2.Dispose() : attachment3.Dispose() : attachment4.Dispose()
                Case 5
                    'Definir el attachment
                    grdCdx2.CurrentRowIndex = 0
                    strPath0 = davCdx2(0)("aRut")
                    grdCdx2.CurrentRowIndex = 1
                    strPath1 = davCdx2(1)("aRut")
                    grdCdx2.CurrentRowIndex = 2
                    strPath2 = davCdx2(2)("aRut")
                    grdCdx2.CurrentRowIndex = 3
                    strPath3 = davCdx2(3)("aRut")
                    grdCdx2.CurrentRowIndex = 4
                    strPath4 = davCdx2(4)("aRut")
                    Dim attachment1 As New System.Net.Mail.Attachment(strPath0)
                    Dim attachment2 As New System.Net.Mail.Attachment(strPath1)
                    Dim attachment3 As New System.Net.Mail.Attachment(strPath2)
                    Dim attachment4 As New System.Net.Mail.Attachment(strPath3)
                    Dim attachment5 As New System.Net.Mail.Attachment(strPath4)
                    attachment1.Dispose() : attachment2.Dispose() : attachment3.Dispose() : attachment4.Dispose() : attachment5.Dispose()
            End Select

            'envío seguro
            intSsl = mSegSmtp
            Select Case intSsl
                ' Index 1 turns encryption off. Index 0, any other index and no selection (-1)
                ' turn it on.
                Case 0 : bolSsl = True
                Case 1 : bolSsl = False
                Case Else : bolSsl = True
            End Select

            Try
                Dim smtp As New SmtpClient
                Dim mImagen As New MailMessage

                'definir servidor y puerto de salida
                smtp.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                ' The port text is converted to a number here. Non-numeric text throws and is
                ' shown by the message box of the enclosing Try.
                smtp.Port = mPtoSmtp
                smtp.Host = mSvrSmtp

                'envío seguro
                smtp.EnableSsl = bolSsl

                Dim correo As New MailMessage
                With correo

                    .From = New MailAddress(mDeEmi)
                    ' MailAddressCollection.Add accepts a comma-separated list, which lets one Bcc
                    ' call take a whole batch.
                    .Bcc.Add(strEmaXX)

                    .Subject = mAsuEmi
                    ' Every body gets this fixed prefix ahead of the typed message.
                    .Body = "Enviado de MelleZo:  " & mMsgEmi

                    ' One to five attachments are added and zero adds none, which matches the
                    ' five-file limit in btnAdj_Click.
                    Select Case davCdx2.Count
                        Case 1
                            'y agregarlo al mensaje
                            Dim attachment1 As New System.Net.Mail.Attachment(strPath0) ' El nombre del archivo a enviar
                            .Attachments.Add(attachment1)
                        Case 2
                            'y agregarlo al mensaje
                            Dim attachment1 As New System.Net.Mail.Attachment(strPath0) ' El nombre del archivo a enviar
                            Dim attachment2 As New System.Net.Mail.Attachment(strPath1) ' El nombre del archivo a enviar
                            .Attachments.Add(attachment1)
                            .Attachments.Add(attachment2)
                        Case 3
                            'y agregarlo al mensaje
                            Dim attachment1 As New System.Net.Mail.Attachment(strPath0) ' El nombre del archivo a enviar
                            Dim attachment2 As New System.Net.Mail.Attachment(strPath1) ' El nombre del archivo a enviar
                            Dim attachment3 As New System.Net.Mail.Attachment(strPath2) ' El nombre del archivo a enviar
                            .Attachments.Add(attachment1)
                            .Attachments.Add(attachment2)
                            .Attachments.Add(attachment3)
                        Case 4
                            'y agregarlo al mensaje
                            Dim attachment1 As New System.Net.Mail.Attachment(strPath0) ' El nombre del archivo a enviar
                            Dim attachment2 As New System.Net.Mail.Attachment(strPath1) ' El nombre del archivo a enviar
                            Dim attachment3 As New System.Net.Mail.Attachment(strPath2) ' El nombre del archivo a enviar
                            Dim attachment4 As New System.Net.Mail.Attachment(strPath3) ' El nombre del archivo a enviar
                            .Attachments.Add(attachment1)
                            .Attachments.Add(attachment2)
                            .Attachments.Add(attachment3)
                            .Attachments.Add(attachment4)
                        Case 5
                            'y agregarlo al mensaje
                            Dim attachment1 As New System.Net.Mail.Attachment(strPath0) ' El nombre del archivo a enviar
                            Dim attachment2 As New System.Net.Mail.Attachment(strPath1) ' El nombre del archivo a enviar
                            Dim attachment3 As New System.Net.Mail.Attachment(strPath2) ' El nombre del archivo a enviar
                            Dim attachment4 As New System.Net.Mail.Attachment(strPath3) ' El nombre del archivo a enviar
                            Dim attachment5 As New System.Net.Mail.Attachment(strPath4) ' El nombre del archivo a enviar
                            .Attachments.Add(attachment1)
                            .Attachments.Add(attachment2)
                            .Attachments.Add(attachment3)
                            .Attachments.Add(attachment4)
                            .Attachments.Add(attachment5)

                    End Select
                End With

                Try
                    smtp.Send(correo)
                    ' bolInter turns true only after a send that did not throw.
                    bolInter = True
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                Finally
                    correo.Dispose()
                    smtp.Dispose()
                End Try

            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub

    Private Sub Define_conexion()

        claServidor.Leer_servidor()
        Asigna_modCnx()

    End Sub

End Class
