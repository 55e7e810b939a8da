Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

''' <summary>
''' Consultar Formas de Pago: lista de BDAvt; doble click regresa la clave y el nombre en modClavePlu y modNombrePlu.
''' </summary>
Public Class frmCon_FormasPago
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents grdCon As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    ''' <summary>
    ''' Opened and closed only inside the Load handler; the grid then works from the in-memory
    ''' DataSet.
    ''' </summary>
    Private cnnBDAvt As New SqlConnection
    Private dapCon As New SqlDataAdapter
    Private dasCon As New DataSet
    ''' <summary>
    ''' Starts as an unbound view. Load replaces it with the default view of the filled table, which
    ''' the filter and the double click both read.
    ''' </summary>
    Private davCon As New DataView
    Private strCon As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grdCon = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Clave = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.Nombre = New TorvoVo.DataGridTextBoxColumnNoActiveCell
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.grdCon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.Text = "Nombre"
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(72, 8)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(240, 20)
        Me.txtNombre.TabIndex = 0
        '
        'grdCon
        '
        Me.grdCon.CaptionText = "CONSULTAR FORMAS DE PAGO"
        Me.grdCon.DataMember = ""
        Me.grdCon.Location = New System.Drawing.Point(8, 36)
        Me.grdCon.Name = "grdCon"
        Me.grdCon.ReadOnly = True
        Me.grdCon.Size = New System.Drawing.Size(384, 300)
        Me.grdCon.TabIndex = 1
        Me.grdCon.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCon
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Nombre})
        Me.DataGridTableStyle1.MappingName = "tabCat"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Clave
        '
        Me.Clave.HeaderText = "Plu"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.Width = 80
        '
        'Nombre
        '
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.MappingName = "aDes"
        Me.Nombre.NullText = ""
        Me.Nombre.Width = 250
        '
        'frmCon_FormasPago
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(400, 344)
        Me.Controls.Add(Me.grdCon)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCon_FormasPago"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Ventas - Consultar Formas de Pago"
        CType(Me.grdCon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' The query comes from the overridable Sql_Consulta, and the table is named after
    ''' DataGridTableStyle1.MappingName. That makes the grid style bind to it: "tabCat" here,
    ''' "tabCli" as set by frmCon_Clientes. If the table name and the MappingName differ, the column
    ''' styles are not applied.
    ''' </summary>
    Private Sub frmCon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cnnBDAvt.ConnectionString = modstrcnnBDAvt
            cnnBDAvt.Open()
            strCon = Sql_Consulta()
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDAvt)
            dasCon = New DataSet
            dapCon.Fill(dasCon, DataGridTableStyle1.MappingName)
            davCon = dasCon.Tables(DataGridTableStyle1.MappingName).DefaultView
            ' Read-only grid: no new row, else Mono's DataGrid edits row 0 of an empty view and throws.
            davCon.AllowNew = False
            grdCon.DataSource = davCon
        Catch exc As Exception
            ' Any load error is only shown and the grid stays empty; the Finally below closes the
            ' connection in either case.
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCon.Dispose()
            cnnBDAvt.Close()
            cnnBDAvt.Dispose()
        End Try
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Unbound while the filter changes: under Mono a grid bound to a view that a filter emptied
        ' keeps row 0 as current when later filters bring rows back.
        grdCon.DataSource = Nothing
        ' The text is first escaped for LIKE, then its single quotes are doubled, and it is
        ' wrapped in % so it matches anywhere in the name. For example O'Hara gives aDes LIKE
        ' '%O''Hara%'. An empty box gives '%%', which lists every row with a name.
        davCon.RowFilter = "aDes LIKE '%" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "%'"
        grdCon.DataSource = davCon
    End Sub

    Private Sub grdCon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCon.DoubleClick
        ' The index is checked against the view's count because a filter may have left fewer rows
        ' than the grid's last position.
        If grdCon.CurrentRowIndex <> -1 AndAlso grdCon.CurrentRowIndex < davCon.Count Then
            ' Both values are trimmed before being passed on. The form closes only when a valid
            ' row was chosen, so a double click on an empty area leaves the caller's key empty.
            Asigna_Clave(davCon.Item(grdCon.CurrentRowIndex)("aCve").ToString.Trim, davCon.Item(grdCon.CurrentRowIndex)("aDes").ToString.Trim)
            Close()
        End If
    End Sub

    ''' <summary>La consulta de la lista (frmCon_Clientes da la suya).</summary>
    Protected Overridable Function Sql_Consulta() As String
        ' Only PLUs whose first character is '9' are listed.
        Return "SELECT AvtCat_Plu AS aCve, AvtCat_Noc AS aDes FROM AvtCat WHERE SUBSTRING(AvtCat_Plu, 1, 1) = '9' ORDER BY AvtCat_Plu"
    End Function

    ''' <summary>Regresa la clave y el nombre elegidos a quien abrió la consulta.</summary>
    Protected Overridable Sub Asigna_Clave(ByVal strClave As String, ByVal strNombre As String)
        ' Callers clear modClavePlu before showing the form, so it stays empty when the user
        ' closes without choosing.
        modClavePlu = strClave
        modNombrePlu = strNombre
    End Sub

End Class
