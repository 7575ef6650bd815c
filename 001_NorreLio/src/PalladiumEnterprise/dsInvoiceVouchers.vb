Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the voucher print of a sales invoice: table tblInvoiceDocDTVouchers, the invoice's
''' voucher lines with their voucher code's value, vendor and image (frmSales fills it; the fill
''' query gives the columns, imgImage is the image it converts for the report).
''' </summary>
Public Class dsInvoiceVouchers
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvoiceDocDTVouchers As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvoiceVouchers"
        _tblInvoiceDocDTVouchers = New System.Data.DataTable("tblInvoiceDocDTVouchers")
        _tblInvoiceDocDTVouchers.Columns.Add("imgImage", GetType(Byte()))
        Me.Tables.Add(_tblInvoiceDocDTVouchers)
    End Sub

    Public ReadOnly Property tblInvoiceDocDTVouchers As System.Data.DataTable
        Get
            Return _tblInvoiceDocDTVouchers
        End Get
    End Property
End Class
End Namespace
