' Declares the controls and private working fields of a Windows Forms form built as a partial
' class, so these declarations merge at compile time with every other part of the same class. The
' controls are Friend and WithEvents: code in the assembly can reach them, and methods with
' Handles clauses can respond to their events. The private fields are SQL Server data readers,
' strings, data rows, counters, flags and Decimal amounts. Because they are class-level fields,
' each one keeps its value across method calls on the same form instance, and one method can leave
' a value that another method later reads.
Imports System.Data.SqlClient
Imports System.Management
Imports System.Drawing.Printing


Partial Public Class frmMan_ConsultarVtasEmp
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "

    ''' <summary>
    ''' Reassigning a WithEvents field to a new control moves any Handles-clause bindings from the
    ''' old instance to the new one, and setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' This field is Private and has no WithEvents, so no Handles clause can bind to it, and it
    ''' stays Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A DataGridTableStyle applies to a DataGrid only when it is in that grid's GridTableStyles
    ''' and its MappingName matches the bound table's name; otherwise the grid shows its default
    ''' columns.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescD As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Url As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' This is the legacy System.Windows.Forms.DataGrid, so its columns are styled through table
    ''' styles, not through DataGridView column objects.
    ''' </summary>
    Friend WithEvents grdPlu As System.Windows.Forms.DataGrid
    Friend WithEvents ClaveP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cant As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Import As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Porc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblImp As System.Windows.Forms.Label
    Friend WithEvents lblVta As System.Windows.Forms.Label
    Friend WithEvents Ajustes As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblAju As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPor As System.Windows.Forms.Label
    Friend WithEvents PorAju As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents grdPag As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents lblProp As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' This second table style follows the same MappingName rule; two styles in one grid's
    ''' collection cannot share a MappingName.
    ''' </summary>
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents PluP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImpP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CanP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblTotVta As System.Windows.Forms.Label
    Friend WithEvents lblCobNet As System.Windows.Forms.Label
    Friend WithEvents lblAbierto As System.Windows.Forms.Label
    Friend WithEvents lblVentas As System.Windows.Forms.Label
    Friend WithEvents lblComprobado As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblCamb As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    'Privadas
    Private DarLoc As SqlClient.SqlDataReader
    Private strLoc As String
    Private strPlu As String
    Private strPlu2 As String
    Private strTip As String
    Private strPag As String
    Private strTot As String
    Private strIva As String
    Private darAvt As SqlClient.SqlDataReader
    Private strAvt As String
    Private strCdx As String
    Private strAju As String
    Private strCta As String
    Private darMro As SqlClient.SqlDataReader
    Private strMro As String
    Private darHor As SqlClient.SqlDataReader
    Private strHor As String
    Private darHrs As SqlClient.SqlDataReader
    Private strHrs As String
    ''' <summary>
    ''' These DataRow fields start as Nothing, so reading a column through one before it is assigned
    ''' raises NullReferenceException.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private dr3 As DataRow
    Private dr4 As DataRow
    Private dr5 As DataRow
    Private dr6 As DataRow
    Private dr7 As DataRow
    ''' <summary>
    ''' Boolean fields start False and Integer fields start at 0, so a loop or test that reads them
    ''' before assignment sees those values.
    ''' </summary>
    Private bolExisteRegistro As Boolean
    Private bolSsl As Boolean
    Private intI As Integer
    Private intJ As Integer
    Private intR As Integer
    Private intMax As Integer
    Private intReg As Integer
    Private intK As Integer
    Private intLinea As Integer
    Private intSsl As Integer
    Private strFiltro As String
    Private strFilNombre As String
    Private strClave As String
    Private strClaveX As String
    Private strLinea As String
    Private strNombre As String
    Private strPlu94 As String
    Private strPtr As String
    Private strCve As String
    Private strPath As String
    Private strNomMro As String
    Private strNomHor As String
    Private strPrm As String
    Private strVecSup As String
    Private strFilLoc As String
    ''' <summary>
    ''' Decimal arithmetic is exact in base ten, so 0.1D + 0.2D equals 0.3D exactly, where Double
    ''' gives 0.30000000000000004. Each of these amounts starts at 0 and keeps whatever was last
    ''' stored until it is reset.
    ''' </summary>
    Private decTotVta As Decimal
    Private decTot As Decimal
    Private decPorc As Decimal
    Private decImpCat As Decimal 'Declaramos el importe de las Cuentas por Cobrar        
    Private decImpCta As Decimal
    Private decAjuCta As Decimal
    Private decTotAju As Decimal
    Private decAju As Decimal
    Private decPorAju As Decimal
    Private decTotCta As Decimal
    Private decPor As Decimal
    Private decTotCob As Decimal
    Private decTotProp As Decimal
    Private decTotCamb As Decimal
    Private decCobNeto As Decimal
    Private decVtaTot As Decimal
    Private decTotComp As Decimal
    Private decAbi As Decimal
    Private decTotVtaIva As Decimal
    ''' <summary>
    ''' These nine fields with numeric suffixes are separate Decimal fields, not an array, so each
    ''' must be read or reset by its own name.
    ''' </summary>
    Private dec91 As Decimal
    Private dec92 As Decimal
    Private dec93 As Decimal
    Private dec94 As Decimal
    Private dec95 As Decimal
    Private dec96 As Decimal
    Private dec97 As Decimal
    Private dec98 As Decimal
    Private dec99 As Decimal
    Private decDep As Decimal
    Private decVtaNeta As Decimal
    Private decTotIva As Decimal
    Private decSubVenta As Decimal
    Private decIvaVenta As Decimal
    Private decTotVenta As Decimal
    Private decTotDoc As Decimal
    Private decPrmCli As Decimal
    Private decCanc As Decimal
    Private decTotalVenta As Decimal
    Private decVta As Decimal
    Private decCort As Decimal
    Private decTotVtaAnt As Decimal
    Private decVentaTotal As Decimal
    Private decCobNet As Decimal
    Private decTotEntSalEfe As Decimal
    Private decTotComprobado As Decimal
    Private decTotClaCon As Decimal
    Private decTotCor As Decimal
    Private intCli As Integer
    ''' <summary>
    ''' This table style is separate from the two WithEvents styles above, and it has no WithEvents,
    ''' so no Handles clause can bind to its events.
    ''' </summary>
    Private Dg As DataGridTableStyle
    Private bolInter As Boolean
    Private strMensaje As String
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. String.IsNullOrEmpty treats both the
    ''' same, but calling an instance method such as Trim on an unassigned field raises
    ''' NullReferenceException.
    ''' </summary>
    Private strEmail As String
    Private strEmailX As String

#End Region

End Class
