Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the tax summary report (arTaxSummary): table tblTax, one row per tax name, status,
''' refundable flag and sales/purchase type with its summed amounts, in the column order frmRptTaxes
''' and ucRptTaxes fill it.
''' </summary>
Public Class dsTaxSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblTax As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsTaxSum"
        _tblTax = New System.Data.DataTable("tblTax")
        _tblTax.Columns.Add("TaxName", GetType(String))
        _tblTax.Columns.Add("Status", GetType(Integer))
        _tblTax.Columns.Add("Refundable", GetType(Boolean))
        _tblTax.Columns.Add("Type", GetType(Integer))
        _tblTax.Columns.Add("AmtSubToTax", GetType(Decimal))
        _tblTax.Columns.Add("TaxAmount", GetType(Decimal))
        _tblTax.Columns.Add("OtherTax", GetType(Decimal))
        Me.Tables.Add(_tblTax)
    End Sub

    Public ReadOnly Property tblTax As System.Data.DataTable
        Get
            Return _tblTax
        End Get
    End Property
End Class
End Namespace
