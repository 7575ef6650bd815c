Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory pricing report (arInvPricing): table tblInvPricelist, one row per item
''' and dated price list that frmRptInvPricing fills by position: price and unit, last purchase cost,
''' the margin in percent, the stock-unit price and the grouping the report sorts on.
''' </summary>
Public Class dsInvPricing
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvPricelist As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvPricing"
        _tblInvPricelist = New System.Data.DataTable("tblInvPricelist")
        With _tblInvPricelist.Columns
            .Add("PartNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Pricelist", GetType(String))
            .Add("Price", GetType(Decimal))
            .Add("SellUnit", GetType(String))
            .Add("LastPP", GetType(Decimal))
            .Add("Margin", GetType(Decimal))
            .Add("Unit", GetType(String))
            .Add("PriceStockUnit", GetType(Decimal))
            .Add("Grouping", GetType(String))
        End With
        Me.Tables.Add(_tblInvPricelist)
    End Sub

    Public ReadOnly Property tblInvPricelist As System.Data.DataTable
        Get
            Return _tblInvPricelist
        End Get
    End Property
End Class
End Namespace
