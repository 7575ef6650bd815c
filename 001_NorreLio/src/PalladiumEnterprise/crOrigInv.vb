Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Typed report over the embedded crOrigInv.rpt (the purchase and warehouse documents' original
''' invoice layout), as its callers create it. Every property setter ignores its value, so the
''' resource names stay fixed.
''' </summary>
Public Class crOrigInv

    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crOrigInv.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "NorreLio.PalladiumEnterprise.crOrigInv.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property
End Class
End Namespace
