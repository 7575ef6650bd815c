Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the vendor purchases summary (arVendorPurchSummary): table tblVendorPurch, one row
''' per vendor and part with the number of purchases, the buy and stock quantities and units, unit
''' and total cost, in the column order frmRptVendorPurch fills it.
''' </summary>
Public Class dsVendorPurchSummary
    Inherits System.Data.DataSet

    Private ReadOnly _tblVendorPurch As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsVendorPurchSummary"
        _tblVendorPurch = New System.Data.DataTable("tblVendorPurch")
        _tblVendorPurch.Columns.Add("Name", GetType(String))
        _tblVendorPurch.Columns.Add("PartNumber", GetType(String))
        _tblVendorPurch.Columns.Add("PartDesc", GetType(String))
        _tblVendorPurch.Columns.Add("NumTrans", GetType(Long))
        _tblVendorPurch.Columns.Add("BuyQty", GetType(Decimal))
        _tblVendorPurch.Columns.Add("BuyUnit", GetType(String))
        _tblVendorPurch.Columns.Add("StockQty", GetType(Decimal))
        _tblVendorPurch.Columns.Add("StockUnit", GetType(String))
        _tblVendorPurch.Columns.Add("UnitCost", GetType(Decimal))
        _tblVendorPurch.Columns.Add("TotalCost", GetType(Decimal))
        _tblVendorPurch.Columns.Add("strVendName", GetType(String))
        Me.Tables.Add(_tblVendorPurch)
    End Sub

    Public ReadOnly Property tblVendorPurch As System.Data.DataTable
        Get
            Return _tblVendorPurch
        End Get
    End Property
End Class
End Namespace
