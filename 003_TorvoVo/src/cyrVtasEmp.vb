Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

''' <summary>
''' Reporte tipificado sobre la plantilla incrustada cyrVtasEmp.rpt.
''' </summary>
Public Class cyrVtasEmp
    Inherits ReportClass

    ''' <summary>
    ''' Empty constructor; the layout is taken entirely from the embedded template named by the
    ''' properties below.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Fixed name: assignments are ignored by the empty setter.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrVtasEmp.rpt"
        End Get
        Set
            ' Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Namespace-qualified name of the embedded .rpt. If the resource is renamed without changing
    ''' this string, the report cannot load.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "TorvoVo.cyrVtasEmp.rpt"
        End Get
        Set
            ' Do nothing
        End Set
    End Property

End Class
