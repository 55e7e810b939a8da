' Declares the state of a Windows Forms form: toolbar, labels, group boxes and three DataGrid
' controls with their table-style columns for display, plus one SqlConnection per data area and
' parallel groups of command, adapter, reader, data set, view, table and query-string fields. A
' run of loose working strings, counters, decimals and flags follows. No method appears here, so
' each field keeps its default (Nothing, False or zero, or True for bLoad) until it is assigned.
' SqlClient supplies the connection, command, adapter and reader types used unqualified below.
Imports System.Data.SqlClient
Imports System.Environment

Partial Public Class frmMan_ConsultarNota
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls are declared WithEvents so a method in this class can attach to their events with a
    ''' Handles clause, and Friend so other code in the same assembly can reach them.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ImprimirNota As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' The columns from here on share one column type from the TorvoVo namespace rather than the
    ''' standard DataGridTextBoxColumn.
    ''' </summary>
    Friend WithEvents Clave As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescD As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Url As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblVta As System.Windows.Forms.Label
    ''' <summary>
    ''' A DataGrid applies a DataGridTableStyle only when the style's MappingName matches the name
    ''' of the bound table, so renaming a table breaks the column layout silently.
    ''' </summary>
    Friend WithEvents grdCta As System.Windows.Forms.DataGrid
    Friend WithEvents Folio As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cuenta As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Hora As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Loc As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mesero As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomMesero As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Clasif As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SubTotal As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Propina As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cobrado As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cambio As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents a91 As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents a92 As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents a93 As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents a94 As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents a95 As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents a96 As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents a97 As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents a98 As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents a99 As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Abierto As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' grdPlu and grdPag are separate grids, so each can be bound to its own table without
    ''' rebinding the other.
    ''' </summary>
    Friend WithEvents grdPlu As System.Windows.Forms.DataGrid
    Friend WithEvents grdPag As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Hor As TorvoVo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pos As TorvoVo.DataGridTextBoxColumnNoActiveCell
    'Variable para Exhibir Logo
    Dim claExhibeLogo As claseExhibeLogo

    ''' <summary>
    ''' Each SqlConnection is its own field because a connection with an open SqlDataReader cannot
    ''' run another command unless multiple active result sets are enabled, so sharing one
    ''' connection would make overlapping queries fail.
    ''' </summary>
    Private cnnBDAvt As SqlConnection
    Private cnnBDEmp As SqlConnection
    Private cnnBDPlu As SqlConnection
    Private cnnBDPlu2 As SqlConnection
    Private cnnBDPag As SqlConnection
    Private cnnBDAvtCdx As SqlConnection
    Private cnnBDAvtPag As SqlConnection
    Private cnnBDAvtAju As SqlConnection
    Private cnnBDAvtCta As SqlConnection
    Private cnnBDAvtCta2 As SqlConnection
    Private cnnBDAvtMro As SqlConnection
    Private cnnBDAvtHor As SqlConnection
    Private cnnBDAvtHrs As SqlConnection

    ''' <summary>
    ''' Each data area repeats the same set of command, adapter, data set, reader, view, table and
    ''' query string. SqlDataAdapter.Fill opens a closed connection and closes it again afterwards,
    ''' but leaves an already open one open.
    ''' </summary>
    Private dapAvt As SqlDataAdapter
    Private dasAvt As DataSet
    Private darAvt As SqlDataReader
    Private cmdAvt As SqlCommand
    ''' <summary>
    ''' A DataView filters and sorts the rows of its DataTable without copying them, so changes to
    ''' the table show through the view.
    ''' </summary>
    Private davAvt As DataView
    Private datAvt As DataTable
    Private strAvt As String

    ''' <summary>
    ''' The Pagos fields are a separate group from the Pag fields below, so filling one does not
    ''' replace the other's data set or table.
    ''' </summary>
    Private cmdPagos As SqlCommand
    Private dasPagos As DataSet
    Private dapPagos As SqlDataAdapter
    Private davPagos As DataView
    Private DarPagos As SqlDataReader
    Private datPagos As DataTable
    Private strPagos As String

    Private dapEmp As SqlDataAdapter
    Private darEmp As SqlDataReader
    Private dasEmp As DataSet
    Private cmdEmp As SqlCommand
    Private strEmp As String
    Private davEmp As DataView
    Private datEmp As DataTable

    Private dapPag As SqlDataAdapter
    Private darPag As SqlDataReader
    Private dasPag As DataSet
    Private cmdPag As SqlCommand
    Private strPag As String
    Private davPag As DataView
    Private datPag As DataTable

    Private dapPlu As SqlDataAdapter
    Private dasPlu As DataSet
    Private cmdPlu As SqlCommand
    Private strPlu As String
    Private davPlu As DataView
    Private datPlu As DataTable

    ''' <summary>
    ''' A second Plu group lets two result sets be held at the same time, since a second Fill into
    ''' dasPlu would add to or overwrite its tables.
    ''' </summary>
    Private dapPlu2 As SqlDataAdapter
    Private dasPlu2 As DataSet
    Private cmdPlu2 As SqlCommand
    Private strPlu2 As String
    Private davPlu2 As DataView
    Private datPlu2 As DataTable

    Private cmdDatos As SqlCommand
    Private strDatos As String

    Private dapCdx As SqlDataAdapter
    Private dasCdx As DataSet
    Private cmdCdx As SqlCommand
    Private strCdx As String
    Private davCdx As DataView
    Private datCdx As DataTable

    Private dapAju As SqlDataAdapter
    Private dasAju As DataSet
    Private cmdAju As SqlCommand
    Private strAju As String
    Private davAju As DataView
    Private datAju As DataTable

    Private dapCta As SqlDataAdapter
    Private dasCta As DataSet
    Private cmdCta As SqlCommand
    Private strCta As String
    Private davCta As DataView
    Private datCta As DataTable

    Private dapCta2 As SqlDataAdapter
    Private dasCta2 As DataSet
    Private cmdCta2 As SqlCommand
    Private strCta2 As String
    Private davCta2 As DataView
    Private datCta2 As DataTable

    ''' <summary>
    ''' As with the other groups, the reader field shares its connection with no other command while
    ''' it is open.
    ''' </summary>
    Private dapMro As SqlDataAdapter
    Private darMro As SqlDataReader
    Private dasMro As DataSet
    Private cmdMro As SqlCommand
    Private strMro As String
    Private davMro As DataView
    Private datMro As DataTable

    Private dapHor As SqlDataAdapter
    Private darHor As SqlDataReader
    Private dasHor As DataSet
    Private cmdHor As SqlCommand
    Private strHor As String
    Private davHor As DataView
    Private datHor As DataTable

    Private dapHrs As SqlDataAdapter
    Private darHrs As SqlDataReader
    Private dasHrs As DataSet
    Private cmdHrs As SqlCommand
    Private strHrs As String
    Private davHrs As DataView
    Private datHrs As DataTable

    ''' <summary>
    ''' Class-level Dim fields are Private in Visual Basic; this one starts as Nothing until an
    ''' instance is assigned.
    ''' </summary>
    Dim frmImp As frmMan_ImpReportes

    Dim claRegSeg As claseRegistraSeguridad
    Dim strClavePrm As String

    Dim strPluToCsv As String
    Dim strOrder1 As String
    Dim strPathTrfAvt As String
    Dim strPathDocs As String

    ''' <summary>
    ''' In Visual Basic .NET one As clause types every name in the list, so all four of dr1 to dr4
    ''' are DataRow.
    ''' </summary>
    Dim dr1, dr2, dr3, dr4 As DataRow
    ''' <summary>
    ''' These Booleans start False for each new form instance until assigned.
    ''' </summary>
    Dim bolExisteRegistro As Boolean
    Dim bolExisteEmp As Boolean
    Dim bolMod As Boolean
    ''' <summary>
    ''' Every name on these lines has its own As clause, so each is Integer and starts at zero.
    ''' </summary>
    Dim intI As Integer, intJ As Integer, intR As Integer, intMax As Integer, intReg As Integer, intK As Integer
    Dim intLinea As Integer, intPlus As Integer
    Dim strFiltro As String, strFilNombre As String, strClave As String, strClaveX As String, strLinea As String, strNombre As String, strPlu94 As String
    Dim strPtr As String, strCve As String, strTem As String, strNomMro As String, strNomHor As String, strPrm As String, strNol As String, strPosCob As String, strHorCob As String, strNomPag As String, strVoid As String
    Dim strHor1 As String, strHor2 As String, strHor3 As String
    ''' <summary>
    ''' Decimal keeps base-ten fractions exact: 0.1 + 0.2 gives exactly 0.3, where Double gives
    ''' 0.30000000000000004, so sums and percentages built from these fields do not drift.
    ''' </summary>
    Dim decTotVta As Decimal, decTot As Decimal, decPorc As Decimal, decImpCat As Decimal
    Dim decImpCta As Decimal, decAjuCta As Decimal, decTotAju As Decimal, decAju As Decimal, decPorAju As Decimal, decTotCta As Decimal
    Dim decPor As Decimal, decImp As Decimal, decPag As Decimal, decIva As Decimal, decCamb As Decimal, decProp As Decimal, decVoid As Decimal
    Dim decHor1 As Decimal, decHor2 As Decimal, decMin1 As Decimal, decMin2 As Decimal, decHor3 As Decimal, decMin3 As Decimal
    ''' <summary>
    ''' These strings start as Nothing, not as an empty string, so a Length call on one before
    ''' assignment throws.
    ''' </summary>
    Dim strHorX As String, strPosX As String, strPluX As String, strNocX As String, strVodX As String, strMeoX As String, strGerX As String, strPluK As String, strDesK As String
    Dim decCanX As Decimal, decImpX As Decimal, decHrsTra As Decimal, decHtr As Decimal, decMtr As Decimal, strHtr As String, strMtr As String, strHrsTra As String
    Dim strFilLoc As String
    Dim strMsgDa As String, strRcd As String, strFue As String, strDes As String, strBKmmddaaaa As String
    ''' <summary>
    ''' Dg is a table-style variable and starts as Nothing until a style is assigned to it.
    ''' </summary>
    Dim Dg As DataGridTableStyle
    ''' <summary>
    ''' The initializer runs during construction of each form instance, so bLoad is True on every
    ''' new form until code sets it False.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' Declared without New; the form's Load creates it.
    ''' </summary>
    Dim ZipForge1 As ComponentAce.Compression.ZipForge.ZipForge
    ''' <summary>
    ''' Like the other class-level strings, these begin as Nothing.
    ''' </summary>
    Dim strZip As String, strPF As String, strPathCalc As String
    Dim strNumCli As String, strRcdA As String, strUrlSku As String, strSvrVta As String, strfechaBk As String
    Dim strDirUti As String

    ''' <summary>
    ''' With no As clause and no initializer, Respuesta is typed Object, which compiles only while
    ''' Option Strict is Off.
    ''' </summary>
    Dim Respuesta
    ''' <summary>
    ''' bolOk starts False until assigned.
    ''' </summary>
    Dim bolOk As Boolean

#End Region


End Class
