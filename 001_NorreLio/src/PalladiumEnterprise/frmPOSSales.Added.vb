Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPOSSales
    Inherits System.Windows.Forms.Form

    ''' <summary>The discount dialog works on sales taxes.</summary>
    Private Const PL_SalesReceivablesApply As NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType = NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType.Sales

    ''' <summary>
    ''' The till's changes approved by another user, as tracked in tblAuthTrack's change type
    ''' (chosen after mEntEnums.ChangeType's values, which end at 9).
    ''' </summary>
    Private Enum PL_AdjustAreas
        PL_POSLnRem = 20
        PL_POSDisc = 21
        PL_POSVoid = 22
    End Enum

    ''' <summary>tblAutoComplete.intField of the optional fields 1 to 12.</summary>
    Private Enum PL_FieldAutoCompleteFields
        Field1 = 1
        Field2 = 2
        Field3 = 3
        Field4 = 4
        Field5 = 5
        Field6 = 6
        Field7 = 7
        Field8 = 8
        Field9 = 9
        Field10 = 10
        Field11 = 11
        Field12 = 12
    End Enum

    ''' <summary>The sales grid's columns, as FlxAfterEdit fills them.</summary>
    Private Enum flx_ColumnID
        Part = 1
        Qty = 4
        Price = 6
        TaxCode = 8
        Tax = 9
        MisCharge = 10
        TaxObject = 11
        ItemType = 12
    End Enum

    ''' <summary>Any line on the grid (beside the entry row) is a sale in progress.</summary>
    Private Function SaleInProgress() As Boolean
        For intRow As Integer = 1 To flxSales.Rows.Count - 1
            If Len(CStr(flxSales(intRow, flx_ColumnID.Part))) > 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Resets the screen for the next sale: an empty grid with its entry row, zero totals, the
    ''' till's button options, the cash customer and the next document number. Refused while a
    ''' sale is in progress unless ForceClear.
    ''' </summary>
    Private Function ClearForm(ByVal ForceClear As Boolean) As Boolean
        PoleDisplayDoIdle()
        If SaleInProgress() AndAlso Not ForceClear Then
            MessageBox.Show("Please finish current sale before closing sales screen.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        blnDontCalcTotals = True
        flxSales.Rows.Count = 1
        flxSales.Rows.Add()
        blnDontCalcTotals = False

        cmdDiscount.Enabled = PL_POSAllowDisc
        cmdReturns.Enabled = PL_POSAllowReturns
        cmdVoid.Enabled = PL_POSAllowVoids
        cmdRemoveItem.Enabled = PL_POSAllowVoids
        btnEditBuyoutCost.Enabled = False
        lblReturn.Visible = False
        lblChange.Visible = False
        lblChangeHeader.Visible = False
        lblCNReason.Visible = False
        cboCNReason.Visible = False
        cboCNReason.SelectedIndex = -1
        cboSalesPerson.SelectedIndex = -1
        txtPOSReference.Text = ""
        txtVATNo.Text = ""
        lblCreditInfo.Text = ""
        blnProcessingReturn = False
        strReturnsInvoiceNo = ""
        blnDoConvert = False
        blnPosted = False
        blnQuoteToSo = False
        blnSoToInvoice = False
        blnQuoteToInvoice = False
        strExistingQuoteNumber = ""
        strExistingSoNumber = ""
        decTotalTendered = 0
        oAuthorizeTracking = New clAuthorizeTracking

        If PL_POSCashMode OrElse Len(strCustomer) = 0 Then strCustomer = PL_POSCashCustomer
        Me.Text = "Sales - " & strCustomer
        RetrieveCustomerSettings()

        chkInvoice.Checked = True
        CalcTotals()
        tslDocNumber.Text = GetNextDocNumber(0)
        intCurRow = 1
        intCurCol = 1
        flxSales.Select(1, 1, True)
        Return True
    End Function

    ''' <summary>
    ''' The document number of the checked type, as tblLastIDs holds it: "IN-" (or "CN-" for a
    ''' negative total), "SO-" or "QU-", the user's prefix and the number padded to nine digits.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        Dim strPrefix As String
        Dim lngNumber As Long
        Dim strUserPrefix As String
        If chkOrder.Checked Then
            lngNextOrderNumber += AddIncrement
            strPrefix = "SO-" : lngNumber = lngNextOrderNumber : strUserPrefix = PL_oCurrentUser.SONumber
        ElseIf chkQuote.Checked Then
            lngNextQuoteNumber += AddIncrement
            strPrefix = "QU-" : lngNumber = lngNextQuoteNumber : strUserPrefix = PL_oCurrentUser.QuoteNumber
        ElseIf decGrandTotal < 0 Then
            lngNextCNNumber += AddIncrement
            strPrefix = "CN-" : lngNumber = lngNextCNNumber : strUserPrefix = PL_oCurrentUser.CNNumber
        Else
            lngNextInvoiceNumber += AddIncrement
            strPrefix = "IN-" : lngNumber = lngNextInvoiceNumber : strUserPrefix = PL_oCurrentUser.InvNumber
        End If
        Dim Ret As String = New String("0"c, Math.Max(0, 9 - Len(CStr(lngNumber))))
        If Len(strUserPrefix) > 0 Then Ret = strUserPrefix & "-" & Ret
        Return strPrefix & Ret & lngNumber
    End Function

    ''' <summary>
    ''' Sums the lines into the totals (a line's tax object gives its sub total and tax, other
    ''' lines their amount), rounds the grand total down to the discontinued coins when that is on
    ''' (up for refunds) and shows it.
    ''' </summary>
    Private Sub CalcTotals()
        If blnDontCalcTotals Then Exit Sub
        decSubTotal = 0
        decVATTotal = 0
        Try
            For intRow As Integer = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(intRow, flx_ColumnID.Part))) = 0 Then Continue For
                Dim objTax As NorreLio.Palladium.Common.Tax.clTaxLine = TryCast(flxSales(intRow, flx_ColumnID.TaxObject), NorreLio.Palladium.Common.Tax.clTaxLine)
                If objTax IsNot Nothing AndAlso Not oTaxCodes.TaxNotSetup Then
                    decSubTotal += objTax.ReturnSubTotal
                    decVATTotal += objTax.ReturnTotalTax
                Else
                    decSubTotal += CDec(Val(flxSales(intRow, flx_ColumnID.MisCharge)))
                End If
            Next
            decGrandTotal = decSubTotal + decVATTotal
            decGrandTotalDC = decGrandTotal
            If PL_DiscontinuedCoinsRoundingOn AndAlso PL_DiscontinuedCoinsRoundingAmt <> 0 Then
                decGrandTotalDC = Math.Round(decGrandTotal / PL_DiscontinuedCoinsRoundingAmt, 0) * PL_DiscontinuedCoinsRoundingAmt
                If lblReturn.Visible OrElse decGrandTotal < 0 Then
                    If decGrandTotalDC < decGrandTotal Then decGrandTotalDC += PL_DiscontinuedCoinsRoundingAmt
                ElseIf decGrandTotalDC > decGrandTotal Then
                    decGrandTotalDC -= PL_DiscontinuedCoinsRoundingAmt
                End If
            End If
            lblTotal.Text = Format(decGrandTotalDC, "#,##0.00")
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ClearForm(True)
        End Try
    End Sub

    ''' <summary>
    ''' Drops blank lines (and lines of zero quantity) above the entry row, keeps one blank entry
    ''' row at the bottom, totals and shows the last line on the pole display.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeeded()
        For intRow As Integer = flxSales.Rows.Count - 2 To 1 Step -1
            If Len(CStr(flxSales(intRow, flx_ColumnID.Part))) = 0 OrElse Val(flxSales(intRow, flx_ColumnID.Qty)) = 0 Then flxSales.Rows.Remove(intRow)
        Next
        If flxSales.Rows.Count < 2 OrElse Len(CStr(flxSales(flxSales.Rows.Count - 1, flx_ColumnID.Part))) > 0 Then flxSales.Rows.Add()
        CalcTotals()
        PoleDisplayDoLastLine()
    End Sub

    Private Sub flxSales_AfterDeleteRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.AfterDeleteRow
        ValidateGridAddNewIfNeeded()
    End Sub

    ''' <summary>
    ''' The part cell's button: picks an item (the part typed so far as the search) into the row
    ''' and goes on as a typed part does.
    ''' </summary>
    Private Sub flxSales_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.CellButtonClick
        If e.Col <> flx_ColumnID.Part Then Exit Sub
        Dim frmPicker As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.ItemService, "", strAutoSearch, False, strCustomerPricelist)
        frmPicker.ShowList = True
        strAutoSearch = ""
        If frmPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            txtInput.Focus()
            Exit Sub
        End If
        flxSales(e.Row, flx_ColumnID.Part) = frmPicker.strPickedPart
        FlxAfterEdit(flx_ColumnID.Part, e.Row, 0)
        ValidateGridAddNewIfNeeded()
        txtInput.Focus()
    End Sub

    ''' <summary>Rounds the row's quantity to its item's intDecimalQuantity places (2 without one).</summary>
    Private Sub SetDecimal(ByVal Row As Integer)
        intDecPlaces = 2
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT intDecimalQuantity FROM tblInv WHERE strPartNumber = @SQPart", cn)
            cmd.Parameters.AddWithValue("@SQPart", CStr(flxSales(Row, flx_ColumnID.Part)))
            Dim oResult As Object = cmd.ExecuteScalar
            If oResult IsNot Nothing AndAlso Not IsDBNull(oResult) Then intDecPlaces = CInt(oResult)
        Catch
        End Try
        flxSales(Row, flx_ColumnID.Qty) = Math.Round(CDec(Val(flxSales(Row, flx_ColumnID.Qty))), intDecPlaces)
    End Sub

    ''' <summary>
    ''' The customer's price list price of the part on the session date (the promotional price
    ''' while its promotion runs), or Nothing when no dated price list covers it.
    ''' </summary>
    Private Function GetPricebyDocDate(ByVal strPartNumber As String) As Decimal?
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmd As New SqlCommand("SELECT tblInvPrice.decSelling, ISNULL(tblInvPrice.bitPromotionalPricing, 0), ISNULL(tblInvPrice.decPromotionalPrice, 0), tblInvPrice.dtePromotionalStartDate, tblInvPrice.dtePromotionalEndDate " &
                                  "FROM tblPriceListsByDate INNER JOIN tblInvPrice ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID " &
                                  "INNER JOIN tblInv ON tblInvPrice.strPartNumber = tblInv.strPartNumber " &
                                  "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQPart OR tblInv.strBarCode2 = @SQPart) AND tblInvPrice.strPricelist = @SQPriceList " &
                                  "AND @SQDocDate >= tblPriceListsByDate.dteStartDate AND @SQDocDate <= tblPriceListsByDate.dteFinishDate ORDER BY tblPriceListsByDate.dteStartDate", cn)
        cmd.Parameters.AddWithValue("@SQPart", strPartNumber)
        cmd.Parameters.AddWithValue("@SQPriceList", If(strCustomerPricelist, ""))
        cmd.Parameters.AddWithValue("@SQDocDate", mSysVariables.dteSessionDate)
        Using rdr As SqlDataReader = cmd.ExecuteReader
            If Not rdr.Read() Then Return Nothing
            If CBool(rdr(1)) AndAlso Not IsDBNull(rdr(3)) AndAlso Not IsDBNull(rdr(4)) AndAlso mSysVariables.dteSessionDate >= CDate(rdr(3)) AndAlso mSysVariables.dteSessionDate <= CDate(rdr(4)) Then Return CDec(rdr(2))
            Return CDec(rdr(0))
        End Using
    End Function

    ''' <summary>
    ''' Offers each upsell item of the part (tblInvUpsell, its quantity to use, proportionate to
    ''' the sale quantity where the item says so); each one accepted is added as a line.
    ''' With blnCheckUpsellExistOnly nothing is offered.
    ''' </summary>
    Private Sub FetchUpsellItems(ByVal strPartNumber As String, ByVal blnCheckUpsellExistOnly As Boolean)
        If blnCheckUpsellExistOnly OrElse blnUpsellItemLoad Then Exit Sub
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmd As New SqlCommand("SELECT tblInvUpsell.strPartItemNumber, tblInv.strDesc, tblInvUpsell.intQtyToUse, tblInvUpsell.bitUseProportionateQty FROM tblInvUpsell INNER JOIN tblInv ON tblInvUpsell.strPartItemNumber = tblInv.strPartNumber WHERE tblInvUpsell.strPartNumber = @SQPart ORDER BY tblInvUpsell.strPartItemNumber", cn)
        cmd.Parameters.AddWithValue("@SQPart", strPartNumber)
        Dim oItems As New List(Of Tuple(Of String, String, Decimal))
        Using rdr As SqlDataReader = cmd.ExecuteReader
            While rdr.Read
                oItems.Add(Tuple.Create(CStr(rdr(0)), CStr(rdr(1)), If(CBool(rdr(3)), CDec(rdr(2)) * decQuantityUpsell, CDec(rdr(2)))))
            End While
        End Using
        blnUpsellItemLoad = True
        Try
            For Each oItem In oItems
                If MessageBox.Show("Add " & oItem.Item1 & " (" & oItem.Item2 & ")?", "Upsell", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Continue For
                If Len(CStr(flxSales(flxSales.Rows.Count - 1, flx_ColumnID.Part))) > 0 Then flxSales.Rows.Add()
                Dim intRow As Integer = flxSales.Rows.Count - 1
                flxSales(intRow, flx_ColumnID.Part) = oItem.Item1
                FlxAfterEdit(flx_ColumnID.Part, intRow, 0)
                flxSales(intRow, flx_ColumnID.Qty) = oItem.Item3
                FlxAfterEdit(flx_ColumnID.Qty, intRow, 0)
            Next
        Finally
            blnUpsellItemLoad = False
        End Try
    End Sub

    ''' <summary>
    ''' The sale customer's settings: price list, tax exemptions, VAT number, credit terms and
    ''' limit (the cash customer unless an account customer was chosen).
    ''' </summary>
    Private Sub RetrieveCustomerSettings()
        strCustomerPricelist = "REGULAR"
        oCustomerExemptions = New NorreLio.Palladium.Common.Tax.clTaxExemptions
        If Len(strCustomer) = 0 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT strPricelist, strVAT, strTerm, bitCreditCtrl, decCreditLimit, bitCreditHold, strCellPhone FROM tblCustomers WHERE strCustName = @SQCustomer", cn)
            cmd.Parameters.AddWithValue("@SQCustomer", strCustomer)
            Using rdr As SqlDataReader = cmd.ExecuteReader
                If rdr.Read Then
                    If Not IsDBNull(rdr(0)) AndAlso Len(CStr(rdr(0))) > 0 Then strCustomerPricelist = CStr(rdr(0))
                    strCustomerVAT = If(IsDBNull(rdr(1)), "", CStr(rdr(1)))
                    strCustTerm = If(IsDBNull(rdr(2)), "", CStr(rdr(2)))
                    blnUseCreditLimit = Not IsDBNull(rdr(3)) AndAlso CBool(rdr(3))
                    decCreditLimitAmount = If(IsDBNull(rdr(4)), 0D, CDec(rdr(4)))
                    blnCreditHold = Not IsDBNull(rdr(5)) AndAlso CBool(rdr(5))
                    strCellNumber = If(IsDBNull(rdr(6)), "", CStr(rdr(6)))
                End If
            End Using
            Dim cmdEx As New SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustomer", cn)
            cmdEx.Parameters.AddWithValue("@SQCustomer", strCustomer)
            Using rdr As SqlDataReader = cmdEx.ExecuteReader
                While rdr.Read
                    oCustomerExemptions.Add(CStr(rdr(0)))
                End While
            End Using
            lblCreditInfo.Text = If(Len(strCustTerm) > 0, "Terms: " & strCustTerm, "")
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The line's tax object made again from its tax code, the customer's and the part's
    ''' exemptions and the line amount; a tax typed on a one-tax line is kept.
    ''' </summary>
    Private Sub ReCalcuateTaxObject(ByVal row As Integer, ByVal colPartNumber As Integer, ByVal colTaxCode As Integer, ByVal colTaxObject As Integer, ByVal colLineAmount As Integer, ByVal colTax As Integer)
        Try
            If oTaxCodes.TaxNotSetup OrElse Not oTaxCodes.CodeExists(CStr(flxSales(row, colTaxCode))) Then Exit Sub
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim taxExempt As New NorreLio.Palladium.Common.Tax.clTaxExemptions
            Dim cmd As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
            cmd.Parameters.AddWithValue("@SQPart", CStr(flxSales(row, colPartNumber)))
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    taxExempt.Add(CStr(rdr(0)))
                End While
            End Using
            Dim taxLine As New NorreLio.Palladium.Common.Tax.clTaxLine(oTaxCodes, oCustomerExemptions, taxExempt)
            taxLine.InputTaxCode = CStr(flxSales(row, colTaxCode))
            taxLine.InputLineAmount = CDec(flxSales(row, colLineAmount))
            flxSales(row, colTaxObject) = taxLine
            If taxLine.Count = 1 AndAlso CDec(Val(flxSales(row, colTax))) <> 0D Then taxLine.DetailLine(0).EnterTaxAmount = CDec(flxSales(row, colTax))
            flxSales(row, colTax) = taxLine.ReturnTotalTax
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>Whether a buy-out item is on the grid, counting them into intBuyoutItemsSelected.</summary>
    Private Function GridContainsBuyout() As Boolean
        intBuyoutItemsSelected = 0
        For intRow As Integer = 1 To flxSales.Rows.Count - 1
            If Val(flxSales(intRow, flx_ColumnID.ItemType)) = mEnums.PL_InvItemType.Buyout AndAlso Len(CStr(flxSales(intRow, flx_ColumnID.Part))) > 0 Then intBuyoutItemsSelected += 1
        Next
        Return intBuyoutItemsSelected > 0
    End Function

    ''' <summary>The till's saved window settings (the POS application's global settings).</summary>
    Private Sub frmPOS_LoadXmlSettings()
        Try
            Dim oSettings As New clGlobalSet(clGlobalSet.PalladiumApplication.POS)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>The grid's current cell, where the input box's text goes.</summary>
    Private Sub flxSales_RowColChange(sender As Object, e As EventArgs) Handles flxSales.RowColChange
        intCurRow = flxSales.Row
        intCurCol = flxSales.Col
    End Sub

    ''' <summary>
    ''' F12 records the sale as the POS dashboard records it (POSDashboardService): an invoice (a
    ''' credit note when the total is negative) is paid through the split payments on the drawer's
    ''' tenders, then posted (customer, ledger, stock out of the line's location at its average cost),
    ''' paid at once into the tenders' accounts and taken into the drawer session; an order or quote
    ''' is kept. The till then clears for the next sale and shows the change.
    ''' </summary>
    Private Sub cmdRecord_Click(sender As Object, e As EventArgs) Handles cmdRecord.Click
        ValidateGridAddNewIfNeeded()
        If Not SaleInProgress() Then
            txtInput.Focus()
            Exit Sub
        End If
        Try
            Dim oSale As New Global.Palladium.Entities.SalesHelperEntity With {
                .DocumentNumber = tslDocNumber.Text, .CustName = strCustomer, .UserName = PL_oCurrentUser.UserName, .SystemDate = Now,
                .JournalDate = mSysVariables.dteSessionDate, .Required = mSysVariables.dteSessionDate, .SubTotal = decSubTotal, .VAT = decVATTotal,
                .Total = decGrandTotal, .SoldTo = strCustomerInfo, .Reference = txtPOSReference.Text, .CNReason = cboCNReason.Text, .Term = strCustTerm,
                .SelectedSalesPerson = cboSalesPerson.Text, .PL_HomeCurrencyCode = PL_HomeCurrencyCode, .CustomerCurrencyCode = PL_HomeCurrencyCode,
                .PL_POSDrawerName = PL_POSDrawerName, .PL_POSDrawerSessionID = PL_POSDrawerSessionID, .TaxNotSetup = oTaxCodes.TaxNotSetup,
                .SalesEntities = New ObjectModel.ObservableCollection(Of Global.Palladium.Entities.SalesEntity)}
            If cn.State <> ConnectionState.Open Then cn.Open()
            For intRow As Integer = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(intRow, flx_ColumnID.Part))) = 0 Then Continue For
                Dim objTax As NorreLio.Palladium.Common.Tax.clTaxLine = TryCast(flxSales(intRow, flx_ColumnID.TaxObject), NorreLio.Palladium.Common.Tax.clTaxLine)
                Dim oLine As New Global.Palladium.Entities.SalesEntity With {
                    .LineNumber = oSale.SalesEntities.Count + 1, .Number = CStr(flxSales(intRow, flx_ColumnID.Part)), .Location = CStr(flxSales(intRow, 2)), .Description = CStr(flxSales(intRow, 3)),
                    .Qty = CDec(Val(flxSales(intRow, flx_ColumnID.Qty))), .StockQty = CDec(Val(flxSales(intRow, 22))), .Unit = CStr(flxSales(intRow, 5)), .Price = CDec(Val(flxSales(intRow, flx_ColumnID.Price))),
                    .DiscountPercentage = CDec(Val(flxSales(intRow, 7))), .Discount = CDec(Val(flxSales(intRow, 26))), .TaxCode = CStr(flxSales(intRow, flx_ColumnID.TaxCode)), .Type = CInt(Val(flxSales(intRow, flx_ColumnID.ItemType))), .TaxObject = objTax}
                If objTax IsNot Nothing AndAlso Not oTaxCodes.TaxNotSetup Then
                    oLine.Tax = objTax.ReturnTotalTax
                    oLine.Amount = objTax.ReturnSubTotal + oLine.Tax
                Else
                    oLine.Amount = CDec(Val(flxSales(intRow, flx_ColumnID.MisCharge)))
                End If
                Dim cmdCost As New SqlCommand("SELECT CASE WHEN ISNULL(E.decOnHand, 0) > 0 THEN E.decValue / E.decOnHand ELSE ISNULL(I.decLastPPUnit, 0) END FROM tblInv I LEFT JOIN tblInvExt E ON E.strPartNumber = I.strPartNumber AND E.strLocName = @SQLoc WHERE I.strPartNumber = @SQPart", cn)
                cmdCost.Parameters.AddWithValue("@SQLoc", oLine.Location)
                cmdCost.Parameters.AddWithValue("@SQPart", oLine.Number)
                oLine.Cost = CDec(If(cmdCost.ExecuteScalar, 0D))
                oSale.SalesEntities.Add(oLine)
            Next
            cn.Close()

            Dim oService As New Global.Palladium.BusinessService.PointOfSale.POSDashboardService
            Dim decChange As Decimal = 0
            If chkOrder.Checked Then
                oService.RecordOrder(oSale, False)
            ElseIf chkQuote.Checked Then
                oService.RecordQuote(oSale, False)
            Else
                oSale.TransactionType = CByte(If(decGrandTotal < 0, Global.Palladium.Common.Enums.ARSalesType.CreditNote, Global.Palladium.Common.Enums.ARSalesType.Invoice))
                Dim formSplitPayment As New frmSplitPayments(PL_POSTouchscreen)
                formSplitPayment.LoadTheForm(decGrandTotalDC, True, decGrandTotal < 0, tslDocNumber.Text, PL_HomeCurrencyCode, False, False, PL_POSDrawerName, Not PL_POSAllowAcctSales, False, "", True)
                If formSplitPayment.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    txtInput.Focus()
                    Exit Sub
                End If
                oSale.SplitPaymentTenderTypeEntities = New ObjectModel.ObservableCollection(Of Global.Palladium.Entities.TenderTypesEntity)
                For Each oTender As ctrlTenderType In formSplitPayment.pnlTenderTypes.Controls.OfType(Of ctrlTenderType)()
                    If oTender.MethodAmount = 0 Then Continue For
                    oSale.SplitPaymentTenderTypeEntities.Add(New Global.Palladium.Entities.TenderTypesEntity With {.Name = oTender.MethodName, .MethodAmount = oTender.MethodAmount, .GLNumber = oTender.MethodAccount, .IsAccount = oTender.OnAccount})
                    If Len(oSale.SelectedPayment) = 0 Then oSale.SelectedPayment = oTender.MethodName
                Next
                decChange = formSplitPayment.ChangeAmount
                decTotalTendered = oSale.SplitPaymentTenderTypeEntities.Sum(Function(t) t.MethodAmount)
                oSale.SplitPaymentChangeAmount = decChange
                oService.ProcessInvoice(oSale, False, False)
                tslDocNumber.Text = oSale.DocumentNumber
                If PL_POSAutoPrint Then Print()
                SendSMSIfNecessary()
            End If

            GetNextDocNumber(1)
            ClearForm(True)
            lblChange.Text = Format(decChange, "#,##0.00")
            lblChange.Visible = decChange <> 0
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
            txtInput.Focus()
        End Try
    End Sub


End Class
End Namespace
