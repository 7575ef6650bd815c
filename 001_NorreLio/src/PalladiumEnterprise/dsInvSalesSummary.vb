Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory sales summary (arInvSalesSummary): table tblInvSales, one row per item
''' and location that frmRptInvSales fills by position: number of sales, quantity, revenue, cost,
''' profit, markup in percent, the grouping the report sorts on and the location.
''' </summary>
Public Class dsInvSalesSummary
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvSales As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvSalesSummary"
        _tblInvSales = New System.Data.DataTable("tblInvSales")
        With _tblInvSales.Columns
            .Add("PartNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("NoTrans", GetType(Long))
            .Add("Qty", GetType(Decimal))
            .Add("Revenue", GetType(Decimal))
            .Add("COGS", GetType(Decimal))
            .Add("Profit", GetType(Decimal))
            .Add("Markup", GetType(Decimal))
            .Add("Grouping", GetType(String))
            .Add("strDeptName", GetType(String))
        End With
        Me.Tables.Add(_tblInvSales)
    End Sub

    Public ReadOnly Property tblInvSales As System.Data.DataTable
        Get
            Return _tblInvSales
        End Get
    End Property
End Class
End Namespace
