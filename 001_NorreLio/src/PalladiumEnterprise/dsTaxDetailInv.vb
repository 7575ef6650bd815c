Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the tax detail report grouped by invoice (arTaxDetailInv): table tblTax, one row per
''' tax document in the column order frmRptTaxes and ucRptTaxes fill it.
''' </summary>
Public Class dsTaxDetailInv
    Inherits System.Data.DataSet

    Private ReadOnly _tblTax As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsTaxDetailInv"
        _tblTax = New System.Data.DataTable("tblTax")
        _tblTax.Columns.Add("Type", GetType(Integer))
        _tblTax.Columns.Add("JournalDate", GetType(Date))
        _tblTax.Columns.Add("Document", GetType(String))
        _tblTax.Columns.Add("DocName", GetType(String))
        _tblTax.Columns.Add("AmtSubToTax", GetType(Decimal))
        _tblTax.Columns.Add("TaxAmount", GetType(Decimal))
        _tblTax.Columns.Add("Total", GetType(Decimal))
        _tblTax.Columns.Add("Module", GetType(Integer))
        _tblTax.Columns.Add("VendCustVatNo", GetType(String))
        _tblTax.Columns.Add("TaxNumber", GetType(Long))
        Me.Tables.Add(_tblTax)
    End Sub

    Public ReadOnly Property tblTax As System.Data.DataTable
        Get
            Return _tblTax
        End Get
    End Property
End Class
End Namespace
