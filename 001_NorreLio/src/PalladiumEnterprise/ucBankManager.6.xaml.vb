' Validates one receipt row of the bank manager against its allocation lines in the allocations
' grid, fills in missing defaults, and for foreign-currency rows works out home-currency amounts
' and exchange variances for each allocation. The checks run in a fixed order inside one Try:
' input checks and user prompts first, then posting amounts, then the department warnings. The
' answers held in drDoesNotMatch, drApplyDeposits and drRefund are shared across calls, so once
' one is no longer None, later rows reuse it instead of asking again. intErrorLineNo keeps the ID
' of the first row that failed. Every error is shown in the error dialog and returns False rather
' than propagating.
Imports System.ComponentModel
Imports System.Windows
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Changes bmRow and its BMAllocations items in place, including defaults, isForeign, the home
    ''' amounts and variances, and ResultWarningMessageForCustomer. It returns True only when both
    ''' inner blocks finish without an early return or an exception.
    ''' </summary>
    Public Function ValidateCustomer(ByVal bmRow As BMSetup) As Boolean

        Try
            ' A row with no account name is rejected silently, before any prompt or error dialog.
            If IsNothing(bmRow.AccountName) Then Return False
            If IsNothing(bmRow.Comment) Then bmRow.Comment = bmRow.AccountName
            If IsNothing(bmRow.ExchangeRate) Then bmRow.ExchangeRate = 1
            If bmRow.ExchangeRate = 0 Then bmRow.ExchangeRate = 1
            If bmRow.CustExchange = 0 Then bmRow.CustExchange = 1

            If IsNothing(bmRow.Currency) Then bmRow.Currency = cboCurrency.Text


            ' qry is a deferred LINQ query over the live BindingList. Each For Each below runs the
            ' filter again, so it sees any change to the grid's items, including changes made by
            ' CalcIT.
            Dim lstAllocations As BindingList(Of BMAllocations) = gcAllocations.ItemsSource
            Dim qry = From l In lstAllocations
                      Where l.ParentAccountName = bmRow.AccountName

            Dim ReceiptTotal As Decimal = 0
            Dim DiscountTotal As Decimal = 0
            Dim TotalAmount As Decimal = 0

            ' Receipts and discounts are scaled by the row's customer rate. For example, receipts
            ' of 100 and 50 at CustExchange 2 give ReceiptTotal 300.
            For Each Alloc As BMAllocations In qry
                ReceiptTotal += (Alloc.ReceiptAmount * bmRow.CustExchange)
                DiscountTotal += (Alloc.DiscountTaken * bmRow.CustExchange)

            Next

            TotalAmount = bmRow.Amount - ReceiptTotal


            ' The wait cursor is set here, and every early return in the block below puts the
            ' default cursor back first.
            frmBankManager.Cursor = Cursors.WaitCursor
            Dim blnHasPrincipalError As Boolean = False
            Try
                ' The row counts as foreign only when its currency differs from the home code
                ' (case-insensitive) and multicurrency is enabled. If either condition fails, the
                ' home-currency branch below is used.
                If StrComp(bmRow.Currency, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And mSystemVariables.PL_MulticurrencyEnabled Then

                    bmRow.isForeign = True
                Else
                    bmRow.isForeign = False
                End If


                ' This flag depends on the bank currency in cboCurrency, not on the row's
                ' currency. It is True whenever that combo text is not the home code.
                If StrComp(cboCurrency.Text, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then blnHasPrincipalError = True Else blnHasPrincipalError = False

                If Len(bmRow.Currency) = 0 Then
                    bmRow.Currency = cboCurrency.Text
                End If

                ' These checks throw InvalidUserOperationException, which the Catch at the end of
                ' this block shows in the error dialog before returning False.
                If Len(bmRow.AccountName) = 0 Then Throw New InvalidUserOperationException("Please select a " & mSystemVariables.PL_NameCustomer & " to continue on line " & bmRow.ID & ".")
                If Len(txtAcct1.Text) = 0 Then Throw New InvalidUserOperationException("Please select a Bank (TO) Account to continue on line " & bmRow.ID & ".")

                ' Prompts when the row total, rescaled by the bank and customer rates, comes to
                ' zero while the allocated receipts do not.
                If bmRow.Total / nudBankExchange.Value * bmRow.CustExchange = 0 And bmRow.Total / nudBankExchange.Value * bmRow.CustExchange <> ReceiptTotal Then

                    ' Asked at most once while drDoesNotMatch is None. WPF MessageBoxResult values
                    ' for Yes, No and Cancel equal the WinForms DialogResult values, so the stored
                    ' answer compares correctly with DialogResult members.
                    If drDoesNotMatch = DialogResult.None Then
                        drDoesNotMatch = System.Windows.MessageBox.Show("Receipt Amount Does Not Match The Total Amount on line " & bmRow.ID & ". Update Receipt Amount?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question)
                        ' Only the first failing row's ID is kept. The empty Catch ignores any
                        ' failure while reading or assigning the ID.
                        If intErrorLineNo = 0 Then
                            Try : intErrorLineNo = bmRow.ID : Catch ex As Exception : End Try
                        End If

                    End If
                    ' Any answer other than Yes, including a stored No, ends validation for this
                    ' row.
                    If Not drDoesNotMatch = DialogResult.Yes Then
                        frmBankManager.Cursor = Cursors.Default
                        Return False
                    End If
                End If
                ' The second total check reads bmRow.Total only after this call has run.
                CalcIT(True, bmRow, 0)
                If bmRow.Total * nudBankExchange.Value / bmRow.CustExchange = 0 Then

                Else
                    ' For example, Total 100 with bank rate 1 and CustExchange 1 against
                    ' ReceiptTotal 80 differs by 20, so the user is asked whether to apply the
                    ' balance to deposits.
                    If bmRow.Total * nudBankExchange.Value / bmRow.CustExchange <> ReceiptTotal Then
                        Dim dif As Decimal = (bmRow.Total * nudBankExchange.Value / bmRow.CustExchange) - ReceiptTotal
                        If drApplyDeposits = DialogResult.None Then
                            drApplyDeposits = System.Windows.MessageBox.Show("A receipt value was entered on line " & bmRow.ID & " but does not match the allocated receipts. Apply the balance to deposits?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNoCancel, MessageBoxImage.Question)
                        End If
                        Select Case drApplyDeposits
                            Case DialogResult.No
                                'DO NOTHING SO THAT VALIDATION PROCESS WILL LATER THROW AN ERROR BECAUSE RECEIPT AMOUNT DOES NOT MATCH TOTAL AMOUNT
                            Case DialogResult.Yes
                                'SET RECEIPT AMOUNT TO THE TOTAL AMOUNT ( IF WE DECIDE TO CLEAR DEPOSITS LATER, THEN RECEIPT AMOUNT WILL BE SET TO 0 BASED ON DIFFERENCE )

                                dif = Math.Round(dif, 2)
                                ReceiptTotal = bmRow.Total * nudBankExchange.Value
                            ' Cancel stops this row. No falls through with ReceiptTotal unchanged.
                            Case DialogResult.Cancel
                                frmBankManager.Cursor = Cursors.Default
                                Return False
                        End Select

                    End If
                End If
                ' With no deposit, at least one allocation must carry a nonzero receipt plus
                ' discount. Two allocations that are both 0 and 0 give lineCount 0 and throw.
                If bmRow.Deposit = 0 Then

                    Dim lineCount As Integer = 0
                    For Each Alloc As BMAllocations In qry
                        If Alloc.DiscountTaken + Alloc.ReceiptAmount = 0 Then

                        Else
                            lineCount += 1
                        End If
                    Next
                    If lineCount = 0 Then Throw New InvalidUserOperationException("Can't process receipt transaction where no receipt items and no deposit are present on line " & bmRow.ID & ".")

                End If

                ' count is the 1-based position among all of this row's allocations, including
                ' zero lines, and it is used in the discount prompt.
                Dim count As Integer = 0
                For Each Alloc As BMAllocations In qry
                    count += 1
                    Dim tot As Decimal = Alloc.DiscountTaken + Alloc.ReceiptAmount
                    ' Receipt plus discount must share the sign of the due amount and must not go
                    ' past it. Due 100 with 90 + 15 = 105 throws, and due -50 with -60 throws.
                    If Alloc.DueAmountIncl > 0 And tot > 0 Then
                        If tot > Alloc.DueAmountIncl Then

                            Throw New InvalidUserOperationException("Receipt Amount + Discount can't exceed Due Amount. Line: " & bmRow.ID)
                        End If
                    ElseIf Alloc.DueAmountIncl < 0 And tot < 0 Then
                        If tot < Alloc.DueAmountIncl Then

                            Throw New InvalidUserOperationException("Receipt Amount + Discount can't be less than Due Amount. Line: " & bmRow.ID)
                        End If
                    Else
                        ' Reached when the due amount is zero or tot has the opposite sign to it.
                        ' Any nonzero tot throws, and a zero tot passes.
                        If tot <> 0 Then

                            Throw New InvalidUserOperationException("Receipt Amount + Discount can't exceed Due Amount. Line: " & bmRow.ID)
                        End If
                    End If
                    ' Unlike the cached prompts, this question is asked for every allocation that
                    ' has a discount but no receipt.
                    If Alloc.DiscountTaken <> 0 And Alloc.ReceiptAmount = 0 Then
                        If MessageBox.Show("Line no " & count & " has a discount without receipt. This discount will still be processed. Do you wish to continue?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) <> MessageBoxResult.Yes Then
                            frmBankManager.Cursor = Cursors.Default
                            Return False
                        End If
                    End If
                Next

                ' A negative total after the deposit decision is treated as a cash refund. The
                ' answer is cached in drRefund for later rows.
                If ReceiptTotal < 0 Then
                    If drRefund = DialogResult.None Then
                        drRefund = System.Windows.MessageBox.Show("Processing a negative value receipt on line " & bmRow.ID & " means that you have refunded the " & mSystemVariables.PL_NameCustomer & " in cash. Do you wish to continue?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question)
                    End If
                    If Not drRefund = DialogResult.Yes Then
                        frmBankManager.Cursor = Cursors.Default
                        Return False
                    End If
                End If


            Catch errInner As Exception
                ' Catches the InvalidUserOperationException thrown above as well as any other
                ' failure. Each is shown, the first failing row ID is recorded, and False is
                ' returned.
                mSystemVariables.ErrorDialog.Show(errInner, frmBankManager, False)
                frmBankManager.Cursor = Cursors.Default
                If intErrorLineNo = 0 Then
                    Try : intErrorLineNo = bmRow.ID : Catch ex As Exception : End Try
                End If
                Return False
            End Try


            Try
                ' Opens the shared connection only when it is not already open.
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                Dim Cash As Decimal = 0
                Dim APs As Decimal = 0
                Dim CashFinForeign As Decimal = 0
                Dim APfForeign As Decimal = 0
                Dim TotalDiffForeign As Decimal = 0

                If blnHasPrincipalError = False Then
                    Dim blah As Decimal = bmRow.Total
                Else
                    Dim blah As Decimal = bmRow.Total / nudBankExchange.Value
                    Dim blah2 As Decimal = bmRow.Total * nudBankExchange.Value
                    Dim blah3 As Decimal = 0
                    If bmRow.isForeign = False Then blah3 = ((bmRow.Total * nudBankExchange.Value / bmRow.CustExchange) - blah2)
                End If

                'CHECK IF CUSTOMER CURRENCY IS IN HOME CURRENCY. IF SO, THEN TRANSACT WITHOUT CALCULATING DIFFERENCES.

                If bmRow.isForeign = False Then

                    ' Home-currency rows add receipts without any rate difference.
                    ' CustTransTransType 2 goes to Cash and every other type goes to APs.
                    For Each row As BMAllocations In qry
                        If row.CustTransTransType = 2 Then
                            Cash = Cash + row.ReceiptAmount
                        Else
                            APs = APs + row.ReceiptAmount
                        End If

                    Next


                Else


                    ' Foreign rows first add the raw foreign receipts into separate totals, then
                    ' build home amounts for each allocation in the next loop.
                    For Each row As BMAllocations In qry
                        If row.CustTransTransType = 2 Then
                            CashFinForeign = CashFinForeign + row.ReceiptAmount
                        Else
                            APfForeign = APfForeign + row.ReceiptAmount
                        End If

                    Next


                    'ADDITIONALLY, WE WILL TAKE INTO ACCOUNT THE DIFFERENCES THAT WILL RESULT FROM EXCHANGE RATES
                    'SO BATTLE PLAN IS TO CALCULATE AMOUNTS IN STANDARD CURRENCY FOR EACH TRANSACTION, AND AGAIN
                    'SUM UP THE CASH AND THE TOTAL AP AMOUNTS, AND IF THERE IS A DIFFERENCE, RECORD THAT DIFFERENCE

                    For Each Alloc As BMAllocations In qry
                        ' Allocations whose receipt plus discount is zero are skipped, and none of
                        ' their home amounts or variances are written.
                        Dim disc_receipt As Decimal = Alloc.ReceiptAmount + Alloc.DiscountTaken
                        If disc_receipt <> 0 Then
                            Dim totaldueline As Decimal = Alloc.DueAmountIncl
                            Dim duewithreferencerate As Decimal = 0
                            ' For type 2 lines, the home due amount has its sign flipped when it
                            ' opposes disc_receipt. For example, disc_receipt 100 with
                            ' DueAmountHomesIncl -80 gives 80.
                            If Alloc.CustTransTransType = 2 Then
                                If (disc_receipt > 0 And Alloc.DueAmountHomesIncl < 0) Or (disc_receipt < 0 And Alloc.DueAmountHomesIncl > 0) Then
                                    duewithreferencerate = Alloc.DueAmountHomesIncl * -1
                                Else
                                    duewithreferencerate = Alloc.DueAmountHomesIncl
                                End If
                            Else
                                duewithreferencerate = Alloc.DueAmountHomesIncl
                            End If
                            ' Converted at the row's customer rate and rounded to 2 places.
                            ' Decimal Math.Round defaults to banker's rounding, so 10.125 becomes
                            ' 10.12.
                            Dim formemos As Decimal = disc_receipt * bmRow.CustExchange
                            formemos = Math.Round(formemos, 2)
                            ' This is the home-currency variance. For example, a home due of 1,000
                            ' against 100 foreign at CustExchange 9.5 (formemos 950) gives amt2
                            ' 50.
                            Dim amt2 As Decimal = duewithreferencerate - formemos
                            ' Full settlement means the foreign amount equals the foreign due. The
                            ' home due is posted, and amt2 always goes into TotalDiffForeign but
                            ' is stored as VarianceHome only when it is nonzero.
                            If disc_receipt = totaldueline Then

                                TotalDiffForeign = TotalDiffForeign + amt2
                                If amt2 = 0 Then
                                    If Alloc.CustTransTransType = 2 Then
                                        Alloc.ActualPrepayAmountHome = duewithreferencerate
                                        Cash += duewithreferencerate
                                    Else
                                        Alloc.AcutalAPAmountHome = duewithreferencerate
                                        APs = APs + duewithreferencerate

                                    End If
                                Else

                                    If Alloc.CustTransTransType = 2 Then
                                        Alloc.ActualPrepayAmountHome = duewithreferencerate
                                        Alloc.VarianceHome = amt2
                                        Cash += duewithreferencerate
                                    Else
                                        Alloc.AcutalAPAmountHome = duewithreferencerate
                                        Alloc.VarianceHome = amt2
                                        APs = APs + duewithreferencerate

                                    End If

                                End If
                            ElseIf totaldueline > 0 Then

                                ' For a positive due paid in part, non-type-2 lines may not exceed
                                ' it and type 2 lines may not fall short of it.
                                If disc_receipt > totaldueline And Not (Alloc.CustTransTransType = 2) Then
                                    Throw New InvalidUserOperationException("Foreign receipt amount is greater than total amounts remaining.")
                                End If

                                If disc_receipt < totaldueline And Alloc.CustTransTransType = 2 Then
                                    Throw New InvalidUserOperationException("Foreign receipt amount is greater than total deposit remaining.")
                                End If
                                If Alloc.CustTransTransType = 2 Then

                                    If duewithreferencerate <= formemos Then

                                        If Alloc.CustTransTransType = 2 Then
                                            Alloc.ActualPrepayAmountHome = formemos
                                            Cash = Cash + formemos
                                        Else
                                            Alloc.AcutalAPAmountHome = formemos
                                            APs = APs + formemos
                                        End If
                                    Else

                                        TotalDiffForeign = TotalDiffForeign + amt2
                                        If Alloc.CustTransTransType = 2 Then
                                            Alloc.ActualPrepayAmountHome = duewithreferencerate
                                            Alloc.VarianceHome = amt2
                                            Cash += duewithreferencerate
                                        Else
                                            Alloc.AcutalAPAmountHome = duewithreferencerate
                                            Alloc.VarianceHome = amt2
                                            APs = APs + duewithreferencerate
                                        End If

                                    End If

                                Else
                                    'Creating Credit Supplier Memos
                                    If duewithreferencerate >= formemos Then

                                        ' A non-type-2 line reaches here when the home due is at
                                        ' least the converted amount, so the converted amount is
                                        ' posted. For example, a home due of 1,900 against 950
                                        ' converted posts 950.
                                        If Alloc.CustTransTransType = 2 Then
                                            Alloc.ActualPrepayAmountHome = formemos
                                            Cash = Cash + formemos
                                        Else
                                            Alloc.AcutalAPAmountHome = formemos
                                            APs = APs + formemos
                                        End If
                                    Else
                                        ' The home due is below the converted amount. The home due
                                        ' is posted and amt2 is recorded as the variance, but only
                                        ' the non-type-2 path adds amt2 to TotalDiffForeign.
                                        If Alloc.CustTransTransType = 2 Then
                                            Alloc.ActualPrepayAmountHome = duewithreferencerate
                                            Alloc.VarianceHome = amt2
                                            Cash = Cash + duewithreferencerate
                                        Else
                                            TotalDiffForeign = TotalDiffForeign + amt2
                                            Alloc.AcutalAPAmountHome = duewithreferencerate
                                            Alloc.VarianceHome = amt2
                                            APs = APs + duewithreferencerate
                                        End If

                                    End If


                                End If

                            Else

                                ' For a zero or negative due, the comparisons are mirrored:
                                ' non-type-2 lines may not be smaller (more negative) than the
                                ' due, and type 2 lines may not be larger.
                                If disc_receipt < totaldueline And Not (Alloc.CustTransTransType = 2) Then
                                    Throw New InvalidUserOperationException("Foreign receipt amount is less than total amounts remaining.")
                                End If

                                If disc_receipt > totaldueline And Alloc.CustTransTransType = 2 Then
                                    Throw New InvalidUserOperationException("Foreign receipt amount is less than total deposit remaining.")
                                End If

                                If Alloc.CustTransTransType = 2 Then

                                    ' Type 2 line: when the home due is at least the converted
                                    ' amount, the converted amount is posted. Otherwise the home
                                    ' due is posted with variance amt2, which also goes into
                                    ' TotalDiffForeign.
                                    If duewithreferencerate >= formemos Then

                                        If Alloc.CustTransTransType = 2 Then
                                            Alloc.ActualPrepayAmountHome = formemos
                                            Cash = Cash + formemos
                                        Else
                                            Alloc.AcutalAPAmountHome = formemos
                                            APs = APs + formemos
                                        End If

                                    Else

                                        TotalDiffForeign = TotalDiffForeign + amt2
                                        If Alloc.CustTransTransType = 2 Then
                                            Alloc.ActualPrepayAmountHome = duewithreferencerate
                                            Alloc.VarianceHome = amt2
                                            Cash += duewithreferencerate
                                        Else
                                            Alloc.AcutalAPAmountHome = duewithreferencerate
                                            Alloc.VarianceHome = amt2
                                            APs = APs + duewithreferencerate
                                        End If


                                    End If

                                Else
                                    'Creating Credit Supplier Memos
                                    If duewithreferencerate <= formemos Then

                                        ' Non-type-2 line with a negative due: a converted amount
                                        ' at or above the home due is posted as is. Otherwise the
                                        ' home due is posted and the variance is recorded.
                                        If Alloc.CustTransTransType = 2 Then
                                            Alloc.ActualPrepayAmountHome = formemos
                                            Cash = Cash + formemos
                                        Else
                                            Alloc.AcutalAPAmountHome = formemos
                                            APs = APs + formemos
                                        End If


                                    Else


                                        If Alloc.CustTransTransType = 2 Then
                                            Alloc.ActualPrepayAmountHome = duewithreferencerate
                                            Alloc.VarianceHome = amt2
                                            Cash = Cash + duewithreferencerate
                                        Else
                                            TotalDiffForeign = TotalDiffForeign + amt2
                                            Alloc.AcutalAPAmountHome = duewithreferencerate
                                            Alloc.VarianceHome = amt2
                                            APs = APs + duewithreferencerate
                                        End If


                                    End If


                                End If

                            End If
                        End If

                    Next

                End If

                ' The cash totals change sign after accumulation, while the AP totals keep theirs.
                Cash = Cash * -1
                CashFinForeign = CashFinForeign * -1

                Dim Transdate = cboCurrency.Text
                Dim CashDenot As Decimal
                Dim RefBank As String
                Dim refCustomer As String
                Dim refDocNoAtDK As String = String.Empty
                If blnHasPrincipalError = False Then
                    CashDenot = ReceiptTotal
                Else
                    CashDenot = ReceiptTotal * nudBankExchange.Value
                End If

                Dim ExchRate As Decimal = nudBankExchange.Value
                Dim receiptaccount As String = txtAcct1.Text
                Dim custname As String = bmRow.AccountName
                Dim currency As String = String.Empty
                ' This snapshot holds every allocation of the row, zero lines included. The
                ' counter loop below counts only nonzero lines.
                Dim lstAllocationPerReceipt As List(Of BMAllocations) = (From l In lstAllocations
                                                                         Where l.ParentAccountName = bmRow.AccountName).ToList
                Dim strDocumentNumber As String = String.Empty 'TO HOLD FIRST DOC NUMBER ATTACHED AS AN ALLOCATION
                ' The department for the warnings comes from the receipt (bank) account, not from
                ' the customer.
                Dim intDocumentDepartmentID As Integer = mSysFunctions.GetDepartmentNumber(receiptaccount)
                Dim decDocumentNumberCounter As Integer = 0

                ' With no deposit, the first nonzero allocation gives strDocumentNumber, and
                ' currency takes its text before the first "-". For example, "INV-1042" gives
                ' "INV", and a number with no "-" leaves currency empty.
                If bmRow.Deposit = 0 Then
                    For Each Alloc As BMAllocations In qry
                        If Alloc.DiscountTaken + Alloc.ReceiptAmount = 0 Then Continue For
                        decDocumentNumberCounter += 1
                        If decDocumentNumberCounter = 1 Then
                            strDocumentNumber = Alloc.DocumentNumber
                            If Not String.IsNullOrEmpty(strDocumentNumber) AndAlso strDocumentNumber.IndexOf("-") >= 0 Then
                                currency = strDocumentNumber.Substring(0, strDocumentNumber.IndexOf("-"))
                            End If
                        End If
                    Next
                End If
                ' Reset so the row reports None unless one of the department warnings below is
                ' shown.
                bmRow.ResultWarningMessageForCustomer = DialogResult.None
                ' Department checks run only when the receipt account maps to a nonzero
                ' department.
                If intDocumentDepartmentID <> 0 Then
                    Dim nvarDebtorDepartment As Integer = intDocumentDepartmentID
                    Dim nvarCustomerDepartment As Integer = clDepartment.GetCustomerDepartment(custname, Nothing)
                    Dim nvarInvoiceDepartmentID As Integer = 0
                    Dim bln As Boolean = False
                    ' With exactly one allocation, its prefix and document number are used even if
                    ' its amount is zero. Otherwise the single nonzero allocation counted above is
                    ' used, which happens only when Deposit is 0.
                    If lstAllocationPerReceipt.Count = 1 Then  'EACH RECEIPT CAN HAVE MULTIPLE ALLOCATIONS BUT MUST HAVE ONLY 1 DOC NUMBER
                        If Not String.IsNullOrEmpty(lstAllocationPerReceipt(0).DocumentNumber) AndAlso lstAllocationPerReceipt(0).DocumentNumber.IndexOf("-") >= 0 Then
                            currency = lstAllocationPerReceipt(0).DocumentNumber.Substring(0, lstAllocationPerReceipt(0).DocumentNumber.IndexOf("-"))
                        End If
                        ' The invoice department is looked up only for prefixes in the allowed
                        ' list. Otherwise bln stays False and only the customer department is
                        ' compared.
                        If clDepartment.lstAllowedDocNumnersForReceipts.Contains(currency) Then
                            bln = True
                            strDocumentNumber = lstAllocationPerReceipt(0).DocumentNumber
                            nvarInvoiceDepartmentID = clDepartment.GetSalesInvoiceDepartment(strDocumentNumber, Nothing)
                        End If

                    ElseIf decDocumentNumberCounter = 1 Then
                        If clDepartment.lstAllowedDocNumnersForReceipts.Contains(currency) Then
                            bln = True


                            nvarInvoiceDepartmentID = clDepartment.GetSalesInvoiceDepartment(strDocumentNumber, Nothing)
                        End If
                    End If

                    If bln Then
                        If nvarCustomerDepartment <> 0 OrElse nvarInvoiceDepartmentID <> 0 Then

                            ' The invoice department takes priority. The customer department is
                            ' compared only when the invoice has none.
                            If nvarInvoiceDepartmentID <> 0 Then

                                If nvarInvoiceDepartmentID <> nvarDebtorDepartment Then
                                    ' The Yes/No answer is stored on the row for the caller. It
                                    ' does not change this method's return value.
                                    bmRow.ResultWarningMessageForCustomer = System.Windows.MessageBox.Show(String.Format(clDepartment.strWarningMessageForCustomer, "(" & custname & ")", "(" & nvarDebtorDepartment & ")", clDepartment.GetWarningMessageForReceipts(currency), "(" & nvarInvoiceDepartmentID & ")"), System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Exclamation)

                                End If
                            Else

                                If nvarCustomerDepartment <> nvarDebtorDepartment Then
                                    bmRow.ResultWarningMessageForCustomer = System.Windows.MessageBox.Show(String.Format(clDepartment.strWarningMessageForCustomer, "(" & custname & ")", "(" & nvarDebtorDepartment & ")", clDepartment.GetWarningMessageForReceipts(String.Empty), "(" & nvarCustomerDepartment & ")"), System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Exclamation)
                                End If
                            End If
                        End If
                    ElseIf nvarCustomerDepartment <> 0 AndAlso nvarCustomerDepartment <> nvarDebtorDepartment Then
                        ' Without a usable document prefix, a nonzero customer department that
                        ' differs from the bank account's department triggers the same warning.
                        bmRow.ResultWarningMessageForCustomer = System.Windows.MessageBox.Show(String.Format(clDepartment.strWarningMessageForCustomer, "(" & custname & ")", "(" & nvarDebtorDepartment & ")", clDepartment.GetWarningMessageForReceipts(String.Empty), "(" & nvarCustomerDepartment & ")"), System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Exclamation)
                    End If
                End If


            Catch errInner As System.Exception
                ' Exchange-rate-out messages are shown as they are. Any other error is rebuilt
                ' with the line ID, as a plain Exception when its type has no public (String,
                ' Exception) constructor.
                If errInner.Message.StartsWith("Currency exchange rate out", StringComparison.Ordinal) Then
                    MessageBox.Show(errInner.Message, "Invalid User Operation", MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Else
                    Dim tWrap As System.Type = If(errInner.GetType.GetConstructor(New System.Type() {GetType(String), GetType(Exception)}) Is Nothing, GetType(Exception), errInner.GetType)
                    ' The rebuilt error keeps the original as its inner exception and prefixes its
                    ' message with the row ID and a line break.
                    Dim err As System.Exception = DirectCast(Activator.CreateInstance(tWrap, "Error On Line ID: " & bmRow.ID & vbCrLf & errInner.Message, errInner), System.Exception)
                    mSystemVariables.ErrorDialog.Show(err, frmBankManager, False)
                End If

                ' Both kinds of error end with False after the message is shown.
                Return False
            End Try

            ' Reached only when no check returned early and nothing threw in either block.
            Return True
        Catch err As System.Exception
            mSystemVariables.ErrorDialog.Show(err, frmBankManager, False)
            Return False
        End Try

    End Function
End Class

End Namespace
