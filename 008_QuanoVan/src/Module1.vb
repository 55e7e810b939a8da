''' <summary>
''' Holds application-wide state as public fields of a VB module, which is shared: each field has
''' one copy for the whole process, and any code in the project can read or assign it without an
''' instance or qualifier. Only the two fields at the end are set here, so every other value is
''' whatever some caller last wrote.
''' </summary>
Module Module1

#Region "VARIABLES ===================================================================================================================="
    'Variables de Pagaré

    Public modVersionSoftware As String

    ''' <summary>
    ''' Each String field is Nothing until something assigns it, not an empty string.
    ''' </summary>
    Public modNomEmp As String
    Public ModContrato As String
    Public modMoneda As String
    Public modLugExp As String
    Public modTexto As String
    Public ModDoc1 As String
    Public modDoc2 As String
    Public modDoc3 As String
    Public modImp As String
    Public modNom As String
    Public modDom As String
    Public modCol As String
    Public modCiu As String
    Public modFirma As String
    Public modForPag As String
    Public modAv1 As String
    Public modDom1 As String
    Public modCol1 As String
    Public modCiu1 As String
    Public modAv2 As String
    Public modDom2 As String
    Public modCol2 As String
    Public modCiu2 As String
    ''' <summary>
    ''' Unassigned Date fields hold Date.MinValue, and the Decimal and Integer fields below hold
    ''' zero, so an unset field reads like a real zero amount or count.
    ''' </summary>
    Public modFec As Date
    Public modFecVen1 As Date
    Public modFecVen2 As Date
    Public modFecVen3 As Date
    Public modImporte As Decimal
    Public modDocs As Integer
    Public modMoratorio As Decimal
    Public modRep As Integer
    Public modNumPag As Integer

    '-------------------------------------------------------------------------------------------------------------------------------------

    'Contraseñas de acceso
    Public mPswUsr As String
    Public mPswDoc As String
    Public mPswSft As String
    Public mPswUti As String
    Public mPswSql As String
    Public mPswBd As String
    Public mPswSrv As String
    Public mPswLic As String
    Public mFecVal As String

    Public mPathUrl As String
    Public mstrUrl As String
    Public mstrPathSvrSqlSft As String
    Public mBolErrorSS As String
#End Region

#Region "CONSTANTES =================================================================================================================="

    ''' <summary>
    ''' These are ordinary public fields with initial values, so any code may overwrite them at run
    ''' time.
    ''' </summary>
    Public modNombreEmpresa As String = "Empresa Ejemplo SA de CV"
    Public mSvr As String = "servidor.example"

#End Region
End Module
