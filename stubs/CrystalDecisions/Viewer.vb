' Stand-in for CrystalDecisions.Windows.Forms (Crystal Reports for .NET): the report viewer
' control. It shows the report it is given as plain text (name, parameter values, data rows) on a
' page view, and its Imprimir button prints it as ReportDocument.PrintToPrinter does.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    ''' <summary>The viewer's page area: a tab control whose page holds the report text.</summary>
    Public Class PageView
        Inherits Control

        Friend txtReporte As New TextBox

        Public Sub New()
            Dim tabs As New TabControl With {.Dock = DockStyle.Fill}
            Dim pagina As New TabPage("Reporte")
            txtReporte.Multiline = True
            txtReporte.ReadOnly = True
            txtReporte.WordWrap = False
            txtReporte.ScrollBars = ScrollBars.Both
            txtReporte.Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 10)
            txtReporte.Dock = DockStyle.Fill
            pagina.Controls.Add(txtReporte)
            tabs.TabPages.Add(pagina)
            Controls.Add(tabs)
        End Sub
    End Class

    Public Class CrystalReportViewer
        Inherits UserControl

        Private objFuente As Object
        Private pgvPagina As New PageView With {.Dock = DockStyle.Fill}
        Private WithEvents tsbImprimir As New ToolStripButton("Imprimir")

        Public Property ActiveViewIndex As Integer = -1
        Public Property DisplayGroupTree As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True

        Public Sub New()
            Dim barra As New ToolStrip With {.Dock = DockStyle.Top}
            barra.Items.Add(tsbImprimir)
            Controls.Add(pgvPagina)
            Controls.Add(barra)
        End Sub

        ''' <summary>The report shown: a ReportDocument, or Nothing for an empty viewer.</summary>
        Public Property ReportSource As Object
            Get
                Return objFuente
            End Get
            Set(ByVal value As Object)
                objFuente = value
                Muestra()
            End Set
        End Property

        ''' <summary>1 fits the page width, 2 the whole page, other values are percents; the text view has one size.</summary>
        Public Sub Zoom(ByVal zoomLevel As Integer)
        End Sub

        Public Overrides Sub Refresh()
            Muestra()
            MyBase.Refresh()
        End Sub

        Private Sub Muestra()
            Dim doc As ReportDocument = TryCast(objFuente, ReportDocument)
            If doc Is Nothing Then
                pgvPagina.txtReporte.Text = ""
            Else
                doc.AseguraCarga()
                pgvPagina.txtReporte.Text = doc.Texto().Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
            End If
        End Sub

        Private Sub tsbImprimir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbImprimir.Click
            Dim doc As ReportDocument = TryCast(objFuente, ReportDocument)
            If doc IsNot Nothing Then doc.PrintToPrinter(1, False, 0, 0)
        End Sub
    End Class

End Namespace
