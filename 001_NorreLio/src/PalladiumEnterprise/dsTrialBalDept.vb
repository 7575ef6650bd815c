Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the departmental trial balance (arTrialBalDept): table tblTrialBal, one row per
''' account filled by position by frmRptTrialBalDept and ucRptListTrialBalDept (account number and
''' description, the department's debit and credit, the debit and credit outside the department,
''' the account's total debit and credit, its type, the department and its name, and the account
''' number again for the drill-down); tblSubAcctDetails holds the sub-account segments the segment
''' filter chose, as in dsBalSheet.
''' </summary>
Public Class dsTrialBalDept
    Inherits System.Data.DataSet

    Private ReadOnly _tblTrialBal As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsTrialBalDept"
        _tblTrialBal = New System.Data.DataTable("tblTrialBal")
        With _tblTrialBal.Columns
            .Add("AcctNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Debits", GetType(Decimal))
            .Add("Credits", GetType(Decimal))
            .Add("DebitsNoDept", GetType(Decimal))
            .Add("CreditsNoDept", GetType(Decimal))
            .Add("DebitsTotal", GetType(Decimal))
            .Add("CreditsTotal", GetType(Decimal))
            .Add("Type", GetType(Integer))
            .Add("Dept", GetType(String))
            .Add("DeptDesc", GetType(String))
            .Add("AcctNumber2", GetType(String))
        End With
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
