Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the vendor purchases report (arVendorPurch): table tblVendorPurch, one row per
''' purchase invoice line (vendor, date, part, document, vendor invoice, journal, buy and stock
''' quantities and units, unit and total cost, transaction type), in the column order
''' frmRptVendorPurch fills it.
''' </summary>
Public Class dsVendorPurch
    Inherits System.Data.DataSet

    Private ReadOnly _tblVendorPurch As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsVendorPurch"
        _tblVendorPurch = New System.Data.DataTable("tblVendorPurch")
        _tblVendorPurch.Columns.Add("Name", GetType(String))
        _tblVendorPurch.Columns.Add("Date", GetType(Date))
        _tblVendorPurch.Columns.Add("PartNumber", GetType(String))
        _tblVendorPurch.Columns.Add("PartDesc", GetType(String))
        _tblVendorPurch.Columns.Add("DocNumber", GetType(String))
        _tblVendorPurch.Columns.Add("VendInv", GetType(String))
        _tblVendorPurch.Columns.Add("Journal", GetType(Long))
        _tblVendorPurch.Columns.Add("BuyQty", GetType(Decimal))
        _tblVendorPurch.Columns.Add("BuyUnit", GetType(String))
        _tblVendorPurch.Columns.Add("StockQty", GetType(Decimal))
        _tblVendorPurch.Columns.Add("StockUnit", GetType(String))
        _tblVendorPurch.Columns.Add("UnitCost", GetType(Decimal))
        _tblVendorPurch.Columns.Add("TotalCost", GetType(Decimal))
        _tblVendorPurch.Columns.Add("TransTypeDT", GetType(Integer))
        Me.Tables.Add(_tblVendorPurch)
    End Sub

    Public ReadOnly Property tblVendorPurch As System.Data.DataTable
        Get
            Return _tblVendorPurch
        End Get
    End Property
End Class
End Namespace
