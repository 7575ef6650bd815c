Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraRichEdit.Model
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.PalComLibDB


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPayments
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnReverse As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents flxPayments As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtAcct1 As System.Windows.Forms.TextBox
    Friend WithEvents dtpDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents mnuFileRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nudPayment As System.Windows.Forms.NumericUpDown
    Friend WithEvents mnuEditReverse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtVendNumber As System.Windows.Forms.TextBox
    Friend WithEvents nudTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPrePayment As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPayUnmatched As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudExchange As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnAdjust As System.Windows.Forms.ToolStripButton
    Friend WithEvents nudWithholdTaxAmt As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWithholdTax As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPayAmt As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDiscMatched As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtSourceDoc As System.Windows.Forms.TextBox

#Region "*** Private Variables ***"

    Private strVendCurrencyCode As String
    Private strBankCurrencyCode As String
    Private dtePickerStartDate As Date
    Private dtePickerEndDate As Date

#End Region

#Region "*** Form Specific Routines ***"

    ' AUTOMATICALLY CALCULATES IMPORTANT MATCHING TOTALS.
    Private Sub CalcIT()

        'If we are in the middle of refreshing the screen, then don't allow a recalculation.
        'This will constantly fuddle with the totals until such time that frmPayments is finished loading
        If blnLoading Then Exit Sub

        With Me.flxPayments
            Try

                ' Row 0 is skipped, and data rows start at 1. Columns 10, 11 and 20 are summed per
                ' row, and empty cells add as 0.
                Dim decPayment As Decimal = 0
                Dim decWT As Decimal = 0
                Dim decDeduction As Decimal = 0

                Dim i As Integer

                ' Do all totals.
                For i = 1 To (.Rows.Count - 1)
                    ' Amounts.
                    decDeduction = decDeduction + CDec(.Item(i, 10))
                    decPayment = decPayment + CDec(.Item(i, 11))
                    decWT = decWT + CDec(.Item(i, 20))
                Next i

                Me.nudDiscMatched.Value = decDeduction
                Me.nudPayment.Value = decPayment

                ' blnLoading is raised around this write so that any CalcIT call it triggers
                ' returns at the top instead of recursing.
                blnLoading = True

                ' Calculate Withholding Tax Columns
                If Not blnWTChanged Then
                    ' This equals decWT times the rate, made negative so withholding lowers the
                    ' total. Example: decWT 1000 at 15 gives 1000 - 850 = 150, stored as -150. It
                    ' is skipped once blnWTChanged is set.
                    Me.nudWithholdTaxAmt.Value = (decWT - (decWT * (1 - (Me.nudWithholdTax.Value / 100)))) * -1
                End If

                blnLoading = False

                Dim decTotal As Decimal = Me.nudPayment.Value + Me.nudWithholdTaxAmt.Value + Me.nudPrePayment.Value
                ' The total is net of withholding, since that amount is negative.
                Me.nudTotal.Value = Math.Round(decTotal, 2)

                If blnPrePaymentChanged Then

                    If Me.nudPayAmt.Value <> 0 And Me.nudTotal.Value > Me.nudPayAmt.Value Then
                        If (Me.nudPayAmt.Value - Me.nudPayment.Value) > 0 Then
                            ' The prepayment fills the gap between the paid amount and the net
                            ' matched amount. Example: paid 1000, matched 900 and withholding -50
                            ' give 1000 - 850 = 150.
                            Me.nudPrePayment.Value = Me.nudPayAmt.Value - (Me.nudPayment.Value + Me.nudWithholdTaxAmt.Value)
                        Else
                            Me.nudPrePayment.Value = 0
                        End If

                        ' The flag is cleared only when this recalculation ran; otherwise it stays
                        ' set for the next CalcIT.
                        blnPrePaymentChanged = False
                    End If

                End If

                ' Calculate Unapplied Amount
                If Me.nudPayAmt.Value = 0 Then
                    Me.nudPayUnmatched.Value = 0
                Else
                    ' Unapplied is the paid amount less the total. Example: paid 1000 and total
                    ' 850 give 150. It goes negative when more is matched than paid.
                    Me.nudPayUnmatched.Value = (Me.nudTotal.Value - Me.nudPayAmt.Value) * -1
                End If

                CalcVendExchange()

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ' Any error here also clears the form.
                ClearForm(True)
            End Try

        End With

    End Sub

    Private Sub cmdAuto_Click(sender As Object, e As EventArgs) Handles cmdAuto.Click

        If blnPosted Then Exit Sub

        Try
            flxPayments.Redraw = False

            For i As Integer = 1 To (flxPayments.Rows.Count - 1)
                ' Columns 10 and 11 are emptied first. CDec of an empty cell reads as 0, so
                ' earlier matches never carry into this run.
                flxPayments.Item(i, 10) = New Decimal?()
                flxPayments.Item(i, 11) = New Decimal?()
            Next

            Dim decPayment As Decimal = Me.nudPayAmt.Value

            If decPayment <> 0 Then
                For i As Integer = 1 To (flxPayments.Rows.Count - 1)

                    ' The branch follows the sign of the entered amount, not the remainder, so one
                    ' run never mixes the two rules.
                    If Me.nudPayAmt.Value > 0 Then
                        'Process Positive Payment
                        If CDec(flxPayments.Item(i, 7)) <> 0 Then

                            'If the outstanding balance is more than the remaining payment amount then
                            'The outstanding balance can cover the remaining payment amount
                            '11/08/2010 Also check that the outstanding amount is positive and the payment amount is positive
                            If (CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10))) >= decPayment And CDec(flxPayments.Item(i, 7)) > 0 Then

                                flxPayments.Item(i, 11) = decPayment
                                decPayment = 0 'Set the remaining amount to 0

                                'Does the outstanding balance have a partial balance left over as well
                            ElseIf (CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10))) < decPayment And CDec(flxPayments.Item(i, 7)) > 0 Then

                                flxPayments.Item(i, 11) = CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10))
                                decPayment = decPayment - (CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10)))  'Remove amount already settled on the outstanding line

                            ElseIf (CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10))) < 0 Then

                                flxPayments.Item(i, 11) = CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10))
                                decPayment = decPayment - (CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10)))  'Remove amount already settled on the outstanding line

                            End If

                            Dim arrArgs As New RowColEventArgs(i, 11)
                            ' This is called directly with a Nothing sender so the per-row
                            ' follow-up runs as it would after a user edit. flxPayments_AfterEdit
                            ' must not rely on sender.
                            flxPayments_AfterEdit(Nothing, arrArgs)

                        End If
                    Else
                        'Process Negative Payment
                        If CDec(flxPayments.Item(i, 7)) <> 0 Then

                            'If the outstanding balance is more than the remaining payment amount then
                            'The outstanding balance can cover the remaining payment amount
                            If (CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10))) <= decPayment And CDec(flxPayments.Item(i, 7)) < 0 Then

                                flxPayments.Item(i, 11) = decPayment
                                decPayment = 0 'Set the remaining amount to 0

                                'Does the outstanding balance have a partial balance left over as well
                            ElseIf (CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10))) > decPayment And CDec(flxPayments.Item(i, 7)) < 0 Then

                                flxPayments.Item(i, 11) = CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10))
                                decPayment = decPayment - (CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10)))  'Remove amount already settled on the outstanding line

                            ElseIf (CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10))) > 0 Then

                                flxPayments.Item(i, 11) = CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10))
                                decPayment = decPayment - (CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10)))  'Remove amount already settled on the outstanding line

                            End If

                            Dim arrArgs As New RowColEventArgs(i, 11)
                            flxPayments_AfterEdit(Nothing, arrArgs)

                        End If

                    End If

                    '09/09/2010 Exit the for loop if no unapplied left
                    If decPayment = 0 Then
                        ' Rows after this one keep the emptied columns from the start of the run.
                        Exit For
                    End If

                Next

            End If

            If Me.nudWithholdTaxAmt.Value <> 0 Then
                ' blnAutoMatchClick is set only while MatchAmounts runs.
                blnAutoMatchClick = True
                MatchAmounts()
                blnAutoMatchClick = False
            End If

            '09/09/2010 Set the remaining amount to the unapplied
            If decPayment <> 0 Then
                ' Whatever could not be allocated to open rows is kept as prepayment.
                Me.nudPrePayment.Value = decPayment
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxPayments.Redraw = True
        End Try

    End Sub

    Private Sub cmdAutoAll_Click(sender As Object, e As EventArgs) Handles cmdAutoAll.Click

        If blnPosted Then Exit Sub

        Try
            flxPayments.Redraw = False

            For i As Integer = 1 To (flxPayments.Rows.Count - 1)
                flxPayments.Item(i, 10) = New Decimal?()
                flxPayments.Item(i, 11) = New Decimal?()
            Next

            For i As Integer = 1 To (flxPayments.Rows.Count - 1)
                ' The discount from column 9 is applied before the payment, so each row settles
                ' for its open amount less discount. Example: open 1000 with discount 20 pays 980.
                If CDec(flxPayments.Item(i, 9)) <> 0 Then
                    flxPayments.Item(i, 10) = CDec(flxPayments.Item(i, 9))
                    Dim arrArgs As New RowColEventArgs(i, 10)
                    flxPayments_AfterEdit(Nothing, arrArgs)
                End If
            Next

            For i As Integer = 1 To (flxPayments.Rows.Count - 1)
                If (CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10))) <> 0 Then
                    ' Every row with a nonzero remainder is paid in full, and credits are paid as
                    ' negative amounts.
                    flxPayments.Item(i, 11) = (CDec(flxPayments.Item(i, 7)) - CDec(flxPayments.Item(i, 10)))

                    Dim arrArgs As New RowColEventArgs(i, 11)
                    flxPayments_AfterEdit(Nothing, arrArgs)
                End If
            Next

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxPayments.Redraw = True
        End Try

    End Sub

    Private Sub btnRecord_EnabledChanged(sender As Object, e As EventArgs) Handles btnRecord.EnabledChanged
        mnuFileRecord.Enabled = Me.btnRecord.Enabled
    End Sub

    Private Sub btnRecord_Click(sender As Object, e As EventArgs) Handles btnRecord.Click, mnuFileRecord.Click

        ' Both the button and the menu item route here. The flag and Tag block re-entry until the
        ' Finally resets them.
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub

        Try
            ' A value still being typed in the prepayment box is processed before FileRecord reads
            ' it.
            If Me.nudPrePayment.ContainsFocus Then
                nudPrePayment_ValueChanged(sender, e)
            End If

            blnRecordInProgress = True
            btnRecord.Tag = "Record"

            Me.Cursor = Cursors.WaitCursor

            FileRecord()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Me.Cursor = Cursors.Default
            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try

    End Sub

    ' MATCHES AMOUNTS.
    Private Sub MatchAmounts()
        ' This forces the paid amount to equal the computed total, which leaves nothing unapplied.
        nudPayAmt.Value = nudTotal.Value

    End Sub

    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click, mnuFileOpen.Click

        ' Nothing is opened unless ClearForm(False) returns True.
        If Not ClearForm(False) Then
            Exit Sub
        End If

        ' Open Payment list.

        Dim frmP As frmPaymentPicker
        ' An empty account opens the picker unfiltered.
        If txtAcct1.Text.Length = 0 Then    'Error catching out if the account number within the lookup field is empty or non valid
            frmP = New frmPaymentPicker("")
        Else
            frmP = New frmPaymentPicker(mSysFunctions.GetAccountNumber(txtAcct1.Text))
        End If

        frmP.dtePickerStartDate = Me.dtePickerStartDate
        frmP.dtePickerEndDate = Me.dtePickerEndDate
        If frmP.ShowDialog(Me) <> DialogResult.OK Then
            ' The chosen date range is kept even on cancel, so the picker reopens with it.
            Me.dtePickerStartDate = frmP.dtpStart.Value
            Me.dtePickerEndDate = frmP.dtpEnd.Value
            Exit Sub
        End If
        Me.dtePickerStartDate = frmP.dtpStart.Value
        Me.dtePickerEndDate = frmP.dtpEnd.Value
        ' Load Line.
        lngPayIDLoaded = frmP.lngPickedVendPayID

        'VPN: Load current transaction.
        LoadPY(lngPayIDLoaded, "")

    End Sub

    Private Sub btnReverse_EnabledChanged(sender As Object, e As EventArgs) Handles btnReverse.EnabledChanged
        mnuEditReverse.Enabled = btnReverse.Enabled
        '31/08/2010 Adjust button can only be used in conjunction with reversal
        btnAdjust.Enabled = btnReverse.Enabled
    End Sub

    Private Sub btnReverse_Click(sender As Object, e As EventArgs) Handles btnReverse.Click, mnuEditReverse.Click

        ' Reverse Purchase- Checks that the batched reversal date is a valid accounting period date.

        If lngPayIDLoaded = 0 OrElse Not blnPosted Then Exit Sub

        Dim blnTranCur As Boolean = False

        '17/11/2011 Prepayments used in cascade reversals - catch error -- start Bugzilla ID: 39016
        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            'Is the bank account the home currency or a foreign currency
            If StrComp(strBankCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                ' This is True when the bank currency differs from the home currency, with case
                ' ignored. It is passed to LoadReversalEntryIntoObject.
                blnTranCur = True
            Else
                blnTranCur = False
            End If

            Dim lngDocNum As Long

            ' Check prepayment - if linked will give an error on reversal
            If Me.nudPrePayment.Value <> 0 Then

                ' Take payment ID and journal number with outstanding amount that is linked
                Dim sqlCmd As New SqlCommand("SELECT lngJourID FROM tblVendPay WHERE lngVendPayID IN (SELECT lngVendPayID FROM tblVendTransDT WHERE lngVendPayID <> @SQPayID AND lngVendTrID IN (SELECT lngVendTrID FROM tblVendTransDT WHERE lngVendPayID = @SQPayID AND bitReversed = 0 AND intTransType = 1)  AND bitReversed = 0) AND bitReversed = 0 AND bitReversal = 0", cn)
                sqlCmd.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)

                Using gdrA As SqlDataReader = sqlCmd.ExecuteReader

                    If gdrA.HasRows Then
                        gdrA.Read()
                        lngDocNum = CLng(gdrA.Item(0))
                        Throw New InvalidUserOperationException("This transaction contains prepayment amounts that have been allocated on other payment transactions. Please reverse all payment documents attached to this prepayment and then reverse the transaction. Journal Number: " & lngDocNum)
                    End If

                    gdrA.Close()
                End Using

            End If

            ' Check if payment that originated from an invoice payment is being reversed

            ' Take payment ID and journal number with outstanding amount that is linked
            Dim sqlCmdA As New SqlCommand("SELECT bitFromInvPaymt FROM tblVendPay WHERE lngVendPayID = @SQPayID", cn)
            sqlCmdA.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)

            ' runs and returns the outcome
            Dim bitFromInvPaymt As Boolean = CBool(sqlCmdA.ExecuteScalar())

            If bitFromInvPaymt Then
                Throw New InvalidUserOperationException("This transaction originated from an invoice payment and therefore cannot be reversed using payments. Please go to the original invoice document and adjust the invoice to an on account payment method to reverse this payment.")
            End If

        Catch expex As Exception
            ErrorDialog.Show(expex, Me, False)
            Exit Sub
        Finally

            ' Closing here keeps the connection closed while frmReversal waits for the user.
            Try
                'Always make sure connection closes no matter what
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try
        '17/11/2011 Prepayments used in cascade reversals - ------------------------- End Bugzilla ID: 39016

        ' Checks for period
        Dim frmR As New frmReversal(frmReversal.ReversalType.Payment, dtpDocDate.Value)
        ' Cancel leaves the payment untouched. The date chosen in frmR becomes the date of the
        ' reversing journal.
        If frmR.ShowDialog(Me) = DialogResult.Cancel Then Exit Sub

        Dim trans As SqlTransaction = Nothing

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            'Reversal of Cash Payment (PARTIALLY MATCHING THIS SO MAY COTAIN ACCOUNT INFORMATION)
            trans = cn.BeginTransaction

            Dim lngPayJourID As Long = 0

            ' This is read before tblVendPay is deleted, because the journal ID lives in that row
            ' and is needed for the reversal entry and the tax delete.
            Dim sqlCmd As New SqlCommand("SELECT lngJourID FROM tblVendPay WHERE lngVendPayID = @SQPayID", cn, trans)
            sqlCmd.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
            ' runs and returns the outcome
            lngPayJourID = CLng(sqlCmd.ExecuteScalar())

            ' Load ReversingBankEntryObj()
            Dim clCB As New clGLEntry(trans, frmR.dtpDocDate.Value, Me.strVendCurrencyCode, Me.nudExchange.Value, False) With {.CallingModule = clGLEntry.JournalModule.aecjm_VendorsAndPurchases,
                                                                                                                                .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Payments,
                                                                                                                                .BankReconType = clGLEntry.BankReconTransModuleTypes.Vendor,
                                                                                                                                .CustVendGenInvID = Me.txtVendNumber.Text,
                                                                                                                                .EntryType = clGLEntry.JournalEntryType.aecjet_Payments,
                                                                                                                                .PayType = clGLEntry.JournalEntryPayType.InvoicePayment,
                                                                                                                                .Comment = "Correcting J" & CStr(lngPayJourID),
                                                                                                                                .Source = Me.txtSourceDoc.Text}

            ' Transfer old entry into new object. Do NOT UPDATE LEDGER.
            ' Load the reversal entries exactly into the object.
            clCB.LoadReversalEntryIntoObject(lngPayJourID, False, False, Date.MinValue, blnTranCur, False, False)

            'Post made reversal object that is loaded entry corrected.
            clCB.uCommit(True, False, False, 0)

            Dim cmdA As New SqlCommand("DELETE FROM tblVendTransDT WHERE lngVendPayID = @SQPayID", cn, trans)
            cmdA.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
            ' runs.
            cmdA.ExecuteNonQuery()

            ' Delete from tblVendPay.

            Dim cmd As New SqlCommand("DELETE FROM tblVendPay WHERE lngVendPayID = @SQPayID", cn, trans)
            cmd.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
            ' runs.
            cmd.ExecuteNonQuery()

            'Fix to DELETE not found WITHHOLDING TAX line
            Dim cmdAW As New SqlCommand("DELETE FROM tblTax WHERE dteJournalDate = @SQDate AND lngJournalID = @SQJourID AND strInvOrPayID = @SQPayID", cn, trans)
            ' The tax row is matched on the original document date and journal, not the reversal
            ' date. The ID is passed as text to match strInvOrPayID.
            cmdAW.Parameters.AddWithValue("@SQDate", dtpDocDate.Value)
            cmdAW.Parameters.AddWithValue("@SQJourID", lngPayJourID)
            cmdAW.Parameters.AddWithValue("@SQPayID", CStr(lngPayIDLoaded))
            cmdAW.ExecuteNonQuery()

            ' Update amounts owning on account if VENDOR was selected.
            '24/04/2013 Update also the Purchases YTD field in the edit form
            Dim cmdE As New SqlCommand("UPDATE tblVendors " &
                                    "SET decBalDue = (SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) " &
                                    "FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " &
                                    "WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), " &
                                    "decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), " &
                                   "decBalDueF = (SELECT ISNULL(SUM(tblVendTransDT.decAmountF),0) " &
                                   "FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " &
                                   "WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), " &
                                    "decYTDPurchF = (SELECT ISNULL(SUM(decTotalF),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), " &
                                   "dteLastUpdated = GetDate() " &
                                   "WHERE strVendName = @SQVendor", cn, trans)
            ' Balances and year-to-date purchases are rebuilt from all non-reversed lines rather
            ' than adjusted. This must run after the deletes above so the totals exclude this
            ' payment.
            cmdE.Parameters.AddWithValue("@SQVendor", txtVendNumber.Text)
            cmdE.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
            cmdE.ExecuteNonQuery()

            ' Makes the vendor transaction settled legder not in an account transaction list 24/10/2009
            Dim cmdB As New SqlCommand("UPDATE tblVendTrans SET bitSettled = 1 WHERE bitSettled = 0 " &
                                     "AND lngVendTrID IN (SELECT lngVendTrID FROM tblVendTransDT WHERE bitReversed = 0 GROUP BY lngVendTrID HAVING SUM(decAmount) = 0 AND SUM(decAmountF) = 0)", cn, trans)
            ' This applies to every vendor, not just this one. A transaction is settled only when
            ' both the home and foreign line sums are zero, and cmdC reopens any transaction with
            ' a nonzero sum.
            cmdB.ExecuteNonQuery()

            ' Unsettle the vendor transactions with outstanding balances 24/10/2009
            Dim cmdC As New SqlCommand("UPDATE tblVendTrans SET bitSettled = 0 WHERE bitSettled = 1 " &
                                     "AND lngVendTrID IN (SELECT lngVendTrID FROM tblVendTransDT WHERE bitReversed = 0 GROUP BY lngVendTrID HAVING SUM(decAmount) <> 0 OR SUM(decAmountF) <> 0)", cn, trans)
            cmdC.ExecuteNonQuery()

            'Delete any scanned attachment of the reversed payment document if it exists
            Dim objDAL As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim objDocumentSearch As New Global.Palladium.DAL.Document()
            ' Attachments are matched by the source document number.
            objDocumentSearch.strDocumentNumber = txtSourceDoc.Text

            'DAL object does NOT support transactions
            Dim listDocuments As List(Of Global.Palladium.DAL.Document) = objDAL.Documents_Search(objDocumentSearch)

            For Each objDocument In listDocuments
                objDAL.Documents_Delete(objDocument.lngDocumentID.Value)
            Next

            trans.Commit()

        Catch er As Exception

            Try
                ' A failing rollback is ignored so that the original error is the one shown.
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try

            ErrorDialog.Show(er, Me, False)
            Exit Sub

        Finally

            Try
                'Always make sure connection closes no matter what
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

        ' Refresh forms.
        MainForm.RefreshAllForms()

        'VPN: Extra refresh in case call comes from another user
        If mSysVariables.PL_VPNModeOn Then
            ' This is reached only after a commit, since both error paths exit earlier.
            RefreshForm()
        End If

        ' Clears for re-use.
        ClearForm(True)

    End Sub

#End Region

End Class
End Namespace
