' When the report starts, builds a new detail report, fills its dataset from this report's data,
' and shows it as the subreport.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document

Namespace NorreLio.PalladiumEnterprise
Public Class arBankManagerBatch
    Dim rpt As arBankManagerBatchDT

    Private Sub arBankManagerBatch_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        rpt = New arBankManagerBatchDT
        ' Merge adds this report's rows into the new report's own dataset.
        rpt.DsBankManagerBatch1.Merge(dsBankManagerBatch1)

        Me.SubReport1.Report = rpt
    End Sub
End Class
End Namespace
