' Bills overdue interest for the customers checked in the list, one customer at a time. Each
' customer's rate and unsettled documents are read, interest is worked out per document with
' optional tax, and one invoice is raised by filling in and recording the sales form.
' TrackInterestRun then writes the tracking rows in a single transaction. Each step opens the
' shared connection and closes it again when done. The row image (0 ready, 1 done, 2 failed)
' decides which rows a later Continue picks up. The session date is swapped for the billing date
' during the loop and restored afterwards.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesInterest

    ''' <summary>
    ''' Bills interest to each checked customer still at "Ready" (image 0): one invoice of the
    ''' service item for the interest on the customer's unsettled documents past due on the billing
    ''' date, raised through the sales invoice form and recorded, then tracked in tblIntBillTracking
    ''' (with a tblIntBillTrackingDT line per document) and the documents' interest date moved to
    ''' the billing date. Standard interest is daily on a 365-day year: amount × rate % × whole days
    ''' / 365, from the later of the document's due (or invoice) date and, under "Custom Date", the
    ''' From Date; under "Last Run Date" from the interest date of the last run when there is one.
    ''' HP billing charges the plan's penalty rate once on the instalment arrears (ProcessIS) and on
    ''' each overdue document when at least a month has passed. A customer whose interest comes to
    ''' zero gets no invoice and shows "No Interest Charged". The first failure marks its row (image
    ''' 2) with the message and stops; Run becomes "Continue" and carries on with the rows still
    ''' ready. Invoices are dated the billing date: the session date is set to it for the run.
    ''' </summary>
    Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click
        ' Any failed check is shown and ends the click before the session date changes, so nothing
        ' is billed.
        Try
            If cboType.SelectedIndex = 1 AndAlso dtpFromDate.Value.Date > dtpRunDate.Value.Date Then
                Throw New InvalidUserOperationException("The From Date cannot be later than the Billing Date.")
            End If
            If Len(txtServiceItem.Text) = 0 Then Throw New InvalidUserOperationException("Please select a Service Item to bill the interest with.")
            ' A tax code is required only when taxes are set up.
            If Len(txtTaxCode.Text) = 0 AndAlso blnTaxesSetup Then Throw New InvalidUserOperationException("Please select a Tax Code.")
            If lvwCustomers.CheckedItems.Count = 0 Then Throw New InvalidUserOperationException("Please select the " & PL_NameCustomer & "s to bill.")
            If cboType.SelectedIndex = 1 Then
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Counts earlier runs dated on or after the From Date, so that billing the same
                ' period twice needs the user's consent.
                Dim cmdCount As New SqlCommand("SELECT COUNT(*) FROM tblIntBillTracking WHERE dteIntRunDate >= @SQDate", cn)
                cmdCount.Parameters.AddWithValue("@SQDate", dtpFromDate.Value.Date)
                Dim intRuns As Integer = CInt(cmdCount.ExecuteScalar())
                ' The connection is closed before the message box, so it is not held open while
                ' the user answers.
                cn.Close()
                If intRuns > 0 AndAlso MessageBox.Show("Interest has already been billed on or after the From Date. Do you want to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            ' Errors from Close are swallowed so they cannot replace the error already shown.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

        ' Taking .Date drops the time of day, so the day counts below are whole days.
        Dim dteBilling As Date = dtpRunDate.Value.Date
        Dim dteOldSession As Date = mSysVariables.dteSessionDate
        mSysVariables.dteSessionDate = dteBilling
        ' The row is declared outside the loop so the Catch can mark the row that failed.
        Dim item As ListViewItem = Nothing
        Try
            For Each item In lvwCustomers.Items
                ' Rows already billed (image 1) or failed (image 2) are passed over, so Continue
                ' resumes only with the rows still ready.
                If item.ImageIndex <> 0 OrElse Not item.Checked Then Continue For
                Dim strCust As String = item.Text
                Dim decRate As Decimal
                ' A fresh set of items and exemptions is built for each customer.
                Dim oItems As New clInterestItems
                Dim oTaxCodes As Tax.clTaxCodes
                Dim oCustEx As New Tax.clTaxExemptions
                Dim oItemEx As New Tax.clTaxExemptions
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    oTaxCodes = New Tax.clTaxCodes(Tax.modTxFunctions.PL_TaxType.TaxSales, cn)
                    Dim oPlan As clPaymentPlan = Nothing
                    If chkIsHP.Checked Then
                        ' The customer's latest instalment plan; its penalty rate is the rate.
                        Dim cmdPlan As New SqlCommand("SELECT TOP 1 strInvDocId, InstallmentPeriod, Deposit, FirstInstallmentDate, InstallmentAmount, LastInstallment, ISNULL(decPenaltyInterestRate, 0) FROM tblPaymentPlan " &
                                                      "WHERE strInvDocId IN (SELECT strInvDocID FROM tblInvoiceDoc WHERE strCustName = @SQCust) ORDER BY FirstInstallmentDate DESC", cn)
                        ' Only the first row, the plan with the latest first instalment date, is
                        ' read.
                        cmdPlan.Parameters.AddWithValue("@SQCust", strCust)
                        Using rdr As SqlDataReader = cmdPlan.ExecuteReader
                            If rdr.Read Then
                                oPlan = New clPaymentPlan
                                oPlan.strInvoiceNr = CStr(rdr(0))
                                oPlan.intInstalmentPeriod = CInt(rdr(1))
                                oPlan.decDeposit = CDec(rdr(2))
                                oPlan.firstInstallmentDate = CDate(rdr(3))
                                oPlan.decInstalmentAmount = CDec(rdr(4))
                                oPlan.decLastInstalmentAmount = CDec(rdr(5))
                                oPlan.decOverdueInterest = CDec(rdr(6))
                            End If
                            rdr.Close()
                        End Using
                        ' An HP customer without a plan stops the run at this row.
                        If oPlan Is Nothing Then Throw New InvalidUserOperationException("No instalment plan found for this " & PL_NameCustomer & ".")
                        decRate = oPlan.decOverdueInterest
                    Else
                        Dim cmdRate As New SqlCommand("SELECT ISNULL(decIntRate, 0) FROM tblCustomers WHERE strCustName = @SQCust", cn)
                        cmdRate.Parameters.AddWithValue("@SQCust", strCust)
                        ' A customer with no rate, or with no matching row (CDec of Nothing is 0),
                        ' gets rate 0 and so no standard interest.
                        decRate = CDec(cmdRate.ExecuteScalar())
                    End If

                    ' The customer's unsettled documents past due on the billing date, with what
                    ' they still owe and the interest date of the last run.
                    Dim cmdTrans As New SqlCommand("SELECT T.lngCustTrID, ISNULL(T.strInvDocID, T.strJEDocID), T.dteJournalDate, T.dteDueDate, SUM(D.decAmount), MAX(D.dteIntDate) " &
                                                   "FROM tblCustTrans T INNER JOIN tblCustTransDT D ON D.lngCustTrID = T.lngCustTrID " &
                                                   "WHERE T.strCustName = @SQCust AND ISNULL(T.bitSettled, 0) = 0 AND ISNULL(D.bitReversed, 0) = 0 AND T.dteDueDate < @SQBilling " &
                                                   "GROUP BY T.lngCustTrID, T.strInvDocID, T.strJEDocID, T.dteJournalDate, T.dteDueDate HAVING SUM(D.decAmount) <> 0 ORDER BY T.dteDueDate", cn)
                    ' Detail lines are summed per transaction, and a HAVING clause drops
                    ' transactions that net to zero. Credits therefore arrive as negative amounts.
                    ' Ordering by due date makes the last item the latest one.
                    cmdTrans.Parameters.AddWithValue("@SQCust", strCust)
                    cmdTrans.Parameters.AddWithValue("@SQBilling", dteBilling)
                    Using rdr As SqlDataReader = cmdTrans.ExecuteReader
                        While rdr.Read
                            Dim oItem As New clInterestItem
                            oItem.IDTransDT = CLng(rdr(0))
                            oItem.DocNumber = CStr(rdr(1))
                            ' The start is the due date or the invoice (journal) date, depending
                            ' on the option chosen.
                            Dim dteFrom As Date = If(optDueDate.Checked, CDate(rdr(3)), CDate(rdr(2)))
                            ' Under Last Run Date, a document billed before starts from its last
                            ' interest date. Under Custom Date, a start earlier than the From Date
                            ' is raised to it. For example, due 1 March with From Date 1 April
                            ' starts on 1 April.
                            If cboType.SelectedIndex = 0 AndAlso Not rdr.IsDBNull(5) Then
                                dteFrom = CDate(rdr(5))
                            ElseIf cboType.SelectedIndex = 1 AndAlso dteFrom < dtpFromDate.Value.Date Then
                                dteFrom = dtpFromDate.Value.Date
                            End If
                            oItem.InterestDate = dteFrom
                            ' This is what the document still owes, not its original amount.
                            oItem.Amount = CDec(rdr(4))
                            oItems.Add(oItem)
                        End While
                        rdr.Close()
                    End Using
                    ' The arrears item keeps IDTransDT 0, so TrackInterestRun moves no document
                    ' interest date for it.
                    If chkIsHP.Checked Then
                        ' The arrears on the plan, charged from the latest overdue document's date.
                        Dim oArrears As New clInterestItem
                        oArrears.DocNumber = oPlan.strInvoiceNr
                        ' With no overdue documents the arrears date is the billing date, which
                        ' counts as 0 months and so adds no charge.
                        oArrears.InterestDate = If(oItems.Count > 0, oItems(oItems.Count - 1).InterestDate, dteBilling)
                        oArrears.Amount = CDec(ProcessIS(oPlan, strCust, oArrears.InterestDate))
                        oItems.Add(oArrears)
                        ' The connection is reopened if needed, because the exemption queries
                        ' below read through it.
                        If cn.State <> ConnectionState.Open Then cn.Open()
                    End If

                    ' The service item's exemptions and the customer's exemptions together feed
                    ' each tax line.
                    Dim cmdItemEx As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                    cmdItemEx.Parameters.AddWithValue("@SQPart", txtServiceItem.Text)
                    Using rdr As SqlDataReader = cmdItemEx.ExecuteReader
                        While rdr.Read
                            oItemEx.Add(CStr(rdr(0)))
                        End While
                        rdr.Close()
                    End Using
                    Dim cmdCustEx As New SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCust", cn)
                    cmdCustEx.Parameters.AddWithValue("@SQCust", strCust)
                    Using rdr As SqlDataReader = cmdCustEx.ExecuteReader
                        While rdr.Read
                            oCustEx.Add(CStr(rdr(0)))
                        End While
                        rdr.Close()
                    End Using
                Finally
                    Try
                        ' The connection is closed before the sales form is driven, since that
                        ' form does its own database work.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch : End Try
                End Try

                Dim decInterest As Decimal = 0
                For intIndex As Integer = 0 To oItems.Count - 1
                    Dim oItem As clInterestItem = oItems(intIndex)
                    Dim intDays As Integer
                    If chkIsHP.Checked Then
                        ' A flat charge once at least a calendar month has passed.
                        intDays = (dteBilling.Year - oItem.InterestDate.Year) * 12 + dteBilling.Month - oItem.InterestDate.Month
                        If intDays < 0 Then intDays = 0
                        oItem.InterestAmount = If(intDays > 0, oItem.Amount * decRate / 100, 0)
                    Else
                        ' Dates after the billing date give 0 days. For example, 1000 at 10% for
                        ' 73 days gives 1000 × 10 / 100 × 73 / 365 = 20.
                        intDays = Math.Max(0, CInt(Math.Floor((dteBilling - oItem.InterestDate.Date).TotalDays)))
                        oItem.InterestAmount = oItem.Amount * decRate / 100 * intDays / 365
                    End If
                    oItem.InterestDays = intDays
                    ' The inclusive amount defaults to the exclusive one, leaving VAT at 0, when
                    ' taxes are not set up or the tax line is not valid.
                    oItem.InterestAmtIncl = oItem.InterestAmount
                    If Not oTaxCodes.TaxNotSetup Then
                        Dim oTxLine As New Tax.clTaxLine(oTaxCodes, oCustEx, oItemEx)
                        oTxLine.InputLineAmount = oItem.InterestAmount
                        oTxLine.InputTaxCode = txtTaxCode.Text
                        If Not oTxLine.LineNotValid Then
                            oItem.InterestVAT = oTxLine.ReturnTotalTax
                            oItem.InterestAmtIncl = oTxLine.ReturnTotal
                        End If
                    End If
                    ' Only the amount before tax is added. The invoice line gets the tax code and
                    ' applies tax itself.
                    decInterest += oItem.InterestAmount
                Next
                decInterest = Math.Round(decInterest, 2)
                ' A net credit total is either zeroed here or billed as a credit line further
                ' down.
                If chkSkipCredits.Checked AndAlso decInterest < 0 Then decInterest = 0

                ' A zero total marks the row done without tracking, so the documents' interest
                ' dates stay where they were.
                If decInterest = 0 Then
                    item.ImageIndex = 1
                    item.SubItems(3).Text = Format(0, "#,##0.00")
                    item.SubItems(4).Text = "No Interest Charged"
                    Application.DoEvents()
                    Continue For
                End If

                Dim frmInv As New frmSales(frmSales.SalesType.Invoice, False, True, False, "", "")
                frmInv.Show()
                ' The flag is cleared in the Finally whether recording succeeds or throws.
                mSystemVariables.PL_InterestBillingInProgress = True
                Try
                    ' Interest is charged to the customer's account: the sales form's account tender.
                    frmInv.cboPayment.SelectedItem = frmInv.strOnAccount
                    frmInv.txtCustNumber.Text = strCust
                    frmInv.SetCustomer(False, chkIgnoreCreditLimit.Checked, True)
                    ' An empty customer number after SetCustomer is taken to mean the customer was
                    ' not accepted.
                    If Len(frmInv.txtCustNumber.Text) = 0 Then
                        Throw New InvalidUserOperationException(PL_NameCustomer & " setting error. Please process this invoice manually.")
                    End If
                    If chkIgnoreCreditLimit.Checked Then frmInv.blnUseCreditLimit = False
                    ' For example, rate 1.5 gives "INTEREST (1.5% APR)".
                    frmInv.txtReference.Text = If(chkIsHP.Checked, "OVERDUE INTEREST (", "INTEREST (") & decRate & "% APR)"

                    ' One line of the service item: number, description, quantity (-1 for a
                    ' credit), price and tax code, each followed by the form's after-edit.
                    frmInv.flxSales.Rows.Count = 1
                    With frmInv.flxSales.Rows.Add
                        .Item(1) = txtServiceItem.Text
                        frmInv.FlxAfterEdit(1, .Index)
                        .Item(2) = If(chkIsHP.Checked, "INTEREST ON ACCOUNT ARREARS", "INTEREST ON ACCOUNT BALANCES")
                        frmInv.FlxAfterEdit(2, .Index)
                        If decInterest < 0 Then
                            .Item(4) = -1
                            frmInv.FlxAfterEdit(4, .Index)
                        End If
                        ' The price is always positive; a negative total is carried by the
                        ' quantity of -1 set above.
                        .Item(8) = Math.Abs(decInterest)
                        frmInv.FlxAfterEdit(8, .Index)
                        If Len(txtTaxCode.Text) > 0 Then
                            .Item(11) = txtTaxCode.Text
                            frmInv.FlxAfterEdit(11, .Index)
                        End If
                    End With
                    frmInv.txtAddInfo.Text = If(chkIsHP.Checked, mSystemVariables.PL_HPAddInfoOverdueInterest, "INTEREST BILLING")
                    frmInv.txtNotes.Text = strInvNotes

                    ' Record is clicked from code. A Record button that is still enabled
                    ' afterwards is taken to mean the invoice was not saved.
                    frmInv.btnRecord.PerformClick()
                    If frmInv.btnRecord.Enabled Then
                        Throw New InvalidUserOperationException("Invoice would not record. Please process this invoice manually.")
                    End If
                Finally
                    mSystemVariables.PL_InterestBillingInProgress = False
                End Try

                ' The document number is read before the form closes.
                Dim strDocNumber As String = frmInv.txtDocNumber.Text
                item.ImageIndex = 1
                item.SubItems(3).Text = Format(frmInv.nudTotal.Value, "#,##0.00")
                item.SubItems(4).Text = strDocNumber
                item.SubItems(5).Text = Format(dteBilling, "SHORT DATE")
                frmInv.Close()
                Application.DoEvents()
                ' Tracking runs only after the invoice is recorded, because it needs the number
                ' the sales form assigned.
                TrackInterestRun(strCust, strDocNumber, decRate, oItems, dteBilling)
            Next
        Catch ex As Exception
            ' Only the row being processed when the error occurred is marked failed, with the
            ' error message.
            If item IsNot Nothing Then
                item.ImageIndex = 2
                item.SubItems(4).Text = ex.Message
            End If
            ' The next click checks the inputs again and bills only the rows still at image 0.
            cmdRun.Text = "Continue"
            Exit Sub
        Finally
            ' The session date is restored on success, on failure and on Exit Sub.
            mSysVariables.dteSessionDate = dteOldSession
        End Try

        ' Reload the highlighted customer's runs; the list cannot be billed a second time.
        lvwCustomers_SelectedIndexChanged(lvwCustomers, EventArgs.Empty)
        ' Hiding Run and the checkboxes prevents the list from being billed a second time.
        cmdRun.Visible = False
        cmdSelectAll.Visible = False
        lvwCustomers.CheckBoxes = False
        cmdCancel.Text = "Exit"
    End Sub

    ''' <summary>
    ''' Records one customer's interest invoice: the run in tblIntBillTracking (next ID), a
    ''' tblIntBillTrackingDT line per document with its interest, the documents' interest date
    ''' (dteIntDate, which "Last Run Date" bills from next time) moved to the billing date, and the
    ''' invoice held out of the batch it is not sent by (Output To, or the customer's own delivery
    ''' method: print, e-mail or neither).
    ''' </summary>
    Private Sub TrackInterestRun(ByVal strCust As String, ByVal strDocNumber As String, ByVal decRate As Decimal, ByVal oItems As clInterestItems, ByVal dteBilling As Date)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' All writes for this customer share one transaction and are committed or rolled back
            ' together.
            Dim oTran As SqlTransaction = cn.BeginTransaction
            Try
                ' The next ID is MAX + 1, read inside the same transaction as the insert that uses
                ' it.
                Dim cmdID As New SqlCommand("SELECT ISNULL(MAX(lngIntBillTrackID), 0) + 1 FROM tblIntBillTracking", cn, oTran)
                Dim lngTrackID As Long = CLng(cmdID.ExecuteScalar())
                Dim decSub, decVAT, decTotal As Decimal
                For intIndex As Integer = 0 To oItems.Count - 1
                    Dim oItem As clInterestItem = oItems(intIndex)
                    ' The header totals add up the rounded line values, so they match the sum of
                    ' the tblIntBillTrackingDT lines.
                    decSub += Math.Round(oItem.InterestAmount, 2)
                    decVAT += Math.Round(oItem.InterestVAT, 2)
                    decTotal += Math.Round(oItem.InterestAmtIncl, 2)
                    Dim cmdDT As New SqlCommand("INSERT INTO tblIntBillTrackingDT (lngIntBillTrackID, strDocNumber, dteIntFromDate, decDocAmount, intIntDays, decIntAmtExcl, decIntAmtTax, decIntAmtIncl) " &
                                                "VALUES (@SQID, @SQDoc, @SQFrom, @SQAmount, @SQDays, @SQExcl, @SQTax, @SQIncl)", cn, oTran)
                    cmdDT.Parameters.AddWithValue("@SQID", lngTrackID)
                    cmdDT.Parameters.AddWithValue("@SQDoc", oItem.DocNumber)
                    cmdDT.Parameters.AddWithValue("@SQFrom", oItem.InterestDate)
                    cmdDT.Parameters.AddWithValue("@SQAmount", oItem.Amount)
                    cmdDT.Parameters.AddWithValue("@SQDays", oItem.InterestDays)
                    cmdDT.Parameters.AddWithValue("@SQExcl", Math.Round(oItem.InterestAmount, 2))
                    cmdDT.Parameters.AddWithValue("@SQTax", Math.Round(oItem.InterestVAT, 2))
                    cmdDT.Parameters.AddWithValue("@SQIncl", Math.Round(oItem.InterestAmtIncl, 2))
                    cmdDT.ExecuteNonQuery()
                    ' The arrears line, which has IDTransDT 0, is skipped. For a document, every
                    ' detail line of its transaction gets the billing date as its interest date.
                    If oItem.IDTransDT <> 0 Then
                        Dim cmdIntDate As New SqlCommand("UPDATE tblCustTransDT SET dteIntDate = @SQRun WHERE lngCustTrID = @SQTrID", cn, oTran)
                        cmdIntDate.Parameters.AddWithValue("@SQRun", dteBilling)
                        cmdIntDate.Parameters.AddWithValue("@SQTrID", oItem.IDTransDT)
                        cmdIntDate.ExecuteNonQuery()
                    End If
                Next
                Dim cmdTrack As New SqlCommand("INSERT INTO tblIntBillTracking (lngIntBillTrackID, strCustName, strTaxCode, strPartNumber, strUserName, dteIntRunDate, decIntSubTotal, decIntVAT, decIntTotal, strDocNumber) " &
                                               "VALUES (@SQID, @SQCust, @SQTax, @SQPart, @SQUser, @SQRun, @SQSub, @SQVAT, @SQTotal, @SQDoc)", cn, oTran)
                cmdTrack.Parameters.AddWithValue("@SQID", lngTrackID)
                cmdTrack.Parameters.AddWithValue("@SQCust", strCust)
                cmdTrack.Parameters.AddWithValue("@SQTax", txtTaxCode.Text)
                cmdTrack.Parameters.AddWithValue("@SQPart", txtServiceItem.Text)
                cmdTrack.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
                cmdTrack.Parameters.AddWithValue("@SQRun", dteBilling)
                cmdTrack.Parameters.AddWithValue("@SQSub", decSub)
                cmdTrack.Parameters.AddWithValue("@SQVAT", decVAT)
                cmdTrack.Parameters.AddWithValue("@SQTotal", decTotal)
                cmdTrack.Parameters.AddWithValue("@SQDoc", strDocNumber)
                cmdTrack.ExecuteNonQuery()

                ' Output To: 0 the customer's delivery method (0 print, 1 e-mail, 2 neither),
                ' 1 print batch, 2 e-mail batch, 3 both, 4 no distribution.
                Dim intOutput As Integer = cboDelMethod.SelectedIndex
                ' Output 0 is resolved to a concrete choice from the customer's delivery method,
                ' with any other value treated as print.
                If intOutput = 0 Then
                    Dim cmdDel As New SqlCommand("SELECT ISNULL(intDelMethod, 0) FROM tblCustomers WHERE strCustName = @SQCust", cn, oTran)
                    cmdDel.Parameters.AddWithValue("@SQCust", strCust)
                    Select Case CInt(cmdDel.ExecuteScalar())
                        Case 1 : intOutput = 2
                        Case 2 : intOutput = 4
                        Case Else : intOutput = 1
                    End Select
                End If
                ' Option 3 (both) leaves the invoice in both batches. Otherwise a flag set to True
                ' keeps the invoice out of that batch. For example, output 2 gives bitPrinted True
                ' and bitEmailed False, so it waits only for e-mailing; output 4 sets both flags.
                If intOutput <> 3 Then
                    Dim cmdBatch As New SqlCommand("UPDATE tblInvoiceDoc SET bitPrinted = @SQPrinted, bitEmailed = @SQEmailed WHERE strInvDocID = @SQDocID", cn, oTran)
                    cmdBatch.Parameters.AddWithValue("@SQPrinted", intOutput <> 1)
                    cmdBatch.Parameters.AddWithValue("@SQEmailed", intOutput <> 2)
                    cmdBatch.Parameters.AddWithValue("@SQDocID", strDocNumber)
                    cmdBatch.ExecuteNonQuery()
                End If
                oTran.Commit()
            Catch
                ' After rollback the error is rethrown to cmdRun_Click, which marks the row as
                ' failed.
                oTran.Rollback()
                Throw
            End Try
        Finally
            ' Errors from Close are swallowed so they cannot hide the error being rethrown.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

End Class
End Namespace
