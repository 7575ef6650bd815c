' Builds a DataSet holding two untyped tables. The details table repeats the summary table's nine
' columns in the same order and then adds five item columns. Both tables are created, filled with
' columns and added to Tables in the constructor, so they exist, empty, once an instance is made.
' The properties return those same table objects, so rows added through a property end up in the
' data set the reports read.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the recurring invoice reports (arRecurringInvoice, arRecurringInvoiceDT):
''' tblRecurringInvoiceSummary, one row per recurring contract, and tblRecurringInvoiceDetails, one
''' row per contract item, with the fields ucRptRecurringInvoiceSetup fills by name.
''' </summary>
Public Class dsRecurringInvoice
    Inherits System.Data.DataSet

    ''' <summary>
    ''' Assigned only in the constructor; ReadOnly keeps each property pointing at the table that is
    ''' in Tables.
    ''' </summary>
    Private ReadOnly _tblRecurringInvoiceSummary As System.Data.DataTable
    Private ReadOnly _tblRecurringInvoiceDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsRecurringInvoice"
        _tblRecurringInvoiceSummary = New System.Data.DataTable("tblRecurringInvoiceSummary")
        ' Stored as text, so sorting or filtering on this column compares strings, not dates.
        _tblRecurringInvoiceSummary.Columns.Add("NextInvoiceDate", GetType(String))
        _tblRecurringInvoiceSummary.Columns.Add("ContractType", GetType(String))
        _tblRecurringInvoiceSummary.Columns.Add("ContractNumber", GetType(String))
        _tblRecurringInvoiceSummary.Columns.Add("CustomerNumber", GetType(String))
        _tblRecurringInvoiceSummary.Columns.Add("CustomerName", GetType(String))
        _tblRecurringInvoiceSummary.Columns.Add("Reference", GetType(String))
        _tblRecurringInvoiceSummary.Columns.Add("PriceExcl", GetType(Decimal))
        _tblRecurringInvoiceSummary.Columns.Add("Tax", GetType(Decimal))
        _tblRecurringInvoiceSummary.Columns.Add("PriceIncl", GetType(Decimal))
        Me.Tables.Add(_tblRecurringInvoiceSummary)
        _tblRecurringInvoiceDetails = New System.Data.DataTable("tblRecurringInvoiceDetails")
        ' These columns copy the summary table's first nine, so each detail row carries its
        ' contract's header values. Renaming one here or in the summary breaks any code that fills
        ' columns by name.
        _tblRecurringInvoiceDetails.Columns.Add("NextInvoiceDate", GetType(String))
        _tblRecurringInvoiceDetails.Columns.Add("ContractType", GetType(String))
        _tblRecurringInvoiceDetails.Columns.Add("ContractNumber", GetType(String))
        _tblRecurringInvoiceDetails.Columns.Add("CustomerNumber", GetType(String))
        _tblRecurringInvoiceDetails.Columns.Add("CustomerName", GetType(String))
        _tblRecurringInvoiceDetails.Columns.Add("Reference", GetType(String))
        _tblRecurringInvoiceDetails.Columns.Add("PriceExcl", GetType(Decimal))
        _tblRecurringInvoiceDetails.Columns.Add("Tax", GetType(Decimal))
        _tblRecurringInvoiceDetails.Columns.Add("PriceIncl", GetType(Decimal))
        ' Item columns exist only in the details table.
        _tblRecurringInvoiceDetails.Columns.Add("ItemCode", GetType(String))
        _tblRecurringInvoiceDetails.Columns.Add("ItemDescription", GetType(String))
        _tblRecurringInvoiceDetails.Columns.Add("ItemDetails", GetType(String))
        _tblRecurringInvoiceDetails.Columns.Add("Quantity", GetType(Decimal))
        _tblRecurringInvoiceDetails.Columns.Add("Location", GetType(String))
        Me.Tables.Add(_tblRecurringInvoiceDetails)
    End Sub

    ''' <summary>
    ''' Returns the table instance itself, not a copy.
    ''' </summary>
    Public ReadOnly Property tblRecurringInvoiceSummary As System.Data.DataTable
        Get
            Return _tblRecurringInvoiceSummary
        End Get
    End Property

    Public ReadOnly Property tblRecurringInvoiceDetails As System.Data.DataTable
        Get
            Return _tblRecurringInvoiceDetails
        End Get
    End Property
End Class
End Namespace
