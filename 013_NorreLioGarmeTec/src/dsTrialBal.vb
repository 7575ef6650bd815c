''' <summary>
''' Data set of the trial balance (arTrialBal): one row per account, summed across the
''' chosen companies and filled by position: account number, description, debit, credit and the
''' account type the report groups by.
''' </summary>
Public Class dsTrialBal
    Inherits System.Data.DataSet

    Private ReadOnly _tblTrialBal As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsTrialBal"
        _tblTrialBal = New System.Data.DataTable("tblTrialBal")
        With _tblTrialBal.Columns
            .Add("AcctNumber", GetType(Integer))
            .Add("Description", GetType(String))
            .Add("Debits", GetType(Decimal))
            .Add("Credits", GetType(Decimal))
            .Add("Type", GetType(Integer))
        End With
        Me.Tables.Add(_tblTrialBal)
    End Sub

    Public ReadOnly Property tblTrialBal As System.Data.DataTable
        Get
            Return _tblTrialBal
        End Get
    End Property
End Class
