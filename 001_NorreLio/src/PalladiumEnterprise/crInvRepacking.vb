Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Typed report over the embedded crInvRepacking.rpt, the Crystal view of
''' the repacking document frmInvRepacking prints.
''' </summary>
Public Class crInvRepacking

    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crInvRepacking.rpt"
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
            Return "NorreLio.PalladiumEnterprise.crInvRepacking.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
End Namespace
