Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the project actual against budget reports (arProjActVSBudget,
''' arProjActVSBudgetProfit): table tblActualVSBudget, one row per project, part and stage with the
''' actual cost and revenue quantity and value, the budget quantity, cost and revenue, and the
''' asset, material usage and cost of sales pairs that the cost adds up, in the column order
''' frmRptPrjActualVSBudget fills it.
''' </summary>
Public Class dsProjActualVSBudget
    Inherits System.Data.DataSet

    Private ReadOnly _tblActualVSBudget As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsProjActualVSBudget"
        _tblActualVSBudget = New System.Data.DataTable("tblActualVSBudget")
        _tblActualVSBudget.Columns.Add("ProjectNumber", GetType(String))
        _tblActualVSBudget.Columns.Add("ProjectName", GetType(String))
        _tblActualVSBudget.Columns.Add("PartNumber", GetType(String))
        _tblActualVSBudget.Columns.Add("PartDescription", GetType(String))
        _tblActualVSBudget.Columns.Add("CostQty", GetType(Decimal))
        _tblActualVSBudget.Columns.Add("CostValue", GetType(Decimal))
        _tblActualVSBudget.Columns.Add("RevenueQty", GetType(Decimal))
        _tblActualVSBudget.Columns.Add("RevenueValue", GetType(Decimal))
        _tblActualVSBudget.Columns.Add("BudgetQty", GetType(Decimal))
        _tblActualVSBudget.Columns.Add("BudgetCost", GetType(Decimal))
        _tblActualVSBudget.Columns.Add("BudgetRevenue", GetType(Decimal))
        _tblActualVSBudget.Columns.Add("AssetQty", GetType(Decimal))
        _tblActualVSBudget.Columns.Add("AssetValue", GetType(Decimal))
        _tblActualVSBudget.Columns.Add("UsageQty", GetType(Decimal))
        _tblActualVSBudget.Columns.Add("UsageValue", GetType(Decimal))
        _tblActualVSBudget.Columns.Add("COGSQty", GetType(Decimal))
        _tblActualVSBudget.Columns.Add("COGSValue", GetType(Decimal))
        _tblActualVSBudget.Columns.Add("Stage", GetType(String))
        Me.Tables.Add(_tblActualVSBudget)
    End Sub

    Public ReadOnly Property tblActualVSBudget As System.Data.DataTable
        Get
            Return _tblActualVSBudget
        End Get
    End Property
End Class
End Namespace
