' Lets Crystal Reports cache crCustAgedRGSumByName documents. The report source reads caching
' policy from the read-only-in-effect properties and calls CreateReport for each fresh instance.
' Cache keys come from the report source itself, since no custom key is produced. The empty
' setters mean the policy cannot be changed at run time or in the designer.
Imports System.ComponentModel

Namespace NorreLio.PalladiumEnterprise
    <ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
    Public Class CachedcrCustAgedRGSumByName
        Inherits Component
        Implements CrystalDecisions.ReportSource.ICachedReport

        ''' <summary>
        ''' True marks the report as cacheable, so the report source reuses documents instead of
        ''' rebuilding them each time.
        ''' </summary>
        Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
            Get
                Return True
            End Get
            Set(ByVal Value As Boolean)
            End Set
        End Property

        ''' <summary>
        ''' False means database logon information is not shared among cached report instances.
        ''' </summary>
        Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
            Get
                Return False
            End Get
            Set(ByVal Value As Boolean)
            End Set
        End Property

        ''' <summary>
        ''' The cache lifetime is the library's default constant.
        ''' </summary>
        Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
            Get
                Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
            End Get
            Set(ByVal Value As TimeSpan)
            End Set
        End Property

        Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
            Dim rpt As New crCustAgedRGSumByName
            ' Copying the Site links the new document to the wrapper's hosting container.
            rpt.Site = Me.Site

            Return rpt
        End Function

        Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
            'Default implementation for GetCustomizedCacheKey is to return null and Let ReportSource generate Cache key for the report
            Return Nothing
        End Function

    End Class
End Namespace
