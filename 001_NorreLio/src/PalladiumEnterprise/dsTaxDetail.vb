Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the tax detail report (arTaxDetail): table tblTax, one row per tax line in the
''' column order frmRptTaxes and ucRptTaxes fill it (name, status, refundable, sales/purchase type,
''' date, description, amounts, tax ID, module, document, VAT number, payment ID, tax code and its
''' description).
''' </summary>
Public Class dsTaxDetail
    Inherits System.Data.DataSet

    Private ReadOnly _tblTax As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsTaxDetail"
        _tblTax = New System.Data.DataTable("tblTax")
        _tblTax.Columns.Add("TaxName", GetType(String))
        _tblTax.Columns.Add("Status", GetType(Integer))
        _tblTax.Columns.Add("Refundable", GetType(Boolean))
        _tblTax.Columns.Add("Type", GetType(Integer))
        _tblTax.Columns.Add("JournalDate", GetType(Date))
        _tblTax.Columns.Add("Document", GetType(String))
        _tblTax.Columns.Add("AmtSubToTax", GetType(Decimal))
        _tblTax.Columns.Add("TaxAmount", GetType(Decimal))
        _tblTax.Columns.Add("OtherTax", GetType(Decimal))
        _tblTax.Columns.Add("TaxNumber", GetType(Long))
        _tblTax.Columns.Add("Module", GetType(Integer))
        _tblTax.Columns.Add("Source", GetType(String))
        _tblTax.Columns.Add("VendCustVatNo", GetType(String))
        _tblTax.Columns.Add("CustVendPayID", GetType(Integer))
        _tblTax.Columns.Add("TaxCode", GetType(String))
        _tblTax.Columns.Add("TaxDesc", GetType(String))
        Me.Tables.Add(_tblTax)
    End Sub

    Public ReadOnly Property tblTax As System.Data.DataTable
        Get
            Return _tblTax
        End Get
    End Property
End Class
End Namespace
