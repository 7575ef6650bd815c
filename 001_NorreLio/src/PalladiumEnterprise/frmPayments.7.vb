' Converts a saved vendor payment approval into a locked, read-only payment on this form, and
' handles the follow-up actions: adjusting a posted payment, withholding tax, exchange rates and
' attached files. The convert handler reads the approval header, then fills the grid with the
' approval's unpaid lines joined to the vendor's open transactions. It then reads the vendor's and
' bank account's currencies and locks the controls. Picking a withholding code loads its rate into
' nudWithholdTax, whose change handler works out the withheld amount and calls CalcIT. The shared
' flag blnLoading stops the withholding handlers from recalculating while a load runs, and each
' handler opens the shared connection cn itself and closes it again.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Extensions
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPayments
    Inherits System.Windows.Forms.Form

    Private Sub btnConvert_Click(sender As System.Object, e As System.EventArgs) Handles btnConvert.Click, mnuConvert.Click

        ' Conversion goes on only when ClearForm(False) returns True; otherwise the form is left
        ' exactly as it was.
        If ClearForm(False) = False Then Exit Sub

        ' The picker opens with the dates remembered from the last conversion, and blnShowAll is
        ' False.
        Dim frmPicker = New frmPaymentApprovalPicker
        frmPicker.blnShowAll = False
        frmPicker.dtePickerStartDate = Me.dtePickerStartDate
        frmPicker.dtePickerEndDate = Me.dtePickerEndDate
        ' The picker's dates are copied back even on cancel, so the next opening shows the range
        ' the user last chose.
        If frmPicker.ShowDialog(Me) <> DialogResult.OK Then
            'show dates from last time we were here
            dtePickerStartDate = frmPicker.dtpStart.Value
            dtePickerEndDate = frmPicker.dtpEnd.Value
            Exit Sub
        End If

        'successfully closed payment picker
        dtePickerStartDate = frmPicker.dtpStart.Value
        dtePickerEndDate = frmPicker.dtpEnd.Value
        ' This approval ID is the key for both the header query and the line query below.
        lngPaymentApprovalIDLoaded = frmPicker.lngPickedVendPaymentApprovalID

        ' Setting the count to 1 removes every data row and keeps only the first row, so each
        ' conversion starts from an empty grid.
        flxPayments.Rows.Count = 1
        ' This first value comes from the approval header. It is replaced later by the comparison
        ' of the vendor's currency with the home currency.
        Dim blnForeign As Boolean = False 'start as false
        ' The style is applied further down only to rows whose transaction type is 2.
        Dim fstDeposits As CellStyle = flxPayments.Styles.Add("Deposits")
        fstDeposits.Font = New Font(Me.Font, FontStyle.Regular)
        fstDeposits.ForeColor = Color.Red 'deposits are RED now
        ' While this is True, the withholding ValueChanged handlers exit at once, so setting their
        ' controls here does not trigger recalculation; the Finally block resets it.
        blnLoading = True
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim strTaxName As String = ""

            ' SELECT * is read by column position below, so the ordinals (0, 4, 6, 8, 10, 11, 13
            ' to 17) depend on the table's column order.
            Dim sqlPayApproval As New SqlCommand("SELECT * FROM tblVendPayApproval WHERE lngVendPayApprovalID = @SQPayApprovalID", cn)
            sqlPayApproval.Parameters.AddWithValue("@SQPayApprovalID", lngPaymentApprovalIDLoaded)
            Using drPayApproval As SqlDataReader = sqlPayApproval.ExecuteReader
                ' With no approval row, the header controls keep their current values, blnForeign
                ' stays False and strTaxName stays empty.
                If drPayApproval.HasRows Then
                    drPayApproval.Read()

                    ' The vendor key read here is the parameter for the line, vendor and exemption
                    ' queries.
                    txtVendNumber.Text = drPayApproval(4) 'vendor name
                    nudExchange.Value = CDec(drPayApproval(8))

                    ' This flag picks column 10 or 11 for the prepayment and column 15 or 16 for
                    ' the withheld amount. False means home currency; True means foreign.
                    blnForeign = CBool(drPayApproval(6)) 'foreign transaction - otherwise false
                    If blnForeign = False Then
                        'home currency
                        nudPrePayment.Value = CDec(drPayApproval(10))
                    Else
                        'foreign currency
                        nudPrePayment.Value = CDec(drPayApproval(11))
                    End If

                    ' The deposit ID is recorded only when there is a prepayment, and it is the
                    ' approval's own ID from column 0.
                    If nudPrePayment.Value <> 0 Then
                        lngPaymentApprovalDepositIDLoaded = CLng(drPayApproval(0))
                    End If

                    ' Any failure reading the tax name is swallowed, which leaves strTaxName
                    ' empty, so no withholding code is selected below.
                    If drPayApproval.IsDBNull(13) = False Then
                        Try
                            strTaxName = drPayApproval(13)
                        Catch
                            'nothing
                        End Try
                    End If
                    ' The rate is set while blnLoading is True, so nudWithholdTax_ValueChanged
                    ' does not recompute the amount that is read next.
                    nudWithholdTax.Value = CDec(drPayApproval(14))

                    If blnForeign = False Then
                        'home currency
                        nudWithholdTaxAmt.Value = CDec(drPayApproval(15))
                    Else
                        'foreign currency
                        nudWithholdTaxAmt.Value = CDec(drPayApproval(16))
                    End If

                    ' After this header, selecting the withholding code fires
                    ' cboWTTaxCode_SelectedIndexChanged when the index changes. That handler
                    ' replaces the rate with the one from tblTaxCodeExt, or with 0 if the code is
                    ' not found.
                    txtComment.Text = drPayApproval(17)
                End If 'approval saved
            End Using

            'set with holding amount
            If strTaxName.Length > 0 Then
                'find tax name in index (will be same in both items collections)
                cboWTTaxCode.SelectedIndex = cboWTTaxCodeHidden.FindStringExact(strTaxName)
            End If

            ' The result ordinals used below are: 4 and 5, the invoice amount in home and foreign
            ' currency; 6 and 7, the summed detail amounts; 13 and 14, the approved amounts; 15,
            ' the approval line ID; 16 and 17, the discount taken; 18 and 19, VAT, forced to 0
            ' when no invoice document matches. Only unpaid approval lines, unreversed details and
            ' unsettled transactions of this vendor are returned, ordered by type and then number.
            Dim sqlVendTrans As New SqlCommand("SELECT tblVendTrans.strInvDepNumber, " & _
                                               "tblVendTrans.strInvPDocID, " & _
                                               "tblVendTrans.dteJournalDate, " & _
                                               "tblVendTrans.strPoNumber, " & _
                                               "tblVendTrans.decInvAmount, " & _
                                               "tblVendTrans.decInvAmountF, " & _
                                               "SUM(tblVendTransDT.decAmount), " & _
                                               "SUM(tblVendTransDT.decAmountF), " & _
                                               "tblVendTrans.intTransType, " & _
                                               "tblVendTrans.decDiscAvail, " & _
                                               "tblVendTrans.decDiscAvailF, " & _
                                               "tblVendTrans.dteDiscExpires, " & _
                                               "tblVendTrans.lngVendTrID, " & _
                                               "tblVendPayApprovalDT.decAmount, " & _
                                               "tblVendPayApprovalDT.decAmountF, " & _
                                               "tblVendPayApprovalDT.lngVendPayApprovalLineID, " & _
                                               "tblVendPayApprovalDT.decDiscount, " & _
                                               "tblVendPayApprovalDT.decDiscountF, " & _
                                               "ISNULL(tblInvoiceDocP.decVAT,0) AS decVAT, " & _
                                               "ISNULL(tblInvoiceDocP.decVATF,0) AS decVATF " & _
                                               "FROM tblVendTrans " & _
                                               "INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " & _
                                               "INNER JOIN tblVendPayApprovalDT ON tblVendPayApprovalDT.lngID = tblVendTransDT.lngID AND tblVendPayApprovalDT.lngVendPayApprovalID = @SQlngVendPayApprovalID AND tblVendPayApprovalDT.bitPaid = 0 " & _
                                               "LEFT JOIN tblInvoiceDocP ON tblVendTrans.strInvPDocID = tblInvoiceDocP.strInvPDocID " & _
                                               "WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0 AND tblVendTrans.bitSettled = 0 " & _
                                               "GROUP BY tblVendTrans.lngVendTrID, tblVendTrans.strInvDepNumber, tblVendTrans.dteJournalDate, tblVendTrans.strInvPDocID, tblVendTrans.strPoNumber, tblVendTrans.decInvAmount, tblVendTrans.decInvAmountF, tblVendTrans.intTransType, tblVendTrans.decDiscAvail, tblVendTrans.decDiscAvailF, tblVendTrans.dteDiscExpires, tblVendPayApprovalDT.decAmount, tblVendPayApprovalDT.decAmountF, tblVendPayApprovalDT.lngVendPayApprovalLineID, tblVendPayApprovalDT.decDiscount, tblVendPayApprovalDT.decDiscountF, tblInvoiceDocP.decVAT, tblInvoiceDocP.decVATF " & _
                                               "ORDER BY tblVendTrans.intTransType,tblVendTrans.strInvDepNumber", cn)
            ' The vendor key comes from the approval header read above.
            sqlVendTrans.Parameters.AddWithValue("@SQVendor", txtVendNumber.Text)
            sqlVendTrans.Parameters.AddWithValue("@SQlngVendPayApprovalID", lngPaymentApprovalIDLoaded)
            Using drOpenIT = sqlVendTrans.ExecuteReader
                While drOpenIT.Read
                    ' Each result row becomes one new grid row, which r refers to while its cells
                    ' are filled.
                    Dim r As Row = flxPayments.Rows.Add

                    r(0) = CStr(drOpenIT(0)) 'invoice/invoice/deposit number
                    If drOpenIT.IsDBNull(1) = False Then
                        r(1) = CStr(drOpenIT(1)) 'inv doc id
                    Else
                        r(1) = ""
                    End If
                    r(2) = CDate(drOpenIT(2)) 'journal date
                    r(3) = CStr(drOpenIT(3)) 'reference
                    If blnForeign = False Then
                        ' This is the invoice amount less VAT. For example, an invoice of 1150
                        ' with VAT of 150 gives 1000.
                        r(4) = CDec(drOpenIT(4)) - CDec(drOpenIT(18)) 'amount outstanding on open item - VAT
                        r(5) = CDec(drOpenIT(4)) 'amount outstanding on open item - home
                        r(14) = 0D
                        ' The net amount is pro-rated by the share of the invoice in the summed
                        ' details. With 1000 net, 575 detail and a 1150 invoice, the result is
                        ' 1000 × 575/1150 = 500.
                        r(6) = (CDec(drOpenIT(4)) - CDec(drOpenIT(18))) * (CDec(drOpenIT(6)) / CDec(drOpenIT(4))) 'payining on transacton
                        r(7) = CDec(drOpenIT(6)) 'paying on transaction foreign
                        ' The withheld amount is the rate percentage of the pro-rated net. At a 10
                        ' rate on 500 net, this is 0.10 × 500 = 50.
                        r(8) = nudWithholdTax.Value / 100 * ((CDec(drOpenIT(4)) - CDec(drOpenIT(18))) * (CDec(drOpenIT(6)) / CDec(drOpenIT(4)))) 'wt withheld
                        r(15) = 0D
                    Else
                        ' The foreign branch uses the same formulas on the foreign columns 5, 7
                        ' and 19. The home values are kept in the hidden cells 14 and 15.
                        r(4) = CDec(drOpenIT(5)) - CDec(drOpenIT(19)) 'amount outstanding on open item - VAT
                        r(5) = CDec(drOpenIT(5)) 'amount outstanding on open item - foreign
                        ' This home invoice amount is kept so that withholding can be calculated
                        ' in home currency.
                        r(14) = CDec(drOpenIT(4)) 'home amount outstanding (for wt calculation)
                        r(6) = (CDec(drOpenIT(5)) - CDec(drOpenIT(19))) * (CDec(drOpenIT(7)) / CDec(drOpenIT(5))) 'payining on transacton
                        r(7) = CDec(drOpenIT(7)) 'paying on transaction foreign
                        r(8) = nudWithholdTax.Value / 100 * ((CDec(drOpenIT(5)) - CDec(drOpenIT(19))) * (CDec(drOpenIT(7)) / CDec(drOpenIT(5)))) 'wt withheld
                        ' This is the home-currency detail sum, kept beside the foreign one in
                        ' cell 7.
                        r(15) = CDec(drOpenIT(6)) 'hidden home paying amount (for payment doc wt calcualtion)
                    End If
                    ' Type 2 rows get the red deposit style below.
                    r(13) = CInt(drOpenIT(8)) 'type

                    If blnForeign = False Then
                        ' A discount is offered only when its expiry date is on or after the
                        ' document date. For example, expiring on the 10th with a document dated
                        ' the 11th gives 0.
                        If CDate(drOpenIT(11)) >= dtpDocDate.Value Then
                            r(9) = CDec(drOpenIT(9)) 'disocunt available (if any)
                            r(16) = 0D
                        Else
                            r(9) = 0D 'no discount available
                            r(16) = 0D
                        End If
                    Else
                        ' Foreign rows keep the foreign discount in cell 9 and the home discount
                        ' in cell 16. Home rows always leave cell 16 at 0.
                        If CDate(drOpenIT(11)) >= dtpDocDate.Value Then
                            r(9) = CDec(drOpenIT(10)) 'disocunt available (if any)
                            r(16) = CDec(drOpenIT(9)) 'disocunt available (if any) - home
                        Else
                            r(9) = 0D 'no discount available
                            r(16) = 0D
                        End If
                    End If

                    ' The transaction ID links the grid row back to tblVendTrans.
                    r(12) = CLng(drOpenIT(12)) 'vendtrid
                    r(17) = 0D 'deprecated
                    r(18) = 0D 'deprecated
                    r(19) = 0D 'gets set in the auto select routine

                    'approved amounts
                    If blnForeign = False Then
                        ' The discount taken and the approved amount come from the approval line,
                        ' not from the open transaction.
                        r(10) = CDec(drOpenIT(16)) 'discount taken
                        r(11) = CDec(drOpenIT(13)) 'approved amount
                    Else
                        r(10) = CDec(drOpenIT(17)) 'discount taken
                        r(11) = CDec(drOpenIT(14)) 'approved amount
                    End If

                    If CInt(drOpenIT(8)) = 2 Then
                        r.Style = fstDeposits
                    End If

                    ' UserData holds the approval line ID only when it is positive; otherwise it
                    ' is left unset.
                    If CInt(drOpenIT(15)) > 0 Then
                        r.UserData = CInt(drOpenIT(15))
                    End If

                    ' The after-edit logic runs for column 8 of the row just added, as if that
                    ' cell had been edited. The sender passed is Nothing.
                    Dim re = New RowColEventArgs(flxPayments.Rows.Count - 1, 8) 'only payment line
                    Call flxPayments_AfterEdit(Nothing, re)
                End While
                drOpenIT.Close()
            End Using

            ' Currency, withholding flag and description are read for the vendor named on the
            ' approval.
            Dim sqlVend As New SqlCommand("SELECT strCurrency, bitWithholdTax, strWithholdTaxCode, strVendDesc FROM tblVendors WHERE strVendName = @SQVendName", cn)
            sqlVend.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text)
            Using drVend As SqlDataReader = sqlVend.ExecuteReader
                If drVend.HasRows Then
                    drVend.Read()
                    ' strVendCurrencyCode feeds the foreign-currency test below and the
                    ' exchange-rate handler.
                    strVendCurrencyCode = drVend(0)
                    blnWithHoldTaxVendor = CBool(drVend(1))
                    If drVend.IsDBNull(2) = False Then
                        Dim strTaxCode As String = CStr(drVend(2))
                    End If
                    txtVendName.Text = drVend(3)
                End If
                drVend.Close()
            End Using

            cboWTTaxCode.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxVendor

            'check to see if foreign currency
            If StrComp(strVendCurrencyCode, PL_HomeCurrencyCode) <> 0 And PL_MulticurrencyEnabled = True Then
                ' The vendor is treated as foreign only when its currency differs from the home
                ' currency and multicurrency is enabled; this replaces the value read from the
                ' approval.
                blnForeign = True
                lblExchange.Visible = True
                lblExchange.Text = String.Format("{0} Exchange:", strVendCurrencyCode)
                nudExchange.Visible = True
                cmdExchange.Visible = True
                'change to foreign currency
                lblTotalAmt.Text = "Total (" & strVendCurrencyCode & "):"
                ' LoadExchangeRate sets the exchange rate together with its minimum and maximum,
                ' which may replace the rate read from the approval header.
                LoadExchangeRate() 'set exchange, min max sent to NUD
            Else
                blnForeign = False
                lblExchange.Visible = False
                nudExchange.Visible = False
                cmdExchange.Visible = False
                lblTotalAmt.Text = "Total:"
                ' Setting the rate to 1 fires nudExchange_ValueChanged if the value changes, which
                ' recomputes the bank amount.
                nudExchange.Value = 1
            End If

            'check to see if bank GL foreign currency
            Dim sqlAcctCurError As New SqlCommand("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQintGLNumber", cn)
            ' ExecuteScalar returns Nothing when no account matches, and CStr turns that into an
            ' empty string. That empty string differs from the home currency, so the bank exchange
            ' controls appear when multicurrency is on.
            sqlAcctCurError.Parameters.AddWithValue("@SQintGLNumber", mSysFunctions.GetAccountNumber(txtAcct1.Text))
            'bank - seperate currency
            strBankCurrencyCode = CStr(sqlAcctCurError.ExecuteScalar)

            ' The bank exchange controls follow the same rule as the vendor's: a currency other
            ' than the home one, with multicurrency enabled.
            If StrComp(strBankCurrencyCode, PL_HomeCurrencyCode) <> 0 And PL_MulticurrencyEnabled = True Then
                lblBankExchange.Visible = True
                lblBankExchange.Text = String.Format("{0} Exchange:", strBankCurrencyCode)
                nudBankExchange.Visible = True
                cmdBankExchange.Visible = True
            Else
                lblBankExchange.Visible = False
                nudBankExchange.Visible = False
                cmdBankExchange.Visible = False
                nudBankExchange.Value = 1
            End If

            ' When the vendor and bank currencies match, the bank amount simply mirrors the
            ' payment amount.
            If String.Compare(strVendCurrencyCode, strBankCurrencyCode) = 0 Then
                nudBankAmount.Enabled = False
                nudBankAmount.Value = nudPayAmt.Value 'get the same value
            Else
                nudBankAmount.Enabled = True
            End If

            ' A converted approval is shown read-only. The bank amount is disabled here even when
            ' the check above enabled it.
            nudBankExchange.Enabled = False
            cmdBankExchange.Enabled = False
            nudBankAmount.Enabled = False
            cmdVendLookup.Enabled = False
            txtComment.ReadOnly = True
            flxPayments.AllowEditing = False
            lblPayUnmatch.Visible = False
            lblPayAmt.Visible = False
            nudPayUnmatched.Visible = False
            nudPayAmt.Visible = False
            cmdAuto.Visible = False
            cmdAutoAll.Visible = False
            nudPayAmt.ReadOnly = True
            nudPayAmt.Increment = 0
            nudPrePayment.ReadOnly = True
            nudPrePayment.Increment = 0

            ' The withholding code and its change button are disabled last, whatever the vendor's
            ' withholding settings are.
            cboWTTaxCode.Enabled = False
            cmdChangeWT.Enabled = False

        Catch ex As Exception
            ' On any failure, the error is shown and ClearForm(True) resets the form, dropping the
            ' partly loaded rows.
            ErrorDialog.Show(ex, Me)
            Call ClearForm(True)
        Finally
            ' blnLoading is reset before CalcIT so that the totals recalculate from the loaded
            ' grid, and this happens on failure too.
            blnLoading = False
            Call CalcIT()

            Try
                ' Errors while closing are ignored, so a close failure cannot hide an earlier
                ' error.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
                'nothing here
            End Try

        End Try


    End Sub

    ''' <summary>
    ''' Reopens a posted payment for editing after two checks: its prepayment must not be used by
    ''' another payment, and it must not come from an invoice payment.
    ''' </summary>
    Private Sub btnAdjust_Click(sender As Object, e As EventArgs) Handles btnAdjust.Click, mnuEditAdjust.Click

        'check for valid data
        If lngPayIDLoaded = 0 Then Exit Sub
        ' Only a loaded payment that is posted can be adjusted.
        If blnPosted = False Then Exit Sub

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            'check to see if the amount has been allocated
            If nudPrePayment.Value <> 0 Then
                ' The query finds the journal of another unreversed payment that shares a vendor
                ' transaction with this payment's unreversed type 1 details. Only the first match
                ' is reported.
                Dim sqlAlloc As New SqlCommand("SELECT lngJourID " & _
                                               "FROM tblVendPay " & _
                                               "WHERE lngVendPayID IN " & _
                                               "(SELECT lngVendPayID FROM tblVendTransDT " & _
                                               "WHERE lngVendPayID <> @SQPayID AND lngVendTrID IN " & _
                                               "(SELECT lngVendTrID FROM tblVendTransDT WHERE lngVendPayID = @SQPayID AND bitReversed = 0 AND intTransType = 1) " & _
                                               " AND bitReversed = 0) " & _
                                               "AND bitReversed = 0 AND bitReversal = 0", cn)
                sqlAlloc.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
                Using drAlloc As SqlDataReader = sqlAlloc.ExecuteReader
                    If drAlloc.HasRows Then
                        drAlloc.Read()
                        Dim lngJournalNo As Long = CLng(drAlloc(0))
                        Throw New InvalidUserOperationException("This transaction contains prepayment amounts that have been allocated on other payment transactions. Please reverse all payment documents attached to this prepayment and then reverse the transaction. Journal Number: " & lngJournalNo)
                    End If
                    drAlloc.Close()
                End Using
            End If

            'check that this transaction is NOT from an invoice
            Dim sqlFromInvPayt As New SqlCommand("SELECT bitFromInvPaymt FROM tblVendPay WHERE lngVendPayID = @SQPayID", cn)
            sqlFromInvPayt.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
            ' If no payment row is found, ExecuteScalar gives Nothing, and CBool turns that into
            ' False, so the check passes.
            Dim bitFromInvPay As Boolean = CBool(sqlFromInvPayt.ExecuteScalar)
            If bitFromInvPay = True Then
                Throw New InvalidUserOperationException("This transaction originated from an invoice payment and therefore cannot be reversed using payments. Please go to the original invoice document and adjust the invoice to an on account payment method to reverse this payment.")
            End If

            ' blnAdjusting is set only after both checks pass. A thrown check jumps to the Catch
            ' block and leaves the form locked.
            blnAdjusting = True

            'Unlock fields to be editable
            Call UnlockDownAfterAdjust()

            ' The three amounts are cleared so that the user can enter them again.
            nudPayAmt.Value = 0
            nudPayUnmatched.Value = 0
            nudBankAmount.Value = 0

        Catch ex As Exception
            ' The message of InvalidUserOperationException, including any journal number, reaches
            ' the user here.
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
                'nothing here
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Undoes the locking done on conversion or posting. It marks the payment unposted, makes the
    ''' entry controls editable, hides nothing and shows the auto-match buttons. Adjust and Reverse
    ''' are disabled and Record is enabled.
    ''' </summary>
    Private Sub UnlockDownAfterAdjust()
        blnPosted = False
        nudExchange.Enabled = True
        cmdExchange.Enabled = True
        cmdVendLookup.Enabled = True
        cmdFind1.Enabled = True
        dtpDocDate.Enabled = True
        cboPaidBy.Enabled = True
        txtReference.ReadOnly = False
        txtComment.ReadOnly = False
        flxPayments.AllowEditing = True
        lblPayUnmatch.Visible = True
        lblPayAmt.Visible = True
        lblDiscAmt.Visible = True
        nudPayUnmatched.Visible = True
        nudPayAmt.Visible = True
        nudDiscMatched.Visible = True
        cmdAuto.Visible = True
        cmdAutoAll.Visible = True
        btnAdjust.Enabled = False
        btnReverse.Enabled = False
        btnRecord.Enabled = True
        nudDiscMatched.ReadOnly = False
        nudDiscMatched.Increment = 0
        nudPayAmt.ReadOnly = False
        nudPayAmt.Increment = 0
        nudPrePayment.ReadOnly = False
        nudPrePayment.Increment = 0
        lblPayAmt.Visible = True
        nudPayAmt.Visible = True
        lblPayUnmatch.Visible = True
        nudPayUnmatched.Visible = True
        nudBankAmount.Enabled = True
        nudBankExchange.Enabled = True
    End Sub

    Private Sub btnAdjust_EnabledChanged(sender As Object, e As EventArgs) Handles btnAdjust.EnabledChanged
        ' This keeps the menu item's enabled state in step with the button.
        mnuEditAdjust.Enabled = btnAdjust.Enabled
    End Sub

    ''' <summary>
    ''' Works out the withheld amount from the selected code and the payment amount, then pushes it
    ''' into nudWithholdTaxAmt and recalculates.
    ''' </summary>
    Private Sub nudWithholdTax_ValueChanged(sender As Object, e As EventArgs) Handles nudWithholdTax.ValueChanged

        If blnLoading = True Then Exit Sub

        Dim decWTAmt As Decimal = 0
        ' blnWasOpen records whether this handler opened the connection, so that a connection
        ' already open in the caller is not closed.
        Dim blnWasOpen As Boolean = False

        Try
            ' Without a selected code, or when tax is not set up, decWTAmt stays 0 and the amount
            ' is set to 0.
            If cboWTTaxCode.SelectedIndex >= 0 And oTaxCodes.TaxNotSetup = False Then

                'connect
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                    blnWasOpen = True
                End If

                ' The hidden combo holds the tax name at the same index as the visible code.
                Dim strTaxName As String = CStr(cboWTTaxCodeHidden.Items(cboWTTaxCode.SelectedIndex))

                'get taxable issues if any
                Dim otxExemptions As New clTaxExemptions
                ' The vendor's withholding exemptions are passed to the tax line so that it can
                ' exclude them.
                Dim sqlTaxExemptions As New SqlCommand("SELECT strTaxName FROM tblVendorExWT WHERE strVendName = @SQVendName", cn)
                sqlTaxExemptions.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text)
                Using drVString As SqlDataReader = sqlTaxExemptions.ExecuteReader
                    While drVString.Read
                        otxExemptions.Add(drVString(0))
                    End While
                End Using

                Dim otxLine As New clTaxLine(oTaxCodes, otxExemptions, Nothing)

                otxLine.InputTaxCode = strTaxName

                ' The tax is based on nudPayment.Value and not on the grid rows.
                otxLine.InputLineAmount = nudPayment.Value

                'set the inclusive amount - mimics what the tax grid does
                For lineitem = 0 To otxLine.Count - 1
                    ' Each detail line is flagged as included before its tax is read.
                    otxLine.DetailLine(lineitem).Included = True
                Next

                'add the lines
                For lineitem = 0 To otxLine.Count - 1
                    'add into existing tax
                    Dim decTempINPUT As Decimal = 0

                    'get tax amount
                    decTempINPUT = otxLine.DetailLine(lineitem).ReturnTaxAmount
                    ' Each detail amount is negated before it is summed, so a detail returning
                    ' -12.50 adds 12.50.
                    decTempINPUT = decTempINPUT * -1

                    decWTAmt += decTempINPUT
                Next lineitem

                'set the return collection
                oTaxLine = otxLine
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            If blnWasOpen Then
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End If
        End Try

        ' This is set even after an error, using whatever was summed. If the value changes,
        ' nudWithholdTaxAmt_ValueChanged also sets blnWTChanged and calls CalcIT.
        nudWithholdTaxAmt.Value = decWTAmt
        Call CalcIT()

    End Sub

    ''' <summary>
    ''' Looks up the rate for the selected code. This handler has no blnLoading guard, so it also
    ''' queries the database during a conversion.
    ''' </summary>
    Private Sub cboWTTaxCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboWTTaxCode.SelectedIndexChanged
        'can only get new tax codes from VendWTW
        Dim decWTRate As Decimal = 0
        Dim blnWasOpen As Boolean = False

        Try
            'connect
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnWasOpen = True
            End If

            Dim strTaxCode As String = ""
            ' With no selection, strTaxCode stays empty and the rate ends up 0.
            If cboWTTaxCode.SelectedIndex >= 0 Then strTaxCode = CStr(cboWTTaxCodeHidden.Items(cboWTTaxCode.SelectedIndex))

            If strTaxCode.Length > 0 Then
                Dim sqlGetTax As New SqlCommand("SELECT decRate FROM tblTaxCodeExt WHERE strTaxCode = @SQstrTaxCode", cn)
                sqlGetTax.Parameters.AddWithValue("@SQstrTaxCode", strTaxCode)
                Using drGetTax As SqlDataReader = sqlGetTax.ExecuteReader
                    If drGetTax.HasRows Then
                        drGetTax.Read()
                        decWTRate = CDec(drGetTax(0))
                    End If
                    drGetTax.Close()
                End Using
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            If blnWasOpen Then
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End If
        End Try

        ' Assigning the rate fires nudWithholdTax_ValueChanged when the value changes, which
        ' recomputes the withheld amount outside a load.
        nudWithholdTax.Value = decWTRate
    End Sub

    ''' <summary>
    ''' Keeps the bank amount consistent with the vendor exchange rate.
    ''' </summary>
    Private Sub nudExchange_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudExchange.ValueChanged


        ' decVendExchange receives the rate converted to a string.
        decVendExchange = CStr(nudExchange.Value)

        'if vendor currency is the same
        If StrComp(strVendCurrencyCode, strBankCurrencyCode) = 0 Then
            'get default from vendor exchange - always a direct quote
            nudBankExchange.Value = nudExchange.Value
        End If
        'calculate the amount of the bank
        nudBankAmount.Value = (nudPayAmt.Value * nudExchange.Value) / nudBankExchange.Value

    End Sub

    Private Sub btnFiles_Click(sender As Object, e As EventArgs) Handles btnFiles.Click
        ' The file browser lists attachments for this AP payment by vendor and by strTempGuid, the
        ' same key used by drag and drop.
        Dim frmChild = New frmFileBrowser
        frmChild.TransactionType = frmFileBrowser.eTransactionTypes.APPayments
        frmChild.VendName = txtVendNumber.Text
        frmChild.TransactionID = strTempGuid
        frmChild.ShowDialog(Me)
    End Sub

    Private Sub Panel_DragDrop(sender As Object, e As DragEventArgs) Handles Panel1.DragDrop, Panel2.DragDrop
        ' Dropped files are filed under strTempGuid; btnFiles is passed along with them.
        Call clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    Private Sub Panel_DragEnter(sender As Object, e As DragEventArgs) Handles Panel1.DragEnter, Panel2.DragEnter
        Call clCommonFunctions.FileDragEnter(sender, e)
    End Sub

    ''' <summary>
    ''' A change to the withheld amount outside a load marks it as changed and recalculates the
    ''' totals.
    ''' </summary>
    Private Sub nudWithholdTaxAmt_ValueChanged(sender As Object, e As EventArgs) Handles nudWithholdTaxAmt.ValueChanged
        If blnLoading = True Then Exit Sub
        blnWTChanged = True
        Call CalcIT()
    End Sub

End Class
End Namespace
