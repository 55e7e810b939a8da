' Shows one day's sales by company from module-level data. Loading sets up the logo and filters,
' then rebuilds the PLU view, its totals, the grid, payments and totals in a fixed order. Typing a
' location repeats that rebuild with a location filter. Toolbar button 2 copies the PLU rows and
' running totals into module variables, opens frmImp as a dialog and logs the action.
' Double-clicking a row stores its key, description and URL in module fields and closes the form,
' so all state passes through shared module variables.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Partial Public Class frmMan_ConsultarVtasEmp
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Private Sub frmCnt_ConsultaLoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveDep = ""

        ' bLoad stays True while filters are set so that txtLoc_TextChanged ignores the text
        ' changes this causes and does not run a second rebuild.
        bLoad = True
        Inicializar_filtros()
        bLoad = False

        Exhibe_Plu2()
        Calcular_TotalesPlu2()

        Exhibe_grid()
        Cargar_Grid()

        Exhibe_Pagos()
        Exhibe_Totales()

        Tool_tips()
        modStrSort = ""
        ' This needs grdPlu to have at least one table style; item 0 is the one whose sorting is
        ' switched on below.
        Dg = CType(grdPlu.TableStyles.Item(0), DataGridTableStyle)
        ' Only report 27 sets the caption, column sorting and Exhibe_Tipos; any other modRep keeps
        ' the designer defaults.
        Select Case modRep
            Case 27
                Me.Text = "Sistema Auditoria de Ventas - Consultar Ventas por Empresa    " & modNumLoc.Trim & " " & modNomLoc.Trim
                Dg.AllowSorting = True
                Exhibe_Tipos()
        End Select
        lblVta.Text = modDatVenta.ToShortDateString
        txtLoc.Focus()
    End Sub


    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are matched by position in the toolbar, and only the button at index 2 acts
        ' here.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' Mid is 1-based, so this tests the fifth flag character; a string shorter
                    ' than five characters gives "" and takes the set-0 company data.
                    If Mid(modVecAvt, 5, 1) = "1" Then
                        modEmp2 = modEmp1.Trim
                        modDom2 = modDom1.Trim
                        modCol2 = modCol1.Trim
                        modCiu2 = modCiu1.Trim
                        modRfc2 = modRfc1.Trim
                    Else
                        modEmp2 = modEmp0.Trim
                        modDom2 = modDom0.Trim
                        modCol2 = modCol0.Trim
                        modCiu2 = modCiu0.Trim
                        modRfc2 = modRfc0.Trim
                    End If

                    ' Slots 1 to 8 are cleared first so that fewer rows than last time leave no
                    ' stale entries behind.
                    For intI = 1 To 8
                        modPlu(intI) = ""
                        modNomPlu(intI) = ""
                        modDecPorcVta(intI) = 0
                        modDecVta(intI) = 0
                        modIntCant(intI) = 0
                        modDecCort(intI) = 0
                        modDecPorcCort(intI) = 0
                        modDecVtaNeta(intI) = 0
                    Next

                    ' The count comes from the view davPlu, but rows are read by position from the
                    ' table tabPlu, so they follow table order rather than the view's sort.
                    For intI = 0 To davPlu.Count - 1
                        Try
                            dr1 = dasPlu.Tables("tabPlu").Rows(intI)
                            ' Each field has its own Try, so a missing column or a null that
                            ' cannot be converted sets that slot to "" or 0 and leaves the other
                            ' fields alone.
                            Try
                                modPlu(intI + 1) = dr1("aCve")
                            Catch ex As Exception
                                modPlu(intI + 1) = ""
                            End Try
                            Try
                                modNomPlu(intI + 1) = dr1("aNom")
                            Catch ex As Exception
                                modNomPlu(intI + 1) = ""
                            End Try
                            Try
                                modDecPorcVta(intI + 1) = dr1("aPor")
                            Catch ex As Exception
                                modDecPorcVta(intI + 1) = 0
                            End Try
                            Try
                                modDecVta(intI + 1) = dr1("aImp")
                            Catch ex As Exception
                                modDecVta(intI + 1) = 0
                            End Try
                            Try
                                modIntCant(intI + 1) = dr1("aCan")
                            Catch ex As Exception
                                modIntCant(intI + 1) = 0
                            End Try
                            Try
                                modDecCort(intI + 1) = dr1("aAju")
                            Catch ex As Exception
                                modDecCort(intI + 1) = 0
                            End Try
                            Try
                                modDecPorcCort(intI + 1) = dr1("aPaj")
                            Catch ex As Exception
                                modDecPorcCort(intI + 1) = 0
                            End Try
                            Try
                                modDecVtaNeta(intI + 1) = dr1("aTot")
                            Catch ex As Exception
                                modDecVtaNeta(intI + 1) = 0
                            End Try
                        Catch ex As Exception
                        End Try
                    Next
                    modDecTotVta = decTotVta
                    modDecTotIva = decTotIva
                    modDecTotVenta = decTotVtaIva
                    modDecTotAju = decTotAju
                    modDecPorAju = decPor
                    ' Net sales are gross minus adjustments; for example, 1000 minus 50 gives 950.
                    modDecVtaNet = decTotVta - decTotAju
                    modDecCobrado = decTotCob
                    modDecCambio = decTotCamb
                    modDecPropina = decTotProp
                    modDecCobradoNeto = decCobNeto
                    modDecComprobado = decTotComp
                    mod91 = dec91
                    mod92 = dec92
                    modDepositos = decDep
                    mod93 = dec93
                    mod97 = dec97
                    mod98 = dec98
                    mod99 = dec99
                    modDocumentos = decTotDoc
                    modDecVentaNeta = decSubVenta
                    modDecVentaIva = decIvaVenta
                    modDecVentaTotal = decTotVenta
                    modDecVentas = decVtaTot
                    modDecAbierto = decAbi
                    modCli = intCli
                    modPrmCli = decPrmCli
                    modCanc = decCanc
                    modDataView = davPag
                    modFecha = modDatVenta.ToShortDateString
                    modLoca = txtLoc.Text
                    ' The prefix is added only when a location was typed; for example, "12"
                    ' becomes "Loc: 12" and an empty box stays empty.
                    If modLoca <> "" Then modLoca = "Loc: " & modLoca
                    ' frmImp is modal, so the security entry below is written only after that
                    ' dialog closes.
                    frmImp.ShowDialog()
                    strTipo = "R"
                    Select Case modRep
                        Case 27
                            strActividad = "Reporte: Ventas por Empresa del " & modDatVenta.ToShortDateString
                    End Select
                    ' An error anywhere in this block is swallowed by the outer Catch, and the
                    ' cursor is still reset below.
                    Registra_seguridad()
                Catch ex As Exception
                End Try
                Cursor.Current = Cursors.Default
        End Select

    End Sub

    Private Sub txtLoc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLoc.TextChanged
        If bLoad = False Then
            Cursor.Current = Cursors.WaitCursor
            ' The filter is rebuilt on every keystroke, and the full rebuild chain below runs each
            ' time in the same order as in Load.
            strFilLoc = "(aLoc = " & PreparaStr(txtLoc.Text) & ")"
            Exhibe_Plu2()
            Calcular_TotalesPlu2()

            Exhibe_grid()
            Cargar_Grid()

            Exhibe_Pagos()
            Exhibe_Totales()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub grdPlu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPlu.Click, grdPlu.CurrentCellChanged
        ' CurrentRowIndex is -1 when the grid has no current row (Mono keeps 0 on an empty view), so
        ' the whole-row selection is skipped.
        If grdPlu.CurrentRowIndex <> -1 AndAlso davPlu.Count > 0 Then grdPlu.Select(grdPlu.CurrentRowIndex)
    End Sub

    Private Sub grdPlu_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick
        ' The check on both the row index and the view count keeps Asigna_campos from indexing an
        ' empty view.
        If grdPlu.CurrentRowIndex <> -1 AndAlso davPlu.Count > 0 Then
            With Me
                ' The fields are set before Close so that the caller can read the chosen row once
                ' the form is gone.
                Asigna_campos()
                .Close()
            End With
        End If
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdPlu.DataSource = davPlu
        ' After rebinding, the first row is selected only when the grid reports a current row.
        If grdPlu.CurrentRowIndex <> -1 Then grdPlu.Select(0)
    End Sub

    Private Sub Ejecuta_Proceso()
    End Sub

    Private Sub Inactivar_campos()
        grdPlu.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes the view, so this follows the user's sort; a null field becomes
        ' "" through ToString.
        modClavePlu = davPlu.Item(grdPlu.CurrentRowIndex)("aCve").ToString.Trim
        modNombrePlu = davPlu.Item(grdPlu.CurrentRowIndex)("aDes").ToString.Trim
        modUrl = davPlu.Item(grdPlu.CurrentRowIndex)("aUrl").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ' Chr(13) splits the tooltip into two lines.
        ToolTip1.SetToolTip(Me.grdPlu, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

End Class
