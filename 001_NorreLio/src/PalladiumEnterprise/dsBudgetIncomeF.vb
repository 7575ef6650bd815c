Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the fiscal budget income statement (arBudgetIncomeF): table tblBudget, one row per
''' revenue, returns, discount and cost-of-sales account that frmRptBudgetIncomeF fills by position:
''' this and last year's period actual and budget, year-to-date actual and budget, the account class
''' and the group sequence the report groups on; tblSubAcctDetails holds the sub-account segments
''' the segment filter chose (ucRptBudgetIncomeFSet), as in dsBalSheet.
''' </summary>
Public Class dsBudgetIncomeF
    Inherits System.Data.DataSet

    Private ReadOnly _tblBudget As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsBudgetIncomeF"
        _tblBudget = New System.Data.DataTable("tblBudget")
        With _tblBudget.Columns
            .Add("GLNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("GroupCode", GetType(Integer))
            .Add("Balance", GetType(Decimal))
            .Add("Budget", GetType(Decimal))
            .Add("BalanceLY", GetType(Decimal))
            .Add("BudgetLY", GetType(Decimal))
            .Add("BalanceYTD", GetType(Decimal))
            .Add("BudgetYTD", GetType(Decimal))
            .Add("BalanceYTDLY", GetType(Decimal))
            .Add("BudgetYTDLY", GetType(Decimal))
            .Add("AccountClass", GetType(String))
            .Add("intAccClass", GetType(Integer))
            .Add("GroupSeq", GetType(Integer))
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
