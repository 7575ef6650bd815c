' Computes and edits delivery charges for a sales transaction, and controls deletion and editing
' of sales-grid rows. The delivery-cost button reads pallet flags, line values and customer
' distance through the shared connection `cn`, then groups delivery rate bands into one charge per
' service. It shows those charges in a dialog and writes the accepted rows back into
' `dtDeliveryCosts` before totals are recalculated. The row-delete handlers drop bin entries and
' record the deleted row index, then re-run grid validation, pricing, totals, upsell and
' renumbering in a fixed order. The edit handlers delegate after-edit work, enable spell checking
' on descriptions, and cancel edits according to customer selection, conversion and adjustment
' flags, and user permissions.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Branch
Imports NorreLio.Palladium.Common.Communication
Imports NorreLio.Palladium.Common.Enumerators
Imports NorreLio.Palladium.Common.Events
Imports NorreLio.Palladium.Common.Payment
Imports NorreLio.Palladium.Common.Sales
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.DataAccess.Repository
Imports Palladium.DAL


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Public Variables"

#End Region

#Region "Declarations"

    ''' <summary>
    ''' Set to Keys.Tab every time a sales-grid cell edit completes.
    ''' </summary>
    Private _lastKeys As Keys

    ''' <summary>
    ''' A value of 0 locks the part number and purchase order columns during DA conversion or
    ''' adjustment. It also locks purchase order and unit price on existing rows of an adjusted
    ''' invoice.
    ''' </summary>
    Private intDAAccrualType As Integer

#End Region

#Region "Form Events"

#Region "Buttons"

    Private Sub btnDeliveryCost_Click(sender As Object, e As EventArgs) Handles btnDeliveryCost.Click
        ' The test reads as (A Or B) And C And D. It leaves without showing anything only when the
        ' form is read-only, the delivery method combo is disabled and the delivery cost is zero.
        ' A read-only form with a non-zero cost still opens the dialog for viewing.
        If (blnConvertingDA Or btnRecord.Enabled = False) And cboDelMethods.Enabled = False And nudDeliveryCost.Value = 0 Then Exit Sub
        Dim decLowest As Decimal = 0
        Dim strPartNumber As String = ""
        Dim strDesc As String = ""
        Dim strTaxCode As String = ""
        Dim decMinimum As Decimal = 0
        Dim decFrom As Decimal = 0
        Dim decTo As Decimal = 0
        Dim decTotal As Decimal = 0
        Dim intBillingMethod As Integer = 0
        Dim intDeliveryRateType As Integer = 0
        Dim decDeliveryRate As Decimal = 0
        Dim blnInclude As Boolean = True
        Dim dt As New DataTable
        Dim decGPS As Decimal = 0
        Dim decTotalLineDollars As Decimal = 0
        Dim decGetLineDollars As Decimal = 0
        Dim oFrm As New frmDeliveryCosts
        Try
            ' Removes every row below the header, working from the last row upward so that each
            ' removal leaves the indexes still to be visited unchanged.
            For intResetGrid As Integer = oFrm.flxDeliveryCosts.Rows.Count - 1 To 1 Step -1
                Try
                    oFrm.flxDeliveryCosts.Rows.Remove(intResetGrid)
                Catch : End Try
            Next
        Catch ex As Exception
        End Try
        ' Nothing happens when no delivery method is visible and selected: no dialog is shown and
        ' totals are not recalculated.
        If cboDelMethods.Visible And cboDelMethods.SelectedIndex > -1 Then
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Column 4 of every data row is added to decTotalLineDollars. Only rows whose part has
            ' bitPallet set are also added to decGetLineDollars. For example, lines worth 100
            ' (pallet) and 50 give 100 and 150. Rows that fail the lookup or conversion are
            ' skipped without error.
            For d As Integer = 1 To flxSales.Rows.Count - 1
                Try
                    Dim cmd As New SqlClient.SqlCommand("SELECT bitPallet FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn)
                    cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Rows(d).Item(1)))
                    Dim bln As Boolean = False
                    Try
                        bln = CBool(cmd.ExecuteScalar)
                    Catch : End Try
                    If bln Then
                        Try
                            decGetLineDollars += CDec(flxSales.Rows(d).Item(4))
                        Catch : End Try
                    End If
                Catch : End Try
                Try
                    decTotalLineDollars += CDec(flxSales.Rows(d).Item(4))
                Catch : End Try
            Next
            Try
                ' The distance for the selected delivery location comes from the first field of
                ' the selected combo item. decGPS stays 0 if the query fails or finds nothing.
                Dim cmd As New SqlClient.SqlCommand("SELECT decDistance FROM tblCustomerLoc WHERE strCustName = @SQstrCustName and strLocName = @SQstrLocName", cn)
                cmd.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
                cmd.Parameters.AddWithValue("@SQstrLocName", cboDelLocations.SelectedItem(0))
                decGPS = cmd.ExecuteScalar
            Catch ex As Exception
            End Try
            ' When charges were already saved for this transaction, those saved rows are shown
            ' unchanged and no rates are recalculated.
            If dtDeliveryCosts.Rows.Count > 0 Then
                For Each dr As DataRow In dtDeliveryCosts.Rows
                    Dim newrow As C1.Win.C1FlexGrid.Row = oFrm.flxDeliveryCosts.Rows.Add()
                    newrow.Item(0) = dr.Item("bitIncluded")
                    newrow.Item(1) = dr.Item("strPartNumber")
                    newrow.Item(2) = dr.Item("strPartDescription")
                    ' The stored integer billing method is shown as its enum name with underscores
                    ' turned into spaces. The save loop later reverses this text back into the
                    ' enum value.
                    newrow.Item(3) = System.Enum.GetName(GetType(mEnums.PL_DeliveryCostBillingMethod), CInt(dr.Item("intBillingMethod"))).Replace("_", " ") 'intBillingMethod
                    newrow.Item(4) = dr.Item("decDeliveryCost")
                    newrow.Item(5) = dr.Item("strTaxCode")
                Next
            Else
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' Rows come ordered by part number and then billing method, so the bands of
                    ' one charge arrive next to each other. The grouping loop below depends on
                    ' this order.
                    Dim cmd2 As New SqlClient.SqlCommand("SELECT tblDeliveryMethodRateBilling.intDeliveryMethodRateBilling, tblDeliveryMethodRatesServices.strPartNumber, tblInv.strDesc, tblDeliveryMethodRateBilling.intDelMethodRateService, tblDeliveryMethodRateBilling.decFrom, tblDeliveryMethodRateBilling.decTo, tblDeliveryMethodRateBilling.decAmount, tblDeliveryMethodRatesServices.strDelMethodCode, tblDeliveryMethodRatesServices.intBillingMethod, tblDeliveryMethodRatesServices.strTaxCode, tblDeliveryMethodRatesServices.decMinCharge, tblDeliveryMethodRatesServices.intDeliveryRateType FROM tblDeliveryMethodRateBilling INNER JOIN tblDeliveryMethodRatesServices ON tblDeliveryMethodRateBilling.intDelMethodRateService = tblDeliveryMethodRatesServices.intDelMethodRateService INNER JOIN tblInv ON tblDeliveryMethodRatesServices.strPartNumber = tblInv.strPartNumber WHERE        (tblDeliveryMethodRatesServices.strDelMethodCode = @SQstrDelMethodCode) ORDER BY tblDeliveryMethodRatesServices.strPartNumber, tblDeliveryMethodRatesServices.intBillingMethod", cn)

                    cmd2.Parameters.AddWithValue("@SQstrDelMethodCode", cboDelMethods.SelectedItem)
                    Dim dr2 As SqlClient.SqlDataReader = cmd2.ExecuteReader
                    If dr2.HasRows Then
                        dt.Load(dr2)
                        dr2.Close()
                        For Each drRow As DataRow In dt.Rows
                            ' Any conversion failure in a row, such as a null field, abandons only
                            ' that row and the loop moves on to the next one.
                            Try
                                ' Control break: when the part, billing method, minimum charge or
                                ' tax code changes, the group built so far becomes one dialog row
                                ' and the accumulator is reset.
                                If strPartNumber <> CStr(drRow("strPartNumber")) Or intBillingMethod <> CInt(drRow("intBillingMethod")) Or decMinimum <> CDec(drRow("decMinCharge")) Or strTaxCode <> CStr(drRow("strTaxCode")) Then
                                    ' On the first row no group has been built yet, so nothing is
                                    ' emitted.
                                    If strPartNumber <> "" Then
                                        Dim newrow As C1.Win.C1FlexGrid.Row = oFrm.flxDeliveryCosts.Rows.Add()
                                        newrow.Item(0) = True
                                        newrow.Item(1) = strPartNumber
                                        newrow.Item(2) = strDesc
                                        newrow.Item(3) = System.Enum.GetName(GetType(mEnums.PL_DeliveryCostBillingMethod), intBillingMethod).Replace("_", " ") 'intBillingMethod
                                        ' The charge is the larger of the accumulated amount and
                                        ' the minimum. For example, bands adding to 12.50 with a
                                        ' minimum of 20 give 20.
                                        newrow.Item(4) = IIf(decLowest > decMinimum, decLowest, decMinimum)
                                        newrow.Item(5) = strTaxCode
                                    End If
                                    decLowest = 0
                                End If
                                strPartNumber = drRow("strPartNumber")
                                strDesc = drRow("strDesc")
                                strTaxCode = drRow("strTaxCode")
                                decMinimum = drRow("decMinCharge")
                                decFrom = drRow("decFrom")
                                decTo = drRow("decTo")
                                intBillingMethod = drRow("intBillingMethod")
                                intDeliveryRateType = drRow("intDeliveryRateType")

                                decDeliveryRate = drRow("decAmount")
                                ' Except for per-delivery-method charges, a band counts only when
                                ' its measure lies within decFrom to decTo inclusive. A flat rate
                                ' adds the amount; a per-unit rate adds amount times measure. For
                                ' example, weight 30 in a 0–50 band at 0.5 per unit adds 15.
                                Select Case intBillingMethod
                                    ' Every band of a per-delivery-method charge is added, with no
                                    ' range test.
                                    Case mEnums.PL_DeliveryCostBillingMethod.not_charge_based__per_delivery_method
                                        decLowest += decDeliveryRate
                                    Case mEnums.PL_DeliveryCostBillingMethod.Base_on_Actual_Weight
                                        If nudWeightCL.Value >= decFrom And nudWeightCL.Value <= decTo Then
                                            If intDeliveryRateType = mEnums.PL_DeliveryRateType.flat_rate Then : decLowest += decDeliveryRate
                                            ElseIf intDeliveryRateType = mEnums.PL_DeliveryRateType.rate_per_unit Then : decLowest += decDeliveryRate * nudWeightCL.Value
                                            End If
                                        End If
                                    Case mEnums.PL_DeliveryCostBillingMethod.Base_on_Volumetric_Weight
                                        If nudVolumetricCL.Value >= decFrom And nudVolumetricCL.Value <= decTo Then
                                            If intDeliveryRateType = mEnums.PL_DeliveryRateType.flat_rate Then : decLowest += decDeliveryRate
                                            ElseIf intDeliveryRateType = mEnums.PL_DeliveryRateType.rate_per_unit Then : decLowest += decDeliveryRate * nudVolumetricCL.Value
                                            End If
                                        End If
                                    ' Volumetric weight is used when it is greater than or equal
                                    ' to actual weight, so a tie uses volumetric.
                                    Case mEnums.PL_DeliveryCostBillingMethod.Base_on_largest_of_Actual_Weight_or_Volumetric_Weight 'Weight or Volumetric, whichever is bigger
                                        If nudVolumetricCL.Value >= nudWeightCL.Value Then
                                            If nudVolumetricCL.Value >= decFrom And nudVolumetricCL.Value <= decTo Then
                                                If intDeliveryRateType = mEnums.PL_DeliveryRateType.flat_rate Then : decLowest += decDeliveryRate
                                                ElseIf intDeliveryRateType = mEnums.PL_DeliveryRateType.rate_per_unit Then : decLowest += decDeliveryRate * nudVolumetricCL.Value
                                                End If
                                            End If
                                        Else
                                            If nudWeightCL.Value >= decFrom And nudWeightCL.Value <= decTo Then
                                                If intDeliveryRateType = mEnums.PL_DeliveryRateType.flat_rate Then : decLowest += decDeliveryRate
                                                ElseIf intDeliveryRateType = mEnums.PL_DeliveryRateType.rate_per_unit Then : decLowest += decDeliveryRate * nudWeightCL.Value
                                                End If
                                            End If
                                        End If
                                    ' The measure here is the total of column 4 across all sales
                                    ' rows, including non-pallet lines.
                                    Case mEnums.PL_DeliveryCostBillingMethod.Base_on_Line_Dollar_Value
                                        If decTotalLineDollars >= decFrom And decTotalLineDollars <= decTo Then
                                            If intDeliveryRateType = mEnums.PL_DeliveryRateType.flat_rate Then : decLowest += decDeliveryRate
                                            ElseIf intDeliveryRateType = mEnums.PL_DeliveryRateType.rate_per_unit Then : decLowest += decDeliveryRate * decTotalLineDollars
                                            End If
                                        End If
                                    Case mEnums.PL_DeliveryCostBillingMethod.Base_on_Total_GPS_Distance
                                        Try
                                            If decGPS >= decFrom And decGPS <= decTo Then
                                                If intDeliveryRateType = mEnums.PL_DeliveryRateType.flat_rate Then : decLowest += decDeliveryRate
                                                ElseIf intDeliveryRateType = mEnums.PL_DeliveryRateType.rate_per_unit Then : decLowest += decDeliveryRate * decGPS
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    ' The measure is the column 4 total of pallet lines only. When
                                    ' no pallet lines exist, this value is zero and the charge
                                    ' gets nothing from its bands.
                                    Case mEnums.PL_DeliveryCostBillingMethod.Base_on_Selected_Product_Line_Dollar_Value
                                        Try
                                            If decGetLineDollars <> 0 Then
                                                If decGetLineDollars >= decFrom And decGetLineDollars <= decTo Then
                                                    If intDeliveryRateType = mEnums.PL_DeliveryRateType.flat_rate Then : decLowest += decDeliveryRate
                                                    ElseIf intDeliveryRateType = mEnums.PL_DeliveryRateType.rate_per_unit Then : decLowest += decDeliveryRate * decGetLineDollars
                                                    End If
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try
                                End Select
                            Catch : End Try
                        Next
                    Else
                        dr2.Close()
                    End If
                    ' The loop only emits a group when the key changes, so the final group is
                    ' written here after the loop ends.
                    If strPartNumber <> "" Then
                        Dim newrow As C1.Win.C1FlexGrid.Row = oFrm.flxDeliveryCosts.Rows.Add()
                        newrow.Item(0) = True
                        newrow.Item(1) = strPartNumber
                        newrow.Item(2) = strDesc
                        newrow.Item(3) = System.Enum.GetName(GetType(mEnums.PL_DeliveryCostBillingMethod), intBillingMethod).Replace("_", " ") 'intBillingMethod
                        newrow.Item(4) = IIf(decLowest > decMinimum, decLowest, decMinimum)
                        newrow.Item(5) = strTaxCode
                    End If
                Catch ex As Exception
                    ' On failure the connection is closed. Rows already added to the dialog stay
                    ' and are still shown.
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch : End Try
                End Try
            End If
            Try
                ' The connection is closed before the modal dialog opens, so it is not held open
                ' while the user works.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
            Try
                ' The dialog can be viewed but not edited or accepted when the transaction cannot
                ' be recorded.
                oFrm.btnOK.Enabled = btnRecord.Enabled
                oFrm.flxDeliveryCosts.Enabled = btnRecord.Enabled
                If oFrm.ShowDialog = DialogResult.OK Then
                    ' The saved charges are replaced only when the dialog returns OK. Cancelling
                    ' keeps the previous list.
                    dtDeliveryCosts.Rows.Clear()
                    For i As Integer = 1 To oFrm.flxDeliveryCosts.Rows.Count
                        Try
                            ' Copying stops at the first grid row without a part number.
                            If IsNothing(oFrm.flxDeliveryCosts.Rows(i).Item(1)) Then Exit For
                            Dim dr As DataRow = dtDeliveryCosts.Rows.Add()
                            dr.Item(0) = oFrm.flxDeliveryCosts.Rows(i).Item(0)
                            dr.Item(1) = oFrm.flxDeliveryCosts.Rows(i).Item(1)
                            dr.Item(2) = oFrm.flxDeliveryCosts.Rows(i).Item(2)
                            ' Table columns are ordered differently from the grid: cost and tax
                            ' code move from grid columns 4 and 5 into table columns 3 and 4. The
                            ' display code above reads the table by column name instead.
                            dr.Item(3) = oFrm.flxDeliveryCosts.Rows(i).Item(4)
                            dr.Item(4) = oFrm.flxDeliveryCosts.Rows(i).Item(5)
                            ' The displayed billing method text has its spaces turned back into
                            ' underscores and is parsed back into the enum value.
                            dr.Item(5) = CUInt(System.Enum.Parse(GetType(mEnums.PL_DeliveryCostBillingMethod), oFrm.flxDeliveryCosts.Rows(i).Item(3).ToString.Replace(" ", "_")))

                            If CBool(oFrm.flxDeliveryCosts.Rows(i).Item(0)) Then
                                decTotal += oFrm.flxDeliveryCosts.Rows(i).Item(4)
                            End If
                        Catch : End Try
                    Next
                End If
            Catch ex As Exception

            End Try
            ' Totals are recalculated after the dialog closes, whether it was accepted or
            ' cancelled.
            CalcTotals(False)
        End If
    End Sub

#End Region

#Region "Grid"

#Region "Delete Row"

    ''' <summary>
    ''' Deletion is cancelled when AllowSerialLotRowChange rejects the row. Otherwise the row index
    ''' is kept for the after-delete handler.
    ''' </summary>
    Private Sub flxSales_BeforeDeleteRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.BeforeDeleteRow
        If AllowSerialLotRowChange(e.Row) = False Then
            e.Cancel = True
        Else
            BackOrderRequest(e.Row, True) '*** 2011.004.12 ***
            intDeletingRowNo = e.Row
            ' Bin entries are tied to grid row numbers. Those of the deleted row are dropped
            ' before the remaining rows are renumbered. BOM entries match on their main (kit) row.
            listInvBinExt.RemoveAll(Function(ix) ix.intRowId = e.Row)
            listInvBinExtRowId.RemoveAll(Function(ix) ix.intRowId = e.Row)
            listInvBinExtRowIdBOM.RemoveAll(Function(ix) ix.intMainRowId = e.Row)
        End If
    End Sub

    ''' <summary>
    ''' Holds the index of the row being deleted, from BeforeDeleteRow until AfterDeleteRow uses it
    ''' for renumbering.
    ''' </summary>
    Public intDeletingRowNo As Integer
    ''' <summary>
    ''' Steps run in order after a deletion: grid validation, selecting the first data cell,
    ''' contract repricing and totals. Then upsell may be refreshed, and finally remaining rows are
    ''' renumbered relative to the deleted index.
    ''' </summary>
    Private Sub flxSales_AfterDeleteRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.AfterDeleteRow
        ValidateGridAddNewIfNeeded(False, False, False, False)
        flxSales.Select(1, 1, True)
        CalcContractPricing(False)
        CalcTotals(False)
#Region "Fetch Upsell Details"
        ' Upsell is skipped when copying without upsell, for credit notes and credit requests, and
        ' for invoices whose total is negative.
        If Not (blnCopyNoUpsell Or TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Or (TransactionType = SalesType.Invoice And nudTotal.Value < 0)) Then
            'checked whether upsell items need to be displayed.
            FetchUpsellItems("", True, 0)
        End If
#End Region
        ' Bin entries of the deleted row were already removed before deletion, so only the rows
        ' that remain are renumbered here.
        CorrectRowNumberForAddDeleteRow(intDeletingRowNo, False)
    End Sub

#End Region

#Region "Edit"

    Private Sub flxSales_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.AfterEdit

        ' All after-edit work is delegated with the edited cell's column and row, every flag
        ' argument False, and 1D.
        FlxAfterEdit(e.Col, e.Row, False, False, False, False, False, False, False, False, 1D, False, False, False)

        ' Records Tab as the last key after every completed edit.
        _lastKeys = Keys.Tab
    End Sub

    Private Sub flxSales_StartEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.StartEdit
        ' Spell checking applies only to the description column, and only when the dictionary mode
        ' is not Disabled and the active editor is a text box.
        If e.Col <> SalesColumnNo.Product_Description Then Exit Sub
        Try
            If PL_CurrentSpellCheckDictionary = mEnums.PL_SpellCheckMode.Disabled Then Exit Sub

            Dim x As TextBoxBase = TryCast(flxSales.Editor, TextBoxBase)

            If x IsNot Nothing Then
                C1SpellChecker1.SetSpellChecking(x, True)
            End If
        Catch ex As Exception
            ' On error, editing is ended before the error dialog is shown, so no half-configured
            ' editor is left open.
            flxSales.FinishEditing()
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Each check below cancels the edit and stops. The order matters because an early Exit Sub
    ''' skips every later check.
    ''' </summary>
    Private Sub flxSales_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.BeforeEdit
        'Checks whether a customer is selected before allowing a product to be selected.
        If Len(txtCustNumber.Text) = 0 Then
            e.Cancel = True
            Exit Sub
        End If
        ' The header row skips all remaining checks, so it is not cancelled here.
        If e.Row = 0 Then Exit Sub
        If e.Col = SalesColumnNo.Part_Number Or e.Col = SalesColumnNo.Purchase_Order_Number Then
            ' Rows that already have a value in column 0 keep their part number and purchase order
            ' fixed during any conversion.
            If Len(CStr(flxSales(e.Row, 0))) > 0 Then
                If blnSoToInvoice = True Or blnQuoteToSo = True Or blnQuoteToInvoice = True Or blnConvertingDA = True Or blnConvertingReq = True Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            ' With accrual type 0, these columns are locked during DA conversion or adjustment
            ' even for new rows.
            If intDAAccrualType = 0 Then
                If blnConvertingDA = True Or blnAdjustingDA = True Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        Else
            ' Other columns stay locked until column 1 of the row has a value.
            If Len(CStr(flxSales(e.Row, 1))) = 0 And Not e.Col = SalesColumnNo.Part_Number Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Purchase order and unit price on existing invoice rows are locked during invoice
        ' adjustment when accrual type is 0. Unit price is also locked during request conversion.
        If e.Col = SalesColumnNo.Purchase_Order_Number Or e.Col = SalesColumnNo.Unit_Price Then
            If Len(CStr(flxSales(e.Row, 0))) > 0 Then
                If TransactionType = SalesType.Invoice Then
                    If intDAAccrualType = 0 Then
                        If blnAdjustingInv = True Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                End If
            End If

            If e.Col = SalesColumnNo.Unit_Price Then
                If Len(CStr(flxSales(e.Row, 0))) > 0 Then
                    If blnConvertingReq = True Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' A non-admin may edit unit cost only on free-hand rows or with permission to change the
        ' selling price.
        If PL_oCurrentUser.IsAdmin = False Then
            If e.Col = SalesColumnNo.Unit_Cost Then
                'Checks if unit cost row is free-hand. If it's not free-hand then check if current user can change the inventory value.
                If Not CBool(flxSales(e.Row, SalesColumnNo.Free_Hand)) Then
                    If Not PL_oCurrentUser.InvCanChangeSellingPrice Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' Editing is cancelled when ARBlockDescriptions is False, so the column is editable only
        ' when the flag is True. The units and discount checks work the same way.
        If e.Col = SalesColumnNo.Product_Description And PL_oCurrentUser.ARBlockDescriptions = False Then
            e.Cancel = True
            Exit Sub
        End If
        If e.Col = SalesColumnNo.Qty And PL_oCurrentUser.ARBlockUnits = False Then
            e.Cancel = True
            Exit Sub
        End If
        If e.Col = SalesColumnNo.Discount_Percent And PL_oCurrentUser.ARBlockDiscounts = False Then
            e.Cancel = True
            Exit Sub
        End If
        ' Tax code editing needs ARBlockTax set to True and tax codes set up.
        If e.Col = SalesColumnNo.Tax_Code Then
            If PL_oCurrentUser.ARBlockTax = False Then
                e.Cancel = True
                Exit Sub
            ElseIf oTaxCodes.TaxNotSetup Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        If e.Col = SalesColumnNo.Tax_Rate Then
            If PL_oCurrentUser.ARBlockTax = False Then
                e.Cancel = True
                Exit Sub
            ElseIf oTaxCodes.TaxNotSetup Or Len(CStr(flxSales(e.Row, SalesColumnNo.Tax_Code))) = 0 Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        If e.Col = SalesColumnNo.Sales_Person Then
            ' The Or means both approval and admin rights are needed. Without both, existing rows'
            ' salesperson is locked in any adjustment, conversion or multiple-document mode.
            If (PL_oCurrentUser.ARSalesPersonChangeApproval = False Or PL_oCurrentUser.IsAdmin = False) And _
              (blnAdjustingInv = True Or blnAdjusting = True Or blnQuoteToSo = True Or blnQuoteToInvoice = True Or blnSoToInvoice = True Or blnConvertingDA = True Or blnMultipleSOSQ = True Or _
              blnMultipleDA = True Or blnSalesFreehandQuotes = True) Then
                If Len(CStr(flxSales(e.Row, 0))) > 0 Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        ' Warehouse editing needs bin use allowed and a Stock item. On existing rows it is blocked
        ' only during request conversion.
        If e.Col = SalesColumnNo.Warehouse Then
            If PL_BinAllow = False Then
                e.Cancel = True
                Exit Sub
            ElseIf CInt(flxSales(e.Row, SalesColumnNo.Prod_Job_Service)) <> mEnums.PL_InvItemType.Stock Then
                e.Cancel = True
                Exit Sub
            ElseIf Len(CStr(flxSales(e.Row, 0))) > 0 Then
                If blnConvertingReq = True Then
                    e.Cancel = True
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub
#End Region

#End Region

#End Region

End Class
End Namespace
