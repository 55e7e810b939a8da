' Wraps an embedded Crystal Reports layout as a typed report class, and adds a component that the
' report caching layer can use to produce instances of it. The report class pins the resource
' names that locate the layout, and gives typed access to its five sections and twenty-eight
' parameter fields. Each accessor reads the live ReportDefinition or DataDefinition by fixed
' zero-based position. The cached component implements ICachedReport with fixed settings, and
' builds a fresh report each time CreateReport is called. Because access is purely positional, the
' order of sections and parameters inside the layout must stay aligned with the indices used here.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

''' <summary>
''' Typed report class; the ReportClass base does the loading and rendering, and this class only
''' supplies names and positional accessors on top of it.
''' </summary>
Public Class Crystal_Report11Aval000
    Inherits ReportClass

    ''' <summary>
    ''' The constructor is empty, so no parameters are set here; callers must fill the parameter
    ''' fields before the report runs.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Short file name of the embedded layout; the getter is constant and the setter discards its
    ''' value, so assigning this property has no effect.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "1Aval000.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Always reports True, and like the other overridden properties it silently ignores writes.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Namespace-qualified resource name, the root namespace followed by the file name; it has to
    ''' match the manifest name of the embedded layout for the lookup to succeed.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "QuanoVan.1Aval000.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) together with Hidden serialization keeps this and every accessor below out
    ''' of the property grid and out of designer-generated code.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
   ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Sections are indexed from zero, so Section1 maps to Sections(0) and Section5 to
            ' Sections(4); the report needs at least five sections or the later accessors fail on
            ' index.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' Parameter accessors follow the same zero-based scheme over DataDefinition.ParameterFields;
    ''' each call performs a fresh lookup and caches nothing, so it always reflects the currently
    ''' loaded definition.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_NomEmp() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_LugExp() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_Contrato() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_Fecha() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_Importe() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_ImpTxt() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property


    ''' <summary>
    ''' Index 6 sits between Parameter_ImpTxt at 5 and Parameter_NumDocs at 7; inserting a parameter
    ''' earlier in the layout would shift all of these by one.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_Moratorio() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property


    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_NumDocs() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_Firma() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property


    ''' <summary>
    ''' Indices 9 to 11 hold the three numbered NumDoc fields, and 12 to 14 hold the matching FecVen
    ''' fields; the two groups are separate runs, not interleaved.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_NumDoc1() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property


    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_NumDoc2() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property


    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_NumDoc3() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property


    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_FecVen1() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property


    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_FecVen2() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_FecVen3() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property

    ''' <summary>
    ''' Indices 15 to 18 form a group of four (Nom, Dom, Col, Ciu); the same Dom, Col and Ciu
    ''' pattern repeats with suffix 1 at 19 to 22 and suffix 2 at 23 to 26, each group starting with
    ''' its own Ava entry.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_Nom() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property


    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_Dom() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property


    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_Col() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(17)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_Ciu() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(18)
        End Get
    End Property

    ''' <summary>
    ''' First entry of the suffix-1 group, so Parameter_Ava1 is 15 plus 4, giving index 19.
    ''' </summary>
    <Browsable(False), _
 DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
ReadOnly Property Parameter_Ava1() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(19)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_Dom1() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(20)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
   ReadOnly Property Parameter_Col1() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(21)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parameter_Ciu1() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(22)
        End Get
    End Property
    ''' <summary>
    ''' First entry of the suffix-2 group, one group of four after Ava1, so 19 plus 4 gives index
    ''' 23.
    ''' </summary>
    <Browsable(False), _
DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
ReadOnly Property Parameter_Ava2() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(23)
        End Get
    End Property

    <Browsable(False), _
DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
   ReadOnly Property Parameter_Dom2() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(24)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
   ReadOnly Property Parameter_Col2() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(25)
        End Get
    End Property

    <Browsable(False), _
DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
   ReadOnly Property Parameter_Ciu2() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(26)
        End Get
    End Property

    ''' <summary>
    ''' The last parameter, at 27, which makes twenty-eight parameter accessors in total, counting
    ''' indices 0 to 27.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
   ReadOnly Property Parameter_Moneda() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(27)
        End Get
    End Property


End Class

''' <summary>
''' The toolbox icon is taken from a bitmap resource named report.bmp that sits beside the
''' ExportOptions type in its assembly.
''' </summary>
<ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedCrystal_Report11Aval000
    Inherits Component
    Implements ICachedReport
    ''' <summary>
    ''' The constructor is empty; all behaviour comes from the ICachedReport members below.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Always reports True, so the caching layer may keep instances; writes are ignored because the
    ''' setter is empty.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Always False, so cached instances do not share database logon information; as with the other
    ''' properties, the setter does nothing.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Returns the library's default timeout constant, and assigning a different TimeSpan has no
    ''' effect.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property


    ''' <summary>
    ''' Builds a new report on every call rather than reusing one, so each caller gets its own
    ''' parameter state.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As New Crystal_Report11Aval000
        ' Copies this component's Site onto the new report, so the report sees the same hosting
        ' container and its services as the component.
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' The key starts as Nothing and is never assigned, so this method always returns Nothing and
    ''' leaves the choice of cache key to the caching layer.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing


        Return key
    End Function
End Class
