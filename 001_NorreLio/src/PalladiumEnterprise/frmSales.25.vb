' Works out margins and totals for a sales document held in the flxSales grid, and writes the
' results into the form's numeric controls. For each line the grid supplies the subtotal, tax
' line, quantity, unit cost and BOM flag; lstBOM supplies the component costs. CalcTotals adds up
' the lines, chooses the discount percentage (from trade-discount rules for matrix documents),
' applies discount, delivery cost and tax, then rebinds the approver groups for the new total and
' shows or hides the credit-note reason. CalcTotals sets nudDiscountPerc before it calls
' CalcMarginTotals, because CalcMarginTotals reads that percentage for its discount.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Sending
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Templates
Imports NorreLio.Palladium.Common
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Reporting
Imports NorreLio.Palladium.Common.Classes
Imports NorreLio.Palladium.Common.Enums
Imports Palladium.ViewModels
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Trade-discount rules that CalcTotals uses only for matrix documents, to decide which part
    ''' numbers count and what discount percentage is allowed.
    ''' </summary>
    Private oTradeDiscounts As clTradeDiscounts
    ''' <summary>
    ''' Approver group name kept between CalcTotals calls, so the same group can be selected again
    ''' after the approver list is rebound for a new total.
    ''' </summary>
    Private strLastApprover As String

    ''' <summary>
    ''' Returns a line's margin as a percentage rounded to two places, comparing its subtotal in the
    ''' exchange-adjusted currency with its cost. For a BOM row, strDocId and BOMRow choose which
    ''' lstBOM components are costed; BOMRow defaults to the row itself.
    ''' </summary>
    Friend Function GetLineMarginPercentage(ByVal Row As Integer, Optional strDocId As String = "", Optional BOMRow As Integer = 0) As Decimal

        ' Rows whose item type (column 15) is not BOM, Asset or KIT skip the calculation and
        ' report a full 100 percent margin.
        If flxSales.Item(Row, 15) <> PL_InvItemType.BOM And flxSales.Item(Row, 15) <> PL_InvItemType.Asset And flxSales.Item(Row, 15) <> PL_InvItemType.KIT Then
            Return 100
        End If

        Dim LineSubTotalValue As Decimal = 0

        ' The tax line's subtotal is used when tax codes are set up and the line has one;
        ' otherwise the plain value in column 13 is used.
        If oTaxCodes.TaxNotSetup = False And Not flxSales.Item(Row, 14) Is Nothing Then
            LineSubTotalValue = CType(flxSales.Item(Row, 14), clTaxLine).ReturnSubTotal()
        Else
            LineSubTotalValue = flxSales.Item(Row, 13)
        End If

        ' The subtotal is multiplied by the exchange rate so that it is in the same terms as the
        ' stored unit cost.
        LineSubTotalValue *= nudExchange.Value

        Dim UnitCost As Decimal = flxSales.Item(Row, 48)
        ' Quantity is made positive so that credit lines with negative quantities still give a
        ' positive cost.
        Dim Qty As Decimal = Math.Abs(flxSales.Item(Row, 4))

        Dim LineCostValue As Decimal = UnitCost * Qty

        If flxSales.Item(Row, 89) Then 'IS A BOM

            ' A zero BOMRow means the grid row itself is the main line whose components are looked
            ' up.
            If BOMRow = 0 Then
                BOMRow = Row
            End If

            Dim lstBOMLines As List(Of Global.Palladium.DAL.InvBOM)

            If Not String.IsNullOrWhiteSpace(strDocId) Then
                lstBOMLines = lstBOM.Where(Function(l) l.intMainLineNo = BOMRow AndAlso l.strDocId = strDocId).ToList()
            Else
                lstBOMLines = lstBOM.Where(Function(l) l.intMainLineNo = BOMRow).ToList()
            End If

            ' ToList never returns Nothing, so a flagged BOM row always has its cost replaced by
            ' the sum of component cost times quantity. With no matching components the cost
            ' becomes 0.
            If Not lstBOMLines Is Nothing Then
                LineCostValue = 0
                For x As Integer = 0 To lstBOMLines.Count - 1
                    UnitCost = lstBOMLines(x).decGLCalc
                    Qty = lstBOMLines(x).decQty
                    LineCostValue += (UnitCost * Qty)
                Next
            End If

        End If

        Dim LineMarginPercentage As Decimal = 0

        ' The guard avoids division by zero and gives 0 for zero or negative subtotals. Example:
        ' subtotal 200 and cost 150 give (200-150)/200*100 = 25.00.
        If LineSubTotalValue > 0 Then
            LineMarginPercentage = ((LineSubTotalValue - LineCostValue) / LineSubTotalValue) * 100
        End If

        Return Math.Round(LineMarginPercentage, 2)

    End Function

    ''' <summary>
    ''' Works out the margin for the whole document into nudMarginTotal. Discounted revenue is
    ''' compared with the summed line or component costs, using the discount percentage as it stands
    ''' in nudDiscountPerc.
    ''' </summary>
    Public Sub CalcMarginTotals()
        Dim MarginSubTotalValue As Decimal = 0
        Dim MarginCostValue As Decimal = 0
        Dim MarginPercentageValue As Decimal = 0
        For i = 1 To flxSales.Rows.Count - 1
            ' Only rows with a value in column 1 are counted. Unlike GetLineMarginPercentage, rows
            ' are not filtered by item type.
            If flxSales.Item(i, 1) IsNot Nothing Then
                Dim LineSubTotalValue As Decimal = 0
                If oTaxCodes.TaxNotSetup = False And Not flxSales.Item(i, 14) Is Nothing Then
                    LineSubTotalValue = CType(flxSales.Item(i, 14), clTaxLine).ReturnSubTotal()
                Else
                    LineSubTotalValue = flxSales.Item(i, 13)
                End If

                LineSubTotalValue *= nudExchange.Value

                Dim UnitCost As Decimal = flxSales.Item(i, 48)
                Dim Qty As Decimal = Math.Abs(flxSales.Item(i, 4))

                If flxSales.Item(i, 89) Then 'IS A BOM
                    ' Picks the document id that BOM components are matched on. Column 66 is used
                    ' if column 64 is set, then column 67 if column 65 is set, then column 88 if
                    ' column 87 is set, and an empty string otherwise. IIf evaluates every branch,
                    ' so all these cells are read each time.
                    Dim strItemCode As String = IIf(flxSales.Item(i, 64), CStr(flxSales.Item(i, 66)), IIf(flxSales.Item(i, 65), CStr(flxSales.Item(i, 67)), IIf(flxSales.Item(i, 87), CStr(flxSales.Item(i, 88)), "")))

                    Dim lstBOMLines As List(Of Global.Palladium.DAL.InvBOM)

                    If Not String.IsNullOrWhiteSpace(strItemCode) Then
                        ' Components are matched to the grid row index i through intMainLineNo.
                        lstBOMLines = lstBOM.Where(Function(l) l.intMainLineNo = i AndAlso l.strDocId = strItemCode).ToList()
                    Else
                        lstBOMLines = lstBOM.Where(Function(l) l.intMainLineNo = i).ToList()
                    End If

                    If Not lstBOMLines Is Nothing Then
                        Dim bomLineCostValue As Decimal = 0
                        For x = 0 To lstBOMLines.Count - 1
                            UnitCost = lstBOMLines(x).decGLCalc
                            Qty = lstBOMLines(x).decQty
                            bomLineCostValue += (UnitCost * Qty)
                        Next
                        MarginCostValue += bomLineCostValue
                    End If
                Else
                    ' A non-BOM row's cost is its unit cost times the absolute quantity.
                    MarginCostValue += (UnitCost * Qty)
                End If
                MarginSubTotalValue += LineSubTotalValue
            End If
        Next

        ' The document discount is taken from the summed subtotal. Example: 1000 at 10% gives 100.
        Dim MarginDiscountValue As Decimal = (MarginSubTotalValue * nudDiscountPerc.Value) / 100

        If MarginSubTotalValue > 0 Then
            ' Example: subtotal 1000 less discount 100 leaves 900, and cost 600 gives
            ' (900-600)/900*100 = 33.33. At a 100% discount the divisor is zero; the Catch handles
            ' that and the margin is 0.
            Try
                MarginPercentageValue = ((MarginSubTotalValue - MarginDiscountValue) - MarginCostValue) / (MarginSubTotalValue - MarginDiscountValue) * 100
            Catch
                MarginPercentageValue = 0
            End Try
        End If

        nudMarginTotal.Value = Math.Round(MarginPercentageValue, 2)
    End Sub

    ''' <summary>
    ''' Recalculates every document total from the grid. Set blnBypassMatrixType to skip the
    ''' matrix-discount rules even on a matrix document.
    ''' </summary>
    Friend Sub CalcTotals(Optional ByVal blnBypassMatrixType As Boolean = False)

        ' The flags allow callers to stop recalculation, for example while discount lines are
        ' being handled.
        If blnDontCalcTotals = True OrElse blnDiscountLine = True Then Return
        Dim LineSubTotalValue As Decimal
        Dim LineTaxValue As Decimal
        Dim MatrixSubTotalLineValue As Decimal
        Dim MatrixTaxLineValue As Decimal
        Dim MatrixDiscountValue As Decimal
        Dim MatrixVatValue As Decimal
        Dim WeightCalc As Decimal
        Dim VolumetricCalc As Decimal
        Dim TotalSubTotalValue As Decimal = 0
        Dim TotalTaxValue As Decimal = 0
        Dim TotalSubTotalIncTax As Decimal = 0
        Dim TotalTaxIncTax As Decimal = 0

        Try

            For i = 1 To flxSales.Rows.Count - 1

                If oTaxCodes.TaxNotSetup = False And Not flxSales.Item(i, 14) Is Nothing Then
                    Dim LineTax As clTaxLine = flxSales.Item(i, 14)

                    ' A line flagged in column 76 adds nothing to the subtotal, but its tax is
                    ' still added to LineTaxValue.
                    If IIf(IsNothing(flxSales.Item(i, 76)), False, flxSales.Item(i, 76)) = False Then
                        LineSubTotalValue += LineTax.ReturnSubTotal
                    End If

                    LineTaxValue += LineTax.ReturnTotalTax

                    'For the matrix. We need for our sales matrix just items that are in the document and are controlled and not promotion.
                    If blnMatrixType = True And blnBypassMatrixType = False Then
                        'if it is not a promotion.
                        If oTradeDiscounts.PartNumberIncluded(flxSales.Item(i, 1)) = True Then
                            MatrixSubTotalLineValue += LineTax.ReturnSubTotal
                            MatrixTaxLineValue += LineTax.ReturnTotalTax
                        End If
                    End If

                    If DefaultOptions.IsESDEnabled Then
                        ' On ESD, a line flagged in column 95 whose column 96 amount
                        ' (sign-adjusted to match the line total) is at most column 12 adds its
                        ' full total, tax included, to the discount base. Its tax is then left out
                        ' of TotalTaxIncTax, so no discount VAT is taken from it.
                        If CBool(flxSales.Item(i, 95)) And (CDec(flxSales.Item(i, 96)) * IIf(LineTax.ReturnTotal < 0, -1, 1)) <= flxSales.Item(i, 12) Then
                            TotalSubTotalIncTax += LineTax.ReturnTotal
                        Else
                            TotalSubTotalIncTax += LineTax.ReturnSubTotal
                            TotalTaxIncTax += LineTax.ReturnTotalTax
                        End If
                    End If
                Else
                    ' Without a tax line the column 13 value is used. On ESD it goes into the
                    ' discount base even if column 76 excludes it from the subtotal.
                    If IIf(IsNothing(flxSales.Item(i, 76)), False, flxSales.Item(i, 76)) = False Then
                        LineSubTotalValue += CDec(flxSales.Item(i, 13))
                    End If
                    If DefaultOptions.IsESDEnabled Then
                        TotalSubTotalIncTax += CDec(flxSales.Item(i, 13))
                    End If

                    If blnMatrixType = True And blnBypassMatrixType = False Then
                        'if it is not a promotion
                        If oTradeDiscounts.PartNumberIncluded(flxSales.Item(i, 1)) = True Then
                            MatrixSubTotalLineValue += CDec(flxSales.Item(i, 13))
                        End If
                    End If
                End If

                ' Weight and volume are quantity times the unit figures in columns 70 and 71, and
                ' are collected only for processing documents.
                If flxSales.Item(i, 4) <> Nothing And blnActivateProcessingDoc = True Then
                    WeightCalc += CDec(flxSales.Item(i, 4) * flxSales.Item(i, 70))
                    VolumetricCalc += CDec(flxSales.Item(i, 4) * flxSales.Item(i, 71))
                End If

            Next

            'If document TYPE is MATRIX and we initiate blnBypassMatrixType so we can be controlled to wether or not to add a discount on the document in case it has tiered discounts.
            'It was controlled to wether or not the discount should be chargeable or not. If the user tries to delete the same discount from the sales matrx we will have what 
            'the user wanted to see but assuming that this discount has the chargeable flag activated.
            If blnMatrixType = True And blnBypassMatrixType = False Then
                ' While the record button is not in its "Record" state, the trade rules decide
                ' again whether a discount applies. The percentage comes from the matrix subtotal
                ' if the rules allow it, and from the full subtotal if not.
                If Not btnRecord.Tag = "Record" Then
                    blnApplyDiscount = oTradeDiscounts.ApplyDiscount()
                    If blnApplyDiscount = True Then
                        nudDiscountPerc.Value = oTradeDiscounts.TradeDiscountAllowed(MatrixSubTotalLineValue)
                    Else
                        nudDiscountPerc.Value = oTradeDiscounts.TradeDiscountAllowed(LineSubTotalValue)
                    End If
                Else
                    ' In the "Record" state the earlier blnApplyDiscount decision is kept, and the
                    ' percentage is refreshed only if that decision was to apply the discount.
                    If blnApplyDiscount = True Then
                        nudDiscountPerc.Value = oTradeDiscounts.TradeDiscountAllowed(MatrixSubTotalLineValue)
                    End If
                End If
            Else
                ' For non-matrix documents this flag is cleared, so the later matrix discount
                ' branch cannot run.
                blnApplyDiscount = False
            End If

            ' Called after nudDiscountPerc is final so that the document margin uses the same
            ' percentage as the totals.
            CalcMarginTotals()

            If nudDiscountPerc.Value > 0 Then
                If blnMatrixType And blnBypassMatrixType = False And blnApplyDiscount = True Then
                    ' Only matrix-included lines are discounted, but the discount reduces the full
                    ' subtotal. Example: matrix subtotal 500 at 10% gives -50.00 off a subtotal of
                    ' 800, leaving 750.
                    MatrixDiscountValue = Math.Round((MatrixSubTotalLineValue * (nudDiscountPerc.Value / 100)), 2) * -1
                    nudMatrixSubTotal.Value = MatrixSubTotalLineValue
                    ' The tag stays "Remain" only while the assignments below run, and is cleared
                    ' again further down.
                    nudMatrixSubTotal.Tag = "Remain"
                    nudSubTotal.Value = LineSubTotalValue
                    nudDiscount.Value = MatrixDiscountValue
                    LineSubTotalValue += Math.Round((MatrixSubTotalLineValue * (nudDiscountPerc.Value / 100)), 2) * -1
                    'Yes I am sure this is how the calc is made. State last $3.26 given by office.
                    MatrixVatValue = Math.Round((MatrixTaxLineValue * (nudDiscountPerc.Value / 100)), 2) * -1
                Else 'if it is ESD then apply discount only to sales items 
                    If DefaultOptions.IsESDEnabled Then
                        ' At exactly 100% the whole base is negated without rounding, so the
                        ' discounted amount comes out to exactly zero.
                        If nudDiscountPerc.Value = 100 Then
                            MatrixDiscountValue = TotalSubTotalIncTax * -1
                        Else
                            MatrixDiscountValue = Math.Round((TotalSubTotalIncTax * (nudDiscountPerc.Value / 100)), 2) * -1
                        End If
                        ' Discount VAT is taken only from lines that added their tax separately.
                        MatrixVatValue = Math.Round((TotalTaxIncTax * (nudDiscountPerc.Value / 100)), 2) * -1
                        nudSubTotal.Value = LineSubTotalValue
                        LineSubTotalValue += MatrixDiscountValue
                        nudDiscount.Value = MatrixDiscountValue
                    Else
                        If nudDiscountPerc.Value = 100 Then 'for customers with 100% discount.
                            MatrixDiscountValue = LineSubTotalValue * -1
                        Else
                            MatrixDiscountValue = Math.Round((LineSubTotalValue * (nudDiscountPerc.Value / 100)), 2) * -1
                        End If
                        MatrixVatValue = Math.Round((LineTaxValue * (nudDiscountPerc.Value / 100)), 2) * -1
                        nudSubTotal.Value = LineSubTotalValue
                        ' The discount was taken from the pre-discount subtotal above. Example:
                        ' 1000 at 10% leaves 900.
                        LineSubTotalValue += MatrixDiscountValue
                        nudDiscount.Value = MatrixDiscountValue
                    End If
                End If
            Else
                ' With no discount percentage, MatrixDiscountValue is still 0, so the discount
                ' field is cleared.
                nudSubTotal.Value = LineSubTotalValue
                nudDiscount.Value = MatrixDiscountValue
            End If

            ' Credit documents with negative quantities give negative totals, so these are shown
            ' as positive magnitudes.
            If WeightCalc < 0 Then WeightCalc *= -1
            If VolumetricCalc < 0 Then VolumetricCalc *= -1
            nudWeightCL.Value = Math.Round(WeightCalc, 3)
            nudVolumetricCL.Value = Math.Round(VolumetricCalc, 3)


            ' The discount VAT reduces the tax only when no rounding amount is set. It is shown in
            ' nudDiscountVAT either way.
            If RoundingAmount = 0 Then
                LineTaxValue += MatrixVatValue
            End If

            nudMatrixSubTotal.Tag = ""
            nudDiscountVAT.Value = MatrixVatValue

            Dim dGrossValue As Decimal = 0
            Dim dNetValue As Decimal = 0

            ' For credits the delivery cost is forced negative and no delivery tax is added,
            ' because dGrossValue stays 0.
            If blnCreditBtnSelected Then
                If nudDeliveryCost.Value > 0 Then nudDeliveryCost.Value *= -1
                dNetValue = nudDeliveryCost.Value
            Else
                CalcDeliveryCost(dNetValue, dGrossValue)
                nudDeliveryCost.Value = dNetValue
            End If

            ' Whatever CalcDeliveryCost left in dGrossValue is added to the tax total.
            LineTaxValue += dGrossValue
            nudVAT.Value = LineTaxValue
            ' Example: subtotal 900, tax 180 and delivery 20 give a total of 1100.
            nudTotal.Value = LineSubTotalValue + LineTaxValue + dNetValue

            If nudTotal.Value <> 0 Then
                Dim ValueTotal As Decimal = nudTotal.Value

                ' Approval bands are matched on the absolute value, so credits use the same groups
                ' as sales of the same size.
                If ValueTotal < 0 Then ValueTotal *= -1

                Try
                    ' Remembers the current approver before the list is replaced. When not
                    ' adjusting, the first approval-grid row takes priority over the combo text.
                    If cboApprovers.Items.Count > 0 AndAlso cboApprovers.SelectedIndex <> -1 Then
                        If blnAdjusting = False Then
                            If flxApprovers.Rows.Count > 1 Then
                                Me.strLastApprover = flxApprovers.Item(1, "strGroupName")
                            Else
                                Me.strLastApprover = cboApprovers.Text
                            End If
                        Else
                            Me.strLastApprover = cboApprovers.Text
                        End If
                    End If

                    ' Bounds are strict on both ends, so a total exactly equal to a band limit
                    ' does not fall in that band. InvariantCulture keeps the decimal point valid
                    ' in the SQL text whatever the regional settings.
                    Dim dtApprovers As DataTable = ClPOApprovers.GetDBRecordsasDataset("SELECT * from tblPQApprovalsGroup where bitInactive=0 and docLimitIncFrom < " & ValueTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "	and  docLimitIncTo > " & ValueTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and intApproverType = " & EnumPQApprovalType.SalesOrder)

                    cboApprovers.DataSource = dtApprovers
                    cboApprovers.DisplayMember = "strGroupName"
                    cboApprovers.ValueMember = "ID"
                    cboApprovers.SelectedIndex = -1
                    If dtApprovers.Rows.Count > 0 Then
                        ' The remembered approver is selected again if the new list still has it;
                        ' otherwise the first group in the band is selected.
                        If String.IsNullOrWhiteSpace(strLastApprover) Then
                            cboApprovers.SelectedIndex = cboApprovers.FindStringExact(dtApprovers.Rows(0)("strGroupName"))
                        Else
                            If cboApprovers.FindStringExact(strLastApprover) >= 0 Then
                                cboApprovers.SelectedIndex = cboApprovers.FindStringExact(strLastApprover)
                            Else
                                cboApprovers.SelectedIndex = cboApprovers.FindStringExact(dtApprovers.Rows(0)("strGroupName"))
                            End If
                        End If
                    End If
                    ' An approval grid with more than its header row overrides the choice with the
                    ' group on its last row.
                    If flxApprovers IsNot Nothing AndAlso flxApprovers.Rows.Count > 1 Then
                        cboApprovers.SelectedIndex = cboApprovers.FindStringExact(flxApprovers.Item(flxApprovers.Rows.Count - 1, "strGroupName"))
                    End If
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                End Try


            End If


            ' The discount percentage can be edited only once there is a subtotal and adjusting is
            ' not enabled.
            If nudSubTotal.Value <> 0 And btnAdjust.Enabled = False Then 'if subtotal has been calculated and adjust btn is disabled.
                nudDiscountPerc.Enabled = True
            Else
                nudDiscountPerc.Enabled = False
            End If

            If nudTotal.Value >= 0 Then
                chkBookmark.Visible = True
            End If


            Dim decFirstDocAmount As Decimal = 0
            ' The first line's quantity tells whether a zero-total document is a credit.
            If flxSales.Rows.Count > 1 Then
                decFirstDocAmount = flxSales.Item(1, 4)
            End If

            ' A negative total, or a zero total whose first line quantity is negative, shows the
            ' credit-note reason and hides the bookmark.
            If nudTotal.Value < 0 Or (nudTotal.Value = 0 And decFirstDocAmount < 0) Then
                If Not cboCNReason.Visible Then
                    cboCNReason.Enabled = True
                    cboCNReason.Visible = True
                    lblCNReason.Visible = True
                    chkBookmark.Visible = False
                End If
            Else
                ' The reason is hidden again only for documents numbered other than CN or CR and
                ' not in credit mode, and its selection is cleared.
                If txtDocNumber.Text.StartsWith("CN") = False And txtDocNumber.Text.StartsWith("CR") = False And cboCNReason.Visible = True And blnCreditBtnSelected = False Then
                    cboCNReason.Enabled = False
                    cboCNReason.Visible = False
                    lblCNReason.Visible = False
                    cboCNReason.SelectedIndex = -1
                    chkBookmark.Visible = False
                End If
            End If

        Catch ex As Exception
            ' Any failure in the calculation reports the error and clears the form instead of
            ' leaving partial totals.
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Its Enabled state is read by CalcTotals to decide whether the discount percentage can be
    ''' edited.
    ''' </summary>
    Friend WithEvents btnAdjust As System.Windows.Forms.ToolStripButton
End Class
End Namespace
