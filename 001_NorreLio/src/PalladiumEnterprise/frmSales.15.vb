' Handlers on the sales entry form that push data into the flxSales grid, read it back and keep
' the header fields in step with it. The Excel order import sends each accepted row through
' FlxAfterEdit, the same path a user edit takes: first the part number, then the quantity. Other
' handlers edit buyout costs, apply payment-term rules, open a preview of an earlier document
' revision, authorise salesperson and overall-discount changes, refresh margins when the exchange
' rate changes, and list item weights. The blnLoading and blnLoadingInv flags make several
' handlers return early while a document loads, and RoundingAmount is reset whenever the discount
' or subtotal changes.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Controls
Imports NorreLio.Palladium.DataAccess
Imports NorreLio.Palladium.BusinessService
Imports Palladium.ViewModels
Imports Palladium.ViewModels.HelperClasses
Imports Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed with oTaxCodes to MinimumTaxValueHelper when the overall discount changes, so that
    ''' item tax reflects the customer's exemptions.
    ''' </summary>
    Friend oCustomerExemptions As clTaxExemptions
    '******************************************
    'COMMENTS: Flag to indicate a Serial No. or
    'LOT No. Cancel
    'VERSION: 2.3.0.11
    '******************************************
    Public intModule As Integer
    ''' <summary>
    ''' When True, nudDiscountPerc_ValueChanged stops right after resetting RoundingAmount, skipping
    ''' authorisation and the tax and total recalculation.
    ''' </summary>
    Private blnIsClearForm As Boolean
    ''' <summary>
    ''' Set back to 0 whenever the overall discount changes, and whenever the subtotal changes while
    ''' no invoice is loading.
    ''' </summary>
    Private RoundingAmount As Decimal

    Private Sub btnExcelOrderImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcelOrderImport.Click, mnuExcelOrderImport.Click

        Dim frmProgress As New frmProgressDialog
        Dim frmImports As New frmSalesItemImport

        Try

            'CP-2352- Order Import from Excel 
            frmImports.IsExcelOrderImport = True
            frmImports.CustomerAccountNumber = txtCustNumber.Text
            ' Exit Sub inside the Try still runs the Finally block, so on cancel the controls are
            ' re-enabled and existing grid lines are re-run through FlxAfterEdit.
            If frmImports.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Exit Sub

            'Session variables update for Exceptions
            Me.Cursor = Cursors.WaitCursor
            ' Controls are disabled because Application.DoEvents in the loop below processes
            ' queued user input along with the progress repaint.
            MenuStrip1.Enabled = False
            ToolStrip1.Enabled = False
            stsCompany.Enabled = False
            'CP-1335 - [SALES MODULE - NEW SALE TABS - PAYMENT TYPE OPTIONS GREYED OUT
            If toolPayment.Visible Then
                toolPayment.Enabled = False
            End If

            frmProgress.proStatusBar.Value = 0
            ' Row 0 of the import grid is its header. With 11 rows the Maximum is 10, and the
            ' label runs from "(1) of (10)" to "(10) of (10)".
            frmProgress.proStatusBar.Maximum = frmImports.flxItemImport.Rows.Count - 1
            Dim gridQty As Decimal

            frmProgress.Show()

            Dim iFlxRow As Integer
            For iRow As Integer = 1 To frmImports.flxItemImport.Rows.Count - 1
                frmProgress.proStatusBar.Value += 1
                frmProgress.lblStatus.Text = "Importing Items (" & frmProgress.proStatusBar.Value & ") of (" & frmProgress.proStatusBar.Maximum & ")"
                Application.DoEvents()
                ' Import columns: 1 is the part number, 2 the quantity, 3 a Boolean include flag.
                gridQty = CType(frmImports.flxItemImport(iRow, 2), Decimal)

                ' Unticked rows and zero-quantity rows are skipped. VB "And" evaluates both sides,
                ' so column 3 must convert to Boolean on every row.
                If (CType(frmImports.flxItemImport(iRow, 3), Boolean) And gridQty <> 0) Then ' CP-2352-The 0 quantity lines will be ignored 
                    ValidateGridAddNewIfNeeded(False, False, True, False)

                    ' The last grid row is the target for the imported line.
                    iFlxRow = flxSales.Rows.Count - 1
                    flxSales.Rows(iFlxRow).Clear(CType(65535, C1.Win.C1FlexGrid.ClearFlags))
                    flxSales.RowSel = iFlxRow

                    flxSales(iFlxRow, 1) = CType(frmImports.flxItemImport(iRow, 1), String)
                    ' The part number is processed through the column 1 edit path first, so the
                    ' line is filled from the item before a quantity is applied to column 4.
                    FlxAfterEdit(1, iFlxRow, False, False, False, False, False, False, True, False, 1D, False, False, False)

                    'CP-1341- ( added quantity override from excel)
                    'CP-2352- Item with the minus Qty
                    If TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Then
                        ' Credit notes and credit requests take negative quantities: an Excel
                        ' quantity of 5 becomes -5, and a quantity that is already negative is
                        ' left as it is.
                        If gridQty > 0 Then
                            gridQty = gridQty * -1
                        ElseIf gridQty = 0 Then
                            gridQty = -1
                        End If
                    Else
                        If gridQty = 0 Then
                            gridQty = 1
                        End If
                    End If

                    flxSales(iFlxRow, 4) = gridQty
                    ' Running the column 4 edit path recalculates the line with the imported
                    ' quantity.
                    FlxAfterEdit(4, iFlxRow, True, False, False, False, False, False, True, False, 1D, False, False, False)
                End If
            Next

            ' After the loop the grid is validated once more and contract pricing is applied over
            ' all lines.
            ValidateGridAddNewIfNeeded(False, False, False, False)
            CalcContractPricing(False)
            'CP-1335 - [SALES MODULE - NEW SALE TABS - PAYMENT TYPE OPTIONS GREYED OUT
            txtReference.Text = frmImports.ExcelOrderNumber
            txtAddInfo.Text = frmImports.OrderReferenceNumber

        Catch ex As Exception
            ' The Catch closes the progress dialog and restores the cursor before showing the
            ' error; the Finally block repeats both.
            Me.Cursor = Cursors.Default
            frmProgress.Close()
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Cleared first so that the re-pass below passes False as the third FlxAfterEdit
            ' argument.
            blnSNLotCancelled = False 'CP-621 Ensure tracking is cancel case is set off
            frmProgress.Close()
            frmImports.Dispose()
            'Session variables update for Exceptions
            MenuStrip1.Enabled = True
            ToolStrip1.Enabled = True
            stsCompany.Enabled = True
            'CP-1335 - [SALES MODULE - NEW SALE TABS - PAYMENT TYPE OPTIONS GREYED OUT
            If toolPayment.Visible Then
                toolPayment.Enabled = True
            End If
            Me.Cursor = Cursors.Default

            ' Commits any pending cell edit before every line is recalculated.
            flxSales.FinishEditing(True)

            ' Every grid row that has a part number is recalculated through the column 4 path on
            ' each exit from this handler: success, cancel or error.
            For iRow As Integer = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(iRow, 1))) > 0 Then
                    FlxAfterEdit(4, iRow, blnSNLotCancelled, False, False, False, False, False, True, False, 1D, False, False, False)
                End If
            Next

        End Try

    End Sub

    Private Sub btnEditBuyoutCost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditBuyoutCost.Click

        Dim frmBuyoutCost As New frmBuyoutCost

        Try

            ' A DodgerBlue background is reset to grey before the dialog opens.
            If btnEditBuyoutCost.BackColor = Color.DodgerBlue Then
                'Cleanup set Buyout cost 
                btnEditBuyoutCost.BackColor = Color.FromArgb(235, 235, 235)
            End If

            ' The dialog is loaded, then given a table built from the current grid lines together
            ' with the customer price list.
            frmBuyoutCost.Load()
            '*****************************************
            'REL-1.05  Logic for Default LC Customer  
            '*****************************************
            frmBuyoutCost.SetBuyoutItems(frmBuyoutCost.PrepareTargetDT(flxSales, False), strCustomerPricelist)


            If frmBuyoutCost.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Only on OK are the edited buyout costs written back to the grid and margin
                ' totals recalculated; frmBuyoutCost is disposed in either case.
                UpdateGridWithBuyoutDT(frmBuyoutCost.PrepareResultTable())
                Call CalcMarginTotals()
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            frmBuyoutCost.Dispose()
        End Try
    End Sub

    Private Sub cboTerms_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTerms.SelectedIndexChanged
        ' Term changes made while a document loads are ignored, so loaded payment settings are
        ' kept.
        If blnLoadingInv = True Or blnLoading = True Then Exit Sub
        ' An IS term with no interest billing in progress forces the first payment entry and locks
        ' payment, both discounts and both dates.
        If IsISTermSelected() = True Then
            If mSystemVariables.PL_InterestBillingInProgress = False Then
                cboPayment.SelectedIndex = 0
                cboPayment.Enabled = False
                nudDiscountPerc.Enabled = False
                nudDiscountVAT.Enabled = False
                dtpDocDate.Enabled = False
                dtpReqDate.Enabled = False
                blnIsISTerm = True
            Else
                blnIsISTerm = False
            End If
        Else
            If blnReceiptsEnabled = True Then
                ' Split Payment and Installment Sale defaults select the on-account entry rather
                ' than themselves; FindStringExact returns -1 when nothing matches, which clears
                ' the selection.
                If PL_UserSettings.SalesPayVia = "Split Payment" Or PL_UserSettings.SalesPayVia = "Installment Sale" Then
                    cboPayment.SelectedIndex = cboPayment.FindStringExact(strOnAccount) 'CP-697 set onaccount as default for split payment
                Else
                    cboPayment.SelectedIndex = cboPayment.FindStringExact(PL_UserSettings.SalesPayVia)
                End If
            Else
                cboPayment.SelectedIndex = cboPayment.FindStringExact(strOnAccount) 'CP-697
            End If
            ' The payment choice is editable only when receipts are enabled; both discount inputs
            ' are unlocked.
            cboPayment.Enabled = blnReceiptsEnabled
            nudDiscountPerc.Enabled = True
            nudDiscountVAT.Enabled = True
            blnIsISTerm = False
        End If

    End Sub

    Private Sub btnRevisionNumberDetails_Click(sender As Object, e As EventArgs) Handles btnRevisionNumberDetails.Click

        Dim strSalesType As String

        ' Invoice is matched by the literal 0. If no case matches, strSalesType stays Nothing when
        ' passed to the revision report.
        If TransactionType = 0 Then
            strSalesType = "Invoice"
        ElseIf TransactionType = SalesType.SalesOrder Then
            strSalesType = "Order"
        ElseIf TransactionType = SalesType.Quote Then
            strSalesType = "Quote"
        ElseIf TransactionType = SalesType.CreditNote Then
            strSalesType = "Credit Note"
        ElseIf TransactionType = SalesType.CreditRequest Then
            strSalesType = "Credit Request"
        End If

        Dim RevisionNumbers As New frmRptOrigInv("frmSales", txtDocNumber.Text, strSalesType)
        RevisionNumbers.ShowDialog()

    End Sub

    Private Sub cboRevisionNumbers_DrawItem(sender As Object, e As DrawItemEventArgs) Handles cboRevisionNumbers.DrawItem

        If e.Index <> -1 Then

            ' The tooltip sits 105 pixels below the combo's bottom edge plus 10 per item index, so
            ' item 2 sits 125 pixels below it.
            Dim aPoint As New Point(cboRevisionNumbers.Location.X + 30, cboRevisionNumbers.Location.Y + cboRevisionNumbers.Height + (105 + (e.Index * 10)))


            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then

                ' Revision "1" is labelled "Original Document"; any other revision shows its own
                ' number.
                If cboRevisionNumbers.Items(e.Index).ToString = "1" Then
                    ToolTip.Show("Original Document", Me, aPoint)
                Else
                    ToolTip.Show(cboRevisionNumbers.Items(e.Index).ToString, Me, aPoint)
                End If


            Else

                ToolTip.Hide(cboRevisionNumbers)

            End If

            ' With owner drawing, the background and black item text must be painted here or the
            ' item shows blank.
            e.DrawBackground()

            e.Graphics.DrawString(cboRevisionNumbers.Items(e.Index).ToString, e.Font, Brushes.Black,
                                  New System.Drawing.Point(e.Bounds.X, e.Bounds.Y))

        End If

    End Sub

    Private Sub cboRevisionNumbers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRevisionNumbers.SelectedIndexChanged

        ' A cleared selection raises this event too, and there is nothing to preview.
        If cboRevisionNumbers.SelectedItem Is Nothing Then
            Exit Sub
        End If

        Dim blnCheckStatus As Boolean
        Dim rowsList As New List(Of String)
        Dim selectedRow As Integer

        blnCheckStatus = False

        ' The last item is taken as the current revision. With three items, choosing index 2 opens
        ' nothing, while index 0 or 1 opens a preview.
        If Not cboRevisionNumbers.SelectedIndex = cboRevisionNumbers.Items.Count - 1 Then
            'this is not the current revision
            blnCheckStatus = True
        End If

        If TransactionType = SalesType.Invoice Or
           TransactionType = SalesType.SalesOrder Or
           TransactionType = SalesType.Quote Or
           TransactionType = SalesType.CreditNote Or
           TransactionType = SalesType.CreditRequest Then

            Dim cmdGetRevisionNumbers As SqlCommand

            'Select the module number based on the transaction type
            If TransactionType = SalesType.SalesOrder Then
                intModule = 2
            ElseIf TransactionType = SalesType.Quote Then
                intModule = 1
            ElseIf TransactionType = SalesType.Invoice Then
                intModule = 3
            ElseIf TransactionType = SalesType.CreditNote Then
                intModule = 7
            ElseIf TransactionType = SalesType.CreditRequest Then
                intModule = 8   'Credit Request
            End If

            ' The shared connection cn is opened if needed and is left open afterwards.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Document number and module are sent as parameters, so the document text is never
            ' joined into the SQL string.
            cmdGetRevisionNumbers = New SqlCommand("SELECT intRevisionNumber " &
                                                   "FROM tblInvoiceDocREV " &
                                                   "WHERE strInvDocID = @SQDocID " &
                                                   "AND intModule = @intModule",
                                                   cn)
            cmdGetRevisionNumbers.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            cmdGetRevisionNumbers.Parameters.AddWithValue("@intModule", intModule)

            Using idrRevisionNumbers As SqlDataReader = cmdGetRevisionNumbers.ExecuteReader

                While idrRevisionNumbers.Read
                    rowsList.Add(CStr(CType(idrRevisionNumbers(0), Integer))) 'CP-2199 -  tooltip and sent Delivery method  from Preview the same as SO preview when view a old revision.
                End While
                idrRevisionNumbers.Close()
            End Using

        End If

        'CP-2896 - enable delivery method depends on Revision number selected
        Dim blnCheckdelivery As Boolean
        ' The viewer's delivery-method setting mirrors whether cboDelMethods is enabled on this
        ' form.
        If cboDelMethods.Enabled = True Then
            blnCheckdelivery = True
        Else
            blnCheckdelivery = False
        End If

        If blnCheckStatus = True Then
            ' The selected item's text is parsed as the revision number given to the viewer.
            selectedRow = CType(cboRevisionNumbers.SelectedItem.ToString, Integer)

            Dim frmView As frmSalesInvoiceView 'CP-2199 - To live preview

            Select Case TransactionType
                Case SalesType.Invoice
                    frmView = New frmSalesInvoiceView(txtDocNumber.Text, selectedRow, _
                            "Sales Invoice", txtCustNumber.Text, blnRequestVAT, blnCheckdelivery)

                Case SalesType.SalesOrder
                    frmView = New frmSalesInvoiceView(txtDocNumber.Text, selectedRow, _
                            "Sales Order", txtCustNumber.Text, blnRequestVAT, blnCheckdelivery)
                Case SalesType.Quote
                    frmView = New frmSalesInvoiceView(txtDocNumber.Text, selectedRow, _
                            "Sales Quote", txtCustNumber.Text, blnRequestVAT, blnCheckdelivery)

                Case SalesType.CreditNote 'CP-1209
                    frmView = New frmSalesInvoiceView(txtDocNumber.Text, selectedRow, _
                            "Credit Note", txtCustNumber.Text, blnRequestVAT, blnCheckdelivery)
                Case SalesType.CreditRequest
                    frmView = New frmSalesInvoiceView(txtDocNumber.Text, selectedRow, _
                            "Credit Request", txtCustNumber.Text, blnRequestVAT, blnCheckdelivery)

            End Select

            ' The preview is modal, so the user returns to this form once it closes.
            frmView.ShowDialog()

        End If


    End Sub

    Private Sub nudTotal_ValueChanged(sender As Object, e As EventArgs) Handles nudTotal.ValueChanged

        ' A change to the total re-evaluates the VAT number through SetVATNumber(False).
        SetVATNumber(False)

    End Sub

    Private Sub cboSalesPerson_DropDown(sender As Object, e As EventArgs) Handles cboSalesPerson.DropDown
        ' Records the index held before the list opens.
        cboSalesPerson.Tag = cboSalesPerson.SelectedIndex
    End Sub

    Private Sub cboSalesPerson_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSalesPerson.SelectedIndexChanged

        If blnLoadingInv = True Or blnLoading = True Then Exit Sub

        Try

            ' Changes are ignored while the combo is disabled or the grid is read-only.
            If Not cboSalesPerson.Enabled Then Exit Sub
            If Not flxSales.AllowEditing Then Exit Sub

            '******************************************
            'CP-300 AUTHORISATION
            'COMMENTS: To not show the authorization screen for Sales Person change every time for Admin User
            'VERSION: 2.3.0.20
            '******************************************
            If PL_oCurrentUser.ARSalesPersonChangeApproval = False Then
                ' Users without ARSalesPersonChangeApproval must be authorised; blnAbnormalexit
                ' set by that step abandons the change.
                SalesPersonChangeShowAuth()
                If blnAbnormalexit = True Then
                    Exit Sub
                End If
            End If

            ' Lines are compared with the header salesperson only when apply-to-all and line-level
            ' salespersons are both on; StrComp with CompareMethod.Text ignores case.
            If blnApplyToAllLines And blnSPLineLevel Then
                ' 'CP-732-Prompt Msg only when changing the sales person on the header level, not lines
                Dim ischange As Boolean = False
                For iRow As Integer = 1 To flxSales.Rows.Count - 1
                    If StrComp(CStr(flxSales(iRow, 52)), CStr(cboSalesPerson.SelectedItem), CompareMethod.Text) <> 0 Then
                        ischange = True
                        Exit For
                    End If
                Next

                If ischange = True Then
                    ' 'CP-732-Prompt Msg only when changing the sales person on the header level, not lines
                    If flxSales.Rows.Count - 1 > 1 Then
                        ' The prompt appears only with more than one data row: header plus two
                        ' lines gives Rows.Count 3, and 3 - 1 > 1. With a single line no lines are
                        ' updated.
                        If MessageBox.Show("Apply Sales Person change to All Lines?", Application.ProductName, _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            For iRow As Integer = 1 To flxSales.Rows.Count - 1
                                'Don't change totals yet, will be later
                                If flxSales(iRow, 1) IsNot Nothing Then
                                    If CStr(flxSales(iRow, 1)).Length > 0 Then
                                        ' Both salesperson columns, 52 and 63, take the new value
                                        ' on every line that has a part number.
                                        flxSales(iRow, 52) = cboSalesPerson.SelectedItem
                                        flxSales(iRow, 63) = cboSalesPerson.SelectedItem
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub cmdExchange_Click(sender As System.Object, e As System.EventArgs) Handles cmdExchange.Click
        ' Loading a new rate changes nudExchange, whose ValueChanged handler then refreshes the
        ' line margins.
        LoadExchangeRate()
    End Sub

    Private Sub nudExchange_Enter(sender As Object, e As EventArgs) Handles nudExchange.Enter
        ' Selecting the whole text on entry lets typing replace the old rate.
        nudExchange.Select(0, 1000)
    End Sub

    Private Sub nudExchange_ValueChanged(sender As Object, e As EventArgs) Handles nudExchange.ValueChanged

        Try

            ' Nothing is recalculated while the first line is empty or the rate field is hidden.
            If flxSales(1, 1) Is Nothing Then Exit Sub

            If nudExchange.Visible = False Then Exit Sub

            For iRow As Integer = 1 To flxSales.Rows.Count - 1
                If flxSales(iRow, 1) IsNot Nothing Then
                    ' Column 10 holds each line's margin percentage, recalculated at the new rate
                    ' before margin totals are summed.
                    flxSales(iRow, 10) = GetLineMarginPercentage(iRow, "", 0)
                End If
            Next

            CalcMarginTotals()

        Catch
            ' Any error during the refresh ends the handler without a message.
            Exit Sub

        End Try


    End Sub

    Private Sub nudDiscountPerc_ValueChanged(sender As Object, e As EventArgs) Handles nudDiscountPerc.ValueChanged

        ' Reset before the clear-form check, so earlier roundings are dropped even on an empty
        ' form.
        RoundingAmount = 0 'reset previous roundings

        'Ticket 0207:Authorisation for changes to overall discount on empty form 
        If blnIsClearForm Then Exit Sub

        ' Authorisation applies only when the value moves away from the accepted decOverallDisc
        ' and the discount did not come from the customer.
        If nudDiscountPerc.Value <> decOverallDisc And blnIsDiscountSetOnCust = False Then

            ' Non-admins without price-change rights need another user's approval; only admins or
            ' price-change users who are not locked out are listed.
            If Not mSystemVariables.PL_oCurrentUser.IsAdmin And mSystemVariables.PL_oCurrentUser.ARPriceChangeAllowed = False Then
                Dim frmAuth As New frmAuthorization(frmAuthorization.AuthType.Sales)
                frmAuth.Text = "Overall Discount " + frmAuth.Text
                Try
                    Dim oUsers As New clUsers
                    For Each user As cUser In oUsers
                        If user.IsAdmin = True Or user.ARPriceChangeAllowed = True Then
                            If Not user.IsLockedOut Then
                                frmAuth.lvwUsers.Items.Add(user.UserName, 0)
                            End If
                        End If
                    Next

200:
                    ' A wrong password clears the field and jumps back to label 200, so the dialog
                    ' reopens until the password matches or the user cancels.
                    If frmAuth.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        If Not (oUsers(frmAuth.lvwUsers.SelectedItems(0).Text)).TestPasswordMatches(frmAuth.txtPassword.Text) Then

                            MessageBox.Show("Password Failure!", Application.ProductName, _
                                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            frmAuth.txtPassword.Clear()
                            GoTo 200
                        End If


                        Dim oAuth As New clAuthTrack
                        oAuth.DocType = 1
                        oAuth.Adjust = False ' CP-2924 moving down so tot dates are not earlier than adjust 2 date
                        oAuth.AuthUserName = frmAuth.lvwUsers.SelectedItems(0).Text
                        oAuth.UserName = mSystemVariables.PL_oCurrentUser.UserName
                        oAuth.ChangeType = 5 'CP-1060
                        If Len(frmAuth.cboAuthReason.Text) > 0 Then
                            oAuth.ReasonCode = frmAuth.cboAuthReason.Text
                        End If
                        ' The approval is queued in oAuthorizeTracking with the authorising user,
                        ' the current user and any reason entered.
                        oAuthorizeTracking.Add(oAuth)

                        ' The accepted value becomes the new baseline, so later events carrying
                        ' the same value skip authorisation.
                        decOverallDisc = nudDiscountPerc.Value

                    Else

                        ' Restoring the old value raises this event again; since it equals
                        ' decOverallDisc, that nested call skips authorisation and recalculates
                        ' tax and totals.
                        nudDiscountPerc.Value = decOverallDisc
                        Exit Sub


                    End If

                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    flxSales.Focus()
                    Exit Sub
                End Try
            End If

        End If

        ' Grid lines become SalesEntity objects and are wrapped in an observable collection; the
        ' helper recalculates item tax for the discount, and the result is written back to the
        ' grid.
        Dim oSales As List(Of SalesEntity) = clDataConversion.FromFlxGridToEntity(CreateListOfDataConverionModel(flxSales))
        Dim oSalesObservable = New System.Collections.ObjectModel.ObservableCollection(Of SalesEntity)(oSales)
        MinimumTaxValueHelper.CalculateDisocuntItemTax(nudDiscountPerc.Value, oSalesObservable, oTaxCodes, Me.oCustomerExemptions)

        FromEntityToFlxGrid(oSalesObservable)

        ' Matrix documents pass False so that nudMatrixSubTotal keeps the value already taken from
        ' the new lines.
        If blnMatrixType = True Then
            Call CalcTotals(False) ' don't update the nudMatrixSubTotal again as its new value is considered valid and updated from the new fields (new lines)
        Else
            Call CalcTotals(True)
        End If

    End Sub

    Private Sub nudSubTotal_ValueChanged(sender As Object, e As EventArgs) Handles nudSubTotal.ValueChanged

        If blnLoadingInv = False Then
            'If there are new amounts that are manually entered, don't worry about roundings
            RoundingAmount = 0
        End If

        'Doing a copy from SubQuote to SQMatrix Sub Quote amount - CP-2023 
        If Not nudMatrixSubTotal.Tag = "Remain" Then 'To not copy an amount from SubQuote if the total amount is entered in Lines
            ' A Tag of "Remain" marks a matrix subtotal entered from the lines, which must not be
            ' overwritten by the quote subtotal.
            nudMatrixSubTotal.Value = nudSubTotal.Value
        End If

    End Sub

    Private Sub btnItemsWeight_Click(sender As Object, e As EventArgs) Handles btnItemsWeight.Click
        Dim iQty As Decimal = 0
        Try
            If flxSales.Rows.Count > 1 Then


                ' Entries from an earlier click are removed so that lines are not listed twice.
                If lstPartNumbers.Count > 0 Then
                    lstPartNumbers.Clear()
                End If

                For i As Integer = 1 To flxSales.Rows.Count - 1

                    Dim frmItemWeightObj As New frmItemWeightList
                    If CStr(flxSales(i, 1)) <> "" Then
                        frmItemWeightObj.partNumber = CType(flxSales(i, 1), String)
                        frmItemWeightObj.partDescription = CType(flxSales(i, 2), String)
                        ' Column 4 is the quantity; its absolute value is used, so credit lines
                        ' give positive weights.
                        iQty = CType(flxSales(i, 4), Decimal)

                        'reverse Qty if negative
                        If iQty < 0 Then
                            iQty = iQty * -1
                        End If

                        'Calculate the total weight based on qty
                        frmItemWeightObj.Weight = Math.Round(CDec(flxSales(i, 70) * iQty), 3)
                        frmItemWeightObj.Volumetric = Math.Round(CDec(flxSales(i, 71) * iQty), 3)

                        'Incase unit is EA and selling unit is Kg
                        If CStr(flxSales(i, 72)).Length = 0 Then
                            frmItemWeightObj.Unit = CStr(flxSales(i, 7))
                        Else
                            frmItemWeightObj.Unit = CType(flxSales(i, 72), String)
                        End If

                        lstPartNumbers.Add(frmItemWeightObj)
                    End If
                Next

                ' The weight dialog opens only if at least one line has a part number.
                If lstPartNumbers.Count > 0 Then

                    Dim frmItemWeight As New frmItemWeight(lstPartNumbers)
                    frmItemWeight.StartPosition = FormStartPosition.CenterScreen
                    frmItemWeight.ShowDialog(Me)
                End If

            End If
        Catch ex As Exception
            ' Any failure shows a generic warning in place of the exception details.
            MessageBox.Show("There was an error in showing the Individual Weight Information.", _
                        Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

End Class
End Namespace
