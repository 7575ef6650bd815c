' Reverses a posted customer receipt and builds the dataset used to print a receipt, both working
' from form state such as lngPayIDLoaded, the receipt grids, the deposit box and
' intNAConsolidated. The reversal handler first runs read-only checks on the shared connection
' mSystemVariables.cn, closes it, and asks for a reversal date through frmReversal. It then
' reopens the connection and does its database writes under one SqlTransaction: a correcting
' journal through clGLEntry, discount adjustments, deletion of allocation, payment and tax rows,
' balance recalculation and settlement flag updates. It removes matching document entries just
' before committing. uFillData copies grid rows into a dsReceipt, adds a deposit line, the company
' logo and EFT response details, and opens the connection on demand.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves both the button and the menu item. Nothing happens unless a receipt is loaded
    ''' (lngPayIDLoaded non-zero) and posted; an unposted receipt falls through the outer If without
    ''' a message.
    ''' </summary>
    Private Sub btnReverse_Click(sender As Object, e As EventArgs) Handles btnReverse.Click, mnuEditReverse.Click

        If lngPayIDLoaded = 0 Then Exit Sub

        If blnPosted = True Then

            Dim blnIsForeignCurrency As Boolean = False
            ' A bank currency that differs from the home currency marks the reversal as foreign
            ' currency, and this flag is passed to LoadReversalEntryIntoObject.
            If mSystemVariables.PL_HomeCurrencyCode <> strBankCurrencyCode Then
                blnIsForeignCurrency = True
            End If

            ' The validation phase has its own Try. Any exception, including the
            ' InvalidUserOperationException thrown on purpose below, is shown and ends the handler
            ' before the reversal dialog opens. Finally closes the connection either way.
            Try
                ' open connection if closed
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If

                ' checking if the deposit has been allocated otherwise show message
                If nudDeposit.Value <> 0 Then

                    ' Looks for a non-reversed, non-reversal payment whose allocation rows touch a
                    ' customer transaction that this receipt also allocated with intTransType = 1.
                    ' Only the first match's journal number is reported to the user.
                    Dim sqcheck As New SqlCommand("SELECT lngJourID FROM tblCustPay WHERE lngCustPayID IN (SELECT lngCustPayID FROM tblCustTransDT WHERE lngCustPayID <> @SQPayID AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE lngCustPayID = @SQPayID AND bitReversed = 0 AND intTransType = 1)  AND bitReversed = 0) AND bitReversed = 0 AND bitReversal = 0", mSystemVariables.cn)
                    sqcheck.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)

                    Using drcheck As SqlDataReader = sqcheck.ExecuteReader
                        If drcheck.HasRows Then
                            drcheck.Read()
                            Dim lngJourId As Long = CType(drcheck.Item(0), Long)
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("This transaction contains deposit amounts that have been allocated on other receipt transactions. Please reverse all receipt documents attached to this deposit and then reverse the transaction. Journal Number: " & lngJourId)
                        Else
                            drcheck.Close()
                        End If
                    End Using
                End If

                ' If no payment row exists, ExecuteScalar returns Nothing, which CType turns into
                ' False, so this check passes.
                Dim dr As New SqlCommand("SELECT bitFromInvPaymt FROM tblCustPay WHERE lngCustPayID = @SQPayID", mSystemVariables.cn)
                dr.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
                If CType(dr.ExecuteScalar, Boolean) = True Then
                    Throw New Palladium.Common.Settings.InvalidUserOperationException("This transaction originated from an invoice receipt and therefore cannot be reversed using receipts. Please go to the original invoice document and adjust the invoice to an on account payment method to reverse this receipt.")
                End If

            Catch ex As Exception
                ' Exit Sub runs after Finally has closed the connection, so a failed check leaves
                ' no database changes.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Exit Sub
            Finally
                ' Errors while closing are swallowed so they cannot hide the error already shown.
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                Catch
                End Try
            End Try

            ' show reversal form
            Dim frmRev As New frmReversal(frmReversal.ReversalType.Receipt, dtpDocDate.Value)
            ' Cancelling here leaves the database untouched, because nothing has been written yet.
            If frmRev.ShowDialog(Me) = DialogResult.Cancel Then Exit Sub

            ' Declared outside the Try so the Catch block can roll it back.
            Dim sqrec As SqlTransaction = Nothing

            Try

                ' open connection if closed
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If

                ' Every SqlCommand below is created with sqrec. SqlClient refuses to run a command
                ' on a connection with a pending local transaction unless the command is enlisted
                ' in it.
                sqrec = mSystemVariables.cn.BeginTransaction()

                ' CORRECTING JOURNAL ENTRY
                Dim lngCorrectingJournID As Long = 0

                ' get journal id of posted transaction
                Dim sqjour As New SqlCommand("SELECT lngJourID FROM tblCustPay WHERE lngCustPayID = @SQPayID", mSystemVariables.cn, sqrec)
                sqjour.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
                ' The posted journal id must be read before the tblCustPay row is deleted further
                ' down. It also feeds the entry comment and the tax delete.
                lngCorrectingJournID = CType(sqjour.ExecuteScalar, Long)

                ' create new object with the original posted transaction details and reversal date
                Dim GLEntryOB As New clGLEntry(sqrec, frmRev.dtpDocDate.Value, strCustCurrencyCode, decCustExchange, False) With {.CallingModule = clGLEntry.JournalModule.aecjm_CustomersAndSales, .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Receipts, .BankReconType = clGLEntry.BankReconTransModuleTypes.Customer, .CustVendGenInvID = txtCustNumber.Text, .EntryType = clGLEntry.JournalEntryType.aecjet_Receipts, .PayType = clGLEntry.JournalEntryPayType.InvoicePayment, .Comment = "Correcting J" & lngCorrectingJournID, .Source = txtSourceDoc.Text}

                ' The correcting entry uses the date picked in frmReversal, while the tax delete
                ' below matches on the receipt's own date from dtpDocDate.
                Dim blnNegativeCOGS As Boolean = False

                ' load reversal entry into global entry object
                GLEntryOB.LoadReversalEntryIntoObject(lngCorrectingJournID, blnNegativeCOGS, False, Nothing, blnIsForeignCurrency, False, False)

                ' post reversal transaction
                GLEntryOB.uCommit(True, False, False, 0)

                ' REVERSE ENTRIES
                For i = 1 To dtReceiptsData.Rows.Count - 1
                    ' Row 0 is skipped; column 13 supplies the customer transaction id.
                    Dim lngTransID As Long = dtReceiptsData.Rows(i).Item(13)
                    Dim strDocNumber As String = dtReceiptsData.Rows(i).Item(2)

                    ' get a specific payment allocated amount

                    Dim sqpayallocamnt As New SqlCommand("SELECT decAmount FROM tblCustTransDT WHERE lngCustTrID = @SQVendTransID AND intTransType = @SQintTransType", mSystemVariables.cn, sqrec)

                    sqpayallocamnt.Parameters.AddWithValue("@SQVendTransID", lngTransID)
                    sqpayallocamnt.Parameters.AddWithValue("@SQintTransType", Settings.mEnums.PL_CustTransDTType.PL_CUST_TRANS_DT_TYPE_PAY)
                    Dim objPayAllocAmnt As Object = Nothing
                    ' Nothing means the transaction has no payment-type allocation row, so it is
                    ' skipped. If several rows match, only the first amount is used.
                    objPayAllocAmnt = sqpayallocamnt.ExecuteScalar

                    If Not objPayAllocAmnt Is Nothing Then

                        ' update discount available figure

                        Dim sqdiscavail As New SqlCommand("UPDATE tblCustTrans SET decDiscAvail = decDiscAvail + @SQAmt WHERE lngCustTrID = @SQVendTransID", mSystemVariables.cn, sqrec)
                        ' The allocated amount is negated before being added to decDiscAvail. A
                        ' stored amount of 50 lowers decDiscAvail by 50, and -50 raises it by 50.
                        sqdiscavail.Parameters.AddWithValue("@SQAmt", objPayAllocAmnt * -1)
                        sqdiscavail.Parameters.AddWithValue("@SQVendTransID", lngTransID)

                        sqdiscavail.ExecuteNonQuery()

                    End If
                Next

                ' delete allocations from tblCustomerTransDT
                Dim sqdeltrandt As New SqlCommand("DELETE FROM tblCustTransDT WHERE lngCustPayID = @SQPayID", mSystemVariables.cn, sqrec)
                sqdeltrandt.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
                ' Runs after the discount loop, which reads its amounts from this same table.
                sqdeltrandt.ExecuteNonQuery()

                ' delete record from tblCustPay
                Dim sqdeltran As New SqlCommand("DELETE FROM tblCustPay WHERE lngCustPayID = @SQPayID", mSystemVariables.cn, sqrec)
                sqdeltran.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
                ' The payment header is removed after its detail rows.
                sqdeltran.ExecuteNonQuery()

                ' delete record from tblTax, if there are any
                Dim sqtaxdel As New SqlCommand("DELETE FROM tblTax WHERE dteJournalDate = @SQDate AND lngJournalID = @SQJourID AND strInvOrPayID = @SQPayID", mSystemVariables.cn, sqrec)
                ' Matches on the receipt's document date and the original journal id. The payment
                ' id is passed as a string because strInvOrPayID is compared as text.
                sqtaxdel.Parameters.AddWithValue("@SQDate", dtpDocDate.Value)
                sqtaxdel.Parameters.AddWithValue("@SQJourID", lngCorrectingJournID)
                sqtaxdel.Parameters.AddWithValue("@SQPayID", CStr(lngPayIDLoaded))
                sqtaxdel.ExecuteNonQuery()

                ' The list is rebuilt on each reversal and starts with the receipt's own customer.
                strCustomersList = New List(Of String)

                strCustomersList.Add(txtCustNumber.Text)

                'in case it is a head office consolidation, load the customers 
                If intNAConsolidated = 1 Then

                    ' For a consolidated head office, each customer whose strParentCust names this
                    ' customer also gets its balances recalculated.
                    Dim sqchild As New SqlCommand("SELECT strCustName FROM tblCustomers WHERE strParentCust = @SQCustName", mSystemVariables.cn, sqrec)
                    sqchild.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)
                    Using drchild As SqlDataReader = sqchild.ExecuteReader

                        While drchild.Read
                            strCustomersList.Add(CType(drchild.Item(0), String))
                        End While
                        drchild.Close()
                    End Using
                End If

                ' Recomputes balance due and year-to-date purchases, in home and foreign amounts,
                ' from non-reversed detail rows. An order-linked line counts only when it is also
                ' invoiced or tied to a payment. Year-to-date totals include non-history invoices
                ' dated from dteCurrentYearBegan.
                Dim sqlcustbal As New SqlCommand("UPDATE tblCustomers SET decBalDue = (SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = tblCustomers.strCustName AND tblCustTransDT.bitReversed = 0 AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL))), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE strCustName = tblCustomers.strCustName AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), decBalDueF = (SELECT ISNULL(SUM(tblCustTransDT.decAmountF),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = tblCustomers.strCustName AND tblCustTransDT.bitReversed = 0 AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL))), decYTDPurchF = (SELECT ISNULL(SUM(decTotalF),0) FROM tblInvoiceDoc WHERE strCustName = tblCustomers.strCustName AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), dteUpdated = GetDate() WHERE strCustName = @SQCustName", mSystemVariables.cn, sqrec)
                For Each strCust As String In strCustomersList
                    ' Parameters are cleared on each pass so both names can be added again for the
                    ' next customer without duplicates.
                    sqlcustbal.Parameters.Clear()
                    sqlcustbal.Parameters.AddWithValue("@SQCustName", strCust)
                    sqlcustbal.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                    sqlcustbal.ExecuteNonQuery()
                Next

                ' Marks a transaction settled when its non-reversed detail rows sum to zero in
                ' both currencies. For example, an invoice of 100 with a payment row of -100 sums
                ' to 0.
                Dim sqlsettle As New SqlCommand("UPDATE tblCustTrans SET bitSettled = 1 WHERE bitSettled = 0 AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE bitReversed = 0 GROUP BY lngCustTrID HAVING SUM(decAmount) = 0 AND SUM(decAmountF) = 0)", mSystemVariables.cn, sqrec)
                sqlsettle.ExecuteNonQuery()

                ' Runs after the settle pass and reopens any transaction whose sums are no longer
                ' zero. Once the -100 allocation above is deleted, the invoice sums to 100 and
                ' becomes unsettled again.
                Dim sqlunsettle As New SqlCommand("UPDATE tblCustTrans SET bitSettled = 0 WHERE bitSettled = 1 AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE bitReversed = 0 GROUP BY lngCustTrID HAVING SUM(decAmount) <> 0 OR SUM(decAmountF) <> 0)", mSystemVariables.cn, sqrec)
                sqlunsettle.ExecuteNonQuery()

                'delete receipt from tblDocuments 
                Dim mData As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                ' Searches through a separate DAL object built from the connection string rather
                ' than through sqrec. Each document returned for the source document number is
                ' deleted.
                Dim mDocumentSearchCriteria As New Document
                mDocumentSearchCriteria.strDocumentNumber = txtSourceDoc.Text
                Dim mDocumentList As List(Of Document) = mData.Documents_Search(mDocumentSearchCriteria)
                For Each mDocument As Document In mDocumentList
                    mData.Documents_Delete(CType(mDocument.lngDocumentID, Integer))
                Next

                ' Reached only if every step above succeeded; any exception jumps to the rollback
                ' instead.
                sqrec.Commit()

            Catch ex As Exception
                Try
                    If Not sqrec Is Nothing Then
                        ' Rollback errors are ignored so that the original exception is the one
                        ' the user sees.
                        sqrec.Rollback()
                    End If
                Catch
                End Try
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Exit Sub
            Finally
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                Catch
                End Try
            End Try

            ' Runs only after a successful commit and after the connection is closed. In VPN mode
            ' this form reloads as well, then it is cleared.
            mSystemVariables.MainForm.RefreshAllForms()

            If mSysVariables.PL_VPNModeOn Then RefreshForm()
            ClearForm(True)

        End If
    End Sub

    ''' <summary>
    ''' Builds the print dataset from the receipts grid. It either returns the filled dsReceipt or
    ''' throws, since the Catch rethrows the exception.
    ''' </summary>
    Private Function uFillData(ByVal blnDisplayLogo As Boolean) As dsReceipt

        uFillData = Nothing

        Try

            Dim dsr As New dsReceipt

            ' Starts at grid row 1, so row 0 is not copied. Columns 0 to 2 are copied as text,
            ' then selected grid columns are mapped to columns 3 to 11 of tblReceipts.
            For intGridRows = 1 To flxReceipts.Rows.Count - 1
                Dim drow As DataRow = dsr.tblReceipts.Rows.Add()
                For intCols = 0 To 2
                    drow(intCols) = CType(flxReceipts(intGridRows, intCols), String)
                Next

                drow(3) = CType(flxReceipts(intGridRows, 4), String)
                drow(4) = CType(flxReceipts(intGridRows, 6), Decimal)
                If CType(flxReceipts(intGridRows, 14), Integer) <> PL_CustTrans_Stage_TransType.ReceiptDepositInvoice Then
                    ' For rows other than deposit invoices, the amount is column 8 minus columns
                    ' 12 and 11. With 100 in column 8, 5 in column 11 and 20 in column 12, the
                    ' result is 75. Deposit invoice rows keep column 8 unchanged.
                    drow(5) = CType(flxReceipts(intGridRows, 8), Decimal) - (CType(flxReceipts(intGridRows, 12), Decimal) + CType(flxReceipts(intGridRows, 11), Decimal))
                Else
                    drow(5) = CType(flxReceipts(intGridRows, 8), Decimal)
                End If
                drow(6) = CType(flxReceipts(intGridRows, 10), Decimal)
                drow(7) = CType(flxReceipts(intGridRows, 11), Decimal)
                drow(8) = CType(flxReceipts(intGridRows, 12), Decimal)
                drow(9) = CType(flxReceipts(intGridRows, 3), Date)
                drow(10) = intNAConsolidated
                drow(11) = CType(flxReceipts(intGridRows, 14), Integer)
            Next

            ' A non-zero deposit adds one "Unapplied Cash" row. A deposit of 200 gives -200 in
            ' columns 4 and 5 and 200 in column 8; columns 9 and 11 are left unset.
            If nudDeposit.Value <> 0 Then
                Dim ddrow As DataRow = dsr.tblReceipts.Rows.Add()
                ddrow(0) = txtCustName.Text
                ddrow(1) = "Unapplied Cash"
                ddrow(2) = "Deposit"
                ddrow(3) = ""
                ddrow(4) = nudDeposit.Value * -1
                ddrow(5) = nudDeposit.Value * -1
                ddrow(6) = 0
                ddrow(7) = 0
                ddrow(8) = nudDeposit.Value
                ddrow(10) = intNAConsolidated
            End If

            ' load companies table

            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' The display flag is returned as a column beside each tblCompany logo, so the report
            ' reads both from the same row.
            Dim sqcom As New SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", mSystemVariables.cn)
            sqcom.Parameters.AddWithValue("@SQbitDisplayLogo", blnDisplayLogo)
            Dim adpr As New SqlDataAdapter(sqcom)
            adpr.Fill(dsr, "tblCompany")

            ' Logo conversion failures are swallowed, so the dataset is still returned with
            ' whatever the logo column held.
            Try
                ' loading logo into dataset
                For Each row As DataRow In dsr.tblCompany

                    If Not IsDBNull(row.Item("imgLogo")) Then
                        Dim imgConvert As Object
                        ' The Bitmap is built and converted inside the Using, because GDI+ needs
                        ' its source stream to stay open while the bitmap is in use.
                        Using msLogo As New System.IO.MemoryStream(CType(row.Item("imgLogo"), Byte())), bmpLogo As New Bitmap(msLogo)
                            imgConvert = bmpLogo
                            row.Item("imgLogo") = ImageHelper.ConvertImage(CType(imgConvert, Bitmap), 120, 120, 100, "")
                        End Using
                    End If
                Next
            Catch
            End Try

            'QUERY TO GET EFT RESPONSE DETAILS
            Dim strEFTRespSql As New SqlCommand
            Dim adpEFTresp As SqlDataAdapter

            ' Settings
            With strEFTRespSql
                .Connection = mSystemVariables.cn
                ' Calls the GetFEFTResponseDetails stored procedure with the source document
                ' number, and its results fill tblEFTDetails.
                .CommandText = "GetFEFTResponseDetails"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@DocNumber", txtSourceDoc.Text)
            End With
            adpEFTresp = New SqlDataAdapter(strEFTRespSql)
            adpEFTresp.Fill(dsr, "tblEFTDetails")

            Return dsr

        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
End Namespace
