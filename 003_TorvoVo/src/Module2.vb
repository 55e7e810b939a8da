Option Strict Off
Option Explicit On
''' <summary>
''' Variables compartidas de Auditoría de Ventas que Module1 (enlazado de 011_IxvoRix) no declara:
''' conexión a BDAvt, rutas, parámetros de la localidad, valores de los reportes y claves de consulta.
''' </summary>
Module Module2

    '********** Conexión y rutas
    Public modstrcnnBDAvt As String
    ''' <summary>
    ''' Built from the first two characters of CurDir (the drive, such as "C:") plus "\TrfAvt". The
    ''' initializer runs once, when the module is first used, so a later change of the current
    ''' directory does not move this path.
    ''' </summary>
    Public mstrPathAvt As String = Mid$(CurDir(), 1, 2) & "\TrfAvt"
    Public mUrlSku As String
    Public mSvrVta As String
    ''' <summary>
    ''' Ends in a backslash, so a file name is appended straight after it.
    ''' </summary>
    Public mPathPdf As String = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdf\"
    Public mRep As String

    '********** Parámetros
    Public modVecAvt As String = StrDup(30, "0")
    Public modNumLoc As String = ""
    Public modNomLoc As String = ""
    ''' <summary>
    ''' Eight "0" flag characters, set the same way as modVecAvt.
    ''' </summary>
    Public modVecSup As String = StrDup(8, "0")
    ''' <summary>
    ''' Each IVA rate is kept twice, as a Decimal and as text. The text forms start at "0" and the
    ''' Decimal forms start at zero.
    ''' </summary>
    Public modDecIvaLoc As Decimal
    Public modIvaLoc As String = "0"
    Public modDecIvaPc As Decimal
    Public modIvaPc As String = "0"
    Public modDecIva As Decimal
    Public modIva As String = "0"
    Public modEmp0 As String = "", modDom0 As String = "", modCol0 As String = "", modCiu0 As String = "", modRfc0 As String = ""
    Public modEmp1 As String = "", modDom1 As String = "", modCol1 As String = "", modCiu1 As String = "", modRfc1 As String = ""
    Public modEmp2 As String = "", modDom2 As String = "", modCol2 As String = "", modCiu2 As String = "", modRfc2 As String = ""
    ''' <summary>
    ''' Starts as today's date. Leer_FechaVenta replaces it only when AvtPrm_UltFec has exactly
    ''' eight characters, so otherwise today is kept.
    ''' </summary>
    Public modDatVenta As Date = Today.Date
    Public modFechaVta As String
    ''' <summary>
    ''' Report selector. frmMan_ConsultarNota sets 25 for the sale note and 27 while the daily sales
    ''' report is open, then puts 25 back.
    ''' </summary>
    Public modRep As Integer

    '********** Reporte de ventas (frmMan_ConsultarVtasEmp → frmMan_ImpReportes)
    Public modDecTotVta, modDecTotIva, modDecTotVenta, modDecTotAju, modDecPorAju, modDecVtaNet As Decimal
    Public modDecCobrado, modDecCambio, modDecPropina, modDecCobradoNeto, modDecComprobado As Decimal
    Public mod91, mod92, mod93, mod97, mod98, mod99, modDepositos, modDocumentos As Decimal
    Public modDecVentaNeta, modDecVentaIva, modDecVentaTotal, modDecVentas, modDecAbierto As Decimal
    Public modPrmCli, modCanc, modTotPlu, modDecEntEfe, modDecSalEfe, modDecTotVtaAnt, modDecVtaTotal As Decimal
    Public modDecCla1, modDecCla2, modDecCla3, modDecCla4, modDecCla5 As Decimal
    Public modDecCor1, modDecCor2, modDecCor3, modDecCor4, modDecCor5 As Decimal
    Public modDecPco1, modDecPco2, modDecPco3, modDecPco4, modDecPco5 As Decimal
    Public modCli As Integer
    Public modFecha As String, modLoca As String
    Public modStrCla1 As String, modStrCla2 As String, modStrCla3 As String, modStrCla4 As String, modStrCla5 As String
    ''' <summary>
    ''' These arrays are declared with upper bound 8, so each has nine slots (0 to 8). They are
    ''' parallel: one index describes the same PLU in every array.
    ''' </summary>
    Public modPlu(8) As String, modNomPlu(8) As String
    Public modIntCant(8) As Integer
    Public modDecPorcVta(8), modDecVta(8), modDecCort(8), modDecPorcCort(8), modDecVtaNeta(8) As Decimal

    '********** Nota de venta (frmMan_ConsultarNota → frmMan_ImpReportes)
    Public modDecSubNot, modDecIvaNot, modDecProNot, modDecTotNot, modDecPagNot, modDecCamNot, modDecPgoNot As Decimal
    Public modStrFol As String, modStrCta As String, modStrLoc As String, modStrAbr As String, modStrNom As String
    Public modStrPos As String, modStrPer As String, modStrHor As String
    ''' <summary>
    ''' The caption of the consulting form and the sale date text, copied just before the note is
    ''' printed.
    ''' </summary>
    Public mMsgDa As String, mFec As String

    '********** Consultas
    Public modClaveCta As String, modNombreCta As String
    Public modClavePlu As String, modNombrePlu As String

    '********** Correo
    Public mDeEmi As String, mPswEmi As String, mSvrSmtp As String, mPtoSmtp As String, mSegSmtp As String
    Public mMsgEmi As String, mCopia As String

End Module
