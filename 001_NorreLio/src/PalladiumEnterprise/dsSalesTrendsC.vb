Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer sales trends summary (arSalesTrendsCa): table tblSalesTrendsC, one row
''' per customer and month (as text, 'MMM, yyyy'); table tblTotalSales, one row per customer with
''' the sales of all customers and the customer's own, in the column order frmRptSalesTrendsC fills
''' them.
''' </summary>
Public Class dsSalesTrendsC
    Inherits System.Data.DataSet

    Private ReadOnly _tblSalesTrendsC As System.Data.DataTable
    Private ReadOnly _tblTotalSales As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsSalesTrendsC"
        _tblSalesTrendsC = New System.Data.DataTable("tblSalesTrendsC")
        _tblSalesTrendsC.Columns.Add("Customer", GetType(String))
        _tblSalesTrendsC.Columns.Add("Month", GetType(String))
        _tblSalesTrendsC.Columns.Add("Sales", GetType(Decimal))
        Me.Tables.Add(_tblSalesTrendsC)
        _tblTotalSales = New System.Data.DataTable("tblTotalSales")
        _tblTotalSales.Columns.Add("Customer", GetType(String))
        _tblTotalSales.Columns.Add("TotalSales", GetType(Decimal))
        _tblTotalSales.Columns.Add("CustomerSales", GetType(Decimal))
        Me.Tables.Add(_tblTotalSales)
    End Sub

    Public ReadOnly Property tblSalesTrendsC As System.Data.DataTable
        Get
            Return _tblSalesTrendsC
        End Get
    End Property

    Public ReadOnly Property tblTotalSales As System.Data.DataTable
        Get
            Return _tblTotalSales
        End Get
    End Property
End Class
End Namespace
