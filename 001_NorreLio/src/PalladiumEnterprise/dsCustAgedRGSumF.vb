Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer aged summary reports in foreign currency (arCustAgedRGSumF,
''' arCustAgedRGSumFByName): table tblCustomerAged, one row per customer and currency with its balance
''' split into the current and overdue bands, in the column order frmRptCustAgedR fills it (term,
''' customer, total, five bands, currency, description, currency code).
''' </summary>
Public Class dsCustAgedRGSumF
    Inherits System.Data.DataSet

    Private ReadOnly _tblCustomerAged As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCustAgedRGSumF"
        _tblCustomerAged = New System.Data.DataTable("tblCustomerAged")
        _tblCustomerAged.Columns.Add("Terms", GetType(String))
        _tblCustomerAged.Columns.Add("Name", GetType(String))
        _tblCustomerAged.Columns.Add("AmountTotal", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount1", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount2", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount3", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount4", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount5", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Currency", GetType(String))
        _tblCustomerAged.Columns.Add("Description", GetType(String))
        _tblCustomerAged.Columns.Add("CurrencyCode", GetType(String))
        _tblCustomerAged.Columns.Add("Grouping", GetType(String))
        Me.Tables.Add(_tblCustomerAged)
    End Sub

    Public ReadOnly Property tblCustomerAged As System.Data.DataTable
        Get
            Return _tblCustomerAged
        End Get
    End Property
End Class
End Namespace
