' Wraps seven Crystal Reports report classes as designer components that a report cache can hold
' and rebuild. Each class implements ICachedReport in the same way. CreateReport builds a fresh
' instance of its own report type and passes it the component's Site, while the properties return
' fixed cache settings. Every class is cacheable, declines shared database logon info, uses
' CachedReportConstants.DEFAULT_TIMEOUT and supplies no custom cache key. The setters discard
' their values, so these settings can only change by overriding the Overridable members in a
' subclass.
Imports System
Imports System.ComponentModel
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.[Shared]

''' <summary>
''' ToolboxBitmap looks up the report.bmp resource in the assembly and namespace of ExportOptions,
''' so the icon comes from the Crystal library rather than from this project.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")> _
Public Class CachedcrOpenQU
    Inherits Component
    Implements ICachedReport


    ''' <summary>
    ''' The request argument is never read, so the result is Nothing for every request, and this
    ''' class adds nothing request-specific to a cache key.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Return Nothing
    End Function ' GetCustomizedCacheKey()


    ''' <summary>
    ''' Each call builds a new crOpenQU, so two calls never hand back the same document object.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim document as ReportDocument = New crOpenQU
        ' Copying Site lets the report reach the same container services as this component; if the
        ' component was never sited, Site is Nothing and the report gets Nothing too.
        document.Site = Me.Site
        Return document
    End Function
    ''' <summary>
    ''' Browsable(False) keeps this property out of the Properties window, where an edited value
    ''' would be silently dropped by the setter.
    ''' </summary>
    <Browsable(False)> _
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(value as Boolean)
            ' Exit Property leaves at once, so IsCacheable = False stores nothing and the getter
            ' still returns True afterwards.
            Exit Property
        End Set
    End Property


    <Browsable(False)> _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            ' A fixed False declines sharing database logon info between report instances, and no
            ' assignment can turn it on.
            Return False
        End Get
        Set(value as Boolean)
            Exit Property
        End Set
    End Property


    <Browsable(False)> _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' All seven classes read the same constant, so changing
            ' CachedReportConstants.DEFAULT_TIMEOUT changes the timeout for every report here at
            ' once.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value as TimeSpan)
            ' Any TimeSpan assigned here, even TimeSpan.Zero, is discarded, so a different timeout
            ' needs a subclass that overrides the getter.
            Exit Property
        End Set
    End Property
End Class

'--------------------------------------------------------------------------------------------------------------------------------

<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")> _
Public Class CachedcrOrigInv
    Inherits Component
    Implements ICachedReport


    ''' <summary>
    ''' CachedcrOrigInv repeats CachedcrOpenQU member for member; the report type created in
    ''' CreateReport is the only difference.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Return Nothing
    End Function ' GetCustomizedCacheKey()


    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' A new crOrigInv per call means parameters or logon changes made on one returned document
        ' do not touch another.
        Dim document as ReportDocument = New crOrigInv
        document.Site = Me.Site
        Return document
    End Function
    <Browsable(False)> _
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            ' True here does not depend on any state, because the class has no fields.
            Return True
        End Get
        Set(value as Boolean)
            Exit Property
        End Set
    End Property


    <Browsable(False)> _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            ' Overriding this getter in a subclass is the only way to return True, since the
            ' setter ignores its value.
            Return False
        End Get
        Set(value as Boolean)
            Exit Property
        End Set
    End Property


    <Browsable(False)> _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value as TimeSpan)
            Exit Property
        End Set
    End Property
End Class

'--------------------------------------------------------------------------------------------------------------------------------


<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")> _
Public Class CachedcrListCustomers
    Inherits Component
    Implements ICachedReport


    ''' <summary>
    ''' To vary the cache key for crListCustomers by request, override this and build a string from
    ''' the RequestContext; the base version ignores the request and returns Nothing.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Return Nothing
    End Function ' GetCustomizedCacheKey()


    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' The result is typed as ReportDocument, so callers see the base Crystal type rather than
        ' crListCustomers.
        Dim document as ReportDocument = New crListCustomers
        document.Site = Me.Site
        Return document
    End Function
    <Browsable(False)> _
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(value as Boolean)
            ' The discarded value also means designer serialization or property binding can never
            ' make this report uncacheable.
            Exit Property
        End Set
    End Property


    <Browsable(False)> _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(value as Boolean)
            Exit Property
        End Set
    End Property


    <Browsable(False)> _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' Read on every access, so the value always matches the constant at the moment of the
            ' call.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value as TimeSpan)
            Exit Property
        End Set
    End Property
End Class

'--------------------------------------------------------------------------------------------------------------------------------

<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")> _
Public Class CachedcrListInventory
    Inherits Component
    Implements ICachedReport


    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Return Nothing
    End Function ' GetCustomizedCacheKey()


    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' crListInventory is built with its parameterless constructor, and no parameters or logon
        ' details are set before it is returned.
        Dim document as ReportDocument = New crListInventory
        document.Site = Me.Site
        Return document
    End Function
    <Browsable(False)> _
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            ' Because this getter is Overridable, a subclass can return False to keep inventory
            ' reports out of the cache.
            Return True
        End Get
        Set(value as Boolean)
            Exit Property
        End Set
    End Property


    <Browsable(False)> _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(value as Boolean)
            ' Ignoring the assignment keeps this property in agreement with the constant False
            ' getter above.
            Exit Property
        End Set
    End Property


    <Browsable(False)> _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value as TimeSpan)
            Exit Property
        End Set
    End Property
End Class

'--------------------------------------------------------------------------------------------------------------------------------

<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")> _
Public Class CachedcrListVendors
    Inherits Component
    Implements ICachedReport


    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Return Nothing
    End Function ' GetCustomizedCacheKey()


    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' As in the other classes, Site is assigned after construction and before return, so the
        ' report is sited before any caller uses it.
        Dim document as ReportDocument = New crListVendors
        document.Site = Me.Site
        Return document
    End Function
    <Browsable(False)> _
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(value as Boolean)
            Exit Property
        End Set
    End Property


    <Browsable(False)> _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            ' False for crListVendors, exactly as for every other report in this file.
            Return False
        End Get
        Set(value as Boolean)
            Exit Property
        End Set
    End Property


    <Browsable(False)> _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' A longer or shorter lifetime for vendor reports needs an override here, since the
            ' setter stores nothing.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value as TimeSpan)
            Exit Property
        End Set
    End Property
End Class

'--------------------------------------------------------------------------------------------------------------------------------

<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")> _
Public Class CachedcrListSalesPersons
    Inherits Component
    Implements ICachedReport


    ''' <summary>
    ''' Nothing for every request, so GetCustomizedCacheKey gives crListSalesPersons no
    ''' request-specific key of its own.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Return Nothing
    End Function ' GetCustomizedCacheKey()


    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' Each call returns a distinct crListSalesPersons, and this component keeps no reference
        ' to it after returning.
        Dim document as ReportDocument = New crListSalesPersons
        document.Site = Me.Site
        Return document
    End Function
    <Browsable(False)> _
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(value as Boolean)
            ' Assignments are dropped here as well, so IsCacheable keeps returning True.
            Exit Property
        End Set
    End Property


    <Browsable(False)> _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(value as Boolean)
            Exit Property
        End Set
    End Property


    <Browsable(False)> _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value as TimeSpan)
            Exit Property
        End Set
    End Property
End Class

'--------------------------------------------------------------------------------------------------------------------------------

<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")> _
Public Class CachedcrListCenters
    Inherits Component
    Implements ICachedReport


    ''' <summary>
    ''' The last class follows the same pattern, with crListCenters as its report type.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Return Nothing
    End Function ' GetCustomizedCacheKey()


    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' A fresh crListCenters is created on every call, so nothing from an earlier document
        ' carries over.
        Dim document as ReportDocument = New crListCenters
        document.Site = Me.Site
        Return document
    End Function
    <Browsable(False)> _
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(value as Boolean)
            Exit Property
        End Set
    End Property


    <Browsable(False)> _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            ' Returns False and ignores the setter, like the six classes above it.
            Return False
        End Get
        Set(value as Boolean)
            Exit Property
        End Set
    End Property


    <Browsable(False)> _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' The same shared default timeout closes the set, so all seven reports share one cache
            ' lifetime unless a subclass overrides it.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value as TimeSpan)
            Exit Property
        End Set
    End Property
End Class

'--------------------------------------------------------------------------------------------------------------------------------
