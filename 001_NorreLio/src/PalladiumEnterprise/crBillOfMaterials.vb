Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Typed report over the embedded crBillOfMaterials.rpt, the Crystal view of
''' the report its cached class (CachedcrBillOfMaterials) hands to the Crystal viewer.
''' </summary>
Public Class crBillOfMaterials

    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crBillOfMaterials.rpt"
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
            Return "NorreLio.PalladiumEnterprise.crBillOfMaterials.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
End Namespace
