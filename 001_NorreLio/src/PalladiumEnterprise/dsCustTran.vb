Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer and vendor transaction reports (arCustTran, arVendorTran): table
''' CustomerTransactions, one row per balance brought forward or posting, as the procedures
''' SPRptCustomerTransactions and SPRptVendorTransactions return them (currency, name, date,
''' document, reference, transaction, debit, credit, running balance).
''' </summary>
Public Class dsCustTran
    Inherits System.Data.DataSet

    Private ReadOnly _CustomerTransactions As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCustTran"
        _CustomerTransactions = New System.Data.DataTable("CustomerTransactions")
        _CustomerTransactions.Columns.Add("Currency", GetType(String))
        _CustomerTransactions.Columns.Add("Customername", GetType(String))
        _CustomerTransactions.Columns.Add("Date", GetType(Date))
        _CustomerTransactions.Columns.Add("Document", GetType(String))
        _CustomerTransactions.Columns.Add("Reference", GetType(String))
        _CustomerTransactions.Columns.Add("Transaction", GetType(String))
        _CustomerTransactions.Columns.Add("Debit", GetType(Decimal))
        _CustomerTransactions.Columns.Add("Credit", GetType(Decimal))
        _CustomerTransactions.Columns.Add("Balance", GetType(Decimal))
        Me.Tables.Add(_CustomerTransactions)
    End Sub

    Public ReadOnly Property CustomerTransactions As System.Data.DataTable
        Get
            Return _CustomerTransactions
        End Get
    End Property
End Class
End Namespace
