Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Typed report over the embedded crManItemWhereUsed.rpt, the Crystal view of
''' the item where-used report (frmRptManItemWhereUsed).
''' </summary>
Public Class crManItemWhereUsed

    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crManItemWhereUsed.rpt"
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
            Return "NorreLio.PalladiumEnterprise.crManItemWhereUsed.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
End Namespace
