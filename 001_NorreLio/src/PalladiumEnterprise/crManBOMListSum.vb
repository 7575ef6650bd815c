Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Typed report over the embedded crManBOMListSum.rpt, the Crystal view of
''' the bill of materials list (frmRptManBOM, summary).
''' </summary>
Public Class crManBOMListSum

    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crManBOMListSum.rpt"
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
            Return "NorreLio.PalladiumEnterprise.crManBOMListSum.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
End Namespace
