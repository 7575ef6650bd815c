' Recalculates a sales document's totals and delivery charges during a conversion, using the
' caller's SqlConnection and SqlTransaction. RemoveDeliveryCostLinesForConvert strips
' delivery-cost rows out of the flxSales grid, optionally saving them in dtDeliveryCosts, and then
' calls CalcTotalsForConvert. That method sums the grid, applies the trade discount, and writes
' the weight and volumetric totals to nudWeightCL and nudVolumetricCL before it calls
' CalcDeliveryCostForConvert, which reads those controls. Delivery cost comes from the saved
' dtDeliveryCosts rows when there are any, otherwise from the delivery method rate tables.
' RemoveDeliveryCostLines does the same stripping outside conversion and ends with CalcTotals.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the delivery net and delivery tax through the two ByRef arguments. Every query runs
    ''' on cn inside Trans. When btnRecord.Tag is "Record" the connection is neither opened nor
    ''' closed here, so its state is left to the caller.
    ''' </summary>
    Public Sub CalcDeliveryCostForConvert(ByRef decDeliveryCostTotal As Decimal, ByRef decDeliveryVATTotal As Decimal, ByVal cn As SqlConnection, ByVal Trans As SqlTransaction)
        Dim decFrom As Decimal
        Dim decTo As Decimal
        Dim decMinCharge As Decimal
        Dim intBillingMethod As Integer
        Dim intDeliveryRateType As Integer

        ' Outputs are zeroed first, so a caller always gets 0 when no delivery method is visible
        ' and selected, or when neither branch below runs.
        decDeliveryCostTotal = 0
        decDeliveryVATTotal = 0

        If cboDelMethods.Visible = True And
           cboDelMethods.SelectedIndex > -1 Then

            ' Saved delivery lines, captured by RemoveDeliveryCostLinesForConvert, take priority
            ' over recalculating from the rate tables.
            If dtDeliveryCosts.Rows.Count > 0 Then

                If btnRecord.Tag <> "Record" Then
                    If cn.State = ConnectionState.Open Then
                    Else
                        cn.Open()
                    End If
                End If


                ' Column order follows the table built in RemoveDeliveryCostLinesForConvert: 0 is
                ' the included flag, 1 the part number, 3 the amount and 4 the tax code.
                For Each row As System.Data.DataRow In dtDeliveryCosts.Rows
                    Try

                        If CBool(row(0)) Then
                            ' Line exemptions are the tax names listed in tblInvEx for this
                            ' delivery part. They are combined with the form's tax codes and
                            ' customer exemptions to price the line.
                            Dim oLineExemptions As New NorreLio.Palladium.Common.Tax.clTaxExemptions
                            Dim sqDelLine As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn, Trans)
                            sqDelLine.Parameters.AddWithValue("@SQPart", CStr(row(1)))
                            Using t As SqlDataReader = sqDelLine.ExecuteReader
                                Do While t.Read
                                    oLineExemptions.Add(t.Item(0))
                                Loop
                                t.Close()
                            End Using

                            Dim oTaxLine As New NorreLio.Palladium.Common.Tax.clTaxLine(oTaxCodes, _
                                                                                                 oCustomerExemptions, _
                                                                                                 oLineExemptions)
                            oTaxLine.InputTaxCode = row(4)
                            oTaxLine.InputLineAmount = row(3)
                            ' The subtotal and tax come back from clTaxLine, so they follow its
                            ' handling of exemptions rather than plain amount arithmetic.
                            decDeliveryCostTotal = decDeliveryCostTotal + oTaxLine.ReturnSubTotal()
                            decDeliveryVATTotal = decDeliveryVATTotal + oTaxLine.ReturnTotalTax()
                        End If

                    Catch ex As Exception
                        ' On any failure the connection is closed, when this method owns it,
                        ' before the exception is rethrown to CalcTotalsForConvert.
                        If btnRecord.Tag <> "Record" Then
                            If cn.State <> ConnectionState.Closed Then
                                cn.Close()
                            End If
                        End If
                        Throw
                    End Try
                Next

                If btnRecord.Tag <> "Record" Then
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            ElseIf Not (blnConvertingDA = True And cboDelMethods.Enabled = False) Then
                Try

                    If btnRecord.Tag <> "Record" Then
                        If cn.State = ConnectionState.Open Then
                        Else
                            cn.Open()
                        End If
                    End If
                    ' Fetches every billing band for the selected method, with its service
                    ' settings and tax rate. Ordering by part number fixes the order in which rows
                    ' are summed.
                    Dim cmCalc As New SqlCommand("SELECT tblDeliveryMethodRateBilling.intDeliveryMethodRateBilling, tblDeliveryMethodRatesServices.strPartNumber, tblDeliveryMethodRateBilling.intDelMethodRateService, tblDeliveryMethodRateBilling.decFrom, tblDeliveryMethodRateBilling.decTo, tblDeliveryMethodRateBilling.decAmount, tblDeliveryMethodRatesServices.strDelMethodCode, tblDeliveryMethodRatesServices.intBillingMethod, tblDeliveryMethodRatesServices.strTaxCode, tblDeliveryMethodRatesServices.decMinCharge, tblDeliveryMethodRatesServices.intDeliveryRateType, tblTaxCodeExt.decRate, tblTaxCodeExt.bitIncluded FROM tblDeliveryMethodRateBilling INNER JOIN tblDeliveryMethodRatesServices ON tblDeliveryMethodRateBilling.intDelMethodRateService = tblDeliveryMethodRatesServices.intDelMethodRateService INNER JOIN tblTaxCodeExt ON tblDeliveryMethodRatesServices.strTaxCode = tblTaxCodeExt.strTaxCode WHERE (tblDeliveryMethodRatesServices.strDelMethodCode = @SQstrDelMethodCode) ORDER BY tblDeliveryMethodRatesServices.strPartNumber", cn, Trans)
                    cmCalc.Parameters.AddWithValue("@SQstrDelMethodCode", cboDelMethods.SelectedItem)

                    ' The rate rows are buffered in a DataTable before the loop, which then issues
                    ' further commands on cn for each row.
                    Dim tblDeliveryCost As New DataTable
                    Dim dr As SqlDataReader = cmCalc.ExecuteReader
                    tblDeliveryCost.Load(dr)
                    For Each rwRow As DataRow In tblDeliveryCost.Rows
                        ' The cost starts at 0 for each band row, so a row whose band does not
                        ' match still contributes decMinCharge after the minimum-charge step
                        ' below.
                        Dim decDeliveryCost As Decimal = 0
                        Dim decTaxRate As Decimal = rwRow.Item("decRate")
                        Dim blnTaxIncluded As Boolean = rwRow.Item("bitIncluded")

                        decFrom = rwRow.Item("decFrom")
                        decTo = rwRow.Item("decTo")
                        intBillingMethod = rwRow.Item("intBillingMethod")
                        decMinCharge = rwRow.Item("decMinCharge")
                        intDeliveryRateType = rwRow.Item("intDeliveryRateType")

                        ' Billing method selects the measure to test against the inclusive range
                        ' decFrom..decTo. Rate type 2 charges decAmount once; rate type 3
                        ' multiplies it by the measure. Any other rate type leaves the cost at 0.
                        Select Case intBillingMethod

                            Case 1 'Fixed
                                decDeliveryCost = rwRow.Item("decAmount")

                            Case 2 'Weight
                                ' Example: weight 12 in band 10 to 20 with rate type 3 and
                                ' decAmount 1.5 gives 18; a minimum charge of 20 would then raise
                                ' it to 20.
                                If Me.nudWeightCL.Value >= decFrom And Me.nudWeightCL.Value <= decTo Then
                                    If intDeliveryRateType = 2 Then 'Fixed rate
                                        decDeliveryCost = rwRow.Item("decAmount")
                                    ElseIf intDeliveryRateType = 3 Then
                                        decDeliveryCost = rwRow.Item("decAmount") * Me.nudWeightCL.Value
                                    End If
                                End If

                            Case 3 'Volumetric
                                If Me.nudVolumetricCL.Value >= decFrom And Me.nudVolumetricCL.Value <= decTo Then
                                    If intDeliveryRateType = 2 Then 'Fixed rate
                                        decDeliveryCost = rwRow.Item("decAmount")
                                    ElseIf intDeliveryRateType = 3 Then
                                        decDeliveryCost = rwRow.Item("decAmount") * Me.nudVolumetricCL.Value
                                    End If
                                End If

                            Case 4 'Greater of weight or volumetric
                                ' When volumetric equals weight, the volumetric figure is the one
                                ' used.
                                If Me.nudVolumetricCL.Value >= Me.nudWeightCL.Value Then
                                    If Me.nudVolumetricCL.Value >= decFrom And Me.nudVolumetricCL.Value <= decTo Then
                                        If intDeliveryRateType = 2 Then 'Fixed rate
                                            decDeliveryCost = rwRow.Item("decAmount")
                                        ElseIf intDeliveryRateType = 3 Then
                                            decDeliveryCost = rwRow.Item("decAmount") * Me.nudVolumetricCL.Value
                                        End If
                                    End If
                                Else
                                    If Me.nudWeightCL.Value >= decFrom And Me.nudWeightCL.Value <= decTo Then
                                        If intDeliveryRateType = 2 Then 'Fixed rate
                                            decDeliveryCost = rwRow.Item("decAmount")
                                        ElseIf intDeliveryRateType = 3 Then
                                            decDeliveryCost = rwRow.Item("decAmount") * Me.nudWeightCL.Value
                                        End If
                                    End If
                                End If

                            Case 5 'Linear metres
                                Dim decLinearMetres As Decimal = 0
                                ' Linear metres are the sum of grid column 4 over the data rows; a
                                ' row that cannot be added is skipped silently.
                                For i = 1 To Me.flxSales.Rows.Count - 1
                                    Try
                                        decLinearMetres += Me.flxSales.Rows(i).Item(4)
                                    Catch

                                    End Try
                                Next
                                If decLinearMetres >= decFrom And decLinearMetres <= decTo Then
                                    If intDeliveryRateType = 2 Then 'Fixed rate
                                        decDeliveryCost = rwRow.Item("decAmount")
                                    ElseIf intDeliveryRateType = 3 Then
                                        decDeliveryCost = rwRow.Item("decAmount") * decLinearMetres
                                    End If
                                End If

                            ' Distance is looked up for the customer number and the selected
                            ' delivery location. Any error is swallowed, which leaves the cost
                            ' accumulated so far, or 0.
                            Case 6 'Distance from
                                Dim decDistance As Decimal = 0
                                Try
                                    Dim cmCustLocDistance As New SqlCommand("SELECT decDistance FROM tblCustomerLoc WHERE strCustName = @SQstrCustName and strLocName = @SQstrLocName", cn, Trans)
                                    cmCustLocDistance.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
                                    cmCustLocDistance.Parameters.AddWithValue("@SQstrLocName", cboDelLocations.SelectedItem(0))
                                    Using rdrDistance As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmCustLocDistance)
                                        Do While rdrDistance.Read
                                            decDistance = rdrDistance.Item(0)
                                            ' With += each returned distance row that falls within
                                            ' the band adds its charge, so several matching rows
                                            ' add up.
                                            If decDistance >= decFrom And decDistance <= decTo Then
                                                If intDeliveryRateType = 2 Then 'Fixed rate
                                                    decDeliveryCost += rwRow.Item("decAmount")
                                                ElseIf intDeliveryRateType = 3 Then
                                                    decDeliveryCost += rwRow.Item("decAmount") * decDistance
                                                End If
                                            End If
                                        Loop
                                        rdrDistance.Close()
                                    End Using

                                Catch ex As Exception

                                End Try

                        End Select

                        'Compare minimum charge against delivery cost.
                        decDeliveryCost = IIf(decDeliveryCost > decMinCharge, decDeliveryCost, decMinCharge)

                        'Add the total delivery cost.
                        Dim oLineExemptions As New NorreLio.Palladium.Common.Tax.clTaxExemptions
                        ' Exemptions are looked up by this rate row's part number, the same way as
                        ' for saved lines.
                        Dim sqDelLine As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn, Trans)
                        sqDelLine.Parameters.AddWithValue("@SQPart", CStr(rwRow.Item("strPartNumber")))
                        Using t As SqlDataReader = sqDelLine.ExecuteReader
                            Do While t.Read
                                oLineExemptions.Add(t.Item(0))
                            Loop
                            t.Close()
                        End Using

                        Dim oTaxLine As New NorreLio.Palladium.Common.Tax.clTaxLine(oTaxCodes, _
                                                                                             oCustomerExemptions, _
                                                                                             oLineExemptions)
                        ' The tax code is the form's strTaxCode member, not the strTaxCode column
                        ' of the rate row.
                        oTaxLine.InputTaxCode = strTaxCode
                        oTaxLine.InputLineAmount = decDeliveryCost
                        decDeliveryCostTotal = decDeliveryCostTotal + oTaxLine.ReturnSubTotal()
                        decDeliveryVATTotal = decDeliveryVATTotal + oTaxLine.ReturnTotalTax()

                    Next

                Catch ex As Exception
                    Throw
                Finally
                    ' The Finally block closes an owned connection on both success and failure;
                    ' the Catch only rethrows.
                    If btnRecord.Tag <> "Record" Then
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    End If
                End Try
            End If

        End If
    End Sub
    ''' <summary>
    ''' Computes all document totals and updates the total controls and the credit-note reason
    ''' controls. Delivery is priced with the caller's connection and transaction.
    ''' </summary>
    Friend Sub CalcTotalsForConvert(ByVal cn As SqlConnection, ByVal Trans As SqlTransaction)
        ' Always False here, so every blnMatrixType test below depends only on blnMatrixType.
        Dim blnExclDiscLines0 As Boolean = False
        ' Either flag makes the method return without touching any total control.
        If blnDontCalcTotals = True Then Exit Sub
        If blnDiscountLine Then Exit Sub
        Dim decSubTotal As Decimal = 0
        Dim decVAT As Decimal = 0
        Dim decDiscount As Decimal = 0
        Dim decDiscVAT As Decimal = 0
        Dim decMatrixSubTotal As Decimal = 0
        Dim decMatrixVAT As Decimal = 0
        Dim decWeight As Decimal = 0
        Dim decVolumetric As Decimal = 0

        Try
            For i = 1 To flxSales.Rows.Count - 1
                ' A row holding a clTaxLine object is priced through it; otherwise its plain
                ' dblLineTotal is used and it adds no VAT.
                If oTaxCodes.TaxNotSetup = False And flxSales(i, col.intTaxLine) IsNot Nothing Then
                    Dim oTaxLine As clTaxLine = flxSales(i, col.intTaxLine)

                    If IIf(IsNothing(flxSales(i, col.DeliveryCostLine)), False, flxSales(i, col.DeliveryCostLine)) = False Then decSubTotal += oTaxLine.ReturnSubTotal()
                    decVAT += oTaxLine.ReturnTotalTax()
                    ' Only parts included in the trade discount count towards the matrix subtotal
                    ' and the matrix VAT.
                    If blnMatrixType = True And blnExclDiscLines0 = False AndAlso oTradeDiscounts.PartNumberIncluded(flxSales(i, col.strPartNumber)) Then
                        decMatrixSubTotal += oTaxLine.ReturnSubTotal()
                        decMatrixVAT += oTaxLine.ReturnTotalTax
                    End If

                Else
                    If IIf(IsNothing(flxSales(i, col.DeliveryCostLine)), False, flxSales(i, col.DeliveryCostLine)) = False Then decSubTotal += flxSales(i, col.dblLineTotal)
                    If blnMatrixType = True And blnExclDiscLines0 = False AndAlso oTradeDiscounts.PartNumberIncluded(flxSales(i, col.strPartNumber)) Then
                        decMatrixSubTotal += flxSales(i, col.dblLineTotal)
                    End If
                End If
                ' Weight and volumetric are accumulated only for rows with a quantity set, and
                ' only when blnActivateProcessingDoc is set.
                If flxSales(i, col.dblQuantity) <> Nothing And Me.blnActivateProcessingDoc Then
                    decWeight += (flxSales(i, col.dblQuantity) * flxSales(i, col.dblItemWeight))
                    decVolumetric += (flxSales(i, col.dblQuantity) * flxSales(i, col.dblItemVolumetric))
                End If
            Next

            ' For matrix documents the discount percentage is recomputed from the trade discount.
            ' When ApplyDiscount is true it is based on the matrix subtotal, otherwise on the
            ' whole subtotal.
            If blnMatrixType = True And blnExclDiscLines0 = False Then
                blnApplyDiscount = oTradeDiscounts.ApplyDiscount
                If blnApplyDiscount = True Then
                    nudDiscountPerc.Value = oTradeDiscounts.TradeDiscountAllowed(decMatrixSubTotal)
                Else
                    nudDiscountPerc.Value = oTradeDiscounts.TradeDiscountAllowed(decSubTotal)
                End If
            Else
                blnApplyDiscount = False
            End If

            ' CalcMarginTotals runs after the discount percentage is set and before any discount
            ' amount is applied.
            CalcMarginTotals()

            'Calc Subtotal with discount.
            If nudDiscountPerc.Value > 0 Then
                If blnMatrixType = True And blnExclDiscLines0 = False And blnApplyDiscount Then
                    ' The discount applies only to the matrix subtotal. Example: matrix 200 at 5%
                    ' gives -10.00, so a subtotal of 500 becomes 490.
                    decDiscount = Math.Round((decMatrixSubTotal * (nudDiscountPerc.Value / 100)), 2) * -1
                    nudMatrixSubTotal.Value = decMatrixSubTotal
                    ' nudMatrixSubTotal.Tag holds "Remain" from here until it is reset to an empty
                    ' string after the discount VAT step.
                    nudMatrixSubTotal.Tag = "Remain"
                    nudSubTotal.Value = decSubTotal
                    nudDiscount.Value = decDiscount
                    decSubTotal = decSubTotal + (Math.Round(decMatrixSubTotal * (nudDiscountPerc.Value / 100), 2) * -1)
                    decDiscVAT = Math.Round(decMatrixVAT * (nudDiscountPerc.Value / 100), 2) * -1
                Else
                    ' At exactly 100% the whole subtotal is negated without rounding, so the net
                    ' is exactly 0.
                    If nudDiscountPerc.Value = 100 Then
                        decDiscount = decSubTotal * -1
                    Else
                        ' Math.Round on Decimal rounds midpoints to even by default: 123.45 at 10%
                        ' is 12.345, which becomes 12.34.
                        decDiscount = (Math.Round(decSubTotal * (nudDiscountPerc.Value / 100), 2)) * -1
                    End If
                    nudSubTotal.Value = decSubTotal
                    nudDiscount.Value = decDiscount

                    decSubTotal = decSubTotal + decDiscount
                    ' The discount VAT is the same percentage of all VAT, rounded to 2 places and
                    ' negated.
                    decDiscVAT = Math.Round(decVAT * (nudDiscountPerc.Value / 100), 2) * -1
                End If
            Else
                ' With no discount, decDiscount is still 0 and the subtotal is shown unchanged.
                nudSubTotal.Value = decSubTotal
                nudDiscount.Value = decDiscount

            End If

            ' Negative quantities can make these sums negative; the absolute value is taken so
            ' delivery bands compare against a positive measure.
            If decWeight < 0 Then decWeight = decWeight * -1
            If decVolumetric < 0 Then decVolumetric = decVolumetric * -1

            ' These control values must be set before CalcDeliveryCostForConvert runs, because it
            ' reads nudWeightCL and nudVolumetricCL for its band tests.
            Me.nudWeightCL.Value = Math.Round(decWeight, 3)
            Me.nudVolumetricCL.Value = Math.Round(decVolumetric, 3)

            ' The discount VAT is negative, so this reduces VAT.
            decVAT = decVAT + decDiscVAT

            nudMatrixSubTotal.Tag = ""
            nudDiscountVAT.Value = decDiscVAT

            Dim decDeliveryVAT As Decimal = 0
            Dim decDeliveryCost As Decimal = 0
            ' Delivery cost and delivery VAT come back through ByRef arguments. Any exception from
            ' that call reaches the Catch below.
            CalcDeliveryCostForConvert(decDeliveryCost, decDeliveryVAT, cn, Trans)

            Me.nudDeliveryCost.Value = decDeliveryCost
            decVAT = decVAT + decDeliveryVAT

            Me.nudVAT.Value = decVAT

            ' The total is the discounted net plus all VAT plus the delivery net.
            Me.nudTotal.Value = decSubTotal + decVAT + decDeliveryCost

            ' The discount percentage can be edited only when there is a nonzero subtotal and
            ' btnAdjust is disabled.
            If Me.nudSubTotal.Value <> 0 And btnAdjust.Enabled = False Then
                Me.nudDiscountPerc.Enabled = True
            Else
                Me.nudDiscountPerc.Enabled = False
            End If
            If Me.nudTotal.Value >= 0 Then Me.chkBookmark.Visible = True

            Dim decFrtLnAmount As Decimal = 0
            ' Only the quantity of grid row 1 is checked, to tell whether a zero total belongs to
            ' a credit.
            If Me.flxSales.Rows.Count > 1 Then
                decFrtLnAmount = Me.flxSales.Item(1, col.dblQuantity)
            End If

            ' A negative total, or a zero total whose first line has negative quantity, shows the
            ' credit-note reason controls and hides the bookmark. Nothing changes if the reason is
            ' already visible.
            If nudTotal.Value < 0 Or (nudTotal.Value = 0 And decFrtLnAmount < 0) Then
                If cboCNReason.Visible = False Then
                    Me.cboCNReason.Enabled = True
                    Me.cboCNReason.Visible = True
                    Me.lblCNReason.Visible = True
                    Me.chkBookmark.Visible = False
                End If
            Else
                ' The reason controls are hidden and cleared only for documents not numbered CN or
                ' CR, and only when the credit button was not selected.
                If Not Me.txtDocNumber.Text.StartsWith("CN") And Not Me.txtDocNumber.Text.StartsWith("CR") And Me.cboCNReason.Visible = True And blnCreditBtnSelected = False Then
                    Me.cboCNReason.Enabled = False
                    Me.cboCNReason.Visible = False
                    Me.lblCNReason.Visible = False
                    Me.cboCNReason.SelectedIndex = -1
                    Me.chkBookmark.Visible = False
                End If
            End If

        Catch ex As Exception
            ' Any failure is reported in the error dialog, and ClearForm(True, True) is then
            ' called on the form.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ClearForm(True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Removes every delivery-cost row from the grid. When Convert is true each row is first saved
    ''' into dtDeliveryCosts, so CalcDeliveryCostForConvert reprices from those rows instead of from
    ''' the rate tables.
    ''' </summary>
    Private Sub RemoveDeliveryCostLinesForConvert(ByVal Convert As Boolean, ByVal cn As SqlConnection, ByVal Trans As SqlTransaction)
        Try
            ' If clearing fails, the table is rebuilt with six string columns. Their order must
            ' match the indexes CalcDeliveryCostForConvert reads.
            Me.dtDeliveryCosts.Rows.Clear()
        Catch ex As Exception
            Me.dtDeliveryCosts = New DataTable
            dtDeliveryCosts.Columns.Add("bitIncluded", GetType(System.String))
            dtDeliveryCosts.Columns.Add("strPartNumber", GetType(System.String))
            dtDeliveryCosts.Columns.Add("strPartDescription", GetType(System.String))
            dtDeliveryCosts.Columns.Add("decDeliveryCost", GetType(System.String))
            dtDeliveryCosts.Columns.Add("strTaxCode", GetType(System.String))
            dtDeliveryCosts.Columns.Add("intBillingMethod", GetType(System.String))
        End Try
        Try
            ' The loop runs from the last row back to row 1, so removing a row never shifts a row
            ' that has not been visited yet. Saved rows end up in reverse grid order.
            For i = Me.flxSales.Rows.Count - 1 To 1 Step -1
                Try
                    ' A row whose flag cannot be converted by CBool throws, and the empty Catch
                    ' skips it.
                    If CBool(Me.flxSales.Item(i, col.DeliveryCostLine)) Then
                        If Convert = True Then

                            Dim oRow As DataRow = Me.dtDeliveryCosts.NewRow()
                            oRow.Item(0) = True
                            oRow.Item(1) = Me.flxSales.Item(i, col.strPartNumber)
                            oRow.Item(2) = Me.flxSales.Item(i, col.strPartDescription)
                            ' The unit price is stored as the line amount that
                            ' CalcDeliveryCostForConvert later passes to clTaxLine.
                            oRow.Item(3) = Me.flxSales.Item(i, col.dblUnitPrice)
                            oRow.Item(4) = Me.flxSales.Item(i, col.strTaxCode)
                            oRow.Item(5) = Me.flxSales.Item(i, col.intBillingMethod)
                            Me.dtDeliveryCosts.Rows.Add(oRow)
                        End If
                        ' The row is removed whether or not it was saved.
                        Me.flxSales.Rows.Remove(i)
                    End If
                Catch ex As Exception

                End Try
            Next
            ' The totals are recalculated after the removals, with any exception swallowed by the
            ' outer empty Catch.
            CalcTotalsForConvert(cn, Trans)
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Same stripping as RemoveDeliveryCostLinesForConvert, but it recalculates through CalcTotals
    ''' without a connection or transaction.
    ''' </summary>
    Private Sub RemoveDeliveryCostLines(Optional ByVal Convert As Boolean = False, Optional ByVal isLoadingDoc As Boolean = False)
        Try
            ' While a document is loading the existing saved rows are kept, and any rows copied
            ' below are appended to them.
            If isLoadingDoc = False Then Me.dtDeliveryCosts.Rows.Clear()
        Catch ex As Exception
            Me.dtDeliveryCosts = New DataTable
            dtDeliveryCosts.Columns.Add("bitIncluded", GetType(System.String))
            dtDeliveryCosts.Columns.Add("strPartNumber", GetType(System.String))
            dtDeliveryCosts.Columns.Add("strPartDescription", GetType(System.String))
            dtDeliveryCosts.Columns.Add("decDeliveryCost", GetType(System.String))
            dtDeliveryCosts.Columns.Add("strTaxCode", GetType(System.String))
            dtDeliveryCosts.Columns.Add("intBillingMethod", GetType(System.String))
        End Try
        Try
            ' The loop runs backwards for the same reason as above: deleting rows must not skip
            ' unvisited ones.
            For i = Me.flxSales.Rows.Count - 1 To 1 Step -1
                Try
                    If CBool(Me.flxSales.Item(i, col.DeliveryCostLine)) Then
                        If Convert = True Then

                            Dim oRow As DataRow = Me.dtDeliveryCosts.NewRow()
                            oRow.Item(0) = True
                            oRow.Item(1) = Me.flxSales.Item(i, col.strPartNumber)
                            oRow.Item(2) = Me.flxSales.Item(i, col.strPartDescription)
                            oRow.Item(3) = Me.flxSales.Item(i, col.dblUnitPrice)
                            oRow.Item(4) = Me.flxSales.Item(i, col.strTaxCode)
                            oRow.Item(5) = Me.flxSales.Item(i, col.intBillingMethod)
                            Me.dtDeliveryCosts.Rows.Add(oRow)
                        End If
                        Me.flxSales.Rows.Remove(i)
                    End If
                Catch ex As Exception

                End Try
            Next
            ' CalcTotals(False) runs once, after all delivery rows are removed.
            CalcTotals(False)
        Catch

        End Try
    End Sub

End Class
End Namespace
