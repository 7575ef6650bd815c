' Recalculates one receiving-grid row after the user edits its buy quantity (column 4) or its
' stock quantity (column 8), then refreshes the form totals. A buy-quantity edit runs the full
' chain: sign and zero checks, short-receipt and over-receipt prompts against column 50,
' buy-to-stock conversion, line discount and net amount, tax through the clTaxLine held in column
' 14, a bin check and serial/lot reconciliation. A stock-quantity edit repeats only the sign,
' pricing and tax steps. Form-level flags such as blnBlindReceive and blnAdjusting, together with
' the receiving policy settings, steer each branch, and CalcTotals runs after every path that
' enters the Try block.
Imports C1.Win.C1FlexGrid

Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings

Imports NorreLio.PalladiumEnterprise.clsPartSPLList
Imports NorreLio.Palladium.ViewModels.clVMWHPartBin

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

    'Tax

    'Normal Part Variables

    'Receive Settings

#Region "Function-FlxAfterEdit"

    ''' <summary>
    ''' Col and Row identify the edited cell. blnSerialLot suppresses the serial/lot mismatch
    ''' warnings, and blnCancelAssign skips serial/lot reconciliation entirely.
    ''' </summary>
    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnSerialLot As Boolean = False,
                                  Optional ByVal blnCancelAssign As Boolean = False) As Boolean
        ' These exits come before the Try block, so setting blnDontCalcTotals or tagging the form
        ' "Closing" skips every recalculation, including AutoSizeRows and CalcTotals.
        If blnDontCalcTotals = True Then
            Exit Function
        End If
        If Me.Tag = "Closing" Then Exit Function
        Dim intErrorLoc As Integer
        Try
            '-------------------------------------------------------------------------------------------------------------------
            'ENFORCEMENT OF BUY QUANTITY RULES
            'Enforcement of receiving Quantity should never be a negative number for line items other than Service is OK tax code
            If Col = 4 Then
                ' Outside blind receiving, a zero buy quantity is reset to 1 first, so the row
                ' stays valid if the user declines removal. The function exits either way, and the
                ' Finally block still recalculates the totals.
                If blnBlindReceive = False And CDec(flxPurchases(Row, 4)) = 0 Then
                    flxPurchases(Row, 4) = 1D
                    If MessageBox.Show("Do You Want To Remove Item: " + CStr(flxPurchases(Row, 1)), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        flxPurchases.Rows.Remove(Row)
                    End If
                    Exit Function
                End If
                Dim blnOverCharge As Boolean = False
                ' Rounds to four decimal places, matching the rounding used for the stock quantity
                ' below.
                flxPurchases(Row, 4) = Math.Round(CDec(flxPurchases(Row, 4)), 4)

                ' A negative quantity is flipped to positive with a warning, so -5 becomes 5,
                ' except on rows whose column 21 holds 4.
                If CDec(flxPurchases(Row, 4)) < 0 AndAlso CInt(flxPurchases(Row, 21)) <> 4 Then
                    flxPurchases(Row, 4) = CDec(flxPurchases(Row, 4)) * -1
                    MessageBox.Show("Buy Quantity cannot be negative for inventory items (service is ok) on non invoice documents.", Application.ProductName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If


                Dim decTempBuy As Decimal
                Dim decTempBuyPrice As Decimal
                Dim decTempLineItemDiscount As Decimal
                Dim decTempLineItemDiscountAmount As Decimal

                '-------------------------------------------------------------------------------------------------------------------
                'ENFORCEMENT OF OVER RECEIVING RULES
                If CBool(flxPurchases(Row, 45)) = True AndAlso CStr(flxPurchases(Row, 44)) = "Unassigned" AndAlso Not flxPurchases.Rows(Row).UserData Is Nothing AndAlso (blnBlindReceive = True And CDec(flxPurchases(Row, 4)) <> CDec(flxPurchases(Row, 50))) Then
                    Dim oSerialLots As clSerialNumbers = CType(flxPurchases.Rows(Row).UserData, clSerialNumbers)
                    If CDec(flxPurchases(Row, 4)) <> oSerialLots.Count Then
                        If CDec(flxPurchases(Row, 4)) > oSerialLots.Count And (OverReceivingRequired = mEnums.PL_APOverReceivingReq.IgnoredLevel Or OverReceivingRequired = mEnums.PL_APOverReceivingReq.ItemLevel) Then
                            blnOverCharge = True
                        End If
                    End If
                End If
                ' A short receipt is a buy quantity below column 50. With AllowBackorders, Yes
                ' keeps the short quantity, No keeps it but sets blnCancellBackOrder, and Cancel
                ' restores column 50. With DeliveriesWithoutBackorders, OK keeps the short
                ' quantity and any other answer restores column 50.
                If CDec(flxPurchases(Row, 4)) < CDec(flxPurchases(Row, 50)) Then
                    If PartDeliveriesRequired = mEnums.PL_APPartDeliveriesReq.AllowBackorders Then
                        Select Case MessageBox.Show("Do You Wish To Create A Backorder For The Short Received Quantity?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            Case DialogResult.Yes
                            Case DialogResult.No
                                blnCancellBackOrder = True
                            Case DialogResult.Cancel
                                flxPurchases(Row, 4) = CDec(flxPurchases(Row, 50))
                        End Select
                    ElseIf PartDeliveriesRequired = mEnums.PL_APPartDeliveriesReq.DeliveriesWithoutBackorders Then
                        Select Case MessageBox.Show("Partial Inventory Receipts Are Not Allowed, The Backorder Quantity Will Now Be Cancelled.", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                            Case DialogResult.OK
                            Case Else : flxPurchases(Row, 4) = CDec(flxPurchases(Row, 50))
                        End Select
                    End If
                End If
                ' An over receipt is measured against column 50 normally and against column 17 in
                ' blind receiving. Under ItemLevel the user must confirm; declining restores
                ' column 50 and exits, skipping pricing and tax for this edit. Under IgnoredLevel
                ' the quantity is reset and processing continues with the reset value.
                If blnBlindReceive = False And CDec(flxPurchases(Row, 4)) > CDec(flxPurchases(Row, 50)) _
                Or (blnBlindReceive = True And CDec(flxPurchases(Row, 4)) > CDec(flxPurchases(Row, 17))) Or blnOverCharge = True Then
                    'Is overreceivings allowed?
                    If OverReceivingRequired = mEnums.PL_APOverReceivingReq.ItemLevel Then
                        Select Case MessageBox.Show("The Buy Quantity Exceeds The Order Quantity." + vbCrLf + vbCrLf + PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            Case DialogResult.Yes
                            Case Else
                                flxPurchases(Row, 4) = CDec(flxPurchases(Row, 50))
                                Exit Function
                        End Select
                    ElseIf OverReceivingRequired = mEnums.PL_APOverReceivingReq.IgnoredLevel Then
                        'Item Level over receiptes are disabled.

                        MessageBox.Show("Over Receiving Is Not Allowed. Contact Your System Administrator.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                        flxPurchases(Row, 4) = CDec(flxPurchases(Row, 50))
                    End If
                End If

                ' When column 21 is 4, the stock quantity copies the buy quantity. Otherwise it is
                ' the buy quantity times the factor in column 15, rounded to four places: buying 2
                ' with a factor of 12 gives 24.
                If CInt(flxPurchases(Row, 21)) = 4 Then
                    flxPurchases(Row, 8) = flxPurchases(Row, 4)
                Else
                    flxPurchases(Row, 8) = Math.Round(CDec(flxPurchases(Row, 4)) * CDec(flxPurchases(Row, 15)), 4)
                End If

                ' Forces the stock quantity to carry the same sign as the buy quantity, covering
                ' negative rows that passed the check above and negative factors.
                If CDec(flxPurchases(Row, 4)) > 0 And CDec(flxPurchases(Row, 8)) < 0 Then
                    flxPurchases(Row, 8) = CDec(flxPurchases(Row, 8)) * -1
                ElseIf CDec(flxPurchases(Row, 4)) < 0 And CDec(flxPurchases(Row, 8)) > 0 Then
                    flxPurchases(Row, 8) = CDec(flxPurchases(Row, 8)) * -1
                End If


                ' The pricing quantity is the buy quantity when column 21 is 1 and the stock
                ' quantity otherwise, so the column 10 price applies per buy unit or per stock
                ' unit accordingly.
                If CInt(flxPurchases(Row, 21)) = 1 Then
                    decTempBuy = CDec(flxPurchases(Row, 4))
                Else
                    decTempBuy = CDec(flxPurchases(Row, 8))
                End If
                decTempBuyPrice = CDec(flxPurchases(Row, 10))
                decTempLineItemDiscountAmount = 0
                decTempLineItemDiscount = 0

                ' The gross amount is rounded to cents, and the discount percent in column 46 is
                ' clamped to 0..100. Example: price 10.00, quantity 3 and 15% give a gross of
                ' 30.00, a discount of -4.50 in column 47 and a net of 25.50 in column 13.
                decTempLineItemDiscount = Math.Round(decTempBuyPrice * decTempBuy, 2)
                If CDec(flxPurchases(Row, 46)) >= 100 Then
                    flxPurchases(Row, 46) = 100D
                    ' At 100% the discount equals minus the gross, so the net amount becomes zero.
                    decTempLineItemDiscountAmount = decTempLineItemDiscount * -1
                ElseIf CDec(flxPurchases(Row, 46)) < 0 Then
                    flxPurchases(Row, 46) = 0D
                    decTempLineItemDiscountAmount = 0
                Else
                    decTempLineItemDiscountAmount = Math.Round(decTempLineItemDiscount * (CDec(flxPurchases(Row, 46)) / 100), 2) * -1
                End If
                flxPurchases(Row, 47) = decTempLineItemDiscountAmount
                ' The net is recomputed from price times quantity rather than from the rounded
                ' gross, then rounded to cents again.
                decTempBuyPrice = Math.Round(CDec(decTempBuyPrice * decTempBuy + decTempLineItemDiscountAmount), 2)
                flxPurchases(Row, 13) = decTempBuyPrice
                'Calculate Tax
                If oTaxCodes.TaxNotSetup = False Then
                    ' blnTaxAttempted allows exactly one rebuild-and-retry of the row's tax line.
                    ' A second failure propagates to the outer handler.
                    Dim blnTaxAttempted As Boolean = False
TaxCalculation:
                    Try
                        intErrorLoc = 700
                        ' An empty or wrong-typed cell in column 14 throws here, which sends
                        ' control to the rebuild path. Tax is calculated on the net amount after
                        ' discount, and column 12 is written only when the tax line reports itself
                        ' valid; otherwise the previous tax value stays.
                        Dim LineTax As clTaxLine = flxPurchases(Row, 14)
                        LineTax.InputLineAmount = CDec(flxPurchases(Row, 13))
                        LineTax.InputTaxCode = flxPurchases(Row, 11)
                        If Not LineTax.LineNotValid Then
                            flxPurchases(Row, 12) = LineTax.ReturnTotalTax

                        End If

                    Catch ex As Exception
                        If blnTaxAttempted = True Then
                            Throw ex
                        Else
                            Try
                                blnTaxAttempted = True
                                Dim oTaxExemptions As New clTaxExemptions
                                ' The rebuild collects the tax names listed in tblInvEx for the
                                ' part number in column 1. It combines them with the vendor
                                ' exemptions in a new clTaxLine, stores that in column 14, and
                                ' jumps back to TaxCalculation to repeat the calculation.
                                Dim oTaxExemptionCMD As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                                oTaxExemptionCMD.Parameters.AddWithValue("@SQPart", flxPurchases(Row, 1))

                                Using oTaxExemptionRDR As SqlClient.SqlDataReader = oTaxExemptionCMD.ExecuteReader
                                    Do Until oTaxExemptionRDR.Read = False
                                        oTaxExemptions.Add(oTaxExemptionRDR(0))
                                    Loop
                                    oTaxExemptionRDR.Close()
                                End Using

                                Dim oLineTax As New clTaxLine(oTaxCodes, oVendorExemptions, oTaxExemptions)
                                ' The new tax line starts with the form-level strTaxCode. The
                                ' retry then overwrites it with the row's column 11 code.
                                oLineTax.InputTaxCode = strTaxCode
                                flxPurchases(Row, 14) = oLineTax

                                GoTo TaxCalculation
                            Catch exExemptions As Exception
                                Throw exExemptions
                            End Try
                        End If
                    End Try

                End If
                ' This call runs only on the buy-quantity path, after the quantities and amounts
                ' are final.
                CheckQtyAvailableInBin(Row)



                ' Serial/lot reconciliation runs for flagged rows unless blnCancelAssign is set.
                ' In blind receiving it runs only when the buy quantity differs from column 50.
                If (blnCancelAssign = False And CBool(flxPurchases(Row, 45)) = True) AndAlso _
                (blnBlindReceive = False Or (blnBlindReceive = True And CDec(flxPurchases(Row, 4)) <> CDec(flxPurchases(Row, 50)))) Then
                    Dim oSerialLots As clSerialNumbers = Nothing
                    oSerialLots = CType(flxPurchases.Rows(Row).UserData, clSerialNumbers)
                    If Not oSerialLots Is Nothing And blnBlindReceive = False Then
                        'Is there an expectation that the amount of serial numbers is greater.
                        Dim decSerialLot As Decimal = 0
                        ' Sums the Quantity of every serial/lot entry, using the zero-based Item
                        ' index. For example, lots of 10 and 5 give 15, which is then compared
                        ' with a stock quantity of 24.
                        For intSerialNumbers As Integer = 1 To oSerialLots.Count
                            decSerialLot = decSerialLot + oSerialLots.Item(intSerialNumbers - 1).Quantity
                        Next
                        ' When the sum is positive and differs from the stock quantity, an
                        ' Assigned row gets an increase or decrease warning before
                        ' RefreshSerialNumbers runs. When blnSerialLot is set, the mismatch is
                        ' left alone.
                        If decSerialLot > 0 And CDec(flxPurchases(Row, 8)) <> decSerialLot And blnSerialLot = False Then
                            If CDec(flxPurchases(Row, 8)) > decSerialLot And CStr(flxPurchases(Row, 44)) = "Assigned" Then
                                MessageBox.Show("Buy Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." + vbCrLf + vbCrLf + _
                                    "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Buy Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ElseIf CDec(flxPurchases(Row, 8)) < decSerialLot And CStr(flxPurchases(Row, 44)) = "Assigned" Then
                                MessageBox.Show("Buy Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." + vbCrLf + vbCrLf + _
                                     "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Buy Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            End If

                            RefreshSerialNumbers(Row)
                        End If

                    Else
                        ' Rows without serial/lot data, and any row reaching this point in blind
                        ' receiving, are refreshed directly without a warning.
                        RefreshSerialNumbers(Row)
                    End If

                End If
                ' Column 6 mirrors the buy quantity on every edit. While adjusting, only rows
                ' whose column 0 is zero or below are updated; other rows keep their recorded
                ' value.
                If blnAdjusting = False Then
                    flxPurchases(Row, 6) = flxPurchases(Row, 4)
                Else
                    If CInt(flxPurchases(Row, 0)) <= 0 Then 'The user has not updated the line item, what was the status at layaway.
                        flxPurchases(Row, 6) = flxPurchases(Row, 4)
                    End If
                End If

            ElseIf Col = 8 Then
                ' Unlike the buy branch, a zero stock quantity is replaced by 1 with only a
                ' warning and no offer to remove the row. No order-quantity or serial/lot checks
                ' run in this branch.
                If CDec(flxPurchases(Row, 8)) = 0 Then
                    flxPurchases(Row, 8) = 1D
                    MessageBox.Show("Stock Quantity cannot be zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                flxPurchases(Row, 8) = Math.Round(CDec(flxPurchases(Row, 8)), 4)

                If CDec(flxPurchases(Row, 8)) < 0 AndAlso CInt(flxPurchases(Row, 21)) <> 4 Then
                    flxPurchases(Row, 8) = CDec(flxPurchases(Row, 8)) * -1
                    MessageBox.Show("Stock Quantity cannot be negative for inventory items (service is ok) on non invoice documents.", Application.ProductName, _
                             MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                ' For rows whose column 21 is 4, the buy quantity copies the stock quantity. Other
                ' rows are not recomputed through column 15; only the sign of their buy quantity
                ' is aligned with the stock quantity.
                If CInt(flxPurchases(Row, 21)) = 4 Then
                    flxPurchases(Row, 4) = flxPurchases(Row, 8)
                End If

                If CDec(flxPurchases(Row, 4)) > 0 And CDec(flxPurchases(Row, 8)) < 0 Then
                    flxPurchases(Row, 4) = CDec(flxPurchases(Row, 4)) * -1
                ElseIf CDec(flxPurchases(Row, 4)) < 0 And CDec(flxPurchases(Row, 8)) > 0 Then
                    flxPurchases(Row, 4) = CDec(flxPurchases(Row, 4)) * -1
                End If

                Dim decByStock As Decimal
                ' Pricing follows the same rules as the buy branch: the quantity is chosen by
                ' column 21, the column 46 percent is clamped, the negative discount goes to
                ' column 47 and the rounded net goes to column 13.
                If CInt(flxPurchases(Row, 21)) = 1 Then
                    decByStock = CDec(flxPurchases(Row, 4))
                Else
                    decByStock = CDec(flxPurchases(Row, 8))
                End If

                Dim decBuyPrice As Decimal = CDec(flxPurchases(Row, 10))
                Dim decLineItemDiscountAmount As Decimal = 0
                Dim decLineItemDiscount As Decimal = 0


                decLineItemDiscount = Math.Round(decBuyPrice * decByStock, 2)

                If CDec(flxPurchases(Row, 46)) >= 100 Then

                    flxPurchases(Row, 46) = 100D
                    decLineItemDiscountAmount = decLineItemDiscount * -1

                ElseIf CDec(flxPurchases(Row, 46)) < 0 Then

                    flxPurchases(Row, 46) = 0D
                    decLineItemDiscountAmount = 0

                Else

                    decLineItemDiscountAmount = Math.Round(decLineItemDiscount * (CDec(flxPurchases(Row, 46)) / 100), 2) * -1

                End If

                flxPurchases(Row, 47) = decLineItemDiscountAmount

                decBuyPrice = Math.Round(CDec(decBuyPrice * decByStock + decLineItemDiscountAmount), 2)
                flxPurchases(Row, 13) = decBuyPrice

                'Calculate Tax
                If oTaxCodes.TaxNotSetup = False Then
                    ' There is no exemption rebuild in this branch, so any tax failure goes
                    ' straight to the outer handler.
                    Try
                        Dim LineTax As clTaxLine = flxPurchases(Row, 14)
                        LineTax.InputLineAmount = CDec(flxPurchases(Row, 13))
                        LineTax.InputTaxCode = flxPurchases(Row, 11)
                        If Not LineTax.LineNotValid Then
                            flxPurchases(Row, 12) = LineTax.ReturnTotalTax

                        End If
                    Catch ex As Exception
                        Throw ex
                    End Try

                End If

            End If

        Catch ex As Exception
            ' On any failure the error is reported, every cell of the row is blanked, and column 1
            ' of the row is selected so the user can re-enter it.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            flxPurchases.Rows(Row).Clear(ClearFlags.Content)
            flxPurchases.Select(Row, 1, True)
        Finally
            ' Runs after normal completion, after early exits inside the Try block and after
            ' errors, so row heights and form totals always reflect the grid.
            flxPurchases.AutoSizeRows()
            CalcTotals()
        End Try

    End Function

#End Region

End Class
End Namespace
