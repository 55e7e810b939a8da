Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports dllActualizaSsDat.ClaseActualizaSsDat
Imports dllActualizaBDAvt.ClaseActualizaBDAvt
Imports ComponentAce.Compression.ZipForge
Imports System.Management


Partial Public Class frmMan_InstVta
    Inherits System.Windows.Forms.Form

#Region " Declara Variables "
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each connection field starts with no connection string, so ConnectionString must be set
    ''' before Open is called. Each one stays a form-level object that several methods can open and
    ''' close, so a method should not assume another has left it open.
    ''' </summary>
    Private cnnBDAvt As New SqlConnection
    Private cnnBDSku As New SqlConnection
    Private cnnBDAvtPos As New SqlConnection
    Private cnnBDSum As New SqlConnection
    Private cnnBDCli As New SqlConnection
    Private cnnBDImp As New SqlConnection
    Private cnnBDCat As New SqlConnection
    Private cnnBDNomAvt As New SqlConnection
    Private cnnBDEmp As New SqlConnection
    ''' <summary>
    ''' Each prefix (Loc, Sku, Imp, Avt, Emp, Cli, Pos, NomAvt, Cat, Cta, Cdx) groups a command,
    ''' adapter, DataSet, DataView, reader and SQL string at form level. Every method that uses a
    ''' group shares the same objects, so one call's CommandText or rows persist into the next call
    ''' that uses that prefix.
    ''' </summary>
    Private cmdLoc As New SqlCommand
    ''' <summary>
    ''' SqlDataAdapter.Fill adds rows to an existing table in the DataSet instead of replacing it.
    ''' Unless the table is cleared or has a primary key to merge on, repeated fills here accumulate
    ''' duplicate rows.
    ''' </summary>
    Private dasLoc As New DataSet
    Private dapLoc As New SqlDataAdapter
    Private davLoc As New DataView
    ''' <summary>
    ''' Declared without New, each reader field is Nothing until an ExecuteReader result is
    ''' assigned. Without multiple active result sets, a connection allows only one open reader, so
    ''' a reader must be closed before its connection runs another command.
    ''' </summary>
    Private DarLoc As SqlDataReader
    Private strLoc As String
    Private cmdSku As New SqlCommand
    Private dasSku As New DataSet
    Private dapSku As New SqlDataAdapter
    Private davSku As New DataView
    Private DarSku As SqlDataReader
    Private datSku As New DataTable
    Private strSku As String
    Private cmdImp As New SqlCommand
    Private dasImp As New DataSet
    Private dapImp As New SqlDataAdapter
    Private davImp As New DataView
    Private DarImp As SqlDataReader
    Private datImp As New DataTable
    Private strImp As String
    Private dapAvt As New SqlDataAdapter
    Private cmdAvt As New SqlCommand
    Private darAvt As SqlDataReader
    Private dasAvt As New DataSet
    Private strAvt As String
    Private davAvt As New DataView
    Private datAvt As New DataTable
    Private dapEmp As New SqlDataAdapter
    Private darEmp As SqlDataReader
    Private dasEmp As New DataSet
    Private cmdEmp As New SqlCommand
    Private strEmp As String
    Private davEmp As New DataView
    Private datEmp As New DataTable
    Private dapCli As New SqlDataAdapter
    Private darCli As SqlDataReader
    Private dasCli As New DataSet
    Private cmdCli As New SqlCommand
    Private strCli As String
    Private davCli As New DataView
    Private datCli As New DataTable
    Private dapPos As New SqlDataAdapter
    Private cmdPos As New SqlCommand
    Private darPos As SqlDataReader
    Private dasPos As New DataSet
    Private strPos As String
    Private davPos As New DataView
    Private datPos As New DataTable
    Private dapNomAvt As New SqlDataAdapter
    Private cmdNomAvt As New SqlCommand
    Private darNomAvt As SqlDataReader
    Private dasNomAvt As New DataSet
    Private strNomAvt As String
    Private davNomAvt As New DataView
    Private datNomAvt As New DataTable
    Private cmdSum As New SqlCommand
    Private strSum As String
    Private dapNomEys As New SqlDataAdapter
    Private strNomEys As String
    Private dapCat As New SqlDataAdapter
    Private cmdCat As New SqlCommand
    Private darCat As SqlDataReader
    Private dasCat As New DataSet
    Private strCat As String
    Private davCat As New DataView
    Private datCat As New DataTable
    Private dapCta As New SqlDataAdapter
    Private dasCta As New DataSet
    Private cmdCta As New SqlCommand
    Private strCta As String
    Private davCta As New DataView
    Private datCta As New DataTable
    Private dapCdx As New SqlDataAdapter
    Private cmdCdx As New SqlCommand
    Private darCdx As SqlDataReader
    Private dasCdx As New DataSet
    Private strCdx As String
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private dapCua As New SqlDataAdapter
    Private strCua As String
    Private cmdDatos As New SqlCommand
    Private strDatos As String
    '**********Arreglo de Mensajes de Error
    Private MsgErr(10) As String
    '**********Fin de Arreglo de Mensajes de Error
    '********** Declara Variables **********
    Private bolError As Boolean
    Private bolExisteCli As Boolean
    Private strTemporal As String
    Private strI As String
    Private strTit As String
    Private intMax As Integer
    Private intP As Integer
    Private intPR As Integer
    Private intPM As Integer
    Private strMensaje As String
    ''' <summary>
    ''' These literal file names are ordinary Private fields, not constants, so any method of the
    ''' form can change them for later calls.
    ''' </summary>
    Private strPosb As String = "POS-B"
    Private strPosbxxx As String = "POS-B.XXX"
    Private strSales As String = "SALES"
    Private strSalesxxx As String = "SALES.XXX"
    Private strPluToCsv As String = "PLUtoCSV.csv"
    Private strOrder1 As String = "ORDER1.QUE"
    ''' <summary>
    ''' The letters in this value are stored literally. Nothing in the declaration fills in a real
    ''' date.
    ''' </summary>
    Private strBKmmddaaaa As String = "BKddmmaaaa.zip"
    ''' <summary>
    ''' With a leading forward slash and no drive, Windows file APIs treat this path as rooted on
    ''' the current drive.
    ''' </summary>
    Private strPathBK As String = "/bdrive/zback/"
    ''' <summary>
    ''' Mid(CurDir, 1, 2) keeps only the first two characters of the current directory at the moment
    ''' the form is constructed. For example, "D:\Apps\Torvo" gives "D:", so the folder becomes
    ''' "D:\Report". If the current directory is a UNC path, the two characters are "\\", giving
    ''' "\\\Report". Later changes to the current directory do not update these fields.
    ''' </summary>
    Private strCarpReport As String = Mid(CurDir, 1, 2) & "\Report"
    ''' <summary>
    ''' Like the report folder, this path is fixed to the drive that was current when the form was
    ''' created.
    ''' </summary>
    Private strPathTrfAvt As String = Mid(CurDir, 1, 2) & "\TrfAvt"
    Private strLinea As String
    Private strFolioDe As String
    Private strFolioA As String
    Private strFolioSt As String
    Private intLinea As Integer
    Private intReg As Integer
    ''' <summary>
    ''' Money amounts use Decimal, so sums of values such as 0.10 stay exact instead of picking up
    ''' binary rounding error.
    ''' </summary>
    Private decSubtotal As Decimal
    Private decTotal As Decimal
    Private decIva As Decimal
    Private decTotalIva As Decimal
    Private decPagos As Decimal
    Private decAbierto As Decimal
    Private decSubtotalx As Decimal
    Private decTotalx As Decimal
    Private decCambio As Decimal
    Private decPropina As Decimal
    Private decCancela As Decimal
    Private decGrat As Decimal
    ''' <summary>
    ''' VB array bounds are upper indices, so decTip(5) and intMnuTip(5) each hold six elements,
    ''' indices 0 to 5.
    ''' </summary>
    Private decTip(5) As Decimal
    ''' <summary>
    ''' decTotalLoc(9) and decTotalPago(9) each hold ten slots, indices 0 to 9.
    ''' </summary>
    Private decTotalLoc(9) As Decimal
    ''' <summary>
    ''' An upper bound of 24 gives 25 slots, indices 0 to 24. Reading index 25 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private decTotalHor(24) As Decimal
    Private decTotalPago(9) As Decimal
    ''' <summary>
    ''' decTotalSup, decSupP and strSupT all have an upper bound of 8. Any index from 0 to 8 is
    ''' therefore valid in all three at once.
    ''' </summary>
    Private decTotalSup(8) As Decimal
    Private decSupP(8) As Decimal
    Private decTem As Decimal
    Private decTem2 As Decimal
    Private decTem3 As Decimal
    Private strSupT(8) As String
    Private intLoc As Integer
    Private intHor As Integer
    Private intTotClientes As Integer
    Private intClientes As Integer
    Private intTotCuentas As Integer
    Private intTotPlus As Integer
    ''' <summary>
    ''' Booleans already default to False, so the explicit initializer here and on bolErrFol only
    ''' makes the starting state visible.
    ''' </summary>
    Private bolErrTransf As Boolean = False
    Private strFechag As String
    Private strFechaBk As String
    Private strB10 As String
    Private strB40 As String
    Private decB10 As Decimal
    Private decP1 As Decimal
    Private decP2 As Decimal
    Private decP3 As Decimal
    Private decP4 As Decimal
    Private intI As Integer
    Private intK As Integer
    Private intJ As Integer
    Private intR As Integer
    Private intKont As Integer
    Private intCve As Integer
    ''' <summary>
    ''' One ZipForge component is created per form instance, and every method that compresses or
    ''' extracts shares it, along with any settings left on it.
    ''' </summary>
    Private ZipForge1 As New ComponentAce.Compression.ZipForge.ZipForge
    Private strZip As String
    ''' <summary>
    ''' A single Process object is reused. Its StartInfo keeps whatever the previous caller set
    ''' unless it is overwritten.
    ''' </summary>
    Private proLoc As New Process
    Private strPF As String
    Private strPathWget As String
    Private intMensaje As Integer
    ''' <summary>
    ''' Typed as Object, this field can hold any value. Member calls on it are late-bound and
    ''' checked only at run time.
    ''' </summary>
    Private Respuesta As Object
    ''' <summary>
    ''' These folder names begin with a backslash, so they can be appended directly to a drive
    ''' prefix such as the "D:" that Mid(CurDir, 1, 2) produces.
    ''' </summary>
    Private strDirSie As String = "\Sistemas SIERRA"
    Private strDirUti As String = "\Utilerias SIERRA"
    Private strClavePrm As String = "0001"
    Private strNumPlu As String
    Private strNomPlu As String
    Private strNcoPlu As String
    Private strLocal As String
    Private strTPos As String
    Private strFecVta As String
    Private strCve As String
    Private strClave As String
    Private strClaveRec As String
    Private strClaveIns As String
    Private strCveInsC As String
    Private strPrm As String
    Private strFiltro As String
    Private strNumAlm As String
    Private strClaveBas As String
    Private strClavePos As String
    Private strClaveLoc As String
    Private strClaveAlm As String
    Private decPr1Plu As Decimal
    Private decPr2Plu As Decimal
    Private decPr3Plu As Decimal
    Private decTotVta As Decimal
    Private decTotPlu As Decimal
    Private decSubPlu As Decimal
    Private decSubVta As Decimal
    Private decPor As Decimal
    Private decCan As Decimal
    Private decVta As Decimal
    Private decCtoMap As Decimal
    Private decCtoMao As Decimal
    Private decCtoEqu As Decimal
    Private decCtoDir As Decimal
    Private decCtoInd As Decimal
    Private decCtoUni As Decimal
    Private decUsoHer As Decimal
    Private decManInt As Decimal
    Private decTotPlus As Decimal
    Private decTotImp As Decimal
    Private decTotCto As Decimal
    Private decPmi As Decimal
    Private decPreVta As Decimal
    Private decPorCto1 As Decimal
    Private decPorCto2 As Decimal
    Private decCtoRec As Decimal
    Private decPde As Decimal
    Private decCto As Decimal
    Private decCtoBas As Decimal
    Private decSubImp As Decimal
    Private decPlus As Decimal
    Private decTotDif As Decimal
    Private decTotPor As Decimal
    Private decFr As Decimal
    Private decCanRec As Decimal
    Private decCanBas As Decimal
    Private decPorDsp As Decimal
    Private decCanIns As Decimal
    Private decUnitIns As Decimal
    Private decCanA As Decimal
    Private decFar As Decimal
    Private decCtoVta As Decimal
    Private decDif As Decimal
    Private decVnc As Decimal
    Private decPnc As Decimal
    Private decAju As Decimal
    Private DecNaj As Decimal
    Private decTotIva As Decimal
    Private decCor As Decimal
    Private decImp As Decimal
    Private decPorCor As Decimal
    Private decPorPlu As Decimal
    Private decAjuSiva As Decimal
    Private decCtoAju As Decimal
    Private decTotCtoAju As Decimal
    Private decTot As Decimal
    Private decTotMnu As Decimal
    Private decNet As Decimal
    Private decIvaVnc As Decimal
    Private decPlu As Decimal
    Private decMnu As Decimal
    Private decPer As Decimal
    Private decCarTem As Decimal
    Private intKB As Integer
    Private bolExistePlu As Boolean
    Private bolExisteNom As Boolean
    Private bolExisteRec As Boolean
    Private bolExisteIns As Boolean
    Private bolExisteAju As Boolean
    Private bolExisteEys As Boolean
    ''' <summary>
    ''' Until assigned, each Date field holds #1/1/0001#, the Date default. A comparison made before
    ''' assignment therefore sees that value, not Nothing.
    ''' </summary>
    Private datFecVta As Date
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private dr3 As DataRow
    Private dr4 As DataRow
    Private dr5 As DataRow
    Private intMnuTip(5) As Integer
    Private strFue As String
    Private strDes As String
    Private str1 As String
    Private str2 As String
    Private strPath As String
    Private strNol As String
    Private strNoc As String
    Private strNolPlu As String
    Private strNocPlu As String
    ''' <summary>
    ''' The leading backslash lets this segment be concatenated onto a drive or folder path without
    ''' adding a separator.
    ''' </summary>
    Private strPathPos As String = "\Pos"
    Private strCveAnv As String
    Private strNumPluX As String
    Private strComent As String
    Private strHora As String
    Private strSta As String
    Private strCveCta As String
    Private strPtr As String
    Private strAlm As String
    Private strClaveAnv As String
    Private strMotCan As String
    Private decPorRea As Decimal
    Private decPorIde As Decimal
    Private decPveVta As Decimal
    Private decPveIde As Decimal
    Private decPerdida As Decimal
    Private strSistema As String
    Private strTem As String
    Private strArch As String
    ''' <summary>
    ''' Like the other Mid(CurDir, 1, 2) paths, this is resolved once, when the form instance is
    ''' created.
    ''' </summary>
    Private strPathDocs As String = Mid(CurDir, 1, 2) & "\SierraDocs"
    ''' <summary>
    ''' Assigning Nothing gives the field its type's default value: a null reference for a class, or
    ''' zeroed members for a structure.
    ''' </summary>
    Private strRegTem As RegistroTem = Nothing
    Private intDia As Integer
    Private intDum As Integer
    Private strNum As String
    Private strHen As String
    Private strHsa As String
    Private strHtr As String
    Private strFec As String
    Private strFen As String
    Private strFsa As String
    Private strPue As String
    Private strFecG As String
    Private strFenG As String
    Private strFsaG As String
    Private strCla As String
    Private strReg As String = "2"
    Private datFec As Date
    Private datFen As Date
    Private datFsa As Date
    ''' <summary>
    ''' These Double fields sit beside the Decimal fields decB10 and decP1 to decP4. Converting
    ''' between the two types can round, for example when a Decimal with more significant digits
    ''' than a Double holds is converted.
    ''' </summary>
    Private dblB10 As Double
    Private dblP1 As Double
    Private dblP2 As Double
    Private dblP3 As Double
    Private dblP4 As Double
    Private strPlu As String
    Private strHor As String
    Private strVod As String
    Private strNot As String
    Private strPer As String
    Private strNma As String
    Private strCaj As String
    Private strMea As String
    Private strMeo As String
    Private strCarp As String
    Private strMet As String
    Private strFolio As String
    Private strHco As String
    Private strQty As String
    Private strGer As String
    Private strPen As String
    Private strFol As String
    Private strNocX As String
    Private strNolX As String
    Private strAut As String
    Private strStaTrf As String
    Private strRcd As String
    Private strUlt As String
    Private strLinea2 As String
    Private strGteCanc As String
    Private strTrf As String
    Private strCt2 As String
    Private strDom As String
    Private strCol As String
    Private strCiu As String
    Private strStatus As String
    Private strFilPtr As String
    Private strPtr1 As String
    Private strPtr2 As String
    Private strSelCarp As String
    Private strRegX As String
    Private strStaCat As String
    Private strMsg As String
    Private strSpl As String
    Private strCuarto As String
    Private decCarX As Decimal
    Private decIvaX As Decimal
    Private decCar As Decimal
    Private decCob As Decimal
    Private decCam As Decimal
    Private decDes As Decimal
    Private decPro As Decimal
    Private intPer As Integer
    Private bolExisteEmp As Boolean
    Private bolExisteRegistro As Boolean
    Private ExisteCarpeta As Boolean
    Private bolExistePos As Boolean
    Private bolExisteBDSku As Boolean
    Private strVacio As String = ""
#Region " Estructura de Datos "
    Private RegPosb As POSB
    Private RegPosb2 As POSB2
#End Region
    ''' <summary>
    ''' New String(" ", 256) converts " " to a Char and repeats it, so this starts as 256 spaces.
    ''' Strings are immutable, so a later assignment can give it any length.
    ''' </summary>
    Private strRegistro As String = New String(" ", 256)
    Private bolErrFol As Boolean = False
    Private strBDSku As String
    Private strcnnBDSku As String
    Private strCveCli As String
    Private strNomCli As String
    Private strDepto As String
#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' MyBase.New must run first so the Form base class is built. InitializeComponent then creates
    ''' and lays out the WithEvents controls below, and any code that touches those controls must
    ''' run after it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is True only for an explicit Dispose call. In that case the
        ' designer's component container, which may be Nothing when no component needed it, is
        ' released.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs whether disposing is True or False, so the Form's own handles are
        ' always released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers attach to these controls through Handles clauses. Assigning a new
    ''' control to one of these fields moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents lblVta As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' ToolBarButton objects raise no Click event of their own. Clicks arrive through the ToolBar's
    ''' ButtonClick event, and e.Button identifies which button was pressed.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Setting Value outside the range from Minimum to Maximum throws ArgumentOutOfRangeException,
    ''' so progress counts must be clamped or the Maximum set first.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents lblNomLoc As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread and only while Enabled is True. Long work
    ''' in Tick therefore blocks the form.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents grdCta As System.Windows.Forms.DataGrid

#End Region


End Class
