Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer profitability report by sales person (arCustProfitabilityG): table
''' tblProfitability, one row per sales person and customer that frmRptCustProfitability fills.
''' </summary>
Public Class dsCustProfitabilityG
    Inherits System.Data.DataSet

    Private ReadOnly _tblProfitability As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCustProfitabilityG"
        _tblProfitability = New System.Data.DataTable("tblProfitability")
        With _tblProfitability.Columns
            .Add("SalesPerson", GetType(String))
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
