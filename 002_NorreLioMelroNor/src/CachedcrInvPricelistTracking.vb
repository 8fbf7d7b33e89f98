' Supplies crInvPricelistTracking report documents to a report cache along with constant cache
' settings. Each CreateReport call builds a new document; IsCacheable, ShareDBLogonInfo and
' CacheTimeOut always return the same values because their setters do nothing with what they are
' given.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
<Global.System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcrInvPricelistTracking
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim report As New crInvPricelistTracking()
        ' The new report inherits this component's Site, keeping it in the same design or hosting
        ' container.
        report.Site = Me.Site
        return report
    End Function
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As string Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        return Nothing
    End Function
    Public Overridable Property IsCacheable As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Always True: assigning False has no effect, so the report stays cacheable.
            return True
        End Get
        Set
        End Set
    End Property
    Public Overridable Property ShareDBLogonInfo As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' False keeps database logon information per report instead of shared across cached
            ' instances.
            return False
        End Get
        Set
        End Set
    End Property
    Public Overridable Property CacheTimeOut As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
        End Set
    End Property
End Class
