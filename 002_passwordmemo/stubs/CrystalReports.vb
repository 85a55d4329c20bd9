' Stand-in for Crystal Reports, a report engine and viewer this machine lacks: the types and
' members that CrystalReport1 and Form6 use. A report holds named text objects and the data set it
' was given; the viewer shows the report's text objects and the rows of that data set. The .rpt
' layout is not read.
Imports System.ComponentModel

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class TextObject
        Public Property Text As String = ""
    End Class

    Public Class Section
    End Class

    Public Class ReportObjects
        Implements IEnumerable
        Private ReadOnly Objects As New Dictionary(Of String, TextObject)

        ' An object is created empty the first time its name is asked for.
        Default Public ReadOnly Property Item(ByVal name As String) As TextObject
            Get
                If Not Objects.ContainsKey(name) Then Objects(name) = New TextObject
                Return Objects(name)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Objects.Values.GetEnumerator()
        End Function
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New List(Of Section) From {New Section, New Section, New Section, New Section, New Section}
        Public ReadOnly Property ReportObjects As New ReportObjects
    End Class

    Public Class ReportDocument
        Inherits Component
        Public ReadOnly Property ReportDefinition As New ReportDefinition
        Public Property DataSource As DataSet

        Public Sub SetDataSource(ByVal data As DataSet)
            DataSource = data
        End Sub
    End Class

    Public Class ReportClass
        Inherits ReportDocument
        Public Overridable Property ResourceName As String
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String
    End Class

End Namespace

Namespace Global.CrystalDecisions.[Shared]
    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class
End Namespace

Namespace Global.CrystalDecisions.ReportSource
    Public Interface ICachedReport
        Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.[Shared].RequestContext) As String
        Property CacheTimeOut As TimeSpan
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
    End Interface

    Public Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromHours(6)
    End Class
End Namespace

Namespace Global.CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.TextBox

        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property SelectionFormula As String
        Public Property ShowGroupTreeButton As Boolean
        Public Property ViewTimeSelectionFormula As String
        Public Property ReportSource As Object

        Public Sub New()
            Multiline = True
            Me.ReadOnly = True
            ScrollBars = System.Windows.Forms.ScrollBars.Both
        End Sub

        ' The report is laid out when the viewer is shown, after its caller has set the text objects.
        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            Dim report As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            If Visible AndAlso report IsNot Nothing Then
                Dim lines As New List(Of String)
                For Each o As CrystalDecisions.CrystalReports.Engine.TextObject In report.ReportDefinition.ReportObjects
                    lines.Add(o.Text)
                Next
                If report.DataSource IsNot Nothing Then
                    For Each row As DataRow In report.DataSource.Tables(0).Rows
                        lines.Add(String.Join(vbTab, Array.ConvertAll(row.ItemArray, Function(v) Convert.ToString(v))))
                    Next
                End If
                Text = String.Join(vbCrLf, lines)
            End If
            MyBase.OnVisibleChanged(e)
        End Sub
    End Class

End Namespace
