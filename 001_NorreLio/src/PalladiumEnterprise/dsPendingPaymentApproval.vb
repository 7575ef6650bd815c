' Builds two empty tables in the constructor and adds both to the data set, so a report finds them
' by table name; the read-only fields mean each property hands back those same instances, and rows
' a caller adds land inside this data set.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the payments awaiting approval (arPendingPayApproval, arPendingPayApprovalSum):
''' tblPendingPayApprovalDetail, filled by position by frmRptPendingPayApproval (vendor, its
''' description, reference, invoice, date, original, owing, discount and approved amounts);
''' tblPendingPayApprovalSum, a vendor with its date and amount.
''' </summary>
Public Class dsPendingPaymentApproval
    Inherits System.Data.DataSet

    Private ReadOnly _tblPendingPayApprovalDetail As System.Data.DataTable
    Private ReadOnly _tblPendingPayApprovalSum As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPendingPaymentApproval"
        _tblPendingPayApprovalDetail = New System.Data.DataTable("tblPendingPayApprovalDetail")
        ' Column order is the positional contract: a nine-value array maps to these columns left
        ' to right, so inserting a column shifts every later value, e.g. the owing amount would
        ' land in the discount column.
        With _tblPendingPayApprovalDetail.Columns
            .Add("strVendName", GetType(String))
            .Add("strVendDesc", GetType(String))
            .Add("strInvDepNumber", GetType(String))
            .Add("strInvPDocID", GetType(String))
            .Add("dteJournalDate", GetType(Date))
            .Add("decOrgAmount", GetType(Decimal))
            .Add("decOweAmount", GetType(Decimal))
            .Add("decDiscount", GetType(Decimal))
            .Add("decAmount", GetType(Decimal))
        End With
        Me.Tables.Add(_tblPendingPayApprovalDetail)
        _tblPendingPayApprovalSum = New System.Data.DataTable("tblPendingPayApprovalSum")
        ' The summary table reuses three detail column names with the same types, so a field name
        ' means the same thing in either table.
        With _tblPendingPayApprovalSum.Columns
            .Add("strVendName", GetType(String))
            .Add("dteJournalDate", GetType(Date))
            .Add("decAmount", GetType(Decimal))
        End With
        Me.Tables.Add(_tblPendingPayApprovalSum)
    End Sub

    Public ReadOnly Property tblPendingPayApprovalDetail As System.Data.DataTable
        Get
            Return _tblPendingPayApprovalDetail
        End Get
    End Property

    Public ReadOnly Property tblPendingPayApprovalSum As System.Data.DataTable
        Get
            Return _tblPendingPayApprovalSum
        End Get
    End Property
End Class
End Namespace
