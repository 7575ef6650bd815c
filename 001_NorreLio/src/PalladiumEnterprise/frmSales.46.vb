' Works out the delivery charge and its tax for a sales document, and recalculates when the
' delivery method changes. CalcDeliveryCost first totals quantities from the sales grid (all
' items, and pallet items separately) and looks up the distance to the delivery location. It then
' either prices the delivery rows already held in dtDeliveryCosts or, when that table is empty,
' prices the selected method from the rate tables. Each resulting charge line goes through
' clTaxLine to get its subtotal and tax. Changing the method may clear dtDeliveryCosts so that the
' rate tables are used, and then calls CalcTotals. The form-level connection cn is opened and
' closed inside the calculation.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    'Other variables

#Region "Delivery Totals"
    ''' <summary>
    ''' Returns both totals through the ByRef arguments. They are zeroed first, so they stay 0 when
    ''' no delivery method is visible and selected, or when the recalculation is skipped.
    ''' </summary>
    Sub CalcDeliveryCost(ByRef decDeliveryCostTotal As Decimal, ByRef decDeliveryVATTotal As Decimal)
        'This will give the delivery charge for the quote

        decDeliveryCostTotal = 0
        decDeliveryVATTotal = 0

        Dim decDeliveryCost As Decimal = 0
        Dim strPartNumber As String = ""
        Dim strTaxCode As String = ""
        Dim decMinCharge As Decimal = 0
        Dim decFrom As Decimal = 0
        Dim decTo As Decimal = 0
        Dim intBillingMethod As Integer = 0
        Dim decUnitCost As Decimal = 0
        Dim dtTemp As New DataTable
        Dim intDeliveryRateType As Integer = 0
        Dim decDistance As Decimal = 0


        ' Nothing is priced unless the method combo is shown and has a selection, so callers get
        ' zero totals in that case.
        If cboDelMethods.Visible = True And cboDelMethods.SelectedIndex > -1 Then
            'Work out the total number of items on the invoice
            'Needs to see if there are more than one PC
            Dim decPalletBD As Decimal = 0
            Dim decBoxes As Decimal = 0
            Dim bitPallet As Boolean = False

            ' One open connection is reused for every query below and closed at the end of
            ' whichever branch runs.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Row 0 is skipped. Column 1 holds the part number and column 4 the quantity that is
            ' summed.
            For j = 1 To flxSales.Rows.Count - 1
                'Work out here if the item is a pallet so all packs count
                Try
                    Dim cmdGPX2 As New SqlCommand("SELECT bitPallet FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn)
                    cmdGPX2.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Rows(j)(1)))
                    ' Reset on every row so that a failed lookup cannot inherit a True flag from
                    ' the previous row.
                    bitPallet = False
                    Try
                        ' If the lookup fails or returns an unconvertible value, the exception is
                        ' swallowed and the item counts as not a pallet.
                        bitPallet = CBool(cmdGPX2.ExecuteScalar)
                    Catch
                    End Try

                    If bitPallet = True Then
                        'How many pallets are there
                        Try
                            ' Pallet quantities feed decPalletBD, which drives billing method 7
                            ' and the rule that zeroes method 7 charges when no pallets are
                            ' present.
                            decPalletBD = decPalletBD + CDec(flxSales.Rows(j)(4))
                        Catch
                        End Try
                    End If
                Catch
                End Try

                Try
                    ' Every row adds to decBoxes whatever its pallet flag; a non-numeric quantity
                    ' cell is skipped rather than failing the whole total.
                    decBoxes = decBoxes + CDec(flxSales.Rows(j)(4))
                Catch
                End Try
            Next

            'Lookup the distance from the customer table
            Try
                Dim cmdGOUS10 As New SqlCommand("SELECT decDistance FROM tblCustomerLoc WHERE strCustName = @SQstrCustName and strLocName = @SQstrLocName", cn)
                cmdGOUS10.Parameters.AddWithValue("@SQstrCustName", CStr(txtCustNumber.Text))
                ' Uses the first field of the selected location item as the location name.
                cmdGOUS10.Parameters.AddWithValue("@SQstrLocName", cboDelLocations.SelectedItem(0))
                ' Any failure here, such as no location being selected or no matching row, leaves
                ' decDistance at 0. Distance bands that start above 0 then never match.
                decDistance = CDec(cmdGOUS10.ExecuteScalar)
            Catch ex As Exception
            End Try

            ' Stored delivery rows take priority over the rate tables; the rate tables are only
            ' read when this table is empty.
            If dtDeliveryCosts.Rows.Count > 0 Then

                If cn.State <> ConnectionState.Open Then cn.Open()

                For Each drDel As DataRow In dtDeliveryCosts.Rows
                    Try
                        ' Stored row layout used here: column 0 is an include flag, 1 the part
                        ' number, 3 the amount, 4 the tax code and 5 the billing method.
                        If CBool(drDel(0)) = True Then
                            'Get the exemptions for the item
                            Dim oInventoryExemptions As New clTaxExemptions
                            Dim cmdGPX10 As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                            cmdGPX10.Parameters.AddWithValue("@SQPart", CStr(drDel(1)))
                            Using DRDB As SqlDataReader = cmdGPX10.ExecuteReader
                                While DRDB.Read = True
                                    ' Collects the part's exemption names so that clTaxLine can
                                    ' combine them with the customer's exemptions when it works
                                    ' out the tax.
                                    oInventoryExemptions.Add(CStr(DRDB.Item(0)))
                                End While
                                DRDB.Close()
                            End Using

                            Dim oInputLine As New clTaxLine(oTaxCodes, oCustomerExemptions, oInventoryExemptions)
                            oInputLine.InputTaxCode = CStr(drDel(4))
                            ' A billing method 7 (pallet) charge is dropped to zero when the grid
                            ' holds no pallet items.
                            If CInt(drDel(5)) = 7 And decPalletBD = 0 Then
                                oInputLine.InputLineAmount = 0D
                            Else
                                oInputLine.InputLineAmount = CDec(drDel(3))
                            End If

                            ' An error on one stored row only skips that row's contribution; the
                            ' rows before and after it still add to the totals.
                            decDeliveryCostTotal = decDeliveryCostTotal + oInputLine.ReturnSubTotal
                            decDeliveryVATTotal = decDeliveryVATTotal + oInputLine.ReturnTotalTax
                        End If

                    Catch ex As Exception
                    End Try
                Next
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Else
                ' And binds tighter than Or, so this reads as (converting with the combo disabled)
                ' or (freehand quote loading with a selection). In either case nothing is
                ' recalculated and the totals stay 0.
                If blnConvertingDA = True And cboDelMethods.Enabled = False Or blnSalesFreehandQuotes = True And blnLoadingOrConverting = True And cboDelMethods.SelectedIndex > -1 Then
                Else
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        'Work out the costs

                        'Run the tables together
                        Dim cmdGOUS1 As New SqlCommand("SELECT tblDeliveryMethodRateBilling.intDeliveryMethodRateBilling, tblDeliveryMethodRatesServices.strPartNumber, tblDeliveryMethodRateBilling.intDelMethodRateService, tblDeliveryMethodRateBilling.decFrom, tblDeliveryMethodRateBilling.decTo, tblDeliveryMethodRateBilling.decAmount, tblDeliveryMethodRatesServices.strDelMethodCode, tblDeliveryMethodRatesServices.intBillingMethod, tblDeliveryMethodRatesServices.strTaxCode, tblDeliveryMethodRatesServices.decMinCharge, tblDeliveryMethodRatesServices.intDeliveryRateType, tblTaxCodeExt.decRate, tblTaxCodeExt.bitIncluded " +
                                                           "FROM tblDeliveryMethodRateBilling INNER JOIN tblDeliveryMethodRatesServices ON tblDeliveryMethodRateBilling.intDelMethodRateService = tblDeliveryMethodRatesServices.intDelMethodRateService INNER JOIN tblTaxCodeExt ON tblDeliveryMethodRatesServices.strTaxCode = tblTaxCodeExt.strTaxCode " +
                                                           "WHERE (tblDeliveryMethodRatesServices.strDelMethodCode = @SQstrDelMethodCode) " +
                                                           "ORDER BY tblDeliveryMethodRatesServices.strPartNumber", cn)
                        ' The selected combo item itself is passed as the method code.
                        cmdGOUS1.Parameters.AddWithValue("@SQstrDelMethodCode", cboDelMethods.SelectedItem)

                        Dim dtDeliveryMethod As New DataTable
                        Dim drDeliveryRate As SqlDataReader = cmdGOUS1.ExecuteReader


                        ' Buffers every rate row in memory before the loop, which issues further
                        ' queries on the same connection.
                        dtDeliveryMethod.Load(drDeliveryRate)

                        For Each drDeliveryMethod As DataRow In dtDeliveryMethod.Rows

                            ' A change in part, billing method, minimum charge or tax code ends
                            ' the previous charge line, which is then priced before the current
                            ' row is handled. This grouping relies on the ORDER BY keeping each
                            ' part's rows together. The empty-part guard skips the very first row.
                            If (strPartNumber <> CStr(drDeliveryMethod("strPartNumber")) Or intBillingMethod <> CInt(drDeliveryMethod("intBillingMethod")) _
                                Or decMinCharge <> CDec(drDeliveryMethod("decMinCharge")) Or strTaxCode <> CStr(drDeliveryMethod("strTaxCode"))) AndAlso strPartNumber <> "" Then
                                If intBillingMethod = 7 And decPalletBD = 0 Then
                                    decDeliveryCost = 0
                                Else
                                    ' Applies the minimum charge. For example, an accumulated
                                    ' 12.50 with a minimum of 15 becomes 15, while 20 stays 20.
                                    decDeliveryCost = CDec(IIf(decDeliveryCost > decMinCharge, decDeliveryCost, decMinCharge))
                                End If

                                'Change the Line to a delivery tax line
                                Dim oInventoryExemptions As New clTaxExemptions
                                Dim cmdGS7 As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                                cmdGS7.Parameters.AddWithValue("@SQPart", CStr(strPartNumber))
                                Using drinvex As SqlDataReader = cmdGS7.ExecuteReader
                                    While drinvex.Read = True
                                        oInventoryExemptions.Add(CStr(drinvex.Item(0)))
                                    End While
                                    drinvex.Close()
                                End Using

                                Dim oInputLine As New clTaxLine(oTaxCodes, oCustomerExemptions, oInventoryExemptions)
                                oInputLine.InputTaxCode = strTaxCode
                                oInputLine.InputLineAmount = decDeliveryCost

                                decDeliveryCostTotal = decDeliveryCostTotal + oInputLine.ReturnSubTotal
                                decDeliveryVATTotal = decDeliveryVATTotal + oInputLine.ReturnTotalTax

                                ' Cleared so the next group accumulates from zero.
                                decDeliveryCost = 0
                            End If

                            Dim TaxRate As Decimal = 0
                            Dim TaxRegime As Boolean = False

                            TaxRate = CDec(drDeliveryMethod("decRate"))
                            TaxRegime = CBool(drDeliveryMethod("bitIncluded"))

                            ' Remembers the current row's settings, both to spot the next group
                            ' boundary and to price the last group after the loop.
                            strPartNumber = CStr(drDeliveryMethod("strPartNumber"))
                            strTaxCode = CStr(drDeliveryMethod("strTaxCode"))
                            decMinCharge = CDec(drDeliveryMethod("decMinCharge"))
                            decFrom = CDec(drDeliveryMethod("decFrom"))
                            decTo = CDec(drDeliveryMethod("decTo"))
                            intBillingMethod = CInt(drDeliveryMethod("intBillingMethod"))
                            intDeliveryRateType = CInt(drDeliveryMethod("intDeliveryRateType"))
                            decUnitCost = CDec(drDeliveryMethod("decAmount"))

                            'Workout the da, weight and CWFQ
                            Select Case intBillingMethod 'see table of rental, transport & delivery charges for description

                                Case 1 'fixed charge

                                    ' Each band row of a fixed-charge service adds its amount, so
                                    ' several rows in one group are summed.
                                    decDeliveryCost = decDeliveryCost + decUnitCost

                                Case 2 'Weight bands

                                    ' Bands are inclusive at both ends. For example, with weight
                                    ' 30 and a 25–50 band at 0.40, rate type 2 adds 0.40 and rate
                                    ' type 3 adds 0.40 × 30 = 12.00. A value on a shared boundary,
                                    ' such as 25 with bands 0–25 and 25–50, matches and adds from
                                    ' both bands.
                                    If nudWeightCL.Value >= decFrom And nudWeightCL.Value <= decTo Then
                                        If intDeliveryRateType = 2 Then
                                            decDeliveryCost = decDeliveryCost + decUnitCost
                                        ElseIf intDeliveryRateType = 3 Then
                                            decDeliveryCost = decDeliveryCost + decUnitCost * nudWeightCL.Value
                                        End If
                                    End If

                                Case 3 'Volumetric

                                    If nudVolumetricCL.Value >= decFrom And nudVolumetricCL.Value <= decTo Then
                                        If intDeliveryRateType = 2 Then
                                            decDeliveryCost = decDeliveryCost + decUnitCost
                                        ElseIf intDeliveryRateType = 3 Then
                                            decDeliveryCost = decDeliveryCost + decUnitCost * CDec(nudVolumetricCL.Value)
                                        End If
                                    End If

                                Case 4 'Better of Weight or Volumetric

                                    '----- if volumetric is larger than weight -----
                                    If nudVolumetricCL.Value >= nudWeightCL.Value Then

                                        ' Charges on the larger of the two measures; a tie uses
                                        ' the volumetric value.
                                        If nudVolumetricCL.Value >= decFrom And nudVolumetricCL.Value <= decTo Then
                                            If intDeliveryRateType = 2 Then
                                                decDeliveryCost = decDeliveryCost + decUnitCost
                                            ElseIf intDeliveryRateType = 3 Then
                                                decDeliveryCost = decDeliveryCost + decUnitCost * CDec(nudVolumetricCL.Value)
                                            End If
                                        End If

                                        '----- if weight is larger than volumetric -----
                                    Else
                                        If nudWeightCL.Value >= decFrom And nudWeightCL.Value <= decTo Then
                                            If intDeliveryRateType = 2 Then
                                                decDeliveryCost = decDeliveryCost + decUnitCost
                                            ElseIf intDeliveryRateType = 3 Then
                                                decDeliveryCost = decDeliveryCost + decUnitCost * nudWeightCL.Value
                                            End If
                                        End If

                                    End If

                                Case 5 'CWFQ

                                    ' Uses the total quantity of all grid rows counted earlier,
                                    ' pallet items included.
                                    If decBoxes >= decFrom And decBoxes <= decTo Then
                                        If intDeliveryRateType = 2 Then
                                            decDeliveryCost = decDeliveryCost + decUnitCost
                                        ElseIf intDeliveryRateType = 3 Then
                                            decDeliveryCost = decDeliveryCost + decUnitCost * decBoxes

                                        End If
                                    End If

                                Case 6 'Distance

                                    Try
                                        ' Relies on the distance looked up earlier, which is 0 if
                                        ' that lookup failed.
                                        If decDistance >= decFrom And decDistance <= decTo Then
                                            If intDeliveryRateType = 2 Then
                                                decDeliveryCost = decDeliveryCost + decUnitCost
                                            ElseIf intDeliveryRateType = 3 Then
                                                decDeliveryCost = decDeliveryCost + decUnitCost * decDistance

                                            End If
                                        End If
                                    Catch ex1 As Exception
                                    End Try


                                Case 7 'Number of boxes

                                    Try
                                        ' Pallet-count bands only apply when at least one pallet
                                        ' item exists; otherwise this group adds nothing and is
                                        ' later zeroed.
                                        If decPalletBD <> 0 Then
                                            If decPalletBD >= decFrom And decPalletBD <= decTo Then
                                                If intDeliveryRateType = 2 Then
                                                    decDeliveryCost = decDeliveryCost + decUnitCost
                                                ElseIf intDeliveryRateType = 3 Then
                                                    decDeliveryCost = decDeliveryCost + decUnitCost * decPalletBD

                                                End If
                                            End If
                                        End If
                                    Catch ex1 As Exception
                                    End Try


                            End Select

                        Next

                        ' Prices the final group, which the loop never closes itself. A non-empty
                        ' part number means at least one rate row was read.
                        If strPartNumber <> "" Then
                            If intBillingMethod = 7 And decPalletBD = 0 Then
                                decDeliveryCost = 0
                            Else
                                decDeliveryCost = CDec(IIf(decDeliveryCost > decMinCharge, decDeliveryCost, decMinCharge))
                            End If

                            'Change the Line to a delivery tax line
                            Dim oInventoryExemptions As New clTaxExemptions
                            Dim cmdGS7 As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                            cmdGS7.Parameters.AddWithValue("@SQPart", CStr(strPartNumber))
                            Using drinvex As SqlDataReader = cmdGS7.ExecuteReader
                                While drinvex.Read = True
                                    oInventoryExemptions.Add(CStr(drinvex.Item(0)))
                                End While
                                drinvex.Close()
                            End Using

                            ' The tax line turns the net delivery amount into a subtotal and tax,
                            ' using the tax code together with the customer and part exemptions.
                            Dim oInputLine As New clTaxLine(oTaxCodes, oCustomerExemptions, oInventoryExemptions)
                            oInputLine.InputTaxCode = strTaxCode
                            oInputLine.InputLineAmount = decDeliveryCost
                            decDeliveryCostTotal = decDeliveryCostTotal + oInputLine.ReturnSubTotal
                            decDeliveryVATTotal = decDeliveryVATTotal + oInputLine.ReturnTotalTax

                            decDeliveryCost = 0
                        End If

                    Catch ex As Exception
                        ' On any failure the connection is closed. The totals keep whatever was
                        ' added before the error, and the error itself is swallowed.
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try

                    End Try

                End If
                ' Closes the connection for the rate-table path, including when recalculation was
                ' skipped.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            End If

        End If

    End Sub
#End Region

    ''' <summary>
    ''' Clearing the stored delivery rows makes the next calculation price the newly chosen method
    ''' from the rate tables instead of reusing stored rows.
    ''' </summary>
    Private Sub cboDelMethods_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDelMethods.SelectedIndexChanged
        If blnIsConvertingDoc = True Or blnSalesFreehandQuotes = True Then

            ' For freehand quotes, stored rows survive while a document is loading or converting
            ' and are cleared otherwise.
            If blnSalesFreehandQuotes = True And blnLoadingOrConverting = False Then
                dtDeliveryCosts.Rows.Clear()
            End If
        Else
            ' Ordinary documents always drop the stored rows when the method changes.
            dtDeliveryCosts.Rows.Clear()
        End If
        ' Totals are refreshed after the stored rows have been handled, so they reflect the new
        ' method.
        CalcTotals(False)

        ' The extra customer data check runs only for invoices and sales orders.
        If TransactionType = SalesType.Invoice Or TransactionType = SalesType.SalesOrder Then
            CustomerDatavalidationForEnviron()
        End If

    End Sub
End Class

End Namespace
