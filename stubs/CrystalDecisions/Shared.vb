' Stand-in for CrystalDecisions.Shared (Crystal Reports for .NET): the export option types and
' enums, IParameterField and RequestContext, with only the members the parts use.
Namespace CrystalDecisions.Shared

    Public Enum ExportDestinationType
        NoDestination = 0
        DiskFile = 1
    End Enum

    Public Enum ExportFormatType
        NoFormat = 0
        PortableDocFormat = 5
    End Enum

    ''' <summary>Where and how ReportDocument.Export writes the report.</summary>
    Public Class ExportOptions
        Public Property ExportDestinationType As ExportDestinationType = ExportDestinationType.NoDestination
        Public Property ExportFormatType As ExportFormatType = ExportFormatType.NoFormat
        Public Property DestinationOptions As Object
        Public Property FormatOptions As Object
    End Class

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String
    End Class

    ''' <summary>Options of a PDF export; the stand-in writes every page, so nothing to set.</summary>
    Public Class PdfRtfWordFormatOptions
    End Class

    Public Interface IParameterField
    End Interface

    ''' <summary>The web request a cached report is made for (only named by ICachedReport).</summary>
    Public Class RequestContext
    End Class

End Namespace
