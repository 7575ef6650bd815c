Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer and sales person sales summaries (arCustSalesSummary,
''' arPersonsSalesSum): table tblCustSales, one row per customer (or sales person) and item in the
''' column order frmRptCustSales and frmRptPersonsSales fill it (name, item, description, number of
''' lines, quantity, average price, total).
''' </summary>
Public Class dsCustSalesSummary
    Inherits System.Data.DataSet

    Private ReadOnly _tblCustSales As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCustSalesSummary"
        _tblCustSales = New System.Data.DataTable("tblCustSales")
        _tblCustSales.Columns.Add("Name", GetType(String))
        _tblCustSales.Columns.Add("PartNumber", GetType(String))
        _tblCustSales.Columns.Add("PartDesc", GetType(String))
        _tblCustSales.Columns.Add("NumTrans", GetType(Long))
        _tblCustSales.Columns.Add("Qty", GetType(Decimal))
        _tblCustSales.Columns.Add("UnitCost", GetType(Decimal))
        _tblCustSales.Columns.Add("TotalCost", GetType(Decimal))
        Me.Tables.Add(_tblCustSales)
    End Sub

    Public ReadOnly Property tblCustSales As System.Data.DataTable
        Get
            Return _tblCustSales
        End Get
    End Property
End Class
End Namespace
