' Recalculates a sales delivery advice grid row after the user edits either its sell quantity
' (column 4) or its stock quantity (column 8), then refreshes the form totals. A sell-quantity
' edit runs the full chain: quantity checks, backorder prompts, conversion to stock quantity,
' discount and net pricing, tax, BOM loading, the bin check and serial/lot reconciliation. A
' stock-quantity edit repeats only the quantity checks, pricing and tax. All state lives in the
' cells of flxSales, addressed by fixed column numbers, plus a few form fields
' (blnCancellBackOrder, blnSerialNumberAssigned, btnRecord.Tag). Each path ends in the Finally
' block, which resizes rows and calls CalcTotals.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice

    Inherits System.Windows.Forms.Form

#Region " Flex Grid Event Calls "

    ''' <summary>
    ''' Returns without assigning a result, so the Boolean is the default. blnSerialLot suppresses
    ''' the serial/lot quantity warnings, and blnCancelAssign skips serial/lot reconciliation
    ''' entirely; both affect only the column 4 path.
    ''' </summary>
    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnSerialLot As Boolean = False, Optional ByVal blnCancelAssign As Boolean = False) As Boolean

        ' When totals are suppressed or the form's Tag is "Closing", the whole method is skipped,
        ' including the Finally block, so CalcTotals is not called either.
        If Not blnDontCalcTotals AndAlso Not Tag = "Closing" Then

            Try

                ' Sell quantity edited. Pricing, tax and every later step use this column as the
                ' quantity, so it is corrected first.
                If Col = 4 Then

                    ' A zero quantity is put back to 1 before the prompt, so declining the removal
                    ' leaves a valid line.
                    If CDec(Me.flxSales.Item(Row, 4)) = 0 Then
                        Me.flxSales.Item(Row, 4) = 1
                        If Me.btnRecord.Tag = "Record" Then Me.btnRecord.Tag = ""
                        If MessageBox.Show("Do You Want To Remove Item: " & CStr(Me.flxSales.Item(Row, 1)), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            Me.flxSales.Rows.Remove(Row)
                        End If
                        ' Exit Function inside the Try still runs the Finally block, so the grid
                        ' is resized and totals recalculated even after a row is removed.
                        Exit Function
                    Else


                        SetDecimal(Row)

                        ' Rounding happens before the sign and backorder checks, so those compare
                        ' the value that will be stored.
                        Me.flxSales.Item(Row, 4) = System.Math.Round(CDec(Me.flxSales.Item(Row, 4)), Me.intDecPlaces)

                        ' Service lines may carry negative quantities. Every other
                        ' type has the sign flipped and a warning shown.
                        If CDec(Me.flxSales.Item(Row, 4)) < 0 AndAlso CInt(Me.flxSales.Item(Row, 19)) <> PL_InvItemType.Service Then
                            Me.flxSales.Item(Row, 4) = CDec(Me.flxSales.Item(Row, 4)) * -1
                            If Me.btnRecord.Tag = "Record" Then Me.btnRecord.Tag = ""
                            MessageBox.Show("Sell Quantity cannot be negative for inventory items (service is ok) on non invoice documents.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If

                        ' Column 44 is compared as the full quantity. Example: 10 in column 44 and
                        ' 7 entered means 3 short, which triggers the prompt. Any other
                        ' PartialBackorders setting shows no prompt and keeps the short quantity.
                        If CDec(Me.flxSales.Item(Row, 4)) < CDec(Me.flxSales.Item(Row, 44)) Then
                            If Me.PartialBackorders = Palladium.Common.Settings.mEnums.PL_ARPartialBackorders.Allow Then
                                Select Case MessageBox.Show(String.Format("Do You Wish to Allow a Backorder for the Short Delivery Quantity for {0} on line {1}?", CStr(Me.flxSales.Item(Row, 1)), CStr(Me.flxSales.Item(Row, 0))), Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                                    ' Yes keeps the short quantity and leaves blnCancellBackOrder
                                    ' as it was; No keeps the quantity but marks the backorder
                                    ' cancelled; Cancel undoes the edit by restoring column 44.
                                    Case Windows.Forms.DialogResult.Yes
                                    Case Windows.Forms.DialogResult.No
                                        Me.blnCancellBackOrder = True
                                    Case Windows.Forms.DialogResult.Cancel
                                        Me.flxSales.Item(Row, 4) = CDec(Me.flxSales.Item(Row, 44))
                                End Select
                            ElseIf Me.PartialBackorders = Palladium.Common.Settings.mEnums.PL_ARPartialBackorders.Deny Then
                                ' Under Deny, OK accepts the short quantity and the backorder is
                                ' cancelled; any other answer restores the full quantity.
                                If MessageBox.Show(String.Format("Partial Backorders are not Allowed, the Backorder Quantity for {0} on line {1} will be Cancelled.", CStr(Me.flxSales.Item(Row, 1)), CStr(Me.flxSales.Item(Row, 0))), Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> Windows.Forms.DialogResult.OK Then
                                    Me.flxSales.Item(Row, 4) = CDec(Me.flxSales.Item(Row, 44))
                                End If
                            End If
                        End If


                        'Set Whether to Invoice at Short Delivery Quantity or Full Quantity
                        If CInt(Me.flxSales.Item(Row, 19)) = PL_InvItemType.Service Then

                            Me.flxSales.Item(Row, 8) = Me.flxSales.Item(Row, 4)

                        Else

                            ' Non-service stock quantity is the sell quantity times the factor in
                            ' column 16, rounded to 4 places. Example: 3 × 2.5 gives 7.5.
                            Me.flxSales.Item(Row, 8) = System.Math.Round(CDec(Me.flxSales.Item(Row, 4)) * CDec(Me.flxSales.Item(Row, 16)), 4)

                        End If

                        ' Forces column 8 to carry the same sign as column 4, in case a negative
                        ' factor flipped it.
                        If CDec(Me.flxSales.Item(Row, 4)) > 0 And CDec(Me.flxSales.Item(Row, 8)) < 0 Then
                            Me.flxSales.Item(Row, 8) = CDec(Me.flxSales.Item(Row, 8)) * -1
                        ElseIf CDec(Me.flxSales.Item(Row, 4)) < 0 And CDec(Me.flxSales.Item(Row, 8)) > 0 Then
                            Me.flxSales.Item(Row, 8) = CDec(Me.flxSales.Item(Row, 8)) * -1
                        End If

                        'Calculate Totals
                        Dim decShortQty As Decimal
                        Dim decPrice As Decimal
                        Dim decUnDisc As Decimal
                        Dim decDisc As Decimal

                        ' Delivery advice lines (all this form holds) are priced on the sell
                        ' quantity.
                        decShortQty = CDec(Me.flxSales.Item(Row, 4))

                        decPrice = CDec(Me.flxSales.Item(Row, 10))
                        decDisc = 0
                        decUnDisc = 0

                        ' Worked example: price 12.50, quantity 3 and 10 percent in column 11 give
                        ' 37.50 undiscounted, a discount of -3.75 stored in column 41, and a net
                        ' of 33.75 in column 14.
                        decUnDisc = System.Math.Round(decPrice * decShortQty, 2)

                        ' The discount percent is clamped to 0..100 and written back to the cell.
                        ' At 100 or more the discount is the whole undiscounted amount, so the net
                        ' is zero.
                        If CDec(Me.flxSales.Item(Row, 11)) >= 100 Then
                            Me.flxSales.Item(Row, 11) = 100
                            decDisc = decUnDisc * -1
                        ElseIf CDec(Me.flxSales.Item(Row, 11)) < 0 Then
                            Me.flxSales.Item(Row, 11) = 0
                            decDisc = 0
                        Else
                            decDisc = System.Math.Round(decUnDisc * (CDec(Me.flxSales.Item(Row, 11)) / 100), 2) * -1
                        End If

                        Me.flxSales.Item(Row, 41) = decDisc

                        ' The net recomputes price times quantity without the earlier rounding,
                        ' adds the already rounded discount, then rounds once to 2 places.
                        decPrice = System.Math.Round((decPrice * decShortQty) + decDisc, 2)

                        Me.flxSales.Item(Row, 14) = decPrice

                        ' Column 15 holds the row's clTaxLine object; feeding it the net (column
                        ' 14) and tax code (column 12) yields the tax for column 13. An invalid
                        ' line leaves column 13 unchanged.
                        If Not Me.oTaxCodes.TaxNotSetup Then
                            Dim blnRescue As Boolean
TaxErr1:
                            Try
700:
                                With CType(Me.flxSales.Item(Row, 15), Palladium.Common.Tax.clTaxLine)
                                    .InputLineAmount = CDec(Me.flxSales.Item(Row, 14))
                                    .InputTaxCode = CStr(Me.flxSales.Item(Row, 12))
                                    If Not .LineNotValid Then
                                        Me.flxSales.Item(Row, 13) = .ReturnTotalTax
                                    End If
                                End With
                            Catch ex As Exception
                                ' blnRescue allows a single rebuild of the tax line; a second
                                ' failure after the retry is rethrown to the outer Catch.
                                If blnRescue Then
                                    Throw ex
                                Else
                                    Try
                                        blnRescue = True
                                        Dim oSQLTaxTreatment As New Palladium.Common.Tax.clTaxExemptions
                                        ' Collects every tax name listed for this part number in
                                        ' tblInvEx into an exemptions list for the new tax line.
                                        Dim cmdTaxTreatment As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", mSystemVariables.cn)
                                        cmdTaxTreatment.Parameters.AddWithValue("@SQPart", Me.flxSales.Item(Row, 1))
                                        Dim objTaxLine As Palladium.Common.Tax.clTaxLine
                                        Using dtrSQLTaxTreatment As SqlClient.SqlDataReader = cmdTaxTreatment.ExecuteReader
                                            Dim taxTreatmentName As String
                                            Do While dtrSQLTaxTreatment.Read
                                                taxTreatmentName = CStr(dtrSQLTaxTreatment.Item(0))
                                                oSQLTaxTreatment.Add(taxTreatmentName)
                                            Loop
                                            dtrSQLTaxTreatment.Close()
                                        End Using
                                        objTaxLine = New Palladium.Common.Tax.clTaxLine(oTaxCodes, oCustomerExemptions, oSQLTaxTreatment)
                                        ' strTaxCode seeds the new object, but the retry then sets
                                        ' InputTaxCode again from column 12, so the row's code is
                                        ' the one used.
                                        objTaxLine.InputTaxCode = strTaxCode
                                        Me.flxSales.Item(Row, 15) = objTaxLine
                                        ' Jumps back to rerun the tax calculation with the rebuilt
                                        ' object now stored in column 15.
                                        GoTo TaxErr1
                                    Catch exi As Exception
                                        Throw exi
                                    End Try
                                End If
                            End Try
                        End If

                        ' Runs after quantity and pricing are final for the row, so LoadBOM sees
                        ' the updated cells.
                        LoadBOM(Row, False)

                        'if Qty Is Changed After Serial Numbers Have Been Assigned Whatever The Case Set The Assignment Flag To Force The User To Reassign
                        If CDec(Me.flxSales.Item(Row, 61)) <> CDec(Me.flxSales.Item(Row, 4)) Then blnSerialNumberAssigned = False

                        'this looks at the sell quantity against the bin quantity.
                        CheckQtyAvailableInBin(Row)

                        If Not blnCancelAssign And CBool(Me.flxSales.Item(Row, 40)) Then
                            ' The row's UserData may hold the assigned serial/lot collection. Its
                            ' item quantities are summed for comparison with the stock quantity in
                            ' column 8, not the sell quantity.
                            Dim ColSerials As clSerialNumbers = CType(Me.flxSales.Rows(Row).UserData, clSerialNumbers)
                            If Not ColSerials Is Nothing Then  'if no user data attached to session object....allow to just carry on
                                Dim decTotQty As Decimal = 0
                                ' The collection is indexed from zero, hence i - 1 inside a
                                ' one-based loop.
                                For i As Integer = 1 To ColSerials.Count
                                    decTotQty += ColSerials.Item(i - 1).Quantity
                                Next
                                ' Reconciliation happens only when something is assigned and the
                                ' totals differ. The warnings appear only when column 39 reads
                                ' "Assigned", but RefreshSerialNumbers runs in either case.
                                If decTotQty > 0 And CDec(Me.flxSales.Item(Row, 8)) <> decTotQty And Not blnSerialLot Then
                                    If CDec(Me.flxSales.Item(Row, 8)) > decTotQty And CStr(Me.flxSales.Item(Row, 39)) = "Assigned" Then
                                        If Me.btnRecord.Tag = "Record" Then Me.btnRecord.Tag = ""
                                        MessageBox.Show("Sell Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." & vbNewLine & vbNewLine & _
                                                        "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Sell Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ElseIf CDec(Me.flxSales.Item(Row, 8)) < decTotQty And CStr(Me.flxSales.Item(Row, 39)) = "Assigned" Then
                                        If Me.btnRecord.Tag = "Record" Then Me.btnRecord.Tag = ""
                                        MessageBox.Show("Sell Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." & vbNewLine & vbNewLine & _
                                                        "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Sell Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    End If
                                    RefreshSerialNumbers(Row)
                                End If
                            Else
                                ' With no collection attached, the serial/lot state is refreshed
                                ' without comparing quantities.
                                RefreshSerialNumbers(Row)
                            End If
                        End If

                        ' Column 5 follows the sell quantity, except while adjusting, when only
                        ' rows whose column 0 value is zero or less are updated.
                        If Not Me.blnAdjusting Then
                            Me.flxSales.Item(Row, 5) = Me.flxSales.Item(Row, 4)
                        ElseIf CInt(Me.flxSales.Item(Row, 0)) <= 0D Then
                            Me.flxSales.Item(Row, 5) = Me.flxSales.Item(Row, 4)
                        End If

                    End If

                End If

                ' Stock quantity edited. This path skips the backorder prompts, BOM loading, bin
                ' check and serial/lot reconciliation run for column 4.
                If Col = 8 Then

                    SetDecimal(Row)

                    ' Unlike column 4, a zero here is set to 1 with only a warning; removing the
                    ' row is not offered.
                    If CDec(Me.flxSales.Item(Row, 8)) = 0 Then
                        Me.flxSales.Item(Row, 8) = 1
                        If Me.btnRecord.Tag = "Record" Then Me.btnRecord.Tag = ""
                        MessageBox.Show("Stock Quantity cannot be zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                    Me.flxSales.Item(Row, 8) = System.Math.Round(CDec(Me.flxSales.Item(Row, 8)), Me.intDecPlaces)


                    If CDec(Me.flxSales.Item(Row, 8)) < 0 AndAlso CInt(Me.flxSales.Item(Row, 19)) <> PL_InvItemType.Service Then
                        Me.flxSales.Item(Row, 8) = CDec(Me.flxSales.Item(Row, 8)) * -1
                        If Me.btnRecord.Tag = "Record" Then Me.btnRecord.Tag = ""
                        MessageBox.Show("Stock Quantity cannot be negative for inventory items (service is ok) on non invoice documents.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If


                    ' For service lines the two quantities are kept equal, so pricing below uses
                    ' the edited value.
                    If CInt(Me.flxSales.Item(Row, 19)) = PL_InvItemType.Service Then
                        Me.flxSales.Item(Row, 4) = Me.flxSales.Item(Row, 8)
                    End If


                    ' For other items column 4 is not recalculated from the stock quantity; only
                    ' its sign is aligned with column 8, so pricing keeps the existing sell
                    ' quantity.
                    If CDec(Me.flxSales.Item(Row, 4)) > 0 And CDec(Me.flxSales.Item(Row, 8)) < 0 Then
                        Me.flxSales.Item(Row, 4) = CDec(Me.flxSales.Item(Row, 4)) * -1
                    ElseIf CDec(Me.flxSales.Item(Row, 4)) < 0 And CDec(Me.flxSales.Item(Row, 8)) > 0 Then
                        Me.flxSales.Item(Row, 4) = CDec(Me.flxSales.Item(Row, 4)) * -1
                    End If

                    'Calculate Totals
                    Dim decShortQty As Decimal
                    Dim decPrice As Decimal
                    Dim decUnDisc As Decimal
                    Dim decDisc As Decimal


                    decShortQty = CDec(Me.flxSales.Item(Row, 4))


                    decPrice = CDec(Me.flxSales.Item(Row, 10))
                    decDisc = 0
                    decUnDisc = 0

                    decUnDisc = System.Math.Round(decPrice * decShortQty, 2)

                    If CDec(Me.flxSales.Item(Row, 11)) >= 100 Then
                        Me.flxSales.Item(Row, 11) = 100
                        decDisc = decUnDisc * -1
                    ElseIf CDec(Me.flxSales.Item(Row, 11)) < 0 Then
                        Me.flxSales.Item(Row, 11) = 0
                        decDisc = 0
                    Else
                        decDisc = System.Math.Round(decUnDisc * (CDec(Me.flxSales.Item(Row, 11)) / 100), 2) * -1
                    End If

                    Me.flxSales.Item(Row, 41) = decDisc

                    decPrice = System.Math.Round((decPrice * decShortQty) + decDisc, 2)

                    Me.flxSales.Item(Row, 14) = decPrice


                    ' Same tax step as for column 4, but with no rebuild of a failing tax line;
                    ' any error goes to the outer Catch.
                    If Not Me.oTaxCodes.TaxNotSetup Then
                        Try
                            With CType(Me.flxSales.Item(Row, 15), Palladium.Common.Tax.clTaxLine)
                                .InputLineAmount = CDec(Me.flxSales.Item(Row, 14))
                                .InputTaxCode = CStr(Me.flxSales.Item(Row, 12))
                                If Not .LineNotValid Then
                                    Me.flxSales.Item(Row, 13) = .ReturnTotalTax
                                End If
                            End With
                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If

                End If


            Catch exNoRows As Exception
                ' Any failure in either path is reported, then the row's cell contents are cleared
                ' and column 1 is selected, so the user re-enters the line.
                mSystemVariables.ErrorDialog.Show(exNoRows, Me, False)
                Me.flxSales.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                Me.flxSales.Select(Row, 1, True)
            Finally
                ' Runs on normal completion, after Exit Function and after the Catch, so row
                ' heights and form totals always reflect the grid's final state once the guard has
                ' passed.
                Me.flxSales.AutoSizeRows()
                CalcTotals()
            End Try
        End If


    End Function


#End Region

End Class
End Namespace
