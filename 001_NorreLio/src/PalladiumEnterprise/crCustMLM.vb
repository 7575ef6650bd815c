Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Typed report over the embedded crCustMLM.rpt, the customer multi-level marketing report that
''' frmRptCustMLM fills and shows in its Crystal viewer tabs.
''' </summary>
Public Class crCustMLM

    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crCustMLM.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "NorreLio.PalladiumEnterprise.crCustMLM.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
End Namespace
