' Lets a Crystal Reports cache obtain crProjActVSBudget reports through the ICachedReport
' contract. The cache reads the three properties to decide whether and how long to keep a report,
' calls CreateReport when it needs a new instance, and calls GetCustomizedCacheKey when keying it.
' The class keeps no fields, so every answer is fixed.
Imports CrystalDecisions.ReportSource

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The toolbox icon is the report.bmp resource, looked up in the assembly that defines
''' ExportOptions.
''' </summary>
<System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcrProjActVSBudget
    Inherits System.ComponentModel.Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Each property here returns a constant, and its Set block is empty, so any assignment is
    ''' silently ignored.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return true
        End Get
        Set
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return false
        End Get
        Set
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
        End Set
    End Property

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim report As crProjActVSBudget
        report = New crProjActVSBudget
        ' Giving the new report this component's Site puts it in the same container; a fresh
        ' instance is built on every call.
        report.Site = Me.Site
        Return report
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String
        key = Nothing
        Return key
    End Function
End Class
End Namespace
