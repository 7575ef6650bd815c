' Validates and posts a sales document from the form. FileRecord first drops blank grid rows and
' re-runs each line's edit logic and the totals. It then works through approval, VAT,
' mandatory-field, payment, date, credit-limit, reference, warehouse and stock checks, and finally
' calls the processing routine for the current TransactionType. The checks share form state:
' btnRecord.Tag as a go/no-go token, flags such as blnIsISTerm and blnAdjustingInv, the shared
' connection that several steps open and close, and the grid flxSales, whose numbered columns hold
' each line's code, quantity, unit, price, tax and amount. The order matters: totals are
' recalculated before they are compared, the payment method is settled before the credit checks
' read it, and the payment plan adds a finance-charge row that is removed again if posting fails.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports GrapeCity.ActiveReports
Imports Palladium.Common
Imports Palladium.Common.Enums
Imports Palladium.Common.Extensions
Imports Palladium.Common.Interfaces
Imports Palladium.Controls
Imports Palladium.DAL.DbEntities
Imports Palladium.DataAccessLayer.Common.Extensions
Imports Palladium.Models.Interfaces
Imports Palladium.Models.Model
Imports Palladium.ViewModels.Helper
Imports Palladium.ViewModels.ViewModels.ARView
Imports Palladium.ViewModels.ViewModels.PointOfSale
Imports Palladium.Common.[Shared]
Imports Palladium.Common.Services.RestService.Settings
Imports Palladium.DAL
Imports Palladium.Models.POS
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports PalladiumVars = Palladium.Common.[Shared].SystemVariables

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits Form

#Region "Routines"

    ''' <summary>
    ''' Validates the form and posts the document for the current TransactionType. Every rejection
    ''' jumps to get_out, and most paths first empty btnRecord.Tag and call JSqlCommand.ClearSQLS so
    ''' nothing queued is kept. exitDC runs the post-record cleanup and falls through to get_out,
    ''' which gives back the default cursor that frmSales_FormClosing waits for.
    ''' strCurrentDocNumber is only passed on for credit requests (ProcessDocument) and credit notes
    ''' (ProcessInvoice).
    ''' </summary>
    Private Sub FileRecord(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing, Optional ByVal strCurrentDocNumber As String = "") Handles btnRecord.Click, mnuFileRecord.Click

        ' Commits any cell still in edit mode, so the values read below include the user's last
        ' entry.
        flxSales.FinishEditing()
        ' Raised at entry. This routine never lowers it, so anything reading it sees true from the
        ' first click onward.
        blnRecordInProgress = True
        ' The tag acts as a go/no-go token. Most rejection paths clear it to an empty string, and
        ' it is tested once the line re-validation and CalcTotals have run, so anything that
        ' empties it in between stops the record.
        btnRecord.Tag = "Record"
        Cursor = Cursors.WaitCursor
        Dim blnZeroS As Boolean = False
        ' Resets the due date to a fixed early value before any check. Only the instalment-sale
        ' path replaces it, either from the stored payment plan or from the plan dialog's first
        ' instalment date.
        dtpDueDate.Value = #1/1/1900#

215:
        btnRecord.Tag = "Record"

        ' Walks from the bottom row up, so removing a row does not shift the indices still to be
        ' visited. Column 1 holds the item code, and a row with a blank code is dropped. For
        ' example, rows 1 to 5 with rows 2 and 5 blank leave three rows.
        For lngLooper As Integer = flxSales.Rows.Count - 1 To 1 Step -1
            If Len(CStr(flxSales(lngLooper, 1))) = 0 Then
                flxSales.Rows.Remove(lngLooper)
            End If
        Next

        Try

            ' A False result from the bin and row-id check ends the record here without clearing
            ' the token or the queued SQL.
            If Not CheckBinQtyandRowIds() Then GoTo get_out

            'Check if the Credit Note Approver Limit has been reached.
            If PalladiumVars.PL_IsCreditNoteApprovalsActivated Then
                ' Approval rules apply only to credit requests when credit-note approvals are
                ' switched on.
                If TransactionType = SalesType.CreditRequest Then
                    ' An existing credit request that is being edited is locked once it has been
                    ' approved and turned into a credit note. AndAlso skips the database lookup
                    ' when the document is new.
                    If blnAdjusting AndAlso (New ClPOApprovers()).CheckCreditRequestAlreadyApproved(txtDocNumber.Text) Then
                        Dim ex As New Exception("This Credit Request has already been Approved and Converted to a Credit Note. Further Editing of this document is Prohibited.")
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        GoTo get_out
                    End If

                    ' Or evaluates both sides, so SelectedValue is read even when the list is
                    ' empty. Either an unset value of 0 or an empty list stops the record.
                    If (cboApprovers.SelectedValue = 0 Or cboApprovers.Items.Count = 0) Then
                        Dim ex As New Exception("You have not selected an Approver or there are no Approvers available for selection. Please revise the Approver setup.")
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        GoTo get_out
                    End If

                    ' The new dictionary is replaced at once by the settings map, and only its
                    ' blnPOApprovalsDocLimit entry is read.
                    Dim objPOLimitsApprovals = New Dictionary(Of String, String)()
                    objPOLimitsApprovals = GetLimitsPO.POApprovalsSettings

                    ' Restores the approver used last time when that approver is still in the
                    ' list. The string comparison with Nothing treats an empty name the same as
                    ' Nothing, so a blank last approver skips this step.
                    If (strLastApprover <> Nothing And cboApprovers.Items.Contains(strLastApprover)) Then
                        cboApprovers.SelectedItem = strLastApprover
                    End If

                    ' Item throws KeyNotFoundException if the key is absent. The Catch below then
                    ' shows the error and leaves.
                    If (CBool(objPOLimitsApprovals.Item("blnPOApprovalsDocLimit"))) Then
                        CheckTheApprovers()
                    End If
                End If

                ' When an existing credit request is adjusted, its total is held against the
                ' current user's own approval limit.
                If (TransactionType = SalesType.CreditRequest And blnAdjusting) Then
                    Dim objApprovers As ClPOApprovers = New ClPOApprovers()
                    Dim transactionBalance As Decimal = 0.0D
                    ' Fetches the current user's document limit with a category argument of 2. For
                    ' example, a limit of 1000 and a total of 1250 throws, reporting an over-limit
                    ' amount of 250 formatted in the customer's currency.
                    transactionBalance = objApprovers.GetApproverDocLimit(mSystemVariables.PL_oCurrentUser.UserName, 2)
                    If (nudTotal.Value > transactionBalance) Then

                        Throw New InvalidUserOperationException("The Approver Document Limit has been reached - The Amount Over The Set Limit Is: " & mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(nudTotal.Value - transactionBalance, strCustCurrencyCode))
                    End If

                End If
            End If

            ' ESD invoices for Zambia that need an order number must capture an LPO before
            ' anything else is checked.
            If TransactionType = SalesType.Invoice AndAlso DefaultOptions.IsESDEnabled Then
                If DefaultOptions.ESDCountry = CountryTeleCodesEnum.ZAMBIA.ToString() And IsOrderNumberRequired() Then
                    Dim vm As New POSAddLPOViewModel(GetTaxCodeEntity())
                    Dim view As New AddLPO(vm)
                    view.ShowDialog()
                    LPO = vm.LPO
                    ' The flag is true only for a non-blank value other than ten zeros. The test
                    ' that follows is its exact negation, so the record stops whenever the flag
                    ' ends up false.
                    IsLPONumberVisible = If(Not String.IsNullOrWhiteSpace(LPO) AndAlso Not LPO = "0000000000", True, False)
                    If (String.IsNullOrWhiteSpace(LPO) Or LPO = "0000000000") Then
                        MessageBox.Show(ExceptionMessage.LPOBlankMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        GoTo get_out
                    End If
                End If
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.ShowDialog(ex, New frmSales(TransactionType, False, False, False, "", ""), False)
            ' Any exception from the approval or LPO checks ends here, including the
            ' document-limit throw. This path leaves the token and the queued SQL as they were.
            GoTo get_out
        End Try

        ' Set only for invoices and credit notes. The flag is live just for the per-line re-edit
        ' and the CalcTotals call below, and it is cleared straight after them.
        If (TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote) Then
            IsInCRRecord = True
        End If

        ' A lay-by being turned into an invoice must be fully paid before it can be invoiced.
        If TransactionType = SalesType.Invoice And blnLBToInvoice Then
            Dim decInvTot As Decimal
            Dim decAdvPayAmt As Decimal
            ' The shared connection is opened only if it is closed. It stays open here, and the
            ' Finally blocks of the later reference and line checks close it.
            If Not cn.State = ConnectionState.Open Then cn.Open()
            Dim cmdAdvPayAmt As SqlCommand = New SqlCommand()
            cmdAdvPayAmt.Connection = cn
            cmdAdvPayAmt.CommandText = "SELECT ISNULL(SUM(DTL.decAmount), 0) AS AdvancePayment FROM tblCustTrans HDR INNER JOIN tblCustTransDT DTL ON HDR.lngCustTrID = DTL.lngCustTrID INNER JOIN tblCustPay PAY ON DTL.lngCustPayID = PAY.lngCustPayID WHERE (HDR.strOrdDocID = @SQLaybyOrder)"
            cmdAdvPayAmt.Parameters.AddWithValue("@SQLaybyOrder", convertDocNum)
            ' ISNULL makes the sum 0 when the lay-by has no payments, so the scalar is never
            ' DBNull.
            decAdvPayAmt = CDec(cmdAdvPayAmt.ExecuteScalar())
            ' Adds the advance-payment sum to the total and rounds to cents. For example, a total
            ' of 500 with amounts summing to -500 gives 0 and passes, while amounts summing to
            ' -300 give 200, which is greater than 0 and is refused.
            decInvTot = CDec(Math.Round(CDec(nudTotal.Value + decAdvPayAmt), 2))

            If decInvTot > 0 Then
                MessageBox.Show("This Lay-by has an outstanding balance. Please pay due amount and try again." & ControlChars.NewLine _
                                & ControlChars.NewLine, Application.ProductName _
                                , MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                btnRecord.Tag = ""
                JSqlCommand.ClearSQLS()
                GoTo get_out
            End If
        End If

        ' Payments already allocated to a sales order must not exceed its new total.
        If TransactionType = SalesType.SalesOrder Then
            If Not cn.State = ConnectionState.Open Then cn.Open()
            Dim decARAmount As Decimal = 0.0 : Dim decSOTot As Decimal = CDec(nudTotal.Value)

            ' Each payment detail is negated, and the foreign amount is used when the detail is
            ' flagged foreign. Reversed payments and reversed details are left out of the sum.
            Dim cmdARPayments As New SqlClient.SqlCommand("SELECT ISNULL(SUM(CASE WHEN tblCustTransDT.bitIsForeign = 1 THEN tblCustTransDT.decAmountF * -1 ELSE tblCustTransDT.decAmount * -1 END), 0) " _
                                                               & "FROM tblCustTrans INNER JOIN " _
                                                               & "tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " _
                                                               & "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " _
                                                               & "WHERE (tblCustTrans.strOrdDocID = @SQDocID) AND (tblCustPay.bitReversed = 0) AND (tblCustTransDT.bitReversed = 0) ", cn)
            cmdARPayments.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

            ' An aggregate without GROUP BY returns one row, and ISNULL keeps its value numeric.
            ' HasRows only guards an unexpected empty result.
            Dim reader As SqlClient.SqlDataReader = cmdARPayments.ExecuteReader
            Using (reader)
                If reader.HasRows Then
                    reader.Read()
                    decARAmount = CDec(reader(0))
                End If
                reader.Close()
            End Using

            ' For example, payments of 600 against an order total of 500 stop the record, while
            ' 500 or less passes.
            If Not decARAmount = 0 And decARAmount > decSOTot Then
                MessageBox.Show("The Transaction you are trying to Adjust contains Payment Documents. The Payments Allocated can't be Greater than the Document Total.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                btnRecord.Tag = ""
                JSqlCommand.ClearSQLS()
                GoTo get_out
            End If
        End If

        ' Re-runs the after-edit handler on every line, first for column 4 (quantity) and then for
        ' column 10 on lines whose column 68 flag is False. This makes prices, tax and amounts
        ' reflect the current settings before they are validated.
        For lngLoop As Integer = 1 To flxSales.Rows.Count - 1
            FlxAfterEdit(4, lngLoop, False, False, False, True, False, False, True, False, 1D, False, False, False)
            If flxSales(lngLoop, 68) = False Then
                'Only check the quantity if it is not a service fee
                FlxAfterEdit(10, lngLoop, False, False, False, False, False, False, False, False, 1D, False, False, False)
            End If
        Next
        ' Commits any edit the re-run may have left open.
        flxSales.FinishEditing()

        ' Recomputes the document totals from the refreshed lines. Every later total check reads
        ' the values produced here.
        CalcTotals(False)

        If IsInCRRecord Then IsInCRRecord = False

        ' An empty token here means the re-run edits or CalcTotals rejected the record, so it
        ' stops before any prompt is shown.
        If btnRecord.Tag = "" Then
            JSqlCommand.ClearSQLS()
            GoTo get_out
        End If

        'one settings override validations 
        If blnSkipRequiredFields = False Then

            ' Invoice side of the VAT test. At or above the minimum value, a blank VAT number
            ' needs confirmation. For example, with a minimum of 1000, a total of 1000 prompts and
            ' 999.99 does not.
            If TransactionType = SalesType.Invoice And blnRequestVAT And nudTotal.Value >= decMinValueForVAT And txtVATNo.Text.Length = 0 Then

                If DefaultOptions.IsESDEnabled Then
                    If DefaultOptions.ESDCountry = CountryTeleCodesEnum.ZAMBIA.ToString() Then
                        MessageBox.Show("VAT left blank." & ControlChars.NewLine _
                                   & "Enter VAT number to continue.", Application.ProductName _
                                   , MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' For Zambian ESD a blank VAT number is a hard stop with no override.
                        ' Return leaves FileRecord directly instead of going through get_out.
                        Return
                    End If
                End If
                ' Yes carries on with the record. Any other answer clears the token and the queued
                ' SQL and leaves.
                If MessageBox.Show("VAT Number Left Blank." & ControlChars.NewLine _
                                   & ControlChars.NewLine _
                                   & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                                   , MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) _
                    = DialogResult.Yes Then
                Else
                    btnRecord.Tag = ""
                    JSqlCommand.ClearSQLS()
                    GoTo get_out
                End If
            ElseIf (TransactionType = SalesType.CreditNote Or (TransactionType = SalesType.Invoice And nudTotal.Value < 0)) And blnRequestVAT And nudTotal.Value <= -decMinValueForVAT And txtVATNo.Text.Length = 0 Then

                ' Credit side of the VAT test: a credit note, or an invoice with a negative total,
                ' needs a VAT number once the total is at or below minus the minimum. For example,
                ' with a minimum of 1000, a total of -1500 applies the same rules as above and
                ' -500 does not.
                If DefaultOptions.IsESDEnabled Then
                    If DefaultOptions.ESDCountry = CountryTeleCodesEnum.ZAMBIA.ToString() Then
                        MessageBox.Show("VAT left blank." & ControlChars.NewLine _
                                   & "Enter VAT number to continue.", Application.ProductName _
                                   , MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return
                    End If
                End If
                If MessageBox.Show("VAT Number Left Blank." & ControlChars.NewLine _
                                   & ControlChars.NewLine _
                                   & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                                   , MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) _
                    = DialogResult.Yes Then
                Else
                    btnRecord.Tag = ""
                    JSqlCommand.ClearSQLS()
                    GoTo get_out
                End If
            End If

            'Overriding the validations on mandatory fields 

            Dim mandatoryFields As List(Of MandatoryFieldsDetail) = New List(Of MandatoryFieldsDetail)

            ' Only entries whose value is True are treated as mandatory. The key is the control's
            ' name.
            For Each objField As KeyValuePair(Of String, Boolean) In dicMandatoryFields
                If objField.Value Then
                    ' Controls.Find also searches nested containers. The label is found by
                    ' dropping the first three characters of the control name, so cboTerms pairs
                    ' with lblTerms. A field is considered only when exactly one control and one
                    ' label match.
                    Dim arrCtrl() As Control = Me.Controls.Find(objField.Key, True)
                    Dim lbl() As Control = Me.Controls.Find($"lbl{objField.Key.Substring(3)}", True)
                    If (arrCtrl.Length = 1 And lbl.Length = 1) Then
                        ' Types are matched by exact type name, so only plain ComboBox and
                        ' DateTimePicker controls are checked. A combo counts as empty when its
                        ' text is blank, and its items are copied as strings so the prompt can
                        ' offer them.
                        If arrCtrl(0).GetType().Name = "ComboBox" Then
                            If arrCtrl(0).Text.Length = 0 Then
                                Dim objMandatory As New MandatoryFieldsDetail(lbl(0).Text, arrCtrl(0).Name,
                                                                              arrCtrl(0).GetType().Name, 0)
                                Dim lstItems As ComboBox.ObjectCollection = CType(arrCtrl(0), ComboBox).Items
                                For i = 0 To lstItems.Count - 1
                                    objMandatory.ControlItems.Add(CStr(lstItems(i)))
                                Next
                                mandatoryFields.Add(objMandatory)
                            End If
                        Else
                            If arrCtrl(0).GetType().Name = "DateTimePicker" Then
                                ' A date picker still equal to the session date is treated as not
                                ' yet filled in.
                                If CType(arrCtrl(0), DateTimePicker).Value = mSysVariables.dteSessionDate Then
                                    mandatoryFields.Add(New MandatoryFieldsDetail(lbl(0).Text, arrCtrl(0).Name,
                                                                                  arrCtrl(0).GetType().Name, 0))
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            Dim result As DialogResult = DialogResult.OK
            ' DialogResult here is this form's own property, so the prompt is skipped once the
            ' form has been given a Cancel result.
            If mandatoryFields.Count > 0 And DialogResult <> DialogResult.Cancel Then
                Dim mandatoryForm = New frmMandatoryFields(mandatoryFields)
                result = mandatoryForm.ShowDialog()

                ' Any field still outstanding, or a Cancel, abandons the record. On OK, each value
                ' returned is written back to the control found by name.
                If (mandatoryForm.OutStandingMandatoryFields > 0 Or result = DialogResult.Cancel) Then
                    btnRecord.Tag = ""
                    JSqlCommand.ClearSQLS()
                    GoTo get_out

                ElseIf (result = DialogResult.OK) Then
                    For Each objMandatory As MandatoryFieldsDetail In mandatoryForm.MandatoryFields
                        Dim ctrl() As Control = Me.Controls.Find(objMandatory.ControlName, True)
                        If objMandatory.ControlType = "DateTimePicker" Then
                            ' Blank date values leave the picker unchanged. A non-blank value goes
                            ' through CDate, so the prompt must return a date string CDate can
                            ' parse.
                            If (objMandatory.ControlValue.Length > 0) Then
                                CType(ctrl(0), DateTimePicker).Value = CDate(objMandatory.ControlValue)
                            End If
                        Else
                            ctrl(0).Text = objMandatory.ControlValue
                        End If
                    Next
                End If
            End If
            ' OptionalFields shows its own prompt, and only a Cancel result stops the record.
            If (OptionalFields(True) = DialogResult.Cancel) Then
                btnRecord.Tag = ""
                JSqlCommand.ClearSQLS()
                GoTo get_out
            End If

        End If


        ' The split-payment step applies only to invoices and credit notes.
        If (TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote) Then
            Try
                'Only for 'Invoice' & 'Credit Note' if the setting is set to 'Auto-Invoke' a new 'Split Payment' window when
                'processing, or if on an 'Invoice' the customer is set as 'COD' or if the payment type is "Split Payment".
                Dim strFinalDocNumber As String = txtDocNumber.Text

                ' When the credit button was used, the split form receives the original document
                ' number instead of the one on screen.
                If blnCreditBtnSelected Then strFinalDocNumber = strOrigDocNumber

                ' The split form opens for a COD customer when auto-invoke is on, or whenever
                ' Split Payment is the chosen tender.
                If (blnAutoInvokeSplitPmt And blnIsCODCustomer) _
                    Or ((cboPayment.Text = "Split Payment")) Then

                    ' The form instance is kept in a field and reused across records. Its
                    ' OrderValue from an earlier pass is what the re-open test below compares
                    ' against.
                    If formSplitPayment Is Nothing Then
                        formSplitPayment = New frmSplitPayments(False)
                    End If

                    Dim decInvTot As Decimal = 0
                    Dim decAdvPaymentTotal As Decimal = 0 'we are only ging to use this variable so keeping it here
                    ' Only conversions from a sales order or lay-by look up advance payments.
                    ' Otherwise decInvTot stays 0.
                    If blnSoToInvoice Or blnLBToInvoice Then
                        'We are converting from Sales Order or Lay-by Note so we need to retrieve the advance payment totals to display them for information
                        If Not cn.State = ConnectionState.Open Then cn.Open()
                        Dim cmdAdvPayAmt As SqlCommand = New SqlCommand
                        cmdAdvPayAmt.Connection = cn
                        cmdAdvPayAmt.CommandText = "SELECT ISNULL(SUM(DTL.decAmount), 0) AS AdvancePayment FROM tblCustTrans HDR INNER JOIN tblCustTransDT DTL ON HDR.lngCustTrID = DTL.lngCustTrID INNER JOIN tblCustPay PAY ON DTL.lngCustPayID = PAY.lngCustPayID WHERE (HDR.strOrdDocID = @SQOrdDocID)"
                        cmdAdvPayAmt.Parameters.AddWithValue("@SQOrdDocID", convertDocNum)
                        decAdvPaymentTotal = CDec(cmdAdvPayAmt.ExecuteScalar)
                        ' For example, an invoice total of 1000 with advance amounts summing to
                        ' -400 gives 600.
                        decInvTot = CDec(Math.Round(CDec(nudTotal.Value + decAdvPaymentTotal), 2))
                        formSplitPayment.AdvancePaymentValue = decAdvPaymentTotal 'we set the value only if it is available, else the default is 0
                    End If
                    Dim strDisplayCurrency As String
                    ' The customer's currency is shown only when multicurrency is on and that
                    ' currency differs from the home currency, compared case-insensitively.
                    If mSystemVariables.PL_MulticurrencyEnabled And StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                        strDisplayCurrency = strCustCurrencyCode
                    Else
                        strDisplayCurrency = mSystemVariables.PL_HomeCurrencyCode
                    End If


                    ' Picks the amount the split must cover. A sales-order conversion uses the
                    ' balance left after advances, a negative total is made positive (for example,
                    ' -250 becomes 250), and any other document uses its total.
                    Dim decCompareDocTot As Decimal
                    If blnSoToInvoice Then
                        'If this is SO to Invoice, compare the Invoice Total to the amount already receipted for the Sales Order
                        decCompareDocTot = decInvTot
                    ElseIf nudTotal.Value < 0 Then
                        'CN's Total is a -ve value, so make it a +ve value
                        decCompareDocTot = nudTotal.Value * -1
                    Else
                        'Regular Invoice or Credit Note - Use the CN's Total
                        decCompareDocTot = nudTotal.Value
                    End If

                    'If the value of the Invoice has changed since the last time the 'Split Payment' window was invoked, re-invoke it
                    'This is not done if the value of the invoice is $0.00 so that the payment method can be blank
                    If nudTotal.Value <> 0 Then
                        ' Skips the dialog when a split was already captured for exactly this
                        ' amount. A changed total opens it again.
                        If blnIsSplitPmtUsed And formSplitPayment.OrderValue = decCompareDocTot Then
                            'There is no need to re-invoke the form
                        ElseIf (blnSoToInvoice Or blnLBToInvoice) And decInvTot = 0 Then
                            blnOnAccount = True
                        Else
                            Dim blnCODTerm As Boolean = False
                            ' The term counts as COD only when a term is chosen and its name is in
                            ' the COD list. The result is passed to the split form.
                            If lstCODTermNames.Count > 0 Then
                                If cboTerms.Text.Length > 0 Then
                                    blnCODTerm = lstCODTermNames.Contains(cboTerms.Text)
                                End If
                            End If
                            If nudTotal.Value = 0 Then
                                cboPayment.SelectedIndex = cboPayment.FindStringExact(strOnAccount)
                                Throw New InvalidUserOperationException(strSplitPaymentWithZeroTotal)
                            End If


                            ' Loads the split form with the amount to cover, the document number
                            ' and display currency chosen above, the lay-by conversion details and
                            ' the current exchange rate.
                            formSplitPayment.LoadTheForm(decCompareDocTot,
                                                     btnRecord.Enabled,
                                                     blnCreditBtnSelected,
                                                     strFinalDocNumber,
                                                     strDisplayCurrency,
                                                     blnIsSplitPmtUsed,
                                                     blnCODTerm, "", False,
                                                     blnLBToInvoice,
                                                     convertDocNum,
                                                     True,
                                                     Nothing,
                                                     nudExchange.Value,
                                                     cashGuardHelper)

                            ' OK selects the Split Payment tender and marks the split as used.
                            ' Cancel abandons the record. Any other result falls through and the
                            ' record continues.
                            Select Case formSplitPayment.ShowDialog(Me)
                                Case Windows.Forms.DialogResult.OK
                                    cboPayment.SelectedIndex = cboPayment.FindStringExact("Split Payment")
                                    blnIsSplitPmtUsed = True
                                Case Windows.Forms.DialogResult.Cancel
                                    btnRecord.Tag = ""

                                    JSqlCommand.ClearSQLS()
                                    GoTo get_out
                            End Select
                        End If
                    Else
                        'Default to the customer's default tender type
                        cboPayment.SelectedIndex = cboPayment.FindStringExact(strCustomerDefaultTenderType)
                    End If

                End If
            Catch ex As Exception
                ' Errors from the split-payment step clear the token and the queued SQL before
                ' leaving.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)

                btnRecord.Tag = ""
                JSqlCommand.ClearSQLS()
                GoTo get_out
            End Try
        End If


        Try

            If ZeroCostBOItems() Then
                Throw New InvalidUserOperationException(strZeroCostBOItems)
            End If

            If Len(txtCustNumber.Text) = 0 Then
                Throw New InvalidUserOperationException("Please select a " & mSystemVariables.PL_NameCustomer & " to continue.")
            End If

            ' A customer on credit hold can still receive credits, but not a positive sale.
            If blnCreditHold And TransactionType = SalesType.Invoice Then
                'Single item process
                Dim decSingleItemQty As Decimal = 0
                If flxSales.Rows.Count > 1 Then
                    ' Reads the first line's quantity, guarded against a grid that holds only the
                    ' header row.
                    decSingleItemQty = CDec(flxSales(1, 4))
                End If

                ' A positive total always blocks. A zero total blocks only when the first line's
                ' quantity is positive, such as a single free item. A negative total passes.
                If nudTotal.Value > 0 _
                    Or (nudTotal.Value = 0 And decSingleItemQty > 0) Then
                    'In case of a single item this keeps the process moving
                    Throw New InvalidUserOperationException(mSystemVariables.PL_NameCustomer & " is on credit hold. No further sales can be made to this " & mSystemVariables.PL_NameCustomer & ".")

                End If
            End If

            If Len(txtDocNumber.Text) = 0 Then
                Throw New Exception("Can't Process Without Doc Number.")
            End If

            ' Subtotal and total must have the same sign. A subtotal of -10 with a total of 5 is
            ' refused, as is a subtotal of 10 with a total of -5. A zero on either side passes.
            If (nudSubTotal.Value < 0) And (nudTotal.Value > 0) Then
                Throw New InvalidUserOperationException("Subtotal can't be less than zero when total is positive. Please check your tax codes and amounts.")
            ElseIf (nudSubTotal.Value > 0) And (nudTotal.Value < 0) Then
                Throw New InvalidUserOperationException("Subtotal can't be greater than zero when total is less than zero. Please check your tax codes and amounts.")
            End If

            If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                If cboPayment.SelectedIndex < 0 Then
                    Throw New InvalidUserOperationException("Please select a payment method to continue.")
                End If

                ' A GL account is needed only for an immediate receipt: the sale is not on
                ' account, not a split, and not on an instalment-sale term.
                If Not blnOnAccount And cboPayment.Text <> "Split Payment" And Not blnIsISTerm Then
                    If Len(txtAcctNumber.Text) = 0 Then
                        Throw New InvalidUserOperationException("Please select a GL Account to process Receipt to.") ' Payment
                    End If
                End If
            End If

            If mSystemVariables.PL_DepartmentsEnabled Then
                If cboDepartment.SelectedIndex < 0 Then
                    Throw New InvalidUserOperationException("Please select a department (or none) to continue.")
                End If
            End If

            If cboTerms.SelectedIndex < 0 Then
                Throw New InvalidUserOperationException("Please select a document term to continue.")
            End If

            ' A credit note must total zero or less. A credit request must as well, unless it is a
            ' repair.
            If TransactionType = SalesType.CreditNote Then
                If nudTotal.Value > 0 Then
                    Throw New InvalidUserOperationException("Credit Note must have a Total less than zero. Please check your amounts.")
                End If
            End If

            If TransactionType = SalesType.CreditRequest Then
                If nudTotal.Value > 0 AndAlso Not chkRepair.Checked Then
                    Throw New InvalidUserOperationException("Credit Request must have a Total less than zero. Please check your amounts.")
                End If
            End If
        Catch ex As Exception
            ' Every throw in this block lands here: the error is shown, the token is cleared and
            ' the queued SQL is dropped.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRecord.Tag = ""
            JSqlCommand.ClearSQLS()
            GoTo get_out
        End Try

        ' DateAdd builds a window of seven days either side of the session date, and the
        ' comparisons are strict. A date exactly seven days away passes silently, while eight days
        ' away asks for confirmation. The check is skipped when blnCustomerChanged is set.
        If dtpDocDate.Value > DateAdd(DateInterval.Day, 7, mSysVariables.dteSessionDate) And Not blnCustomerChanged Then
            'transaction date more than 1 week beyond session date
            If MessageBox.Show("The transaction date you have selected is more than 7 days beyond your session date." & ControlChars.NewLine _
                               & ControlChars.NewLine _
                               & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                               , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Else
                btnRecord.Tag = ""
                JSqlCommand.ClearSQLS()
                GoTo get_out
            End If
        ElseIf dtpDocDate.Value < DateAdd(DateInterval.Day, -7, mSysVariables.dteSessionDate) And Not blnCustomerChanged Then
            'transaction date more than 1 week before session date
            If MessageBox.Show("The transaction date you have selected is more than 7 days before your session date." & ControlChars.NewLine _
                               & ControlChars.NewLine _
                               & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                               , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Else
                btnRecord.Tag = ""
                JSqlCommand.ClearSQLS()
                GoTo get_out
            End If
        End If

        If Not blnSkipRequiredFields Then

            If Len(Trim(txtReference.Text)) = 0 Then
                ' IsRequired asks and allows an override, Enforced refuses outright, and any other
                ' setting lets a blank reference through. The same three-way pattern is used for
                ' the credit-note reason, the sales person and the department.
                If ReferenceNumberRequired = PL_RefReq.IsRequired Then
                    If MessageBox.Show("Reference Number is Blank." & ControlChars.NewLine _
                                    & ControlChars.NewLine _
                                    & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                                    , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Else
                        btnRecord.Tag = ""
                        JSqlCommand.ClearSQLS()
                        GoTo get_out
                    End If
                ElseIf ReferenceNumberRequired = PL_RefReq.Enforced Then
                    MessageBox.Show("Your system administrator has determined that reference numbers cannot be left blank. Please add the appropriate reference number and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    btnRecord.Tag = ""
                    JSqlCommand.ClearSQLS()
                    GoTo get_out
                End If
            End If

            ' A credit-note reason is needed for a credit raised with the credit button, or for
            ' any document with a negative total.
            If (blnCreditBtnSelected And cboCNReason.SelectedIndex < 0) Or (nudTotal.Value < 0 And cboCNReason.SelectedIndex < 0) Then
                If ReferenceCNReasonRequired = PL_CreditNoteReasonReq.IsRequired Then
                    If MessageBox.Show("Credit Note Reason is Blank." & ControlChars.NewLine _
                                    & ControlChars.NewLine _
                                    & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                                    , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Else
                        btnRecord.Tag = ""
                        JSqlCommand.ClearSQLS()
                        GoTo get_out
                    End If
                ElseIf ReferenceCNReasonRequired = PL_CreditNoteReasonReq.Enforced Then
                    MessageBox.Show("Your system administrator has determined that credit note reason cannot be left blank. Please add the appropriate credit note reason and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    btnRecord.Tag = ""
                    JSqlCommand.ClearSQLS()
                    GoTo get_out
                End If
            End If

            If cboSalesPerson.SelectedIndex < 0 Then
                'There is no sales person selected, if this sales person required?
                If SalesPersonRequired = mEnums.PL_SalesPersonReq.IsRequired Then
                    If MessageBox.Show("Sales Person is Blank." & ControlChars.NewLine _
                                    & ControlChars.NewLine _
                                    & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                                    , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Else
                        btnRecord.Tag = ""
                        JSqlCommand.ClearSQLS()
                        GoTo get_out
                    End If

                ElseIf SalesPersonRequired = mEnums.PL_SalesPersonReq.Enforced Then
                    MessageBox.Show("Your System Administrator Has Determined That Sales Persons Cannot Be Left Blank. Please Add The Appropriate Sales Person And Try Again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    btnRecord.Tag = ""
                    JSqlCommand.ClearSQLS()
                    GoTo get_out
                End If

            End If

            ' Loads the customer's enabled delivery days. When nothing comes back, the list keeps
            ' whatever it held before.
            Dim lstTradingTimes As List(Of clCustomerTradingTimes) = clCustomerTradingTimes.GetCustomerEnabledDaysByEnquiryType(txtCustNumber.Text, EnquiryType.DELIVERY.ToString())
            If lstTradingTimes IsNot Nothing Then
                listAllowDeliveryDays = lstTradingTimes.Select(Function(m) m.strDay).ToList()
            End If

            ' With delivery-date confirmation Disabled, a non-admin who picks a non-delivery day
            ' needs an authoriser, while an admin gets a Yes/No prompt. With it Enabled, everyone
            ' gets the prompt.
            If (ConfirmDeliveryDateOnSaleDocumentRequired = PL_ARConfirmDeliveryDateOnSale.Disabled) Then
                If (Not mSystemVariables.PL_oCurrentUser.IsAdmin) Then
                    ' DayOfWeek gives English names that are lower-cased here. A Monday is looked
                    ' up as monday, so stored day names only match in that form.
                    If Not listAllowDeliveryDays.Contains(dtpReqDate.Value.DayOfWeek.ToString.ToLower) Then
                        ' The token and the queued SQL are cleared before the authorisation dialog
                        ' opens. A successful authorisation lets the record continue from this
                        ' point.
                        btnRecord.Tag = ""
                        JSqlCommand.ClearSQLS()
                        Dim frm As New frmAuthorization(frmAuthorization.AuthType.Sales)
                        frm.Text = "Confirm Delivery  " & frm.Text

                        Try
                            Dim mblUsers As New clUsers
                            ' Only unlocked users who are admins or hold the delivery-confirm
                            ' right are offered as authorisers.
                            For Each oitem As cUser In mblUsers
                                If (oitem.IsAdmin Or oitem.ARConfirmDeliveryAllowed) AndAlso Not oitem.IsLockedOut Then
                                    frm.lvwUsers.Items.Add(oitem.UserName, 0)
                                End If
                            Next

                            Do
209:
                                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                    ' The password is tested for the user selected in the list. A
                                    ' match appends a tracking entry with change type 2 and leaves
                                    ' the loop. A mismatch clears the password and shows the
                                    ' dialog again, until it matches or is cancelled.
                                    If mblUsers(frm.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frm.txtPassword.Text) Then
                                        Dim authTrack As clAuthTrack =
                                                New clAuthTrack()
                                        authTrack.DocType = 1
                                        authTrack.Adjust = True
                                        authTrack.AuthUserName = frm.lvwUsers.SelectedItems(0).Text
                                        authTrack.UserName = mSystemVariables.PL_oCurrentUser.UserName
                                        authTrack.ChangeType = 2
                                        If Len(frm.cboAuthReason.Text) > 0 Then
                                            authTrack.ReasonCode = frm.cboAuthReason.Text
                                        End If
                                        oAuthorizeTracking.Add(authTrack)
                                        Exit Do
                                    Else
                                        'Warn the user about invalid password
                                        MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        frm.txtPassword.Clear()
                                    End If
                                Else
                                    ' Cancelling the authorisation resets blnLoadingOrConverting
                                    ' and leaves without further checks.
                                    blnLoadingOrConverting = False
                                    GoTo get_out
                                End If
                            Loop
                        Catch ex As Exception
                            mSystemVariables.ErrorDialog.Show(ex, Me, False)
                            GoTo get_out
                        End Try
                    End If
                Else
                    'Check if its a configured delivery day
                    If Not listAllowDeliveryDays.Contains(dtpReqDate.Value.DayOfWeek.ToString.ToLower) Then
                        If MessageBox.Show("This is not a Delivery Day for this Customer." &
                                           ControlChars.NewLine &
                                           ControlChars.NewLine &
                                           mSystemVariables.PL_MessageDisplay,
                                           Application.ProductName,
                                           MessageBoxButtons.YesNo,
                                           MessageBoxIcon.Question) = DialogResult.Yes Then
                        Else
                            btnRecord.Tag = ""
                            JSqlCommand.ClearSQLS()
                            GoTo get_out
                        End If
                    End If
                End If
            ElseIf (ConfirmDeliveryDateOnSaleDocumentRequired = PL_ARConfirmDeliveryDateOnSale.Enabled) Then

                If Not listAllowDeliveryDays.Contains(dtpReqDate.Value.DayOfWeek.ToString.ToLower) Then
                    If MessageBox.Show("This is not a Delivery Day for this Customer." &
                                       ControlChars.NewLine &
                                       ControlChars.NewLine &
                                       mSystemVariables.PL_MessageDisplay,
                                       Application.ProductName,
                                       MessageBoxButtons.YesNo,
                                       MessageBoxIcon.Question) = DialogResult.Yes Then
                    Else
                        btnRecord.Tag = ""
                        JSqlCommand.ClearSQLS()
                        GoTo get_out
                    End If
                End If
            End If


            'Department Enforcement

            If cboDepartment.SelectedIndex = 0 Then
                'There is no department number, if this depatment number required?
                If DepartmentRequired = PL_DepartmentReq.IsRequired Then
                    ' Index 0 stands for no department here. An index below 0 was already refused
                    ' earlier when departments are enabled.
                    If MessageBox.Show("Department Not Selected." & ControlChars.NewLine _
                                    & ControlChars.NewLine _
                                    & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                                    , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Else
                        btnRecord.Tag = ""
                        JSqlCommand.ClearSQLS()
                        GoTo get_out
                    End If

                ElseIf DepartmentRequired = PL_DepartmentReq.Enforced Then
                    MessageBox.Show("Your System Administrator Has Determined That Department Cannot Be Left Blank. Please Select The Appropriate Department And Try Again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    btnRecord.Tag = ""
                    JSqlCommand.ClearSQLS()
                    GoTo get_out
                End If

            End If

            Dim decCreditLimitConv As Decimal = 0

            If mSystemVariables.PL_MulticurrencyEnabled And StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                'Work out the customer's foreign credit limit
                Try
                    ' Converts the home-currency limit into the customer's currency. For example,
                    ' 5000 at a rate of 2 gives 2500. A zero rate throws DivideByZeroException,
                    ' which is swallowed and leaves the limit at 0.
                    decCreditLimitConv = Math.Round(decCreditBlockSILimit / nudExchange.Value, 2)
                Catch
                End Try
            Else
                'Customer's limit is in home currency
                decCreditLimitConv = decCreditBlockSILimit
            End If

            'Check for Open Invoices when Trying to Process an 'On Account' Payment Method
            If cboPayment.Text = strOnAccount And TransactionType = SalesType.Invoice Then

                ' Overdue invoices block only when the overdue amount is positive and reaches the
                ' converted limit. For example, 2600 overdue against 2500 triggers the block.
                ' Credits raised with the credit button are exempt, and a limit of 0 lets any
                ' positive overdue amount trigger it.
                If decOverdueAmount > 0 And decOverdueAmount >= decCreditLimitConv And Not blnCreditBtnSelected Then
                    'See if warnings or authorizations need to be applied.
                    If intBlockOnOverdueINV = PL_ARCreditBlockOnOverdueINV.Warning Then

                        If MessageBox.Show(mSystemVariables.PL_NameCustomer & " has Overdue Invoices." & ControlChars.NewLine _
                                           & ControlChars.NewLine _
                                           & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                                           , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Else
                            btnRecord.Tag = ""
                            JSqlCommand.ClearSQLS()
                            GoTo get_out
                        End If

                    ElseIf intBlockOnOverdueINV = PL_ARCreditBlockOnOverdueINV.Authorization Then

                        ' The dialog lists unlocked admins and users with the credit-block right
                        ' as possible authorisers.
                        Dim frm1 As New frmAuthorization(frmAuthorization.AuthType.Sales)

                        frm1.Text = "Block Overdue Invoice " & frm1.Text

                        Dim strUserID As String = ""

                        Try


                            Dim mblUsers As New clUsers
                            ' When the current user is an eligible authoriser, the list is
                            ' narrowed to that user and the name and password controls are
                            ' disabled, so only a reason is asked for. With no reasons configured,
                            ' the dialog is closed unseen and the entry is logged under the
                            ' current user at once.
                            For Each oitem As cUser In mblUsers
                                If (oitem.IsAdmin Or oitem.ARCreditBlockSI) AndAlso oitem.IsLockedOut = False Then
                                    frm1.lvwUsers.Items.Add(oitem.UserName, 0)

                                    If StrComp(mSystemVariables.PL_oCurrentUser.UserName, oitem.UserName, CompareMethod.Text) = 0 Then
                                        strUserID = oitem.UserName
                                        frm1.lvwUsers.Enabled = False
                                        frm1.txtPassword.Enabled = False
                                        If frm1.cboAuthReason.Items.Count = 0 Then
                                            frm1.Close()
                                            GoTo GetOutOfLoop
                                        Else
                                            frm1.lvwUsers.Items.Clear()
                                            frm1.lvwUsers.Items.Add(oitem.UserName, 0)
                                            Exit For
                                        End If

                                    End If
                                End If
                            Next

                            Do
220:
                                If frm1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                                    ' A preselected current user needs no password, so OK alone is
                                    ' enough. Otherwise the selected user's password must match,
                                    ' and a failure clears both the user and the password before
                                    ' the dialog is shown again.
                                    If strUserID.Length > 0 Then Exit Do

                                    strUserID = frm1.lvwUsers.SelectedItems(0).Text

                                    If mblUsers(frm1.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frm1.txtPassword.Text) Then
                                        Exit Do
                                    Else
                                        'Warn the user about invalid password
                                        MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        strUserID = ""
                                        frm1.txtPassword.Clear()
                                    End If
                                Else
                                    btnRecord.Tag = ""
                                    JSqlCommand.ClearSQLS()
                                    GoTo get_out
                                End If
                            Loop

GetOutOfLoop:
225:
                            ' Logs the override with change type 14, the overdue amount and the
                            ' document total, and appends the entry to oAuthorizeTracking. The
                            ' reason is read from the dialog even when it was closed unseen.
                            Dim authTrack As clAuthTrack =
                                        New clAuthTrack()
                            authTrack.DocType = 1
                            authTrack.Adjust = blnAdjustingInv
                            authTrack.AuthUserName = strUserID
                            authTrack.UserName = mSystemVariables.PL_oCurrentUser.UserName
                            authTrack.ChangeType = 14
                            If Len(frm1.cboAuthReason.Text) > 0 Then
                                authTrack.ReasonCode = frm1.cboAuthReason.Text
                            End If
                            authTrack.OverdueValue = decOverdueAmount
                            authTrack.TransactionValue = nudTotal.Value
                            oAuthorizeTracking.Add(authTrack)
                        Catch ex As Exception
                            ' Any failure during authorisation puts focus back on the grid and
                            ' abandons the record.
                            mSystemVariables.ErrorDialog.Show(ex, Me, False)
                            Me.flxSales.Focus()
                            btnRecord.Tag = ""
                            JSqlCommand.ClearSQLS()
                            GoTo get_out
                        End Try

                    ElseIf intBlockOnOverdueINV = PL_ARCreditBlockOnOverdueINV.Disabled Then

                    End If
                End If
            End If

            ' The credit-limit test covers only on-account invoices.
            If cboPayment.Text = strOnAccount And TransactionType = SalesType.Invoice Then

                If nudTotal.Value > 0 Then 'Deduction not required if invoice total is 0 or -ve
                    If Not cn.State = ConnectionState.Open Then cn.Open()
                    Dim decDeduction As Decimal = 0
                    ' When an existing invoice is adjusted, its stored amount (foreign or home,
                    ' depending on bitIsForeign) is deducted so the invoice is not counted twice.
                    ' For example, a balance of 800 that includes a 300 invoice now edited to 350
                    ' gives 800 - 300 + 350 = 850.
                    If blnAdjustingInv Then
                        Dim cmdQuery As SqlCommand = New SqlCommand("SELECT CASE bitIsForeign WHEN 0 THEN decInvAmount ELSE decInvAmountF END " _
            & "FROM tblCustTrans WHERE strInvDocID = @SQstrDocID", cn)
                        cmdQuery.Parameters.AddWithValue("@SQstrDocID", txtDocNumber.Text)
                        decDeduction = CDec(cmdQuery.ExecuteScalar)
                    End If
                    If blnUseCreditLimit Then
                        Dim decSIBlock As Decimal = 0 : Dim decCustBal As Decimal = 0 : Dim cmdCreditLmt As SqlCommand
                        ' For a foreign-currency customer, the block threshold is converted with
                        ' the exchange rate and the foreign balance column is read. Otherwise both
                        ' stay in home currency.
                        If StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                            decSIBlock = CDec(Math.Round(CDec(decBlockOverCreditLimitINV / nudExchange.Value), 2))
                            cmdCreditLmt = New SqlCommand("SELECT decBalDueF, decCreditLimit, decCreditLimitOverride, dteCreditLimitExpiryDate FROM tblCustomers WHERE strCustName = @SQCustID", cn)
                            cmdCreditLmt.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)
                            Dim readCredLmt As SqlDataReader = cmdCreditLmt.ExecuteReader()
                            Using (readCredLmt)
                                ' The customer row supplies the balance and the standing limit. A
                                ' temporary override replaces the limit only when its expiry date
                                ' is present and not before the document date, and the override is
                                ' above zero. With no expiry date, blnTemporaryLimitSet keeps its
                                ' earlier value.
                                While (readCredLmt.Read())
                                    decCustBal = CDec(readCredLmt(0))
                                    decCreditLimitAmount = CDec(readCredLmt(1))

                                    If Not readCredLmt.IsDBNull(3) Then
                                        dteCreditLimitExpiryDate = CDate(readCredLmt(3))
                                        If dteCreditLimitExpiryDate >= dtpDocDate.Value And CDec(readCredLmt(2)) > 0 Then
                                            decCreditLimitAmount = CDec(readCredLmt(2))
                                            blnTemporaryLimitSet = True
                                        Else
                                            blnTemporaryLimitSet = False
                                        End If
                                    End If
                                End While
                                readCredLmt.Close()
                            End Using
                        Else
                            decSIBlock = decBlockOverCreditLimitINV
                            cmdCreditLmt = New SqlCommand("SELECT decBalDue, decCreditLimit, decCreditLimitOverride, dteCreditLimitExpiryDate FROM tblCustomers WHERE strCustName = @SQCustID", cn)
                            cmdCreditLmt.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)
                            Dim readCredLmt As SqlDataReader = cmdCreditLmt.ExecuteReader()
                            Using (readCredLmt)
                                While (readCredLmt.Read())
                                    decCustBal = CDec(readCredLmt(0))
                                    decCreditLimitAmount = CDec(readCredLmt(1))

                                    If Not readCredLmt.IsDBNull(3) Then
                                        dteCreditLimitExpiryDate = CDate(readCredLmt(3))
                                        If dteCreditLimitExpiryDate >= dtpDocDate.Value And CDec(readCredLmt(2)) > 0 Then
                                            decCreditLimitAmount = CDec(readCredLmt(2))
                                            blnTemporaryLimitSet = True
                                        Else
                                            blnTemporaryLimitSet = False
                                        End If
                                    End If
                                End While
                                readCredLmt.Close()
                            End Using
                        End If
                        'decCreditLimit contains temporary limit IF entered AND if the current date is before its end date
                        If (decCustBal - decDeduction + nudTotal.Value) > decCreditLimitAmount Then
                            Dim blnDoAuth As Boolean = False
                            If blnIsISTerm Then
                                'Credit Block is triggered by an Invoice with an Installment Sale term selected
                                If intBlockOverCreditLimitINV = PL_AROverCreditLimitINV.Warning And (decCustBal - decDeduction + nudTotal.Value) >= decSIBlock Then
                                    'The Customer Credit Block is triggered by processing an Invoice or Credit Note On Credit
                                    If MessageBox.Show("Processing this invoice will exceed this " & mSystemVariables.PL_NameCustomer & "'s credit limit. Do you want to proceed with this Installment Sale transaction?",
                                                       Application.ProductName,
                                                       MessageBoxButtons.YesNo,
                                                       MessageBoxIcon.Question) =
                                                                        DialogResult.Yes Then
                                    Else
                                        btnRecord.Tag = ""
                                        JSqlCommand.ClearSQLS()
                                        GoTo get_out
                                    End If
                                ElseIf intBlockOverCreditLimitINV = PL_AROverCreditLimitINV.Authorization And (decCustBal - decDeduction + nudTotal.Value) >= decSIBlock Then

                                    ' Admins and credit-block users get a Yes/No prompt, and Yes
                                    ' still leads to the authorisation dialog, where they are
                                    ' preselected. Other users go straight to the authorisation
                                    ' dialog.
                                    If mSystemVariables.PL_oCurrentUser.IsAdmin Or mSystemVariables.PL_oCurrentUser.ARCreditBlockSI Then
                                        Dim dlgResult As DialogResult

                                        dlgResult = MessageBox.Show("Processing this Invoice will Exceed this " & mSystemVariables.PL_NameCustomer & "'s Credit Limit." &
                                                               ControlChars.NewLine &
                                                               ControlChars.NewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo,
                                                               MessageBoxIcon.Question)
                                        If dlgResult = Windows.Forms.DialogResult.Yes Then
                                            blnDoAuth = True
                                        ElseIf dlgResult = Windows.Forms.DialogResult.No Then
                                            btnRecord.Tag = ""
                                            JSqlCommand.ClearSQLS()
                                            GoTo get_out
                                        End If
                                    Else
                                        blnDoAuth = True

                                    End If
                                End If
                            Else
                                'Credit Block is NOT triggered due to Installment Sale Term selection; proceed with normal Over-Credit Limit checks
                                If intBlockOverCreditLimitINV = PL_AROverCreditLimitINV.Warning And (decCustBal - decDeduction + nudTotal.Value) >= decSIBlock Then
                                    'The Customer Credit Block is triggered by processing an Invoice or Credit Note On Credit
                                    If MessageBox.Show("Processing this Invoice will Exceed this " & mSystemVariables.PL_NameCustomer & "'s Credit Limit." & ControlChars.NewLine _
                                                           & ControlChars.NewLine _
                                                           & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                                                           , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                    Else
                                        btnRecord.Tag = ""
                                        JSqlCommand.ClearSQLS()
                                        GoTo get_out
                                    End If
                                ElseIf intBlockOverCreditLimitINV = PL_AROverCreditLimitINV.Authorization And (decCustBal - decDeduction + nudTotal.Value) >= decSIBlock Then
                                    If mSystemVariables.PL_oCurrentUser.IsAdmin Or mSystemVariables.PL_oCurrentUser.ARCreditBlockSI Then
                                        Dim dlgResult As DialogResult

                                        dlgResult = MessageBox.Show("Processing this Invoice will Exceed this " & mSystemVariables.PL_NameCustomer & "'s Credit Limit." & ControlChars.NewLine _
                                                           & ControlChars.NewLine _
                                                           & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                                                           , MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                                        If dlgResult = Windows.Forms.DialogResult.Yes Then
                                            blnDoAuth = True
                                        ElseIf dlgResult = Windows.Forms.DialogResult.No Then
                                            btnRecord.Tag = ""
                                            JSqlCommand.ClearSQLS()
                                            GoTo get_out
                                        End If
                                    Else
                                        blnDoAuth = True
                                    End If
                                End If
                            End If

                            If blnDoAuth Then
                                Dim frm1 As New frmAuthorization(frmAuthorization.AuthType.Sales)

                                frm1.Text = "Credit Limit Exceeded " & frm1.Text

                                Dim strUserID As String = ""

                                Try


                                    Dim mblUsers As New clUsers
                                    ' Uses the same list and self-authorisation rules as the
                                    ' overdue block.
                                    For Each oitem As cUser In mblUsers
                                        If (oitem.IsAdmin Or oitem.ARCreditBlockSI) AndAlso oitem.IsLockedOut = False Then

                                            frm1.lvwUsers.Items.Add(oitem.UserName, 0)

                                            If StrComp(mSystemVariables.PL_oCurrentUser.UserName, oitem.UserName, CompareMethod.Text) = 0 Then
                                                strUserID = oitem.UserName
                                                frm1.lvwUsers.Enabled = False
                                                frm1.txtPassword.Enabled = False
                                                If frm1.cboAuthReason.Items.Count = 0 Then
                                                    frm1.Close()
                                                    GoTo GetOutOfCreditLoop
                                                Else
                                                    frm1.lvwUsers.Items.Clear()
                                                    frm1.lvwUsers.Items.Add(oitem.UserName, 0)
                                                    Exit For
                                                End If


                                            End If
                                        End If
                                    Next

                                    Do
320:
                                        If frm1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                                            If strUserID.Length > 0 Then Exit Do

                                            strUserID = frm1.lvwUsers.SelectedItems(0).Text

                                            If mblUsers(frm1.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frm1.txtPassword.Text) Then
                                                Exit Do
                                            Else
                                                'Warn the user about invalid password
                                                MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                strUserID = ""
                                                frm1.txtPassword.Clear()
                                            End If
                                        Else
                                            btnRecord.Tag = ""
                                            JSqlCommand.ClearSQLS()
                                            GoTo get_out
                                        End If
                                    Loop

GetOutOfCreditLoop:
325:
                                    Dim authTrack As clAuthTrack =
                                                New clAuthTrack()
                                    authTrack.DocType = 1
                                    authTrack.Adjust = blnAdjustingInv
                                    authTrack.AuthUserName = strUserID
                                    authTrack.UserName = mSystemVariables.PL_oCurrentUser.UserName
                                    authTrack.ChangeType = 14
                                    If Len(frm1.cboAuthReason.Text) > 0 Then
                                        authTrack.ReasonCode = frm1.cboAuthReason.Text
                                    End If
                                    ' In this entry OverdueValue holds the block threshold, not an
                                    ' overdue amount.
                                    authTrack.OverdueValue = decSIBlock
                                    authTrack.TransactionValue = nudTotal.Value
                                    oAuthorizeTracking.Add(authTrack)
                                Catch ex As Exception
                                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                                    Me.flxSales.Focus()
                                    btnRecord.Tag = ""
                                    JSqlCommand.ClearSQLS()
                                    GoTo get_out
                                End Try

                            End If
                        End If
                    End If
                End If
            End If

            ' Runs only for a non-blank reference, a check setting other than 0, and a document
            ' that is not a quote.
            If Len(txtReference.Text) > 0 AndAlso ReferenceCheckEnforced <> 0 AndAlso Not TransactionType = SalesType.Quote Then


                Try
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                    Dim sqlstrQuery As String = String.Empty
                    Dim strAppearsInDocs As String = ""

                    'If checking an Invoice or a CN
                    If (TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote) Then
                        ' Fetches up to ten of the most recent documents for the same customer
                        ' that share the reference. Invoices and credit notes search the invoice
                        ' table; sales orders and credit requests search the order table, limited
                        ' to intDocType 1.
                        sqlstrQuery = "SELECT TOP 10 strInvDocID FROM tblInvoiceDoc WHERE (strReference = @SQRef) AND (strCustName = @SQCustName) ORDER BY dteJournalDate DESC"
                        'If checking Sales Order or Credit Request
                    ElseIf TransactionType = SalesType.SalesOrder Or TransactionType = SalesType.CreditRequest Then
                        sqlstrQuery = "SELECT TOP 10 strOrdDocID FROM tblOrderDoc WHERE (strReference = @SQRef) AND (intDocType = 1) AND (strCustName = @SQCustName) ORDER BY dteJournalDate DESC"
                    End If

                    If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Or _
                    TransactionType = SalesType.SalesOrder Or TransactionType = SalesType.CreditRequest Then

                        Dim cmdReferenceCheck As New SqlCommand(sqlstrQuery, cn)

                        cmdReferenceCheck.Parameters.AddWithValue("@SQRef", txtReference.Text)
                        cmdReferenceCheck.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)

                        Dim readReferenceCheck As SqlDataReader = cmdReferenceCheck.ExecuteReader

                        Using (readReferenceCheck)
                            If readReferenceCheck.HasRows Then
                                'Clean up the result into a string ready for display
                                While readReferenceCheck.Read
                                    ' The current document number is skipped, so saving an
                                    ' existing document again does not flag itself. The other
                                    ' numbers are joined with spaces for the message.
                                    If Not txtDocNumber.Text = CStr(readReferenceCheck(0)) Then
                                        strAppearsInDocs += CStr(readReferenceCheck(0)) & " "
                                    End If
                                End While
                                readReferenceCheck.Close()
                            End If
                        End Using

                        If Len(strAppearsInDocs) > 0 Then
                            If ReferenceCheckEnforced = PL_RefCheck.Warn Then
                                If MessageBox.Show("Reference Number is also in the following documents: " & strAppearsInDocs & "." & ControlChars.NewLine _
                                                   & ControlChars.NewLine _
                                                   & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                                                   , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                Else
                                    btnRecord.Tag = ""
                                    JSqlCommand.ClearSQLS()
                                    GoTo get_out
                                End If
                            ElseIf ReferenceCheckEnforced = PL_RefCheck.Enforced Then
                                MessageBox.Show("Your system administrator has determined that reference numbers cannot be used twice. This reference number also appears in: " & strAppearsInDocs & "." _
                                    , Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                btnRecord.Tag = ""
                                JSqlCommand.ClearSQLS()
                                GoTo get_out
                            End If
                        End If

                    End If



                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    btnRecord.Tag = ""
                    JSqlCommand.ClearSQLS()
                    GoTo get_out
                Finally
                    Try
                        ' Closes the connection whatever happened above. A failure to close is
                        ' ignored so it cannot hide the outcome.
                        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                    Catch
                        'Eat errors  
                    End Try

                End Try
            End If

        End If

        If Not cboDelMethods.SelectedItem = Nothing Then
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdDelConnect As SqlCommand = New SqlCommand("SELECT bitEnableEnviron,bitSalesInvoice,bitSalesOrder FROM tblDeliveryMethods WHERE strDelMethodCode = @SQstrDelCode", cn)
            cmdDelConnect.Parameters.AddWithValue("@SQstrDelCode", cboDelMethods.SelectedItem)
            Dim dataReader As SqlDataReader = cmdDelConnect.ExecuteReader()
            Using (dataReader)
                If dataReader.HasRows Then
                    dataReader.Read()
                    Dim blnEnabled As Boolean = CBool(dataReader("bitEnableEnviron"))
                    Dim blnInvoice As Boolean = CBool(dataReader("bitSalesInvoice"))
                    Dim blnOrder As Boolean = CBool(dataReader("bitSalesOrder"))
                End If
                dataReader.Close()
            End Using
        End If

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim blnValidLine As Boolean = False

            ' Removes trailing blank rows only, stopping at the first row with an item code.
            ' blnValidLine records that at least one such row exists.
            For intRemoveLine As Integer = flxSales.Rows.Count - 1 To 1 Step -1
                If Len(CStr(flxSales(intRemoveLine, 1))) > 0 Then
                    blnValidLine = True
                    Exit For
                Else
                    flxSales.Rows.Remove(intRemoveLine)
                End If
            Next

            If Not blnValidLine Then
                Throw New InvalidUserOperationException("Please Enter at Least 1 Valid Line to Continue.")
            End If

            'Header Discount is processed separate to line discount ONLY if line discounts are NOT turned on!
            'If turned on - line discounts must be processed against total line figures (and avoid duplicating into header)
            'AND the discount field must NOT be amended

            'Separate the calculation into line adjustments and header adjustments for accuracy

            Dim decTotalLine As Decimal = 0
            Dim decTotalHead As Decimal = 0
            Dim blnWarnedForLineSP As Boolean = False

            For nLineIndex As Integer = 1 To flxSales.Rows.Count - 1
                ' Column 15 holds the item type. On invoices and credit notes with bin locations
                ' in use, every non-comment line needs a bin in column 86.
                Dim intSellCheck As Integer = flxSales(nLineIndex, 15)

                'Get the quantity on the pick ticket if we actually PROCESS qty on pick ticket document
                If (TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote) AndAlso
                    (mSystemVariables.PL_BinAllow And Not CInt(flxSales(nLineIndex, 15)) = PL_InvItemType.Comment And
                    Len(CStr(flxSales(nLineIndex, 86))) = 0) Then
                    'BIN LOCATIONS ENABLED AND NOT COMMENT - BUT NO BIN LOCATION EXISTS!
                    Throw New InvalidUserOperationException("Line #" & nLineIndex & " Does Not Have a Bin Location.")
                End If
                ' Inventory and service lines must carry both a sell unit (column 7) and a stock
                ' unit (column 40).
                If intSellCheck = PL_InvItemType.InventoryItem Or intSellCheck = PL_InvItemType.Service Then
                    If Len(CStr(flxSales(nLineIndex, 7))) = 0 Then
                        'Invalid sell unit
                        Throw New InvalidUserOperationException("Line #" & nLineIndex & " Does Not Have a Sell Unit.")
                    End If

                    If Len(CStr(flxSales(nLineIndex, 40))) = 0 Then
                        'Invalid stock unit
                        Throw New InvalidUserOperationException("Line #" & nLineIndex & " Does Not Have a Stock Unit.")
                    End If
                End If

                ' A zero sell quantity (column 4) or stock quantity (column 39) is refused unless
                ' the line's column 50 flag is set.
                If CDec(flxSales(nLineIndex, 4)) = 0 And Not CBool(flxSales(nLineIndex, 50)) Then
                    Throw New InvalidUserOperationException("Line #" & nLineIndex & " Does Not Have a Sell Quantity.")
                End If
                If CDec(flxSales(nLineIndex, 39)) = 0 And Not CBool(flxSales(nLineIndex, 50)) Then
                    Throw New InvalidUserOperationException("Line #" & nLineIndex & " Does Not Have a Stock Quantity.")
                End If
                ' A tax code in column 11 is required unless tax has not been set up at all.
                If Len(CStr(flxSales(nLineIndex, 11))) = 0 And Not oTaxCodes.TaxNotSetup Then
                    Throw New InvalidUserOperationException("Line #" & nLineIndex & " does not have a tax code.")
                End If

                ' Lines flagged in column 43 need serial or lot numbers, either as row UserData or
                ' as a column 42 value other than Unassigned. Negative-quantity lines on sales
                ' orders are exempt.
                If CBool(flxSales(nLineIndex, 43)) And (flxSales.Rows(nLineIndex).UserData Is Nothing Or flxSales(nLineIndex, 42) = "Unassigned") AndAlso Not (TransactionType = SalesType.SalesOrder And CDec(flxSales(nLineIndex, 4)) < 0) Then
                    Throw New InvalidUserOperationException("Line #" & nLineIndex & " Does Not Have Serial / Lot Numbers Assigned.")
                End If

                ' Records that a zero-price line exists. The warning is shown only after every
                ' other check has passed.
                If CDec(flxSales(nLineIndex, 8)) = 0 And Not blnZeroS Then blnZeroS = True  'There are zero value lines

                ' Line sales persons are checked only in line-level mode. The IsRequired prompt
                ' appears once per record because of blnWarnedForLineSP, while Enforced throws on
                ' the first blank line.
                If blnSPLineLevel Then
                    'Just enforces the requirement of a sales person on a line, either individually or on doc sales persons
                    Dim strLineSP As String = ""
                    If Not flxSales(nLineIndex, 52) Is Nothing Then
                        strLineSP = CStr(flxSales(nLineIndex, 52))
                    End If
                    If strLineSP.Length = 0 Then
                        'There is no sales person against this line, if this sales person required?
                        If SalesPersonRequired = mEnums.PL_SalesPersonReq.IsRequired Then
                            If Not blnWarnedForLineSP Then
                                If MessageBox.Show("Sales Person (Line Level) is Blank." & ControlChars.NewLine _
                                                & ControlChars.NewLine _
                                                & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                                                , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                    blnWarnedForLineSP = True
                                Else
                                    btnRecord.Tag = ""
                                    JSqlCommand.ClearSQLS()
                                    GoTo get_out
                                End If
                            End If
                        ElseIf SalesPersonRequired = mEnums.PL_SalesPersonReq.Enforced Then
                            Throw New InvalidUserOperationException("Your System Administrator Has Determined That Sales Persons (Line Level) Cannot Be Left Blank. Please Add The Appropriate Sales Person And Try Again.")
                        End If

                    End If
                End If

                Dim intWHID As Integer = 0
                ' Warehouse security. The number of users listed for the location is cached in
                ' InteropHelper.LocationCount by location name. A count of 0 leaves the warehouse
                ' open to everyone; otherwise the current user must be listed. That lookup is
                ' cached under the location name joined to the user name.
                If InteropHelper.LocationCount.ContainsKey(CStr(flxSales(nLineIndex, 3))) = True Then
                    intWHID = InteropHelper.LocationCount.Item(CStr(flxSales(nLineIndex, 3)))
                Else
                    Dim cmdWHID As SqlCommand = New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocSec WHERE strLocName = @SQLocName", cn)
                    cmdWHID.Parameters.AddWithValue("@SQLocName", CStr(flxSales(nLineIndex, 3)))
                    intWHID = CInt(cmdWHID.ExecuteScalar())
                    InteropHelper.LocationCount.Add(CStr(flxSales(nLineIndex, 3)), intWHID)
                End If

                If intWHID > 0 Then
                    Dim intWHIDUser As Integer = 0
                    If InteropHelper.LocationUserCount.ContainsKey(CStr(flxSales(nLineIndex, 3)) & mSystemVariables.PL_oCurrentUser.UserName) = True Then
                        intWHIDUser = InteropHelper.LocationUserCount.Item(CStr(flxSales(nLineIndex, 3)) & mSystemVariables.PL_oCurrentUser.UserName)
                    Else
                        Dim cmdWHIDUser As SqlCommand = New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID", cn)
                        cmdWHIDUser.Parameters.AddWithValue("@SQLocName", CStr(flxSales(nLineIndex, 3)))
                        cmdWHIDUser.Parameters.AddWithValue("@SQUserID", mSystemVariables.PL_oCurrentUser.UserName)
                        intWHIDUser = CInt(cmdWHIDUser.ExecuteScalar())
                        InteropHelper.LocationUserCount.Add(CStr(flxSales(nLineIndex, 3)) & mSystemVariables.PL_oCurrentUser.UserName, intWHIDUser)
                    End If
                    If intWHIDUser = 0 Then
                        Throw New UserPrivilegeException("Warehouse Security Enforced: Warehouse - " & CStr(flxSales(nLineIndex, 3)))
                    End If
                End If

                ' Bin security follows the same rule for the bin in column 5, but it is queried
                ' again for every line with no cache.
                If Not String.IsNullOrEmpty(CStr(flxSales(nLineIndex, 5))) Then
                    Dim intBinCode As Integer = 0
                    Dim cmdBinCode As SqlCommand = New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strBinCode = @SQBinLocCode", cn)
                    cmdBinCode.Parameters.AddWithValue("@SQLocName", CStr(flxSales(nLineIndex, 3)))
                    cmdBinCode.Parameters.AddWithValue("@SQBinLocCode", CStr(flxSales(nLineIndex, 5)))
                    intBinCode = CInt(cmdBinCode.ExecuteScalar)

                    If intBinCode > 0 Then
                        Dim intBinCodeUser As Integer = 0

                        Dim cmdBinCodeUser As SqlCommand = New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID AND strBinCode = @SQBinLocCode", cn)
                        cmdBinCodeUser.Parameters.AddWithValue("@SQLocName", CStr(flxSales(nLineIndex, 3)))
                        cmdBinCodeUser.Parameters.AddWithValue("@SQUserID", mSystemVariables.PL_oCurrentUser.UserName)
                        cmdBinCodeUser.Parameters.AddWithValue("@SQBinLocCode", CStr(flxSales(nLineIndex, 5)))
                        intBinCodeUser = CInt(cmdBinCodeUser.ExecuteScalar)

                        If intBinCodeUser = 0 Then
                            Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & CStr(flxSales(nLineIndex, 5)))
                        End If
                    End If
                End If

                Dim blnReturn As Boolean = False

                ' Returns (credit notes, credit requests and negative invoices) read the
                ' warehouse's return flag, and sales read its sale flag. The result is cached in
                ' InteropHelper.LocationStuff keyed by location name.
                If TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Or _
                    (TransactionType = SalesType.Invoice And nudTotal.Value < 0) Then
                    If InteropHelper.LocationStuff.ContainsKey(CStr(flxSales(nLineIndex, 3))) = True Then
                        blnReturn = InteropHelper.LocationStuff.Item(CStr(flxSales(nLineIndex, 3)))
                    Else
                        Dim cmdReturnFunction As SqlCommand = New SqlCommand("SELECT bitCustReturn FROM tblInvLoc WHERE strLocName = @SQLocName", cn)
                        cmdReturnFunction.Parameters.AddWithValue("@SQLocName", CStr(flxSales(nLineIndex, 3)))
                        blnReturn = CBool(cmdReturnFunction.ExecuteScalar)
                        InteropHelper.LocationStuff.Add(CStr(flxSales(nLineIndex, 3)), blnReturn)
                    End If
                    If Not blnReturn Then
                        'Warehouse return NOT Enabled - Warn and Exit
                        Throw New InvalidUserOperationException("The Warehouse Function Has Not Been Activated For Stock Returns - " & CStr(flxSales(nLineIndex, 3)))
                    End If

                Else
                    If InteropHelper.LocationStuff.ContainsKey(CStr(flxSales(nLineIndex, 3))) = True Then
                        blnReturn = InteropHelper.LocationStuff.Item(CStr(flxSales(nLineIndex, 3)))
                    Else
                        Dim cmdSaleFunction As SqlCommand = New SqlCommand("SELECT bitCustSale FROM tblInvLoc WHERE strLocName = @SQLocName", cn)
                        cmdSaleFunction.Parameters.AddWithValue("@SQLocName", CStr(flxSales(nLineIndex, 3)))
                        blnReturn = CBool(cmdSaleFunction.ExecuteScalar)
                        InteropHelper.LocationStuff.Add(CStr(flxSales(nLineIndex, 3)), blnReturn)
                    End If

                    If Not blnReturn Then
                        'Warehouse sale NOT Enabled - Warn and Exit
                        Throw New InvalidUserOperationException("The Warehouse Function Has Not Been Activated To Sell Stock - " & CStr(flxSales(nLineIndex, 3)))
                    End If

                End If

                'Available Stock Enforcement
                If (TransactionType = SalesType.SalesOrder And SOUnavailableOnHand <> 0) And flxSales(nLineIndex, 15) = PL_InvItemType.InventoryItem Then
                    ' For sales orders, stock on hand plus column 41 minus the stock quantity in
                    ' column 39 must not go below zero. For example, 5 available, 2 in column 41
                    ' and 10 ordered gives -3. A failed read counts as 0 available. Warning lets
                    ' the user decide, and Authorization refuses.
                    Dim decAvail As Decimal = 0
                    Try
                        Dim cmdAvailableStock As New SqlCommand("SELECT decAvail FROM tblInvExt WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName", cn)
                        cmdAvailableStock.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales(nLineIndex, 1)))
                        cmdAvailableStock.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales(nLineIndex, 3)))
                        decAvail = CDec(cmdAvailableStock.ExecuteScalar)

                    Catch
                        decAvail = 0
                    End Try
                    If (decAvail + CDec(flxSales(nLineIndex, 41))) - CDec(flxSales(nLineIndex, 39)) < 0 Then
                        If SOUnavailableOnHand = PL_SOUnavailable.Warning Then
                            If MessageBox.Show("There is No Stock Available for Item" & " (" & CStr(flxSales(nLineIndex, 1)) & ")." & ControlChars.NewLine _
                                    & "Available Stock: " & decAvail.ToString & ControlChars.NewLine _
                                        & ControlChars.NewLine _
                                        & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                                        , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                                btnRecord.Tag = ""
                                JSqlCommand.ClearSQLS()
                                GoTo get_out
                            End If
                        ElseIf SOUnavailableOnHand = PL_SOUnavailable.Authorization Then

                            Throw New InvalidUserOperationException("Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Sales Order." & ControlChars.NewLine & "Item (" & CStr(flxSales(nLineIndex, 1)) & ")")

                        End If
                    End If

                End If

                'Discount calculation changed to avoid constant rounding error
                If nudDiscountPerc.Value > 0 Then
                    '**If line has discount apply the total of line
                    If IIf(IsNothing(flxSales(nLineIndex, 76)), False, flxSales(nLineIndex, 76)) = False Then
                        '**If no disocunt apply, add up lines with no discount
                        decTotalLine += CDec(flxSales(nLineIndex, 13))
                    Else
                        '**Keep track of the items that do not have discount
                        decTotalHead += CDec(flxSales(nLineIndex, 13))
                    End If
                End If

            Next

            'If dsicounting do it here by line
            If nudDiscountPerc.Value > 0 Then
                'Adding code to handle lines with selected no-discount.

                If decTotalLine <> nudSubTotal.Value Then
                    ' With a header discount, the expected net is the subtotal less the rounded
                    ' discount, taken on the matrix subtotal for matrix documents. For example, a
                    ' subtotal of 100 at 10% gives 100 - 10.00 = 90. When the lines without
                    ' discount add up exactly to the subtotal, the discount field is added
                    ' instead, and ESD always uses the discount field.
                    If blnMatrixType Then
                        decTotalLine = nudSubTotal.Value + (-1 * Math.Round(nudMatrixSubTotal.Value * (nudDiscountPerc.Value / 100), 2))
                    Else
                        decTotalLine = nudSubTotal.Value + (-1 * Math.Round(nudSubTotal.Value * (nudDiscountPerc.Value / 100), 2))
                    End If
                Else
                    decTotalLine = nudSubTotal.Value + nudDiscount.Value
                End If
                If DefaultOptions.IsESDEnabled = True Then
                    decTotalLine = nudSubTotal.Value + nudDiscount.Value
                End If

            Else
                decTotalLine = nudSubTotal.Value


            End If

            'Simulate totalling
            If nudTotal.Value <> decTotalLine + nudVAT.Value + nudDeliveryCost.Value Then
                ' The total must equal the net lines plus VAT and delivery exactly, because
                ' Decimal comparison has no tolerance. For example, 90 + 13.50 + 5 must give a
                ' total of 108.50.
                Throw New InvalidUserOperationException("Document Totals do not balance. Transaction cancelled.")
            End If

            ' When credits are limited to the credit-note screen, an invoice is refused if its
            ' total is negative, or if its total is zero and its first line's quantity is zero or
            ' less.
            If TransactionType = SalesType.Invoice And mSystemVariables.PL_ARCreateReturn = 1 _
            And (nudTotal.Value < 0 Or (nudTotal.Value = 0 And CDec(flxSales(1, 4)) <= 0)) Then
                Throw New InvalidUserOperationException("Your system administrator has determined that Credits can only be done within the Credit Note Capture Screen.")
            End If

            If flxSales.Rows.Count = 1 Then
                '**All rows will onlyhave the horizontal line still
                Throw New InvalidUserOperationException("Transaction cancelled. No valid items were found to process.")
            End If

            ' An instalment-sale term on a sales order needs receipts to be allowed on sales
            ' orders. Yes switches that setting on for every row of tblCoOpts and in memory; No
            ' cancels the record.
            If TransactionType = SalesType.SalesOrder Then
                Dim cmdTermsHP As SqlCommand = New SqlCommand("SELECT bitIsHP FROM tblTerms WHERE strTerm = @SQTerm", cn)
                cmdTermsHP.Parameters.AddWithValue("@SQTerm", cboTerms.Text)

                If CBool(cmdTermsHP.ExecuteScalar) Then
                    If Not blnAllowReceiptOnSalesOrder Then
                        If MessageBox.Show("Instalment Sale Term has been Selected, which Requires the Allow Receipt Processing to Sales Orders Setting to be Activated." &
                                           ControlChars.NewLine & ControlChars.NewLine &
                                           "Activate Setting Now?", Application.ProductName,
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) =
                            Windows.Forms.DialogResult.No Then
                            Throw New InvalidUserOperationException(
                                "Allow Receipt Processing to Sales Orders Setting not Activated. Transaction cancelled.")
                        Else
                            Dim cmdSetting As SqlCommand =
                                    New SqlCommand("UPDATE tblCoOpts SET bitARReceiptsOnSalesOrder = 1", cn)
                            cmdSetting.ExecuteNonQuery()
                            blnAllowReceiptOnSalesOrder = True
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Re-runs the grid's add-new check, since blank rows may have been removed above
            ' before the failure.
            ValidateGridAddNewIfNeeded(False, False, False, False)
            btnRecord.Tag = ""
            JSqlCommand.ClearSQLS()
            GoTo get_out
        Finally
            Try
                ' Closes the connection after the line checks. A close failure is ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        ' Receives the row index of the finance-charge line, so that row can be removed if posting
        ' fails. A value of 0 means no row was added.
        Dim lngRow As Integer = 0
        'Capture Payment Plan Info if required...
        If blnIsISTerm Then
            Try
                'Validate Proposed Doc Total/ Initial Deposit
                If (nudTotal.Value = 0) Then
                    ' An instalment sale needs a non-zero total and, except for credit notes, a
                    ' positive one. The tender is reset to on account before the error is raised.
                    cboPayment.SelectedIndex = cboPayment.FindStringExact(strOnAccount)
                    Throw New InvalidUserOperationException(strInstallmentSaleWithZeroTotal)
                ElseIf (nudTotal.Value < 0) And Not (TransactionType = SalesType.CreditNote) Then
                    cboPayment.SelectedIndex = cboPayment.FindStringExact(strOnAccount)
                    Throw New InvalidUserOperationException(strInstallmentSaleWithNegativeTotal)
                End If
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                btnRecord.Tag = ""
                JSqlCommand.ClearSQLS()
                GoTo get_out
            End Try
            ' For an invoice, the due date is read from the first instalment date stored against
            ' the source quote or sales order. Any error is swallowed and the due date keeps its
            ' earlier value.
            If TransactionType = SalesType.Invoice Then
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                    Dim cmdQuery As New SqlCommand("SELECT CAST(FirstInstallmentDate AS smalldatetime) " _
                        & "FROM tblPaymentPlan " _
                        & "WHERE strInvDocID = @SQDocNumber", cn)
                    If blnQuoteToInvoice Then
                        cmdQuery.Parameters.AddWithValue("@SQDocNumber", strExistingQuoteNumber)
                    Else
                        cmdQuery.Parameters.AddWithValue("@SQDocNumber", strExistingSoNumber)
                    End If
                    dtpDueDate.Value = CDate(cmdQuery.ExecuteScalar)
                Catch
                Finally
                    Try
                        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                    Catch
                    End Try
                End Try

            End If

            ' New instalment sales, meaning not conversions, build a payment plan. Any earlier
            ' finance-charge line is removed and totals are recalculated, then the item lines are
            ' copied into a table for the plan dialog.
            If (TransactionType = SalesType.Invoice Or TransactionType = SalesType.SalesOrder Or TransactionType = SalesType.Quote) _
                And Not blnSoToInvoice And Not blnQuoteToInvoice And Not blnConvertingDA Then
                Try
                    RemoveHPFinanceCharge()
                    CalcTotals(True)
                    Dim iSDT As DataTable = New DataTable()
                    iSDT.Columns.Add("Code", GetType(String))
                    iSDT.Columns.Add("Description", GetType(String))
                    iSDT.Columns.Add("Quantity", GetType(Integer))
                    iSDT.Columns.Add("Unit", GetType(String))
                    iSDT.Columns.Add("Price", GetType(Decimal))
                    iSDT.Columns.Add("Tax", GetType(Decimal))
                    iSDT.Columns.Add("Amount", GetType(Decimal))
                    iSDT.Columns.Add("Discount", GetType(Decimal))
                    iSDT.Columns.Add("COGS", GetType(Decimal))

                    For x As Integer = 1 To flxSales.Rows.Count - 1

                        ' Only rows with an item code are copied. Values are assigned as strings
                        ' and the DataTable converts them to each column's type.
                        If CStr(flxSales.Item(x, 1)) <> "" Then

                            Dim iSDR As DataRow = iSDT.NewRow
                            iSDR.Item("Code") = CStr(flxSales.Item(x, 1))
                            iSDR.Item("Description") = CStr(flxSales.Item(x, 2))
                            iSDR.Item("Quantity") = CStr(flxSales.Item(x, 4))
                            iSDR.Item("Unit") = CStr(flxSales.Item(x, 7))
                            iSDR.Item("Price") = CStr(flxSales.Item(x, 8))
                            iSDR.Item("Tax") = CStr(flxSales.Item(x, 12))
                            iSDR.Item("Amount") = CStr(flxSales.Item(x, 13))
                            iSDR.Item("Discount") = CStr(flxSales.Item(x, 36))
                            iSDR.Item("COGS") = CStr(flxSales.Item(x, 48))

                            iSDT.Rows.Add(iSDR)
                        End If
                    Next
                    Dim blnMultiCurrency As Boolean = False
                    Dim decExchRate As Decimal = 1
                    If mSystemVariables.PL_MulticurrencyEnabled And StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                        blnMultiCurrency = True
                        decExchRate = nudExchange.Value
                    End If
                    formPaymentPlan = New frmPaymentPlan
                    If TransactionType = SalesType.Quote Then formPaymentPlan.blnSalesQuote = True
                    formPaymentPlan.LoadTheForm(iSDT, formPaymentPlanDeposit, nudTotal.Value, blnMultiCurrency,
                                                strCustCurrencyCode, decExchRate)

                    formPaymentPlan.SetTermParameters(intISPeriod, intDateStatCalc)
                    formPaymentPlan.SetCategoryParameters(decISDefDep, decISDefIns, decISDefFinChrge,
                                                          strInstallSaleTaxCode)
                    'This is for creating(or loading)the report variables or sending parameters to report
                    formPaymentPlan.SetReportParameters(txtCustomerInfo.Text, txtShipTo.Text, txtDocNumber.Text,
                                                        CStr(dtpDocDate.Value), txtReference.Text, txtCustNumber.Text,
                                                        txtVATNo.Text,
                                                        cboSalesPerson.Text)
                    ' OK sets the due date and the contract value and adds the finance charge as a
                    ' service line dated at the session date. Cancel or an error skips posting
                    ' through exitDC, which still runs the cleanup.
                    If formPaymentPlan.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                        'Set due date to first installment date, accept changes
                        dtpDueDate.Value = CDate(formPaymentPlan.Get_firstInstallmentDate())
                        ISSaleValue = CDec(formPaymentPlan.TotalContractVal())

                        lngRow = WriteISFinChrgeEntry(strFinChargeService, CDec(formPaymentPlan.FinanceCharge()),
                                                      mSysVariables.dteSessionDate)

                    Else
                        GoTo exitDC
                    End If
                Catch err As Exception
                    mSystemVariables.ErrorDialog.Show(err, Me, False)
                    GoTo exitDC

                Finally
                    ' The plan form is disposed however the dialog ended.
                    formPaymentPlan.Dispose()
                End Try

            End If
        End If

        If Not blnSkipRequiredFields Then
            ' The zero-price warning is the last prompt before posting. Declining it leaves
            ' through get_out without clearing the token.
            If blnZeroS Then
                If MessageBox.Show("Warning: Some Items on this Document have a Zero Selling Price." & ControlChars.NewLine _
                                & ControlChars.NewLine _
                                & mSystemVariables.PL_MessageDisplay, Application.ProductName _
                                , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Else
                    GoTo get_out
                End If
            End If
        End If
        Select Case TransactionType
            Case SalesType.Invoice
                Try
                    Dim blnCashbookIntegration As Boolean = False
                    Dim strIPAddress As String = ""
                    Dim IntPortNumber As Integer = 0
                    ' Cashbook integration is looked up by tender name only for positive invoices.
                    ' The address and port are passed to frmCashBank, and posting goes ahead only
                    ' if its payment box ends up ticked.
                    If TransactionType = SalesType.Invoice And nudTotal.Value > 0 Then
                        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                        Dim cmdcashbookintegration As SqlCommand = New SqlCommand("SELECT bitCashbookIntegration, strIPAddress, intPortNum FROM tblTenderTypes WHERE strName = @SQstrName", cn)
                        cmdcashbookintegration.Parameters.AddWithValue("@SQstrName", cboPayment.Text)
                        Dim dataReader As SqlDataReader = cmdcashbookintegration.ExecuteReader()
                        Using (dataReader)
                            If dataReader.HasRows Then
                                dataReader.Read()
                                blnCashbookIntegration = CBool(dataReader(0))
                                strIPAddress = CStr(dataReader(1))

                                IntPortNumber = CInt(dataReader(2))
                            End If
                            dataReader.Close()
                        End Using
                    End If
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                    Dim cmdlaybyorder As SqlCommand = New SqlCommand("SELECT bitIsLayby FROM tblOrderDoc WHERE strOrdDocID =  @SQstrOrdDocID", cn)
                    cmdlaybyorder.Parameters.AddWithValue("@SQstrOrdDocID", strExistingSoNumber)

                    If CBool(cmdlaybyorder.ExecuteScalar) Then
                    End If

                    'Check if Cash Integration is enabled or not. 
                    'This logic will call the frmcashBank to connect with the cash register
                    If blnCashbookIntegration Then
                        Dim cr As Decimal
                        cr = nudTotal.Value
                        Dim chkubnk As New frmCashBank(cr, strIPAddress, IntPortNumber) With {.StartPosition = FormStartPosition.CenterScreen}
                        chkubnk.ShowDialog()
                        If chkubnk.chkPayment.Checked Then
                            ' ERPSendInvoiceData must return True before posting. blnConvertingDA
                            ' and blnConvertingReq then pick the posting routine.
                            If ERPSendInvoiceData() Then
                                If blnConvertingDA Then
                                    ProcessInvoiceConvert()

                                ElseIf blnConvertingReq Then
                                    ProcessInvoiceConvertReq()

                                Else
                                    ProcessInvoice("")

                                End If
                                ' A posted invoice is reloaded from its number. An unposted
                                ' instalment sale drops its finance-charge row, so a retry does
                                ' not add it twice.
                                If blnPosted Then
                                    LoadInv(txtDocNumber.Text)
                                Else
                                    If blnIsISTerm Then
                                        If lngRow > 0 Then flxSales.Rows.Remove(lngRow)
                                        GoTo get_out
                                    End If
                                End If
                            End If

                        End If
                    Else
                        If ERPSendInvoiceData() Then
                            If blnConvertingDA Then
                                ProcessInvoiceConvert()

                            ElseIf blnConvertingReq Then
                                ProcessInvoiceConvertReq()

                            Else
                                ProcessInvoice("")

                            End If
                            If blnPosted Then
                                LoadInv(txtDocNumber.Text)
                            Else
                                If blnIsISTerm Then
                                    If lngRow > 0 Then flxSales.Rows.Remove(lngRow)
                                    GoTo get_out
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                End Try

            Case SalesType.SalesOrder
                ' ProcessDocument's result picks the follow-up: False offers to auto-issue pick
                ' tickets and prints them when that is set, while True closes the form.
                If Not ProcessDocument("") Then
                    If mSystemVariables.PL_AutoIssuePT AndAlso MessageBox.Show("Auto-Issue Pick Tickets Now", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        AutoIssuePT(sender, e)
                        If mSystemVariables.PL_AutoPrintPT Then
                            AutoPrintPT(sender, e)
                        End If


                    End If

                Else
                    Me.Cursor = Cursors.Default
                    Me.Close()
                End If
            Case SalesType.Quote
                ProcessDocument("")
            Case SalesType.CreditRequest
                ' Only credit requests pass strCurrentDocNumber on. A repair also saves through
                ' SaveSO.
                ProcessDocument(strCurrentDocNumber)
                If chkRepair.Checked Then
                    SaveSO() 'save repair data 
                Else
                End If

            Case SalesType.CreditNote
                Dim blnCashbookIntegration As Boolean = False
                Dim strIPAddress As String = ""
                Dim IntPortNumber As Integer = 0

                If TransactionType = SalesType.Invoice And nudTotal.Value > 0 Then
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                    Dim cmdcashbookintegration As SqlCommand = New SqlCommand("select * from tblTenderTypes where strName =@strName", cn)
                    cmdcashbookintegration.Parameters.AddWithValue("@strName", cboPayment.Text)
                    Dim dataReader As SqlDataReader = cmdcashbookintegration.ExecuteReader()
                    Using (dataReader)
                        If dataReader.HasRows Then
                            dataReader.Read()
                            blnCashbookIntegration = CBool(dataReader("bitCashbookIntegration"))
                            strIPAddress = CStr(dataReader("strIPAddress"))
                            IntPortNumber = CInt(dataReader("intPortNum"))
                        End If
                        dataReader.Close()
                    End Using
                End If
                If blnCashbookIntegration Then
                    Dim cr As Decimal
                    cr = nudTotal.Value

                    Dim chkubnk As New frmCashBank(cr, strIPAddress, IntPortNumber) With {.StartPosition = FormStartPosition.CenterScreen}
                    chkubnk.ShowDialog()
                    If chkubnk.chkPayment.Checked Then
                        If blnAdjustingInv Then
                            AdjustSerialNumbersIfRequired()
                        Else
                            If (Not blnIsCreditNoteFromInvoice AndAlso Not blnCreditRequestConvert) OrElse (Not blnIsCreditNoteFromInvoice AndAlso blnCreditRequestConvert) Then
                                UpdateSerialNumbersIfRequired()
                            End If
                        End If

                        If blnConvertingDA Then
                            ProcessInvoiceConvert()

                        ElseIf blnConvertingReq Then
                            ProcessInvoiceConvertReq()

                        Else
                            ProcessInvoice(strCurrentDocNumber)

                        End If
                        If blnPosted Then
                            LoadInv(txtDocNumber.Text)
                        Else
                            If blnIsISTerm Then
                                If lngRow > 0 Then flxSales.Rows.Remove(lngRow)
                                GoTo get_out
                            End If
                        End If
                    End If
                Else
                    ' Adjusted credit notes adjust their serial numbers. Otherwise serials are
                    ' updated unless the note came from an invoice, which is all the combined
                    ' condition reduces to.
                    If blnAdjustingInv Then
                        AdjustSerialNumbersIfRequired()
                    Else
                        If (Not blnIsCreditNoteFromInvoice AndAlso Not blnCreditRequestConvert) OrElse (Not blnIsCreditNoteFromInvoice AndAlso blnCreditRequestConvert) Then
                            UpdateSerialNumbersIfRequired()
                        End If
                    End If

                    If blnConvertingDA Then
                        ProcessInvoiceConvert()

                    ElseIf blnConvertingReq Then
                        ProcessInvoiceConvertReq()

                    Else
                        ProcessInvoice(strCurrentDocNumber)

                    End If
                    If blnPosted Then
                        LoadInv(txtDocNumber.Text)
                    Else
                        If blnIsISTerm Then
                            If lngRow > 0 Then flxSales.Rows.Remove(lngRow)
                            GoTo get_out
                        End If
                    End If


                End If
            Case Else
                MessageBox.Show("Transaction type could not be determined. This is a serious error.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select

        If blnTaxCodeChanged Then
            blnTaxCodeChanged = False
        End If

        ' Clears the queued SQL after posting, whatever the Select did.
        JSqlCommand.ClearSQLS()

        'Sales pay-via is not set on Credit Request transactions since there is no cboPayment displayed
        If TransactionType <> SalesType.CreditRequest Then
            ' Remembers the chosen tender as the user's default. Credit requests have no tender
            ' control, so they leave it unchanged.
            mSysVariables.PL_UserSettings.SalesPayVia = cboPayment.Text
        End If

        Try
            'Approvals Links section
            If TransactionType = SalesType.CreditRequest Then
                ' When the chosen approver group has exactly one member and that member is the
                ' current user, the request is approved at once. Otherwise its cleared bit is
                ' turned off and it is queued as pending for the group.
                If PalladiumVars.PL_IsCreditNoteApprovalsActivated Then
                    Dim strinsertquery As String = "SELECT * from tblApprovalsDocLimit WHERE intApproverGroupId = @SqlGRoupId"
                    Dim insertcommand As SqlCommand = New SqlCommand(strinsertquery, mSystemVariables.cn)
                    insertcommand.Parameters.AddWithValue("@SqlGRoupId", Me.cboApprovers.SelectedValue)
                    Dim sda As SqlDataAdapter = New SqlDataAdapter(insertcommand)
                    Using (sda)
                        Dim dtap As DataTable = New DataTable()
                        Using (dtap)
                            sda.Fill(dtap)
                            If dtap.Rows.Count <> 0 AndAlso dtap.Rows.Count = 1 AndAlso mSystemVariables.PL_oCurrentUser.UserName = dtap.Rows(0).Item("strUserName") Then
                                InsertOrUpdateApprovers(txtDocNumber.Text.Trim(), 1, False, blnAdjusting)
                                ButtonApproveClicked(txtDocNumber.Text)
                            Else
                                Dim obj As ClPODocsForPOApproval = New ClPODocsForPOApproval()
                                obj.TurnBitClearedOffCN(txtDocNumber.Text)
                                InsertOrUpdateApprovers(txtDocNumber.Text.Trim(), 0, True, blnAdjusting)
                            End If

                            ' Refreshes the approver grid and selects its last row's group in the
                            ' combo. Errors in that selection are ignored.
                            SetApproversGridData(txtDocNumber.Text)
                            Try
                                If flxApprovers IsNot Nothing AndAlso flxApprovers.Rows.Count > 1 Then
                                    cboApprovers.SelectedIndex = cboApprovers.FindStringExact(CStr(flxApprovers.Item(flxApprovers.Rows.Count - 1, "strGroupName")))
                                End If
                            Catch ex As Exception
                            End Try
                        End Using
                    End Using
                End If
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
        End Try

exitDC:
230:
        ' Cleanup for posted records and for the payment-plan exit: the token is cleared,
        ' InteropHelper's settings are cleared, JobDone is raised, and the CRM document details
        ' are updated.
        btnRecord.Tag = ""
        InteropHelper.ClearInvSettings()

        JobDone = True

        UpdateCRMDocumentDetails()

        'Check if CRM credentials are set then update the Document details

get_out:
        ' Restores the default cursor set at entry.
        Cursor = Cursors.Default
    End Sub

#End Region

End Class
End Namespace
