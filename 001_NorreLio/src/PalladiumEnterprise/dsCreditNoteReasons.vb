' Builds a data set with one credit-note table whose ten columns are defined in the constructor
' and registered under the name tblInvoiceDoc.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the credit note reasons (arCreditNoteReasons): table tblInvoiceDoc, one row per
''' credit note in the column order frmRptCreditNoteReason fills it.
''' </summary>
Public Class dsCreditNoteReasons
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvoiceDoc As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCreditNoteReasons"
        _tblInvoiceDoc = New System.Data.DataTable("tblInvoiceDoc")
        ' Rows are filled in column order, so the ordinals matter: strInvDocID is 0 and
        ' strSalesName is 9, and a new column belongs at the end unless the filler changes with
        ' it.
        _tblInvoiceDoc.Columns.Add("strInvDocID", GetType(String))
        _tblInvoiceDoc.Columns.Add("dteJournalDate", GetType(Date))
        _tblInvoiceDoc.Columns.Add("strUserName", GetType(String))
        _tblInvoiceDoc.Columns.Add("strCustName", GetType(String))
        _tblInvoiceDoc.Columns.Add("strReference", GetType(String))
        ' The amounts are separate Decimal columns, and nothing here checks that decTotal equals
        ' decSubTotal plus decVAT.
        _tblInvoiceDoc.Columns.Add("decSubTotal", GetType(Decimal))
        _tblInvoiceDoc.Columns.Add("decVAT", GetType(Decimal))
        _tblInvoiceDoc.Columns.Add("decTotal", GetType(Decimal))
        _tblInvoiceDoc.Columns.Add("strCNReasonCode", GetType(String))
        _tblInvoiceDoc.Columns.Add("strSalesName", GetType(String))
        Me.Tables.Add(_tblInvoiceDoc)
    End Sub

    Public ReadOnly Property tblInvoiceDoc As System.Data.DataTable
        Get
            Return _tblInvoiceDoc
        End Get
    End Property
End Class
End Namespace
