Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Typed report over the embedded crPrintBatches.rpt (the print batches' summary of the documents
''' sent, over dsPrintBatches), as its callers create it. Every property setter ignores its value,
''' so the resource names stay fixed.
''' </summary>
Public Class crPrintBatches

    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crPrintBatches.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "NorreLio.PalladiumEnterprise.crPrintBatches.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property
End Class
End Namespace
