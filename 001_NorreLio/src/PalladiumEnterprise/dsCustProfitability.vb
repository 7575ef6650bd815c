Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer profitability report (arCustProfitability): table tblProfitability,
''' one row per customer that frmRptCustProfitability fills from the invoice tracking lines (revenue,
''' cost, gross profit, margin, last received cost).
''' </summary>
Public Class dsCustProfitability
    Inherits System.Data.DataSet

    Private ReadOnly _tblProfitability As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCustProfitability"
        _tblProfitability = New System.Data.DataTable("tblProfitability")
        With _tblProfitability.Columns
            .Add("CustNumber", GetType(String))
            .Add("CustName", GetType(String))
            .Add("Revenue", GetType(Decimal))
            .Add("Expense", GetType(Decimal))
            .Add("GP", GetType(Decimal))
            .Add("Margin", GetType(Decimal))
            .Add("LastReceivedCost", GetType(Decimal))
        End With
        Me.Tables.Add(_tblProfitability)
    End Sub

    Public ReadOnly Property tblProfitability As System.Data.DataTable
        Get
            Return _tblProfitability
        End Get
    End Property
End Class
End Namespace
