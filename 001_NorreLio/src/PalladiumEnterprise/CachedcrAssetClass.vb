' Wraps the crAssetClass typed report as a component that a Crystal report cache can query for its
' caching rules and ask for report instances. Its policy properties return fixed values.
' CreateReport builds a fresh document on each call, and GetCustomizedCacheKey adds no key of its
' own.
Imports System
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Namespace NorreLio.PalladiumEnterprise

    ''' <summary>
    ''' Takes the toolbox icon from the report.bmp resource in the assembly that defines
    ''' ExportOptions.
    ''' </summary>
    <ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcrAssetClass
        Inherits Component
        Implements ICachedReport
#Region " Component Designer generated code "
        ' Required by the Component Designer
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

        ''' <summary>
        ''' The setters here and in the two properties below keep nothing, so these values can
        ''' change only through an override in a subclass.
        ''' </summary>
        Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
            Get
                Return True
            End Get
            Set(value As Boolean)

            End Set
        End Property

        Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
            Get
                Return False
            End Get
            Set(value As Boolean)

            End Set
        End Property

        ''' <summary>
        ''' Uses the library's default cache timeout instead of a span chosen for this report.
        ''' </summary>
        Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
            Get
                Return CachedReportConstants.DEFAULT_TIMEOUT
            End Get
            Set(value As TimeSpan)

            End Set
        End Property

        Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
            Dim rpt As New crAssetClass()
            ' Each new report gets this component's Site, so it reaches the same container and
            ' services as its wrapper.
            rpt.Site = Site

            Return rpt
        End Function

        Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
            Return Nothing
        End Function
    End Class
End Namespace
