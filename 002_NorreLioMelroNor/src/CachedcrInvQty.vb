' Exposes the crInvQty report to a report cache: CreateReport returns a new document on each call,
' and the properties tell the cache to keep it, not to share logons, and how long to hold it. None
' of these settings can be changed through the properties, as every setter is empty.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
<Global.System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcrInvQty
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim report As New crInvQty()
        ' Gives the report the same Site as this component, or Nothing if it has none.
        report.Site = Me.Site
        return report
    End Function
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As string Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' The RequestContext argument is not read, so every request gets the same answer.
        return Nothing
    End Function
    Public Overridable Property IsCacheable As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            return True
        End Get
        Set
        End Set
    End Property
    Public Overridable Property ShareDBLogonInfo As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Logon details are not shared between cached copies of this report.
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
