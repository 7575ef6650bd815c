' Handles the toolbar and menu actions of a sales quote form: pricing delivery, and creating,
' opening, stepping through, recording and removing quote documents. The delivery handler reads
' the sales grid and the customer location. It prices each delivery service from rate bands in the
' database, lets the user edit the lines in a dialog, and stores the accepted lines in the shared
' dtDeliveryCosts table before recalculating totals. The open and navigation handlers follow one
' order: find the target document, call ClearForm, which can veto the change, then call
' LoadDocument. Handlers that query the database open the shared connection cn on demand and close
' it before returning.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the delivery cost dialog, either with lines already accepted for this quote or with
    ''' freshly priced lines, and copies the edited result back into dtDeliveryCosts. Nothing
    ''' happens unless a delivery method is visible and selected.
    ''' </summary>
    Private Sub btnDeliveryCost_Click(sender As Object, e As EventArgs) Handles btnDeliveryCost.Click

        Dim decDeliveryAmount As Decimal = 0
        Dim strPartNumberClosing As String = ""
        Dim strPartDescrClosing As String = ""
        Dim strTaxCodeClosing As String = ""
        Dim decMiscellaneousCharges As Decimal = 0
        Dim decMinChargeClosing As Decimal = 0
        Dim decFromClosing As Decimal = 0
        Dim decToClosing As Decimal = 0
        Dim intBillMethodClosing As Integer = 0
        Dim intRateTypeClosing As Integer = 0
        Dim decAmountClosing As Decimal = 0
        Dim drDelCosts As SqlClient.SqlDataReader

        Dim dtDelCosts As New DataTable

        Dim decSEDistance As Decimal = 0
        Dim decCummWeight As Decimal = 0
        Dim decCummVolume As Decimal = 0

        Dim frmDeliveryCost As New frmDeliveryCosts

        'INITIALIZE GRID
        Try
            Dim i As Integer
            ' Rows are removed from the bottom up so each removal does not shift rows still to be
            ' visited; row 0 is never removed.
            For i = (frmDeliveryCost.flxDeliveryCosts.Rows.Count - 1) To 1 Step -1
                Try
                    frmDeliveryCost.flxDeliveryCosts.Rows.Remove(i)
                Catch
                End Try
            Next
        Catch ex As Exception
        End Try

        ' With no delivery method chosen the whole calculation is skipped, the dialog is not shown
        ' and totals are not recalculated.
        If (cboDelMethods.Visible = True And cboDelMethods.SelectedIndex > -1) Then

            If cn.State <> ConnectionState.Open Then cn.Open()

            'CALCULATE THE TOTAL WEIGHT OF THE DOCUMENT
            For intRow As Integer = 1 To flxSales.Rows.Count - 1

                Try

                    Dim cmdParts As New SqlClient.SqlCommand("SELECT bitPallet FROM tblInv (NOLOCK) WHERE strPartNumber = @SQstrPartNumber", cn)
                    ' Column 1 of each sales row is taken as the part number for the pallet
                    ' lookup.
                    cmdParts.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Rows(intRow)(1)))
                    Dim blnPallet As Boolean = False
                    Try
                        ' If the lookup fails or finds nothing convertible, blnPallet stays False
                        ' and the row adds nothing to decCummWeight.
                        blnPallet = cmdParts.ExecuteScalar
                    Catch : End Try
                    If blnPallet = True Then
                        Try : decCummWeight += CDec(flxSales.Rows(intRow)(4)) : Catch : End Try
                    End If

                Catch : End Try

                ' Every row's column 4 goes into decCummVolume, while only pallet rows add the
                ' same column to decCummWeight. A non-numeric cell is skipped in both sums.
                Try : decCummVolume += CDec(flxSales.Rows(intRow)(4)) : Catch : End Try

            Next

            'GET THE DISTANCE
            Try

                ' The lookup uses the customer number text and the first field of the selected
                ' location item. If no row is found or the call fails, decSEDistance stays 0.
                Dim cmdGetDist As New SqlClient.SqlCommand("SELECT decDistance FROM tblCustomerLoc WHERE strCustName = @SQstrCustName and strLocName = @SQstrLocName", cn)
                cmdGetDist.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
                cmdGetDist.Parameters.AddWithValue("@SQstrLocName", cboDelLocations.SelectedItem(0))
                decSEDistance = cmdGetDist.ExecuteScalar

            Catch ex As Exception
            End Try

            'FILL EXISTING DELIVERY COSTS
            If dtDeliveryCosts.Rows.Count > 0 Then

                For Each drDelCost As DataRow In dtDeliveryCosts.Rows
                    Dim Row As C1.Win.C1FlexGrid.Row
                    Row = frmDeliveryCost.flxDeliveryCosts.Rows.Add
                    Row(0) = drDelCost("bitIncluded")
                    Row(1) = drDelCost("strPartNumber")
                    Row(2) = drDelCost("strPartDescription")
                    Row(3) = System.Enum.GetName(GetType(mEnums.PL_DeliveryCostBillingMethod), CInt(drDelCost("intBillingMethod"))).Replace("_", " ")
                    Row(4) = drDelCost("decDeliveryCost")
                    Row(5) = drDelCost("strTaxCode")
                Next

            Else

                'GET AUTOMATIC DELIVERY COSTS

                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' The ORDER BY puts rows for the same part and billing method next to each
                    ' other, which the grouping loop below depends on.
                    Dim cmdDeliveryCost As New SqlClient.SqlCommand("SELECT tblDeliveryMethodRateBilling.intDeliveryMethodRateBilling, tblDeliveryMethodRatesServices.strPartNumber, tblInv.strDesc, " & _
                    "tblDeliveryMethodRateBilling.intDelMethodRateService, tblDeliveryMethodRateBilling.decFrom, tblDeliveryMethodRateBilling.decTo, tblDeliveryMethodRateBilling.decAmount, " & _
                    "tblDeliveryMethodRatesServices.strDelMethodCode, tblDeliveryMethodRatesServices.intBillingMethod, tblDeliveryMethodRatesServices.strTaxCode, " & _
                    "tblDeliveryMethodRatesServices.decMinCharge, tblDeliveryMethodRatesServices.intDeliveryRateType " & _
                    "FROM tblDeliveryMethodRateBilling INNER JOIN " & _
                    "tblDeliveryMethodRatesServices ON tblDeliveryMethodRateBilling.intDelMethodRateService = tblDeliveryMethodRatesServices.intDelMethodRateService INNER JOIN " & _
                    "tblInv ON tblDeliveryMethodRatesServices.strPartNumber = tblInv.strPartNumber " & _
                    "WHERE        (tblDeliveryMethodRatesServices.strDelMethodCode = @SQstrDelMethodCode) " & _
                    "ORDER BY tblDeliveryMethodRatesServices.strPartNumber, tblDeliveryMethodRatesServices.intBillingMethod", cn)
                    cmdDeliveryCost.Parameters.AddWithValue("@SQstrDelMethodCode", cboDelMethods.SelectedItem)
                    drDelCosts = cmdDeliveryCost.ExecuteReader

                    If drDelCosts.HasRows Then

                        dtDelCosts.Load(drDelCosts)
                        drDelCosts.Close()

                        For Each drDeliveryCost As DataRow In dtDelCosts.Rows

                            Try

                                ' When part, billing method, minimum charge or tax code differ
                                ' from the previous row, the group built so far is complete. A
                                ' conversion failure here skips that rate row entirely.
                                If strPartNumberClosing <> CStr(drDeliveryCost("strPartNumber")) Or intBillMethodClosing <> CInt(drDeliveryCost("intBillingMethod")) Or decMinChargeClosing <> CDec(drDeliveryCost("decMinCharge")) Or strTaxCodeClosing <> CStr(drDeliveryCost("strTaxCode")) Then

                                    ' The check for an empty part number stops an empty line from
                                    ' being emitted before the first group has been read.
                                    If strPartNumberClosing <> "" Then
                                        Dim Row As C1.Win.C1FlexGrid.Row
                                        Row = frmDeliveryCost.flxDeliveryCosts.Rows.Add
                                        Row(0) = True
                                        Row(1) = strPartNumberClosing
                                        Row(2) = strPartDescrClosing
                                        Row(3) = System.Enum.GetName(GetType(mEnums.PL_DeliveryCostBillingMethod), intBillMethodClosing).Replace("_", " ")
                                        ' The minimum charge acts as a floor. An accumulated 48
                                        ' with a minimum of 50 shows 50, and 60 with a minimum of
                                        ' 50 shows 60.
                                        Row(4) = IIf(decDeliveryAmount > decMinChargeClosing, decDeliveryAmount, decMinChargeClosing)
                                        Row(5) = strTaxCodeClosing
                                    End If

                                    ' The reset happens before the current row is read, so this
                                    ' row starts the new group's total.
                                    decDeliveryAmount = 0

                                End If

                                ' The current row's values are kept so the group can be emitted
                                ' when the key next changes or after the loop.
                                strPartNumberClosing = drDeliveryCost("strPartNumber")
                                strPartDescrClosing = drDeliveryCost("strDesc")
                                strTaxCodeClosing = drDeliveryCost("strTaxCode")
                                decMinChargeClosing = drDeliveryCost("decMinCharge")
                                decFromClosing = drDeliveryCost("decFrom")
                                decToClosing = drDeliveryCost("decTo")
                                intBillMethodClosing = drDeliveryCost("intBillingMethod")
                                intRateTypeClosing = drDeliveryCost("intDeliveryRateType")
                                decAmountClosing = drDeliveryCost("decAmount")

                                ' Billing methods 2 to 7 add only when their measure falls within
                                ' the band [decFrom, decTo]. Rate type 2 adds the amount once,
                                ' rate type 3 multiplies it by the measure, and other rate types
                                ' add nothing.
                                Select Case intBillMethodClosing

                                    Case 1

                                        ' Method 1 adds every band's amount, whatever the
                                        ' quantities.
                                        decDeliveryAmount += decAmountClosing

                                    Case 2

                                        ' Both band ends are inclusive. With weight 12 and bands
                                        ' 0–10 at 5 and 10–20 at 4, rate type 3 gives 4 × 12 = 48.
                                        ' A weight of exactly 10 matches both bands and adds 5 ×
                                        ' 10 + 4 × 10.
                                        If nudWeightCL.Value >= decFromClosing And nudWeightCL.Value <= decToClosing Then

                                            If intRateTypeClosing = 2 Then

                                                decDeliveryAmount += decAmountClosing

                                            ElseIf intRateTypeClosing = 3 Then

                                                decDeliveryAmount += (decAmountClosing * nudWeightCL.Value)

                                            End If

                                        End If

                                    Case 3

                                        ' Method 3 measures with the volumetric value entered on
                                        ' the form.
                                        If nudVolumetricCL.Value >= decFromClosing And nudVolumetricCL.Value <= decToClosing Then

                                            If intRateTypeClosing = 2 Then

                                                decDeliveryAmount += decAmountClosing

                                            ElseIf intRateTypeClosing = 3 Then

                                                decDeliveryAmount += (decAmountClosing * nudVolumetricCL.Value)

                                            End If

                                        End If

                                    Case 4

                                        ' Method 4 prices on the larger of volumetric and weight.
                                        ' On a tie the volumetric value is used.
                                        If nudVolumetricCL.Value >= nudWeightCL.Value Then

                                            If nudVolumetricCL.Value >= decFromClosing And nudVolumetricCL.Value <= decToClosing Then

                                                If intRateTypeClosing = 2 Then

                                                    decDeliveryAmount += decAmountClosing

                                                ElseIf intRateTypeClosing = 3 Then

                                                    decDeliveryAmount += (decAmountClosing * nudVolumetricCL.Value)

                                                End If

                                            End If

                                        Else

                                            If nudWeightCL.Value >= decFromClosing And nudWeightCL.Value <= decToClosing Then

                                                If intRateTypeClosing = 2 Then

                                                    decDeliveryAmount += decAmountClosing

                                                ElseIf intRateTypeClosing = 3 Then

                                                    decDeliveryAmount += (decAmountClosing * nudWeightCL.Value)

                                                End If

                                            End If

                                        End If

                                    Case 5

                                        ' Method 5 uses the column 4 total summed over all sales
                                        ' rows.
                                        If decCummVolume >= decFromClosing And decCummVolume <= decToClosing Then

                                            If intRateTypeClosing = 2 Then

                                                decDeliveryAmount += decAmountClosing

                                            ElseIf intRateTypeClosing = 3 Then

                                                decDeliveryAmount += (decAmountClosing * decCummVolume)

                                            End If

                                        End If

                                    Case 6

                                        Try

                                            ' Method 6 uses the customer location distance, which
                                            ' is 0 if that lookup failed.
                                            If decSEDistance >= decFromClosing And decSEDistance <= decToClosing Then

                                                If intRateTypeClosing = 2 Then

                                                    decDeliveryAmount += decAmountClosing

                                                ElseIf intRateTypeClosing = 3 Then

                                                    decDeliveryAmount += (decAmountClosing * decSEDistance)

                                                End If

                                            End If

                                        Catch

                                        End Try

                                    Case 7

                                        Try

                                            ' With no pallet parts on the quote the cumulative
                                            ' weight is 0, so method 7 adds nothing even if a band
                                            ' starts at 0.
                                            If decCummWeight <> 0 Then

                                                If decCummWeight >= decFromClosing And decCummWeight <= decToClosing Then

                                                    If intRateTypeClosing = 2 Then

                                                        decDeliveryAmount += decAmountClosing

                                                    ElseIf intRateTypeClosing = 3 Then

                                                        decDeliveryAmount += (decAmountClosing * decCummWeight)

                                                    End If

                                                End If

                                            End If

                                        Catch

                                        End Try

                                End Select

                            Catch

                            End Try

                        Next

                    End If

                    Try
                        drDelCosts.Close()
                    Catch
                    End Try

                    ' The loop emits a group only when the key changes, so the last group is
                    ' emitted here.
                    If strPartNumberClosing <> "" Then
                        Dim Row As C1.Win.C1FlexGrid.Row
                        Row = frmDeliveryCost.flxDeliveryCosts.Rows.Add
                        Row(0) = True
                        Row(1) = strPartNumberClosing
                        Row(2) = strPartDescrClosing
                        Row(3) = System.Enum.GetName(GetType(mEnums.PL_DeliveryCostBillingMethod), intBillMethodClosing).Replace("_", " ")
                        Row(4) = IIf(decDeliveryAmount > decMinChargeClosing, decDeliveryAmount, decMinChargeClosing)
                        Row(5) = strTaxCodeClosing
                    End If

                Catch ex As Exception
                    ' A failure in the query or in loading the reader ends the automatic pricing.
                    ' Lines already added stay in the grid and the dialog is still shown.
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                    Try
                        If drDelCosts.IsClosed = False Then drDelCosts.Close()
                    Catch
                    End Try
                End Try

            End If

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

            Try

                ' The grid and OK button are usable only while recording is enabled, so a
                ' read-only quote shows its delivery lines without allowing changes.
                frmDeliveryCost.flxDeliveryCosts.Enabled = btnRecord.Enabled
                frmDeliveryCost.flxDeliveryCosts.Enabled = btnRecord.Enabled
                frmDeliveryCost.btnOK.Enabled = btnRecord.Enabled

                If frmDeliveryCost.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    ' Existing lines are replaced only on OK. Cancel keeps dtDeliveryCosts as it
                    ' was.
                    dtDeliveryCosts.Rows.Clear()

                    ' The upper bound equals the row count, so the final index is past the last
                    ' row. It throws and is swallowed. Copying also stops at the first row with no
                    ' part number.
                    For i As Integer = 1 To frmDeliveryCost.flxDeliveryCosts.Rows.Count

                        Try
                            If IsNothing(frmDeliveryCost.flxDeliveryCosts.Rows(i)(1)) Then Exit For

                            Dim Row As DataRow
                            Row = dtDeliveryCosts.Rows.Add

                            ' The table is written by position, so it must hold included flag,
                            ' part, description, cost, tax code and billing method in that order.
                            ' Grid column 3 holds the method name and grid columns 4 and 5 hold
                            ' the cost and tax code.
                            Row(0) = frmDeliveryCost.flxDeliveryCosts.Rows(i)(0)
                            Row(1) = frmDeliveryCost.flxDeliveryCosts.Rows(i)(1)
                            Row(2) = frmDeliveryCost.flxDeliveryCosts.Rows(i)(2)
                            Row(3) = frmDeliveryCost.flxDeliveryCosts.Rows(i)(4)
                            Row(4) = frmDeliveryCost.flxDeliveryCosts.Rows(i)(5)
                            ' The displayed method name is turned back into its enum value by
                            ' restoring underscores. A row whose text no longer parses is dropped
                            ' by the surrounding Catch.
                            Row(5) = CUInt(System.Enum.Parse(GetType(mEnums.PL_DeliveryCostBillingMethod), frmDeliveryCost.flxDeliveryCosts.Rows(i)(3).ToString.Replace(" ", "_")))
                            If CBool(frmDeliveryCost.flxDeliveryCosts.Rows(i)(0)) Then
                                decMiscellaneousCharges += frmDeliveryCost.flxDeliveryCosts.Rows(i)(4)
                            End If

                        Catch
                        End Try

                    Next

                End If

            Catch
            End Try

            'UPDATE TOTALS
            CalcTotals(False)

        End If

    End Sub

    ''' <summary>
    ''' Clears the form for a new quote and then refreshes the attachments button for the new
    ''' temporary key.
    ''' </summary>
    Private Sub mnuFileNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click, mnuFileNew.Click

        ClearForm(False)

        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

    End Sub

    Private Sub mnuFileOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click, mnuFileOpen.Click

        ' ClearForm returning False cancels the open, leaving the current quote in place.
        If ClearForm(False) = False Then Exit Sub

        ' The picker is primed with the last used date range.
        Dim frmFindOrder As New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.QuoteSystem, dtePickerStartDate, dtePickerEndDate, False, False, False, "", False, "")

        If frmFindOrder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' The date range is saved whether or not a document was picked, so the next open
            ' starts from the same range.
            dtePickerStartDate = frmFindOrder.dtpStart.Value
            dtePickerEndDate = frmFindOrder.dtpEnd.Value

            PickedDocumentNumber = frmFindOrder.strPickedDocNumber

            'BUILD THE FORM
            LoadDocument(frmFindOrder.strPickedDocNumber)

            ' The customer description is filled after LoadDocument has loaded the quote's
            ' customer.
            GetCustomerDescription()

        Else

            dtePickerStartDate = frmFindOrder.dtpStart.Value
            dtePickerEndDate = frmFindOrder.dtpEnd.Value

        End If


    End Sub

    ''' <summary>
    ''' Moves to the nearest lower quote number that is not cleared. Document IDs are compared as
    ''' strings by the database.
    ''' </summary>
    Private Sub mnuNavPreviousNumber_Click(sender As Object, e As EventArgs) Handles mnuNavPreviousNumber.Click, btnPrev.Click

        Try

            Dim strDocID As String

            If cn.State <> ConnectionState.Open Then cn.Open()
            'GET THE DOC ID
            Dim cmdGetDocID As New SqlClient.SqlCommand("SELECT MAX(strOrdDocID) FROM tblOrderDocQ INNER JOIN tblCustomers ON tblOrderDocQ.strCustName = tblCustomers.strCustName WHERE strOrdDocID < @SQDocNumber AND bitCleared = 0", cn)
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                ' Outside BP tools mode, only customers in categories visible to the user qualify.
                ' A category with no security rows is open to everyone; one with security rows is
                ' open only to the users listed for it.
                cmdGetDocID.CommandText += " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                cmdGetDocID.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If
            cmdGetDocID.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            strDocID = cmdGetDocID.ExecuteScalar

            ' The form is cleared only after a target has been found, so a failed lookup leaves
            ' the current quote on screen.
            If ClearForm(False) = False Then Exit Sub

            'LOAD THE NEW DOCUMENT
            LoadDocument(strDocID)

            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

        Catch
            ' Any exception during lookup or load is reported with this one message.
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                ' The Finally block closes the connection whether the move succeeded, failed or
                ' was vetoed by ClearForm.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors the previous-number handler, taking the smallest uncleared quote number above the
    ''' current one under the same category filter.
    ''' </summary>
    Private Sub mnuNavNextNumber_Click(sender As Object, e As EventArgs) Handles mnuNavNextNumber.Click, btnNext.Click

        Try

            Dim strDocID As String

            If cn.State <> ConnectionState.Open Then cn.Open()
            'GET THE DOC ID
            Dim cmdGetDocID As New SqlClient.SqlCommand("SELECT MIN(strOrdDocID) FROM tblOrderDocQ INNER JOIN tblCustomers ON tblOrderDocQ.strCustName = tblCustomers.strCustName WHERE strOrdDocID > @SQDocNumber AND bitCleared = 0", cn)
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                cmdGetDocID.CommandText += " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                cmdGetDocID.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If
            cmdGetDocID.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            strDocID = cmdGetDocID.ExecuteScalar

            If ClearForm(False) = False Then Exit Sub

            'LOAD THE NEW DOCUMENT
            LoadDocument(strDocID)

            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

        Catch
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub mnuViewPrice_Click(sender As Object, e As EventArgs) Handles mnuViewPrice.Click

        Dim frmPriceCheck As New frmPriceCheck("", "")

        frmPriceCheck.ShowDialog(Me)

    End Sub

    Private Sub mnuFileClose_Click(sender As Object, e As EventArgs) Handles mnuFileClose.Click

        ' Closing goes through the form's normal close path.
        Me.Close()

    End Sub

    Private Sub mnuFileFormsSetup_Click(sender As Object, e As EventArgs) Handles mnuFileFormsSetup.Click

        Dim frmCPFormsSetup As New Global.Palladium.Views.ControlPanel.FormsSetup

        ' The setup window is shown only if it did not close itself during construction.
        If frmCPFormsSetup.IsWindowClosed = False Then
            frmCPFormsSetup.ShowDialog()
        End If

    End Sub

    Private Sub mnuFileRecord_Click(sender As Object, e As EventArgs) Handles btnRecord.Click, mnuFileRecord.Click

        ' The flag and the button tag both block a second record from starting while one is
        ' running, for example from a double click.
        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then Exit Sub

        Try

            ' Pending cell edits are committed first so FileRecord sees the grid's current values.
            flxSales.FinishEditing()
            blnRecordInProgress = True
            btnRecord.Tag = "Record"

            Me.Cursor = Cursors.WaitCursor
            ' Exceptions from FileRecord are swallowed, and the Finally block always restores the
            ' cursor and clears both guards so recording can run again.
            FileRecord()

        Catch
        Finally
            Me.Cursor = Cursors.Default
            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try

    End Sub

    Private Sub mnuFileRemove_Click(sender As Object, e As EventArgs) Handles mnuFileRemove.Click, btnRemove.Click

        ' Removal applies only to a posted quote and to users with the quote remove permission.
        ' Otherwise the command does nothing, without a message.
        If blnPosted = True Then

            If mSystemVariables.PL_oCurrentUser.ARSalesQuSystemRemove = True Then

                Select Case MessageBox.Show("Are you sure you wish to cancel the remainder of the Order?" & vbCrLf & "Your user ID will be logged as part of this transaction." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    Case Windows.Forms.DialogResult.Yes
                        ' RemoveDocument runs only after the user confirms.
                        RemoveDocument()
                End Select

            End If

        End If

    End Sub

End Class
End Namespace
