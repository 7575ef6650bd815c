Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the detailed profit-centre income statement (arCenterIncomeDT): table tblCenterAlloc,
''' one row per income or expense journal line filled by position by ucRptCenterIncomeSetup and
''' frmRptCenterIncome from SPRptCenterIncomeSetupLoadQuery_2 (centre, account type, account number
''' and description, journal date, source, comment, journal number, amount). tblSubAcctDetails holds
''' the sub-account segments the segment filter chose, as in dsBalSheet.
''' </summary>
Public Class dsCenterIncome
    Inherits System.Data.DataSet

    Private ReadOnly _tblCenterAlloc As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCenterIncome"
        _tblCenterAlloc = New System.Data.DataTable("tblCenterAlloc")
        With _tblCenterAlloc.Columns
            .Add("Center", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("Account", GetType(String))
            .Add("AcctDesc", GetType(String))
            .Add("Date", GetType(Date))
            .Add("Source", GetType(String))
            .Add("Comment", GetType(String))
            .Add("JournalNo", GetType(Long))
            .Add("Amount", GetType(Decimal))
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
