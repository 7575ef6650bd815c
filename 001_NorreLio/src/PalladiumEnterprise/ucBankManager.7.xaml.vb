' Validates one bank-manager payment or receipt line (a BMSetup row) against its allocation rows
' in the grid before it is posted, prompting the user where the figures disagree. It first
' normalises the row's rates and currency. It then nets the allocations' receipt amounts,
' converted at the row's customer rate, into a single debit figure that drives the mismatch,
' prepayment, soft-reversal and refund checks. Answers to most prompts are kept in form-level
' fields (drDoesNotMatch, drApplyDeposits, drProcessDiscount, drRefund), and a prompt is only
' asked while its field is still None, so one answer carries over to later lines. intErrorLineNo
' keeps the ID of the first line that failed. Once the checks pass, it compares the bank account's
' department with the vendor's or the paid invoice's department and stores the user's answer to
' any warning on the row.
Imports System.Data

Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Enums

Imports System.Windows.Forms

Imports NorreLio.Palladium.Controls




Imports System.Linq
Imports System.ComponentModel
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports DevExpress.Utils

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

#Region "Validations"

    ''' <summary>
    ''' Returns True only when every check passes. It also changes the row it is given: rates,
    ''' Currency, isForeign, possibly Total, and ResultWarningMessageForVendor.
    ''' </summary>
    Public Function ValidateVendor(ByVal bmRow As Global.Palladium.DAL.BMSetup) As Boolean
        Try
            ' A missing or zero rate becomes 1. For CustExchange this also keeps the later
            ' divisions by it from failing with a divide-by-zero.
            If IsNothing(bmRow.ExchangeRate) = True Then bmRow.ExchangeRate = 1
            If bmRow.ExchangeRate = 0 Then bmRow.ExchangeRate = 1

            If bmRow.CustExchange = 0 Then bmRow.CustExchange = 1
            ' An empty or missing currency falls back to the currency picked in the combo box.
            If IsNothing(bmRow.Currency) Then bmRow.Currency = Me.cboCurrency.Text
            If Len(bmRow.Currency) = 0 Then bmRow.Currency = Me.cboCurrency.Text
            Dim decNewDiff As Decimal = 0
            Dim decCreditAmount As Decimal = 0
            Dim decDebitAmount As Decimal = 0

            Dim decDiscountAmount As Decimal = 0

            ' The grid's ItemsSource must be a BindingList of BMAllocations. Otherwise DirectCast
            ' throws, and the outer Catch reports it without recording a line number.
            Dim bmAllocationsBindingList As System.ComponentModel.BindingList(Of Global.Palladium.DAL.BMAllocations) = DirectCast(gcAllocations.ItemsSource, System.ComponentModel.BindingList(Of Global.Palladium.DAL.BMAllocations))
            ' Only allocations whose DTID equals this row's ID belong to the line. The query is
            ' deferred, so each For Each below runs it again.
            Dim bmAllocations = bmAllocationsBindingList.Where(Function(x) x.DTID = bmRow.ID)

            bmRow.isForeign = False
            For Each alloc As Global.Palladium.DAL.BMAllocations In bmAllocations

                If Not String.IsNullOrEmpty(alloc.DocumentNumber) Then
                    If alloc.DocumentNumber.Substring(0, 2).ToUpper = "DN" Then
                        decDiscountAmount += alloc.DiscountTaken * bmRow.CustExchange
                    Else
                        decDiscountAmount += alloc.DiscountTaken * bmRow.CustExchange
                    End If
                Else
                    decDiscountAmount += alloc.DiscountTaken * bmRow.CustExchange
                End If


                ' Negative receipts are added to credits and positive ones to debits, both as
                ' absolute values times CustExchange.
                If alloc.ReceiptAmount < 0 Then

                    decCreditAmount += Math.Abs(alloc.ReceiptAmount) * bmRow.CustExchange
                Else
                    decDebitAmount += Math.Abs(alloc.ReceiptAmount) * bmRow.CustExchange
                End If
            Next

            'A NEGATIVE AMOUNT MUST STAY A NEGATIVE AMOUNT IN THE DATABASE

            decDebitAmount = Math.Abs(Math.Abs(decDebitAmount) - Math.Abs(decCreditAmount)) * -1

            ' The debit figure from the line above is the net of debits and credits, forced
            ' negative, so its sign is lost. Allocations of 100 and -30 at rate 1 give -70, and so
            ' do 30 and -100. With Amount 50, decNewDiff = (50 - -70) * -1 = -120.
            decNewDiff = (bmRow.Amount - decDebitAmount) * -1

            'We must now process the FROM line:
            frmBankManager.Cursor = Cursors.WaitCursor
            Try
                ' The line is foreign only when its currency differs from the home currency
                ' (compared case-insensitively) and multicurrency is enabled.
                If StrComp(bmRow.Currency, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled = True Then
                    bmRow.isForeign = True
                Else
                    bmRow.isForeign = False
                End If

                If StrComp(cboCurrency.Text, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                End If

                If Len(bmRow.Currency) = 0 Then bmRow.Currency = cboCurrency.Text

                ' These InvalidUserOperationExceptions are caught by the inner Catch below, which
                ' shows them, records the line ID and returns False.
                If Len(bmRow.AccountName) = 0 Then
                    Throw New InvalidUserOperationException("Please select a " & PL_NameVendors & " to continue.")
                End If

                If Len(txtAcct1.Text) = 0 Then
                    Throw New InvalidUserOperationException("Please select a Bank (FROM) Account to continue.")
                End If

                ' This fires when the converted total is zero but the allocations net to a
                ' non-zero amount. A zero bank rate makes the division throw, which ends in the
                ' inner Catch.
                If ((bmRow.Total / nudBankExchange.Value) * bmRow.CustExchange) = 0 And ((bmRow.Total / nudBankExchange.Value) * bmRow.CustExchange) <> decDebitAmount Then

                    If drDoesNotMatch = Windows.Forms.DialogResult.None Then
                        drDoesNotMatch = Windows.MessageBox.Show("Payment Amount Does Not Match The Total Amount on line " & bmRow.ID & ". Update Payment Amount?", Application.ProductName, Windows.MessageBoxButton.YesNo, Windows.MessageBoxImage.Question)
                        ' Only the first offending line is recorded, because a non-zero
                        ' intErrorLineNo is left unchanged.
                        If intErrorLineNo = 0 Then
                            Try
                                intErrorLineNo = bmRow.ID
                            Catch ex As Exception
                            End Try
                        End If
                    End If

                    ' Any answer other than Yes aborts the line. Yes sets blnFromRecord and
                    ' replaces Total with the netted allocation figure.
                    If drDoesNotMatch <> Windows.Forms.DialogResult.Yes Then
                        frmBankManager.Cursor = Cursors.Default
                        Return False
                    Else
                        blnFromRecord = True
                        bmRow.Total = decDebitAmount
                    End If
                End If
                ' If the total is still zero here and no allocation carries a receipt amount, the
                ' user must confirm a zero bank amount. This prompt is asked on every such line
                ' and is not stored.
                If ((bmRow.Total / bmRow.CustExchange) * -1) = 0 And ((bmRow.Total / bmRow.CustExchange) * -1) <> decDebitAmount Then
                    'We must not process a payment where there is a total value in the Bank Account Column but no any values in the payment column.
                    Dim blnHasValue As Boolean
                    blnHasValue = False

                    For Each bmAll As Global.Palladium.DAL.BMAllocations In bmAllocations
                        If bmAll.ReceiptAmount <> 0 Then
                            blnHasValue = True
                        End If
                    Next

                    If blnHasValue = False Then

                        If Windows.MessageBox.Show("Bank Amount Is Zero on line " & bmRow.ID & ". Continue?", Application.ProductName, Windows.MessageBoxButton.YesNo, Windows.MessageBoxImage.Question) <> Windows.MessageBoxResult.Yes Then
                            frmBankManager.Cursor = Cursors.Default
                            Return False

                        End If
                    End If

                End If
                ' CalcIT runs after the zero-total checks and before the prepayment and reversal
                ' checks, which read bmRow.Total.
                CalcIT(True, bmRow, 0D)

                'The code below determines whether a payment needs to be placed as a prepayment.
                If bmRow.DocumentType = "Receipt" And bmRow.AccountType = PL_NameVendors Then
                    ' Vendor receipts only. Example with both rates 1, Total 100 and net debit
                    ' -70: -70 differs from -100, so the remainder is -70 - (-100) = 30. With
                    ' Amount -200, decNewDiff is 130, and 130 + 30 = 160 is positive, which leads
                    ' to the prepayment prompt.
                    If decDebitAmount <> 0 AndAlso decDebitAmount <> ((bmRow.Total / bmRow.CustExchange) * nudBankExchange.Value * -1) Then
                        'Create prepayment:
                        Dim decRemainder As Decimal = (decDebitAmount * bmRow.CustExchange) - ((bmRow.Total * nudBankExchange.Value) * -1)

                        Dim decRemainderAfterNewRecord As Decimal = decNewDiff + decRemainder

                        If decRemainderAfterNewRecord > 0 Then

                            ' The Yes/No/Cancel answer is reused across lines. Cancel aborts, Yes
                            ' moves the remainder into decNewDiff, and No leaves decNewDiff
                            ' unchanged.
                            If drApplyDeposits = DialogResult.None Then
                                drApplyDeposits = Windows.MessageBox.Show("A payment value was entered but does not match the allocated payments. Apply the balance to prepayments?", Application.ProductName, Windows.MessageBoxButton.YesNoCancel, Windows.MessageBoxImage.Question)
                            End If

                            Select Case drApplyDeposits
                                Case Windows.Forms.DialogResult.Cancel

                                    frmBankManager.Cursor = Cursors.Default
                                    Return False
                                Case Windows.Forms.DialogResult.No

                                Case Windows.Forms.DialogResult.Yes
                                    decNewDiff = decRemainderAfterNewRecord
                            End Select
                        Else
                            ' This Yes/No prompt is asked every time it is reached, and its answer
                            ' overwrites drApplyDeposits. The answer is not checked here, but the
                            ' soft-reversal Select below reads it without asking again.
                            drApplyDeposits = Windows.MessageBox.Show("A payment value was entered but does not match the allocated payments. Continue?", Application.ProductName, Windows.MessageBoxButton.YesNo, Windows.MessageBoxImage.Question)
                        End If


                    End If

                End If


                'This code here handles soft reversals.

                If ((bmRow.Total * nudBankExchange.Value) / (bmRow.CustExchange)) <> 0 AndAlso ((bmRow.Total * nudBankExchange.Value) / (bmRow.CustExchange)) <> decDebitAmount Then
                    'Create prepayment:
                    Dim decRemainder As Decimal = (((bmRow.Total * nudBankExchange.Value) / (bmRow.CustExchange)) - decDebitAmount) * -1

                    ' The soft-reversal check fires when the converted total (Total times bank
                    ' rate, divided by CustExchange) is non-zero and differs from the net debit.
                    ' Example with rates 1, Total 100 and debit -70: the remainder is (100 + 70) *
                    ' -1 = -170. A stored answer is reused here.
                    If drApplyDeposits = DialogResult.None Then
                        drApplyDeposits = Windows.MessageBox.Show("A payment value was entered but does not match the allocated payments. Apply the balance to prepayments?", Application.ProductName, Windows.MessageBoxButton.YesNoCancel, Windows.MessageBoxImage.Question)
                    End If

                    ' Yes stores the remainder rounded to two decimals and resets the debit to the
                    ' receipt-amount spinner times the bank rate. Cancel aborts. No changes
                    ' nothing.
                    Select Case drApplyDeposits
                        Case Windows.Forms.DialogResult.No

                        Case Windows.Forms.DialogResult.Yes
                            decNewDiff = Math.Round(decRemainder, 2)
                            decDebitAmount = nudReceiptAmt.Value * nudBankExchange.Value

                        Case Windows.Forms.DialogResult.Cancel

                            frmBankManager.Cursor = Cursors.Default
                            Return False
                    End Select

                End If

                'Process the TO Lines:
                If bmRow.Deposit = 0 Then
                    ' When the line has no deposit, at least one allocation must have a non-zero
                    ' payment plus discount. An allocation with only a discount still counts, so
                    ' discount-only lines pass.
                    Dim intPymCount As Integer = 0
                    'After we have processed the FROM lines, we need to determine if there are any payments (perhaps one invoice
                    'has a 0 payment but a discount. This 0 payment should still be entered due to the fact that we need the
                    ' discount link to a bank rec) if no payments have been made we should not process a the from line.

                    For Each bmAll As Global.Palladium.DAL.BMAllocations In bmAllocations
                        'Adding intPymCount variable to know the exact number of lines in BM Allocations for the selected
                        'allocation
                        If bmAll.DiscountTaken + bmAll.ReceiptAmount <> 0 Then intPymCount += 1
                    Next
                    'intPymCount is zero means there is no records correspnding to the selected allocation ID
                    If intPymCount = 0 Then
                        Throw New InvalidUserOperationException("Can't process payment transaction on line " & bmRow.ID & " where no payment items and no prepayment are present.")
                    End If
                End If

                Dim intCount As Integer = 0

                For Each alloc As Global.Palladium.DAL.BMAllocations In bmAllocations
                    intCount += 1

                    ' The payment and discount are checked together against the amount owing on
                    ' that allocation.
                    Dim decAmountPlusDiscount As Decimal = alloc.DiscountTaken + alloc.ReceiptAmount

                    ' Examples: owing 100 with 90 paid and 15 discount gives 105 and throws. Owing
                    ' -50 with a sum of -60 throws. A sum whose sign differs from the amount
                    ' owing, or any non-zero sum against zero owing, falls to the last branch and
                    ' throws.
                    If alloc.DueAmountIncl > 0 And decAmountPlusDiscount > 0 Then
                        If decAmountPlusDiscount > alloc.DueAmountIncl Then

                            Throw New InvalidUserOperationException("Payment Amount + Discount can't exceed amount owing. Line: " & bmRow.ID)
                        End If
                    ElseIf alloc.DueAmountIncl < 0 And decAmountPlusDiscount < 0 Then
                        If decAmountPlusDiscount < alloc.DueAmountIncl Then
                            Throw New InvalidUserOperationException("Payment Amount + Discount can't be less than amount owing. Line: " & bmRow.ID)
                        End If
                    ElseIf decAmountPlusDiscount <> 0 Then
                        Throw New InvalidUserOperationException("Payment Amount + Discount can't exceed amount owing. Line: " & bmRow.ID)
                    End If

                    ' A discount without a payment prompts once; comparing with 0 tests for
                    ' DialogResult.None. Any answer but Yes aborts this line and every later one
                    ' while the field keeps that answer.
                    If alloc.DiscountTaken <> 0 And alloc.ReceiptAmount = 0 Then
                        If drProcessDiscount = 0 Then
                            drProcessDiscount = Windows.MessageBox.Show("Line no " & bmRow.ID & " has a discount without payment. This discount will still be processed. Do you wish to continue?", Application.ProductName, Windows.MessageBoxButton.YesNo, Windows.MessageBoxImage.Question)
                        End If

                        If drProcessDiscount <> Windows.Forms.DialogResult.Yes Then
                            frmBankManager.Cursor = Cursors.Default
                            Return False
                        End If
                    End If

                Next

                ' A vendor receipt whose total divided by CustExchange is negative is treated as a
                ' cash refund from the vendor and needs a Yes, stored in drRefund.
                If bmRow.DocumentType = "Receipt" And bmRow.AccountType = PL_NameVendors Then
                    If bmRow.Total / bmRow.CustExchange < 0 Then
                        If drRefund = 0 Then
                            drRefund = Windows.MessageBox.Show("Processing a negative value payment on line " & bmRow.ID & " means that the " & PL_NameVendors & " has refunded you in cash. Do you wish to continue?", Application.ProductName, Windows.MessageBoxButton.YesNo, Windows.MessageBoxImage.Question)
                        End If
                        If drRefund <> Windows.Forms.DialogResult.Yes Then
                            frmBankManager.Cursor = Cursors.Default
                            Return False
                        End If
                    End If
                End If


            Catch ex As Exception
                ' Validation failures end here. The error is shown, the cursor is reset, the first
                ' failing line is recorded, and False is returned.
                ErrorDialog.Show(ex, frmBankManager, False)
                frmBankManager.Cursor = Cursors.Default
                If intErrorLineNo = 0 Then
                    Try
                        intErrorLineNo = bmRow.ID
                    Catch exx As Exception
                    End Try
                End If
                Return False
            End Try

            Try
                ' The shared connection is opened if needed and is left open afterwards.
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim decCurrentExchangeRate As Decimal = Me.nudBankExchange.Value

                Dim strBankAccount As String = Me.txtAcct1.Text

                Dim strVendorAccount As String = bmRow.AccountName
                Dim iNvoiceNumber As String = String.Empty
                'Before we insert the TO amount, we need to check if any payments have been made, if no payments have been made (e.g. a line item with a discount)

                Dim lstOrderedAllocs As List(Of Global.Palladium.DAL.BMAllocations)
                ' This is a materialised copy of the same allocations, so Count and ElementAt work
                ' on a fixed list.
                lstOrderedAllocs = bmAllocationsBindingList.Where(Function(x) x.DTID = bmRow.ID).ToList()
                Dim strDocumentNumberAsPerGrid As String = String.Empty

                'Retriving the contact from and to departments and compare the departments vendors originally priorities
                Dim DepartmentNumber As Integer = mSysFunctions.GetDepartmentNumber(strBankAccount)
                ' For lines without a deposit, the first allocation with a non-zero payment plus
                ' discount supplies strDocumentNumberAsPerGrid. The part of its number before the
                ' first "-" becomes iNvoiceNumber; for example "INV-12" gives "INV". Numbers
                ' without a "-" leave iNvoiceNumber empty.
                Dim intPymItemCount As Integer = 0
                If (bmRow.Deposit = 0) Then
                    'Checking whether the number of validated items are greater than zero.
                    For Each alloc As Global.Palladium.DAL.BMAllocations In bmAllocations
                        If alloc.DiscountTaken + alloc.ReceiptAmount <> 0 Then
                            intPymItemCount += 1
                            'Capturing the first document number from the grid, because soon we will check
                            'whether this case the appropriate contact to dep
                            If intPymItemCount = 1 Then
                                strDocumentNumberAsPerGrid = alloc.DocumentNumber
                                If (Not String.IsNullOrEmpty(strDocumentNumberAsPerGrid) AndAlso strDocumentNumberAsPerGrid.IndexOf("-") >= 0) Then
                                    iNvoiceNumber = strDocumentNumberAsPerGrid.Substring(0, strDocumentNumberAsPerGrid.IndexOf("-"))
                                End If
                            End If
                        End If
                    Next
                End If
                'Initilizing with none to get the exact value of WarningMessageForVendor after vendor department validation.
                bmRow.ResultWarningMessageForVendor = DialogResult.None
                'Checking Whether if we put a valid department.
                If DepartmentNumber <> 0 Then
                    ' The department comparison only runs when the bank account maps to a non-zero
                    ' department. Otherwise the row's warning result stays None.
                    Dim intContactFromDepartment As Integer = DepartmentNumber
                    'Returning the default department for the selected vendor.
                    Dim intContactToDepartment As Integer = clDepartment.GetVendorDepartment(strVendorAccount, Nothing)
                    'Storing the required departmnet number (exact department number to be shown and assign).
                    Dim intRequiredDepartmentNumber As Integer = 0
                    Dim blnIsVendorAsExpectedInGrid As Boolean = False
                    ' With exactly one allocation, its prefix is taken whatever its amount. If the
                    ' prefix is in the allowed list, that invoice's department becomes the one
                    ' required.
                    If (lstOrderedAllocs.Count() = 1) Then
                        If (Not String.IsNullOrEmpty(lstOrderedAllocs.ElementAt(0).DocumentNumber) AndAlso lstOrderedAllocs.ElementAt(0).DocumentNumber.IndexOf("-") >= 0) Then
                            iNvoiceNumber = lstOrderedAllocs.ElementAt(0).DocumentNumber.Substring(0, lstOrderedAllocs.ElementAt(0).DocumentNumber.IndexOf("-"))
                        End If

                        If (clDepartment.lstAllowedDocNumnersForPayments.Contains(iNvoiceNumber)) Then
                            blnIsVendorAsExpectedInGrid = True
                            strDocumentNumberAsPerGrid = lstOrderedAllocs.ElementAt(0).DocumentNumber
                            intRequiredDepartmentNumber = clDepartment.GetPurchaseInvoiceDepartment(strDocumentNumberAsPerGrid, Nothing)
                        End If

                    ElseIf (intPymItemCount = 1) Then

                        ' With several allocations but exactly one that has an amount, the prefix
                        ' and document number captured in the loop above are used instead.
                        If (clDepartment.lstAllowedDocNumnersForPayments.Contains(iNvoiceNumber)) Then
                            blnIsVendorAsExpectedInGrid = True
                            intRequiredDepartmentNumber = clDepartment.GetPurchaseInvoiceDepartment(strDocumentNumberAsPerGrid, Nothing)
                        End If

                    End If

                    ' A non-zero invoice department takes precedence over the vendor's default
                    ' department. A warning is shown only when the chosen department differs from
                    ' the bank account's department.
                    If (blnIsVendorAsExpectedInGrid) Then
                        If (intContactToDepartment <> 0 OrElse intRequiredDepartmentNumber <> 0) Then
                            If intRequiredDepartmentNumber <> 0 Then
                                If intRequiredDepartmentNumber <> intContactFromDepartment Then
                                    bmRow.ResultWarningMessageForVendor = Windows.MessageBox.Show(String.Format(clDepartment.strWarningMessageForVendor, "(" + strVendorAccount + ")", "(" + intContactFromDepartment.ToString() + ")", clDepartment.GetWarningMessageForPaymenets(iNvoiceNumber), "(" + intRequiredDepartmentNumber.ToString() + ")"), Application.ProductName, Windows.MessageBoxButton.YesNo, Windows.MessageBoxImage.Exclamation)
                                End If
                            ElseIf (intContactToDepartment <> intContactFromDepartment) Then
                                bmRow.ResultWarningMessageForVendor = Windows.MessageBox.Show(String.Format(clDepartment.strWarningMessageForVendor, "(" + strVendorAccount + ")", "(" + intContactFromDepartment.ToString() + ")", clDepartment.GetWarningMessageForPaymenets(String.Empty), "(" + intContactToDepartment.ToString() + ")"), Application.ProductName, Windows.MessageBoxButton.YesNo, Windows.MessageBoxImage.Exclamation)
                            End If
                        End If
                    ElseIf (intContactToDepartment <> 0 AndAlso intContactToDepartment <> intContactFromDepartment) Then
                        ' With no qualifying invoice, the vendor's default department is compared
                        ' with the bank's when it is non-zero.
                        bmRow.ResultWarningMessageForVendor = Windows.MessageBox.Show(String.Format(clDepartment.strWarningMessageForVendor, "(" + strVendorAccount + ")", "(" + intContactFromDepartment.ToString() + ")", clDepartment.GetWarningMessageForPaymenets(String.Empty), "(" + intContactToDepartment.ToString() + ")"), Application.ProductName, Windows.MessageBoxButton.YesNo, Windows.MessageBoxImage.Exclamation)
                    End If
                End If

                ' The stored warning answer does not change the result here; the line validates
                ' regardless.
                Return True

            Catch ex As Exception
                Dim tWrap As System.Type = If(ex.GetType.GetConstructor(New System.Type() {GetType(String), GetType(Exception)}) Is Nothing, GetType(Exception), ex.GetType)
                ' A message must be at least 27 characters long before its first 26 are compared.
                ' Exchange-rate range messages are shown as a plain warning, and all other errors
                ' are reported with the line ID prefixed.
                If Not ex Is Nothing And Not String.IsNullOrEmpty(ex.Message) And ex.Message.Length >= 27 Then
                    If ex.Message.Substring(0, 26) = "Currency exchange rate out" Then
                        Windows.MessageBox.Show(ex.Message, "Invalid User Operation", Windows.MessageBoxButton.OK, Windows.MessageBoxImage.Warning)
                    Else
                        ' The exception is rebuilt as the same type with the line ID prefixed and
                        ' the original kept as inner. A type without a public (String, Exception)
                        ' constructor is rebuilt as a plain Exception instead.
                        Dim e As Exception = Activator.CreateInstance(tWrap, "Error On Line ID: " & bmRow.ID & vbNewLine & ex.Message, ex)
                        ErrorDialog.Show(e, frmBankManager, False)
                    End If
                Else
                    ' Errors with short or empty messages are also rebuilt with the line ID before
                    ' being shown.
                    Dim e As Exception = Activator.CreateInstance(tWrap, "Error On Line ID: " & bmRow.ID & vbNewLine & ex.Message, ex)
                    ErrorDialog.Show(e, frmBankManager, False)
                End If

                Return False
            End Try
        Catch ex As Exception
            ' Failures before the inner blocks end here, such as a wrong ItemsSource type or a
            ' document number too short for Substring. The error is shown but no line number is
            ' recorded.
            ErrorDialog.Show(ex, frmBankManager, False)
            Return False
        End Try
    End Function
#End Region


End Class
End Namespace
