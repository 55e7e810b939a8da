''' <summary>
''' Valores del módulo que comparten Form1 y las formas de catálogos.
''' </summary>
Module modXml

    Public mstrcnnBDXml As String 'Cadena de conexión a la base de configuraciones xml (BDXml)
    Public mCve As String 'Clave elegida en las formas de consulta
    Public mTipPol As String 'Tipo de póliza (XmlPrm_Tip)
    Public mCtaFil As String 'Cuenta filial (XmlPrm_Fil)

End Module
