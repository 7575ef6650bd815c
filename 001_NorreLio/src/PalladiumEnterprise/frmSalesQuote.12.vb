' Fills the delivery-method drop-down from the database and works out the delivery charge and its
' tax for the quote on this form. CalcDeliveryCost takes one of two paths: lines already held in
' dtDeliveryCosts, or the rate bands for the selected method read from the rate tables. Both paths
' pass each amount through clTaxLine, using the form's oTaxCodes and oCustomerExemptions plus the
' part's own exemptions from tblInvEx. The methods share the form's cn connection, the flxSales
' grid, the weight and volumetric inputs and dtDeliveryCosts. Changing the method while
' blnAdjusting is set empties dtDeliveryCosts, so the next calculation uses the rate tables.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.PalladiumEnterprise.Forms
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits System.Windows.Forms.Form

#Region "Delivery Costs"

    ''' <summary>
    ''' Reloads cboDelMethods with the codes of active delivery methods in code order. Any failure
    ''' leaves the list empty rather than half filled.
    ''' </summary>
    Private Sub PopulateCboDelMethods()
        ' Records whether cn was already open on entry, so the Finally block closes only a
        ' connection that this method opened itself.
        Dim blnConnectionOpen As Object = False

        cboDelMethods.Items.Clear()

        Try
            If cn.State <> ConnectionState.Open Then
                'Open Connection If Not Open
                cn.Open()
            Else
                'Set AS Connection Was Already Open
                blnConnectionOpen = True
            End If

            ' Each item added is the bare method code string, which CalcDeliveryCost later passes
            ' as the @SQstrDelMethodCode parameter.
            Dim cmdSelect As New SqlCommand("SELECT strDelMethodCode FROM tblDeliveryMethods WHERE bitInactive = 0 ORDER BY strDelMethodCode", cn)
            Using rdr As SqlDataReader = cmdSelect.ExecuteReader
                'Try Add Items in Resulting Query To Delivery Method Combo Box
                While rdr.Read
                    cboDelMethods.Items.Add(CStr(rdr(0)))
                End While
                rdr.Close()
            End Using

        Catch ex As Exception
            'Clear Incomplete Items From List
            cboDelMethods.Items.Clear()
        Finally
            ' The close is wrapped in its own Try so that a failure while closing cannot escape
            ' the Finally block.
            Try
                'Close Connection If Open AndAlso Was Not Open At Start of Method
                If cn.State <> ConnectionState.Closed And blnConnectionOpen = False Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns the net delivery total and the tax on it through the two ByRef arguments. Errors are
    ''' mostly swallowed, so a failure part way through leaves whatever was added before it.
    ''' </summary>
    Public Sub CalcDeliveryCost(ByRef decDeliveryCostTotal As Decimal, ByRef decDeliveryVATTotal As Decimal)
        ' Both outputs start at zero, so a hidden combo or no selection returns 0 and 0.
        decDeliveryCostTotal = 0
        decDeliveryVATTotal = 0

        Dim decCurrentRateAmount As Decimal = 0
        Dim strCurrentRatePartNumber As String = ""
        Dim strCurrentRateTaxCode As String = ""
        Dim decCurrentRateMinCharge As Decimal = 0
        Dim decCurrentRateFrom As Decimal = 0
        Dim decCurrentRateTo As Decimal = 0
        Dim intCurrentRateBillingMethod As Integer = 0
        Dim intCurrentRateType As Integer = 0
        Dim decRateAmount As Decimal = 0
        Dim dtFilteredDeliveryItems As DataTable

        Dim decDistancefromPostCode As Decimal = 0

        Dim decWeight As Decimal = 0
        Dim decValue As Decimal = 0

        ' Nothing is queried unless a delivery method is both shown and selected.
        If cboDelMethods.Visible = True And cboDelMethods.SelectedIndex > -1 Then

            ' The connection stays open for every query below and is closed at the end, whether or
            ' not it was open on entry.
            If cn.State <> ConnectionState.Open Then
                'Open Connection If Not Open
                cn.Open()
            End If

            ' Starts at row 1, so row 0 of flxSales is never read. Column 1 holds the part number
            ' and column 4 the figure that is summed.
            For intLoopCounter As Integer = 1 To flxSales.Rows.Count - 1
                Try
                    'Weight For Parts With Pallet Rates
                    Dim bcmd As New SqlCommand("SELECT bitPallet FROM tblInv (NOLOCK) WHERE strPartNumber = @SQstrPartNumber",
                                       cn)
                    bcmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Rows(intLoopCounter).Item(1)))
                    Dim blnIsPallet As Boolean = False

                    Try
                        ' A part not found in tblInv gives Nothing, which CBool turns into False.
                        ' A value that cannot convert throws, is caught, and leaves the part
                        ' treated as non-pallet.
                        blnIsPallet = CBool(bcmd.ExecuteScalar())
                    Catch
                    End Try

                    If blnIsPallet Then
                        Try
                            ' decWeight is the column 4 total over pallet parts only. It feeds the
                            ' pallet billing bands and the zero-pallet checks further down.
                            decWeight += CDec(flxSales.Rows(intLoopCounter).Item(4))
                        Catch
                        End Try
                    End If
                Catch
                End Try

                Try
                    ' decValue sums column 4 over every row, pallet or not. For example, a pallet
                    ' row of 100 and a normal row of 40 give decWeight 100 and decValue 140.
                    decValue += CDec(flxSales.Rows(intLoopCounter).Item(4))
                Catch
                End Try
            Next intLoopCounter

            Try
                ' Looks up the distance stored for the customer and the selected delivery
                ' location. Any failure leaves it at 0, which then matches only distance bands
                ' that include 0.
                Dim bcmd As New SqlCommand("SELECT decDistance FROM tblCustomerLoc WHERE strCustName = @SQstrCustName and strLocName = @SQstrLocName",
                                    cn)
                bcmd.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
                ' The location combo's selected item is indexed, so its items must be row-like
                ' objects whose first field is the location name.
                bcmd.Parameters.AddWithValue("@SQstrLocName", cboDelLocations.SelectedItem(0))
                decDistancefromPostCode = CDec(bcmd.ExecuteScalar())

            Catch ex As Exception

            End Try

            ' A filled dtDeliveryCosts takes priority. The rate tables are read only when it has
            ' no rows.
            If dtDeliveryCosts.Rows.Count > 0 Then
                'Open Connection If Not Open
                If cn.State <> ConnectionState.Open Then cn.Open()
                'Create List Of Deliveries
                For Each row As DataRow In dtDeliveryCosts.Rows
                    Try
                        ' Column 0 is the include flag. The handler below creates the columns as
                        ' strings, so CBool converts text such as "True". Rows that are not
                        ' included, and rows that fail to convert, are skipped.
                        If CBool(row(0)) Then

                            Dim oPartExemptions As New clTaxExemptions
                            ' Gathers the tax names that this delivery part is exempt from, so
                            ' they can be passed to clTaxLine.
                            Dim bcmd As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                            bcmd.Parameters.AddWithValue("@SQPart", CStr(row(1)))

                            Dim rdr As SqlDataReader = bcmd.ExecuteReader()
                            Using rdr
                                While rdr.Read()
                                    oPartExemptions.Add(CStr(rdr(0)))
                                End While
                                rdr.Close()
                            End Using

                            ' Each delivery line is taxed with the form's tax code list and
                            ' customer exemptions, plus the part's own exemptions.
                            Dim oNewInvDelItem As New clTaxLine(oTaxCodes, oCustomerExemptions, oPartExemptions)
                            oNewInvDelItem.InputTaxCode = CStr(row(4))
                            ' Column 5 is the billing method. Pallet-billed lines are charged
                            ' nothing when no pallet parts are on the quote; otherwise the amount
                            ' comes from column 3.
                            If CInt(row(5)) = dDeliveryMethodBillingType.BillingMethodPallets And decWeight = 0 Then
                                oNewInvDelItem.InputLineAmount = 0
                            Else
                                oNewInvDelItem.InputLineAmount = CDec(row(3))
                            End If

                            ' Both totals accumulate across all included lines.
                            decDeliveryCostTotal += oNewInvDelItem.ReturnSubTotal
                            decDeliveryVATTotal += oNewInvDelItem.ReturnTotalTax
                        End If
                    Catch
                    End Try
                Next
                'Close Connection If Open
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Else
                ' Rate-table path: each row is one band (decFrom to decTo, decAmount) of a
                ' service, joined to the service's settings and its tax code.
                Try
                    'Open Connection If Not Open
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    'Get Rates
                    Dim bcmd As New SqlCommand("" &
                            "SELECT tblDeliveryMethodRateBilling.intDeliveryMethodRateBilling, tblDeliveryMethodRatesServices.strPartNumber, " &
                            "tblDeliveryMethodRateBilling.intDelMethodRateService, tblDeliveryMethodRateBilling.decFrom, " &
                            "tblDeliveryMethodRateBilling.decTo, tblDeliveryMethodRateBilling.decAmount, " &
                            "tblDeliveryMethodRatesServices.strDelMethodCode, " &
                            "tblDeliveryMethodRatesServices.intBillingMethod, tblDeliveryMethodRatesServices.strTaxCode, " &
                            "tblDeliveryMethodRatesServices.decMinCharge, tblDeliveryMethodRatesServices.intDeliveryRateType, " &
                            "tblTaxCodeExt.decRate, tblTaxCodeExt.bitIncluded " &
                            "FROM tblDeliveryMethodRateBilling INNER JOIN tblDeliveryMethodRatesServices ON " &
                            "tblDeliveryMethodRateBilling.intDelMethodRateService = tblDeliveryMethodRatesServices.intDelMethodRateService " &
                            "INNER JOIN tblTaxCodeExt ON tblDeliveryMethodRatesServices.strTaxCode = tblTaxCodeExt.strTaxCode " &
                            "WHERE (tblDeliveryMethodRatesServices.strDelMethodCode = @SQstrDelMethodCode) ORDER BY " &
                            "tblDeliveryMethodRatesServices.strPartNumber", cn)
                    ' SelectedItem is the method code string added by PopulateCboDelMethods.
                    bcmd.Parameters.AddWithValue("@SQstrDelMethodCode", cboDelMethods.SelectedItem)

                    dtFilteredDeliveryItems = New DataTable
                    Dim rdr = bcmd.ExecuteReader()
                    ' Load reads the whole result into the table. Ordering by part number keeps
                    ' the bands of one service next to each other, which the grouping below
                    ' depends on.
                    dtFilteredDeliveryItems.Load(rdr)

                    'Loop through datatable and create a new clTaxLine for each service
                    For Each drRate As DataRow In dtFilteredDeliveryItems.Rows
                        ' Control break: when part number, billing method, minimum charge or tax
                        ' code differ from the previous row, the amount built up for the previous
                        ' group is taxed and added. The empty part number check skips this before
                        ' the first row.
                        If (Not strCurrentRatePartNumber = CStr(drRate("strPartNumber")) Or
                                Not intCurrentRateBillingMethod = CInt(drRate("intBillingMethod")) Or
                                Not decCurrentRateMinCharge = CDec(drRate("decMinCharge")) Or
                                Not strCurrentRateTaxCode = CStr(drRate("strTaxCode"))) AndAlso
                                strCurrentRatePartNumber <> "" Then
                            ' A pallet-billed group with no pallet parts costs nothing. Otherwise
                            ' the minimum charge acts as a floor: a built-up amount of 6 with a
                            ' minimum charge of 8 becomes 8, while 12 stays 12.
                            If (intCurrentRateBillingMethod = dDeliveryMethodBillingType.BillingMethodPallets And decWeight = 0) Then
                                decCurrentRateAmount = 0
                            Else
                                decCurrentRateAmount = CDec(IIf(decCurrentRateAmount > decCurrentRateMinCharge,
                                                                decCurrentRateAmount, decCurrentRateMinCharge))
                            End If

                            Dim oPartExemptions As New clTaxExemptions
                            Dim bcmd2 As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart",
                                                         cn)
                            ' The exemptions looked up belong to the group just closed, not to the
                            ' row that triggered the break.
                            bcmd2.Parameters.AddWithValue("@SQPart", CStr(strCurrentRatePartNumber))

                            Dim rdr2 As SqlDataReader = bcmd2.ExecuteReader()
                            Using rdr2
                                While rdr2.Read()
                                    oPartExemptions.Add(CStr(rdr2(0)))
                                End While
                                rdr2.Close()
                            End Using

                            Dim oNewInvDelItem As New clTaxLine(oTaxCodes, oCustomerExemptions, oPartExemptions)

                            oNewInvDelItem.InputTaxCode = CStr(strCurrentRateTaxCode)
                            oNewInvDelItem.InputLineAmount = CDec(decCurrentRateAmount)

                            decDeliveryCostTotal += oNewInvDelItem.ReturnSubTotal
                            decDeliveryVATTotal += oNewInvDelItem.ReturnTotalTax

                            ' Resets the amount so that the next group builds up from zero.
                            decCurrentRateAmount = 0
                        End If

                        Dim decCurrentRateVatRate As Decimal = CDec(drRate("decRate"))
                        Dim blnCurrentRateIncluded As Boolean = CBool(drRate("bitIncluded"))

                        ' The tracked values move to this row only after the flush above, so the
                        ' flush always sees the settings of the finished group.
                        strCurrentRatePartNumber = CStr(drRate("strPartNumber"))
                        strCurrentRateTaxCode = CStr(drRate("strTaxCode"))
                        decCurrentRateMinCharge = CDec(drRate("decMinCharge"))
                        decCurrentRateFrom = CDec(drRate("decFrom"))
                        decCurrentRateTo = CDec(drRate("decTo"))
                        intCurrentRateBillingMethod = CInt(drRate("intBillingMethod"))
                        intCurrentRateType = CInt(drRate("intDeliveryRateType"))
                        decRateAmount = CDec(drRate("decAmount"))

                        ' Adds this band's share to the running group amount according to the
                        ' billing method. A band whose range is missed adds nothing.
                        Select Case intCurrentRateBillingMethod
                            Case dDeliveryMethodBillingType.BillingMethodNone
                                ' With no billing measure, every band's amount is added, with no
                                ' range test.
                                decCurrentRateAmount += decRateAmount
                            Case dDeliveryMethodBillingType.BillingMethodWeight
                                ' Both bounds are inclusive. A single rate adds the flat amount,
                                ' and a multiple rate scales by the measure: a weight of 12 in a
                                ' 10 to 50 band at 0.5 adds 6.
                                If nudWeightCL.Value >= decCurrentRateFrom And nudWeightCL.Value <= decCurrentRateTo Then
                                    If intCurrentRateType = dDeliveryRateType.DeliveryRateSingle Then
                                        decCurrentRateAmount += decRateAmount
                                    ElseIf intCurrentRateType = dDeliveryRateType.DeliveryRateMultiple Then
                                        decCurrentRateAmount += (decRateAmount * nudWeightCL.Value)
                                    End If
                                End If
                            Case dDeliveryMethodBillingType.BillingMethodVolumetric
                                If nudVolumetricCL.Value >= decCurrentRateFrom And nudVolumetricCL.Value <= decCurrentRateTo Then
                                    If intCurrentRateType = dDeliveryRateType.DeliveryRateSingle Then
                                        decCurrentRateAmount += decRateAmount
                                    ElseIf intCurrentRateType = dDeliveryRateType.DeliveryRateMultiple Then
                                        decCurrentRateAmount += (decRateAmount * nudVolumetricCL.Value)
                                    End If
                                End If
                            Case dDeliveryMethodBillingType.BillingMethodHighestWeightVolumetric
                                ' Uses whichever of volumetric and weight is larger. A tie goes to
                                ' volumetric.
                                If nudVolumetricCL.Value >= nudWeightCL.Value Then
                                    If nudVolumetricCL.Value >= decCurrentRateFrom And nudVolumetricCL.Value <= decCurrentRateTo Then
                                        If intCurrentRateType = dDeliveryRateType.DeliveryRateSingle Then
                                            decCurrentRateAmount += decRateAmount
                                        ElseIf intCurrentRateType = dDeliveryRateType.DeliveryRateMultiple Then
                                            decCurrentRateAmount += (decRateAmount * nudVolumetricCL.Value)
                                        End If
                                    End If
                                Else
                                    If nudWeightCL.Value >= decCurrentRateFrom And nudWeightCL.Value <= decCurrentRateTo Then
                                        If intCurrentRateType = dDeliveryRateType.DeliveryRateSingle Then
                                            decCurrentRateAmount += decRateAmount
                                        ElseIf intCurrentRateType = dDeliveryRateType.DeliveryRateMultiple Then
                                            decCurrentRateAmount += (decRateAmount * nudWeightCL.Value)
                                        End If
                                    End If
                                End If
                            Case dDeliveryMethodBillingType.BillingMethodValue
                                ' Value bands test the column 4 total of the whole grid gathered
                                ' earlier.
                                If decValue >= decCurrentRateFrom And decValue <= decCurrentRateTo Then
                                    If intCurrentRateType = dDeliveryRateType.DeliveryRateSingle Then
                                        decCurrentRateAmount += decRateAmount
                                    ElseIf intCurrentRateType = dDeliveryRateType.DeliveryRateMultiple Then
                                        decCurrentRateAmount += (decRateAmount * decValue)
                                    End If
                                End If
                            Case dDeliveryMethodBillingType.BillingMethodDistance
                                Try
                                    ' Uses the customer-location distance read earlier; 0 if that
                                    ' lookup failed.
                                    If decDistancefromPostCode >= decCurrentRateFrom And decDistancefromPostCode <= decCurrentRateTo Then
                                        If intCurrentRateType = dDeliveryRateType.DeliveryRateSingle Then
                                            decCurrentRateAmount += decRateAmount
                                        ElseIf intCurrentRateType = dDeliveryRateType.DeliveryRateMultiple Then
                                            decCurrentRateAmount += (decRateAmount * decDistancefromPostCode)
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                            Case dDeliveryMethodBillingType.BillingMethodPallets
                                Try
                                    ' Pallet bands are tested only when some pallet part added to
                                    ' decWeight.
                                    If decWeight <> 0 Then
                                        If decWeight >= decCurrentRateFrom And decWeight <= decCurrentRateTo Then
                                            If intCurrentRateType = dDeliveryRateType.DeliveryRateSingle Then
                                                decCurrentRateAmount += decRateAmount
                                            ElseIf intCurrentRateType = dDeliveryRateType.DeliveryRateMultiple Then
                                                decCurrentRateAmount += (decRateAmount * decWeight)
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try

                        End Select
                    Next

                    ' The break above fires only on a change, so the last group is still pending
                    ' after the loop and is flushed here under the same zero-pallet and
                    ' minimum-charge rules.
                    If strCurrentRatePartNumber <> "" Then
                        If (intCurrentRateBillingMethod = dDeliveryMethodBillingType.BillingMethodPallets And decWeight = 0) Then
                            decCurrentRateAmount = 0
                        Else
                            'Add Final Item
                            decCurrentRateAmount = CDec(IIf(decCurrentRateAmount > decCurrentRateMinCharge, decCurrentRateAmount, decCurrentRateMinCharge))
                        End If

                        Dim oPartExemptions As New clTaxExemptions
                        Dim bcmd3 As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart",
                                                       cn)
                        bcmd3.Parameters.AddWithValue("@SQPart", CStr(strCurrentRatePartNumber))

                        Dim rdr3 As SqlDataReader = bcmd3.ExecuteReader()
                        Using rdr3
                            While rdr3.Read()
                                oPartExemptions.Add(CStr(rdr3(0)))
                            End While
                            rdr3.Close()
                        End Using

                        Dim oNewInvDelItem As New clTaxLine(oTaxCodes, oCustomerExemptions, oPartExemptions)
                        oNewInvDelItem.InputTaxCode = CStr(strCurrentRateTaxCode)
                        oNewInvDelItem.InputLineAmount = CDec(decCurrentRateAmount)

                        decDeliveryCostTotal += oNewInvDelItem.ReturnSubTotal
                        decDeliveryVATTotal += oNewInvDelItem.ReturnTotalTax

                        decCurrentRateAmount = 0
                    End If

                Catch ex As Exception
                    'Close Connection If Open
                    Try
                        ' On failure the connection is closed, but totals already added stay in
                        ' the ByRef outputs.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch

                    End Try
                End Try
                ' The connection is closed here even if it was open before this method was called.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' When blnAdjusting is set, a method change discards any prepared delivery lines, so the next
    ''' calculation prices from the rate tables.
    ''' </summary>
    Private Sub cboDelMethods_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    cboDelMethods.SelectedIndexChanged

        If blnAdjusting Then
            Try
                ' Clearing rows keeps the existing columns. If this throws, for example because no
                ' table exists yet, an empty table is built instead.
                dtDeliveryCosts.Rows.Clear()
            Catch ex As Exception
                ' All six columns are strings, in the order that CalcDeliveryCost indexes them: 0
                ' include flag, 1 part, 3 cost, 4 tax code and 5 billing method.
                dtDeliveryCosts = New DataTable
                dtDeliveryCosts.Columns.Add("bitIncluded", GetType(String))
                dtDeliveryCosts.Columns.Add("strPartNumber", GetType(String))
                dtDeliveryCosts.Columns.Add("strPartDescription", GetType(String))
                dtDeliveryCosts.Columns.Add("decDeliveryCost", GetType(String))
                dtDeliveryCosts.Columns.Add("strTaxCode", GetType(String))
                dtDeliveryCosts.Columns.Add("intBillingMethod", GetType(String))
            End Try
        End If

        ' Runs whether or not blnAdjusting is set, so every method change is followed by
        ' CalcTotals.
        CalcTotals(False)
    End Sub
#End Region
End Class
End Namespace
