' Holds the program's shared state as module-level globals, which any code in the project can read
' or overwrite. These are string settings, paths and flags, plus small structures whose fields are
' all strings. The path fields built from CurDir take the working directory's drive once, when the
' module's fields are initialized, so they do not follow later directory changes.
' Registra_seguridad copies the current user and activity globals into one shared
' claseRegistraSeguridad instance and then has it record them, so callers set strTipo and
' strActividad first.
Option Strict Off
Option Explicit On
Imports IxvoRix.CynoNia
Module Module1

    Public Structure RegistroServidor
        Dim RegistroSql As String
    End Structure

    Public Structure RegistroLicPc
        Dim RegLicPc As String
    End Structure

    Public Structure RegistroTem
        Dim RegTem As String
    End Structure

    Public Structure RegistroCnt
        Dim Registro As String
    End Structure

    Public Structure RegEmpresa
        Dim strNombreEmpresa As String
    End Structure

    Public Structure LicenciaTemporal
        Dim Licencia As String
        Dim NombreFiscal As String
        Dim Codigo As String
    End Structure

    ''' <summary>
    ''' Every field is a String whatever its name suggests, so any conversion to numbers or dates
    ''' happens in the code that fills or reads the record.
    ''' </summary>
    Public Structure RegistroLicencia
        Dim Licencia As String
        Dim NombreFiscal As String
        Dim Codigo As String
        Dim Clave As String
        Dim Autorizaciones As String
        Dim StatusPrueba As String
        Dim FechaPrueba As String
        Dim NumeroAut As String
        Dim NumeroSta As String
        Dim NumRemAut As String
        Dim LicPc As String
        Dim Cnx As String
        Dim ValidBin As String
    End Structure


    Public modSvrSql As String 'Nombre del servidor SQL
    Public modNomSvrSql As String
    Public modPswSql As String 'Password de acceso a SQL
    Public modAccBD As String 'Password de Acceso de la Base de datos
    Public modAccBD2 As String 'Password de Acceso de la Base de datos
    Public modCnx As String
    Public mLicPc As String
    Public mLicAutPc As String

    Public modstrBDSEG As String
    Public modstrCnnBDSEG As String

    Public modstrBDBak As String
    Public modstrcnnBDBak As String

    Public mPswUsr As String
    Public mPswDoc As String
    Public mPswSft As String
    Public mPswUti As String
    Public mPswSql As String
    Public mPswBd As String
    Public mPswSrv As String

    Public mPathUrl As String
    Public mstrUrl As String
    Public mstrPathSvrSqlSft As String 'para situar el server en la Pc 2 (Servidor)
    Public mBolErrorSS As String
    Public modPathSvrSieSqlHtp As String 'Carpeta de Sugerencias en servidor
    Public modPathCarpPcHtp As String 'Carpeta de Sugerencias en servidor
    Public modPathCarpSvrSieHtp As String 'Carpeta de Sugerencias en servidor
    Public modArchHtp As String 'archivo htm que se va a mandar a Internet
    Public modTitHtp As String 'Titulo del archivo html

    Public modImagen As Image 'Imagen para previews
    Public modstrImagen As String 'Imagen para previews
    Public modConVta As String 'Conexcion Sql Venta

    Public modAccesoAutorizado As Boolean
    Public modNombreEmpresa As String
    Public modNombreUsuario As String
    ''' <summary>
    ''' The *2 forms use forward slashes; this one has no trailing slash while modPathVentaStd2 and
    ''' modPathVentaRes2 end with one, so appending a file name behaves differently.
    ''' </summary>
    Public modPathVenta As String = "C:\BDrive\ZBack" 'Directorio de instalación de Venta Standard
    Public modPathVenta2 As String = "/BDrive/ZBack" 'Directorio de instalación de Venta Standard
    Public modPathVentaStd As String = "C:\BDrive\ZBack"
    Public modPathVentaStd2 As String = "/BDrive/ZBack/"
    Public modPathVentaRes As String = "C:\BDrive\ZBack2"
    Public modPathVentaRes2 As String = "/BDrive/ZBack2/"

    Public mSup As String
    Public mCat As String
    Public mSub As String
    Public mPlu As String
    Public modPassword As String
    Public modPasswordAcceso As String
    Public modClaveUsuario As String
    Public modClaveDep As String
    Public modClavePue As String
    Public modClaveUsuarioAcceso As String
    Public modNombreUsuarioAcceso As String
    ''' <summary>
    ''' Created once when the module initializes, so every user of modDataView shares this same
    ''' object.
    ''' </summary>
    Public modDataView As New DataView
    Public modTipo As String
    Public modAloDes As String
    Public modTipCxp As String
    Public modAutorizaciones As String
    Public modAno As String
    Public modOpciones As String
    Public modFecImp As String
    Public modFecSta As String
    Public modPolCheck As String
    Public modVectorAnos As String
    Public modVecSel As String

    Public modClaveGpo As String
    Public modClaveSel As String
    Public modStrSort As String
    Public modStrFiltro As String
    Public modClave As String
    Public modNol As String
    Public modNoc As String

    Public modClaveLicencia As String
    Public modCodigo As String
    Public mPswLic As String
    Public mFecVal As String
    Public mdblLic As Decimal
    Public modMac As String
    Public modAutorizaLicencia As Boolean
    Public modFtp As String

    ''' <summary>
    ''' modNombreUsuarioAcceso and strActividad must not be Nothing, since calling Trim on a Nothing
    ''' String raises NullReferenceException; strTipo is passed untrimmed. Each call overwrites the
    ''' shared claRegSeg values before Registra_Seguridad runs.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    ''' <summary>
    ''' Single instance reused by every Registra_seguridad call, so its members keep the last values
    ''' written.
    ''' </summary>
    Public claRegSeg As New claseRegistraSeguridad
    Public intLongReg As Integer = 1024
    Public modMaxSistemas As Integer = 50
    Public strTipo As String
    Public strActividad As String
    Public modSistema As String = "34"
    Public modVersionSoftware As String = "Feb-2009"

    ''' <summary>
    ''' Mid$(CurDir(), 1, 2) keeps the first two characters of the working directory. For example,
    ''' D:\Apps\Bin gives D:, so this becomes D:\ContosoDocs\Imag.
    ''' </summary>
    Public modPathImag As String = Mid$(CurDir(), 1, 2) & "\ContosoDocs\Imag"
    Public modPathPdf As String = Mid$(CurDir(), 1, 2) & "\ContosoDocs\Pdf"
    Public modPathLics As String = Mid$(CurDir(), 1, 2) & "\ContosoLics"
    Public modPathBD As String = Mid$(CurDir(), 1, 2) & "\ContosoBD"
    ''' <summary>
    ''' VB array bounds are inclusive, so this declares 11 slots, indexes 0 through 10.
    ''' </summary>
    Public modLicMacAdr(10) As String

    ''' <summary>
    ''' These start with a backslash and carry no drive letter, unlike the CurDir-based paths, so
    ''' they are only absolute once a drive or root is put in front.
    ''' </summary>
    Public modPathDirSie As String = "\Sistemas CONTOSO"
    Public modPathDirUti As String = "\Utilerias CONTOSO\Utilerias de Base de Datos SQL" 'Directorio de Utilerias
    Public modPathSierraDocs As String = "\ContosoDocs"
    Public modPathSierraDocsBitMaps As String = "\ContosoDocs\BitMaps"
    Public modPathInsumos As String = "\ContosoDocs\BitMaps\Insumos"
    Public modPathRecetas As String = "\ContosoDocs\BitMaps\Recetas"
    Public modPathEmpleados As String = "\ContosoDocs\BitMaps\Empleados"

    Public mSvr As String = "contososerver.example"
    Public modPswSqlNew As String = "<SQL_PASSWORD>"
    Public modSa As String = "sa"
    Public modPathUrl As String = ""
    Public modUrl As String
    ''' <summary>
    ''' Uses the same two-character drive prefix, taken once at initialization; a working directory
    ''' of E:\Work yields E:\TrfCnr\Transf.
    ''' </summary>
    Public mstrPathTrf As String = Mid$(CurDir(), 1, 2) & "\TrfCnr\Transf"
    Public mstrPathBak As String = Mid$(CurDir(), 1, 2) & "\TrfCnr\Baks"
    Public mstrPathNom As String = Mid$(CurDir(), 1, 2) & "\TrfNom"

End Module
