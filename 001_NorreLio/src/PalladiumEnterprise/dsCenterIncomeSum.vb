Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the summary profit-centre income statement (arCenterIncomeSum): table tblCenterAlloc,
''' one row per centre and income or expense account filled by position by ucRptCenterIncomeSetup and
''' frmRptCenterIncome (centre, account type, account number and description, amount, the joined
''' account numbers when grouped by main account). tblSubAcctDetails holds the sub-account segments
''' the segment filter chose, as in dsBalSheet.
''' </summary>
Public Class dsCenterIncomeSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblCenterAlloc As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCenterIncomeSum"
        _tblCenterAlloc = New System.Data.DataTable("tblCenterAlloc")
        With _tblCenterAlloc.Columns
            .Add("Center", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("Account", GetType(String))
            .Add("AcctDesc", GetType(String))
            .Add("Amount", GetType(Decimal))
            .Add("AcctNumber2", GetType(String))
        End With
        Me.Tables.Add(_tblCenterAlloc)
        _tblSubAcctDetails = New System.Data.DataTable("tblSubAcctDetails")
        With _tblSubAcctDetails.Columns
            .Add("SubAcctNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("SegmentID", GetType(Integer))
        End With
        Me.Tables.Add(_tblSubAcctDetails)
    End Sub

    Public ReadOnly Property tblCenterAlloc As System.Data.DataTable
        Get
            Return _tblCenterAlloc
        End Get
    End Property

    Public ReadOnly Property tblSubAcctDetails As System.Data.DataTable
        Get
            Return _tblSubAcctDetails
        End Get
    End Property
End Class
End Namespace
