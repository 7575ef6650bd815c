' Recomputes allocation amounts in the bank manager's allocation grid after a receipt or discount
' cell is edited, then refreshes the unmatched total, the row's tax-exclusive payment amount and
' the withholding-tax selection. AllocationViewEditing works on the edited row and the BindingList
' behind gcAllocations. It caps or redistributes ReceiptAmount against the row's due amount, the
' transaction Total and the receipt amount box. For negative-due rows on customer payments or
' vendor receipts it hands over to AutoMatchPayments or AutoMatchReceipts. CheckArrears blocks the
' edit while penalty arrears exceed overdue-interest allocations, unless the row is an
' overdue-interest row.
Imports System.ComponentModel
Imports System.Windows
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise

Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Returns True when the focused bank line is posted or the arrears rule stops the edit.
    ''' Returns False when the row is Nothing or the recalculation completes.
    ''' </summary>
    Private Function AllocationViewEditing(ByVal row As Object, ByVal colName As String, Optional blnFromClick As Boolean = True, Optional ByVal decValue As Decimal = 0) As Boolean
        ' The posted check runs before anything else, so a posted line never has its allocations
        ' changed and its match buttons stay disabled.
        If Convert.ToBoolean(TableView.Grid.GetCellValue(TableView.FocusedRowHandle, "Posted")) Then
            btnAutoMatch1.IsEnabled = False
            btnMatchAll.IsEnabled = False
            Return True
        Else
            btnAutoMatch1.IsEnabled = True
            btnMatchAll.IsEnabled = True
        End If

        Dim oTran As BMSetup = gcBankManager.CurrentItem
        Dim oAlloc As BMAllocations = row
        If IsNothing(oAlloc) Then Return False
        Dim bdList As BindingList(Of BMAllocations) = gcAllocations.ItemsSource

        ' A programmatic edit with a zero value changes no amounts and only refreshes totals. A
        ' non-zero value is written into the row before the rules below see it.
        If colName = "ReceiptAmount" And Not blnFromClick Then
            If decValue = 0 Then
                GoTo UpdateTotals
            Else
                oAlloc.ReceiptAmount = decValue
            End If
        End If

        Dim ItemOrder As Object

        ' A click on a row that already holds an amount also goes straight to the totals, so an
        ' existing allocation is not redistributed.
        If colName = "ReceiptAmount" And blnFromClick Then
            If oAlloc.ReceiptAmount <> 0 Then
                GoTo UpdateTotals
            End If
        End If

        ItemOrder = (From t In bdList Where t.DueAmountIncl <> 0 Order By t.ReceiptAmount)

        Dim amountAllocated As Decimal = 0
        Dim discountExcl As Decimal = 0
        Dim totalDiscount As Decimal = 0
        ' Rows are visited in ascending ReceiptAmount order. Any amount above due plus discount is
        ' cut back, e.g. due 100 and discount 5 with receipt 120 becomes 105.
        For Each item As BMAllocations In ItemOrder
            If Math.Abs(item.ReceiptAmount) > Math.Abs(item.DueAmountIncl) + Math.Abs(item.DiscountTaken) Then
                item.ReceiptAmount = item.DueAmountIncl + item.DiscountTaken
            End If

            ' Only rows still at zero are touched, and only once the running total has passed the
            ' receipt amount box.
            If nudReceiptAmt.Value < (amountAllocated + item.ReceiptAmount) And item.ReceiptAmount = 0 Then
                item.ReceiptAmount = (nudReceiptAmt.Value - amountAllocated)
            End If

            totalDiscount += item.DiscountTaken
            amountAllocated += item.ReceiptAmount

            Try
                discountExcl += item.ReceiptAmount / (1 + ((item.DueAmountIncl - item.DueAmountExcl) / item.DueAmountExcl))
            Catch
                discountExcl += 0
            End Try
        Next

        If colName = "ReceiptAmount" Or colName = "DiscountTaken" Then
            ' Covers non-negative due amounts. A zero decValue caps the row at due plus discount,
            ' and a negative decValue clears it.
            If oAlloc.DueAmountIncl >= 0 Then
                If decValue = 0 Then
                    If oAlloc.ReceiptAmount > oAlloc.DueAmountIncl + oAlloc.DiscountTaken Then
                        oAlloc.ReceiptAmount = oAlloc.DueAmountIncl + oAlloc.DiscountTaken
                    End If
                ElseIf decValue < 0 Then
                    oAlloc.ReceiptAmount = 0
                Else
                    ' With blnIgnoreZeroAllocations True only rows with a non-zero due are summed.
                    ' With it False every row is summed.
                    Dim dueAmountExcluded = Enumerable.AsEnumerable(bdList). _
                    Where(Function(p) blnIgnoreZeroAllocations = True And p.DueAmountIncl <> 0 _
                                                                                OrElse blnIgnoreZeroAllocations = False). _
                    Sum(Function(p) Convert.ToDecimal(p.ReceiptAmount))
                    Dim Max As Decimal = 0
                    ' Max is the projected grid total: the current sum minus this row's old amount
                    ' and discount, plus the new value. Example: Total 500, sum 450 including this
                    ' row's 50, decValue 150 gives Max 550. The 50 excess is removed, so the row
                    ' gets 100.
                    Max = dueAmountExcluded - oAlloc.ReceiptAmount - oAlloc.DiscountTaken + decValue
                    If decValue <= oAlloc.DueAmountIncl And Max <= System.Math.Abs(oTran.Total) Then
                        oAlloc.ReceiptAmount = decValue
                    ElseIf Max > System.Math.Abs(oTran.Total) Then
                        Max = Max - System.Math.Abs(oTran.Total)
                        oAlloc.ReceiptAmount = decValue - Max
                    ElseIf decValue <= oAlloc.DueAmountIncl Then
                        oAlloc.ReceiptAmount = decValue
                    End If
                End If
                ' Fills rows left at zero or carrying a discount from what remains of Total. The
                ' sum includes this row's own current amount. Example: Total 500, received 420,
                ' due 100, no discount gives 80 remaining, which is not above due, so the row gets
                ' 80.
                If oAlloc.ReceiptAmount = 0 Or oAlloc.DiscountTaken <> 0 Then
                    Dim TotalReceivedAmount = Enumerable.AsEnumerable(bdList). _
                                    Where(Function(p) p.DueAmountIncl <> 0). _
                                    OrderBy(Function(p) p.ReceiptAmount). _
                                    Sum(Function(p) Convert.ToDecimal(p.ReceiptAmount))
                    If TotalReceivedAmount >= System.Math.Abs(oTran.Total) Then
                        oAlloc.ReceiptAmount = 0
                    Else
                        If TotalReceivedAmount + (oAlloc.DueAmountIncl - oAlloc.DiscountTaken) > System.Math.Abs(oTran.Total) Then
                            If Not System.Math.Abs(oTran.Total) - TotalReceivedAmount > oAlloc.DueAmountIncl Then
                                If oAlloc.DiscountTaken <> 0 Then
                                    oAlloc.ReceiptAmount = oAlloc.DueAmountIncl - oAlloc.DiscountTaken
                                Else
                                    oAlloc.ReceiptAmount = System.Math.Abs(oTran.Total) - TotalReceivedAmount
                                End If
                            End If
                        Else
                            oAlloc.ReceiptAmount = oAlloc.DueAmountIncl - oAlloc.DiscountTaken
                        End If
                    End If
                End If
            ElseIf oAlloc.DueAmountIncl < 0 And oAlloc.ReceiptAmount = 0 Then
                If oTran.Amount = 0 Then
                    oAlloc.ReceiptAmount = 0
                Else
                    If oTran.DocumentType = "Payment" And oTran.AccountType = mSystemVariables.PL_NameCustomer Then
                        ' Because And binds tighter than Or, this filter selects Deposit or
                        ' Prepayment rows whichever way blnIgnoreZeroAllocations is set.
                        Dim allocPayments = Enumerable.AsEnumerable(bdList). _
                                    Where(Function(p) blnIgnoreZeroAllocations = True And p.Reference = "Deposit" Or p.Reference = "Prepayment" _
                                          OrElse blnIgnoreZeroAllocations = False And (p.Reference = "Deposit" Or p.Reference = "Prepayment")). _
                                    Sum(Function(p) Convert.ToDecimal(p.ReceiptAmount))
                        ' The result is forced negative: a sum of 200 becomes -200, while -200
                        ' stays as it is.
                        oAlloc.ReceiptAmount = IIf(allocPayments < 0, allocPayments, allocPayments * -1)
                        AutoMatchPayments(oTran)
                    ElseIf oTran.DocumentType = "Receipt" And oTran.AccountType = mSystemVariables.PL_NameVendors Then
                        ' Selects Deposit rows whichever way blnIgnoreZeroAllocations is set.
                        Dim allocPayments = Enumerable.AsEnumerable(bdList). _
                                    Where(Function(p) blnIgnoreZeroAllocations = True And p.Reference = "Deposit" OrElse blnIgnoreZeroAllocations = False And p.Reference = "Deposit"). _
                                    Sum(Function(p) Convert.ToDecimal(p.ReceiptAmount))
                        oAlloc.ReceiptAmount = nudReceiptAmt.Value - allocPayments
                        AutoMatchReceipts(oTran, True, oAlloc.ID)
                    Else
                        ' Other transaction types take the full negative due amount.
                        oAlloc.ReceiptAmount = (oAlloc.DueAmountIncl)
                    End If
                End If
            ElseIf oAlloc.DueAmountIncl < 0 And (oAlloc.Reference = "Deposit" Or oAlloc.Reference = "Prepayment") And oAlloc.ReceiptAmount <> 0 Then
                ' Deposit and prepayment rows are kept negative and no larger than the due amount.
                ' With due -300, an amount of 400 becomes -300 and an amount of 250 becomes -250.
                If oAlloc.ReceiptAmount > Math.Abs(oAlloc.DueAmountIncl) Then
                    oAlloc.ReceiptAmount = oAlloc.DueAmountIncl
                Else
                    oAlloc.ReceiptAmount = Math.Abs(oAlloc.ReceiptAmount) * -1
                End If
            ElseIf oAlloc.ReceiptAmount <> 0 Then
                If oTran.Amount = 0 Then
                    oAlloc.ReceiptAmount = 0
                Else
                    If oTran.DocumentType = "Payment" And oTran.AccountType = mSystemVariables.PL_NameCustomer Then
                        ' Either branch of the filter reduces to rows with a positive amount.
                        Dim allocPayments = Enumerable.AsEnumerable(bdList). _
                                    Where(Function(p) blnIgnoreZeroAllocations = True And
                                          p.ReceiptAmount > 0 OrElse blnIgnoreZeroAllocations = False And p.ReceiptAmount > 0).
                                    Sum(Function(p) Convert.ToDecimal(p.ReceiptAmount))
                        If allocPayments > System.Math.Abs(nudReceiptAmt.Value) Then
                            ' When positive allocations exceed the receipt box, the excess is
                            ' added to this row's negative amount. With box 1000, positive sum
                            ' 1200 and amount 100, the result is -(100 + 200) = -300.
                            oAlloc.ReceiptAmount = (System.Math.Abs(oAlloc.ReceiptAmount) - (System.Math.Abs(nudReceiptAmt.Value) - System.Math.Abs(allocPayments))) * -1
                        Else
                            oAlloc.ReceiptAmount = Math.Abs(oAlloc.ReceiptAmount) * -1
                        End If
                    ElseIf oTran.DocumentType = "Receipt" And oTran.AccountType = mSystemVariables.PL_NameVendors Then
                        Dim allocReceived = Enumerable.AsEnumerable(bdList). _
                                    Where(Function(p) blnIgnoreZeroAllocations = True And p.ReceiptAmount > 0 _
                                          OrElse blnIgnoreZeroAllocations = False And p.ReceiptAmount > 0). _
                                    Sum(Function(p) Convert.ToDecimal(p.ReceiptAmount))
                        If allocReceived > System.Math.Abs(nudReceiptAmt.Value) Then
                            oAlloc.ReceiptAmount = (Math.Abs(oAlloc.ReceiptAmount) - (Math.Abs(nudReceiptAmt.Value) - Math.Abs(allocReceived))) * -1
                        Else
                            oAlloc.ReceiptAmount = Math.Abs(oAlloc.ReceiptAmount) * -1
                        End If
                    Else
                        ' Other types negate the amount and cap it at the due amount's size.
                        If Math.Abs(oAlloc.ReceiptAmount) > Math.Abs(oAlloc.DueAmountIncl) Then
                            oAlloc.ReceiptAmount = Math.Abs(oAlloc.DueAmountIncl) * -1
                        Else
                            oAlloc.ReceiptAmount = Math.Abs(oAlloc.ReceiptAmount) * -1
                        End If
                    End If
                End If
            End If

            ' The row's amount has already been changed when this check returns True, and the
            ' totals below are then not refreshed.
            If CheckArrears() AndAlso oAlloc.Reference.ToString.IndexOf("OVERDUE INTEREST (") < 0 Then
                System.Windows.MessageBox.Show("Penalty arrears must receive allocation before downpayments", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                Return True
            End If
        End If

' Reached by falling through or by the early GoTo jumps above, so totals are refreshed on every
' path that gets past the posted and arrears checks.
UpdateTotals:
        ItemOrder = (From t In bdList Where t.DueAmountIncl <> 0 Order By t.ReceiptAmount)

        Dim UnmatchedAmount As Decimal
        UnmatchedAmount = nudReceiptAmt.Value
        ' Uses the same blnIgnoreZeroAllocations filter as the redistribution sum above.
        Dim ItemAllocated = Enumerable.AsEnumerable(bdList). _
                    Where(Function(p) blnIgnoreZeroAllocations = True And p.DueAmountIncl <> 0 _
                                      OrElse blnIgnoreZeroAllocations = False). _
                    Sum(Function(p) Convert.ToDecimal(p.ReceiptAmount))
        ' Despite its name, this sums ReceiptAmount, not DiscountTaken, over rows that carry a
        ' discount.
        Dim DiscountTaken = Enumerable.AsEnumerable(bdList). _
                    Where(Function(p) p.DiscountTaken <> 0). _
                    Sum(Function(p) Convert.ToDecimal(p.ReceiptAmount))
        ' Example: 600 allocated, of which 100 sits on discounted rows, gives 500 unmatched.
        UnmatchedAmount = Math.Abs(ItemAllocated) - Math.Abs(DiscountTaken)
        nudReceiptUnmatched.Value = UnmatchedAmount
        If oAlloc.OriginalAmountExcl = 0 Then
            oAlloc.PaymentAmtExcl = 0
        Else
            Try
                ' Strips tax using the row's incl/excl ratio. With due 230 incl and 200 excl the
                ' ratio is 0.15, so 115 becomes 100. A zero DueAmountExcl throws and falls back to
                ' 0.
                oAlloc.PaymentAmtExcl = oAlloc.ReceiptAmount / (1 + ((oAlloc.DueAmountIncl - oAlloc.DueAmountExcl) / oAlloc.DueAmountExcl))
            Catch
                oAlloc.PaymentAmtExcl = 0
            End Try
        End If
        ' Both flags are cleared before the tax combos and CalcIT run.
        blnWTChanged = False
        blnFromTaxLineButton = False
        If oTran.isWithholdTax Then
            If oTran.WithholdingTaxCode.Length > 0 Then
                ' The hidden combo is set only when the visible combo lists a row whose first
                ' column is "*". Otherwise a non-empty code leaves both combos unchanged.
                If cboWTTaxCode.Items.OfType(Of DataRowView)().FirstOrDefault(Function(p) p(0) = "*") IsNot Nothing Then
                    cboWTTaxCodeHidden.SelectedItem = oTran.WithholdingTaxCode
                End If
            Else
                cboWTTaxCode.SelectedItem = ""
            End If
        Else
            cboWTTaxCode.SelectedItem = ""
        End If
        ' Passes the due amount of the focused row in tblAllocationsView, which may differ from
        ' the edited row.
        CalcIT(True, oTran, Convert.ToDecimal(tblAllocationsView.Grid.GetCellValue(tblAllocationsView.FocusedRowHandle, "DueAmountIncl")))
        Return False
    End Function

    ''' <summary>
    ''' True while CalcPenaltyArrears returns more than CalcOverdueInterestAllocations.
    ''' </summary>
    Private Function CheckArrears()
        Return CalcPenaltyArrears() > CalcOverdueInterestAllocations()
    End Function
End Class
End Namespace
