Imports System.Windows
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

    ''' <summary>
    ''' Adds hidden delivery-cost lines to the end of the grid. It adds one line per group of
    ''' delivery method rates, or one per included row of dtDeliveryCosts. The connection is opened
    ''' if needed and is left open unless an error occurs in the rate branch.
    ''' </summary>
    Private Sub DeliveryCostsAdd()
        'this subroutine adds all delivery costs from definitions screen - possibility to filter dely costs by dely method manually added

        'Discount adjusment variables
        Dim decDiscountVolLine As Decimal = 0 'discount value for VOLUMETRIC for LINE from Rates table
        Dim strProdCodeFirst As String = "" 'Current Line Product Code that done the discount calculation
        Dim strProdCodeFiveChar As String = "" 'Current Line tax code
        Dim decLineMinCharge As Decimal = 0 'Current line minimum charge
        Dim decFrom As Decimal = 0 'Range From i discount rates
        Dim decTo As Decimal = 0 'Range To i discount rates
        Dim intRAteType As Integer = 0 'Rate type fixed value or per unit
        Dim intBillingMethod As Integer = 0 'rate billing method
        Dim decAmountDiscount As Decimal = 0 'discount rate from rates table
        Dim strDelMethodDesc As String 'Description (Delivery method)

        Dim drPalladium As SqlDataReader
        Dim dtRates As New DataTable
        Dim decLVDistance As Decimal
        Dim decProductQty As Decimal
        Dim decPiecesQuantityInNumbers As Decimal
        ' Nothing is calculated unless the delivery method combo is shown and has a selection.
        If cboDeliveryMethod.IsVisible And cboDeliveryMethod.SelectedIndex > -1 Then ' we only want to run if this is visible
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'We don't want to calculate the delivery cost if the document does not contain "pallet" or "carton".
            'The reason is that all Sales Docs calculate the delivery cost based on the number of cartons/pallets
            'packed in the shipment. If the shipment does not contain cartons of pallets then a pricing method
            'like price per m3 or per 100kg would be irelevant if the shipment does not actually contain those items.

            'So we need to track the number of cartons/pallets and only calculate the delivery cost, if such and
            'item is found in the doc).

            Dim sb As New List(Of String)
            Dim lstPartNumbers As New List(Of String)
            ' ItemsSource must be this collection type or Nothing; any other type makes DirectCast
            ' throw.
            Dim arItems As Collections.ObjectModel.ObservableCollection(Of TestObject) = DirectCast(dgDocItems.ItemsSource, Collections.ObjectModel.ObservableCollection(Of TestObject))
            If Not arItems Is Nothing Then
                For intGrid = 0 To arItems.Count - 1
                    sb.Add("@SQPart" & intGrid)
                    lstPartNumbers.Add(Convert.ToString(dgDocItems.GetCellValue(intGrid, dgDocItems.Columns("strNumbers"))))
                Next
            End If
            ' The IN list holds one parameter name per grid row. The part numbers are passed as
            ' parameter values, not joined into the SQL text.
            Dim strSQ As String = "SELECT strPartNumber,bitPallet FROM tblInv WHERE strPartNumber IN({0})"
            strSQ = String.Format(strSQ, String.Join(",", sb.ToArray))
            Dim cmdCheckPallet As New SqlCommand(strSQ, cn)
            For intPart = 0 To lstPartNumbers.Count - 1
                cmdCheckPallet.Parameters.AddWithValue(sb(intPart), lstPartNumbers(intPart))
            Next
            Dim dicPallets As New Dictionary(Of String, Boolean)
            If sb.Count > 0 Then
            Using drCheckPallet As SqlDataReader = cmdCheckPallet.ExecuteReader
                Do While drCheckPallet.Read
                    ' A part number returned more than once keeps its first flag. A row whose
                    ' bitPallet cannot be converted is skipped, and that part falls back to the
                    ' single-part query below.
                    If dicPallets.ContainsKey(CStr(drCheckPallet(0))) = False Then
                        Try
                            dicPallets.Add(CStr(drCheckPallet(0)), CBool(drCheckPallet(1)))
                        Catch

                        End Try
                    End If
                Loop
            End Using
            End If
            'Now actually loop through the grid and identify if the object is a pallet/carton or not.
            For intGrid = 0 To lstPartNumbers.Count - 1
                'Looping in the grid to get all numbers
                'Try to get the pallet attribute from the dictionary, if it not found query the db
                Try
                    Dim blnIsACarton As Boolean = False
                    ' Parts not found by the batch query are looked up one at a time. If that
                    ' lookup fails, the line counts as not a pallet or carton.
                    If dicPallets.ContainsKey(CStr(dgDocItems.GetCellValue(intGrid, dgDocItems.Columns("strNumbers")))) Then 'Value found in dictionary
                        blnIsACarton = dicPallets(CStr(dgDocItems.GetCellValue(intGrid, dgDocItems.Columns("strNumbers"))))
                    Else 'Need to query the db
                        Dim cmdCheckIfPallet As New SqlCommand("SELECT bitPallet FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn)
                        cmdCheckIfPallet.Parameters.AddWithValue("@SQstrPartNumber", CStr(dgDocItems.GetCellValue(intGrid, dgDocItems.Columns("strNumbers"))))
                        Try
                            blnIsACarton = CBool(cmdCheckIfPallet.ExecuteScalar())
                        Catch
                        End Try
                    End If
                    If blnIsACarton = True Then
                        Try

                            ' Sums the quantities of pallet and carton lines. This total drives
                            ' the per-pallet skip and the pieces rates. A quantity that is not
                            ' numeric is left out.
                            decPiecesQuantityInNumbers += CDec(dgDocItems.GetCellValue(intGrid, dgDocItems.Columns("strQty"))) 'Adding the LINE number of pieces to the total number of Pallets/Cartons

                        Catch
                        End Try
                    End If
                Catch
                End Try
                'Adding the LINE quantity to the total product quantity. No check if pallet/carton.
                Try
                    ' Sums the quantity of every line, pallet or not, for the product quantity
                    ' rates. A quantity that is not numeric is left out.
                    decProductQty += CDec(dgDocItems.GetCellValue(intGrid, dgDocItems.Columns("strQty")))
                Catch
                End Try
            Next
            Try 'distance of the customer's delivery location
                Dim cmdLoadPalladiumRates As New SqlCommand("SELECT decDistance FROM tblCustomerLoc WHERE strCustName = @SQstrCustName and strLocName = @SQstrLocName", cn)

                cmdLoadPalladiumRates.Parameters.AddWithValue("@SQstrCustName", txtCustomerNumber.Text)
                ' The location value is the first field of the selected delivery location item.
                cmdLoadPalladiumRates.Parameters.AddWithValue("@SQstrLocName", cboDelLocations.SelectedItem(0))
                ' If the location has no distance or the lookup fails, decLVDistance stays 0.
                decLVDistance = CDec(cmdLoadPalladiumRates.ExecuteScalar)
            Catch

            End Try
            ' True only while this routine is adding delivery lines; it is reset at the end of the
            ' visible-method branch.
            blnDiscountLine = True
            ' Rows in dtDeliveryCosts replace the rate-table calculation. When any exist, the
            ' delivery method's rates are not read at all.
            If dtDeliveryCosts.Rows.Count > 0 Then 'these rows are delivery costs other than the ones that are automatically determined at the receipent, by dely method

                ValidateGridAddNewIfNeeded(False, False)
                Dim arNumbers As Collections.ObjectModel.ObservableCollection(Of TestObject) = DirectCast(dgDocItems.ItemsSource, Collections.ObjectModel.ObservableCollection(Of TestObject))
                If Not arNumbers Is Nothing Then
                    For Each row As DataRow In dtDeliveryCosts.Rows
                        ' Only rows flagged bitIncluded are added. Each becomes one line with
                        ' quantity 1 and its stored decDeliveryCost as the price, with no range or
                        ' minimum-charge logic.
                        If CBool(row.Item("bitIncluded")) = True Then 'paranoia
                            If Not (mEnums.PL_DeliveryCostBillingMethod.PerPallet = row.Item("intBillingMethod") And decPiecesQuantityInNumbers = 0) Then

                                ValidateGridAddNewIfNeeded(False, False)
                                Dim ind As Integer = arNumbers.Count - 1
                                tableView1.FocusedRowHandle = ind
                                dgDocItems.SetCellValue(ind, "strNumbers", row.Item("strPartNumber"))
                                dgDocItems.SetCellValue(ind, "strQty", CDec(1))
                                ValidateGridAddNewIfNeeded(False, False)
                                FlxAfterEdit(1, ind, CStr(row.Item("strPartNumber")), False, False, False, False, False, False)
                                ' Price, tax code and billing method are written after
                                ' FlxAfterEdit for the part number, so these are the values in the
                                ' row when FlxAfterEdit(4, ...) runs.
                                dgDocItems.SetCellValue(ind, "strPrice", row.Item("decDeliveryCost"))
                                dgDocItems.SetCellValue(ind, "strTaxCodes", row.Item("strTaxCode"))
                                dgDocItems.SetCellValue(ind, "bitDelCost", True)
                                dgDocItems.SetCellValue(ind, "intBillingMethod", row.Item("intBillingMethod"))
                                FlxAfterEdit(4, ind, "", False, False, False, False, False, False)
                                ' Walks backwards so deleting a row does not shift the rows still
                                ' to be checked. Row 0 is never deleted, even when blank.
                                For intInvs = arNumbers.Count - 1 To 1 Step -1
                                    If Len(dgDocItems.GetCellValue(intInvs, dgDocItems.Columns("strNumbers"))) = 0 Then

                                        tableView1.DeleteRow(intInvs)

                                    End If
                                Next
                                ' The line is marked hidden only after the blank rows have been
                                ' removed.
                                dgDocItems.SetCellValue(ind, "bitVisible", False) 'to say that this is a line not to be shown on screen
                            End If
                        End If
                    Next
                End If

            Else
                Try
                    'added for discount charges
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    Dim cmdCustomer As New SqlCommand("SELECT tblDeliveryMethodRateBilling.intDeliveryMethodRateBilling, tblDeliveryMethodRatesServices.strPartNumber, tblInv.strDesc, tblDeliveryMethodRateBilling.intDelMethodRateService, " _
                                                & "tblDeliveryMethodRateBilling.decFrom, tblDeliveryMethodRateBilling.decTo, " _
                                                & "tblDeliveryMethodRateBilling.decAmount, tblDeliveryMethodRatesServices.strDelMethodCode, " _
                                                & "tblDeliveryMethodRatesServices.intBillingMethod, tblDeliveryMethodRatesServices.strTaxCode, " _
                                                & "tblDeliveryMethodRatesServices.decMinCharge, tblDeliveryMethodRatesServices.intDeliveryRateType " _
                                                & "FROM tblDeliveryMethodRateBilling INNER JOIN " _
                                                & "tblDeliveryMethodRatesServices ON tblDeliveryMethodRateBilling.intDelMethodRateService = tblDeliveryMethodRatesServices.intDelMethodRateService " _
                                                & "INNER JOIN tblInv ON tblDeliveryMethodRatesServices.strPartNumber = tblInv.strPartNumber " _
                                                & "WHERE        (tblDeliveryMethodRatesServices.strDelMethodCode = @SQstrDelMethodCode) " _
                                                & "ORDER BY tblDeliveryMethodRatesServices.strPartNumber,tblDeliveryMethodRatesServices.intBillingMethod", cn)


                    ' The selected delivery method item is the value matched against
                    ' strDelMethodCode.
                    cmdCustomer.Parameters.AddWithValue("@SQstrDelMethodCode", cboDeliveryMethod.SelectedItem)

                    drPalladium = cmdCustomer.ExecuteReader
                    ' When the method has no rate rows, no delivery line is added.
                    If drPalladium.HasRows Then
                        dtRates.Load(drPalladium)
                        drPalladium.Close()
                        Dim arNumbers As Collections.ObjectModel.ObservableCollection(Of TestObject) = DirectCast(dgDocItems.ItemsSource, Collections.ObjectModel.ObservableCollection(Of TestObject))
                        If Not arNumbers Is Nothing Then
                            For Each row As DataRow In dtRates.Rows
                                Try
                                    ' Rate rows arrive sorted by part number and billing method.
                                    ' Consecutive rows with the same part number, billing method,
                                    ' minimum charge and tax code form one group. A change in any
                                    ' of the four writes the previous group as a single delivery
                                    ' line before the current row is added up.
                                    If strProdCodeFirst <> CStr(row.Item("strPartNumber")) Or intBillingMethod <> CInt(row.Item("intBillingMethod")) Or decLineMinCharge <> CDec(row.Item("decMinCharge")) Or strProdCodeFiveChar <> CStr(row.Item("strTaxCode")) Then
                                        ' An empty part code means this is the first rate row and
                                        ' there is no earlier group to write.
                                        If strProdCodeFirst <> "" Then
                                            ' Per-pallet groups are dropped entirely, minimum
                                            ' charge included, when the document has no pallet or
                                            ' carton quantity.
                                            If Not (mEnums.PL_DeliveryCostBillingMethod.PerPallet = intBillingMethod And decPiecesQuantityInNumbers = 0) Then 'We don't want to calculate delivery cost if this is a pallet delivery and no pallets are included in the shipment

                                                ValidateGridAddNewIfNeeded(False, False)
                                                Dim ind As Integer = arNumbers.Count - 1
                                                tableView1.FocusedRowHandle = ind
                                                dgDocItems.SetCellValue(ind, "strNumbers", strProdCodeFirst)
                                                dgDocItems.SetCellValue(ind, "strQty", CDec(1))
                                                ValidateGridAddNewIfNeeded(False, False)
                                                FlxAfterEdit(1, ind, strProdCodeFirst, False, False, False, False, False, False)
                                                ' The price is the group total or the minimum
                                                ' charge, whichever is larger. Example: weight 150
                                                ' matches only the 101 to 200 band at 4 per unit,
                                                ' giving 600; with a minimum charge of 700 the line
                                                ' is priced 700.
                                                dgDocItems.SetCellValue(ind, "strPrice", IIf(decDiscountVolLine > decLineMinCharge, decDiscountVolLine, decLineMinCharge))
                                                dgDocItems.SetCellValue(ind, "strTaxCodes", strProdCodeFiveChar)
                                                dgDocItems.SetCellValue(ind, "bitDelCost", True)
                                                dgDocItems.SetCellValue(ind, "intBillingMethod", intBillingMethod)
                                                FlxAfterEdit(4, ind, "", False, False, False, False, False, False)
                                                For intInvs = arNumbers.Count - 1 To 1 Step -1
                                                    If Len(dgDocItems.GetCellValue(intInvs, dgDocItems.Columns("strNumbers"))) = 0 Then

                                                        tableView1.DeleteRow(intInvs)

                                                    End If
                                                Next
                                                dgDocItems.SetCellValue(ind, "bitVisible", False) 'to say that this is a line not to be shown on screen
                                            End If
                                        End If
                                        ' The total is reset only when the group changes, so every
                                        ' matching band in a group adds to the same total. A value
                                        ' on a shared boundary, such as 100 with bands 0 to 100
                                        ' and 100 to 200, is charged by both bands.
                                        decDiscountVolLine = 0
                                    End If
                                    strProdCodeFirst = CStr(row.Item("strPartNumber"))
                                    strDelMethodDesc = CStr(row.Item("strDesc")) 'Description (Delivery method)
                                    strProdCodeFiveChar = CStr(row.Item("strTaxCode"))
                                    decLineMinCharge = CDec(row.Item("decMinCharge")) 'Minimum charge of the rate
                                    decFrom = CDec(row.Item("decFrom")) 'FROM from rates table
                                    decTo = CDec(row.Item("decTo")) 'TO from rates table
                                    intBillingMethod = CInt(row.Item("intBillingMethod")) 'billing method - per unit weight or volume
                                    intRAteType = CInt(row.Item("intDeliveryRateType"))
                                    decAmountDiscount = CDec(row.Item("decAmount")) 'Delivery rate
                                    Select Case intBillingMethod
                                        ' Fixed amounts are added for every row of the group, with
                                        ' no range check and no rate type check.
                                        Case 1 'Fixed Amount
                                            decDiscountVolLine = decDiscountVolLine + decAmountDiscount
                                        Case 2 'Weight
                                            If nudWeightCL.Value >= decFrom And nudWeightCL.Value <= decTo Then
                                                ' Only rate type 2 (fixed) and 3 (per unit) add
                                                ' anything. Any other rate type leaves the total
                                                ' unchanged even when the value is in range.
                                                If intRAteType = 2 Then 'fixed amount
                                                    decDiscountVolLine = decDiscountVolLine + decAmountDiscount 'discount amount according to range
                                                ElseIf intRAteType = 3 Then 'per unit
                                                    decDiscountVolLine = decDiscountVolLine + (decAmountDiscount * nudWeightCL.Value) 'discount amount according to range
                                                End If
                                            End If
                                        Case 3 ' volumetric
                                            If nudVolumetricCL.Value >= decFrom And nudVolumetricCL.Value <= decTo Then
                                                If intRAteType = 2 Then 'fixed amount
                                                    decDiscountVolLine = decDiscountVolLine + decAmountDiscount 'discount amount according to range
                                                ElseIf intRAteType = 3 Then
                                                    decDiscountVolLine = decDiscountVolLine + (decAmountDiscount * nudVolumetricCL.Value) 'discount amount according to range
                                                End If
                                            End If
                                        Case 4 ' LargerWxV
                                            ' Equal volume and weight is treated as volume.
                                            If nudVolumetricCL.Value >= nudWeightCL.Value Then 'if volume > weight then pick volume and find if in range
                                                If nudVolumetricCL.Value >= decFrom And nudVolumetricCL.Value <= decTo Then
                                                    If intRAteType = 2 Then 'fixed amount
                                                        decDiscountVolLine = decDiscountVolLine + decAmountDiscount 'discount amount according to range
                                                    ElseIf intRAteType = 3 Then
                                                        decDiscountVolLine = decDiscountVolLine + (decAmountDiscount * nudVolumetricCL.Value) 'discount amount according to range
                                                    End If
                                                End If
                                            Else ' volume is smaller than weight thus weight is pick
                                                If nudWeightCL.Value >= decFrom And nudWeightCL.Value <= decTo Then
                                                    If intRAteType = 2 Then 'fixed amount
                                                        decDiscountVolLine = decDiscountVolLine + decAmountDiscount 'discount amount according to range
                                                    ElseIf intRAteType = 3 Then
                                                        decDiscountVolLine = decDiscountVolLine + (decAmountDiscount * nudWeightCL.Value) 'discount amount according to range
                                                    End If
                                                End If
                                            End If
                                        Case 5 'Connected Lines i.e. Product Qty
                                            If decProductQty >= decFrom And decProductQty <= decTo Then
                                                If intRAteType = 2 Then 'fixed amount
                                                    decDiscountVolLine = decDiscountVolLine + decAmountDiscount 'discount amount according to range
                                                ElseIf intRAteType = 3 Then
                                                    decDiscountVolLine = decDiscountVolLine + (decAmountDiscount * decProductQty) 'discount amount according to range
                                                End If
                                            End If
                                        Case 6 'LV distance
                                            Try
                                                ' If the distance lookup failed, decLVDistance is 0
                                                ' and is matched against the bands as 0.
                                                If decLVDistance >= decFrom And decLVDistance <= decTo Then
                                                    If intRAteType = 2 Then 'fixed amount
                                                        decDiscountVolLine = decDiscountVolLine + decAmountDiscount 'discount amount according to range
                                                    ElseIf intRAteType = 3 Then
                                                        decDiscountVolLine = decDiscountVolLine + (decAmountDiscount * decLVDistance) 'discount amount according to range
                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        Case 7 'Pieces
                                            Try
                                                ' Zero pieces never match, not even a band starting
                                                ' at 0. The total stays 0, so a line that is still
                                                ' written is priced at the minimum charge.
                                                If decPiecesQuantityInNumbers <> 0 Then
                                                    If decPiecesQuantityInNumbers >= decFrom And decPiecesQuantityInNumbers <= decTo Then
                                                        If intRAteType = 2 Then 'fixed amount
                                                            decDiscountVolLine = decDiscountVolLine + decAmountDiscount 'discount amount according to range
                                                        ElseIf intRAteType = 3 Then
                                                            decDiscountVolLine = decDiscountVolLine + (decAmountDiscount * decPiecesQuantityInNumbers) 'discount amount according to range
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

                    End If
                    Try
                        ' Makes sure the reader is closed when it returned no rows and was never
                        ' loaded into dtRates.
                        drPalladium.Close()
                    Catch ex As Exception
                    End Try
                    ' The loop only writes a group when the next one starts, so the last group is
                    ' written here. It is skipped when no rate row was read.
                    If strProdCodeFirst <> "" Then
                        If Not (mEnums.PL_DeliveryCostBillingMethod.PerPallet = intBillingMethod And decPiecesQuantityInNumbers = 0) Then
                            ValidateGridAddNewIfNeeded(False, False)
                            Dim arNumbers As Collections.ObjectModel.ObservableCollection(Of TestObject) = DirectCast(dgDocItems.ItemsSource, Collections.ObjectModel.ObservableCollection(Of TestObject))
                            If Not arNumbers Is Nothing Then
                                Dim ind As Integer = arNumbers.Count - 1
                                tableView1.FocusedRowHandle = ind
                                dgDocItems.SetCellValue(ind, "strNumbers", strProdCodeFirst)
                                dgDocItems.SetCellValue(ind, "strQty", CDec(1))
                                ValidateGridAddNewIfNeeded(False, False)
                                FlxAfterEdit(1, ind, strProdCodeFirst, False, False, False, False, False, False)
                                dgDocItems.SetCellValue(ind, "strPrice", IIf(decDiscountVolLine > decLineMinCharge, decDiscountVolLine, decLineMinCharge))
                                dgDocItems.SetCellValue(ind, "strTaxCodes", strProdCodeFiveChar)
                                dgDocItems.SetCellValue(ind, "bitDelCost", True)
                                dgDocItems.SetCellValue(ind, "intBillingMethod", intBillingMethod)

                                FlxAfterEdit(4, ind, "", False, False, False, False, False, False)
                                For intInvs = arNumbers.Count - 1 To 1 Step -1
                                    If Len(dgDocItems.GetCellValue(intInvs, dgDocItems.Columns("strNumbers"))) = 0 Then

                                        tableView1.DeleteRow(intInvs)

                                    End If
                                Next
                                dgDocItems.SetCellValue(ind, "bitVisible", False) 'to say that this is a line not to be shown on screen
                            End If
                        End If

                    End If
                Catch ex As Exception
                    ' On any error the connection and reader are closed. Delivery lines already
                    ' added to the grid stay there.
                    System.Windows.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
                    Try

                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()

                        End If

                    Catch

                    End Try
                    Try
                        ' drPalladium is Nothing when the error came before the reader was opened;
                        ' the resulting error is ignored here.
                        If drPalladium.IsClosed = False Then
                            drPalladium.Close()

                        End If
                    Catch

                    End Try
                End Try
            End If
            blnDiscountLine = False
        End If
    End Sub
    Private Sub mnuFileFormsSetup_Click(sender As Object, e As RoutedEventArgs) Handles mnuFileFormsSetup.Click
        Dim winSecurity As New Global.Palladium.Views.ControlPanel.FormsSetup
        ' Forms setup is shown modally only if IsWindowClosed is False right after it is
        ' constructed.
        If winSecurity.IsWindowClosed = False Then winSecurity.ShowDialog()
    End Sub

    ''' <summary>
    ''' Moves to the nearest contract document with a lower number that the current user may see,
    ''' and shows it with editing locked.
    ''' </summary>
    Private Sub mnuNavPreviousNumber_Click(sender As Object, e As RoutedEventArgs) Handles mnuNavPreviousNumber.Click, btnPrev.Click
        Dim strOrderNumberSQ As String
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' The current number is passed as text; MAX returns the highest document number below
            ' it.
            Dim cmdCheckOrderNumber As New SqlCommand("SELECT MAX(strContDocID) FROM tblContractBill INNER JOIN tblCustomers ON tblContractBill.strCustName = tblCustomers.strCustName WHERE strContDocID < @SQDocNumber", cn)
            If MainForm.blnBPToolsMode = False Then
                ' Outside BP tools mode, only customers whose category has no security rows, or
                ' has a row for the current user, are considered.
                cmdCheckOrderNumber.CommandText &= " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                cmdCheckOrderNumber.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If
            cmdCheckOrderNumber.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            ' With no earlier document MAX returns NULL, and "No further documents found." is
            ' shown. This happens before ClearForm, so the open document stays on screen.
            Dim objOrderNumber As Object = cmdCheckOrderNumber.ExecuteScalar
            If objOrderNumber Is Nothing OrElse IsDBNull(objOrderNumber) Then
                System.Windows.MessageBox.Show("No further documents found.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            strOrderNumberSQ = CStr(objOrderNumber)

            ' If ClearForm returns False, navigation stops here and no document is loaded.
            If Not ClearForm(False, True) Then Exit Sub 'Clear the form without asking customer if wants to save the data

            ' A loaded document is shown with Record disabled, Adjust enabled and the contract
            ' fields locked.
            btnRecord.IsEnabled = False
            mnuFileRecord.IsEnabled = False '17 02 2011
            btnAdjust.IsEnabled = True
            chkBitInactive.IsEnabled = False
            dtpCreateDate.IsEnabled = False
            cboContratType.IsEnabled = False
            dtpBillingSheduleDate.IsEnabled = False
            dtpBillingEndDate.IsEnabled = False
            dtpNextBillingDate.IsEnabled = False
            chkIncrease.IsEnabled = False
            txtContractPrice.IsEnabled = False
            dtpIncreaseStartDate.IsEnabled = False
            dtpSetUpDate.IsEnabled = False
            cboPayment.IsEnabled = False
            cmdFindCustomers.IsEnabled = False

            LoadInv(strOrderNumberSQ) 'load invoice with strOrderNUmberSQ
            txtShipTo.Focus()
            txtShipTo.SelectAll()
            tableView1.FocusedRowHandle = 0 'to avoid unwanted actions, such as changing customer name etc
            SetWarehouseDetailsWhenOnlyOneRow()
        Catch ex As Exception
            ' Any other failure, such as a connection error, is shown with its own details.
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                ' The connection is closed whether or not navigation succeeded.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
