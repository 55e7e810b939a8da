' Declares the state of the chkUno Windows Forms window: its designer-created controls, a set of
' helper objects, and a large pool of form-level SQL Server connections, commands, adapters, data
' sets, views and readers, along with path strings, flags and counters shared by the form's code.
' Every field initializer runs when the form is constructed, after the base Form constructor and
' before InitializeComponent, so all these objects exist before any control is built. Dispose
' releases the designer component container and then the base form.
Imports dllActualizaSsDat.claActSsDat
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Web.Mail
Imports System.Net.Mail
Imports Microsoft
Imports Microsoft.VisualBasic
Imports System.Management
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class chkUno
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets this class handle each control's events with Handles clauses; the fields
    ''' stay Nothing until InitializeComponent assigns them.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents sbpLicenciaPc As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblTotCor As System.Windows.Forms.Label
    Friend WithEvents lblTotAdj As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picSvr As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbSvr As System.Windows.Forms.ComboBox
    Friend WithEvents txtPuerto As System.Windows.Forms.TextBox
    Friend WithEvents txtServidor As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These three fields and txtCopia use the clase_TextBoxString type from ControlTextBoxString
    ''' rather than the standard TextBox.
    ''' </summary>
    Friend WithEvents txtPsw2 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtPsw1 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtDe As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCopia As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents mnuRev As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuServidores As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nupNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblEnv As System.Windows.Forms.Label
    Friend WithEvents mnuAltEmp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAltSoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents EmpleadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SociosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudMin As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers may touch the controls
    ''' directly.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblHora As System.Windows.Forms.Label
    Friend WithEvents tsbMailChimp As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Helper objects are created once per form instance and live as long as the form.
    ''' </summary>
    Dim claExhibeLogo As claseExhibeLogo = New claseExhibeLogo
    Dim frmAcercaDe As frmMail_AcercaDe = New frmMail_AcercaDe
    Dim claValFormatoFecha As claseValidarFormatoFecha = New claseValidarFormatoFecha
    Dim claServidor As claseServidor = New claseServidor
    Dim claLicMacAdr As claseMacAdr = New claseMacAdr
    Dim claLicMacAdrVista As claseMacAdrVista = New claseMacAdrVista

    Dim strLicenciaTemporal As Module1.LicenciaTemporal
    Dim ActualizaSsDat As dllActualizaSsDat.claActSsDat = New dllActualizaSsDat.claActSsDat
    ''' <summary>
    ''' Six separate connections, each created with no connection string and closed; each must get a
    ''' ConnectionString and be opened before a command that uses it can execute. Keeping them apart
    ''' lets readers on different connections stay open at the same time.
    ''' </summary>
    Dim cnnBDOpe As SqlConnection = New SqlConnection
    Dim cnnBDOpeSmtp As SqlConnection = New SqlConnection
    Dim cnnBDOpeCdx As SqlConnection = New SqlConnection
    Dim cnnBDOpeCdx2 As SqlConnection = New SqlConnection
    Dim cnnBDOpeCdx3 As SqlConnection = New SqlConnection
    Dim cnnBDSvr As SqlConnection = New SqlConnection
    ''' <summary>
    ''' The Ope group and the Cdx, Svr, Cdx2, Cdx3, Cve and Datos groups below each bundle their own
    ''' command, adapter, data set or view and query string, so one group's query can be rebuilt
    ''' without disturbing another's.
    ''' </summary>
    Dim dapOpe As SqlDataAdapter = New SqlDataAdapter
    Dim dasOpe As DataSet = New DataSet
    ''' <summary>
    ''' Readers start as Nothing and exist only after ExecuteReader; unless the connection string
    ''' enables multiple active result sets, an open reader keeps other commands on the same
    ''' connection from running until it is closed.
    ''' </summary>
    Dim darOpe As SqlDataReader
    Dim cmdOpe As SqlCommand = New SqlCommand
    Dim davOpe As DataView = New DataView
    Dim strOpe As String
    Dim strPrm As String
    Dim davCdx As DataView = New DataView
    Dim dapCdx As SqlDataAdapter = New SqlDataAdapter
    Dim dasCdx As DataSet = New DataSet
    Dim datCdx As DataTable = New DataTable
    Dim strCdx As String
    Dim cmdCdx As SqlCommand = New SqlCommand
    Dim darCdx As SqlDataReader
    Dim davSvr As DataView = New DataView
    Dim dapSvr As SqlDataAdapter = New SqlDataAdapter
    Dim dasSvr As DataSet = New DataSet
    Dim datSvr As DataTable = New DataTable
    Dim strSvr As String
    Dim cmdSvr As SqlCommand = New SqlCommand
    Dim darSvr As SqlDataReader
    Dim davCdx2 As DataView = New DataView
    Dim dapCdx2 As SqlDataAdapter = New SqlDataAdapter
    Dim dasCdx2 As DataSet = New DataSet
    Dim datCdx2 As DataTable = New DataTable
    Dim strCdx2 As String
    Dim cmdCdx2 As SqlCommand = New SqlCommand
    Dim darCdx2 As SqlDataReader
    Dim davCdx3 As DataView = New DataView
    Dim dapCdx3 As SqlDataAdapter = New SqlDataAdapter
    Dim dasCdx3 As DataSet = New DataSet
    Dim datCdx3 As DataTable = New DataTable
    Dim strCdx3 As String
    Dim cmdCdx3 As SqlCommand = New SqlCommand
    Dim darCdx3 As SqlDataReader
    Dim dapCve As SqlDataAdapter = New SqlDataAdapter
    Dim cmdCve As SqlCommand = New SqlCommand
    Dim darCve As SqlDataReader
    Dim dasCve As DataSet = New DataSet
    Dim strCve As String
    Dim cmdDatos As SqlCommand = New SqlCommand
    Dim dapDatos As SqlDataAdapter = New SqlDataAdapter
    Dim strDatos As String
    Dim Respuesta As Object
    Dim strLicencia As String
    ''' <summary>
    ''' Both folder names begin with a backslash, so they are meant to be appended to a drive or
    ''' root path, as in "C:" &amp; strDirSie giving "C:\Sistemas ORBIX".
    ''' </summary>
    Dim strDirSie As String = "\Sistemas ORBIX"
    Dim strDirUti As String = "\Utilerias ORBIX"
    Dim strPF As String
    Dim winDir As String
    Dim strVerSO As String
    Dim strNomSvr As String
    Dim strCveGpo As String
    Dim strArch As String
    Dim strEmail As String
    Dim strMsg As String
    Dim strVerSft As String

    ''' <summary>
    ''' Boolean fields start as False, and the Integer fields below start at 0, until the form's
    ''' code sets them.
    ''' </summary>
    Dim bolAutorizaFecha, bolSsl, bolInter, bolNuevoCdx, bolExisteCve As Boolean
    Dim bolClose, bolExisteLicPc As Boolean
    Dim bolResp, bolErr As Boolean
    Dim intSsl As Integer
    Dim intI, intSel, intCRI, intCRI2, intMax, IntB, intErr, intJ, intBlock As Integer
    ''' <summary>
    ''' Kept as a string so the leading zeros survive; as an Integer it would become 1.
    ''' </summary>
    Dim strClavePrm As String = "0001"
    Dim imgLogo As System.Drawing.Image
    Dim dr1, dr2, dr3, dr4, dr6, dr7 As DataRow
    Dim strGpoX, strTipX, strCveX, strNomX As String
    Dim strEmaX, strCCX As String
    Dim strRut As String
    Dim strEmaXX, strClave, strNom As String
    Dim opfExplorador As OpenFileDialog = New OpenFileDialog
    Dim bolExisteSvr As Boolean
    Dim stmRuta As System.IO.Stream
    Dim strPath0, strPath1, strPath2, strPath3, strPath4 As String
    Dim strPF2 As String
    Dim strCveA As String
    Dim strEmaA As String
    Dim strMensaje As String
    Dim strLinea As String
    Dim strFechaG As String
    Dim strAsunto As String
    Dim strEmail1 As String
    Dim strDirTxt As String
    Dim strSvrX As String
    Dim strCar As String
    Dim strPath As String
    Dim strPos As String
    Dim proLoc As New Process()
    Dim intJr As Integer
    Dim intSegundos As Integer
    Dim intKontBlock As Integer
    Dim datFecIni As Date
    Dim datFecFin As Date
    Dim datFec As Date
    Dim dblInicio, dblFin, dblTiempoTotal As Double
    ''' <summary>
    ''' Mid takes the first two characters of the current directory at construction time, so with a
    ''' working directory of D:\Apps\Mail this becomes "D:\OrbixDocs"; changing the working
    ''' directory later does not update it.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) + "\OrbixDocs"
    ''' <summary>
    ''' Unlike strDirSie and strDirUti, this path also ends with a backslash, so a file name can be
    ''' appended directly.
    ''' </summary>
    Dim strDirUtiSql As String = "\Utilerias Orbix\Utilerias de Base de Datos SQL\"
    Dim claInstServSie As claseInstServSierra = New claseInstServSierra
    Dim strPathSsDat As String
    Dim FuncCls As New EncDecMD5
    ''' <summary>
    ''' The reader and writer start as Nothing and hold their file open from creation until they are
    ''' closed.
    ''' </summary>
    Dim objStreamReader As StreamReader
    Dim objDesencriptado As Object
    Dim objStreamWriter As StreamWriter
    Dim objEncriptado As Object

    ''' <summary>
    ''' The field initializers above have already run when this body starts; InitializeComponent
    ''' then creates and lays out the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally guarantees the base Form releases its window handle and child controls even
        ' if disposing the container throws.
        Try
            ' disposing is False when the call comes from the finalizer, where other managed
            ' objects may already be finalized, so the container is touched only on an explicit
            ' Dispose; a form with no designer components leaves components as Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
