Imports CrystalDecisions.CrystalReports.Engine

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The stock count sheet report (crStockCount.rpt, which frmInvCountNew prints and previews from
''' dsStockCount with the CoName and ShowCost parameters), in the form of the other cr* report
''' classes. No .rpt is embedded for it, so loading it fails and the form's own error handling shows it.
''' </summary>
Public Class crStockCount
    Inherits ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crStockCount.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "NorreLio.PalladiumEnterprise.crStockCount.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property
End Class
End Namespace
