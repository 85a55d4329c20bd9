' Typed wrapper around the report resource CrystalReport1.rpt for the Crystal Reports engine, plus
' a cache component that builds it. CrystalReport1 names its embedded resource and exposes five
' report sections by position, hidden from the designer and the property grid.
' CachedCrystalReport1 hands out a new CrystalReport1 carrying the component's Site on each call
' and reports fixed cache settings whose setters are ignored.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

Public Class CrystalReport1
    Inherits ReportClass
    
    ''' <summary>
    ''' The setter does nothing, so the resource name cannot be redirected at run time; the same
    ''' holds for the two properties below.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "CrystalReport1.rpt"
        End Get
        Set(ByVal Value As String)
            ' Do nothing
        End Set
    End Property
    
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set(ByVal Value As Boolean)
            ' Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Qualified name of the embedded resource, pairing the passwordmemo root with the file name
    ''' returned by ResourceName.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "passwordmemo.CrystalReport1.rpt"
        End Get
        Set(ByVal Value As String)
            ' Do nothing
        End Set
    End Property
    
    #Region "Report Sections"
    
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    <Browsable(false)>  _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Sections are read by index, so the layout needs at least five sections for these
            ' getters to succeed; Section1 is index 0 and Section5 is index 4.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property
    
    <Browsable(false)>  _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property
    
    <Browsable(false)>  _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property
    
    <Browsable(false)>  _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    
    <Browsable(false)>  _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
    
    #End Region
End Class

<ToolboxBitmap(GetType(ExportOptions), "report.bmp")>  _
Public Class CachedCrystalReport1
    Inherits Component
    Implements ICachedReport
    
    ' Methods
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Builds a fresh report on every call and gives it this component's Site.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim document As CrystalReport1 = New CrystalReport1
        document.Site = Me.Site
        Return document
    End Function
    
    ''' <summary>
    ''' Returning Nothing supplies no custom cache key.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Return Nothing
    End Function
    
    ' Properties
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' Reports the library's default timeout; assigned values are discarded, as with the
            ' two settings below.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
            
        End Set
    End Property
    
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return true
        End Get
        Set
            
        End Set
    End Property
    
    ''' <summary>
    ''' False means database logon information is not shared.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return false
        End Get
        Set
            
        End Set
    End Property
    
End Class
