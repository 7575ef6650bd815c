Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the sales order statement summary (arCustStatOrdersSummary): table SalesOrdersSUM,
''' one row per open sales order of the customer (document, reference, date, total, invoiced,
''' outstanding, additional information), and tblCompany with the company logo, both filled from
''' SPCustStatOrders by frmRptEmailPendingSO.
''' </summary>
Public Class dsSalesOrdersSUM
    Inherits System.Data.DataSet

    Public ReadOnly SalesOrdersSUM As New System.Data.DataTable("SalesOrdersSUM")
    Public ReadOnly tblCompany As New StatementRowsTable("tblCompany")

    Public Sub New()
        Me.DataSetName = "dsSalesOrdersSUM"
        SalesOrdersSUM.Columns.Add("strOrdDocID", GetType(String))
        SalesOrdersSUM.Columns.Add("strReference", GetType(String))
        SalesOrdersSUM.Columns.Add("dteJournalDate", GetType(Date))
        For Each strName As String In {"decTotal", "decInvoiced", "decOutstanding"}
            SalesOrdersSUM.Columns.Add(strName, GetType(Decimal))
        Next
        SalesOrdersSUM.Columns.Add("strAddInfo", GetType(String))
        Me.Tables.AddRange({SalesOrdersSUM, tblCompany})
    End Sub
End Class
End Namespace
