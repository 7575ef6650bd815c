''' <summary>
''' The report names (read as Common.strX and bare) that the setup controls give the report viewer (RptReportViewer.strReportFilterName),
''' which picks the report to redo and export by them.
''' </summary>
Public NotInheritable Class ReportNames

    Public Shared strBalanceSheet As String = "Balance Sheet"
    Public Shared strIncomeStatement As String = "Income Statement"
    Public Shared strTrialBalance As String = "Trial Balance"
    Public Shared strIncomeSummary As String = "Income Statement (Summary)"
    Public Shared strIncomeDetail As String = "Income Statement (Detail)"
    Public Shared strSummaryAgeAnalysis As String = "Summary Age Analysis"

End Class
