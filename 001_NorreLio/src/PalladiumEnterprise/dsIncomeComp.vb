Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the comparative income statement (arIncomeCompVar): table tblIncome, one row per
''' revenue or expense account filled by position by frmRptIncomeComp and ucRptIncomeCompSetup
''' (account number and description, type, group code, the balance of each of the two periods,
''' class name and id, the sub-account total flag and balance for each period, the group sequence;
''' ucRptIncomeCompSetup also the drill-down account list); tblSubAcctDetails holds the sub-account
''' segments the segment filter chose, as in dsBalSheet.
''' </summary>
Public Class dsIncomeComp
    Inherits System.Data.DataSet

    Private ReadOnly _tblIncome As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsIncomeComp"
        _tblIncome = New System.Data.DataTable("tblIncome")
        With _tblIncome.Columns
            .Add("GLNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("GroupCode", GetType(Integer))
            .Add("Balance", GetType(Decimal))
            .Add("Balance2", GetType(Decimal))
            .Add("AccountClass", GetType(String))
            .Add("intAccClass", GetType(Integer))
            .Add("SubAccTotal", GetType(Integer))
            .Add("SubAccBalance", GetType(Decimal))
            .Add("SubAccTotal2", GetType(Integer))
            .Add("SubAccBalance2", GetType(Decimal))
            .Add("GroupSeq", GetType(Integer))
            .Add("GLNumber2", GetType(String))
        End With
        Me.Tables.Add(_tblIncome)
        _tblSubAcctDetails = New System.Data.DataTable("tblSubAcctDetails")
        With _tblSubAcctDetails.Columns
            .Add("SubAcctNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("SegmentID", GetType(Integer))
        End With
        Me.Tables.Add(_tblSubAcctDetails)
    End Sub

    Public ReadOnly Property tblIncome As System.Data.DataTable
        Get
            Return _tblIncome
        End Get
    End Property

    Public ReadOnly Property tblSubAcctDetails As System.Data.DataTable
        Get
            Return _tblSubAcctDetails
        End Get
    End Property
End Class
End Namespace
