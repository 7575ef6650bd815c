Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the multi-period income statement (the page report arIncomeMulti.rdlx, which takes
''' tblIncome through LocateDataSource): table tblIncome, one row per account and month filled by
''' position by ucRptIncomeMulti and frmRptIncomeMulti (account type, account number and
''' description, the month's first day, amount, the section's order and caption; ucRptIncomeMulti
''' also the account number alone, which its segment filter reads as GLNumber); tblSubAcctDetails
''' holds the sub-account segments the segment filter chose, as in dsBalSheet.
''' </summary>
Public Class dsIncomeMulti
    Inherits System.Data.DataSet

    Private ReadOnly _tblIncome As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsIncomeMulti"
        _tblIncome = New System.Data.DataTable("tblIncome")
        With _tblIncome.Columns
            .Add("Type", GetType(Integer))
            .Add("Account", GetType(String))
            .Add("Period", GetType(Date))
            .Add("Amount", GetType(Decimal))
            .Add("GroupSeq", GetType(Integer))
            .Add("GroupDesc", GetType(String))
            .Add("GLNumber", GetType(String))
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
