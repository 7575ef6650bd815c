Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.BatchService
Imports System.Data.SqlClient
Imports C1.C1Excel
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits System.Windows.Forms.Form

    Friend Sub CalcTotals(Optional blnBypassMatrixType As Boolean = False)
        If blnDontCalcTotals = True Then Exit Sub
        ' While SaveDiscountLine is building the hidden discount row this flag is set, so totals
        ' are left untouched until that row is complete.
        If blnDiscountLine = True Then Exit Sub

        Dim decSubTotal As Decimal = 0.0 'Total excluding VAT
        Dim decVAT As Decimal = 0.0 'Total VAT
        Dim decDiscount As Decimal = 0.0 'Total Discount
        Dim decDiscountVAT As Decimal = 0.0 'Total VAT adjustment on discount
        Dim decCostTotal As Decimal = 0.0 'Total Cost
        Dim decMarkupTotal As Decimal = 0.0 'Total Markup
        Dim decTradeDis As Decimal = 0.0 'Total eligible for trade discount
        Dim decTradeDisVAT As Decimal = 0.0 'VAT on Total eligible for trade discount
        Dim blnDisApplied As Boolean = False 'used to check if trade discount has been applied
        Dim decWeightCL As Decimal = 0.0  'Total weight
        Dim decVolumetricCL As Decimal = 0.0 'Total volumetric 

        Try
            ' Row 0 is the grid's header row.
            For ctr = 1 To flxSales.Rows.Count - 1

                ' Rows flagged in column 36 are the hidden discount line added by
                ' SaveDiscountLine; skipping them keeps the discount from being counted twice.
                If CBool(flxSales(ctr, 36)) = False Then
                    ' Without tax codes or a tax line in column 13, the line total comes from
                    ' column 12 and no VAT is added for the line.
                    If oTaxCodes.TaxNotSetup = False And flxSales(ctr, 13) IsNot Nothing Then
                        Dim currentBasketLine As Tax.clTaxLine = flxSales(ctr, 13)

                        'Sub Total
                        decSubTotal = decSubTotal + currentBasketLine.ReturnSubTotal 'Total Ex VAT for the line

                        ' VAT 
                        decVAT = decVAT + currentBasketLine.ReturnTotalTax 'VAT for the line

                        'VAT and Total nudMatrixSubTotal are used as references for discount to be reapplied when 
                        'going between trade discount or not. These values are lost when in the state of discount as 
                        'this block below used only when no discounts are applied. 
                        If blnMatrixType = True And blnBypassMatrixType = False Then
                            If oTradeDiscounts.PartNumberIncluded(flxSales(ctr, 1)) = True Then
                                'Sub Total
                                decTradeDis = decTradeDis + currentBasketLine.ReturnSubTotal

                                'VAT
                                decTradeDisVAT = decTradeDisVAT + currentBasketLine.ReturnTotalTax

                            End If
                        End If

                    Else
                        ' Total Ex VAT
                        decSubTotal = decSubTotal + CDec(flxSales(ctr, 12))

                        'VAT and Total nudMatrixSubTotal are used as references for discount to be reapplied when 
                        'going between trade discount or not. These values are lost when in the state of discount as 
                        'this block below used only when no discounts are applied. 
                        If blnMatrixType = True And blnBypassMatrixType = False Then
                            If oTradeDiscounts.PartNumberIncluded(flxSales(ctr, 1)) = True Then
                                'Total
                                decTradeDis = decTradeDis + CDec(flxSales(ctr, 12))
                            End If
                        End If

                    End If
                    'Line Total Ex Vat
                    decMarkupTotal = decMarkupTotal + CDec(flxSales(ctr, 12)) 'LineTotalExVAT

                    'Cost Total
                    decCostTotal = decCostTotal + CDec(flxSales(ctr, 14))

                End If

                ' This sits outside the column 36 check, so every row with a column 4 value adds
                ' quantity times unit weight (column 47) and volume (column 48).
                If flxSales(ctr, 4) <> Nothing And blnActivateProcessingDoc = True Then
                    decWeightCL = decWeightCL + CDec(flxSales(ctr, 4) * flxSales(ctr, 47))
                    decVolumetricCL = decVolumetricCL + CDec(flxSales(ctr, 4) * flxSales(ctr, 48))
                End If
            Next ctr

            If blnMatrixType = True And blnBypassMatrixType = False Then
                blnDisApplied = oTradeDiscounts.ApplyDiscount
                If blnDisApplied = True Then
                    ' With the trade discount applied, the percentage is looked up from the
                    ' eligible-lines total; otherwise it is looked up from the whole subtotal.
                    nudDiscountPerc.Value = oTradeDiscounts.TradeDiscountAllowed(decTradeDis)
                Else
                    nudDiscountPerc.Value = oTradeDiscounts.TradeDiscountAllowed(decSubTotal)
                End If
            Else
                blnDisApplied = False
            End If

            'Calculate Discount
            If nudDiscountPerc.Value > 0 Then
                'Trade Discount discount the amount and VAT
                If blnMatrixType = True And blnBypassMatrixType = False And blnDisApplied = True Then
                    ' Check if lines eligible trade discounts
                    decDiscount = (Math.Round(decTradeDis * (nudDiscountPerc.Value / 100), 2)) * -1
                    nudMatrixSubTotal.Value = decTradeDis
                    ' The tag is "Remain" only while the matrix subtotal, subtotal and discount
                    ' controls are set here; it is cleared again below.
                    nudMatrixSubTotal.Tag = "Remain"
                    nudSubTotal.Value = decSubTotal
                    nudDiscount.Value = decDiscount
                    'reduce the subtotal value by the amount being discounted (applies to non matrix eligible lines)
                    decSubTotal = decSubTotal + ((Math.Round(decTradeDis * (nudDiscountPerc.Value / 100), 2)) * -1)

                    'VAT discount
                    ' there will be no discount value if 0 is set as discount in the matrix
                    decDiscountVAT = (Math.Round(decTradeDisVAT * (nudDiscountPerc.Value / 100), 2)) * -1

                Else
                    ' discount the amount and VAT

                    'Discount Value
                    If nudDiscountPerc.Value = 100 Then
                        ' At 100% the discount is the whole subtotal, unrounded.
                        decDiscount = decSubTotal * -1
                    Else
                        decDiscount = (Math.Round(decSubTotal * (nudDiscountPerc.Value / 100), 2)) * -1
                    End If

                    'VAT discount
                    decDiscountVAT = (Math.Round(decVAT * (nudDiscountPerc.Value / 100), 2)) * -1

                    ' This must come before the subtotal is reduced below, so the control shows
                    ' the undiscounted figure.
                    nudSubTotal.Value = decSubTotal 'Make sure subtotal value shows not reduced by discount.

                    ' reduce the SubTotal value by the amount being discounted (applies to non matrix setup lines)
                    decSubTotal = decSubTotal + ((Math.Round(decSubTotal * (nudDiscountPerc.Value / 100), 2)) * -1)

                    ' the nudDiscount control shows the actual value of the total discount.
                    nudDiscount.Value = decDiscount

                End If
            Else
                nudSubTotal.Value = decSubTotal 'Make sure subtotal value shows not reduced by discount.
                nudDiscount.Value = decDiscount
            End If

            nudWeightCL.Value = Math.Round(decWeightCL, 3)
            nudVolumetricCL.Value = Math.Round(decVolumetricCL, 3)

            'VAT
            decVAT = decVAT + decDiscountVAT

            'set the nudMatrixSubTotal control tag to blank
            nudMatrixSubTotal.Tag = ""

            'VAT discount control
            nudDiscountVAT.Value = decDiscountVAT

            Dim decDelVAT As Decimal = 0.0
            Dim decDelCost As Decimal = 0.0

            CalcDeliveryCost(decDelCost, decDelVAT)

            nudDeliveryCost.Value = decDelCost

            'add delivery VAT to VAT
            decVAT = decVAT + decDelVAT

            'VAT 
            nudVAT.Value = decVAT

            'Total
            nudTotal.Value = decSubTotal + decVAT + decDelCost

            ' Show the cost total
            nudTotalCost.Value = decCostTotal

            If blnUseMarkup = True Then
                If CDec(decCostTotal) = 0 Then
                    nudTotalMarkup.Value = 100
                Else
                    ' Markup on cost. Example: sales 150, cost 100 gives 50.00. At zero cost 100
                    ' is shown instead, so there is no division by zero.
                    decMarkupTotal = ((decMarkupTotal - decCostTotal) / decCostTotal) * 100
                    decMarkupTotal = Math.Round(decMarkupTotal, 2)
                    nudTotalMarkup.Value = decMarkupTotal
                End If
            Else
                If CDec(decMarkupTotal) = 0 Then
                    nudTotalMarkup.Value = 0
                Else
                    ' Margin on sales. Example: sales 150, cost 100 gives 33.33. Sales are summed
                    ' from column 12 before any discount.
                    decMarkupTotal = (1 - (decCostTotal / decMarkupTotal)) * 100
                    decMarkupTotal = Math.Round(decMarkupTotal, 2)
                    nudTotalMarkup.Value = decMarkupTotal
                End If
            End If

            ' The discount percentage can be edited only when there is a subtotal and btnAdjust is
            ' disabled.
            If nudSubTotal.Value <> 0 And btnAdjust.Enabled = False Then
                nudDiscountPerc.Enabled = True
            Else
                nudDiscountPerc.Enabled = False
            End If

        Catch er As Exception
            ErrorDialog.Show(er, Me, False)
            ' After any error the form is cleared rather than left with partial totals.
            ClearForm(True)
        End Try
    End Sub

    Private Sub SaveDiscountLine()

        Try

            Dim blnLine As Boolean = False
            Dim strDiscountPartNumber As String
            Dim oLinkedAccts As clLinkedAccounts

            For ctr = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(ctr, 1))) > 0 Then
                    blnLine = True
                    Exit For
                End If
            Next

            ' Without any part-numbered line no discount row is added.
            If blnLine = False Then Exit Sub

            'retrieve sales discount part number
            Do
101:
                oLinkedAccts = New clLinkedAccounts(mSysVariables.dteCurrentYearBegan, Nothing)
                strDiscountPartNumber = ""

                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim cmdGetPartNumber As New SqlCommand
                    cmdGetPartNumber.Connection = cn
                    ' Only the first matching inventory item of type 5 on the linked sales
                    ' discount account is read.
                    cmdGetPartNumber.CommandText = "SELECT strPartNumber FROM tblInv WHERE intType = 5 AND intExpAcct = @SQSalesDisc"
                    cmdGetPartNumber.Parameters.AddWithValue("@SQSalesDisc", oLinkedAccts.SalesDiscount)

                    Using rd As SqlDataReader = cmdGetPartNumber.ExecuteReader(CommandBehavior.SingleRow)
                        rd.Read()
                        If rd.HasRows Then
                            strDiscountPartNumber = rd(0)
                        End If

                        'close reader
                        rd.Close()
                    End Using

                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    ' On a lookup error no discount line is added.
                    Exit Sub
                Finally
                    Try
                        ' Errors while closing the connection are ignored, so they cannot hide the
                        ' result of the lookup.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try

                ' No discount part number is found. Choosing Yes opens the journal codes form and
                ' the loop looks the number up again. Choosing No zeroes the discount and
                ' recalculates without adding a line.
                If strDiscountPartNumber.Length = 0 Then

                    Dim iResult As DialogResult = MessageBox.Show("The Journal Code for Sales Discounts has not been setup?" & vbCrLf & vbCrLf & _
                                                                  "Would you like to setup Journal Codes now?", _
                                                                  Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If iResult = Windows.Forms.DialogResult.Yes Then

                        Dim frmJournal As New frmInvJournalCodes
                        frmJournal.btnExpBuilder.PerformClick()
                        frmJournal.ShowDialog(Me)

                    Else

                        nudDiscountPerc.Value = 0
                        nudDiscount.Value = 0
                        CalcTotals()
                        Exit Sub

                    End If

                Else
                    'Validate
                    Exit Do
                End If

            Loop

            ' Keeps CalcTotals from running while the hidden row is filled.
            blnDiscountLine = True
            ValidateGridAddNewIfNeeded(False)

            ' The last row is taken as the new line. It is hidden and cleared before the discount
            ' values are written.
            Dim iRow As Integer = flxSales.Rows.Count - 1
            flxSales.Rows(iRow).Visible = False
            flxSales.Rows(iRow).Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            flxSales.RowSel = iRow
            flxSales(iRow, 1) = strDiscountPartNumber
            flxSales(iRow, 2) = FetchInvLocation(strDiscountPartNumber, False, "")
            flxSales(iRow, 3) = oLinkedAccts.SalesDiscountDESC
            flxSales(iRow, 4) = -1D 'no set value
            flxSales(iRow, 6) = nudDiscount.Value
            flxSales(iRow, 7) = 0D 'set cost to zero
            flxSales(iRow, 8) = nudDiscount.Value
            flxSales(iRow, 10) = strTaxCode
            ValidateGridAddNewIfNeeded(False)
            FlxAfterEdit(1, iRow, False)
            ' This flag lets CalcTotals skip the row and RemoveDiscountLine find it.
            flxSales(iRow, 36) = True
            flxSales(iRow, 4) = -1D 'no set value
            FlxAfterEdit(4, iRow, False) 'calculates and adds the VAT
            FlxAfterEdit(10, iRow, False) 'calculates and adds the VAT
            ' Price, VAT and line total are written again after the FlxAfterEdit calls, so the row
            ' ends with the figures from nudDiscount and nudDiscountVAT.
            flxSales(iRow, 6) = nudDiscount.Value
            flxSales(iRow, 8) = nudDiscount.Value
            flxSales(iRow, 11) = nudDiscountVAT.Value
            flxSales(iRow, 12) = nudDiscount.Value


            ' Rows with no part number are removed, bottom up so the indices not yet visited stay
            ' valid.
            For ctr = flxSales.Rows.Count - 1 To 1 Step -1
                If Len(CStr(flxSales(ctr, 1))) = 0 Then
                    flxSales.Rows.Remove(ctr)
                End If
            Next
            blnDiscountLine = False

        Catch er As Exception
            blnDiscountLine = False
            ErrorDialog.Show(er, Me, False)
            Exit Sub
        End Try

    End Sub


    Private Sub RemoveDiscountLine()

        Try

            ' Only the lowest flagged row is removed; errors are ignored.
            For ctr = flxSales.Rows.Count - 1 To 1 Step -1
                If CBool(flxSales(ctr, 36)) = True Then
                    flxSales.Rows.Remove(ctr)
                    Exit Sub
                End If
            Next

        Catch

        End Try

    End Sub

    Private Sub RemoveDeliveryCostLines(Optional ByVal Convert As Boolean = False)

        Try
            ' If the table does not exist yet, Clear throws, and the catch builds it with six
            ' string columns.
            dtDeliveryCosts.Rows.Clear()
        Catch ex As Exception
            dtDeliveryCosts = New DataTable
            dtDeliveryCosts.Columns.Add("bitIncluded", GetType(String))
            dtDeliveryCosts.Columns.Add("strPartNumber", GetType(String))
            dtDeliveryCosts.Columns.Add("strPartDescription", GetType(String))
            dtDeliveryCosts.Columns.Add("decDeliveryCost", GetType(String))
            dtDeliveryCosts.Columns.Add("strTaxCode", GetType(String))
            dtDeliveryCosts.Columns.Add("intBillingMethod", GetType(String))
        End Try

        Try

            For intCounter As Integer = flxSales.Rows.Count - 1 To 1 Step -1
                Try
                    ' Column 53 marks delivery-cost lines.
                    If CBool(flxSales(intCounter, 53)) = True Then

                        ' When converting, the included flag, part number, description, column 8
                        ' value, tax code and billing method are copied before the row is removed.
                        If Convert = True Then
                            Dim oRow As DataRow = dtDeliveryCosts.NewRow()
                            oRow.Item(0) = True
                            oRow.Item(1) = flxSales(intCounter, 1)
                            oRow.Item(2) = flxSales(intCounter, 3)
                            oRow.Item(3) = flxSales(intCounter, 8)
                            oRow.Item(4) = flxSales(intCounter, 10)
                            oRow.Item(5) = flxSales(intCounter, 54)
                            dtDeliveryCosts.Rows.Add(oRow)
                        End If
                        flxSales.Rows.Remove(intCounter)

                    End If
                Catch ex As Exception

                End Try
            Next

            ' Totals are recalculated once, after all delivery lines are gone.
            CalcTotals()

        Catch

        End Try

    End Sub

End Class
End Namespace
