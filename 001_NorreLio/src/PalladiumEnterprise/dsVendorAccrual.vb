Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the vendor accrual reports (arVendorAccrualByItem, arVendorAccrualByVendor): table
''' tblVendorAccrual, one row per goods received line not yet invoiced (vendor, date, receipt,
''' order, delivery note, item, location, quantity still to invoice, unit, amounts), in the column
''' order frmRptVendorAccrual fills it.
''' </summary>
Public Class dsVendorAccrual
    Inherits System.Data.DataSet

    Private ReadOnly _tblVendorAccrual As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsVendorAccrual"
        _tblVendorAccrual = New System.Data.DataTable("tblVendorAccrual")
        _tblVendorAccrual.Columns.Add("Vendor", GetType(String))
        _tblVendorAccrual.Columns.Add("JournalDate", GetType(String))
        _tblVendorAccrual.Columns.Add("DocNumber", GetType(String))
        _tblVendorAccrual.Columns.Add("PONumber", GetType(String))
        _tblVendorAccrual.Columns.Add("DeliveryNote", GetType(String))
        _tblVendorAccrual.Columns.Add("InvNumber", GetType(String))
        _tblVendorAccrual.Columns.Add("InvDescription", GetType(String))
        _tblVendorAccrual.Columns.Add("Location", GetType(String))
        _tblVendorAccrual.Columns.Add("ReceivedQty", GetType(Decimal))
        _tblVendorAccrual.Columns.Add("Unit", GetType(String))
        _tblVendorAccrual.Columns.Add("LineAmount", GetType(Decimal))
        _tblVendorAccrual.Columns.Add("UnitPrice", GetType(Decimal))
        Me.Tables.Add(_tblVendorAccrual)
    End Sub

    Public ReadOnly Property tblVendorAccrual As System.Data.DataTable
        Get
            Return _tblVendorAccrual
        End Get
    End Property
End Class
End Namespace
