' Covers the delivery-cost, item-weight, CRM and sales-person-approval parts of the contract
' billing invoice window. The delivery-cost button first totals pallet and overall quantities from
' the item grid and reads the delivery location's distance. It then either reloads the costs
' already held in dtDeliveryCosts or builds one charge per group of rate rows for the selected
' delivery method. After the cost dialog is confirmed, the rows go back into dtDeliveryCosts, and
' changing the delivery method empties that table. The CRM handlers keep the CRM label count and
' button state in step with the customer number. A sales-person change is compared against the
' index saved in the combo's Tag when its drop-down opened, and it must pass a password check by
' an approver before it is logged in oAuthorizeTracking.
Imports System.Collections.ObjectModel
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Grid
Imports Palladium.Views.CRM
Imports Palladium.ViewModels.CRM
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows.Interop

Imports System.Windows.Automation
Imports System.Windows.Media.Effects

Imports DAL
Imports CrystalDecisions.CrystalReports.Engine

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

#Region "Delivery Method Management"

    ''' <summary>
    ''' Does nothing unless the delivery method combo is visible and has a selection. In that case
    ''' no quantities are summed, no dialog is shown and CalcTotals is not called.
    ''' </summary>
    Private Sub btnDeliveryCost_Click(sender As Object, e As RoutedEventArgs) Handles btnDeliveryCost.Click
        ' btmAmount accumulates the charge for the group of rate rows being read. strPart,
        ' lngBillingMethod, dcMin and strTaxCode hold that group's key, so a change in any of them
        ' closes the group.
        Dim btmAmount As Decimal = 0
        Dim strPart As String = ""

        Dim strDesc As String = ""
        Dim strTaxCode As String = ""
        Dim dcDeliveryCosts As Decimal = 0
        Dim dcMin As Decimal = 0
        Dim dcFrom As Decimal = 0
        Dim dcTo As Decimal = 0
        Dim lngBillingMethod As Integer = 0
        Dim lngDeliveryRateType As Integer = 0
        Dim dcAmount As Decimal = 0
        Dim rdr As SqlDataReader
        Dim DeliveryDT As New System.Data.DataTable
        Dim dec_Distance As Decimal = 0
        Dim decQty As Decimal = 0
        Dim decTotalQty As Decimal = 0

        Dim dialog As New frmDeliveryCosts
        'Clear Grid
        Try
            ' Row 0 of flxDeliveryCosts is treated as the header throughout: this loop and the
            ' read-back loop after the dialog both start at index 1.
            For intLoop As Integer = 1 To dialog.flxDeliveryCosts.Rows.Count - 1
                Try
                    dialog.flxDeliveryCosts.Rows.Remove(intLoop)
                Catch
                End Try
            Next

        Catch ex As Exception
        End Try

        If cboDeliveryMethod.IsVisible = True And cboDeliveryMethod.SelectedIndex > -1 Then
            ' Opened here so the item and distance queries below can run on it.
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Compute and get Infor from Items
            Dim dataSource = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
            If dataSource IsNot Nothing Then
                ' decQty sums the quantities of parts flagged bitPallet in tblInv, and decTotalQty
                ' sums every row's quantity. For example, a pallet part with quantity 4 plus a
                ' non-pallet part with quantity 6 gives decQty 4 and decTotalQty 10. Failed
                ' lookups and non-numeric quantities are skipped without any message.
                For i As Integer = 0 To dataSource.Count - 1
                    Try
                        Dim cmd As New SqlCommand("SELECT bitPallet FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn)
                        cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(dgDocItems.GetCellValue(i, dgDocItems.Columns("strNumbers"))))
                        Dim blnPallet As Boolean = False
                        Try
                            ' When the part is not in tblInv, ExecuteScalar returns Nothing and
                            ' blnPallet becomes False. A DBNull value throws instead, and the
                            ' empty Catch leaves blnPallet False.
                            blnPallet = cmd.ExecuteScalar
                        Catch

                        End Try

                        If blnPallet = True Then
                            Try
                                decQty += CDec(dgDocItems.GetCellValue(i, dgDocItems.Columns("strQty")))
                            Catch

                            End Try
                        End If

                    Catch

                    End Try

                    Try
                        ' Sits outside the pallet Try, so a row still counts toward the total even
                        ' when its pallet lookup failed.
                        decTotalQty += CDec(dgDocItems.GetCellValue(i, dgDocItems.Columns("strQty")))
                    Catch

                    End Try

                Next
            End If 'check for isnothing

            'Get Delivery Location Distance
            Try
                ' Distance is looked up by customer number and location name. If there is no
                ' matching row or the query fails, dec_Distance stays 0, and Miles_Distance bands
                ' whose decFrom is above 0 then add nothing.
                Dim cmd As New SqlCommand("SELECT decDistance " &
                                          "FROM tblCustomerLoc " &
                                          "WHERE strCustName = @SQstrCustName and strLocName = @SQstrLocName", cn)

                cmd.Parameters.AddWithValue("@SQstrCustName", txtCustomerNumber.Text)
                ' Indexes the selected location item and uses its first field as the location
                ' name.
                cmd.Parameters.AddWithValue("@SQstrLocName", cboDelLocations.SelectedItem(0))

                dec_Distance = cmd.ExecuteScalar
            Catch ex As Exception
            End Try

            'Load Currently Selected Delivery Costs from Memory
            If dtDeliveryCosts.Rows.Count > 0 Then
                ' Once a dialog has been confirmed, the stored rows are shown instead of being
                ' recomputed, so included flags and amounts chosen earlier survive reopening. The
                ' integer billing method is turned back into its enum name, with underscores shown
                ' as spaces.
                For Each ObjRow As System.Data.DataRow In dtDeliveryCosts.Rows
                    Dim flgR As C1.Win.C1FlexGrid.Row = dialog.flxDeliveryCosts.Rows.Add
                    flgR.Item(0) = ObjRow.Item("bitIncluded")
                    flgR.Item(1) = ObjRow.Item("strPartNumber")
                    flgR.Item(2) = ObjRow.Item("strPartDescription")
                    ' The read-back after the dialog writes dtDeliveryCosts by position, so this
                    ' table's columns 0 to 5 must be bitIncluded, strPartNumber,
                    ' strPartDescription, decDeliveryCost, strTaxCode and intBillingMethod, in
                    ' that order.
                    flgR.Item(3) = [Enum].GetName(GetType(mEnums.PL_DeliveryCostBillingMethod), CInt(ObjRow.Item("intBillingMethod"))).Replace("_", " ")
                    flgR.Item(4) = ObjRow.Item("decDeliveryCost")
                    flgR.Item(5) = ObjRow.Item("strTaxCode")
                Next

            Else
                'Import Delivery Method Rates

                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' Ordering by part number and billing method keeps rows of the same group next
                    ' to each other. The grouping loop below depends on that, because it emits a
                    ' row each time the key changes.
                    Dim cmdParts As SqlCommand = New SqlCommand("SELECT tblDeliveryMethodRateBilling.intDeliveryMethodRateBilling, " &
                                                                  "tblDeliveryMethodRatesServices.strPartNumber, " &
                                                                  "tblInv.strDesc, " &
                                                                  "tblDeliveryMethodRateBilling.intDelMethodRateService, " &
                                                                  "tblDeliveryMethodRateBilling.decFrom, " &
                                                                  "tblDeliveryMethodRateBilling.decTo, " &
                                                                  "tblDeliveryMethodRateBilling.decAmount, " &
                                                                  "tblDeliveryMethodRatesServices.strDelMethodCode, " &
                                                                  "tblDeliveryMethodRatesServices.intBillingMethod, " &
                                                                  "tblDeliveryMethodRatesServices.strTaxCode, " &
                                                                  "tblDeliveryMethodRatesServices.decMinCharge, " &
                                                                  "tblDeliveryMethodRatesServices.intDeliveryRateType " &
                                                                  "FROM tblDeliveryMethodRateBilling " &
                                                                  "INNER JOIN tblDeliveryMethodRatesServices ON tblDeliveryMethodRateBilling.intDelMethodRateService = tblDeliveryMethodRatesServices.intDelMethodRateService " &
                                                                  "INNER JOIN tblInv ON tblDeliveryMethodRatesServices.strPartNumber = tblInv.strPartNumber " &
                                                                  "WHERE        (tblDeliveryMethodRatesServices.strDelMethodCode = @SQstrDelMethodCode) " &
                                                                  "ORDER BY tblDeliveryMethodRatesServices.strPartNumber, tblDeliveryMethodRatesServices.intBillingMethod", cn)
                    ' The selected combo item itself is passed as the delivery method code.
                    cmdParts.Parameters.AddWithValue("@SQstrDelMethodCode", cboDeliveryMethod.SelectedItem)
                    rdr = cmdParts.ExecuteReader
                    If rdr.HasRows Then
                        DeliveryDT.Load(rdr)
                        rdr.Close()

                        For Each wRow As DataRow In DeliveryDT.Rows
                            Try
                                ' Control break: when the key differs from the previous row's, the
                                ' finished group is written as a grid row. Nothing is written on
                                ' the first row, because strPart is still empty. btmAmount then
                                ' restarts at zero for the new group.
                                If strPart <> CStr(wRow.Item("strPartNumber")) Or lngBillingMethod <> CInt(wRow.Item("intBillingMethod")) Or dcMin <> CDec(wRow.Item("decMinCharge")) Or strTaxCode <> CStr(wRow.Item("strTaxCode")) Then
                                    'This is different from last entry, so leave a row and process for the next one
                                    If strPart <> "" Then
                                        Dim cRow As C1.Win.C1FlexGrid.Row = dialog.flxDeliveryCosts.Rows.Add
                                        cRow(0) = True
                                        cRow(1) = strPart
                                        cRow(2) = strDesc
                                        cRow(3) = [Enum].GetName(GetType(mEnums.PL_DeliveryCostBillingMethod), lngBillingMethod).Replace("_", " ")
                                        ' The charge is the larger of the accumulated amount and
                                        ' the group's minimum. For example, flat-rate rows of 10
                                        ' and 5 with a minimum of 20 accumulate 15, so 20 is
                                        ' shown.
                                        cRow(4) = IIf(btmAmount > dcMin, btmAmount, dcMin)
                                        cRow(5) = strTaxCode
                                    End If

                                    'Initializing
                                    btmAmount = 0

                                End If

                                'Checking for specific bill methods
                                strPart = wRow.Item("strPartNumber")
                                strDesc = wRow.Item("strDesc")
                                strTaxCode = wRow.Item("strTaxCode")
                                dcMin = wRow.Item("decMinCharge")
                                dcFrom = wRow.Item("decFrom")
                                dcTo = wRow.Item("decTo")
                                lngBillingMethod = wRow.Item("intBillingMethod")
                                lngDeliveryRateType = wRow.Item("intDeliveryRateType")
                                dcAmount = wRow.Item("decAmount")
                                ' Each rate row is a band. It contributes only when the measured
                                ' value lies within decFrom to decTo, with both bounds inclusive.
                                ' Addition adds decAmount once, while Multiply adds decAmount
                                ' times the measure. For example, a Multiply weight band of 0 to
                                ' 100 at 1.5 with weight 40 adds 60, and a band of 101 to 500 adds
                                ' nothing.
                                Select Case lngBillingMethod
                                    ' Flat-rate rows are not checked against any band: every row
                                    ' in the group adds its amount.
                                    Case mEnums.PL_DeliveryCostBillingMethod.Flat_Rate
                                        'Flat Rate
                                        btmAmount += dcAmount
                                    Case mEnums.PL_DeliveryCostBillingMethod.Weight
                                        'Weight 
                                        If nudWeightCL.Value >= dcFrom And nudWeightCL.Value <= dcTo Then
                                            If lngDeliveryRateType = mEnums.PL_DeliveryCostType.Addition Then
                                                btmAmount += dcAmount
                                            ElseIf lngDeliveryRateType = mEnums.PL_DeliveryCostType.Multiply Then
                                                btmAmount += dcAmount * nudWeightCL.Value
                                            End If
                                        End If
                                    Case mEnums.PL_DeliveryCostBillingMethod.Volume
                                        'Volume 
                                        If nudVolumetricCL.Value >= dcFrom And nudVolumetricCL.Value <= dcTo Then
                                            If lngDeliveryRateType = mEnums.PL_DeliveryCostType.Addition Then
                                                btmAmount += dcAmount
                                            ElseIf lngDeliveryRateType = mEnums.PL_DeliveryCostType.Multiply Then
                                                btmAmount += dcAmount * nudVolumetricCL.Value
                                            End If
                                        End If
                                    ' Volumetric weight is used when it is at least the actual
                                    ' weight, so ties go to volumetric. For example, volumetric 30
                                    ' against weight 25 tests the bands with 30.
                                    Case mEnums.PL_DeliveryCostBillingMethod.Heaviest
                                        'Heaviest of Volume & Weight
                                        If nudVolumetricCL.Value >= nudWeightCL.Value Then
                                            If nudVolumetricCL.Value >= dcFrom And nudVolumetricCL.Value <= dcTo Then
                                                If lngDeliveryRateType = mEnums.PL_DeliveryCostType.Addition Then
                                                    btmAmount += dcAmount
                                                ElseIf lngDeliveryRateType = mEnums.PL_DeliveryCostType.Multiply Then
                                                    btmAmount += dcAmount * nudVolumetricCL.Value
                                                End If
                                            End If
                                        Else
                                            If nudWeightCL.Value >= dcFrom And nudWeightCL.Value <= dcTo Then
                                                If lngDeliveryRateType = mEnums.PL_DeliveryCostType.Addition Then
                                                    btmAmount += dcAmount
                                                ElseIf lngDeliveryRateType = mEnums.PL_DeliveryCostType.Multiply Then
                                                    btmAmount += dcAmount * nudWeightCL.Value
                                                End If
                                            End If
                                        End If
                                    ' Measured against the total quantity of all item rows,
                                    ' whether or not the part is a pallet item.
                                    Case mEnums.PL_DeliveryCostBillingMethod.Quantity
                                        'Quantity
                                        If decTotalQty >= dcFrom And decTotalQty <= dcTo Then
                                            If lngDeliveryRateType = mEnums.PL_DeliveryCostType.Addition Then
                                                btmAmount += dcAmount
                                            ElseIf lngDeliveryRateType = mEnums.PL_DeliveryCostType.Multiply Then
                                                btmAmount += dcAmount * decTotalQty
                                            End If
                                        End If
                                    ' Uses the customer location distance read earlier, which is 0
                                    ' when none was found.
                                    Case mEnums.PL_DeliveryCostBillingMethod.Miles_Distance
                                        'Miles Distance
                                        Try
                                            If dec_Distance >= dcFrom And dec_Distance <= dcTo Then
                                                If lngDeliveryRateType = mEnums.PL_DeliveryCostType.Addition Then
                                                    btmAmount += dcAmount
                                                ElseIf lngDeliveryRateType = mEnums.PL_DeliveryCostType.Multiply Then
                                                    btmAmount += dcAmount * dec_Distance
                                                End If
                                            End If

                                        Catch ex As Exception

                                        End Try
                                    ' Uses only the pallet-flagged quantity. The whole case is
                                    ' skipped when that quantity is 0, even for a band starting at
                                    ' 0.
                                    Case mEnums.PL_DeliveryCostBillingMethod.Pallet
                                        Try
                                            If decQty <> 0 Then
                                                If decQty >= dcFrom And decQty <= dcTo Then
                                                    If lngDeliveryRateType = mEnums.PL_DeliveryCostType.Addition Then
                                                        btmAmount += dcAmount
                                                    ElseIf lngDeliveryRateType = mEnums.PL_DeliveryCostType.Multiply Then
                                                        btmAmount += dcAmount * decQty
                                                    End If
                                                End If
                                            End If

                                        Catch ex As Exception

                                        End Try

                                End Select


                            Catch
                            End Try

                        Next

                    End If
                    ' Also reached when the reader had no rows, since the close inside the HasRows
                    ' branch only runs when rows were loaded.
                    rdr.Close()

                    'load the last part number
                    If strPart <> "" Then
                        ' The loop writes a group only when the next key differs, so the final
                        ' group is written here after the loop ends.
                        Dim flgR As C1.Win.C1FlexGrid.Row = dialog.flxDeliveryCosts.Rows.Add
                        flgR(0) = True
                        flgR(1) = strPart
                        flgR(2) = strDesc
                        flgR(3) = [Enum].GetName(GetType(mEnums.PL_DeliveryCostBillingMethod), lngBillingMethod).Replace("_", " ")
                        flgR(4) = IIf(btmAmount > dcMin, btmAmount, dcMin)
                        flgR(5) = strTaxCode
                    End If

                Catch ex As Exception
                    ' On failure the error is shown and the connection closed. The dialog still
                    ' opens with whatever rows were added before the failure.
                    ErrorDialog.Show(ex, parentForm, False)
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()

                    Catch

                    End Try


                End Try

            End If
            'Open Delivery Cost selection screen
            Dim dlgResults As System.Windows.Forms.DialogResult
            Try
                ' When txtRecord is disabled, the dialog is read-only and OK cannot be pressed, so
                ' the stored costs stay as they are.
                dialog.btnOK.Enabled = txtRecord.IsEnabled
                dialog.flxDeliveryCosts.Enabled = txtRecord.IsEnabled

                ' The dialog is a Windows Forms form, so its result is compared with
                ' Forms.DialogResult rather than a WPF result.
                dlgResults = dialog.ShowDialog()
                If dlgResults = System.Windows.Forms.DialogResult.OK Then
                    'Save Structure to memory based on selection
                    dtDeliveryCosts.Rows.Clear()

                    ' Copies rows up to the first one with an empty part number. The displayed
                    ' billing method name is turned back into its enum value by restoring
                    ' underscores and parsing, so "Miles Distance" becomes Miles_Distance.
                    For intRows As Integer = 1 To dialog.flxDeliveryCosts.Rows.Count
                        Try
                            If IsNothing(dialog.flxDeliveryCosts.Rows(intRows).Item(1)) = True Then Exit For
                            Dim drow As System.Data.DataRow = dtDeliveryCosts.Rows.Add()
                            drow.Item(0) = dialog.flxDeliveryCosts.Rows(intRows).Item(0)
                            drow.Item(1) = dialog.flxDeliveryCosts.Rows(intRows).Item(1)
                            drow.Item(2) = dialog.flxDeliveryCosts.Rows(intRows).Item(2)
                            drow.Item(3) = dialog.flxDeliveryCosts.Rows(intRows).Item(4) 'Amount
                            drow.Item(4) = dialog.flxDeliveryCosts.Rows(intRows).Item(5) 'taxcode
                            drow.Item(5) = CUInt([Enum].Parse(GetType(mEnums.PL_DeliveryCostBillingMethod), dialog.flxDeliveryCosts.Rows(intRows).Item(3).ToString.Replace(" ", "_")))
                            If CBool(dialog.flxDeliveryCosts.Rows(intRows).Item(0)) = True Then
                                dcDeliveryCosts += dialog.flxDeliveryCosts.Rows(intRows).Item(4)
                            End If
                        Catch

                        End Try

                    Next

                End If

            Catch

            End Try

            ' Runs whether the dialog was confirmed or cancelled.
            CalcTotals(False)
        End If
    End Sub

    ''' <summary>
    ''' Emptying the stored costs makes the next delivery-cost click rebuild charges from the new
    ''' method's rates instead of reloading rows from the old method.
    ''' </summary>
    Private Sub cboDeliveryMethod_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cboDeliveryMethod.SelectionChanged
        'Clear Delivery Costs if Changing Delivery Method
        dtDeliveryCosts.Rows.Clear()
        CalcTotals(False)
    End Sub

    ''' <summary>
    ''' Builds one weight entry for each item row with a part number. Weight and volumetric weight
    ''' are the per-unit values times the absolute quantity, rounded to 3 decimals. For example,
    ''' mass 1.2345 with quantity -4 gives 4.938.
    ''' </summary>
    Private Sub btnItemsWeight_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnItemsWeight.Click
        Dim dcQty As Decimal = 0
        Try
            Dim dataSource = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
            If dataSource IsNot Nothing AndAlso dataSource.Count > 0 Then
                ' lstPartNumbers is a field, so it is cleared first to stop repeated clicks from
                ' adding the same items again.
                If lstPartNumbers.Count >= 1 Then
                    lstPartNumbers.Clear()
                End If

                For i As Integer = 0 To dataSource.Count - 1
                    Dim localLst As New frmItemWeightList
                    If CStr(dgDocItems.GetCellValue(i, dgDocItems.Columns("strNumbers"))) <> "" Then
                        localLst.partNumber = dgDocItems.GetCellValue(i, dgDocItems.Columns("strNumbers"))
                        localLst.partDescription = dgDocItems.GetCellValue(i, dgDocItems.Columns("strDescription"))
                        ' A blank or non-numeric quantity makes CDec throw. The outer Catch then
                        ' shows the error message and no weight dialog appears.
                        dcQty = CDec(CStr(dgDocItems.GetCellValue(i, dgDocItems.Columns("strQty"))))
                        If dcQty < 0 Then dcQty = dcQty * (-1)

                        localLst.Weight = Math.Round(CDec(dgDocItems.GetCellValue(i, dgDocItems.Columns("decMass")) * dcQty), 3)
                        localLst.Volumetric = Math.Round(CDec(dgDocItems.GetCellValue(i, dgDocItems.Columns("decVolumetricWeight")) * dcQty), 3)
                        ' Falls back to strUnit when strUnitOfMeasure is missing or empty.
                        If dgDocItems.GetCellValue(i, dgDocItems.Columns("strUnitOfMeasure")) Is Nothing OrElse CStr(dgDocItems.GetCellValue(i, dgDocItems.Columns("strUnitOfMeasure"))).Length = 0 Then
                            localLst.Unit = dgDocItems.GetCellValue(i, dgDocItems.Columns("strUnit"))
                        Else
                            localLst.Unit = dgDocItems.GetCellValue(i, dgDocItems.Columns("strUnitOfMeasure"))
                        End If

                        lstPartNumbers.Add(localLst)
                    End If
                Next i

                ' Every row lacked a part number, so there is nothing to show.
                If lstPartNumbers.Count = 0 Then Exit Sub
                Dim weight_frmItemWeight As frmItemWeight = New frmItemWeight(lstPartNumbers) With {.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen}
                weight_frmItemWeight.ShowDialog()

            End If
        Catch ex As Exception
            System.Windows.MessageBox.Show("There was an error in showing the Individual Weight Information.", Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
        End Try

    End Sub

#End Region

#Region "Displaying CRM"

    Private Sub btnCRM_Click(sender As Object, e As RoutedEventArgs) Handles btnCRM.Click
        Try
            ' The dashboard opens modally, and the count is refreshed after it closes so that
            ' activities added there appear in the label.
            Dim newActivity As CRMDashboard = New CRMDashboard(crmWinDBCallViewModel.GetCRMActivtiyViewModelForDashboard(txtCustomerNumber.Text, 0))
            newActivity.ShowDialog()
            GetCRMActivityDetails(txtCustomerNumber.Text)

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub GetCRMActivityDetails(custNumber As String)
        Try
            lblCRM.Text = "CRM"
            _cRMCount = 0
            ' Waits on the task's Result, blocking until the count is available. The label is
            ' reset to "CRM" first, so a failure leaves it without a count.
            _cRMCount = crmWinDBCallViewModel.GetCustomerCRMdetails(custNumber).Result

            ' The button is only enabled here, never disabled. Disabling for a blank customer
            ' number is left to txtCustomerNumber_TextChanged.
            If _cRMCount > 0 Then
                lblCRM.Text = "CRM" & " (" & _cRMCount.ToString & ")"
                btnCRM.IsEnabled = True
            Else
                lblCRM.Text = "CRM"
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub txtCustomerNumber_TextChanged(sender As Object, e As TextChangedEventArgs)
        Try
            ' Runs the CRM count query on every text change. Because the enable decision comes
            ' afterwards, any non-blank number enables the button even when its count is 0.
            GetCRMActivityDetails(txtCustomerNumber.Text)
            If String.IsNullOrWhiteSpace(txtCustomerNumber.Text) Then
                btnCRM.IsEnabled = False
            Else
                btnCRM.IsEnabled = True
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub
#End Region


#Region "Sales Person Change Authorization"

    ''' <summary>
    ''' Relies on cboSalesPerson.Tag holding the index saved when the drop-down opened. It returns
    ''' without asking when the selection is unchanged, or when this is a first entry outside
    ''' adjustment mode. Otherwise it repeats the approval dialog until a listed approver's password
    ''' matches or the dialog is cancelled.
    ''' </summary>
    Private Sub SalesPersonChangeShowAuth()
        Dim dialog As New frmAuthorization(frmAuthorization.AuthType.Sales)
        dialog.Text = "Sales Person Change " & dialog.Text
        Dim oTracking As clAuthTrack
        Try
            Dim objUser As New clUsers  'Check the Authorized Users for this change

            For Each oItem As cUser In objUser
                ' Only users with sales-person change approval who are not locked out are offered
                ' as approvers.
                If oItem.ARSalesPersonChangeApproval = True And oItem.IsLockedOut = False Then
                    dialog.lvwUsers.Items.Add(oItem.UserName, 0)
                End If
            Next

            If cboSalesPerson.SelectedIndex = CInt(cboSalesPerson.Tag) Then
                blnApplyToAllLines = False
                Return
            End If
            'Allow for first time entry unauthorised
            If blnAdjusting = False And CInt(cboSalesPerson.Tag) = -1 Then
                blnApplyToAllLines = False
                Exit Sub
            End If
            ' Reaching here means a previously set sales person is being replaced, or the document
            ' is being adjusted, so the change is flagged to apply to all lines.
            blnApplyToAllLines = True
            Do
                'Display the Dialog
290:            If dialog.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                    'Change did not work
                    cboSalesPerson.SelectedIndex = cboSalesPerson.Tag
                    dialog.Dispose()
                    ' A cancelled approval puts back the previous sales person from Tag and
                    ' records the cancellation in blnAbnormalexit.
                    blnAbnormalexit = True
                    Return
                End If
                'Check the Password
                If dialog.lvwUsers.SelectedItems.Count > 0 AndAlso objUser(dialog.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(dialog.txtPassword.Text) Then
                    Exit Do
                Else
                    ' A wrong password, or no approver selected, clears the password and shows the
                    ' same dialog again.
                    System.Windows.MessageBox.Show("Password Failure!", Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                    dialog.txtPassword.Clear()
                End If

            Loop
            ' Saving the approved index means a later check of the same selection returns early
            ' without asking again.
            cboSalesPerson.Tag = cboSalesPerson.SelectedIndex

299:        oTracking = New clAuthTrack
            ' Builds the approval record. ReasonCode is set only when a reason was entered, and
            ' the record is added to oAuthorizeTracking.
            oTracking.DocType = 1
            oTracking.Adjust = blnAdjusting
            oTracking.AuthUserName = strUsername
            oTracking.UserName = mSystemVariables.PL_oCurrentUser.UserName
            oTracking.ChangeType = mEnums.PL_ARTransactions.Sales_Person_Change
            If Len(dialog.cboAuthReason.Text) > 0 Then
                oTracking.ReasonCode = dialog.cboAuthReason.Text
            End If


            oAuthorizeTracking.Add(oTracking)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            dgDocItems.Focus()
        Finally
            ' Runs on every path, including the early returns for an unchanged selection or a
            ' first entry.
            dialog.Dispose()
        End Try
    End Sub
#End Region


    Private Sub cboSalesPerson_DropDownOpened(sender As Object, e As EventArgs) Handles cboSalesPerson.DropDownOpened
        ' Saves the index before the user picks a new one, so SalesPersonChangeShowAuth can tell
        ' whether the selection changed and can restore it on cancel.
        cboSalesPerson.Tag = cboSalesPerson.SelectedIndex
    End Sub


End Class
End Namespace
