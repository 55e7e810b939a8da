' Stand-in for CrystalDecisions.CrystalReports.Engine (Crystal Reports for .NET): a plain renderer
' with no layout. A ReportDocument keeps the name of the .rpt file it loaded (or, for a typed
' ReportClass, of its embedded template), the parameter values and the data it was given, and
' renders them as plain text: PrintToPrinter writes that text to a file in the spool folder
' (CRYSTAL_SPOOL, else <temp>/CrystalSpool), Export writes it as a plain PDF.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Text
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Class LoadSaveReportException
        Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ReportDocument
        Inherits Component

        Private strArchivo As String = ""
        Private bolCargado As Boolean
        Private lstNombres As New List(Of String)
        Private dicValores As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private datTablas As New List(Of DataTable)
        Private objExportOptions As New ExportOptions
        Private objDefinicion As New ReportDefinition
        Private objDatos As New DataDefinition(Me)
        Private Shared intImpresion As Integer

        Friend ReadOnly Property IsLoaded As Boolean
            Get
                Return bolCargado
            End Get
        End Property

        ''' <summary>Loads a report file; the values and data of the report loaded before are dropped.</summary>
        Public Sub Load(ByVal filename As String)
            If filename Is Nothing OrElse Not File.Exists(filename) Then
                Throw New LoadSaveReportException("Invalid report file path: " & filename)
            End If
            Carga(filename)
        End Sub

        Friend Sub Carga(ByVal nombre As String)
            strArchivo = nombre
            bolCargado = True
            lstNombres.Clear()
            dicValores.Clear()
            datTablas.Clear()
        End Sub

        ''' <summary>Unloads the report: its values and data are dropped until it is loaded again.</summary>
        Public Sub Close()
            Carga("")
            bolCargado = False
        End Sub

        Friend Overridable Sub AseguraCarga()
            If Not bolCargado Then Throw New LoadSaveReportException("Load report failed: no report loaded.")
        End Sub

        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            AseguraCarga()
            If Not dicValores.ContainsKey(name) Then lstNombres.Add(name)
            dicValores(name) = val
        End Sub

        ''' <summary>Gives the report its rows: a DataTable, a DataView or a DataSet (all its tables).</summary>
        Public Sub SetDataSource(ByVal dataSet As Object)
            AseguraCarga()
            datTablas.Clear()
            If TypeOf dataSet Is DataTable Then
                datTablas.Add(DirectCast(dataSet, DataTable))
            ElseIf TypeOf dataSet Is DataView Then
                datTablas.Add(DirectCast(dataSet, DataView).ToTable())
            ElseIf TypeOf dataSet Is DataSet Then
                For Each t As DataTable In DirectCast(dataSet, DataSet).Tables
                    datTablas.Add(t)
                Next
            Else
                Throw New ArgumentException("Unsupported data source type.")
            End If
        End Sub

        Public ReadOnly Property ExportOptions As ExportOptions
            Get
                Return objExportOptions
            End Get
        End Property

        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                Return objDefinicion
            End Get
        End Property

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                Return objDatos
            End Get
        End Property

        Friend ReadOnly Property NombresParametros As List(Of String)
            Get
                Return lstNombres
            End Get
        End Property

        ''' <summary>
        ''' Writes the report to the spool folder as text, once per copy. Without layout there is
        ''' one page, so startPageN and endPageN only matter when they exclude page 1.
        ''' </summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            AseguraCarga()
            If startPageN > 1 Then Exit Sub
            Dim strCarpeta As String = CarpetaSpool()
            Directory.CreateDirectory(strCarpeta)
            Dim sb As New StringBuilder
            For i As Integer = 1 To Math.Max(nCopies, 1)
                If i > 1 Then sb.Append(ChrW(12))
                sb.Append(Texto())
            Next
            intImpresion += 1
            Dim strNombre As String = Path.GetFileNameWithoutExtension(strArchivo.Replace("\", "/")) & "_" & _
                Date.Now.ToString("yyyyMMdd-HHmmss-fff", CultureInfo.InvariantCulture) & "_" & intImpresion & ".txt"
            File.WriteAllText(Path.Combine(strCarpeta, strNombre), sb.ToString(), New UTF8Encoding(False))
        End Sub

        ''' <summary>The printer's spool folder: CRYSTAL_SPOOL if set, else CrystalSpool in the temp folder.</summary>
        Private Shared Function CarpetaSpool() As String
            Dim strCarpeta As String = Environment.GetEnvironmentVariable("CRYSTAL_SPOOL")
            If String.IsNullOrEmpty(strCarpeta) Then strCarpeta = Path.Combine(Path.GetTempPath(), "CrystalSpool")
            Return strCarpeta
        End Function

        ''' <summary>Exports as ExportOptions says; the stand-in writes PDF files on disk.</summary>
        Public Sub Export()
            AseguraCarga()
            If objExportOptions.ExportDestinationType <> ExportDestinationType.DiskFile Then
                Throw New NotSupportedException("Only disk file export is available.")
            End If
            If objExportOptions.ExportFormatType <> ExportFormatType.PortableDocFormat Then
                Throw New NotSupportedException("Only PDF export is available.")
            End If
            Dim opc As DiskFileDestinationOptions = TryCast(objExportOptions.DestinationOptions, DiskFileDestinationOptions)
            If opc Is Nothing OrElse String.IsNullOrEmpty(opc.DiskFileName) Then
                Throw New ArgumentException("No disk file name given for the export.")
            End If
            Pdf.Escribe(opc.DiskFileName, Texto())
        End Sub

        ''' <summary>The report as plain text: its name, its parameter values and its data rows.</summary>
        Friend Function Texto() As String
            Dim sb As New StringBuilder
            sb.AppendLine("Reporte: " & Path.GetFileName(strArchivo.Replace("\", "/")))
            sb.AppendLine()
            sb.AppendLine("Parámetros:")
            For Each strNom As String In lstNombres
                sb.AppendLine("  " & strNom & " = " & Formato(dicValores(strNom)))
            Next
            For Each t As DataTable In datTablas
                sb.AppendLine()
                sb.AppendLine("Datos: " & t.TableName & " (" & t.Rows.Count & " filas)")
                Dim cols As New List(Of String)
                For Each c As DataColumn In t.Columns
                    cols.Add(c.ColumnName)
                Next
                sb.AppendLine("  " & String.Join(" | ", cols))
                For Each r As DataRow In t.Rows
                    Dim vals As New List(Of String)
                    For Each c As DataColumn In t.Columns
                        vals.Add(Formato(r(c)))
                    Next
                    sb.AppendLine("  " & String.Join(" | ", vals))
                Next
            Next
            Return sb.ToString()
        End Function

        Private Shared Function Formato(ByVal valor As Object) As String
            If valor Is Nothing OrElse TypeOf valor Is DBNull Then Return ""
            If TypeOf valor Is Date Then
                Dim d As Date = DirectCast(valor, Date)
                If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
                Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            End If
            If TypeOf valor Is IFormattable Then Return DirectCast(valor, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
            Return valor.ToString()
        End Function
    End Class

    ''' <summary>
    ''' A typed report: its template is embedded in the assembly of the class under
    ''' FullResourceName, and it is loaded from there the first time the report is used.
    ''' </summary>
    Public Class ReportClass
        Inherits ReportDocument

        Private strRecurso As String = ""
        Private strRecursoCompleto As String = ""
        Private bolNuevo As Boolean

        Public Overridable Property ResourceName As String
            Get
                Return strRecurso
            End Get
            Set(ByVal value As String)
                strRecurso = value
            End Set
        End Property

        Public Overridable Property NewGenerator As Boolean
            Get
                Return bolNuevo
            End Get
            Set(ByVal value As Boolean)
                bolNuevo = value
            End Set
        End Property

        Public Overridable Property FullResourceName As String
            Get
                Return strRecursoCompleto
            End Get
            Set(ByVal value As String)
                strRecursoCompleto = value
            End Set
        End Property

        Friend Overrides Sub AseguraCarga()
            If IsLoaded Then Exit Sub
            Using s = Me.GetType().Assembly.GetManifestResourceStream(FullResourceName)
                If s Is Nothing Then Throw New LoadSaveReportException("Load report failed: resource " & FullResourceName & " not found.")
            End Using
            Carga(ResourceName)
        End Sub
    End Class

    Public Class Section
        Private strNombre As String
        Friend Sub New(ByVal nombre As String)
            strNombre = nombre
        End Sub
        Friend ReadOnly Property Name As String
            Get
                Return strNombre
            End Get
        End Property
    End Class

    ''' <summary>The sections of a blank template: header, page header, details, footer, page footer.</summary>
    Public Class ReportDefinition
        Private lstSecciones As New List(Of Section)
        Friend Sub New()
            For i As Integer = 1 To 5
                lstSecciones.Add(New Section("Section" & i))
            Next
        End Sub
        Public ReadOnly Property Sections As Sections
            Get
                Return New Sections(lstSecciones)
            End Get
        End Property
    End Class

    Public Class Sections
        Private lst As List(Of Section)
        Friend Sub New(ByVal secciones As List(Of Section))
            lst = secciones
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As Section
            Get
                Return lst(index)
            End Get
        End Property
    End Class

    Public Class ParameterFieldDefinition
        Implements IParameterField
        Private strNombre As String
        Friend Sub New(ByVal nombre As String)
            strNombre = nombre
        End Sub
        Friend ReadOnly Property Name As String
            Get
                Return strNombre
            End Get
        End Property
    End Class

    ''' <summary>The report's parameter fields, in the order their values were first set.</summary>
    Public Class ParameterFieldDefinitions
        Private doc As ReportDocument
        Friend Sub New(ByVal reporte As ReportDocument)
            doc = reporte
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As ParameterFieldDefinition
            Get
                Return New ParameterFieldDefinition(doc.NombresParametros(index))
            End Get
        End Property
    End Class

    Public Class DataDefinition
        Private doc As ReportDocument
        Friend Sub New(ByVal reporte As ReportDocument)
            doc = reporte
        End Sub
        Public ReadOnly Property ParameterFields As ParameterFieldDefinitions
            Get
                Return New ParameterFieldDefinitions(doc)
            End Get
        End Property
    End Class

End Namespace
