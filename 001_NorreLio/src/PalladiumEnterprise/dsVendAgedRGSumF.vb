Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the vendor aged summary reports in foreign currency (arVendAgedRGSumF,
''' arVendAgedRGSumFByName): table tblVendorAged, one row per vendor and currency with its balance
''' split into the current and overdue bands, in the column order frmRptVendorAgedR fills it (term,
''' vendor, total, five bands, currency, description, currency code).
''' </summary>
Public Class dsVendAgedRGSumF
    Inherits System.Data.DataSet

    Private ReadOnly _tblVendorAged As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsVendAgedRGSumF"
        _tblVendorAged = New System.Data.DataTable("tblVendorAged")
        _tblVendorAged.Columns.Add("Terms", GetType(String))
        _tblVendorAged.Columns.Add("Name", GetType(String))
        _tblVendorAged.Columns.Add("AmountTotal", GetType(Decimal))
        _tblVendorAged.Columns.Add("Amount1", GetType(Decimal))
        _tblVendorAged.Columns.Add("Amount2", GetType(Decimal))
        _tblVendorAged.Columns.Add("Amount3", GetType(Decimal))
        _tblVendorAged.Columns.Add("Amount4", GetType(Decimal))
        _tblVendorAged.Columns.Add("Amount5", GetType(Decimal))
        _tblVendorAged.Columns.Add("Currency", GetType(String))
        _tblVendorAged.Columns.Add("Description", GetType(String))
        _tblVendorAged.Columns.Add("CurrencyCode", GetType(String))
        _tblVendorAged.Columns.Add("Grouping", GetType(String))
        Me.Tables.Add(_tblVendorAged)
    End Sub

    Public ReadOnly Property tblVendorAged As System.Data.DataTable
        Get
            Return _tblVendorAged
        End Get
    End Property
End Class
End Namespace
