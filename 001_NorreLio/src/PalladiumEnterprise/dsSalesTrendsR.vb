Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer sales trends list (arSalesTrendsR): table tblSalesTrendsR, one row per
''' customer in the column order frmRptSalesTrendsC fills it (customer, phone, cell phone, fax,
''' e-mail, date of the last sale, sales).
''' </summary>
Public Class dsSalesTrendsR
    Inherits System.Data.DataSet

    Private ReadOnly _tblSalesTrendsR As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsSalesTrendsR"
        _tblSalesTrendsR = New System.Data.DataTable("tblSalesTrendsR")
        _tblSalesTrendsR.Columns.Add("Customer", GetType(String))
        _tblSalesTrendsR.Columns.Add("Phone", GetType(String))
        _tblSalesTrendsR.Columns.Add("CellPhone", GetType(String))
        _tblSalesTrendsR.Columns.Add("Fax", GetType(String))
        _tblSalesTrendsR.Columns.Add("Email", GetType(String))
        _tblSalesTrendsR.Columns.Add("DateLastSale", GetType(Date))
        _tblSalesTrendsR.Columns.Add("SalesCYPY", GetType(Decimal))
        Me.Tables.Add(_tblSalesTrendsR)
    End Sub

    Public ReadOnly Property tblSalesTrendsR As System.Data.DataTable
        Get
            Return _tblSalesTrendsR
        End Get
    End Property
End Class
End Namespace
