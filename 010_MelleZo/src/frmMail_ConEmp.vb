' Lets the user pick an employee from the NomEmp table and hands the choice back through the
' shared modClaveEmp value. On load every employee is read once into davCli. Each name and group
' change then only resets that view's RowFilter, with no new query. The group box is checked
' against OpeGpo before it filters anything. A double-click or the insert button stores the row's
' aCve and closes the form. The print button passes the filtered view and a description of the
' filter to the report form through shared module values.
Option Explicit On 
Imports System.Data.SqlClient
Imports ControlTextBoxString
Imports System.Drawing.Drawing2D

Partial Public Class frmMail_ConEmp

    Private claExhibeLogo As New claseExhibeLogo
    Private frmImp As New frmMail_ImpReportes

    Private cnnBDOpe As New SqlConnection
    Private cnnBDOpeGpo As New SqlConnection
    Private cnnBDOpeSel As New SqlConnection
    Private cnnBDOpeZon As New SqlConnection

    Private dapCli As New SqlDataAdapter
    Private dasCli As New DataSet
    Private cmdCli As New SqlCommand
    Private strCli As String
    Private davCli As New DataView
    Private datCli As New DataTable

    Private dapZon As New SqlDataAdapter
    Private cmdZon As New SqlCommand
    Private darZon As SqlDataReader
    Private dasZon As New DataSet
    Private strZon As String

    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String

    Private dapSel As New SqlDataAdapter
    Private cmdSel As New SqlCommand
    Private darSel As SqlDataReader
    Private dasSel As New DataSet
    Private strSel As String

    Private strDatos As String
    Private cmdDatos As New SqlCommand

    Private bolExisteCli As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteSel As Boolean
    Private bolExisteZon As Boolean

    ''' <summary>
    ''' Set to True only just before closing with a chosen row. FormClosed reads it to decide
    ''' whether modClaveEmp is kept.
    ''' </summary>
    Private bolClose As Boolean

    Private strEmail As String
    Private strNomEmp As String
    Private strApePat As String
    Private strApeMat As String
    Private strNombre As String

    ''' <summary>
    ''' True while the text boxes are filled by code, so their TextChanged handlers skip validation
    ''' and filtering. It starts True so that nothing filters before the data is loaded.
    ''' </summary>
    Private bLoad As Boolean = True
    Private strFilZon As String
    Private strFilGpo As String
    Private strFilSel As String

    Private strFilNombre As String

    Private strFiltro As String

    ''' <summary>
    ''' Description of the last group found by Leer_Gpo. The print button copies it into modNomGpo
    ''' for the filter caption.
    ''' </summary>
    Private strGpoDes As String
    Private strSelDes As String
    Private strZonDes As String

    Private strMsg As String


    ''' <summary>
    ''' Closing without picking a row clears modClaveEmp, so the calling screen sees no selection.
    ''' </summary>
    Private Sub frmMail_ConCli_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If bolClose = False Then
            modClaveEmp = ""
        End If
    End Sub

    Private Sub frmMail_ConCli_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Runs before the logo is shown, so the modLogo and modSierra image paths are set by then.
        Carga_ParametrosImagenes()

        '   Exhibe logo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveEmp = ""

        ' Clearing the boxes fires their TextChanged handlers. With bLoad True they do nothing, so
        ' no filter is applied before Exhibe_grid has loaded davCli.
        bLoad = True
        '   Inicializa filtros iniciales
        Inicializar_Filtros()
        bLoad = False

        '   Exhibe el grid
        Exhibe_grid()

        '   Procesa grid despues de leer los filtros
        Procesa_grid()

        '   Pone tooltips
        Tool_tips()

        modStrSort = ""

        strGpoDes = ""
        strSelDes = ""

        ' When modStaRep is 1, choosing a row is still possible by double-click, but the insert
        ' button is disabled.
        If modStaRep = 1 Then
            tsInsertar.Enabled = False
        End If

        bolClose = False

        txtNombre.Focus()


    End Sub

    Private Sub tsCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCancelar.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        '   Inicializa filtros en la pantalla
        Inicializar_Filtros()

        '   Procesa grid despues de leer los filtros
        Procesa_grid()

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub tsInsertar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsInsertar.Click
        Try
            ' With no current row, Asigna_Campos throws. The Catch swallows it and the form stays
            ' open with nothing chosen.
            Asigna_Campos()
            bolClose = True
            Me.Close()
        Catch ex As Exception
            '   Error
        End Try
    End Sub

    Private Sub tsImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsImprimir.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        '   Reporte de KArdex
        If chkExp.Checked = False Then
            modRep = 8
        Else
            modRep = 9
        End If

        strMsg = "Catálogo de empleados"

        modGpo = txtGpo.Text
        modNomGpo = strGpoDes
        modFiltro = ""

        ' Only the group appears in the caption. For example, group 007 with description "Ventas"
        ' gives "G:007 Ventas". A name filter adds nothing here.
        If txtGpo.Text <> "" Then
            If modFiltro = "" Then
                modFiltro = "G:" & modGpo & " " & modNomGpo
            Else
                modFiltro = modFiltro & "  -  " & "G:" & modGpo & " " & modNomGpo
            End If
        End If

        '   Checa si la consulta tiene registros
        Dim strTot As String = davCli.Count.ToString

        modDataView = davCli
        frmImp.ShowDialog()

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Left-pads with zeros to three characters, so "7" becomes "007". The new text fires
            ' TextChanged, which looks up the group once the length equals MaxLength.
            If Len(txtGpo.Text) <> 0 Then
                txtGpo.Text = StrDup((3 - Len(txtGpo.Text)), "0") & txtGpo.Text
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        ' Enter, Tab and Escape are swallowed. Digits and control keys such as Backspace pass, and
        ' every other character is dropped.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) _
                                       Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If bLoad = False Then
            ' Only a complete code is looked up. Lengths between empty and MaxLength do nothing,
            ' so the grid keeps its previous filter until the code is full or cleared.
            If Len(txtGpo.Text) = txtGpo.MaxLength Then
                Leer_Gpo()
                ' For an unknown group the grid is not refiltered and focus stays in the box until
                ' the code is corrected.
                If bolExisteGpo = False Then
                    Beep()
                    ErrorProv.SetError(txtGpo, "No existe el grupo")
                    txtGpo.Focus()
                Else
                    '   Procesa grid despues de leer los filtros
                    Procesa_grid()

                    ErrorProv.SetError(txtGpo, "")
                    txtNombre.Focus()
                End If
            ElseIf Len(txtGpo.Text.Trim) = 0 Then
                '   Procesa grid despues de leer los filtros
                Procesa_grid()
                ErrorProv.SetError(txtGpo, "")
                txtNombre.Focus()
            End If
        End If
    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then
            '   Procesa grid despues de leer los filtros
            Procesa_grid()
        End If
    End Sub

    Private Sub grdCli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCli.Click

        If grdCli.CurrentRowIndex <> -1 AndAlso davCli.Count > 0 Then
            grdCli.Select(grdCli.CurrentRowIndex)
        End If

    End Sub

    Private Sub grdCli_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCli.DoubleClick
        ' Nothing happens on an empty view or with no current row. Otherwise the row's key is
        ' returned and the form closes as a selection.
        If grdCli.CurrentRowIndex = -1 OrElse davCli.Count = 0 Then
        Else
            '   Asigna el renglo que recibió foco
            Asigna_Campos()
            bolClose = True
            Me.Close()
        End If
    End Sub

    Private Sub smsConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smsConGpo.Click
        '   Consulta de grupo
        Dim frmConGpo As New frmMail_ConGpo
        frmConGpo.ShowDialog()

        ' The group lookup form leaves modClaveGpo empty when nothing was picked. A picked code is
        ' written to txtGpo, and its TextChanged handler validates it and refilters.
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
    End Sub

    Private Sub Asigna_Campos()
        ' The grid displays davCli itself, so the grid's current index addresses the same row of
        ' the view under any filter or column sort.
        modClaveEmp = davCli.Item(grdCli.CurrentRowIndex)("aCve").ToString.Trim
    End Sub

    Private Sub Procesa_grid()

        ' Unbound while the filter changes: under Mono a grid bound to a view that a filter emptied
        ' keeps row 0 as current (and throws) when later filters bring rows back.
        grdCli.DataSource = Nothing
        '   Ejecuta query
        Ejecuta_Proceso()

        '   Para el grid de la izqierda
        grdCli.DataSource = davCli
        ' CurrentRowIndex is -1 when the filter leaves no rows (Mono keeps 0: the count tells), and
        ' Select would then fail.
        If grdCli.CurrentRowIndex <> -1 AndAlso davCli.Count > 0 Then
            grdCli.Select(grdCli.CurrentRowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Builds a DataView filter from the non-empty boxes only. For example, name "ana" and group
    ''' "007" give "(aNom LIKE 'ana*') AND (aGpo = '007')".
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        ' The trailing "*" makes this a prefix match on aNom. Because Cargar_Vista rewrote aNom as
        ' first name plus both surnames, typing a first name and part of a surname still matches.
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"

        strFiltro = ""

        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If
  
        davCli.RowFilter = strFiltro

        lblTotCli.Text = davCli.Count.ToString

        ' The filter text is also published in modStrFiltro for use outside this form.
        modStrFiltro = strFiltro

     End Sub

    Private Sub Exhibe_grid()
        '   Filtran los clientes
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDNom
            cnnBDOpe.Open()
            ' aNomCom and aCC are constant "-" placeholder columns. aNom is later overwritten with
            ' the full name by Cargar_Vista.
            strCli = "SELECT NomEmp_Cve AS aCve, NomEmp_Gpo AS aGpo, NomEmp_Nom AS aNom, " & _
                       "NomEmp_ApePat AS aApePat, NomEmp_ApeMat AS aApeMat, '-' AS aNomCom, " & _
                       "NomEmp_Rfc AS aRfc, NomEmp_Ema AS aEma, '-' AS aCC " & _
                       "FROM NomEmp ORDER BY aCve"


            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDOpe)

            dasCli = New DataSet
            dapCli.Fill(dasCli, "tblCli")

            '   Guarda el datatable global
            datCli = dasCli.Tables("tblCli")
            ' The loaded table is also shared through mDatTab.
            mDatTab = datCli

            If dasCli IsNot Nothing Then
                davCli = New DataView
                ' davCli is the table's DefaultView, so RowFilter and grid sorting act on this
                ' same table for the life of the form.
                davCli = dasCli.Tables("tblCli").DefaultView
                ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
                davCli.AllowNew = False
                grdCli.DataSource = davCli

                If grdCli.CurrentRowIndex <> -1 AndAlso davCli.Count > 0 Then
                    grdCli.CurrentRowIndex = 0
                    grdCli.Select(0)
                End If
            End If
            
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCli.Dispose()
            dasCli.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        ' Runs even after a load error; with no rows the loop body never executes.
        Cargar_Vista()

        lblTotCli.Text = davCli.Count.ToString

    End Sub

    ''' <summary>
    ''' Rewrites aNom in every row as "first paternal maternal". For example, Ana, Pérez, López
    ''' becomes "Ana Pérez López". A null part fails its Trim and is replaced by "", leaving its
    ''' separator space in place.
    ''' </summary>
    Private Sub Cargar_Vista()
        For intI As Integer = 0 To davCli.Count - 1
            grdCli.CurrentRowIndex = intI
            Try
                strNomEmp = davCli.Item(grdCli.CurrentRowIndex)("aNom").Trim
            Catch ex As Exception
                strNomEmp = ""
            End Try
            Try
                strApePat = davCli.Item(grdCli.CurrentRowIndex)("aApePat").Trim
            Catch ex As Exception
                strApePat = ""
            End Try
            Try
                strApeMat = davCli.Item(grdCli.CurrentRowIndex)("aApeMat").Trim
            Catch ex As Exception
                strApeMat = ""
            End Try
            strNombre = strNomEmp & " " & strApePat & " " & strApeMat
            davCli.Item(grdCli.CurrentRowIndex)("aNom") = strNombre
        Next

        ' Only moves the grid's current row through each row in turn, ending on the last one when
        ' rows exist.
        For intI As Integer = 0 To davCli.Count - 1
            grdCli.CurrentRowIndex = intI
        Next

    End Sub

    Private Sub Leer_Gpo()
        bolExisteGpo = False
        Try
            ' Groups are read through modstrcnnBDOpe, a different connection string from the one
            ' the employees are loaded with.
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            ' An empty code is sent as DBNull, which the equality test never matches, so
            ' bolExisteGpo stays False.
            cmdGpo.Parameters.AddWithValue("@Clave", IIf(txtGpo.Text.Trim = "", DBNull.Value, txtGpo.Text.Trim))
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                Try
                    darGpo.Read()
                    ' The description is taken from the second column of the row. A null or
                    ' non-text value leaves it empty, but the group still counts as existing.
                    strGpoDes = darGpo.GetString(1).Trim
                Catch ex As Exception
                    strGpoDes = ""
                End Try
                bolExisteGpo = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then
                darGpo.Close()
            End If
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_Filtros()
        txtGpo.Text = ""
        txtNombre.Text = ""
    End Sub

    Private Sub Carga_ParametrosImagenes()

        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
        modSierraNet = modPathImag & "\SierraNet.png"

    End Sub
    ''' <summary>
    ''' Turns text into a quoted filter literal, doubling single quotes: O'Neil becomes 'O''Neil'.
    ''' Blank or all-space input gives the bare word NULL instead.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        '   Prepara un string para queries
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If

    End Function
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCli, "Doble click en registro para insertar" & Chr(13) & _
                                    "Click en columna para ordenar")

    End Sub

End Class
