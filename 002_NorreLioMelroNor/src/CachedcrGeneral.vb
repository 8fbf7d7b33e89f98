''' <summary>
''' Serves the crGeneral report to the Crystal Reports engine as a cached report. Cache behaviour
''' comes from properties that return fixed values, and CreateReport produces each new document. The
''' only thing passed from this component into the report is its Site.
''' </summary>
<Global.System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
    Public Class CachedcrGeneral
       Inherits System.ComponentModel.Component
       Implements CrystalDecisions.ReportSource.ICachedReport

	Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
		Get
			' Fixed at True. The setter below has no body, so writes are lost.
			Return True
		End Get

		Set(ByVal Value As Boolean)
		End Set

	End Property

       'Shared DB LogOnInfo by default: 
       'let's this be true or false based on your needs
       Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
           Get
               Return False
           End Get

           Set(ByVal Value As Boolean)
           End Set
       End Property

       'Cache timeout is set to the default cache timeout value
       Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
           Get
               ' The setter ignores its value, so every read returns the same default timeout.
               Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
           End Get
           Set(ByVal value As TimeSpan)

           End Set
       End Property

	''' <summary>
	''' Produces a new crGeneral on each call and copies this component's Site onto it so the report
	''' shares the component's container.
	''' </summary>
	Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
		Dim tempReport As crGeneral = New crGeneral
		tempReport.Site = Me.Site
		Return tempReport
	End Function

	Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
		' Nothing is derived from the request, so every call returns Nothing.
		Dim key As String = Nothing

		Return key
	End Function
End Class
