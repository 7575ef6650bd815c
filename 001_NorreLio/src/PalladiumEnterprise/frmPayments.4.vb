' Manages the vendor payment entry screen. It resets the screen, locks it once a payment is
' recorded, loads exchange rates for the bank and vendor currencies, and reads the stored cheque
' number for the chosen bank account. ClearForm and LockDownAfterRecord switch the same controls
' in opposite directions, and blnPosted records which of the two states the form is in. The
' database helpers share mSystemVariables.cn; each one opens the connection only if it is not open
' and closes it only if it opened it, so the caller's connection state is preserved. When a vendor
' is picked, the steps run in this order: ClearForm, the picker, RefreshForm, then
' LoadExchangeRate.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPayments
    Inherits System.Windows.Forms.Form


#Region "Variable Declarations"


    'Form Status Variables

    'Current PayID if modifying

#End Region



    ''' <summary>
    ''' Returns False only when the user declines to discard, and in that case nothing is reset;
    ''' otherwise it resets the form and returns True. ForceClear, or an already posted payment,
    ''' skips the prompt. The prompt appears at most once, on the first row whose columns 10 and 11
    ''' sum to more than 0. For example, rows of 0+0 and 50+0 prompt on the second row.
    ''' </summary>
    Private Function ClearForm(ByVal ForceClear As Boolean) As Boolean

        Dim intCurrentRow As Integer

        If (blnPosted = False) And (ForceClear = False) Then
            For intCurrentRow = 1 To flxPayments.Rows.Count - 1
                ' The test is on the sum of the two columns, so a row holding 30 and -30 sums to 0
                ' and does not count as entered data.
                If CDec(flxPayments.Item(intCurrentRow, 10)) + CDec(flxPayments.Item(intCurrentRow, 11)) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        Return False
                    Else
                        Exit For
                    End If
                End If
            Next
        End If

        blnRecordInProgress = False
        nudWithholdTaxAmt.Value = 0
        blnWTChanged = False
        nudBankAmount.Enabled = False
        nudBankAmount.Enabled = True

        lngPaymentApprovalIDLoaded = 0
        lngPaymentApprovalDepositIDLoaded = 0

        lblExchange.Visible = False
        nudExchange.Visible = False
        cmdExchange.Visible = False

        nudExchange.Enabled = True
        cmdExchange.Enabled = True

        lblTotalAmt.Text = "Total:"

        lblPayUnmatch.Visible = True
        lblPayAmt.Visible = True
        lblDiscAmt.Visible = True
        nudPayUnmatched.Visible = True
        nudPayAmt.Visible = True
        cmdAuto.Visible = True
        cmdAutoAll.Visible = True

        cmdVendLookup.Enabled = True
        ' In cash-book mode the bank account is fixed to the cash-book account and cmdFind1 is not
        ' re-enabled; cmdFind1_Click also exits in that mode.
        If blnUsingCashBook Then
            txtAcct1.Text = intCBAccount
            txtDesc1.Text = strCBAcctDesc
        Else
            cmdFind1.Enabled = True
        End If
        dtpDocDate.Enabled = True


        Call ResetDateCombo()


        ' ResetDateCombo has just applied the PL bounds, and these session bounds now replace
        ' them.
        dtpDocDate.MinDate = Settings.mSysVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = Settings.mSysVariables.dteMaximumAllowed

        ' The session date is assigned after the bounds because the picker raises an exception for
        ' a value outside MinDate..MaxDate.
        dtpDocDate.Value = Settings.mSysVariables.dteSessionDate

        cboPaidBy.Enabled = True

        ' Only these three methods copy their name into the reference; for any other method the
        ' existing reference text is kept.
        Select Case cboPaidBy.Text
            Case "Cash", "Credit Card", "EFT"
                txtReference.Text = cboPaidBy.Text
        End Select

        txtReference.ReadOnly = False
        txtComment.ReadOnly = False

        txtComment.Clear()

        ' Only row 0 is kept, which matches the loops elsewhere that start at row 1 and treat row
        ' 0 as the header.
        flxPayments.Rows.Count = 1
        flxPayments.AllowEditing = True

        nudPayAmt.ReadOnly = False
        nudPayAmt.Value = 0
        ' An increment of 100 re-enables the spin arrows; LockDownAfterRecord sets it to 0.
        nudPayAmt.Increment = 100

        nudPrePayment.ReadOnly = False
        nudPrePayment.Value = 0
        nudPrePayment.Increment = 100

        nudBankAmount.Value = 0
        nudBankAmount.Increment = 100

        nudBankExchange.Enabled = True
        cmdBankExchange.Enabled = True
        nudPayUnmatched.Value = 0

        nudPayment.Value = 0

        nudWithholdTax.Value = 0

        nudTotal.Value = 0

        blnWithHoldTaxVendor = False
        cboWTTaxCodeHidden.SelectedIndex = -1
        cboWTTaxCode.SelectedIndex = -1


        lngPayIDLoaded = 0
        blnAdjusting = False
        blnPosted = False
        strVendCurrencyCode = ""
        btnRecord.Enabled = True
        btnReverse.Enabled = False

        txtVendNumber.Clear()
        txtVendName.Clear()

        cmdVendLookup.Focus()

        ' blnWithHoldTaxVendor was set to False above, so both controls always end up disabled
        ' here, whatever blnWithHoldTaxEnabled holds.
        cboWTTaxCode.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxVendor
        cmdChangeWT.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxVendor


        flxPayments.Cols(8).Visible = False

        ' An existing valid GUID is kept, so the same temporary key survives repeated clears; a
        ' new one is generated only when the value does not parse.
        If Not Guid.TryParse(strTempGuid, Nothing) Then
            strTempGuid = Guid.NewGuid().ToString()
        End If

        Return True

    End Function


    ''' <summary>
    ''' Mirrors ClearForm for a recorded payment. Setting blnPosted makes ClearForm and the date
    ''' handlers skip the discard prompt, and makes the date handlers refresh without asking.
    ''' </summary>
    Private Sub LockDownAfterRecord()

        blnPosted = True

        nudBankExchange.Enabled = False
        cmdBankExchange.Enabled = False
        nudBankAmount.Enabled = False

        nudExchange.Enabled = False
        cmdExchange.Enabled = False

        cmdVendLookup.Enabled = False
        cmdFind1.Enabled = False
        dtpDocDate.Enabled = False
        cboPaidBy.Enabled = False
        txtReference.ReadOnly = True
        txtComment.ReadOnly = True

        flxPayments.AllowEditing = False

        lblPayUnmatch.Visible = False
        lblPayAmt.Visible = False
        nudPayUnmatched.Visible = False
        nudPayAmt.Visible = False
        cmdAuto.Visible = False
        cmdAutoAll.Visible = False

        btnReverse.Enabled = True
        btnRecord.Enabled = False

        nudPayAmt.ReadOnly = True
        nudPayAmt.Increment = 0

        nudPrePayment.ReadOnly = True
        nudPrePayment.Increment = 0

        cboWTTaxCode.Enabled = False
        cmdChangeWT.Enabled = False

    End Sub

    ''' <summary>
    ''' Runs only when strBankCurrencyCode is already non-empty, and then replaces it with the
    ''' currency stored on the account in txtAcct1. The home currency gives a rate of 1; any other
    ''' currency takes the latest stored rate.
    ''' </summary>
    Private Sub LoadBankExchangeRate()

        If Len(strBankCurrencyCode) = 0 Then Exit Sub

        ' A connection opened here is recorded in blnWasClosed, so it is closed before the
        ' method returns.
        Dim blnWasClosed As Boolean = False
        If mSystemVariables.cn.State = ConnectionState.Closed Then
            mSystemVariables.cn.Open()
            blnWasClosed = True
        End If

        Dim cmdCurrency As SqlCommand = New SqlCommand("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQintGLNumber", mSystemVariables.cn)
        cmdCurrency.Parameters.AddWithValue("@SQintGLNumber", Settings.mSysFunctions.GetAccountNumber(txtAcct1.Text))
        strBankCurrencyCode = CStr(cmdCurrency.ExecuteScalar)

        ' CompareMethod.Text ignores case, so "usd" matches "USD".
        If StrComp(strBankCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
            nudBankExchange.Value = 1
            If blnWasClosed Then mSystemVariables.cn.Close()
            Exit Sub
        End If

        Try

            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
                blnWasClosed = True
            End If

            ' Takes the rate with the latest date on or before the document date. With rates dated
            ' the 1st and the 15th and a document dated the 10th, the rate from the 1st is used.
            Dim cmdGetRate As New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", mSystemVariables.cn)
            cmdGetRate.Parameters.AddWithValue("@SQCurrency", strBankCurrencyCode)
            cmdGetRate.Parameters.AddWithValue("@SQTransDate", dtpDocDate.Value)

            Using drCurrency As SqlDataReader = cmdGetRate.ExecuteReader
                ' When no rate exists on or before that date, nudBankExchange keeps its previous
                ' value.
                If drCurrency.HasRows Then
                    drCurrency.Read()
                    nudBankExchange.Value = CDec(drCurrency.Item(0))
                End If
                drCurrency.Close()
            End Using
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so callers carry on with the previous
            ' rate.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            If blnWasClosed Then
                Try
                    ' Errors while closing are ignored so they cannot replace an exception already
                    ' being handled.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch ex As Exception
                End Try
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Returns the intCheqNumber stored on the selected bank account as it is. If no account row
    ''' matches, ExecuteScalar returns Nothing and CInt gives 0; any exception, a null column
    ''' included, gives 1.
    ''' </summary>
    Private Function GetNextChequeNumber(Optional ByVal ACTIVETRANS As SqlClient.SqlTransaction = Nothing) As Integer

        Dim blnWasClosed As Boolean = False

        Try

            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
                blnWasClosed = True
            End If


            Dim cmdCheque As New SqlClient.SqlCommand("SELECT intCheqNumber FROM tblAccounts WHERE intGLNumber = @SQGLNumber", mSystemVariables.cn)
            ' While the connection has a pending local transaction, the command must be enlisted
            ' in it or SqlClient refuses to execute it.
            If ACTIVETRANS IsNot Nothing Then
                cmdCheque.Transaction = ACTIVETRANS
            End If
            cmdCheque.Parameters.AddWithValue("@SQGLNumber", Settings.mSysFunctions.GetAccountNumber(txtAcct1.Text))

            Return CInt(cmdCheque.ExecuteScalar)

        Catch ex As Exception
            Return 1

        Finally
            If blnWasClosed Then
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch ex As Exception

                End Try
            End If
        End Try

    End Function


    Private Sub cmdExchange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExchange.Click

        LoadExchangeRate()

    End Sub

    ''' <summary>
    ''' Same lookup as LoadBankExchangeRate, but for strVendCurrencyCode and nudExchange. It returns
    ''' without touching the connection when the code is empty or is the home currency (rate 1), and
    ''' it leaves the rate unchanged when no dated rate is found.
    ''' </summary>
    Private Sub LoadExchangeRate()

        If Len(strVendCurrencyCode) = 0 Then Exit Sub

        If StrComp(strVendCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
            nudExchange.Value = 1
            Exit Sub
        End If

        Dim blnWasClosed As Boolean = False
        Try

            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
                blnWasClosed = True
            End If

            Dim cmdGetRate As New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", mSystemVariables.cn)
            cmdGetRate.Parameters.AddWithValue("@SQCurrency", strVendCurrencyCode)
            cmdGetRate.Parameters.AddWithValue("@SQTransDate", dtpDocDate.Value)

            Using drCurrency As SqlDataReader = cmdGetRate.ExecuteReader
                If drCurrency.HasRows Then
                    drCurrency.Read()
                    nudExchange.Value = CDec(drCurrency.Item(0))
                End If
                drCurrency.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            If blnWasClosed Then
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch ex As Exception
                End Try
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Applies the PL date range; ClearForm then narrows it to the session bounds.
    ''' </summary>
    Private Sub ResetDateCombo()

        dtpDocDate.MinDate = mSystemVariables.PL_MinDate
        dtpDocDate.MaxDate = mSystemVariables.PL_MaxDate
    End Sub

    ''' <summary>
    ''' Skipped entirely when the payment came from a payment approval. Otherwise it asks before
    ''' refreshing if any row holds an amount; No leaves the form untouched, and Yes or no amounts
    ''' goes on to RefreshForm.
    ''' </summary>
    Private Sub dtpDocDate_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDocDate.CloseUp

        If Me.lngPaymentApprovalIDLoaded <= 0 Then

            If Not blnPosted Then
                Dim x As Integer
                Dim intRowAmt As Decimal
                For x = 1 To flxPayments.Rows.Count - 1
                    intRowAmt = CDec(flxPayments.Item(x, 10)) + CDec(flxPayments.Item(x, 11))
                    ' A nonzero Decimal counts as True, so a row summing to -20 also triggers the
                    ' prompt, unlike the > 0 test in ClearForm.
                    If intRowAmt Then
                        If MessageBox.Show("Changing the document date might cause discount calculations to become incorrect. In order to recalculate them, the form must be cleared. Do you wish to recalculate the discounts?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If

            Call RefreshForm()

        End If

    End Sub

    ''' <summary>
    ''' Runs on every key release in the date picker and, unlike CloseUp, has no payment-approval
    ''' check.
    ''' </summary>
    Private Sub dtpDocDate_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpDocDate.KeyUp

        If Not blnPosted Then
            Dim x As Integer
            Dim intRowAmt As Decimal
            For x = 1 To flxPayments.Rows.Count - 1
                intRowAmt = CDec(flxPayments.Item(x, 10)) + CDec(flxPayments.Item(x, 11))
                If intRowAmt Then
                    If MessageBox.Show("Changing the document date might cause discount calculations to become incorrect. In order to recalculate them, the form must be cleared. Do you wish to recalculate the discounts?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    Else
                        Exit For
                    End If
                End If
            Next
        End If

        Call RefreshForm()

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnHome.Click, mnuNavHome.Click

        clCommon.BackToHome(Me)

    End Sub

    Private Sub cmdFind1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind1.Click
        ' In cash-book mode the bank account cannot be changed.
        If blnUsingCashBook Then Exit Sub
        Dim frmPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.Payments, False, True, "All Currencies", "", Nothing, DateTime.MinValue, False, "", Nothing, False)

        If frmPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcct1.Text = frmPicker.strPickedAcctDeptString
            txtDesc1.Text = frmPicker.strPickedAccountDesc

            ' The bank rate is reloaded for the newly chosen account before RefreshForm runs.
            LoadBankExchangeRate()

            Call RefreshForm()
        End If
    End Sub

    Private Sub cmdVendLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVendLookup.Click

        ' When approvals are mandatory, manual vendor selection is blocked before anything on the
        ' form is cleared.
        If Me.blnForchPmtApprovalConvert Then
            MessageBox.Show("Your System Administrator Has Determined That Payment Approvals Are Required For Payments. Please Convert A Payment Approval To A Payment.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Clear the form
        If ClearForm(False) = False Then Exit Sub

        'Show the form
        Dim frmvendPick As New frmVendorPickerNew(True, "", "", DateTime.MinValue, False, "", Nothing)

        ' If the picker is cancelled, the form stays cleared with no vendor.
        If frmvendPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtVendNumber.Text = frmvendPick.strVendNumberPicked
            txtVendName.Text = frmvendPick.strVendNamePicked
            Call RefreshForm()
            ' ClearForm emptied strVendCurrencyCode, so LoadExchangeRate does nothing unless the
            ' code has been set again since then.
            LoadExchangeRate()
        End If

    End Sub
End Class
End Namespace
