Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the budget balance sheet (arBudgetBalSheet): table tblBudgetBalSheet, one row per
''' balance-sheet account filled by position by ucRptBudgetBalanceSheet and frmRptBudgetBalanceSheet
''' (account number and description, type, group code, balance, class name and id, the sub-account
''' total flag and balance, group sequence, the budget for the chosen periods and the joined account
''' numbers); the report works out Variance itself. tblSubAcctDetails holds the sub-account segments
''' the segment filter chose, as in dsBalSheet.
''' </summary>
Public Class dsBudgetBalSheet
    Inherits System.Data.DataSet

    Private ReadOnly _tblBudgetBalSheet As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsBudgetBalSheet"
        _tblBudgetBalSheet = New System.Data.DataTable("tblBudgetBalSheet")
        With _tblBudgetBalSheet.Columns
            .Add("GLNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("GroupCode", GetType(Integer))
            .Add("Balance", GetType(Decimal))
            .Add("AccountClass", GetType(String))
            .Add("intAccClass", GetType(Integer))
            .Add("SubAccTotal", GetType(Integer))
            .Add("SubAccBalance", GetType(Decimal))
            .Add("GroupSeq", GetType(Integer))
            .Add("BudgetAmount", GetType(Decimal))
            .Add("GLNumber2", GetType(String))
        End With
        Me.Tables.Add(_tblBudgetBalSheet)
        _tblSubAcctDetails = New System.Data.DataTable("tblSubAcctDetails")
        With _tblSubAcctDetails.Columns
            .Add("SubAcctNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("SegmentID", GetType(Integer))
        End With
        Me.Tables.Add(_tblSubAcctDetails)
    End Sub

    Public ReadOnly Property tblBudgetBalSheet As System.Data.DataTable
        Get
            Return _tblBudgetBalSheet
        End Get
    End Property

    Public ReadOnly Property tblSubAcctDetails As System.Data.DataTable
        Get
            Return _tblSubAcctDetails
        End Get
    End Property
End Class
End Namespace
