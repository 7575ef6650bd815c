' Marks a purchase document as cleared and tidies the records tied to it, all in one SQL
' transaction on the shared connection. For purchase orders it also passes the document to the
' on-order sync and recomputes the vendor's open-order totals. For requisitions and purchase
' orders it deletes the document's target budget rows. On success it refreshes all forms and
' clears this one; on failure it rolls back, shows the error and leaves the form as it was.
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Columns
Imports DevExpress
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region "File Menu"

    ''' <summary>
    ''' The document row is flagged cleared and stamped with the time and user, not deleted.
    ''' </summary>
    Private Sub RemoveDocument()

        'SQL Transaction
        Dim udtCLSQLTransaction As SqlTransaction = Nothing

        Try

            'Make sure connection is opened
            If (cn.State <> ConnectionState.Open) Then cn.Open()

            'Begin TRAN
            udtCLSQLTransaction = cn.BeginTransaction()

            'Call SQL
            Dim cmdCLSQLCommand As New SqlCommand("UPDATE tblOrderDocP SET dteSystemDate = @SQDate, strUserName = @SQUser, bitCleared = 1 WHERE strOrdPDocID = @SQDocNumber", cn, udtCLSQLTransaction)

            'Add parameters
            cmdCLSQLCommand.Parameters.AddWithValue("@SQDate", Date.Now)
            cmdCLSQLCommand.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmdCLSQLCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            'Run sql
            cmdCLSQLCommand.ExecuteNonQuery()

            'Remove open orders of the vendor if removing a purchase order
            If TransactionType = PurchaseType.PurchaseOrder Then

                Dim oclPOClass As New clInvOnOrder

                ' Receives the open transaction and the document number.
                oclPOClass.SyncOnorder(udtCLSQLTransaction, False, txtDocNumber.Text, Nothing, False)

                'Update synced totals
                Dim SQCommand1 As New SqlCommand("UPDATE tblVendors SET decOpenOrders = ISNULL((SELECT SUM(ROUND(((DTL.decLineTotExc + DTL.decLineTaxAmt) / DTL.decBuyQty) * DTL.decBuyQtyRemain, 2)) FROM tblOrderDocP HDR INNER JOIN tblOrderDocPDT DTL ON HDR.strOrdPDocID = DTL.strOrdPDocID WHERE HDR.strVendName = @SQVend1 AND (HDR.bitCleared = 0) AND (HDR.intDocType = 1)), 0), decOpenOrdersF = ISNULL((SELECT SUM(ROUND(((DTL.decLineTotExcF + DTL.decLineTaxAmtF) / DTL.decBuyQty) * DTL.decBuyQtyRemain, 2)) FROM tblOrderDocP HDR INNER JOIN tblOrderDocPDT DTL ON HDR.strOrdPDocID = DTL.strOrdPDocID WHERE HDR.strVendName = @SQVend1 AND (HDR.bitCleared = 0) AND (HDR.intDocType = 1)), 0) WHERE strVendName = @SQVend2", cn, udtCLSQLTransaction)
                ' Both parameters hold the vendor text box value; one filters the subqueries, the
                ' other picks the vendor row.
                SQCommand1.Parameters.AddWithValue("@SQVend1", txtVendNumber.Text)
                SQCommand1.Parameters.AddWithValue("@SQVend2", txtVendNumber.Text)
                SQCommand1.ExecuteNonQuery()

            End If

            If (TransactionType = PurchaseType.Requisition) Or (TransactionType = PurchaseType.PurchaseOrder) Then
                Dim SQCommandSTB1st As New SqlCommand("DELETE FROM tblInvPurchaseTargetBudgetInfo WHERE strTransactionType = @strTransactionType AND strDocNumber = @strDocNumber", cn, udtCLSQLTransaction)
                ' The row key uses "PURQ" for requisitions and "PUOR" for purchase orders.
                SQCommandSTB1st.Parameters.AddWithValue("@strTransactionType", If(TransactionType = PurchaseType.Requisition, "PURQ", "PUOR"))
                SQCommandSTB1st.Parameters.AddWithValue("@strDocNumber", txtDocNumber.Text)
                SQCommandSTB1st.ExecuteNonQuery()
            End If

            'Commit
            udtCLSQLTransaction.Commit()

        Catch e As Exception

            'Rollback
            Try
                ' The transaction is Nothing if opening or beginning failed, and rollback errors
                ' are swallowed so the original error is the one shown.
                udtCLSQLTransaction?.Rollback()
            Catch
            End Try

            ErrorDialog.Show(e, Me, False)

            ' Leaving here skips the refresh and clear below; the Finally block still runs.
            Exit Sub

        Finally

            'Close CN
            Try
                ' Any state other than Closed, which is zero, counts as True, so the connection is
                ' closed.
                If cn.State Then cn.Close()
            Catch

            End Try

        End Try

        'Refresh all forms
        MainForm.RefreshAllForms()

        'Clear form
        ClearForm(True, True)

    End Sub

#End Region

End Class
End Namespace
