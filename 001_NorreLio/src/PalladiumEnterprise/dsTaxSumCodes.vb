Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the tax summary by tax code report (arTaxSummaryCodes): table tblTax, one row per
''' tax name, code, status, refundable flag and type with its summed amounts and the code's
''' description, in the column order frmRptTaxes and ucRptTaxes fill it.
''' </summary>
Public Class dsTaxSumCodes
    Inherits System.Data.DataSet

    Private ReadOnly _tblTax As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsTaxSumCodes"
        _tblTax = New System.Data.DataTable("tblTax")
        _tblTax.Columns.Add("TaxName", GetType(String))
        _tblTax.Columns.Add("TaxCode", GetType(String))
        _tblTax.Columns.Add("Status", GetType(Integer))
        _tblTax.Columns.Add("Refundable", GetType(Boolean))
        _tblTax.Columns.Add("Type", GetType(Integer))
        _tblTax.Columns.Add("AmtSubToTax", GetType(Decimal))
        _tblTax.Columns.Add("TaxAmount", GetType(Decimal))
        _tblTax.Columns.Add("OtherTax", GetType(Decimal))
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
