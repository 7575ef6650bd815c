Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The bulk requests for quotation report's data set (arBulkRFQ, frmRptBulkRFQ): one table,
''' tblOrderDocRFQDT, with SPBulkRFQ's columns in its order, which frmRptBulkRFQ fills by position.
''' </summary>
Public Class dsBulkRFQ
    Inherits DataSet

    Public ReadOnly tblOrderDocRFQDT As New DataTable("tblOrderDocRFQDT")

    Public Sub New()
        DataSetName = "dsBulkRFQ"
        For Each col As String() In {({"strOrdRFQDocID", "String"}), ({"dteJournalDate", "DateTime"}), ({"dteRequired", "DateTime"}), ({"strUserName", "String"}), ({"strReference", "String"}),
                                     ({"intLineNo", "Int32"}), ({"strPartNumber", "String"}), ({"strPartDesc", "String"}), ({"decQty", "Decimal"}), ({"strVendName", "String"}),
                                     ({"bitApproved", "Boolean"}), ({"strCurrency", "String"}), ({"decLinePriceEa", "Decimal"}), ({"decLineDiscPerc", "Decimal"}), ({"decLineDiscAmt", "Decimal"}), ({"decLineTotAmt", "Decimal"})}
            tblOrderDocRFQDT.Columns.Add(col(0), Type.GetType("System." & col(1)))
        Next
        Tables.Add(tblOrderDocRFQDT)
    End Sub
End Class
End Namespace
