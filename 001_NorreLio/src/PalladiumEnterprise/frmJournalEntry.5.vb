' Puts a journal entry shown on the form into adjustment mode, and one handler serves both the
' Adjust button and its menu item. For an entry with a journal ID, it first refuses closed periods
' and documents approved by another user. It then scans the grid for vendor and customer rows and
' queries the database for payments or receipts tied to the document number. If a payment was
' posted under a separate journal, the user is sent to a document viewer and the document is
' reloaded. Payments applied within the entry are instead reversed and deleted inside one SQL
' transaction after the user confirms. Only then are the date, comment, grid and exchange-rate
' controls unlocked; all database work uses the shared connection in mSystemVariables, which the
' Finally blocks close.
#Region "Imports"

Imports NorreLio.Palladium.Common
Imports System.Data.SqlClient

Imports Palladium.DAL

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits Form
#Region "Controls"

    ''' <summary>
    ''' The menu item runs through the same guards as the button, and it still does so after
    ''' btnAdjust is disabled below, because nothing here disables the menu item.
    ''' </summary>
    Private Sub btnAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.Click, mnuEditAdjust.Click
        ' btnRecord becomes enabled once adjustment mode is entered, so a second click, for
        ' example through the menu item, leaves the form as it is instead of repeating the checks
        ' and reversals.
        If btnRecord.Enabled Then
            Exit Sub
        End If
        ' A nonzero lngJournalID takes the full path with approval and payment checks. A zero ID
        ' only lets the user named in strJEUserName edit, through the ElseIf branch below. Any
        ' other user gets no change at all.
        If lngJournalID <> 0 Then
            blnAdjustClicked = True
            btnCurrencyRevaluation.Enabled = True

            Try ' AP-5316 20231004 add try to close connection in finally
                ' Dates before dteEarliestAllowed fall in a closed or historical period. The
                ' exception lands in the outer Catch, which shows it and clears the form. Passing
                ' this check also keeps the current date at or above the MinDate set later.
                If dtpDate.Value < Settings.mSysVariables.dteEarliestAllowed Then
                    Throw New Settings.InvalidUserOperationException("This transaction occurred In a closed or historical period and therefore cannot be adjusted.")
                End If
                Dim blnAP As Boolean = False
                Dim blnPayment As Boolean = False
                Dim blnAR As Boolean = False
                Dim blnReceipt As Boolean = False

                ' Row 0 is not scanned. Column 1 holds the row's type, and a row whose UserData is
                ' set counts as carrying an applied payment (AP) or receipt (AR). Example: rows AP
                ' with UserData, a GL row, then AR without UserData give blnAP, blnPayment and
                ' blnAR true and blnReceipt false.
                For Count As Integer = 1 To flxEntries.Rows.Count - 1
                    flxEntries(Count, 27) = False 'Clear this, just in case it is set to true from when the form was loaded...
                    ' Once all four flags are set, later rows cannot change any of them, so only
                    ' the clearing above still runs for them.
                    If blnAP And blnAR And blnPayment And blnReceipt Then Continue For
                    Select Case CStr(flxEntries(Count, 1))
                        Case "AP"
                            If Not blnAP Then blnAP = True
                            If Not blnPayment And flxEntries.Rows(Count).UserData IsNot Nothing Then
                                blnPayment = True
                            End If
                        Case "AR"
                            If Not blnAR Then blnAR = True
                            If Not blnReceipt And flxEntries.Rows(Count).UserData IsNot Nothing Then
                                blnReceipt = True
                            End If
                    End Select
                Next
                ' The shared connection may already be open from other form code, so it is opened
                ' only when it is not; the Finally blocks close it either way.
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                Dim strApprover As String = ""
                ' Reads the approver recorded for this document number among tracking rows with
                ' blnShowStatus = 1; only the first row returned is used.
                Dim approverCMD As New SqlCommand("select strApproverUsername from tblGLApprovalTracking where strNewGLDocID = @SQDocID and blnShowStatus = 1", mSystemVariables.cn)
                approverCMD.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

                Using approverDR As SqlDataReader = approverCMD.ExecuteReader
                    If approverDR.HasRows Then
                        approverDR.Read()

                        strApprover = CStr(approverDR(0))
                    End If
                    approverDR.Close()
                End Using

                ' An empty result means no approval is recorded and the check is skipped.
                ' Otherwise only the recorded approver may adjust, and anyone else gets an
                ' exception that clears the form.
                If Not String.IsNullOrEmpty(strApprover) Then
                    If Not strApprover = mSystemVariables.PL_oCurrentUser.UserName Then
                        Throw New Settings.InvalidUserOperationException("Only Approver can do Adjustment of the Approved Documents!")
                    End If
                End If

                Dim AP_JourID As Long = 0
                ' Finds the journal posted by this document itself. If no row exists,
                ' ExecuteScalar returns Nothing and CLng turns it into 0. Both the AP and AR
                ' checks use this value to tell the document's own journal apart from the journals
                ' of separate payments.
                Dim apCMD As New SqlCommand("SELECT lngJourID FROM tblJournalEntryDoc WHERE strJEDocID = @SQDocID", mSystemVariables.cn)
                apCMD.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                AP_JourID = CLng(apCMD.ExecuteScalar)

                If blnAP Then
                    ' Looks for unreversed vendor payments applied against this document that were
                    ' posted under a journal other than the document's own. Only whether a first
                    ' row exists, and its journal, is used.
                    Dim cmdVendPay As New SqlCommand("SELECT tblVendPay.lngJourID, tblVendPay.strSource FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID INNER JOIN tblVendPay ON tblVendTransDT.lngVendPayID = tblVendPay.lngVendPayID WHERE (tblVendTrans.strJEDocID = @SQDocID) AND (tblVendPay.bitReversed = 0) AND (tblVendTransDT.bitReversed = 0) AND (tblVendPay.lngJourID <> @SQJourID)", mSystemVariables.cn)
                    cmdVendPay.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdVendPay.Parameters.AddWithValue("@SQJourID", AP_JourID)

                    Dim lngJourID_New As Long = -1
                    Using dr As SqlDataReader = cmdVendPay.ExecuteReader
                        If dr.HasRows Then
                            dr.Read()
                            lngJourID_New = CLng(dr(0))
                            Dim _strSource As String = CStr(dr(1))
                        End If
                        dr.Close()
                    End Using

                    ' When such a payment exists the adjustment is not entered. The document
                    ' viewer is shown, the form is cleared, and the document is reloaded by the
                    ' number saved before ClearForm ran.
                    If lngJourID_New <> -1 Then
                        Dim strTransDocID As String
                        strTransDocID = txtDocNumber.Text
                        Dim frmDocView As New Global.Palladium.Views.DocumentViewer(txtDocNumber.Text)
                        frmDocView.ShowDialog()
                        ClearForm(True, True)
                        Try
                            ' changes for AP-4258 External Data Sources
                            If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                                mSystemVariables.cn.Close()
                            End If
                            ' end of changes for AP-4258 External Data Sources
                        Catch ' Just want to make sure it's closed
                        End Try
                        LoadDocument(strTransDocID)
                        Exit Sub
                    End If

                    'No Payments yet, but are there any previous or applied receipts ("normal or reversed")?
                    Dim cmdVendReversed As New SqlCommand("SELECT tblVendPay.lngJourID FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID INNER JOIN tblVendPay ON tblVendTransDT.lngVendPayID = tblVendPay.lngVendPayID WHERE (tblVendTrans.strJEDocID = @SQDocID) AND (tblVendTransDT.bitReversed = 1) AND (tblVendPay.lngJourID = @SQJourID)", mSystemVariables.cn)
                    cmdVendReversed.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdVendReversed.Parameters.AddWithValue("@SQJourID", AP_JourID)
                    ' Looks for reversed detail rows whose payment sits in the document's own
                    ' journal. Finding one stops the adjustment with an exception, which the outer
                    ' Catch shows before clearing the form.
                    Using dr As SqlDataReader = cmdVendReversed.ExecuteReader
                        If dr.HasRows Then
                            dr.Read()
                            Dim lngJourID_Pay As Long = CLng(dr(0))
                            Throw New Settings.InvalidUserOperationException("The transaction you are trying to adjust has had its payment transaction reversed in payments. This transaction must be manually credited / adjusted.")
                        End If
                        dr.Close()
                    End Using
                End If

                ' Customer side: it repeats the vendor checks against tblCustTrans, tblCustTransDT
                ' and tblCustPay, again using AP_JourID as the document's own journal.
                If blnAR Then
                    Dim cmdCustPay As New SqlCommand("SELECT tblCustPay.lngJourID, tblCustPay.strSource FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE (tblCustTrans.strJEDocID = @SQDocID) AND (tblCustPay.bitReversed = 0) AND (tblCustTransDT.bitReversed = 0) AND (tblCustPay.lngJourID <> @SQJourID)", mSystemVariables.cn)
                    cmdCustPay.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdCustPay.Parameters.AddWithValue("@SQJourID", AP_JourID)
                    Dim lngJourID_New As Long = -1
                    Using dr As SqlDataReader = cmdCustPay.ExecuteReader
                        If dr.HasRows Then
                            dr.Read()
                            lngJourID_New = CLng(dr(0))
                            Dim _strSource As String = CStr(dr(1))
                        End If
                        dr.Close()
                    End Using

                    ' Same redirect as for vendors: show the document, clear the form, close the
                    ' connection and reload instead of adjusting.
                    If lngJourID_New <> -1 Then
                        Dim strTransDocID As String
                        strTransDocID = txtDocNumber.Text
                        Dim frmDocView As New Global.Palladium.Views.DocumentViewer(txtDocNumber.Text)
                        frmDocView.ShowDialog()
                        ClearForm(True, True)
                        Try
                            ' changes for AP-4258 External Data Sources
                            If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                                mSystemVariables.cn.Close()
                            End If
                            ' end of changes for AP-4258 External Data Sources
                        Catch
                        End Try
                        LoadDocument(strTransDocID)
                        Exit Sub
                    End If

                    Dim cmdCustReversed As New SqlCommand("SELECT tblCustPay.lngJourID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE (tblCustTrans.strJEDocID = @SQDocID) AND (tblCustTransDT.bitReversed = 1) AND (tblCustPay.lngJourID = @SQJourID)", mSystemVariables.cn)
                    cmdCustReversed.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdCustReversed.Parameters.AddWithValue("@SQJourID", AP_JourID)
                    Using dr As SqlDataReader = cmdCustReversed.ExecuteReader
                        ' A receipt detail row already reversed inside the document's own journal
                        ' blocks the adjustment, just as on the vendor side.
                        If dr.HasRows Then
                            dr.Read()
                            Dim lngJourID_Pay As Long = CLng(dr(0))
                            Throw New Settings.InvalidUserOperationException("The transaction you are trying to adjust has had its receipt transaction reversed in receipt. This transaction must be manually credited / adjusted.")
                        End If
                        dr.Close()
                    End Using
                End If

                ' Reached only when no separately posted payment or receipt was found above. The
                ' two flags come from the grid scan's UserData, not from the database queries.
                If blnPayment Or blnReceipt Then
                    Dim strPayRecText As String = ""
                    ' Exactly one of these three lines matches, because at least one flag is true
                    ' here. Example: payment only gives "Payments" in the prompt.
                    If blnPayment And blnReceipt Then strPayRecText = "Receipts and Payments"
                    If blnPayment And blnReceipt = False Then strPayRecText = "Payments"
                    If blnPayment = False And blnReceipt Then strPayRecText = "Receipts"

                    ' Answering No leaves the form out of edit mode, though blnAdjustClicked is
                    ' already set; the outer Finally still closes the connection.
                    If MessageBox.Show(String.Format("You have applied {0}. Adjusting this Document will result in them being Reversed." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, strPayRecText), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub

                    ' Every reversal, delete and balance update below runs on tx, so a failure
                    ' rolls them back together. tx starts as Nothing so the Catch can tell whether
                    ' BeginTransaction was reached.
                    Dim tx As SqlTransaction = Nothing
                    Try
                        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                        tx = mSystemVariables.cn.BeginTransaction
                        ' The grid rows are scanned again, but only AP and AR rows do work. The
                        ' payment query covers the whole document, so the first qualifying AP row
                        ' reverses every payment. On later AP rows the deleted rows are already
                        ' gone inside tx, the query returns nothing, and only the balance and
                        ' settle updates run again. AR rows behave the same way.
                        For Count As Integer = 1 To flxEntries.Rows.Count - 1
                            Select Case CStr(flxEntries(Count, 1))
                                Case "AP"
                                    ' blnPayment reflects the whole grid, not just this row.
                                    If Not blnPayment Then Continue For
                                    Dim ds As New DataSet
                                    Dim lstVend As New List(Of String)
                                    ' Collects each distinct payment ID linked to the document,
                                    ' with the transaction header's currency and exchange rate,
                                    ' which are handed to the reversing entry. ISNULL(...,0) <> 0
                                    ' drops detail rows that carry no payment.
                                    Dim curVendPayCommand As New SqlCommand("SELECT DISTINCT DTL.lngVendPayID, HDR.strCurrency, HDR.decExchange FROM tblVendTrans HDR INNER JOIN tblVendTransDT DTL ON HDR.lngVendTrID = DTL.lngVendTrID WHERE HDR.strJEDocID = @SQDocNumber AND ISNULL(DTL.lngVendPayID, 0) <> 0", mSystemVariables.cn, tx)
                                    curVendPayCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                                    Dim da As New SqlDataAdapter With {.SelectCommand = curVendPayCommand}
                                    da.Fill(ds, "VendTrans")

                                    For Each dr As DataRow In ds.Tables("VendTrans").Rows
                                        Dim lngPayID As Long = CLng(dr(0))
                                        Dim _PayJourID As Long = 0
                                        ' Reads the journal that posted this payment. If the
                                        ' payment row is missing, _PayJourID stays 0, and that 0
                                        ' goes on to the reversal and to the tax delete.
                                        Dim vendPayJourCMD As New SqlCommand("SELECT lngJourID, strSource FROM tblVendPay WHERE lngVendPayID = @SQPayID", mSystemVariables.cn, tx)
                                        vendPayJourCMD.Parameters.AddWithValue("@SQPayID", lngPayID)

                                        Using GLEntry_PayDR As SqlDataReader = vendPayJourCMD.ExecuteReader
                                            If GLEntry_PayDR.HasRows Then
                                                GLEntry_PayDR.Read()
                                                _PayJourID = CLng(GLEntry_PayDR(0))
                                                Dim _strSource As String = CStr(GLEntry_PayDR(1))
                                            End If
                                            GLEntry_PayDR.Close()
                                        End Using
                                        ' Builds a payment entry inside tx, dated with the form's
                                        ' current date and carrying the payment's currency and
                                        ' rate. It loads the reversal of journal _PayJourID and
                                        ' commits it. The comment names the corrected journal,
                                        ' e.g. "Correcting J1520" for journal 1520.
                                        With New clGLEntry(tx, dtpDate.Value, CStr(dr(1)), CDec(dr(2)), False)
                                            .CallingModule = clGLEntry.JournalModule.aecjm_VendorsAndPurchases 'Set this to the appropriate Module...
                                            .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Payments
                                            .BankReconType = clGLEntry.BankReconTransModuleTypes.Vendor
                                            ' The vendor value comes from column 2 of the current
                                            ' grid row, the same value later collected into
                                            ' lstVend.
                                            .CustVendGenInvID = CStr(flxEntries(Count, 2))
                                            .EntryType = clGLEntry.JournalEntryType.aecjet_Payments 'Tell the database that this is a Payment
                                            .PayType = clGLEntry.JournalEntryPayType.InvoicePayment
                                            .Comment = "Correcting J" & _PayJourID
                                            .Source = txtDocNumber.Text
                                            .LoadReversalEntryIntoObject(_PayJourID, False, False, Nothing, False, False, False)
                                            .uCommit(True)
                                        End With
                                        ' Detail rows are deleted first, then the payment row they
                                        ' point to. Because the rows are deleted rather than
                                        ' flagged as reversed, the reversed-payment query earlier
                                        ' in this method will not find them on a later adjustment.
                                        Dim delDTCMD As New SqlCommand("DELETE FROM tblVendTransDT WHERE lngVendPayID = @SQPayID", mSystemVariables.cn, tx)
                                        delDTCMD.Parameters.AddWithValue("@SQPayID", lngPayID)
                                        delDTCMD.ExecuteNonQuery()
                                        Dim delPayCMD As New SqlCommand("DELETE FROM tblVendPay WHERE lngVendPayID = @SQPayID", mSystemVariables.cn, tx)
                                        delPayCMD.Parameters.AddWithValue("@SQPayID", lngPayID)
                                        delPayCMD.ExecuteNonQuery()
                                        ' AP-4864 Output Tax not removed when Vendor Payment is deleted
                                        Dim delTaxesCMD As New SqlCommand("DELETE FROM tblTax WHERE dteJournalDate = @SQDate AND lngJournalID = @SQJourID AND strInvOrPayID = @SQPayID", mSystemVariables.cn, tx)
                                        ' Tax rows must match the form's date, the payment's
                                        ' journal and the payment ID converted to text with CStr.
                                        ' A tax row whose date differs from dtpDate.Value is not
                                        ' removed.
                                        delTaxesCMD.Parameters.AddWithValue("@SQDate", dtpDate.Value)
                                        delTaxesCMD.Parameters.AddWithValue("@SQJourID", _PayJourID)
                                        delTaxesCMD.Parameters.AddWithValue("@SQPayID", CStr(lngPayID))
                                        delTaxesCMD.ExecuteNonQuery()
                                        ' end AP-4864

                                        Dim objDAL As New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
                                        ' Stored documents for a vendor payment are found by the
                                        ' number "PAY-" plus the payment ID, e.g. PAY-42 for
                                        ' payment 42, and each match is deleted. The DAL object is
                                        ' built from the connection string and is not given tx.
                                        Dim docAP As New Document With {.strDocumentNumber = String.Format("PAY-{0}", lngPayID)}
                                        Dim docsAP As List(Of Document) = objDAL.Documents_Search(docAP)
                                        For Each doc As Document In docsAP
                                            objDAL.Documents_Delete(doc.lngDocumentID.Value)
                                        Next
                                        ' One name is added per payment, so a vendor with two
                                        ' payments appears twice; the SELECT DISTINCT in the
                                        ' update collapses the repeat.
                                        lstVend.Add(CStr(flxEntries(Count, 2)))
                                    Next
                                    ' Recomputes each collected vendor's balance due from
                                    ' unreversed detail rows left after the deletes. Year-to-date
                                    ' purchases come from non-history invoices dated on or after
                                    ' dteCurrentYearBegan, in both home and foreign amounts. The
                                    ' names travel as one comma-joined parameter that
                                    ' fnSplitStringAsTable splits back into rows.
                                    Dim updateBalDueCMD As New SqlCommand("UPDATE tblVendors SET decBalDue = (SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE tblVendTrans.strVendName = tblVendors.strVendName AND tblVendTransDT.bitReversed = 0), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDocP WHERE strVendName = tblVendors.strVendName AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), decBalDueF = (SELECT ISNULL(SUM(tblVendTransDT.decAmountF),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE tblVendTrans.strVendName = tblVendors.strVendName AND tblVendTransDT.bitReversed = 0), decYTDPurchF = (SELECT ISNULL(SUM(decTotalF),0) FROM tblInvoiceDocP WHERE strVendName = tblVendors.strVendName AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), dteLastUpdated = GetDate() WHERE strVendName IN (SELECT DISTINCT * FROM fnSplitStringAsTable(@SQVendName, ','))", mSystemVariables.cn, tx)
                                    updateBalDueCMD.Parameters.AddWithValue("@SQVendName", String.Join(",", lstVend.ToArray))
                                    updateBalDueCMD.Parameters.AddWithValue("@SQCurrentYrStarts", Settings.mSysVariables.dteCurrentYearBegan)
                                    updateBalDueCMD.ExecuteNonQuery()
                                    'AP-3235 sync trans table 
                                    ' since we just reversed the vendpay stuff we need to reset settles for the date range that we deleted the data from
                                    Dim cmdSettled As New SqlCommand("UPDATE tblVendTrans SET bitSettled = 1 WHERE bitSettled = 0 AND lngVendTrID IN (SELECT lngVendTrID FROM tblVendTransDT WHERE bitReversed = 0 GROUP BY lngVendTrID HAVING SUM(decAmount) = 0 AND SUM(decAmountF) = 0)", mSystemVariables.cn, tx)
                                    ' Settlement flags are reset across all vendor transactions,
                                    ' not only this document's. Example: an invoice of 100 paid by
                                    ' -100 sums to 0 and is settled; once the -100 detail row is
                                    ' deleted above, it sums to 100 and the next statement marks
                                    ' it unsettled.
                                    cmdSettled.ExecuteNonQuery()
                                    Dim cmdUnsettled As New SqlCommand("UPDATE tblVendTrans SET bitSettled = 0 WHERE bitSettled = 1 AND lngVendTrID IN (SELECT lngVendTrID FROM tblVendTransDT WHERE bitReversed = 0 GROUP BY lngVendTrID HAVING SUM(decAmount) <> 0 OR SUM(decAmountF) <> 0)", mSystemVariables.cn, tx)
                                    cmdUnsettled.ExecuteNonQuery()
                                    Continue For

                                Case "AR"
                                    If Not blnReceipt Then Continue For
                                    Dim ds As New DataSet
                                    Dim lstCust As New List(Of String)
                                    ' Same per-payment reversal as for vendors, applied to
                                    ' receipts; currency and rate come from the tblCustTrans
                                    ' header.
                                    Dim curCustPayCommand As New SqlCommand("SELECT DISTINCT DTL.lngCustPayID, HDR.strCurrency, HDR.decExchange FROM tblCustTrans HDR INNER JOIN tblCustTransDT DTL ON HDR.lngCustTrID = DTL.lngCustTrID WHERE HDR.strJEDocID = @SQDocNumber AND ISNULL(DTL.lngCustPayID,0) <> 0", mSystemVariables.cn, tx)
                                    curCustPayCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                                    Dim da As New SqlDataAdapter With {.SelectCommand = curCustPayCommand}
                                    da.Fill(ds, "CustTrans")

                                    For Each dr As DataRow In ds.Tables("CustTrans").Rows
                                        Dim lngCustPayID As Long = CLng(dr(0))

                                        Dim _PayJourID As Long = 0
                                        Dim _strSource As String = ""
                                        ' Unlike the vendor branch, strSource is kept here,
                                        ' because it is the document number used below to find
                                        ' stored documents.
                                        Dim vendPayJourCMD As New SqlCommand("SELECT lngJourID, strSource FROM tblCustPay WHERE lngCustPayID = @SQPayID", mSystemVariables.cn, tx)
                                        vendPayJourCMD.Parameters.AddWithValue("@SQPayID", lngCustPayID)

                                        Using GLEntry_PayDR As SqlDataReader = vendPayJourCMD.ExecuteReader
                                            If GLEntry_PayDR.HasRows Then
                                                GLEntry_PayDR.Read()
                                                _PayJourID = CLng(GLEntry_PayDR(0))
                                                _strSource = CStr(GLEntry_PayDR(1))
                                            End If
                                            GLEntry_PayDR.Close()
                                        End Using

                                        With New clGLEntry(tx, dtpDate.Value, CStr(dr(1)), CDec(dr(2)), False)
                                            .CallingModule = clGLEntry.JournalModule.aecjm_CustomersAndSales 'Set this to the appropriate Module...
                                            .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Receipts
                                            .BankReconType = clGLEntry.BankReconTransModuleTypes.Customer
                                            .CustVendGenInvID = CStr(flxEntries(Count, 2))
                                            .EntryType = clGLEntry.JournalEntryType.aecjet_Receipts 'Tell the database that this is a receipt
                                            .PayType = clGLEntry.JournalEntryPayType.InvoicePayment
                                            .Comment = "Correcting J" & _PayJourID
                                            .Source = txtDocNumber.Text
                                            .LoadReversalEntryIntoObject(_PayJourID, False, False, Nothing, False, False, False)
                                            .uCommit(True)
                                        End With
                                        Dim delDTCMD As New SqlCommand("DELETE FROM tblCustTransDT WHERE lngCustPayID = @SQPayID", mSystemVariables.cn, tx)
                                        delDTCMD.Parameters.AddWithValue("@SQPayID", lngCustPayID)
                                        delDTCMD.ExecuteNonQuery()
                                        Dim delPayCMD As New SqlCommand("DELETE FROM tblCustPay WHERE lngCustPayID = @SQPayID", mSystemVariables.cn, tx)
                                        delPayCMD.Parameters.AddWithValue("@SQPayID", lngCustPayID)
                                        delPayCMD.ExecuteNonQuery()
                                        ' AP-4864 
                                        Dim delTaxCMD As New SqlCommand("DELETE FROM tblTax WHERE dteJournalDate = @SQDate AND lngJournalID = @SQJourID AND strInvOrPayID = @SQPayID", mSystemVariables.cn, tx)
                                        delTaxCMD.Parameters.AddWithValue("@SQDate", dtpDate.Value)
                                        delTaxCMD.Parameters.AddWithValue("@SQJourID", _PayJourID)
                                        delTaxCMD.Parameters.AddWithValue("@SQPayID", CStr(lngCustPayID))
                                        delTaxCMD.ExecuteNonQuery()
                                        ' end AP-4864 
                                        Dim objDAL As New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
                                        ' Stored documents for a receipt are searched by the
                                        ' receipt's strSource rather than by a PAY- number.
                                        Dim docAR As New Document With {.strDocumentNumber = _strSource}
                                        Dim docsAR As List(Of Document) = objDAL.Documents_Search(docAR)
                                        For Each doc As Document In docsAR
                                            objDAL.Documents_Delete(doc.lngDocumentID.Value)
                                        Next

                                        lstCust.Add(CStr(flxEntries(Count, 2)))
                                    Next

                                    ' Customer balances are recomputed like vendor ones, but they
                                    ' only count detail rows of transactions that meet one of
                                    ' three conditions: no order document; both an order and an
                                    ' invoice document; or an order document where the detail row
                                    ' carries a receipt ID. Year-to-date figures come from
                                    ' tblInvoiceDoc.
                                    Dim updateBalDueCMD As New SqlCommand("UPDATE tblCustomers SET decBalDue = (SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = tblCustomers.strCustName AND tblCustTransDT.bitReversed = 0 AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL))), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE strCustName = tblCustomers.strCustName AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), decBalDueF = (SELECT ISNULL(SUM(tblCustTransDT.decAmountF),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = tblCustomers.strCustName AND tblCustTransDT.bitReversed = 0 AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL))), decYTDPurchF = (SELECT ISNULL(SUM(decTotalF),0) FROM tblInvoiceDoc WHERE strCustName = tblCustomers.strCustName AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), dteUpdated = GetDate() WHERE strCustName IN (SELECT DISTINCT * FROM fnSplitStringAsTable(@SQCustName, ','))", mSystemVariables.cn, tx)
                                    updateBalDueCMD.Parameters.AddWithValue("@SQCustName", String.Join(",", lstCust.ToArray))
                                    updateBalDueCMD.Parameters.AddWithValue("@SQCurrentYrStarts", Settings.mSysVariables.dteCurrentYearBegan)
                                    updateBalDueCMD.ExecuteNonQuery()
                                    'AP-3235 sync trans table
                                    Dim cmdSettled As New SqlCommand("UPDATE tblCustTrans SET bitSettled = 1 WHERE bitSettled = 0 AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE bitReversed = 0 GROUP BY lngCustTrID HAVING SUM(decAmount) = 0 AND SUM(decAmountF) = 0)", mSystemVariables.cn, tx)
                                    ' Same settled and unsettled resync as on the vendor side,
                                    ' across all customer transactions.
                                    cmdSettled.ExecuteNonQuery()
                                    Dim cmdUnsettled As New SqlCommand("UPDATE tblCustTrans SET bitSettled = 0 WHERE bitSettled = 1 AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE bitReversed = 0 GROUP BY lngCustTrID HAVING SUM(decAmount) <> 0 OR SUM(decAmountF) <> 0)", mSystemVariables.cn, tx)
                                    cmdUnsettled.ExecuteNonQuery()
                            End Select
                        Next
                        ' The commit comes only after every grid row has been processed, so the
                        ' vendor and customer reversals are kept or dropped together.
                        tx.Commit()
                    Catch ex As Exception
                        Try
                            ' Rollback errors are swallowed so that the original exception is the
                            ' one shown. The Exit Sub below skips the outer Catch, so unlike other
                            ' failures the form is not cleared and stays out of edit mode.
                            If tx IsNot Nothing Then tx.Rollback()
                        Catch
                        End Try
                        mSystemVariables.ErrorDialog.Show(ex, Me)
                        Exit Sub
                    Finally
                        Try
                            ' Closed whether the commit succeeded or not; the outer Finally checks
                            ' the state again before closing.
                            If mSystemVariables.cn.State <> ConnectionState.Closed Then
                                mSystemVariables.cn.Close()
                            End If
                        Catch
                        End Try
                    End Try
                End If

                'CC-227
                If AllowProfitCenterAlloc(Me.txtDocNumber.Text) Then
                    ' Edit mode is entered only when AllowProfitCenterAlloc accepts the document
                    ' number. Otherwise the handler ends with the checks and any reversals done
                    ' but no controls unlocked, and because btnRecord stays disabled, Adjust can
                    ' be clicked again.
                    dtpDate.Enabled = True
                    ' The picker is limited to the open posting range; the closed-period check at
                    ' the start means MinDate does not push the current date forward.
                    dtpDate.MinDate = Settings.mSysVariables.dteEarliestAllowed
                    dtpDate.MaxDate = Settings.mSysVariables.dteMaximumAllowed
                    txtComment.ReadOnly = False
                    flxEntries.AllowEditing = True
                    flxEntries.AllowDelete = True

                    ValidateGridAddNewIfNeeded()

                    ' With btnRecord enabled, the guard at the top of the handler ignores further
                    ' Adjust clicks.
                    btnRecord.Enabled = True
                    btnCenters.Enabled = False
                    btnDocInfoEdit.Enabled = False
                    btnAdjust.Enabled = False

                    'BT-325/BT-166: Allow edit exchange rate only if multicurrency is Enabled.
                    If mSystemVariables.PL_MulticurrencyEnabled = False Then
                        ' Without multicurrency, the rate is locked at 1.
                        nudExchange.Enabled = False
                        cmdExchange.Enabled = False
                        nudExchange.Value = 1
                    Else
                        'AP-4869 Purchase Return Can Create Receipt Only If Vendor Currency Is Home Currency
                        If StrComp(cboCurrencyCodes.Text, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                            ' CompareMethod.Text ignores case, so "usd" against a home code of
                            ' "USD" counts as home currency and keeps the rate locked at 1. Only a
                            ' currency that differs from the home code lets the user edit the
                            ' rate.
                            nudExchange.Enabled = True
                            cmdExchange.Enabled = True
                        Else
                            nudExchange.Enabled = False
                            cmdExchange.Enabled = False
                            nudExchange.Value = 1
                        End If
                    End If

                    ' Set only after the controls are unlocked, so in this branch it becomes true
                    ' only when edit mode was actually entered.
                    blnAdjustingEntry = True

                    '01/06/2017 (BT-879)
                    pnlReversing.Enabled = True

                    'BT-325/BT-166: Enable the Foreign Payment Report only when multicurrency is enabled
                    btnFPReports.Enabled = True
                End If
            Catch ex As Exception
                ' Closed-period, approver and reversed-payment exceptions all end here: the error
                ' is shown and the form is cleared.
                mSystemVariables.ErrorDialog.Show(ex, Me)
                ClearForm(True, True)
                Exit Sub
            Finally
                Try
                    ' Runs on every exit from the Try, including the Exit Sub after the document
                    ' viewer and after the No answer.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                Catch
                End Try
            End Try
        ElseIf mSystemVariables.PL_oCurrentUser.UserName = strJEUserName Then
            Try
                ' Zero-journal branch for the entry's own creator. No approver, payment or
                ' profit-center checks run here, and no database work is done; only the
                ' closed-period rule applies before the same controls are unlocked.
                blnAdjustClicked = True
                If dtpDate.Value < Settings.mSysVariables.dteEarliestAllowed Then
                    Throw New Settings.InvalidUserOperationException("This transaction occurred In a closed or historical period and therefore cannot be adjusted.")
                End If
                dtpDate.Enabled = True
                dtpDate.MinDate = Settings.mSysVariables.dteEarliestAllowed
                dtpDate.MaxDate = Settings.mSysVariables.dteMaximumAllowed
                txtComment.ReadOnly = False
                flxEntries.AllowEditing = True
                flxEntries.AllowDelete = True

                ValidateGridAddNewIfNeeded()

                btnRecord.Enabled = True
                btnCenters.Enabled = False
                btnDocInfoEdit.Enabled = False
                btnAdjust.Enabled = False

                ' Same exchange-rate locking as in the branch above.
                If mSystemVariables.PL_MulticurrencyEnabled = False Then
                    nudExchange.Enabled = False
                    cmdExchange.Enabled = False
                    nudExchange.Value = 1
                Else
                    If StrComp(cboCurrencyCodes.Text, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                        nudExchange.Enabled = True
                        cmdExchange.Enabled = True
                    Else
                        nudExchange.Enabled = False
                        cmdExchange.Enabled = False
                        nudExchange.Value = 1
                    End If
                End If

                ' Unlike the first branch, pnlReversing and btnCurrencyRevaluation are left as
                ' they are.
                blnAdjustingEntry = True

                btnFPReports.Enabled = True
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
                ' Any failure here, such as the closed-period exception, clears the form.
                ClearForm(True, True)
                Exit Sub
            Finally
                Try
                    ' The shared connection is closed here even though this branch opens none, so
                    ' it is left closed after either path.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If
    End Sub

#End Region
End Class
End Namespace
