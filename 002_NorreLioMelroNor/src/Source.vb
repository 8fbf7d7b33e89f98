' Wraps five Crystal Reports report classes in components that implement ICachedReport, so a
' report cache can build, key and expire each report the same way. Each wrapper follows one
' pattern: CreateReport constructs a fresh instance of its report class and hands it this
' component's site, while the cache settings are fixed values returned by getters. None of the
' wrappers keeps state of its own, and Site is the only value passed from wrapper to report. The
' five classes differ only in which report type CreateReport instantiates, so a caching change has
' to be made in each class or in an overriding subclass.
Imports System.ComponentModel
Imports System.Drawing
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Wraps crCustAgedSummary. The toolbox icon is the report.bmp resource looked up beside the
''' ExportOptions type, and since every member is Overridable, a subclass can replace any cache
''' setting.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcrCustAgedSummary
    Inherits Component
    Implements ICachedReport
    Public Sub New()
    End Sub
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' A new report is built on every call, so the cache, not this class, decides when
        ' instances are reused.
        Dim report As New crCustAgedSummary
        ' Gives the report the same site as this component so it joins the same container; when
        ' the wrapper is not sited, this passes Nothing.
        report.Site = Me.Site
        Return report
    End Function
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' The key used by the cache is the name of the report class.
        ' Modify this function if a more complex caching scheme is required.
        Return Nothing
    End Function
    ''' <summary>
    ''' The setter discards its value, so assigning IsCacheable has no effect and the getter keeps
    ''' returning True; override the property to change it.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(Value As Boolean)
        End Set
    End Property
    ''' <summary>
    ''' Returning False tells the cache not to share database logon information between instances of
    ''' this report; the setter is likewise ignored.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(Value As Boolean)
        End Set
    End Property
    ''' <summary>
    ''' Expiry comes from the shared DEFAULT_TIMEOUT constant, so changing that constant changes all
    ''' five wrappers at once.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(Value As TimeSpan)
        End Set
    End Property
End Class

''' <summary>
''' Same pattern as the wrapper above, applied to crCustAgedSummaryG, with identical cache settings.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcrCustAgedSummaryG
    Inherits Component
    Implements ICachedReport
    Public Sub New()
    End Sub
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim report As New crCustAgedSummaryG
        ' Sited exactly like the other wrappers, so all reports built here share their wrapper's
        ' container.
        report.Site = Me.Site
        Return report
    End Function
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' The key used by the cache is the name of the report class.
        ' Modify this function if a more complex caching scheme is required.
        Return Nothing
    End Function
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(Value As Boolean)
        End Set
    End Property
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(Value As Boolean)
        End Set
    End Property
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(Value As TimeSpan)
        End Set
    End Property
End Class

''' <summary>
''' Wraps crCustPricelist with the same fixed settings: cacheable, no shared logon, default timeout.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcrCustPricelist
    Inherits Component
    Implements ICachedReport
    Public Sub New()
    End Sub
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' Only this type name distinguishes the class from its neighbours; swapping it changes
        ' which report the cache serves under this wrapper.
        Dim report As New crCustPricelist
        report.Site = Me.Site
        Return report
    End Function
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' The key used by the cache is the name of the report class.
        ' Modify this function if a more complex caching scheme is required.
        Return Nothing
    End Function
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(Value As Boolean)
        End Set
    End Property
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(Value As Boolean)
        End Set
    End Property
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(Value As TimeSpan)
        End Set
    End Property
End Class

''' <summary>
''' Wraps crCustSales; like the others, it relies on the default key built from the report class
''' name, so it never collides with the summary variant below.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcrCustSales
    Inherits Component
    Implements ICachedReport
    Public Sub New()
    End Sub
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim report As New crCustSales
        report.Site = Me.Site
        Return report
    End Function
    ''' <summary>
    ''' Returning Nothing here, rather than a key derived from the request, makes every request
    ''' share one cached entry for this report.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' The key used by the cache is the name of the report class.
        ' Modify this function if a more complex caching scheme is required.
        Return Nothing
    End Function
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(Value As Boolean)
        End Set
    End Property
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(Value As Boolean)
        End Set
    End Property
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(Value As TimeSpan)
        End Set
    End Property
End Class

''' <summary>
''' Wraps crCustSalesSummary, the last of the five identical wrappers.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcrCustSalesSummary
    Inherits Component
    Implements ICachedReport
    Public Sub New()
    End Sub
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' Constructed per call, so any parameters or logon details must be applied by the caller
        ' after CreateReport returns.
        Dim report As New crCustSalesSummary
        report.Site = Me.Site
        Return report
    End Function
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' The key used by the cache is the name of the report class.
        ' Modify this function if a more complex caching scheme is required.
        Return Nothing
    End Function
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(Value As Boolean)
        End Set
    End Property
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(Value As Boolean)
        End Set
    End Property
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' As in every wrapper here, any value set through this property is ignored and the
            ' shared default is returned.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(Value As TimeSpan)
        End Set
    End Property
End Class
