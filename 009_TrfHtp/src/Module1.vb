Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System
Imports VB = Microsoft.VisualBasic


Module Module1

    Structure RegistroTem
        Dim RegTem As String
    End Structure

    '  Lee archivo txt para recabar datos a procesar
    Public modPathSvrSieSqlHtp As String
    Public modPathCarpPcHtp As String
    Public modPathCarpSvrSieHtp As String
    ''' <summary>
    ''' Server, server folder and file name are joined without separators to form the URL.
    ''' </summary>
    Public modArchHtp As String
    Public modTitHtp As String
End Module
