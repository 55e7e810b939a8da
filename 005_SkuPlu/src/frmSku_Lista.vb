' Shows one of three row sets in a read-only grid and lets the user reshape it by grouping by PLU
' or dropping rows with an empty PLU, then export it to CSV. The set is picked by a number read
' from frmSku_MenuPrincipal when the form loads. Every data change follows the same steps: clear
' DataSource, run formatoDGV, bind the new table, run formatoDGV again, then refresh the row count
' label. Both check boxes act on whatever table is bound at that moment, so their effects stack.
' Unchecking either one rebinds the full source table for intList.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient

Public Class frmSku_Lista
    Dim dtList01 As New DataTable
    Dim dtList02 As New DataTable
    Dim dtList03 As New DataTable
    ''' <summary>
    ''' Holds the list number captured at load. The check box handlers reuse it to rebind the source
    ''' table, and it also builds the title and the export file name. Any value other than 1, 2 or 3
    ''' leaves the grid unbound.
    ''' </summary>
    Dim intList

#Region "Form Main Methods"
    'Load
    Private Sub FrmList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intList = frmSku_MenuPrincipal.mIntDt
        ' The number is padded to two digits, so list 3 gives "Listado 03".
        Me.Text = "Listado " & intList.ToString.PadLeft(2, "0"c)
        ' Clearing first and formatting an unbound grid applies the grid-wide settings before any
        ' columns exist.
        DataGridView1.DataSource = Nothing
        formatoDGV()
        Select Case intList
            Case 1
                DataGridView1.DataSource = frmSku_MenuPrincipal.dtSKUDec
            Case 2
                DataGridView1.DataSource = dtPOSBPlus
            Case 3
                DataGridView1.DataSource = frmSku_MenuPrincipal.dtResult
        End Select
        formatoDGV()
        ' formatoDGV has turned off the new-row line, so the count is data rows only; 1234 rows
        ' show as "1,234".
        LblCount.Text = DataGridView1.Rows.Count.ToString("#,##0")
    End Sub

#End Region

#Region "Methods DataGridView"
    'Format DataGridView
    Public Sub formatoDGV()
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.AllowUserToResizeColumns = True
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        Me.DataGridView1.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        Me.DataGridView1.AdvancedCellBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
        Me.DataGridView1.AdvancedCellBorderStyle.Top = DataGridViewAdvancedCellBorderStyle.None
        Me.DataGridView1.RowTemplate.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 16
        Me.DataGridView1.RowTemplate.Resizable = DataGridViewTriState.False
        Me.DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.DataGridView1.ColumnHeadersHeight = 20
        Me.DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.ColumnHeadersVisible = True
        Me.DataGridView1.RowHeadersVisible = False
        Dim FilaD As New DataGridViewCellStyle
        FilaD.BackColor = System.Drawing.Color.GreenYellow
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = FilaD

        ' Every column setting is guarded by Contains because the source, grouped and cleaned
        ' tables have different column sets, and a missing name would otherwise throw.
        If Me.DataGridView1.Columns.Contains("UPC") Then
            Me.DataGridView1.Columns("UPC").Width = 90
        End If
        If Me.DataGridView1.Columns.Contains("Nombre Largo") Then
            Me.DataGridView1.Columns("Nombre Largo").Width = 165
        End If
        If Me.DataGridView1.Columns.Contains("Nombre Corto") Then
            Me.DataGridView1.Columns("Nombre Corto").Width = 95
        End If
        If Me.DataGridView1.Columns.Contains("PLU") Then
            Me.DataGridView1.Columns("PLU").Width = 60
        End If
        If Me.DataGridView1.Columns.Contains("Precio") Then
            Me.DataGridView1.Columns("Precio").Width = 70
        End If
        If Me.DataGridView1.Columns.Contains("UPC Alterno") Then
            Me.DataGridView1.Columns("UPC Alterno").Width = 90
        End If
        If Me.DataGridView1.Columns.Contains("TablaIVA") Then
            Me.DataGridView1.Columns("TablaIVA").Width = 20
        End If
        If Me.DataGridView1.Columns.Contains("Short") Then
            Me.DataGridView1.Columns("Short").Width = 95
        End If
        If Me.DataGridView1.Columns.Contains("Long") Then
            Me.DataGridView1.Columns("Long").Width = 165
        End If
        If Me.DataGridView1.Columns.Contains("Price1") Then
            Me.DataGridView1.Columns("Price1").Width = 70
        End If
        If Me.DataGridView1.Columns.Contains("Tax") Then
            Me.DataGridView1.Columns("Tax").Width = 20
        End If

        If Me.DataGridView1.Columns.Contains("Precio") Then
            Me.DataGridView1.Columns("Precio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        If Me.DataGridView1.Columns.Contains("UPC") Then
            Me.DataGridView1.Columns("UPC").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        If Me.DataGridView1.Columns.Contains("UPC Alterno") Then
            Me.DataGridView1.Columns("UPC Alterno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        If Me.DataGridView1.Columns.Contains("Price1") Then
            Me.DataGridView1.Columns("Price1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        If Me.DataGridView1.Columns.Contains("Tax") Then
            Me.DataGridView1.Columns("Tax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        If Me.DataGridView1.Columns.Contains("UPC") Then
            Me.DataGridView1.Columns("UPC").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        If Me.DataGridView1.Columns.Contains("UPC Alterno") Then
            Me.DataGridView1.Columns("UPC Alterno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        ' With N3, a price of 1234.5 displays as "1,234.500"; Price1 below uses N2 and shows
        ' "1,234.50".
        If Me.DataGridView1.Columns.Contains("Precio") Then
            Me.DataGridView1.Columns("Precio").DefaultCellStyle.Format = "N3"
        End If

        If Me.DataGridView1.Columns.Contains("Price1") Then
            Me.DataGridView1.Columns("Price1").DefaultCellStyle.Format = "N2"
        End If

        ' Hidden columns stay in the bound DataTable, so they still reach the CSV export.
        If Me.DataGridView1.Columns.Contains("Price2") Then
            Me.DataGridView1.Columns("Price2").Visible = False
        End If

        If Me.DataGridView1.Columns.Contains("Price3") Then
            Me.DataGridView1.Columns("Price3").Visible = False
        End If

        If Me.DataGridView1.Columns.Contains("Price4") Then
            Me.DataGridView1.Columns("Price4").Visible = False
        End If


        If Me.DataGridView1.Columns.Contains("Class") Then
            Me.DataGridView1.Columns("Class").Visible = False
        End If

        If Me.DataGridView1.Columns.Contains("Call") Then
            Me.DataGridView1.Columns("Call").Visible = False
        End If

        If Me.DataGridView1.Columns.Contains("Dept") Then
            Me.DataGridView1.Columns("Dept").Visible = False
        End If

        If Me.DataGridView1.Columns.Contains("Q") Then
            Me.DataGridView1.Columns("Q").Visible = False
        End If

    End Sub

    'List by PLU
    Public Sub ListaxPLU()
        ' Runs only while ChkPlus is checked and groups whatever table is currently bound, which
        ' may already be the blank-cleaned one.
        If ChkPlus.Checked Then
            Dim Dt1 As New DataTable
            Dt1 = TryCast(DataGridView1.DataSource, DataTable)
            Dim Dt2 As New DataTable
            Dt2.Columns.Add("PLU", GetType(String))
            Dt2.Columns.Add("Q", GetType(Integer))

            ' The table returned by GroupBy replaces Dt2, so the two columns added above do not
            ' carry over.
            Dt2 = GroupBy("PLU", "Q", Dt1)
            If Dt2.Rows.Count > 0 Then
                ' Sorting is skipped on an empty result. ToTable copies the rows in view order, so
                ' the bound table itself is sorted rather than only its view.
                Dt2.DefaultView.Sort = "PLU ASC"
                Dt2 = Dt2.DefaultView.ToTable
            End If

            DataGridView1.DataSource = Nothing
            formatoDGV()

            DataGridView1.DataSource = Dt2
            formatoDGV()

            LblCount.Text = DataGridView1.Rows.Count.ToString("#,##0")
        End If
    End Sub

    'Checked Change
    Private Sub ChkPlus_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkPlus.CheckedChanged
        ' Checking groups the current rows. Unchecking rebinds the full source by intList, which
        ' also drops any blank-PLU cleaning even if ChkPlusBlank is still checked.
        If ChkPlus.Checked = True Then
            ListaxPLU()
        Else
            DataGridView1.DataSource = Nothing
            formatoDGV()
            Select Case intList
                Case 1
                    DataGridView1.DataSource = frmSku_MenuPrincipal.dtSKUDec
                Case 2
                    DataGridView1.DataSource = dtPOSBPlus
                Case 3
                    DataGridView1.DataSource = frmSku_MenuPrincipal.dtResult
            End Select
            formatoDGV()
            LblCount.Text = DataGridView1.Rows.Count.ToString("#,##0")
        End If
    End Sub

    'Checked Change
    Private Sub ChkPlusBlank_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkPlusBlank.CheckedChanged
        ' Mirrors the ChkPlus handler. Unchecking rebinds the full source and undoes any PLU
        ' grouping that was applied.
        If ChkPlusBlank.Checked = True Then
            CleanPlus()
        Else

            DataGridView1.DataSource = Nothing
            formatoDGV()
            Select Case intList
                Case 1
                    DataGridView1.DataSource = frmSku_MenuPrincipal.dtSKUDec
                Case 2
                    DataGridView1.DataSource = dtPOSBPlus
                Case 3
                    DataGridView1.DataSource = frmSku_MenuPrincipal.dtResult
            End Select
            formatoDGV()
            LblCount.Text = DataGridView1.Rows.Count.ToString("#,##0")

        End If
    End Sub

    'Clean Blank Plu
    Public Sub CleanPlus()
        Dim Dt1 As DataTable
        Dim Dt2 As New DataTable
        Dt1 = New DataTable
        ' Filters the currently bound table, so it works the same on a source list or a grouped
        ' result.
        Dt1 = TryCast(DataGridView1.DataSource, DataTable)

        ' Keeps the rows whose PLU compares as not equal to an empty string; rows with an empty
        ' PLU are dropped.
        Dim Drq As DataRow() = Dt1.Select("PLU not like ''")

        ' CopyToDataTable throws on an empty row array, so it is only called when something
        ' matched. Otherwise the grid is bound to an empty, column-less table and the count shows
        ' 0.
        If Drq.Length > 0 Then
            Dt2 = Drq.CopyToDataTable
        End If

        DataGridView1.DataSource = Nothing
        formatoDGV()

        DataGridView1.DataSource = Dt2
        formatoDGV()

        LblCount.Text = DataGridView1.Rows.Count.ToString("#,##0")

    End Sub

    'Button to export
    Private Sub BtnExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExp.Click
        Dim Dt1 As New DataTable
        Dt1 = TryCast(DataGridView1.DataSource, DataTable)
        ' Exports whatever is bound now, so grouping or cleaning carries into the file, and hidden
        ' columns are included. For list 2 the file is C:\Pos\SKUvPLU 02.csv, with comma as the
        ' delimiter.
        DataTable_To_TextExcel(Dt1, "C:\Pos\SKUvPLU " & intList.ToString.PadLeft(2, "0"c) & ".csv", True, ","c)

    End Sub
#End Region

End Class
