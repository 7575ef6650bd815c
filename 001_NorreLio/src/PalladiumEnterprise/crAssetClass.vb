Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Typed report over the embedded crAssetClass.rpt, the Crystal view of the asset class report
''' (frmRptAssetClass gives it dsAssetClass and the CoName, StartDate and EndDate parameters).
''' </summary>
Public Class crAssetClass

    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crAssetClass.rpt"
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
            Return "NorreLio.PalladiumEnterprise.crAssetClass.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
End Namespace
