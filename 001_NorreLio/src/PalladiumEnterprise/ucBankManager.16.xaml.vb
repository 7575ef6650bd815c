' Keeps allocation rows in the bank manager's allocations grid consistent after a discount or
' amount cell is edited on a receipt or a payment. Each edit forces the value to the sign of the
' row's due amount and clamps discount plus amount so they never pass it. When a header receipt
' amount is set, the edited amount is also capped against it. CalcIT then rebuilds the header
' totals (matched, withholding tax, total, deposit, unmatched) from every allocation row and
' writes the deposit back to the current setup row. Shared flags such as blnLoading,
' blnDepositChanged, blnCalcCustExchange and blnUpdatingExchangeRate decide when and how that
' recalculation runs.
Imports System.ComponentModel
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL
Imports Palladium.Controls
Imports Palladium.Common
Imports System.Windows
Imports Palladium.ViewModels
Imports Palladium.BusinessService

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Col 1 is the discount cell and Col 2 the amount cell; any other value only refreshes the
    ''' tax-exclusive amount and totals. No return value is assigned, so callers always get False.
    ''' </summary>
    Friend Function FlxAfterEditAllocationReceipts(ByVal bmRow As BMSetup, bmAllocation As BMAllocations, ByVal Col As Integer) As Boolean
        ' Stays True while the allocation properties below are rewritten, and is cleared before
        ' CalcIT and AllocationViewEditing run.
        blnFlexAfterEditInProgress = True

        If Col = 1 Then    'DISC
            ' The discount takes the sign of the due amount. For example, with due -100, a typed
            ' discount of 5 becomes -5.
            If bmAllocation.DiscountTaken > 0 And bmAllocation.DueAmountIncl < 0 Then
                bmAllocation.DiscountTaken *= -1
            ElseIf bmAllocation.DiscountTaken < 0 And bmAllocation.DueAmountIncl > 0 Then
                bmAllocation.DiscountTaken *= -1
            End If

            ' Caps the discount at the due amount in either direction: with due 100 a discount of
            ' 120 becomes 100, and with due -100 a discount of -120 becomes -100.
            If bmAllocation.DiscountTaken > bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl > 0 Then
                bmAllocation.DiscountTaken = bmAllocation.DueAmountIncl
            ElseIf bmAllocation.DiscountTaken < bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl < 0 Then
                bmAllocation.DiscountTaken = bmAllocation.DueAmountIncl
            End If

            ' In the discount column the amount absorbs any overflow. With due 100, discount 10
            ' and amount 95, the amount drops to 90.
            If bmAllocation.DiscountTaken + bmAllocation.ReceiptAmount > bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl > 0 Then
                bmAllocation.ReceiptAmount = bmAllocation.DueAmountIncl - bmAllocation.DiscountTaken
            ElseIf bmAllocation.DiscountTaken + bmAllocation.ReceiptAmount < bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl < 0 Then
                bmAllocation.ReceiptAmount = bmAllocation.DueAmountIncl - bmAllocation.DiscountTaken
            End If

            ' On HP rows a discount is only allowed on full settlement. With due 100, available
            ' discount 5 and amount 90, 90 < 95, so the discount is zeroed, a message is shown and
            ' the row edit is cancelled.
            If bmRow.isHP Then
                If bmAllocation.ReceiptAmount < bmAllocation.DueAmountIncl - bmAllocation.DiscountAvailable Then
                    bmAllocation.DiscountTaken = 0
                    System.Windows.MessageBox.Show("Discounts can only be taken upon full settlement", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                    tblAllocationsView.CancelRowEdit()
                End If
            End If

        End If


        ' Mirrors the discount column, but here the amount is clamped first and the discount
        ' absorbs the overflow.
        If Col = 2 Then    'AMT.
            If bmAllocation.ReceiptAmount > 0 And bmAllocation.DueAmountIncl < 0 Then
                bmAllocation.ReceiptAmount *= -1
            ElseIf bmAllocation.ReceiptAmount < 0 And bmAllocation.DueAmountIncl > 0 Then
                bmAllocation.ReceiptAmount *= -1
            End If

            If bmAllocation.ReceiptAmount > bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl > 0 Then
                bmAllocation.ReceiptAmount = bmAllocation.DueAmountIncl
            ElseIf bmAllocation.ReceiptAmount < bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl < 0 Then
                bmAllocation.ReceiptAmount = bmAllocation.DueAmountIncl
            End If

            ' With due 100, amount 95 and discount 10, the discount drops to 5.
            If bmAllocation.DiscountTaken + bmAllocation.ReceiptAmount > bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl > 0 Then
                bmAllocation.DiscountTaken = bmAllocation.DueAmountIncl - bmAllocation.ReceiptAmount
            ElseIf bmAllocation.DiscountTaken + bmAllocation.ReceiptAmount < bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl < 0 Then
                bmAllocation.DiscountTaken = bmAllocation.DueAmountIncl - bmAllocation.ReceiptAmount
            End If

            ' The cap against the header only applies when a header receipt amount is set; a zero
            ' header leaves the amount as clamped above.
            If Not nudReceiptAmt.Value = 0 Then
                Dim dblAMT As Decimal
                Dim dblTotalReceiptNotMe As Decimal
                Dim dblWHT As Decimal

                ' dblAMT totals every row, this one included, while dblTotalReceiptNotMe leaves
                ' out the edited row. Rows whose amount compares equal to Nothing (zero for a
                ' numeric property) are skipped.
                For Each row As BMAllocations In CType(gcAllocations.ItemsSource, BindingList(Of BMAllocations)).Where(Function(x) x.ReceiptAmount <> Nothing)
                    If row.CustTransID = bmAllocation.CustTransID Then
                        dblAMT += row.ReceiptAmount
                        dblWHT += row.WithholdingTax
                    Else
                        dblAMT += row.ReceiptAmount
                        dblTotalReceiptNotMe += row.ReceiptAmount
                        dblWHT += row.WithholdingTax
                    End If
                Next




                ' For a positive header, an overrun gives this row only what remains after the
                ' other rows and the deposit. With ReceiptAmtWHT 1000, other rows 700, deposit 0
                ' and this row typed as 400, the total is 1100, so the row becomes 300.
                If nudReceiptAmt.Value > 0 Then
                    If dblAMT > bmRow.ReceiptAmtWHT Then
                        bmAllocation.ReceiptAmount = bmRow.ReceiptAmtWHT - (dblTotalReceiptNotMe + nudDeposit.Value)
                    End If
                Else
                    ' For a negative header the test is made against the header control value, but
                    ' the new amount is still derived from ReceiptAmtWHT.
                    If dblAMT < nudReceiptAmt.Value Then
                        bmAllocation.ReceiptAmount = bmRow.ReceiptAmtWHT - (dblTotalReceiptNotMe + nudDeposit.Value)

                    End If
                End If
            End If

            If bmRow.isHP Then
                If bmAllocation.ReceiptAmount < bmAllocation.DueAmountIncl - bmAllocation.DiscountAvailable Then
                    bmAllocation.DiscountTaken = 0
                    System.Windows.MessageBox.Show("Discounts can only be taken upon full settlement", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                    tblAllocationsView.CancelRowEdit()
                End If
            End If

        End If

        ' amount / (1 + (incl - excl) / excl) equals amount * excl / incl. With incl 115, excl 100
        ' and amount 57.5, the result is 50. A zero DueAmountExcl throws on division and gives 0.
        Try
            bmAllocation.ReceiptsAmount = bmAllocation.ReceiptAmount / (1 + ((bmAllocation.DueAmountIncl - bmAllocation.DueAmountExcl) / bmAllocation.DueAmountExcl))
        Catch
            bmAllocation.ReceiptsAmount = 0
        End Try

        ' The flag is cleared before the follow-up calls, so they see the edit as finished.
        blnFlexAfterEditInProgress = False

        ' CalcIT refreshes the header totals first, then AllocationViewEditing is called in its
        ' editor-opening mode with an empty field name.
        CalcIT()
        AllocationViewEditing(bmAllocation, "", True, 0)

    End Function

    ''' <summary>
    ''' Same sign and due-amount clamping as the receipt variant, but with no HP discount rule and
    ''' no in-progress flag. The header cap also allows for foreign-bank exchange rates.
    ''' </summary>
    Friend Function FlxAfterEditAllocationPayments(ByVal bmrow As BMSetup, bmAllocation As BMAllocations, ByVal Col As Integer) As Boolean

        If Col = 1 Then    'DISC
            If bmAllocation.DiscountTaken > 0 And bmAllocation.DueAmountIncl < 0 Then
                bmAllocation.DiscountTaken *= -1
            ElseIf bmAllocation.DiscountTaken < 0 And bmAllocation.DueAmountIncl > 0 Then
                bmAllocation.DiscountTaken *= -1
            End If

            If bmAllocation.DiscountTaken > bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl > 0 Then
                bmAllocation.DiscountTaken = bmAllocation.DueAmountIncl
            ElseIf bmAllocation.DiscountTaken < bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl < 0 Then
                bmAllocation.DiscountTaken = bmAllocation.DueAmountIncl
            End If

            If bmAllocation.DiscountTaken + bmAllocation.ReceiptAmount > bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl > 0 Then
                bmAllocation.ReceiptAmount = bmAllocation.DueAmountIncl - bmAllocation.DiscountTaken
            ElseIf bmAllocation.DiscountTaken + bmAllocation.ReceiptAmount < bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl < 0 Then
                bmAllocation.ReceiptAmount = bmAllocation.DueAmountIncl - bmAllocation.DiscountTaken
            End If
        End If

        If Col = 2 Then    'AMT.
            If bmAllocation.ReceiptAmount > 0 And bmAllocation.DueAmountIncl < 0 Then
                bmAllocation.ReceiptAmount *= -1
            ElseIf bmAllocation.ReceiptAmount < 0 And bmAllocation.DueAmountIncl > 0 Then
                bmAllocation.ReceiptAmount *= -1
            End If

            If bmAllocation.ReceiptAmount > bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl > 0 Then
                bmAllocation.ReceiptAmount = bmAllocation.DueAmountIncl
            ElseIf bmAllocation.ReceiptAmount < bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl < 0 Then
                bmAllocation.ReceiptAmount = bmAllocation.DueAmountIncl
            End If

            If bmAllocation.DiscountTaken + bmAllocation.ReceiptAmount > bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl > 0 Then
                bmAllocation.DiscountTaken = bmAllocation.DueAmountIncl - bmAllocation.ReceiptAmount
            ElseIf bmAllocation.DiscountTaken + bmAllocation.ReceiptAmount < bmAllocation.DueAmountIncl And bmAllocation.DueAmountIncl < 0 Then
                bmAllocation.DiscountTaken = bmAllocation.DueAmountIncl - bmAllocation.ReceiptAmount
            End If

            If Not nudReceiptAmt.Value = 0 Then
                Dim dblAMT As Decimal
                Dim dblTotalReceiptNotMe As Decimal

                ' For the matching row, the edited allocation's own amount is added. That makes
                ' dblAMT + deposit - this amount equal to the other rows plus the deposit.
                For Each row As BMAllocations In CType(gcAllocations.ItemsSource, BindingList(Of BMAllocations)).Where(Function(x) x.ReceiptAmount <> Nothing)
                    If row.CustTransID = bmAllocation.CustTransID Then
                        dblAMT += bmAllocation.ReceiptAmount
                    Else
                        dblAMT += row.ReceiptAmount
                        dblTotalReceiptNotMe += row.ReceiptAmount
                    End If
                Next

                If nudReceiptAmt.Value > 0 Then
                    ' For a foreign bank the limit is ReceiptAmtWHT converted by bank / customer
                    ' rate. With ReceiptAmtWHT 1000, bank rate 1 and customer rate 2, the limit is
                    ' 500, and this row gets 500 minus the other rows and the deposit.
                    If blnIsForeignBank Then
                        If dblAMT + nudDeposit.Value - bmAllocation.ReceiptAmount > (bmrow.ReceiptAmtWHT * nudBankExchange.Value) / nudCustExchange.Value Then
                            bmAllocation.ReceiptAmount = ((bmrow.ReceiptAmtWHT * nudBankExchange.Value) / nudCustExchange.Value) - (dblTotalReceiptNotMe + nudDeposit.Value)
                        End If
                    Else
                        If dblAMT + nudDeposit.Value - bmAllocation.ReceiptAmount > bmrow.ReceiptAmtWHT Then
                            bmAllocation.ReceiptAmount = bmrow.ReceiptAmtWHT - (dblTotalReceiptNotMe + nudDeposit.Value)
                        End If
                    End If
                Else
                    ' The negative header branches negate the converted limit and add back the
                    ' other rows and the deposit.
                    If blnIsForeignBank Then
                        If dblAMT + nudDeposit.Value - bmAllocation.ReceiptAmount < nudReceiptAmt.Value Then
                            bmAllocation.ReceiptAmount = (((bmrow.ReceiptAmtWHT * nudBankExchange.Value) / nudCustExchange.Value) * -1) + (dblTotalReceiptNotMe + nudDeposit.Value)
                        End If
                    Else
                        If dblAMT + nudDeposit.Value - bmAllocation.ReceiptAmount < nudReceiptAmt.Value Then
                            bmAllocation.ReceiptAmount = (bmrow.ReceiptAmtWHT * -1) + (dblTotalReceiptNotMe + nudDeposit.Value)
                        End If
                    End If
                End If
            End If

        End If

        ' A zero original exclusive amount forces the exclusive payment to 0. Otherwise the same
        ' excl/incl ratio as for receipts is used, and a zero exclusive due also gives 0.
        If bmAllocation.OriginalAmountExcl = 0 Then
            bmAllocation.PaymentAmtExcl = 0
        Else
            Try
                bmAllocation.PaymentAmtExcl = bmAllocation.ReceiptAmount / (1 + ((bmAllocation.DueAmountIncl - bmAllocation.DueAmountExcl) / bmAllocation.DueAmountExcl))
            Catch
                bmAllocation.PaymentAmtExcl = 0
            End Try
        End If
        CalcIT()
    End Function

    ''' <summary>
    ''' Rebuilds all header totals from the allocation rows. It does nothing while blnLoading is
    ''' set. Without an explicit row it works on the current row of gcBankManager; dueAmount is not
    ''' read.
    ''' </summary>
    Private Sub CalcIT(Optional CalcExchange As Boolean = True, Optional bmRow As BMSetup = Nothing, Optional dueAmount As Decimal = 0)
        If blnLoading Then
            Exit Sub
        End If
        Try
            Dim dblAMT As Decimal
            Dim dblPaymAmt As Decimal
            Dim dblDisc As Decimal
            Dim Alloc As Object

            If IsNothing(bmRow) Then bmRow = gcBankManager.CurrentItem



            ' Only allocation rows whose CustTransID differs from Nothing take part in the totals
            ' below.
            Alloc = CType(gcAllocations.ItemsSource, BindingList(Of BMAllocations)).Where(Function(x) x.CustTransID <> Nothing)
            ' Every total is zeroed first, so values from a previous row or an earlier pass cannot
            ' leak into this one.
            nudDiscMatched.Value = 0
            nudReceipt.Value = 0
            nudReceiptAmt.Value = 0
            nudDeposit.Value = 0
            nudTotal.Value = 0
            nudReceiptUnmatched.Value = 0
            nudWithholdTaxAmt.Value = 0

            ' Both flags are raised before CalcCustExchange runs and are lowered again in Finally,
            ' even if an error occurs.
            If CalcExchange = True Then
                blnCalcCustExchange = True 'truggering it without the nudCustExchange.value 
                blnUpdatingExchangeRate = True

                ' this is to ensure that the foreign currency amounts are correct and not over/under by rounding. At the end when gcbankman
                ' (thus custidbasexchange and is relooked at. 
                CalcCustExchange(bmRow)
            End If

            ' General Ledger and Bank Transfer rows leave here with the totals still zero, and the
            ' deposit is not written back.
            If bmRow.AccountType = "General Ledger" Or bmRow.AccountType = "Bank Transfer" Then Exit Sub

            blnDepositChanged = True

            ' Each header amount converts Total by bank rate over customer rate. With Total 200,
            ' customer rate 2 and bank rate 1, that gives 100. A vendor receipt is negated and
            ' also seeds the matched and deposit values; other receipts only set the receipt
            ' amount.
            If bmRow.DocumentType = "Receipt" Then
                If bmRow.AccountType = PL_NameVendors Then
                    nudReceiptAmt.Value = ((bmRow.Total / bmRow.CustExchange) * nudBankExchange.Value) * -1
                    nudReceipt.Value = ((bmRow.Total / bmRow.CustExchange) * nudBankExchange.Value) * -1
                    nudDeposit.Value = ((bmRow.Total / bmRow.CustExchange) * nudBankExchange.Value) * -1
                    blnDepositChanged = True
                Else
                    nudReceiptAmt.Value = ((bmRow.Total / bmRow.CustExchange) * nudBankExchange.Value)
                End If
            ElseIf bmRow.DocumentType = "Payment" Then
                If bmRow.AccountType = PL_NameCustomer Then
                    nudReceiptAmt.Value = ((bmRow.Total / bmRow.CustExchange) * nudBankExchange.Value)
                    nudReceipt.Value = ((bmRow.Total / bmRow.CustExchange) * nudBankExchange.Value)
                    nudDeposit.Value = ((bmRow.Total / bmRow.CustExchange) * nudBankExchange.Value)
                    blnDepositChanged = True
                Else
                    ' A payment to anyone but a customer takes its customer rate from the control
                    ' rather than from the row, and is negated.
                    nudReceiptAmt.Value = (bmRow.Total / nudCustExchange.Value * nudBankExchange.Value) * -1
                End If
            End If

            ' Sums discount, amount and exclusive payment over the filtered rows.
            For Each row As BMAllocations In Alloc
                dblDisc += row.DiscountTaken
                dblAMT += row.ReceiptAmount
                dblPaymAmt += row.PaymentAmtExcl
            Next

            nudDiscMatched.Value = dblDisc
            nudReceipt.Value = dblAMT   'Total Matched

            ' Manual rows keep their stored tax. Otherwise, unless a tax edit or the tax-line
            ' button flag is set, the tax is the exclusive total times rate / 100, negated and
            ' rounded to 2 places: 1000 at 5% gives -50. When either flag is set, the tax stays at
            ' the 0 set above.
            If bmRow.isWHTManualAmt Then
                nudWithholdTaxAmt.Value = bmRow.WHTAmt
            ElseIf blnWTChanged = False And blnFromTaxLineButton = False Then  ' if Tax Line button has not been clicked.
                nudWithholdTaxAmt.Value = Math.Round((dblPaymAmt - (dblPaymAmt * (1 - (bmRow.WithholdTax / 100)))) * -1, 2)
                bmRow.WHTAmt = nudWithholdTaxAmt.Value
            End If
            Dim dblTotal As Decimal
            ' Total is the receipt amount plus the (usually negative) withholding tax.
            dblTotal = nudReceiptAmt.Value + nudWithholdTaxAmt.Value
            nudTotal.Value = dblTotal

            ' blnDepositChanged was set True above, so this block runs on every pass that gets
            ' past the account-type exit.
            If blnDepositChanged = True Then
                ' With a receipt amount of 1000, matched 800 and tax 0, the total 1000 is not
                ' below 1000, so the deposit is 1000 - 800 = 200.
                If Not nudReceiptAmt.Value = 0 And nudTotal.Value >= nudReceiptAmt.Value Then 'sets the deposit to the difference between the total and the receipt amount only when this is triggered by the Amt.
                    If bmRow.DocumentType = "Payment" And bmRow.AccountType = PL_NameCustomer Then
                        nudDeposit.Value = nudReceiptAmt.Value - (nudReceipt.Value + nudWithholdTaxAmt.Value)
                    ElseIf bmRow.DocumentType = "Receipt" And bmRow.AccountType = PL_NameVendors Then
                        'REFUND - SUPPLIER
                        If nudReceipt.Value < 0 Then
                            ' For a vendor refund, the deposit is only positive when the header
                            ' still exceeds the matched amount; otherwise it is forced to 0.
                            If (nudReceiptAmt.Value - nudReceipt.Value) > 0 Then
                                'REFUND
                                nudDeposit.Value = (Math.Abs(nudReceiptAmt.Value)) - (nudReceipt.Value + nudWithholdTaxAmt.Value)
                            Else
                                'NEGATIVE REFUND?
                                nudDeposit.Value = 0
                            End If
                        Else
                            If ((Math.Abs(nudReceiptAmt.Value) - nudReceipt.Value)) > 0 Then
                                nudDeposit.Value = (Math.Abs(nudReceiptAmt.Value)) - (nudReceipt.Value + nudWithholdTaxAmt.Value)

                            Else
                                nudDeposit.Value = 0
                            End If
                        End If
                    Else
                        nudDeposit.Value = nudReceiptAmt.Value - (nudReceipt.Value + nudWithholdTaxAmt.Value)
                    End If
                Else
                    ' With a tax of -50, the total 950 is below 1000, so the deposit is taken as
                    ' receipt amount minus matched, ignoring the tax: 1000 - 800 = 200.
                    If nudWithholdTaxAmt.Value <> 0 Then
                        nudDeposit.Value = nudReceiptAmt.Value - nudReceipt.Value
                    End If
                End If
                blnDepositChanged = False
            End If

            ' Since the total is the receipt amount plus tax, the unmatched value works out to the
            ' negated tax: a tax of -50 gives 50.
            If nudReceiptAmt.Value <> 0 Then
                nudReceiptUnmatched.Value = (nudTotal.Value - nudReceiptAmt.Value) * -1

            End If
            ' The deposit shown in the header is stored back on the setup row.
            bmRow.Deposit = nudDeposit.Value

            blnCalcCustExchange = False
            blnUpdatingExchangeRate = False

        Catch ex As Exception
        Finally
            ' An exception is swallowed and leaves the totals as far as they got; both exchange
            ' flags are cleared either way.
            blnCalcCustExchange = False
            blnUpdatingExchangeRate = False
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds TypeList with the four account types in a fixed order. The two literal names match
    ''' the strings that CalcIT compares against.
    ''' </summary>
    Public Sub LoadLists()
        Dim strType As String

        TypeList.Clear()

        'TAG (33)
        TypeList.Add(PL_NameCustomer)

        'TAG (34)
        TypeList.Add(PL_NameVendors)

        'TAG (35)
        strType = "Bank Transfer"
        TypeList.Add(strType)

        'TAG (36)
        strType = "General Ledger"
        TypeList.Add(strType)

    End Sub

    Private Sub AccountEditor_DefaultButtonClick(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub TaxCodeEditor_DefaultButtonClick(sender As Object, e As RoutedEventArgs)

    End Sub
    Private Sub tblAllocationsView_CellValueChanged(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)
        ' A changed cell passes its new value with the editor-opening flag False.
        AllocationViewEditing(e.Row, e.Column.FieldName, False, e.Value)
    End Sub

    Private Sub tblAllocationsView_ShowingEditor(sender As Object, e As ShowingEditorEventArgs)

        ' When a cell is about to open an editor, a True result from AllocationViewEditing cancels
        ' the editor.
        e.Cancel = AllocationViewEditing(e.Row, e.Column.FieldName, True, 0)

    End Sub

End Class
End Namespace
