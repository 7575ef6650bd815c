' Loads a selected vendor's defaults from the database into the purchase form, and recomputes line
' and document totals from the grid. RetrieveVendorSettings runs several queries in turn on the
' shared connection cn: vendor defaults and balances, tax exemptions, expense item, e-submit flag
' and address. It fills controls and form-level fields, and its Finally block closes cn whatever
' happened. CalculateLineTotal writes a row's discount into column 42 and its line total into
' column 14. CalcTotals reads column 14 for rows with no tax line object in column 15 and fills
' the subtotal, discount, VAT, total, weight and volume controls. ValidateGridAddNewIfNeeded runs
' CalcTotals unless importing, then appends a blank row only when every row holds its required
' cells.
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Subroutines Functions"
    Friend Sub RetrieveVendorSettings(ByVal LoadCombosButDontSet As Boolean)
        'Exit if no Vendor Selected
        If Len(txtVendNumber.Text) = 0 Then Exit Sub

        Dim expenseAcc As String = ""
        Dim decAccBal As Decimal = 0
        Dim decOpenOrders As Decimal = 0
        Dim decAccBalF As Decimal = 0
        Dim decOpenOrdersF As Decimal = 0
        Dim decOpenQuotes As Decimal = 0
        Try
            ' cn is opened only if needed, but the Finally block closes it unconditionally, so a
            ' caller that had it open finds it closed on return.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The reader.Item indexes used below depend on this select list order. The subquery
            ' totals uncleared type-2 documents in the vendor's own currency, using decTotalF when
            ' bitIsForeign is set, and ISNULL turns "none" into 0.
            Dim sqlCommand As New SqlClient.SqlCommand("SELECT strTerm, intDept, strCurrency, intDelMethod, strTaxCode, ISNULL(intExpAcct,0), strTenderType, decTradeDiscPerc, decBalDue, decBalDueF, decOpenOrders, decOpenOrdersF, ISNULL((SELECT CASE bitIsForeign WHEN 0 THEN SUM(decTotal) ELSE SUM(decTotalF) END FROM tblOrderDocP (NOLOCK) WHERE intDocType = 2 AND bitCleared = 0 AND strVendName = @SQVendID AND strCurrency = (SELECT strCurrency FROM tblVendors (NOLOCK) WHERE strVendName = @SQVendID) GROUP BY bitIsForeign), 0) AS decOpenQuotes FROM tblVendors (NOLOCK) WHERE tblVendors.strVendName = @SQVendID", cn)
            sqlCommand.Parameters.AddWithValue("@SQVendID", txtVendNumber.Text)
            Using reader As SqlClient.SqlDataReader = sqlCommand.ExecuteReader()
                ' A missing vendor row goes to the Catch block, which shows the error dialog and
                ' clears the form.
                If Not reader.HasRows Then Throw New Exception(PL_NameVendors & " Not Found.")
                reader.Read()
                ' Stored even when LoadCombosButDontSet is True, because the payment combo is set
                ' from it further down.
                strVendorDefaultTenderType = reader.Item(6)

                ' With LoadCombosButDontSet True, the terms, buyer, department, discount, payment
                ' and exchange rate keep their current values, and only form-level fields and
                ' visibility are refreshed.
                If Not LoadCombosButDontSet Then
                    cboTerms.SelectedIndex = cboTerms.FindStringExact(reader.Item(0))
                    cboTerms.Enabled = True
                    cboBuyer.Enabled = True
                    cboBuyer.SelectedIndex = 0


                    ' Department items after index 0 start with a number and a space. Nothing
                    ' breaks out of the loop, so the last matching item stays selected. Index 0 is
                    ' the fallback.
                    If Not reader.IsDBNull(1) And blnAPDefDept = False Then
                        For i As Integer = 1 To cboDepartment.Items.Count - 1
                            ' If an item's first token is not numeric, CInt throws and the whole
                            ' load ends in the Catch block.
                            If CInt(Split(CStr(cboDepartment.Items(i)), " ")(0)) = CInt(reader.Item(1)) Then cboDepartment.SelectedIndex = i
                        Next
                    Else
                        cboDepartment.SelectedIndex = 0
                    End If
                    cboDepartment.Enabled = PL_DepartmentsEnabled

                End If

                'Set Multicurrency objects
                If PL_MulticurrencyEnabled = False Then
                    ' With multicurrency off, the vendor's stored currency is ignored and every
                    ' amount below is treated as home currency.
                    strVendCurrencyCode = PL_HomeCurrencyCode
                Else
                    strVendCurrencyCode = reader.Item(2)
                End If
                ' The exchange controls are shown only for a foreign-currency vendor. They are
                ' enabled only when combos are being set, so otherwise they keep their previous
                ' Enabled state.
                If StrComp(strVendCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled = True Then
                    lblExchange.Visible = True
                    If Not LoadCombosButDontSet Then lblExchange.Enabled = True
                    nudExchange.Visible = True
                    If Not LoadCombosButDontSet Then nudExchange.Enabled = True
                    cmdExchange.Visible = True
                    If Not LoadCombosButDontSet Then cmdExchange.Enabled = True
                    lblTotalAmt.Text = "Total (" & strVendCurrencyCode & "):"
                Else
                    lblExchange.Visible = False
                    nudExchange.Visible = False
                    cmdExchange.Visible = False
                    lblTotalAmt.Text = "Total:"
                End If

                intDeliveryMethod = reader.Item(3)
                If Not reader.IsDBNull(4) Then strTaxCode = reader.Item(4) Else strTaxCode = ""
                ' Because the query wraps this column in ISNULL, a vendor without an expense
                ' account yields "0" rather than an empty string, so the expense-item lookup below
                ' still runs, with 0.
                expenseAcc = reader.Item(5)

                'Set Trade Discount Perc
                If Not LoadCombosButDontSet Then
                    ' The flag is True only while the vendor's percentage is written into
                    ' nudDiscountPerc, so code reacting to that change can tell it came from the
                    ' vendor.
                    blnIsDiscountSetOnVen = True
                    nudDiscountPerc.Value = reader.Item(7)
                    blnIsDiscountSetOnVen = False
                End If
                ' Set even when the spinner is left alone, so decOverallDisc always reflects the
                ' vendor row.
                decOverallDisc = reader.Item(7)

                decAccBal = reader.Item(8)
                decAccBalF = reader.Item(9)
                decOpenOrders = reader.Item(10)
                decOpenOrdersF = reader.Item(11)
                decOpenQuotes = reader.Item(12)

                reader.Close()
            End Using

            ' When blnAPDefDept is True, the vendor's department loop was skipped and the user's
            ' default department is used instead. An empty default selects index 0, and a
            ' non-numeric one throws in CInt.
            If Not LoadCombosButDontSet And blnAPDefDept = True Then
                If PL_oCurrentUser.APDefaultDepartment.Length > 0 Then
                    For i As Integer = 1 To cboDepartment.Items.Count - 1
                        If CInt(Split(CStr(cboDepartment.Items(i)), " ")(0)) = CInt(PL_oCurrentUser.APDefaultDepartment) Then cboDepartment.SelectedIndex = i
                    Next
                Else
                    cboDepartment.SelectedIndex = 0
                End If

            End If
            If Not LoadCombosButDontSet And blnBusyAdjusting = False And cboPayment.Enabled = True Then
                ' FindStringExact returns -1 when the tender type is not listed, which leaves the
                ' combo with no selection.
                cboPayment.SelectedIndex = cboPayment.FindStringExact(strVendorDefaultTenderType)
            End If

            ' Runs only after strVendCurrencyCode has been set above.
            If PL_MulticurrencyEnabled = True And Not LoadCombosButDontSet Then LoadExchangeRate()

            'SHOW STATS ON VENDOR STATEMENT
            If PL_oCurrentUser.APShowStatsOnDocs = True Then
                Dim decCreditAvailable As Decimal

                ' Credit available is balance plus open orders, floored at zero. Open quotes are
                ' shown but not added. For example, a balance of 500 and open orders of -800 give
                ' -300, which is shown as 0. Each Tag keeps the raw decimal and each Text the
                ' formatted string.
                If StrComp(strVendCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled = True Then
                    decCreditAvailable = decAccBalF + decOpenOrdersF
                    If decCreditAvailable < 0 Then decCreditAvailable = 0
                    lblStatsCreditAvailable.Enabled = True
                    txtStatsAccBalance.Tag = decAccBalF
                    txtStatsAccBalance.Text = oCurrencyFormat.FormatNumberToCurrency(decAccBalF, strVendCurrencyCode)
                    txtStatsOpenOrders.Tag = decOpenOrdersF
                    txtStatsOpenOrders.Text = oCurrencyFormat.FormatNumberToCurrency(decOpenOrdersF, strVendCurrencyCode)
                    txtStatsOpenQuotes.Tag = decOpenQuotes
                    txtStatsOpenQuotes.Text = oCurrencyFormat.FormatNumberToCurrency(decOpenQuotes, strVendCurrencyCode)
                    txtStatsCreditAvailable.Tag = decCreditAvailable
                    txtStatsCreditAvailable.Text = oCurrencyFormat.FormatNumberToCurrency(decCreditAvailable, strVendCurrencyCode)
                Else
                    'Determine Credit Left
                    decCreditAvailable = decAccBal + decOpenOrders
                    ' Same floor at zero as the foreign branch, using home-currency balance and
                    ' open orders.
                    If decCreditAvailable < 0 Then decCreditAvailable = 0
                    lblStatsCreditAvailable.Enabled = True
                    txtStatsAccBalance.Tag = decAccBal
                    txtStatsAccBalance.Text = oCurrencyFormat.FormatNumberToCurrency(decAccBal, PL_HomeCurrencyCode)
                    txtStatsOpenOrders.Tag = decOpenOrders
                    txtStatsOpenOrders.Text = oCurrencyFormat.FormatNumberToCurrency(decOpenOrders, PL_HomeCurrencyCode)
                    txtStatsOpenQuotes.Tag = decOpenQuotes
                    txtStatsOpenQuotes.Text = oCurrencyFormat.FormatNumberToCurrency(decOpenQuotes, PL_HomeCurrencyCode)
                    txtStatsCreditAvailable.Tag = decCreditAvailable
                    txtStatsCreditAvailable.Text = oCurrencyFormat.FormatNumberToCurrency(decCreditAvailable, PL_HomeCurrencyCode)
                End If
            End If

            'GET EXEMPTIONS
            oVendorExemptions = New NorreLio.Palladium.Common.Tax.clTaxExemptions
            Dim cmdGetExempt As New SqlClient.SqlCommand("SELECT strTaxName FROM tblVendorEx (NOLOCK) WHERE strVendName = @SQVendName", cn)
            cmdGetExempt.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text)
            Using reader As SqlClient.SqlDataReader = cmdGetExempt.ExecuteReader()
                While reader.Read()
                    oVendorExemptions.Add(reader.Item(0))
                End While
                reader.Close()
            End Using

            'GET EXPENSE ITEM - BRING CODE
            If Not String.IsNullOrWhiteSpace(expenseAcc) Then
                Dim sqlCmdExpenseItems As New SqlClient.SqlCommand("SELECT strPartNumber FROM tblInv (NOLOCK) WHERE intType = 5 AND intExpAcct = @SQExpAcct", cn)
                sqlCmdExpenseItems.Parameters.AddWithValue("@SQExpAcct", expenseAcc)
                Using reader As SqlClient.SqlDataReader = sqlCmdExpenseItems.ExecuteReader()
                    If reader.HasRows Then
                        reader.Read()
                        ' If several type-5 items share the account, only the first row returned
                        ' is used.
                        strExpenseItem = reader.Item(0)
                    Else
                        strExpenseItem = ""
                    End If
                    reader.Close()
                End Using
            Else
                strExpenseItem = ""
            End If

            ' The submit flag is checked for purchase orders, for returns and for invoices acting
            ' as credits (credit button selected or document number starting "DN"). For any other
            ' document btnSubmit is left untouched.
            If TransactionType = PurchaseType.PurchaseOrder Or (TransactionType = PurchaseType.PurchaseReturns Or (TransactionType = PurchaseType.PurchaseInvoice And (blnCreditBtnSelected Or txtDocNumber.Text.StartsWith("DN")))) Then
                Dim eEnabledColumn As String = "bitEnablePOeSubmit"
                If TransactionType = PurchaseType.PurchaseOrder Then
                    eEnabledColumn = "bitEnablePOeSubmit"
                ElseIf TransactionType = PurchaseType.PurchaseReturns Or (TransactionType = PurchaseType.PurchaseInvoice And (blnCreditBtnSelected Or txtDocNumber.Text.StartsWith("DN"))) Then
                    eEnabledColumn = "bitEnablePReSubmit"
                End If
                ' The column name is formatted into the SQL, but it can only be one of the two
                ' literals above. Submit is enabled only when the flag is true and txtSalesDocNo
                ' is empty, and a vendor with no row gets it disabled.
                Dim sqlCmdVendorSubmitAllowed As New SqlClient.SqlCommand(String.Format("SELECT ISNULL({0}, 0) FROM tblVendECom (NOLOCK) WHERE strVendName = @SQVendID", eEnabledColumn), cn)
                sqlCmdVendorSubmitAllowed.Parameters.AddWithValue("@SQVendID", txtVendNumber.Text)
                Using reader As SqlClient.SqlDataReader = sqlCmdVendorSubmitAllowed.ExecuteReader()
                    If reader.HasRows Then
                        reader.Read()
                        btnSubmit.Enabled = CBool(reader.Item(0)) And Len(txtSalesDocNo.Text) = 0
                    Else
                        btnSubmit.Enabled = False
                    End If
                    reader.Close()
                End Using
            End If

            'SET UP VENDOR DETS
            Dim strVendInfo As String = ""
            Dim sqlCmdVend As New SqlClient.SqlCommand("SELECT strVendDesc, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry FROM tblVendors (NOLOCK) WHERE strVendName = @SQVendID", cn)
            sqlCmdVend.Parameters.AddWithValue("@SQVendID", txtVendNumber.Text)
            Using reader As SqlClient.SqlDataReader = sqlCmdVend.ExecuteReader()
                While reader.Read()
                    ' CStr throws on a NULL column, which ends in the Catch block.
                    If Len(CStr(reader.Item(0))) > 0 Then
                        strVendInfo = CStr(reader.Item(0)) & vbNewLine
                        ' vendorName is updated only when the description is non-empty, so
                        ' otherwise it keeps the previous vendor's name.
                        vendorName = reader.Item(0)
                    End If
                    If Len(CStr(reader.Item(1))) > 0 Then strVendInfo = strVendInfo & CStr(reader.Item(1)) & vbNewLine
                    If Len(CStr(reader.Item(2))) > 0 Then strVendInfo = strVendInfo & CStr(reader.Item(2)) & vbNewLine
                    ' The layout is description, street 1 and street 2 on separate lines, then
                    ' city, province and postal on one line separated by two spaces, then the
                    ' country on its own line.
                    If Len(CStr(reader.Item(3))) > 0 Then strVendInfo = strVendInfo & CStr(reader.Item(3)) & "  "
                    If Len(CStr(reader.Item(4))) > 0 Then strVendInfo = strVendInfo & CStr(reader.Item(4)) & "  "
                    If Len(CStr(reader.Item(5))) > 0 Then strVendInfo = strVendInfo & CStr(reader.Item(5))
                    If Len(CStr(reader.Item(6))) > 0 Then strVendInfo = strVendInfo & vbNewLine & CStr(reader.Item(6))
                End While
                reader.Close()
            End Using
            txtVendorInfo.Text = strVendInfo

            ' These controls are only ever enabled here, never disabled, so earlier disabling
            ' elsewhere is undone only for unposted, non-credit documents.
            If blnPosted = False And blnCreditBtnSelected = False Then
                tssHistory.Visible = True
                tsbBookmarks.Visible = True
                chkBookmark.Enabled = True
                tsbHistory.Enabled = True
                cboApprovers.Enabled = True
            End If

            If blnPosted = False Then
                btnItemImport.Enabled = True
            Else
                btnItemImport.Enabled = False
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' The Finally block still closes cn after the form is cleared.
            ClearForm(True, True)
        Finally
            Try
                ' Any failure while closing is ignored, so it cannot replace the original
                ' exception or dialog.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub

    Private Sub ResetDateCombo()

        dtpDocDate.MinDate = PL_MinDate
        dtpDocDate.MaxDate = PL_MaxDate
        ' Only the minimum is reset on dtpReqDate, and its MaxDate is left as it was.
        dtpReqDate.MinDate = PL_MinDate

    End Sub

    Friend Sub ValidateGridAddNewIfNeeded(Optional ByVal blnItemImport As Boolean = False)
        'This sub will check if the grid contains rows
        'qty + part + tax + price that is greater than zero.
        'If this is the case , then add an empty row
        If Not blnItemImport Then
            CalcTotals()
        End If
        ' Row 0 is the header. Columns 1, 3, 4 and 7 are required, and column 12 is required only
        ' when tax is set up. The first incomplete row exits without adding, so the grid never
        ' gets a second blank row. A grid with only the header skips the loop and gets a row.
        For i As Integer = 1 To flxPurchases.Rows.Count - 1
            If Len(CStr(flxPurchases(i, 1))) = 0 Or Len(CStr(flxPurchases(i, 4))) = 0 Or Len(CStr(flxPurchases(i, 7))) = 0 OrElse Len(CStr(flxPurchases(i, 3))) = 0 OrElse (Len(CStr(flxPurchases(i, 12))) = 0 And oTaxCodes.TaxNotSetup = False) Then Exit Sub
        Next
        flxPurchases.Rows.Count += 1
        ' Scrolls the new row into view.
        flxPurchases.ShowCell(flxPurchases.Rows.Count - 1, 0)
    End Sub

    Private Sub CalculateLineTotal(ByVal Row As Integer)

        Dim decUnitPrice As Decimal
        ' Column 22 equal to 1 takes the unit price from column 4; any other value takes column 8.
        If CInt(flxPurchases(Row, 22)) = 1 Then
            decUnitPrice = CDec(flxPurchases(Row, 4))
        Else
            decUnitPrice = CDec(flxPurchases(Row, 8))
        End If

        Dim decTradeDiscPerc As Decimal = CDec(flxPurchases(Row, 10))
        Dim decLineDiscount As Decimal = 0
        Dim decLineDiscountP As Decimal = 0
        ' Column 10 times the unit price gives the gross, rounded to cents. For example, 3 at
        ' 12.50 gives 37.50.
        decLineDiscountP = Math.Round(decTradeDiscPerc * decUnitPrice, 2)
        ' Column 11 is a percentage clamped to 0–100 and written back to the cell. At 100 the
        ' discount is the exact negative gross, with no rounding step.
        If CDec(flxPurchases(Row, 11)) >= 100 Then
            flxPurchases(Row, 11) = 100D
            decLineDiscount = decLineDiscountP * -1
        ElseIf CDec(flxPurchases(Row, 11)) < 0 Then
            flxPurchases(Row, 11) = 0D
            decLineDiscount = 0
        Else
            ' For example, with a gross of 37.50 and 20 in column 11, the discount is round(7.50,
            ' 2) * -1 = -7.50, and column 14 becomes 30.00.
            decLineDiscount = Math.Round(decLineDiscountP * (CDec(flxPurchases(Row, 11)) / 100), 2) * -1
        End If
        flxPurchases(Row, 42) = decLineDiscount
        'Calculate Line Total
        decTradeDiscPerc = Math.Round((decTradeDiscPerc * decUnitPrice) + decLineDiscount, 2)
        flxPurchases(Row, 14) = decTradeDiscPerc

    End Sub

    Private Sub CalcTotals()
        ' Posted documents and callers that set blnDontCalcTotals keep the totals already shown.
        If blnDontCalcTotals = True OrElse blnPosted = True Then Exit Sub
        Dim decSubTotal As Decimal = 0
        Dim decTotalTax As Decimal = 0
        Dim decDiscount As Decimal = 0
        Dim decDiscountVAT As Decimal = 0
        Dim decWeight As Decimal = 0
        Dim decVolume As Decimal = 0
        Dim decOrigValue As Decimal = 0

        Try
            For i As Integer = 1 To flxPurchases.Rows.Count - 1

                ' Rows carrying a tax line object contribute its subtotal and tax. Other rows
                ' contribute column 14 with no tax.
                If oTaxCodes.TaxNotSetup = False And flxPurchases(i, 15) IsNot Nothing Then

                    Dim taxLine As NorreLio.Palladium.Common.Tax.clTaxLine
                    taxLine = CType(flxPurchases(i, 15), NorreLio.Palladium.Common.Tax.clTaxLine)
                    decSubTotal = decSubTotal + taxLine.ReturnSubTotal
                    decTotalTax = decTotalTax + taxLine.ReturnTotalTax

                Else
                    decSubTotal = decSubTotal + CDec(flxPurchases(i, 14))
                End If


                ' Column 4 is taken as a positive value, so a negative line of -2 with weight 1.5
                ' in column 51 still adds 3 to the weight.
                If blnActivateProcessingDoc = True Then
                    decOrigValue = CDec(flxPurchases(i, 4))

                    If decOrigValue < 0 Then
                        decOrigValue = -1 * decOrigValue
                    End If


                    decWeight = decWeight + CDec(decOrigValue * flxPurchases(i, 51))
                    decVolume = decVolume + CDec(decOrigValue * flxPurchases(i, 52))
                End If

            Next

            ' For example, a subtotal of 200 at 10% gives a discount of -20. At exactly 100 the
            ' discount is the unrounded negative subtotal.
            If nudDiscountPerc.Value > 0 Then
                If nudDiscountPerc.Value = 100 Then
                    decDiscount = decSubTotal * -1
                Else
                    decDiscount = Math.Round(decSubTotal * (nudDiscountPerc.Value / 100), 2) * -1
                End If
            End If

            ' nudSubTotal shows the amount before the document discount. Assigning a value outside
            ' a spinner's Minimum or Maximum throws, which is handled by the Catch block below.
            nudSubTotal.Value = decSubTotal
            nudDiscount.Value = decDiscount

            ' Subtotal and tax are each cut by the same percentage and rounded separately. For
            ' example, 200 and 30 at 10% give 180 net, a VAT discount of -3, VAT of 27 and a total
            ' of 207.
            If nudDiscountPerc.Value > 0 Then
                decSubTotal = decSubTotal + (Math.Round(decSubTotal * (nudDiscountPerc.Value / 100), 2) * (-1))
                decDiscountVAT = Math.Round(decTotalTax * (nudDiscountPerc.Value / 100), 2) * (-1)
                decTotalTax = decTotalTax + (Math.Round(decTotalTax * (nudDiscountPerc.Value / 100), 2) * (-1))
            End If
            nudDiscountVAT.Value = decDiscountVAT

            nudVAT.Value = decTotalTax
            nudTotal.Value = decSubTotal + decTotalTax

            ' The discount percentage can be edited only with a non-zero subtotal while btnAdjust
            ' is disabled.
            If nudSubTotal.Value <> 0 And btnAdjust.Enabled = False Then
                nudDiscountPerc.Enabled = True
            Else
                nudDiscountPerc.Enabled = False
            End If

            ' Negative totals hide the bookmark checkbox.
            If nudTotal.Value < 0 Then
                chkBookmark.Visible = False
            Else
                chkBookmark.Visible = True
            End If

            ' Weight and volume are shown to three decimals.
            nudWeightCL.Value = Math.Round(decWeight, 3)
            nudVolumetricCL.Value = Math.Round(decVolume, 3)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Any failure during totalling clears the whole form.
            Me.ClearForm(True, True)
        End Try

    End Sub

#End Region

End Class
End Namespace
