' Part of the contract billing invoice window that reacts to edits in the invoice line grid, to
' changes of the overall discount and payment method, and to the map lookup button. A line edit is
' checked for blanks, then the line's amount or unit price is worked out again, then a tax line
' object is built from the tax codes, the customer's exemptions and the part's own exemptions, and
' the totals are refreshed. The handlers share the RoundOne flag, the shared connection
' mSystemVariables.cn, oTaxCodes, the tax code fields strTaxCode and strNewAllocatedTaxCode, and
' decOverallDisc.
Imports pi = Palladium.Controls
Imports System.Collections.ObjectModel
Imports NorreLio.PalladiumEnterprise
Imports Palladium.Views
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.DefaultFilterPrintingViews
Imports NorreLio.Palladium.Common.Printing.EmailAttachmentFactory
Imports NorreLio.Palladium.Common.Printing
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.BusinessService
Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

    ''' <summary>
    ''' Runs for every committed cell change in the line grid, including the changes it makes itself
    ''' with SetCellValue, so it is re-entered while it is still running and depends on RoundOne to
    ''' tell a user edit from its own write-back.
    ''' </summary>
    Private Sub tableView1_CellValueChanged_1(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)
        'Validate that the quantity value is not 0 and Price is not Null
        If CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strNumbers"))) IsNot Nothing And Not String.IsNullOrWhiteSpace(CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strNumbers")))) Then
            If e.Column.FieldName = "strQty" Then
                Dim s As String = CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strQty")))
                ' A blank or zero quantity is forced to 1, which also keeps the later division of
                ' amount by quantity from dividing by zero for rows with a part number.
                If String.IsNullOrWhiteSpace(s) OrElse CDec(s) = 0 Then
                    System.Windows.MessageBox.Show("Quantity Cannot Be Zero", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                    dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strQty"), 1D)
                ElseIf CDec(s) > 0 Then
                End If
            ElseIf e.Column.FieldName = "strPrice" Then
                Dim s As String = CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strPrice")))
                If String.IsNullOrWhiteSpace(s) Then
                    ' A blank price, discount or amount becomes 0 so the CDec conversions below
                    ' get a number.
                    dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strPrice"), 0D)
                End If
            ElseIf e.Column.FieldName = "strDiscount" Then
                Dim s As String = CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strDiscount")))
                If String.IsNullOrWhiteSpace(s) Then
                    dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strDiscount"), 0D)
                End If
            ElseIf e.Column.FieldName = "strAmount" Then
                Dim s As String = CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strAmount")))
                If String.IsNullOrWhiteSpace(s) Then
                    dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strAmount"), 0D)
                End If
            End If

        End If

        'grid actions
        If (tableView1.FocusedColumn.FieldName = "strQty" Or
            tableView1.FocusedColumn.FieldName = "strPrice" Or
            tableView1.FocusedColumn.FieldName = "strDiscount" Or
            tableView1.FocusedColumn.FieldName = "strTaxs" Or
            tableView1.FocusedColumn.FieldName = "strAmount") And
           e.Column.FieldName <> "strTaxObject" And
           e.Column.FieldName <> "strInvType" And
           e.Column.FieldName <> "blnIsInserted" Then
            ' Only a real change by the user starts a recalculation: the old value must exist, the
            ' new one must not be empty, and RoundOne must be False, because the nested events
            ' raised by the writes below arrive with RoundOne already True and fall through to the
            ' Else branch.
            If (e.Value <> e.OldValue) And e.OldValue <> Nothing And e.Value <> "" And RoundOne = False Then

                ' Set before any cell is written so the nested CellValueChanged calls do not start
                ' a second recalculation.
                RoundOne = True
                'otherwise the qty is reset by a factor of itself.
                Dim str As String = CType(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strQty")), String)
                Dim strNum As String = CType(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strNumbers")), String)
                ' Writing the quantity back as a Decimal stores the typed text as a number.
                Dim Qty As Decimal = CDec(str)
                dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strQty"), Qty)
                ' When the user typed a line amount and totals may be entered directly, the unit
                ' price is derived from it instead, e.g. amount 100 for qty 3 gives price 33.33
                ' and the discount is cleared to 0 so it is not applied on top.
                If tableView1.FocusedColumn.FieldName = "strAmount" And blnARAllowProcessTotal Then
                    Dim lineCost As Decimal = CType(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strAmount")), Decimal)

                    'line unit cost is equal to line cost divided by qty
                    Dim unitCost As Decimal = Math.Round(lineCost / Qty, 2) 'line amount / qty
                    ' The values read into str here and at the price read below are overwritten
                    ' straight away, so only the written values matter.
                    str = CType(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strDiscount")), String)
                    Dim dec As Decimal = 0
                    str = CStr(dec)
                    dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strDiscount"), str)
                    str = CType(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strPrice")), String)
                    str = CStr(Math.Round(unitCost, 4))
                    dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strPrice"), str)
                Else 'update amount
                    ' Otherwise the amount is derived from price, quantity and percentage
                    ' discount, e.g. price 12.50, qty 3 and discount 10 give 37.50, a discount of
                    ' -3.75 and an amount of 33.75.
                    Dim dblQty As Decimal = Qty

                    'line cost is equal to line total cost * qty
                    Dim unitCost As Decimal = CType(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strPrice")), Decimal)

                    'line discount
                    Dim lineDiscount As Decimal = 0
                    Dim lineTotalCost As Decimal = 0
                    lineTotalCost = Math.Round(unitCost * dblQty, 2)

                    Dim strDisc As String = CType(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strDiscount")), String)
                    ' A discount of 100 or more removes the whole line total, so the amount comes
                    ' out as 0.
                    If CDec(strDisc) >= 100 Then
                        strDisc = 100
                        lineDiscount = lineTotalCost * -1
                    ElseIf CDec(strDisc) < 0 Then
                        ' A negative discount is treated as no discount.
                        strDisc = 0
                        lineDiscount = 0
                    Else
                        ' The discount is rounded to cents and kept negative so it can be added to
                        ' the gross line cost.
                        lineDiscount = Math.Round(lineTotalCost * (CDec(strDisc) / 100), 2) * -1
                    End If

                    Dim amtSales As Decimal = Math.Round(unitCost * dblQty + lineDiscount, 2)
                    str = CType(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strAmount")), String)
                    ' Writing the amount raises a nested change event; when the user was not
                    ' editing the amount, that nested call resets RoundOne and recalculates the
                    ' subtotal.
                    str = CStr(Math.Round(amtSales, 4))
                    dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strAmount"), str)
                End If

                ' State converts to True for any state except Closed, so an open connection is
                ' closed and reopened before the queries below.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                Try
                    'Universal Code to change tax object
                    If Not oTaxCodes.TaxNotSetup Then
                        ' Collects the names of taxes this part is exempt from, one per row of
                        ' tblInvEx for the row's part number.
                        Dim oTaxExemptions As New clTaxExemptions

                        Dim cmd As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", mSystemVariables.cn)
                        cmd.Parameters.AddWithValue("@SQPart", dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strNumbers")))
                        Using sdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                            While sdr.Read
                                oTaxExemptions.Add(CStr(sdr.Item(0)))
                            End While
                            sdr.Close()
                        End Using

                        ' Without a newly allocated tax code every line takes the form's
                        ' strTaxCode; with one, a code already on the line is kept and only an
                        ' empty line gets the new code.
                        If String.IsNullOrWhiteSpace(strNewAllocatedTaxCode) Then
                            dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes"), strTaxCode)
                        Else
                            Dim TaxCd As String = CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes")))
                            If String.IsNullOrWhiteSpace(TaxCd) Then
                                dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes"), strNewAllocatedTaxCode)
                            Else
                                dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes"), TaxCd)
                            End If
                        End If

                        ' The tax line combines the tax code table with customer and part
                        ' exemptions and gets the same input code as the line's strTaxCodes cell.
                        Dim oTaxls As New clTaxLine(oTaxCodes, oCustomerExemptions, oTaxExemptions)
                        If String.IsNullOrWhiteSpace(strNewAllocatedTaxCode) Then
                            oTaxls.InputTaxCode = strTaxCode
                        Else
                            Dim TmpTaxCodes As String = CType(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes")), String)
                            If String.IsNullOrWhiteSpace(TmpTaxCodes) Then
                                oTaxls.InputTaxCode = strNewAllocatedTaxCode
                            Else
                                oTaxls.InputTaxCode = TmpTaxCodes
                            End If
                        End If

                        ' The object is stored in a hidden cell so the tax step below and
                        ' CalculateTax can read it back from the row.
                        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxObject"), oTaxls)
                    Else
                        ' With no tax setup the line carries no tax code.
                        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes"), "")
                    End If
                Catch ex As Exception
                    ' A failure here shows the error and stops, leaving the tax and grid
                    ' validation steps undone.
                    mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                    Exit Sub
                End Try

                ' Feeds the recalculated amount and current tax code into the stored tax line and
                ' writes its total tax to strTaxs, unless the tax line reports the line as not
                ' valid.
                If Not oTaxCodes.TaxNotSetup Then
                    Try
                        Dim oTaxls As clTaxLine

                        oTaxls = dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxObject"))

                        oTaxls.InputLineAmount = CDec(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strAmount")))

                        oTaxls.InputTaxCode = CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes")))
                        If oTaxls.LineNotValid = True Then
                        Else
                            dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxs"), oTaxls.ReturnTotalTax)
                        End If
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If
                ' Runs only after a full recalculation, not for the nested events.
                ValidateGridAddNewIfNeeded(False, False)
            Else
                ' These two cases are the nested events for the derived cell being written: the
                ' amount when price, quantity or discount was edited, or the price when the amount
                ' was edited; they end the recalculation round and refresh the subtotal.
                If (tableView1.FocusedColumn.FieldName <> "strAmount" And CType(e.Column.FieldName, String) = "strAmount") Or
                    (tableView1.FocusedColumn.FieldName = "strAmount" And CType(e.Column.FieldName, String) = "strPrice") Then
                    RoundOne = False
                    CalcSubtotal()
                End If
            End If
        End If
    End Sub

    'Method to calculate taxes
    Friend Sub CalculateTax(taxCode As String)
        ' Sets the focused line's tax from a tax code rate first, then lets the stored tax line
        ' object replace it when taxes are set up, and finally recalculates the subtotal.
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT * FROM tblTaxCodeExt WHERE strTaxCode = @TaxCode", mSystemVariables.cn)
            ' A Nothing code is sent as an empty string.
            cmd.Parameters.AddWithValue("@TaxCode", If(taxCode, ""))
            Using sdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                ' The fourth column of each matching row is used as a percentage; if several rows
                ' match, the last one wins.
                While sdr.Read
                    'This formula should use the Tax codes from the database
                    'Use Extended amount rather than price * quantity
                    dgDocItems.SetFocusedRowCellValue("strTaxs", Math.Round(CDec(dgDocItems.GetFocusedRowCellValue("strPrice")) * CDec(dgDocItems.GetFocusedRowCellValue("strQty")) * CDec(sdr(3)) / 100, 4))
                    ' When the line has an amount, tax on the amount replaces the price times
                    ' quantity figure, e.g. amount 200 at 15 gives 30.0000.
                    If CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strAmount"))).Length Then _
                       dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxs"), Math.Round(CDec(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strAmount"))) * CDec(sdr(3)) / 100, 4))

                End While
                sdr.Close()
            End Using
            ' When taxes are set up, the clTaxLine result overrides the rate figure computed
            ' above.
            If Not oTaxCodes.TaxNotSetup Then
                Try
                    Dim oTaxls As clTaxLine

                    oTaxls = dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxObject"))

                    oTaxls.InputLineAmount = CDec(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strAmount")))

                    oTaxls.InputTaxCode = CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes")))
                    If oTaxls.LineNotValid = True Then
                    Else
                        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxs"), oTaxls.ReturnTotalTax)
                    End If
                Catch ex As Exception
                    Throw ex
                End Try
            End If
        Catch ex As Exception
        Finally
            ' Any error, including the one rethrown above, is swallowed by the outer Catch; the
            ' connection is closed whenever it is not Closed, and the subtotal is still
            ' recalculated.
            If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
        End Try
        CalcSubtotal()
    End Sub

    Private Sub tableView1_CellValueChanging_1(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)
        ' Committing the editor pushes the pending value into the row at once, so CellValueChanged
        ' runs without the user leaving the cell.
        Dim lv As DevExpress.Xpf.Grid.TableView = sender
        lv.CommitEditing()
    End Sub

    Private Sub cmdFindLocation_Click(sender As Object, e As EventArgs) Handles cmdFindLocation.Click
        Dim frmMaps = New frmGoogleMaps()
        ' The map form is only created and shown when a ship-to address exists; the customer name
        ' is stripped from the address text before it is used as the location.
        If Not String.IsNullOrWhiteSpace(txtShipTo.Text) Then
            frmMaps.SetLocation(txtShipTo.Text.Replace(strCustomerName, ""))
            frmMaps.Show()
        End If
    End Sub

    Private Sub nudDiscount_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles nudDiscount.EditValueChanged
        ' decOverallDisc holds the last accepted overall discount; authorization is skipped when
        ' the value has not changed from it or when the discount comes from the customer.
        If nudDiscount.Value <> decOverallDisc And Not blnIsDiscountSetOnCust Then
            ' Users who are neither admins nor allowed to change AR prices must get another user's
            ' approval; the list offers only unlocked users who are admins or have that
            ' permission.
            If Not mSystemVariables.PL_oCurrentUser.IsAdmin And Not mSystemVariables.PL_oCurrentUser.ARPriceChangeAllowed Then
                Dim frm As New frmAuthorization(frmAuthorization.AuthType.Sales)
                frm.Text = "Overall Discount " & frm.Text
                Try
                    Dim oUsers As New clUsers
                    For Each u As cUser In oUsers
                        If u.IsAdmin Or u.ARPriceChangeAllowed Then
                            If Not u.IsLockedOut Then
                                frm.lvwUsers.Items.Add(u.UserName, 0)
                            End If
                        End If
                    Next
200:
                    ' The label above makes this dialog repeat after a wrong password until the
                    ' user either enters a matching password or cancels.
                    Select Case frm.ShowDialog
                        Case Windows.Forms.DialogResult.OK
                            ' The selected user's password is tested against the user collection
                            ' loaded above.
                            If frm.lvwUsers.SelectedItems.Count > 0 AndAlso frm.lvwUsers.SelectedItems(0).Text <> "" AndAlso _
                                oUsers.Item(frm.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frm.txtPassword.Text) Then
                                Dim oAuthLine As New clAuthTrack
                                With oAuthLine
                                    ' Records who approved the overall discount change on an
                                    ' invoice, for whom, and why when a reason was given.
                                    .DocType = 1 'type Invoice  9=Rental
                                    .Adjust = False
                                    .AuthUserName = frm.lvwUsers.SelectedItems(0).Text
                                    .UserName = mSystemVariables.PL_oCurrentUser.UserName
                                    .ChangeType = clAuthTrack.AuthTrackChangeTypes.OvrallDisc
                                    If Len(frm.cboAuthReason.Text) > 0 Then
                                        .ReasonCode = frm.cboAuthReason.Text
                                    End If
                                End With
                                oAuthorizeTracking.Add(oAuthLine)
                                ' The approved value becomes the new baseline, so the same value
                                ' does not ask for approval again.
                                decOverallDisc = nudDiscount.Value
                            Else
                                System.Windows.MessageBox.Show("Password Failure!", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                                frm.txtPassword.Clear()
                                GoTo 200
                            End If
                        Case Else
                            ' Cancelling restores the last accepted discount and skips the price
                            ' recalculation.
                            nudDiscount.Value = decOverallDisc
                            Exit Sub
                    End Select
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                    Exit Sub
                End Try
            End If
        End If

        'Recalc Prices
        Dim itemList As List(Of Global.Palladium.Entities.SalesEntity) = clDataConversion.FromFlxGridToEntity(CreateListOfDataConverionModel())
        ' The grid rows are converted to sales entities so the helper can apply the overall
        ' discount and recompute each line's tax before the results are written back to the grid
        ' and the totals are recalculated.
        Dim observableList As New ObservableCollection(Of Global.Palladium.Entities.SalesEntity)(itemList)
        Global.Palladium.ViewModels.HelperClasses.MinimumTaxValueHelper.CalculateDisocuntItemTax(nudDiscount.Value, observableList, oTaxCodes, oCustomerExemptions)
        Call FromEntityToFlxGrid(observableList)

        'sets the totals
        CalcTotals(True)
    End Sub

    Private Sub cboPayment_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboPayment.SelectionChanged
        If cboPayment.SelectedIndex >= 0 Then
            ' Deferred through the dispatcher so cboPayment.Text is read after the selection
            ' change has finished updating it; the split payment button is enabled only for the
            ' "Split Payment" method.
            Dispatcher.BeginInvoke(New Action(Sub() btnSplitPayment.IsEnabled = (cboPayment.Text = "Split Payment")))
            ' Runs only when an item is selected, not when the selection is cleared.
            GetPaymentMethodDetails()
        End If
    End Sub
End Class
End Namespace
