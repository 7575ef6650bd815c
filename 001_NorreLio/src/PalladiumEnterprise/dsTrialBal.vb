Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the trial balance reports (arTrialBal, arTrialBalMovement): table tblTrialBal with
''' the account, its debit or credit balance and its account type (the report groups on Type);
''' AcctNumber2 carries the account number into the drill-down link. frmRptTrialBal and
''' frmRptTrialBalMovement fill the columns by position; tblSubAcctDetails holds the sub-account
''' segments the segment filter chose (ucRptTrialBal, ucRptTrialBalMovement), as in dsBalSheet.
''' </summary>
Public Class dsTrialBal
    Inherits System.Data.DataSet

    Private ReadOnly _tblTrialBal As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsTrialBal"
        _tblTrialBal = New System.Data.DataTable("tblTrialBal")
        _tblTrialBal.Columns.Add("AcctNumber", GetType(String))
        _tblTrialBal.Columns.Add("Description", GetType(String))
        _tblTrialBal.Columns.Add("Debits", GetType(Decimal))
        _tblTrialBal.Columns.Add("Credits", GetType(Decimal))
        _tblTrialBal.Columns.Add("Type", GetType(Integer))
        _tblTrialBal.Columns.Add("AcctNumber2", GetType(String), "AcctNumber")
        Me.Tables.Add(_tblTrialBal)
        _tblSubAcctDetails = New System.Data.DataTable("tblSubAcctDetails")
        With _tblSubAcctDetails.Columns
            .Add("SubAcctNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("SegmentID", GetType(Integer))
        End With
        Me.Tables.Add(_tblSubAcctDetails)
    End Sub

    Public ReadOnly Property tblTrialBal As System.Data.DataTable
        Get
            Return _tblTrialBal
        End Get
    End Property

    Public ReadOnly Property tblSubAcctDetails As System.Data.DataTable
        Get
            Return _tblSubAcctDetails
        End Get
    End Property
End Class
End Namespace
