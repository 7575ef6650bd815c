' Makes crInvLedgerLoc available to a Crystal Reports cache through a component. CreateReport
' produces a new document on demand, and the property getters feed the cache fixed settings for
' caching, logon sharing and timeout. Writes to any property are discarded, so a subclass must
' override a member to change it.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine


Namespace NorreLio.PalladiumEnterprise
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>  _
Public Class CachedcrInvLedgerLoc
        Inherits Component
        Implements ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

        ''' <summary>
        ''' Each call yields an independent crInvLedgerLoc and hands it this component's Site. If
        ''' unsited, the report's Site stays Nothing.
        ''' </summary>
        Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport

            Dim rptDoc As New crInvLedgerLoc
            rptDoc.Site = Site
            Return rptDoc

        End Function

        Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String  _
            Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey

            'The default Cache Key will be used 
            Return Nothing

        End Function


        ''' <summary>
        ''' Returns True unconditionally, so the cache may reuse the report. The setter body is
        ''' empty.
        ''' </summary>
        Public Overridable Property IsCacheable() As Boolean  _
            Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
            Get
                Return True
            End Get
            Set(ByVal Value As Boolean)
            End Set
        End Property

        ''' <summary>
        ''' False prevents cached copies from sharing one database logon.
        ''' </summary>
        Public Overridable Property ShareDBLogonInfo() As Boolean  _
            Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
            Get
                Return False
            End Get
            Set(ByVal Value As Boolean)
            End Set
        End Property

        Public Overridable Property CacheTimeOut() As TimeSpan  _
            Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
            Get
                Return CachedReportConstants.DEFAULT_TIMEOUT
            End Get
            Set(ByVal Value As TimeSpan)
            End Set
        End Property
    End Class
End Namespace
