Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the budget analysis (arBudgetAnalysis): table tblBudgetAnalysis, one row per code
''' filled by position by frmRptBudgetAnalysis from prBudgetAnalysis_Select: code and description,
''' then the budget, spent, committed, available and required amounts, in the order the report
''' lays them out.
''' </summary>
Public Class dsBudgetAnalysis
    Inherits System.Data.DataSet

    Private ReadOnly _tblBudgetAnalysis As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsBudgetAnalysis"
        _tblBudgetAnalysis = New System.Data.DataTable("tblBudgetAnalysis")
        With _tblBudgetAnalysis.Columns
            .Add("PartNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Budget", GetType(Decimal))
            .Add("Spent", GetType(Decimal))
            .Add("Committed", GetType(Decimal))
            .Add("Available", GetType(Decimal))
            .Add("Required", GetType(Decimal))
        End With
        Me.Tables.Add(_tblBudgetAnalysis)
    End Sub

    Public ReadOnly Property tblBudgetAnalysis As System.Data.DataTable
        Get
            Return _tblBudgetAnalysis
        End Get
    End Property
End Class
End Namespace
