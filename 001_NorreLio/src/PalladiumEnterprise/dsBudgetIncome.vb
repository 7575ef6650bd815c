Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the budget income statement (arBudgetIncome, arBudgetIncomeDept) and the contracts
''' income statement (arContractIncome): table tblBudget, one row per income-statement account filled
''' by position by ucRptBudgetIncomeSetup, ucRptListBudgetIncomeDept, winRptGLContractsIncomeSetup
''' and frmRptBudgetIncome(Dept) (account number and description, type, group code, actual balance,
''' budget, class name and id, group sequence, the joined account numbers, department and module);
''' the reports work out Variance and VarPct themselves. tblSubAcctDetails holds the sub-account
''' segments the segment filter chose, as in dsBalSheet.
''' </summary>
Public Class dsBudgetIncome
    Inherits System.Data.DataSet

    Private ReadOnly _tblBudget As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsBudgetIncome"
        _tblBudget = New System.Data.DataTable("tblBudget")
        With _tblBudget.Columns
            .Add("GLNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("GroupCode", GetType(Integer))
            .Add("Balance", GetType(Decimal))
            .Add("Budget", GetType(Decimal))
            .Add("AccountClass", GetType(String))
            .Add("intAccClass", GetType(Integer))
            .Add("GroupSeq", GetType(Integer))
            .Add("GLNumber2", GetType(String))
            .Add("Dept", GetType(String))
            .Add("Module", GetType(String))
        End With
        Me.Tables.Add(_tblBudget)
        _tblSubAcctDetails = New System.Data.DataTable("tblSubAcctDetails")
        With _tblSubAcctDetails.Columns
            .Add("SubAcctNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("SegmentID", GetType(Integer))
        End With
        Me.Tables.Add(_tblSubAcctDetails)
    End Sub

    Public ReadOnly Property tblBudget As System.Data.DataTable
        Get
            Return _tblBudget
        End Get
    End Property

    Public ReadOnly Property tblSubAcctDetails As System.Data.DataTable
        Get
            Return _tblSubAcctDetails
        End Get
    End Property
End Class
End Namespace
