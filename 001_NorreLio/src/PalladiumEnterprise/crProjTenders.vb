Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Typed report over the embedded crProjTenders.rpt, the Crystal view of
''' the report its cached class (CachedcrProjTenders) hands to the Crystal viewer.
''' </summary>
Public Class crProjTenders

    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crProjTenders.rpt"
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
            Return "NorreLio.PalladiumEnterprise.crProjTenders.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
End Namespace
