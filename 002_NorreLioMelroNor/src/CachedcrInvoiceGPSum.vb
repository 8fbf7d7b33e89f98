' Produces crInvoiceGPSum report documents for a report cache and answers its caching questions
' with constants. CreateReport builds one new document per call; the key, cacheability,
' logon-sharing and timeout members return fixed values, and their setters store nothing.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
<Global.System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcrInvoiceGPSum
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim report As New crInvoiceGPSum()
        ' The report takes over this component's Site, which is Nothing when the component has not
        ' been sited.
        report.Site = Me.Site
        return report
    End Function
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As string Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' No request-dependent key: the RequestContext argument is not read.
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
            ' Returning False keeps each cached report's database logon separate.
            return False
        End Get
        Set
        End Set
    End Property
    Public Overridable Property CacheTimeOut As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Same default timeout constant as the other cached report wrappers.
            return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
        End Set
    End Property
End Class
