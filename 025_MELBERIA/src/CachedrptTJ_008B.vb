''' <summary>
''' Lets the report cache create rptTJ_008B instances through ICachedReport.
''' </summary>
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>  _
Public Class CachedrptTJ_008B
	Inherits System.ComponentModel.Component
	Implements CrystalDecisions.ReportSource.ICachedReport
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Cacheable is fixed at True, and assignments are ignored.
	''' </summary>
	Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
		Get
			Return true
		End Get
		Set
            'Do nothing
		End Set
	End Property
	
	''' <summary>
	''' Database logon info is never shared between cached copies.
	''' </summary>
	Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
		Get
			Return false
		End Get
		Set
            'Do Nothing
		End Set
	End Property
	
	Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
		Get
			Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
		End Get
		Set
            'Do Nothing
		End Set
	End Property
	
	Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
		' Copies this component's Site onto the new report so both sit in the same container.
		Dim report As rptTJ_008B = New rptTJ_008B()
		report.Site = Site
		Return report
	End Function
	
	Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.[Shared].RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
		'The key is used to index into the cache. If you return null then Cache Manager will
		'call CreateReport followed by SaveAs to create a cache key
		Dim key As String = Nothing
		
		' Always Nothing, so no custom key is ever supplied.
		Return key
	End Function
	
End Class
