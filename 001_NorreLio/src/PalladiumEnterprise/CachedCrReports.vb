' Six Component classes each act as a cache-aware factory for one Crystal Reports document type,
' implementing ICachedReport so a Crystal report source can build that report on demand and hold
' it in its cache. CreateReport constructs a fresh report and hands it this component's Site, so
' the report joins whatever container hosts the factory. The other members are fixed policies,
' identical in every class: caching enabled, database logon information not shared, no custom
' cache key, and a timeout taken from CachedReportConstants.DEFAULT_TIMEOUT. Every member is
' Overridable, so a subclass can change one policy and keep the rest.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel
Imports System.Drawing
Namespace NorreLio.PalladiumEnterprise
	''' <summary>
	''' The designer toolbox icon is the report.bmp resource, resolved relative to the ExportOptions
	''' type rather than this class.
	''' </summary>
	<ToolboxBitmap(GetType(ExportOptions), "report.bmp")>
	Public Class CachedcrPersonsPerfSum
		Inherits Component
		Implements ICachedReport
		''' <summary>
		''' A new crPersonsPerfSum is built on every call, never reused. Copying Site gives the
		''' report the same container services as this component; Site is Nothing when the component
		''' has not been sited.
		''' </summary>
		Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
			Dim Report As crPersonsPerfSum = New crPersonsPerfSum()
			Report.Site = Site
			Return Report
		End Function

		''' <summary>
		''' Returning Nothing means this class adds no request-specific part to the cache key.
		''' Override this to make cached copies vary per request.
		''' </summary>
		Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
			Return Nothing
		End Function

		''' <summary>
		''' The getter always returns True and the setter discards its value, so assigning False
		''' changes nothing unless a subclass overrides the property.
		''' </summary>
		Public Overridable Property IsCacheable As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
			Get
				Return True
			End Get
			Set
			End Set
		End Property

		''' <summary>
		''' Fixed at False behind an ignoring setter, so the report always declares its database
		''' logon information as not shared.
		''' </summary>
		Public Overridable Property ShareDBLogonInfo As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
			Get
				Return False
			End Get
			Set
			End Set
		End Property

		''' <summary>
		''' Always DEFAULT_TIMEOUT, whatever was assigned. A per-instance timeout needs an override,
		''' because the empty setter keeps no value.
		''' </summary>
		Public Overridable Property CacheTimeOut As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
			Get
				Return CachedReportConstants.DEFAULT_TIMEOUT
			End Get
			Set
			End Set
		End Property
	End Class

	''' <summary>
	''' Same factory pattern as CachedcrPersonsPerfSum, bound to crPersonsSales. Its key,
	''' cacheability, logon and timeout members return the same fixed values.
	''' </summary>
	<ToolboxBitmap(GetType(ExportOptions), "report.bmp")>
	Public Class CachedcrPersonsSales
		Inherits Component
		Implements ICachedReport
		Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
			' Only the concrete report type differs from the other factories. Each call yields an
			' independent crPersonsSales that shares this component's Site.
			Dim Report As crPersonsSales = New crPersonsSales()
			Report.Site = Site
			Return Report
		End Function

		Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
			Return Nothing
		End Function

		Public Overridable Property IsCacheable As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
			Get
				Return True
			End Get
			Set
			End Set
		End Property

		Public Overridable Property ShareDBLogonInfo As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
			Get
				Return False
			End Get
			Set
			End Set
		End Property

		Public Overridable Property CacheTimeOut As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
			Get
				Return CachedReportConstants.DEFAULT_TIMEOUT
			End Get
			Set
			End Set
		End Property
	End Class

	''' <summary>
	''' Factory for crPersonsSalesSum, with the same fixed cache policy as the classes above.
	''' </summary>
	<ToolboxBitmap(GetType(ExportOptions), "report.bmp")>
	Public Class CachedcrPersonsSalesSum
		Inherits Component
		Implements ICachedReport
		Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
			' Each call builds a fresh crPersonsSalesSum; the Site assignment must come before the
			' return so the caller receives a report already attached to the container.
			Dim Report As crPersonsSalesSum = New crPersonsSalesSum()
			Report.Site = Site
			Return Report
		End Function

		Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
			Return Nothing
		End Function

		Public Overridable Property IsCacheable As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
			Get
				Return True
			End Get
			Set
			End Set
		End Property

		Public Overridable Property ShareDBLogonInfo As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
			Get
				Return False
			End Get
			Set
			End Set
		End Property

		Public Overridable Property CacheTimeOut As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
			Get
				Return CachedReportConstants.DEFAULT_TIMEOUT
			End Get
			Set
			End Set
		End Property
	End Class

	''' <summary>
	''' Factory for crPOSClosing, following the same pattern and the same cache policy.
	''' </summary>
	<ToolboxBitmap(GetType(ExportOptions), "report.bmp")>
	Public Class CachedcrPOSClosing
		Inherits Component
		Implements ICachedReport
		Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
			' Builds a fresh crPOSClosing per call and passes Site through.
			Dim Report As crPOSClosing = New crPOSClosing()
			Report.Site = Site
			Return Report
		End Function

		Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
			Return Nothing
		End Function

		Public Overridable Property IsCacheable As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
			Get
				Return True
			End Get
			Set
			End Set
		End Property

		Public Overridable Property ShareDBLogonInfo As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
			Get
				Return False
			End Get
			Set
			End Set
		End Property

		Public Overridable Property CacheTimeOut As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
			Get
				Return CachedReportConstants.DEFAULT_TIMEOUT
			End Get
			Set
			End Set
		End Property
	End Class

	''' <summary>
	''' Factory for crPOSDayEnd, identical to the others except for the report it creates.
	''' </summary>
	<ToolboxBitmap(GetType(ExportOptions), "report.bmp")>
	Public Class CachedcrPOSDayEnd
		Inherits Component
		Implements ICachedReport
		Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
			' Builds a fresh crPOSDayEnd per call and passes Site through.
			Dim Report As crPOSDayEnd = New crPOSDayEnd()
			Report.Site = Site
			Return Report
		End Function

		Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
			Return Nothing
		End Function

		Public Overridable Property IsCacheable As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
			Get
				Return True
			End Get
			Set
			End Set
		End Property

		Public Overridable Property ShareDBLogonInfo As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
			Get
				Return False
			End Get
			Set
			End Set
		End Property

		Public Overridable Property CacheTimeOut As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
			Get
				Return CachedReportConstants.DEFAULT_TIMEOUT
			End Get
			Set
			End Set
		End Property
	End Class

	''' <summary>
	''' Factory for crPOSVar, the last of the six. Changing the shared timeout in
	''' CachedReportConstants affects every class in this file at once.
	''' </summary>
	<ToolboxBitmap(GetType(ExportOptions), "report.bmp")>
	Public Class CachedcrPOSVar
		Inherits Component
		Implements ICachedReport
		Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
			' Builds a fresh crPOSVar per call and passes Site through.
			Dim Report As crPOSVar = New crPOSVar()
			Report.Site = Site
			Return Report
		End Function

		Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
			Return Nothing
		End Function

		Public Overridable Property IsCacheable As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
			Get
				Return True
			End Get
			Set
			End Set
		End Property

		Public Overridable Property ShareDBLogonInfo As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
			Get
				Return False
			End Get
			Set
			End Set
		End Property

		Public Overridable Property CacheTimeOut As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
			Get
				' Like the other five classes, this reads the shared constant on every get, so its
				' value is never captured per instance.
				Return CachedReportConstants.DEFAULT_TIMEOUT
			End Get
			Set
			End Set
		End Property
	End Class
End Namespace
