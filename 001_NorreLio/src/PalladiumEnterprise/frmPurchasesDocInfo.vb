Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' A vendor's open documents, as the customer's open documents are shown: its outstanding
''' invoices (unsettled open items), its open orders and its open requisitions (quotes), one row
''' a document with its date, reference, total and what is still open.
''' </summary>
Public Class frmPurchasesDocInfo

    ''' <summary>The vendor's unsettled invoices and returns (tblVendTrans) with what each still owes.</summary>
    Public Sub LoadOutstandingInvoices(ByVal VendName As String)
        Text = "Outstanding Invoices"
        LoadDocuments(VendName, "SELECT T.strInvPDocID, ISNULL(P.strReference, ''), T.dteJournalDate, T.dteDueDate, CASE T.bitIsForeign WHEN 0 THEN T.decInvAmount ELSE T.decInvAmountF END, CASE T.bitIsForeign WHEN 0 THEN T.decInvAmount - ISNULL((SELECT SUM(decAmount) FROM tblVendTransDT WHERE lngVendTrID = T.lngVendTrID AND bitReversed = 0), 0) ELSE T.decInvAmountF - ISNULL((SELECT SUM(decAmountF) FROM tblVendTransDT WHERE lngVendTrID = T.lngVendTrID AND bitReversed = 0), 0) END FROM tblVendTrans T LEFT JOIN tblInvoiceDocP P ON P.strInvPDocID = T.strInvPDocID WHERE T.strVendName = @SQVendName AND ISNULL(T.bitSettled, 0) = 0 ORDER BY T.dteJournalDate, T.strInvPDocID")
    End Sub

    ''' <summary>The vendor's purchase orders not yet cleared, with the value still to be received.</summary>
    Public Sub LoadOpenOrders(ByVal VendName As String)
        Text = "Open Orders"
        LoadDocuments(VendName, OrderSQL(1))
    End Sub

    ''' <summary>The vendor's requisitions (quotes) not yet cleared.</summary>
    Public Sub LoadQuotes(ByVal VendName As String)
        Text = "Open Quotes"
        LoadDocuments(VendName, OrderSQL(2))
    End Sub

    Private Shared Function OrderSQL(ByVal DocType As Integer) As String
        Return "SELECT H.strOrdPDocID, ISNULL(H.strReference, ''), H.dteJournalDate, H.dteRequired, CASE H.bitIsForeign WHEN 0 THEN H.decTotal ELSE H.decTotalF END, ISNULL((SELECT SUM(CASE WHEN D.decBuyQty = 0 THEN 0 ELSE ROUND((CASE H.bitIsForeign WHEN 0 THEN D.decLineTotExc + D.decLineTaxAmt ELSE D.decLineTotExcF + D.decLineTaxAmtF END) / D.decBuyQty * D.decBuyQtyRemain, 2) END) FROM tblOrderDocPDT D WHERE D.strOrdPDocID = H.strOrdPDocID), 0) FROM tblOrderDocP H WHERE H.strVendName = @SQVendName AND ISNULL(H.bitCleared, 0) = 0 AND H.intDocType = " & DocType & " ORDER BY H.dteJournalDate, H.strOrdPDocID"
    End Function

    Private Sub LoadDocuments(ByVal VendName As String, ByVal SQL As String)
        txtVendNumber.Text = VendName
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdVendor As New SqlCommand("SELECT ISNULL(strVendDesc, '') FROM tblVendors WHERE strVendName = @SQVendName", cn)
            cmdVendor.Parameters.AddWithValue("@SQVendName", VendName)
            txtVendName.Text = CStr(If(cmdVendor.ExecuteScalar(), ""))
            flxPurchaseDocs.Rows.Count = 1
            Dim cmd As New SqlCommand(SQL, cn)
            cmd.Parameters.AddWithValue("@SQVendName", VendName)
            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    With flxPurchaseDocs.Rows.Add
                        .Item(1) = CStr(dr(0))
                        .Item(2) = CStr(dr(1))
                        .Item(3) = CDate(dr(2))
                        If Not IsDBNull(dr(3)) Then .Item(4) = CDate(dr(3))
                        .Item(5) = CDec(dr(4))
                        .Item(6) = CDec(dr(5))
                    End With
                Loop
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
