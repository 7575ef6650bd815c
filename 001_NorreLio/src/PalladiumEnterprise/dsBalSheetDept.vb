Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the departmental balance sheet (arBalSheetDept): table tblBalSheet, one row per
''' balance-sheet account filled by position by frmRptBalSheetDept and ucRptListBalSheetDept
''' (account number and description, type, group code, the department's balance, the balance
''' outside the department and the account's total, class name and id, the sub-account total flag
''' and balance, the drill-down account list and the department); tblSubAcctDetails holds the
''' sub-account segments the segment filter chose, as in dsBalSheet.
''' </summary>
Public Class dsBalSheetDept
    Inherits System.Data.DataSet

    Private ReadOnly _tblBalSheet As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsBalSheetDept"
        _tblBalSheet = New System.Data.DataTable("tblBalSheet")
        With _tblBalSheet.Columns
            .Add("GLNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("GroupCode", GetType(Integer))
            .Add("Balance", GetType(Decimal))
            .Add("BalanceNotDept", GetType(Decimal))
            .Add("TotalBalance", GetType(Decimal))
            .Add("AccountClass", GetType(String))
            .Add("intAccClass", GetType(Integer))
            .Add("SubAccTotal", GetType(Integer))
            .Add("SubAccBalance", GetType(Decimal))
            .Add("GLNumber2", GetType(String))
            .Add("Dept", GetType(String))
        End With
        Me.Tables.Add(_tblBalSheet)
        _tblSubAcctDetails = New System.Data.DataTable("tblSubAcctDetails")
        With _tblSubAcctDetails.Columns
            .Add("SubAcctNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("SegmentID", GetType(Integer))
        End With
        Me.Tables.Add(_tblSubAcctDetails)
    End Sub

    Public ReadOnly Property tblBalSheet As System.Data.DataTable
        Get
            Return _tblBalSheet
        End Get
    End Property

    Public ReadOnly Property tblSubAcctDetails As System.Data.DataTable
        Get
            Return _tblSubAcctDetails
        End Get
    End Property
End Class
End Namespace
