Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Typed report over the embedded crProjAlloc.rpt, the Crystal view of
''' the report its cached class (CachedcrProjAlloc) hands to the Crystal viewer.
''' </summary>
Public Class crProjAlloc

    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crProjAlloc.rpt"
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
            Return "NorreLio.PalladiumEnterprise.crProjAlloc.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
End Namespace
