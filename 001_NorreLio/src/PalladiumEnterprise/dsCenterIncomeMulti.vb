Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the multi-period profit-centre income statement (the page report
''' arCenterIncomeMulti.rdlx, which takes tblIncome through LocateDataSource): table tblIncome, one
''' row per centre, income or expense account and month filled by position by
''' ucRptCenterIncomeMultiSet and frmRptCenterIncomeMulti from SPRptCenterIncomeMultiSetLoadQuery_1
''' (centre, account type, account number and description, the month's first day, amount).
''' </summary>
Public Class dsCenterIncomeMulti
    Inherits System.Data.DataSet

    Private ReadOnly _tblIncome As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCenterIncomeMulti"
        _tblIncome = New System.Data.DataTable("tblIncome")
        With _tblIncome.Columns
            .Add("Center", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("Account", GetType(String))
            .Add("Period", GetType(Date))
            .Add("Amount", GetType(Decimal))
        End With
        Me.Tables.Add(_tblIncome)
    End Sub

    Public ReadOnly Property tblIncome As System.Data.DataTable
        Get
            Return _tblIncome
        End Get
    End Property
End Class
End Namespace
