Namespace NorreLio.PalladiumEnterprise

    ''' <summary>
    ''' Cache-aware source for crListAccounts. Every property setter discards its value, so caching
    ''' stays on, logon information is not shared, and the library's default expiry applies.
    ''' </summary>
    <System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
        Public Class CachedcrListAccounts
        Inherits System.ComponentModel.Component
        Implements CrystalDecisions.ReportSource.ICachedReport


        ''' <summary>
        ''' Builds a new report on every call, and reuse is left to the cache.
        ''' </summary>
        Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport

            ' Create a new report object. 
            Dim report As New crListAccounts()
            ' Hands on this component's site so the report shares its container.
            report.Site = Me.Site

            Return report


        End Function

        ''' <summary>
        ''' A non-null key would replace the default one, and would then have to carry the parameter
        ''' values itself.
        ''' </summary>
        Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.[Shared].RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey


            Dim key As String

            ' The following is the defalt cache key lookup logic. 
            ' By default we rely on the ReportClientDocument to create a key for caching.
            ' The ReportClientDocument cache key lookup includes the parameter values so there is no need
            ' to add them to a customized cache key.

            key = Nothing


            Return key

        End Function

        <System.ComponentModel.Browsable(False), _
          System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
          Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
            Get
                Return True
            End Get
            Set(ByVal value As Boolean)

                ' Do nothing
            End Set

        End Property

        <System.ComponentModel.Browsable(False), _
           System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
           Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
            Get
                Return False
            End Get
            Set(ByVal value As Boolean)

                ' Do nothing
            End Set
        End Property

        <System.ComponentModel.Browsable(False), _
           System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
           Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
            Get
                Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
            End Get
            Set(ByVal value As System.TimeSpan)

                ' Do nothing
            End Set
        End Property

    End Class

End Namespace
