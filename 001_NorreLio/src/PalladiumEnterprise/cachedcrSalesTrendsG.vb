Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

Namespace NorreLio.PalladiumEnterprise
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcrSalesTrendsG
    Inherits Component
    Implements ICachedReport
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
      Dim rpt As crSalesTrendsG = New crSalesTrendsG()
      ' The new report takes this wrapper's Site, so it is Nothing whenever the wrapper itself is
      ' not sited in a container.
      rpt.Site = Me.Site
      Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(request As CrystalDecisions.Shared.RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
      ' The default is to let ReportClientDocument pick the key; but you can
      ' return any string and omit the CreateReport call if this report instance
      ' can be shared by different logon users, parameters, data-filters, etc.
      Return Nothing
    End Function

    ''' <summary>
    ''' The setter discards any assigned value, so this always reads true.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
      Get
        Return true
      End Get
      Set
      End Set
    End Property

    ''' <summary>
    ''' False keeps database logon unshared for this report, and any assigned value is ignored.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
      Get
        Return false
      End Get
      Set
      End Set
    End Property

    Public Overridable Property CacheTimeOut() As System.TimeSpan Implements ICachedReport.CacheTimeOut
      Get
        Return CachedReportConstants.DEFAULT_TIMEOUT
      End Get
      Set
      End Set
    End Property

End Class
End Namespace
