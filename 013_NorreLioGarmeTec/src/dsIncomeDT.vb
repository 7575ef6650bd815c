''' <summary>
''' Data set of the income statement by month (arIncomeDT.rdlx): one row per company, account and
''' month, filled by position: company name, account type, "number description", the month's first
''' day, amount and the report section (0 revenue, 1 cost of sales, 2 gross profit, 3 staff,
''' 4 depreciation).
''' </summary>
Public Class dsIncomeDT
    Inherits System.Data.DataSet

    Private ReadOnly _tblIncome As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsIncomeDT"
        _tblIncome = New System.Data.DataTable("tblIncome")
        With _tblIncome.Columns
            .Add("CoName", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("Account", GetType(String))
            .Add("Month", GetType(Date))
            .Add("Amount", GetType(Decimal))
            .Add("Section", GetType(Integer))
        End With
        Me.Tables.Add(_tblIncome)
    End Sub

    Public ReadOnly Property tblIncome As System.Data.DataTable
        Get
            Return _tblIncome
        End Get
    End Property
End Class
