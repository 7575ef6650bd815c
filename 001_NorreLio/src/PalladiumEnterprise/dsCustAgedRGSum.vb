Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer aged summary reports (arCustAgedRGSum, arCustAgedRGSumByName): table
''' tblCustomerAged, one row per customer with its balance split into the current and overdue bands, in
''' the column order frmRptCustAgedR fills it (term, customer, total, five bands, description,
''' category or department).
''' </summary>
Public Class dsCustAgedRGSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblCustomerAged As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCustAgedRGSum"
        _tblCustomerAged = New System.Data.DataTable("tblCustomerAged")
        _tblCustomerAged.Columns.Add("Terms", GetType(String))
        _tblCustomerAged.Columns.Add("Name", GetType(String))
        _tblCustomerAged.Columns.Add("AmountTotal", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount1", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount2", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount3", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount4", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount5", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Description", GetType(String))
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
