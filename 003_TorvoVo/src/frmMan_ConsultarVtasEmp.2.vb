' Holds the state of a Windows Forms form: SQL Server connections and, for each data group, a
' command, adapter, DataSet, DataView and usually a DataTable, plus a report form and a security
' helper. The constructor builds the designer controls, and Dispose releases the designer's
' component container before handing cleanup to the base form.
Option Strict On

Partial Public Class frmMan_ConsultarVtasEmp
    Inherits System.Windows.Forms.Form
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Because of the shared As New clause, every name in this list gets its own separate
    ''' SqlConnection instance rather than sharing one.
    ''' </summary>
    Private cnnBDAvt, cnnBDIva, cnnBDPlu2, cnnBDLoc, cnnBDTip, cnnBDPag As New SqlClient.SqlConnection
    Private cnnBDTot, cnnBDAvtCdx, cnnBDAvtAju, cnnBDAvtCta, cnnBDAvtMro As New SqlClient.SqlConnection
    Private cnnBDAvtHor, cnnBDAvtHrs As New SqlClient.SqlConnection
    Private cmdLoc As New SqlClient.SqlCommand
    Private dasLoc As New DataSet
    Private dapLoc As New SqlClient.SqlDataAdapter
    Private davLoc As New DataView
    ''' <summary>
    ''' The fields from here on form repeated groups of adapter, DataSet, command, DataView and
    ''' DataTable, one group per suffix, so each query keeps its results apart from the others.
    ''' </summary>
    Private dapPlu As New SqlClient.SqlDataAdapter
    Private dasPlu As New DataSet
    Private cmdPlu As New SqlClient.SqlCommand
    Private davPlu As New DataView
    Private datPlu As New DataTable
    Private dapPlu2 As New SqlClient.SqlDataAdapter
    Private dasPlu2 As New DataSet
    Private cmdPlu2 As New SqlClient.SqlCommand
    Private davPlu2 As New DataView
    Private datPlu2 As New DataTable
    Private dapTip As New SqlClient.SqlDataAdapter
    Private dasTip As New DataSet
    Private cmdTip As New SqlClient.SqlCommand
    Private davTip As New DataView
    Private datTip As New DataTable
    Private dapPag As New SqlClient.SqlDataAdapter
    Private dasPag As New DataSet
    Private cmdPag As New SqlClient.SqlCommand
    Private davPag As New DataView
    Private datPag As New DataTable
    Private dapTot As New SqlClient.SqlDataAdapter
    Private dasTot As New DataSet
    Private cmdTot As New SqlClient.SqlCommand
    Private davTot As New DataView
    Private datTot As New DataTable
    ''' <summary>
    ''' Only a command is declared for this group, with no adapter or DataSet of its own.
    ''' </summary>
    Private cmdIva As New SqlClient.SqlCommand
    Private dapAvt As New SqlClient.SqlDataAdapter
    Private dasAvt As New DataSet
    Private cmdAvt As New SqlClient.SqlCommand
    Private davAvt As New DataView
    Private dapCdx As New SqlClient.SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlClient.SqlCommand
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private dapAju As New SqlClient.SqlDataAdapter
    Private dasAju As New DataSet
    Private cmdAju As New SqlClient.SqlCommand
    Private davAju As New DataView
    Private datAju As New DataTable
    Private dapCta As New SqlClient.SqlDataAdapter
    Private dasCta As New DataSet
    Private cmdCta As New SqlClient.SqlCommand
    Private davCta As New DataView
    Private datCta As New DataTable
    Private dapMro As New SqlClient.SqlDataAdapter
    Private dasMro As New DataSet
    Private cmdMro As New SqlClient.SqlCommand
    Private davMro As New DataView
    Private datMro As New DataTable
    Private dapHor As New SqlClient.SqlDataAdapter
    Private dasHor As New DataSet
    Private cmdHor As New SqlClient.SqlCommand
    Private davHor As New DataView
    Private datHor As New DataTable
    Private dapHrs As New SqlClient.SqlDataAdapter
    Private dasHrs As New DataSet
    Private cmdHrs As New SqlClient.SqlCommand
    Private davHrs As New DataView
    Private datHrs As New DataTable
    ''' <summary>
    ''' Created along with this form, so the same report form object is reused for the life of this
    ''' instance.
    ''' </summary>
    Private frmImp As New frmMan_ImpReportes

    ''' <summary>
    ''' WithEvents allows this class's methods to handle the helper's events through Handles
    ''' clauses.
    ''' </summary>
    Private WithEvents claRegSeg As New claseRegistraSeguridad 'para registrar y validar la seguridad


    Private strClavePrm As String = "0001"
    Private strPluToCsv As String = "PLUtoCSV.csv"
    Private strOrder1 As String = "ORDER1.QUE"

    Private bLoad As Boolean = True

    ''' <summary>
    ''' InitializeComponent has to run before any code touches the designer-created controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Managed components are released only when disposing is True; components may be Nothing,
    ''' hence the check, and the base Dispose runs in either case.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
