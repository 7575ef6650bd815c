Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Typed report over the embedded crBulkRFQ.rpt (the Crystal view of the bulk requests for
''' quotation report, frmRptBulkRFQ), as its caller declares it. Every property setter ignores
''' its value, so the resource names stay fixed.
''' </summary>
Public Class crBulkRFQ

    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crBulkRFQ.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "NorreLio.PalladiumEnterprise.crBulkRFQ.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property
End Class
End Namespace
