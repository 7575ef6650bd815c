' Works out delivery charges and their tax for an invoice, checks the item grid after totals are
' recalculated, and offers related upsell items for a part. CalcDeliveryCost first reads the
' document item grid to total pallet quantities and all quantities, and looks up a distance value
' for the delivery location. It then prices either the manual delivery cost rows or the rate bands
' of the selected delivery method, turning each charge group into a clTaxLine whose subtotal and
' tax are added to two ByRef totals. FetchUpsellItems asks about each upsell item priced for the
' customer and writes accepted ones into the grid, calling ValidateGridAddNewIfNeeded and
' FlxAfterEdit around each write. The blnUpsellItemLoad flag makes nested upsell calls return at
' once while rows are being added.
Imports PalComLibTx.PalComGeneral
Imports PalComLibTx.PalComLanguageTools
Imports PalComLibTx.PalComLogging
Imports PalComLibTx.PalComMsg
Imports PalComLibTx.PalComRounding
Imports PalComLibTx.PalComStringLengths
Imports PalComLibTx.PalComTranslation
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar
Imports System.Windows
Imports Palladium.BusinessService
Imports Palladium.Controls
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports NorreLio.Palladium.Common.Tax
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Bars
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits Window

#Region " ERP CODE "

    'TAX Newest Method

    'Variable declarations required for inline editing grid

#End Region

#Region "Delivery Cost Calculation"

    'Variable Declaration
    ''' <summary>
    ''' Works out the delivery charge subtotal and its tax for the invoice. It uses either the
    ''' manual delivery cost table or the rate bands of the chosen delivery method. Each charge
    ''' group becomes one tax line, and its subtotal and tax are added to the two ByRef totals.
    ''' </summary>
    Public Sub CalcDeliveryCost(ByRef decDeliveryCostTotal As Decimal, ByRef decDeliveryVATTotal As Decimal)

        Dim decAmount As Decimal
        Dim strPart As String
        Dim strTax As String
        Dim decMinCharge As Decimal
        Dim decFrom As Decimal
        Dim decTo As Decimal
        ' Despite the dec prefix, these two hold integer codes, the billing method and the rate
        ' type, read from the rate service rows.
        Dim decIntBillingMethod As Integer
        Dim decDeliveryRateType As Integer
        Dim decRateAmount As Decimal
        Dim dt As New DataTable
        ' decTotalCount sums quantities of pallet parts only, decTotalChargableCount holds the
        ' location's decDistance value, and decTotalQuantity sums quantities of all entered rows.
        Dim decTotalCount As Decimal
        Dim decTotalChargableCount As Decimal
        Dim decTotalQuantity As Decimal

        ' The ByRef totals are reset here, so whatever the caller passed in is discarded. If the
        ' method combo is hidden or has no selection, the caller gets back zero for both.
        decDeliveryCostTotal = 0
        decDeliveryVATTotal = 0
        decAmount = 0
        strPart = ""
        strTax = ""
        decMinCharge = 0
        decFrom = 0
        decTo = 0
        decIntBillingMethod = 0
        decDeliveryRateType = 0
        decRateAmount = 0
        decTotalCount = 0
        decTotalChargableCount = 0
        decTotalQuantity = 0

        ' Delivery cost is only computed when the delivery method combo is shown and has a
        ' selection.
        If cboDeliveryMethod.IsVisible = True Then
            If cboDeliveryMethod.SelectedIndex > -1 Then

                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Rows with a blank strNumbers value are skipped, so empty trailing grid rows add
                ' nothing to either count.
                Dim itemsSource = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
                If itemsSource IsNot Nothing Then

                    For i = 0 To itemsSource.Count - 1
                        If Not String.IsNullOrWhiteSpace(itemsSource(i).strNumbers) Then
                            Try
                                ' Each row's part is looked up for bitPallet. If the query fails
                                ' or its result won't convert, blnIsPallet stays False, and the
                                ' row counts toward total quantity but not toward the pallet
                                ' count.
                                Dim cdm As SqlCommand = New SqlCommand("SELECT bitPallet FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn)
                                cdm.Parameters.AddWithValue("@SQstrPartNumber", CStr(dgDocItems.GetCellValue(i, dgDocItems.Columns("strNumbers"))))
                                Dim blnIsPallet As Boolean = False

                                Try
                                    blnIsPallet = CBool(cdm.ExecuteScalar)
                                Catch
                                End Try

                                If blnIsPallet = True Then
                                    Try
                                        ' Example: a pallet part with quantity 3 and a non-pallet
                                        ' part with quantity 5 give decTotalCount 3 and
                                        ' decTotalQuantity 8.
                                        decTotalCount = decTotalCount + CDec(dgDocItems.GetCellValue(i, dgDocItems.Columns("strQty")))
                                    Catch
                                    End Try
                                End If
                            Catch
                            End Try

                            Try
                                ' A quantity cell that won't convert to Decimal is ignored instead
                                ' of stopping the loop.
                                decTotalQuantity = decTotalQuantity + CDec(dgDocItems.GetCellValue(i, dgDocItems.Columns("strQty")))
                            Catch
                            End Try
                        End If
                    Next
                End If

                Try
                    ' The decDistance of the customer's selected delivery location feeds only
                    ' billing method 6. If the lookup fails, the value stays zero.
                    Dim dmd As SqlCommand = New SqlCommand("SELECT decDistance FROM tblCustomerLoc WHERE strCustName = @SQstrCustName and strLocName = @SQstrLocName", cn)
                    dmd.Parameters.AddWithValue("@SQstrCustName", txtCustomerNumber.Text)
                    ' The location name is taken from the first column of the combo's selected
                    ' item.
                    dmd.Parameters.AddWithValue("@SQstrLocName", cboDelLocations.SelectedItem(0))
                    decTotalChargableCount = dmd.ExecuteScalar()
                Catch ex As Exception
                End Try


                'CUSTOM DELIVERY COSTS ENTERED MANUALLY
                If dtDeliveryCosts.Rows.Count > 0 Then

                    ' When the manual delivery cost table has any rows, it takes precedence and
                    ' the delivery method rate bands are not read at all.
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    For Each dr As DataRow In dtDeliveryCosts.Rows

                        Try
                            ' Columns used by position: 0 flags whether the row is charged, 1 is
                            ' the part, 3 the amount, 4 the tax code and 5 the billing method. Any
                            ' row whose values fail to convert is skipped by the empty Catch.
                            If CBool(dr(0)) = True Then
                                Dim oPartExemptions As New clTaxExemptions
                                ' The part's tax exemptions come from tblInvEx. They are passed to
                                ' clTaxLine together with the customer exemptions and oTaxCodes,
                                ' so exemptions can differ per delivery part.
                                Dim vccd As SqlCommand = New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                                vccd.Parameters.AddWithValue("@SQPart", CStr(dr(1)))
                                Using wdr As SqlDataReader = vccd.ExecuteReader()
                                    While wdr.Read()
                                        oPartExemptions.Add(wdr(0))
                                    End While
                                    wdr.Close()
                                End Using

                                Dim oTaxLine As clTaxLine = New clTaxLine(oTaxCodes, oCustomerExemptions, oPartExemptions)
                                oTaxLine.InputTaxCode = dr(4)
                                ' A manual row using billing method 7 (per pallet) is charged
                                ' nothing when the document has no pallet items. For example, an
                                ' amount of 50 with a pallet count of 0 adds 0.
                                If CInt(dr(5)) = 7 And decTotalCount = 0 Then
                                    oTaxLine.InputLineAmount = 0
                                Else
                                    oTaxLine.InputLineAmount = dr(3)
                                End If

                                ' How the subtotal and tax derive from the input amount and tax
                                ' code is left to clTaxLine; this method only sums what it
                                ' returns.
                                decDeliveryCostTotal = decDeliveryCostTotal + oTaxLine.ReturnSubTotal
                                decDeliveryVATTotal = decDeliveryVATTotal + oTaxLine.ReturnTotalTax

                            End If

                        Catch
                        End Try
                    Next

                    ' The manual branch closes the connection itself, so callers get it closed on
                    ' either branch.
                    If cn.State <> ConnectionState.Closed Then cn.Close()

                Else

                    'TAKE IN ACCOUNT BREAKS
                    Try

                        If cn.State <> ConnectionState.Open Then cn.Open()

                        'Build SQL
                        Dim cmd As SqlCommand
                        ' Rate bands are joined to their rate service and tax code rows for the
                        ' selected method. They are ordered by part number so that rows of one
                        ' part are adjacent, which the grouping loop below relies on.
                        cmd = New SqlCommand _
                            ("SELECT tblDeliveryMethodRateBilling.intDeliveryMethodRateBilling, tblDeliveryMethodRatesServices.strPartNumber, " _
                            & "tblDeliveryMethodRateBilling.intDelMethodRateService, " _
                            & "tblDeliveryMethodRateBilling.decFrom, tblDeliveryMethodRateBilling.decTo, " _
                            & "tblDeliveryMethodRateBilling.decAmount, " _
                            & "tblDeliveryMethodRatesServices.strDelMethodCode, tblDeliveryMethodRatesServices.intBillingMethod, " _
                            & "tblDeliveryMethodRatesServices.strTaxCode, tblDeliveryMethodRatesServices.decMinCharge, " _
                            & "tblDeliveryMethodRatesServices.intDeliveryRateType, tblTaxCodeExt.decRate, tblTaxCodeExt.bitIncluded " _
                            & "FROM tblDeliveryMethodRateBilling INNER JOIN " _
                            & "tblDeliveryMethodRatesServices ON tblDeliveryMethodRateBilling.intDelMethodRateService = tblDeliveryMethodRatesServices.intDelMethodRateService " _
                            & "INNER JOIN tblTaxCodeExt ON tblDeliveryMethodRatesServices.strTaxCode = tblTaxCodeExt.strTaxCode " _
                            & "WHERE (tblDeliveryMethodRatesServices.strDelMethodCode = @SQstrDelMethodCode) " _
                            & "ORDER BY tblDeliveryMethodRatesServices.strPartNumber", cn)
                        cmd.Parameters.AddWithValue("@SQstrDelMethodCode", cboDeliveryMethod.SelectedItem)

                        'Load into datatable
                        Dim rd As SqlDataReader = cmd.ExecuteReader
                        ' A group is a run of consecutive rows sharing part, billing method,
                        ' minimum charge and tax code. When any of these changes, the amount built
                        ' for the previous group is closed as a tax line before the current row
                        ' starts a new group. strPart is empty only before the first row, so no
                        ' line is emitted there.
                        dt.Load(rd)

                        'read DT
                        For Each r As DataRow In dt.Rows
                            'If Part
                            If (strPart <> CStr(r.Item("strPartNumber")) Or decIntBillingMethod <> CInt(r.Item("intBillingMethod")) Or decMinCharge <> CDec(r.Item("decMinCharge")) Or strTax <> CStr(r.Item("strTaxCode"))) AndAlso strPart <> "" Then

                                'End Part
                                If decIntBillingMethod = 7 And decTotalCount = 0 Then
                                    ' A per-pallet group is charged nothing when there are no
                                    ' pallet items, even if it has a minimum charge.
                                    decAmount = 0
                                Else
                                    ' Otherwise the group's sum is raised to its minimum charge.
                                    ' For example, bands summing to 12 with a minimum of 20 give
                                    ' 20, while a sum of 35 stays 35.
                                    decAmount = IIf(decAmount > decMinCharge, decAmount, decMinCharge)
                                End If

                                'Create Tax Line
                                Dim oPartExemptions As New clTaxExemptions
                                ' The exemption lookup matches the manual branch but uses the
                                ' finished group's part.
                                Dim vccd As SqlCommand = New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                                vccd.Parameters.AddWithValue("@SQPart", strPart)
                                Using wdr As SqlDataReader = vccd.ExecuteReader()
                                    While wdr.Read()
                                        oPartExemptions.Add(wdr(0))
                                    End While
                                    wdr.Close()
                                End Using

                                Dim oTaxLine As clTaxLine = New clTaxLine(oTaxCodes, oCustomerExemptions, oPartExemptions)
                                oTaxLine.InputTaxCode = strTax
                                oTaxLine.InputLineAmount = decAmount

                                'Total Delivery Cost and Delivery Tax
                                decDeliveryCostTotal = decDeliveryCostTotal + oTaxLine.ReturnSubTotal
                                decDeliveryVATTotal = decDeliveryVATTotal + oTaxLine.ReturnTotalTax

                                ' Resetting the amount makes the next group start from zero;
                                ' without it, charges would carry across parts.
                                decAmount = 0

                            End If

                            'new Part
                            Dim decTaxRate As Decimal = CDec(r.Item("decRate"))
                            Dim blTaxIncluded As Boolean = CBool(r.Item("bitIncluded"))

                            ' The current row's values become the group state. They are the
                            ' comparison keys for the next row, and after the loop they describe
                            ' the last group.
                            strPart = CStr(r.Item("strPartNumber"))
                            strTax = CStr(r.Item("strTaxCode"))
                            decMinCharge = CDec(r.Item("decMinCharge"))
                            decFrom = CDec(r.Item("decFrom"))
                            decTo = CDec(r.Item("decTo"))
                            decIntBillingMethod = CInt(r.Item("intBillingMethod"))
                            decDeliveryRateType = CInt(r.Item("intDeliveryRateType"))
                            decRateAmount = CDec(r.Item("decAmount"))

                            'Item Count  
                            Select Case decIntBillingMethod
                                ' Per delivery adds every band's amount regardless of its from/to
                                ' range. For example, two bands of 10 and 5 give 15.
                                Case 1 'Per Delivery
                                    decAmount = decAmount + decRateAmount

                                Case 2 'Per Delivery Location By Weight
                                    ' Bands are inclusive at both ends. Rate type 2 adds a flat
                                    ' amount and type 3 multiplies the rate by the measured value;
                                    ' other rate types add nothing. Example: weight 12 in band
                                    ' 10–20 with rate 1.5 and type 3 adds 18. A value on a
                                    ' boundary shared by two bands matches both, so both amounts
                                    ' are added.
                                    If nudWeightCL.Value >= decFrom And nudWeightCL.Value <= decTo Then
                                        If decDeliveryRateType = 2 Then
                                            decAmount = decAmount + decRateAmount
                                        ElseIf decDeliveryRateType = 3 Then
                                            decAmount = decAmount + (decRateAmount * nudWeightCL.Value)
                                        End If
                                    End If

                                ' Same band test as by weight, but measured on the volumetric
                                ' value.
                                Case 3 'Per Delivery Location By Volumetric Weight
                                    If nudVolumetricCL.Value >= decFrom And nudVolumetricCL.Value <= decTo Then
                                        If decDeliveryRateType = 2 Then
                                            decAmount = decAmount + decRateAmount
                                        ElseIf decDeliveryRateType = 3 Then
                                            decAmount = decAmount + (decRateAmount * nudVolumetricCL.Value)
                                        End If
                                    End If

                                ' The larger of volumetric and actual weight is banded, and a tie
                                ' uses volumetric. For example, weight 8 and volumetric 11 are
                                ' tested as 11.
                                Case 4 'Per Delivery Location By Highest Weight Method
                                    'VOLUMETRIC HIGHER THAN WEIGHT
                                    If nudVolumetricCL.Value >= nudWeightCL.Value Then
                                        If nudVolumetricCL.Value >= decFrom And nudVolumetricCL.Value <= decTo Then
                                            If decDeliveryRateType = 2 Then
                                                decAmount = decAmount + decRateAmount
                                            ElseIf decDeliveryRateType = 3 Then
                                                decAmount = decAmount + (decRateAmount * nudVolumetricCL.Value)
                                            End If
                                        End If
                                    Else
                                        If nudWeightCL.Value >= decFrom And nudWeightCL.Value <= decTo Then
                                            If decDeliveryRateType = 2 Then
                                                decAmount = decAmount + decRateAmount
                                            ElseIf decDeliveryRateType = 3 Then
                                                decAmount = decAmount + (decRateAmount * nudWeightCL.Value)
                                            End If
                                        End If
                                    End If

                                Case 5 'Per Qty Method
                                    ' Uses the quantity total of all entered rows, pallet or not.
                                    If decTotalQuantity >= decFrom And decTotalQuantity <= decTo Then
                                        If decDeliveryRateType = 2 Then
                                            decAmount = decAmount + decRateAmount
                                        ElseIf decDeliveryRateType = 3 Then
                                            decAmount = decAmount + (decRateAmount * decTotalQuantity)
                                        End If
                                    End If

                                Case 6
                                    Try
                                        ' Bands are tested against the location distance read
                                        ' before the branch.
                                        If decTotalChargableCount >= decFrom And decTotalChargableCount <= decTo Then
                                            If decDeliveryRateType = 2 Then
                                                decAmount = decAmount + decRateAmount
                                            ElseIf decDeliveryRateType = 3 Then
                                                decAmount = decAmount + (decRateAmount * decTotalChargableCount)
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try

                                Case 7 'Per Pallet Method
                                    Try
                                        ' With no pallet items nothing is added here, and the
                                        ' group is zeroed again when it closes.
                                        If Not decTotalCount = 0 AndAlso (decTotalCount >= decFrom And decTotalCount <= decTo) Then
                                            If decDeliveryRateType = 2 Then
                                                decAmount = decAmount + decRateAmount
                                            ElseIf decDeliveryRateType = 3 Then
                                                decAmount = decAmount + (decRateAmount * decTotalCount)
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                            End Select
                        Next

                        'Last One
                        If strPart <> "" Then
                            'End Part
                            If decIntBillingMethod = 7 And decTotalCount = 0 Then
                                ' The last group is never closed inside the loop because no later
                                ' row follows it, so it is finished here. If the query returned no
                                ' rows, strPart is still empty and nothing is added.
                                decAmount = 0
                            Else
                                ' The minimum charge applies to the last group the same way as to
                                ' the earlier ones.
                                decAmount = IIf(decAmount > decMinCharge, decAmount, decMinCharge)
                            End If

                            'Create Tax Line
                            Dim oPartExemptions As New clTaxExemptions
                            Dim vccd As SqlCommand = New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                            vccd.Parameters.AddWithValue("@SQPart", strPart)
                            Using wdr As SqlDataReader = vccd.ExecuteReader()
                                While wdr.Read()
                                    oPartExemptions.Add(wdr(0))
                                End While
                                wdr.Close()
                            End Using

                            Dim oTaxLine As clTaxLine = New clTaxLine(oTaxCodes, oCustomerExemptions, oPartExemptions)
                            oTaxLine.InputTaxCode = strTax
                            oTaxLine.InputLineAmount = decAmount

                            'Total Delivery Cost and Delivery Tax
                            decDeliveryCostTotal = decDeliveryCostTotal + oTaxLine.ReturnSubTotal
                            decDeliveryVATTotal = decDeliveryVATTotal + oTaxLine.ReturnTotalTax

                            decAmount = 0

                        End If

                    Catch ex As Exception

                        Try
                            ' Any failure in the banded branch is swallowed after closing the
                            ' connection. The totals keep whatever groups were added before the
                            ' error.
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try

                    End Try
                    ' The connection is also closed after the banded branch runs successfully.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                End If

            End If
        End If
    End Sub


#End Region

#Region "ValidateGridAddNewIfNeeded"
    ''' <summary>
    ''' CalcTotals is always run first, even when the checks below return early. The row scan stops
    ''' at the first entered row that has an empty cell in a required column.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded(Optional blnIsDiscountCheck As Boolean = False, Optional blnBypassMatrixType As Boolean = False)

        'Calculate total for combined highest weigth
        CalcTotals(blnBypassMatrixType)

        ' Sales cycle billing skips the row checks entirely.
        If blnSalesCycleBilling = True Then Exit Sub

#Region "Checks to see that they are allowed to add a new item"
        ' Users without ARAllowCreditNotesAndRequestItems stop here, unless the window is loading
        ' or this is a discount check.
        If mSystemVariables.PL_oCurrentUser.ARAllowCreditNotesAndRequestItems = False And blnLoading = False And blnIsDiscountCheck = False Then
            Exit Sub
        End If
#End Region

        Dim itemsSource = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
        If itemsSource IsNot Nothing Then

            For i = 0 To itemsSource.Count - 1

                If Not String.IsNullOrWhiteSpace(itemsSource(i).strNumbers) Then

#Region "Check for -- Location/Description/Qty"
                    ' And binds tighter than Or and OrElse, so the tax setup condition applies
                    ' only to the column 10 check. Empty columns 1, 4 or 2 always stop the scan,
                    ' but an empty column 10 stops it only when tax codes are set up.
                    If Len(CStr(dgDocItems.GetCellValue(i, 1))) = 0 Or Len(CStr(dgDocItems.GetCellValue(i, 4))) = 0 OrElse Len(CStr(dgDocItems.GetCellValue(i, 2))) = 0 OrElse Len(CStr(dgDocItems.GetCellValue(i, 10))) = 0 And oTaxCodes.TaxNotSetup = False Then
                        Exit For
                    End If
#End Region
                End If
            Next
        End If

    End Sub
#End Region

#Region "Fetch Upsell Items"
    ''' <summary>
    ''' Any call made while blnUpsellItemLoad is set returns at once, including calls triggered by
    ''' the grid writes below.
    ''' </summary>
    Private Sub FetchUpsellItems(ByVal strPartNumber As String, ByVal blnCheckUpsellExistOnly As Boolean)

        If blnUpsellItemLoad = True Then Exit Sub

        Try

            'Open connection if checking upsell existence only
            If blnCheckUpsellExistOnly = True Then
                ' Only check-only mode opens the connection here, and only that mode closes it in
                ' Finally.
                If cn.State <> ConnectionState.Open Then cn.Open()
            End If

            'Declare upsell items and grid items
            Dim oUpsellItems As New clUpsellItems
            Dim itemsSource = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))

            'If there are any items added to document grid, check upsell existence
            If itemsSource IsNot Nothing Then
                ' The existence query is built only when the grid holds more than one row. Each
                ' entered row with a part in column 1 adds an OR term, and its parameter name ends
                ' with the row index so names stay unique. If no row qualifies, the method exits
                ' through Finally.
                If itemsSource.Count > 1 Then

                    'Check for other items that are in upsell
                    Dim cmd As New SqlCommand
                    Dim junk As Integer
                    Dim blnItemInUpsell As Boolean = False
                    Dim strSql As String = "SELECT COUNT(strPartItemNumber) FROM tblInvUpsell WHERE ("
                    cmd.Connection = cn
                    For intRowNo = 0 To itemsSource.Count - 1
                        If Not String.IsNullOrWhiteSpace(itemsSource(intRowNo).strNumbers) Then
                            If Len(dgDocItems.GetCellValue(intRowNo, 1)) > 0 Then
                                blnItemInUpsell = True
                                strSql = strSql & " strPartNumber = @SQstrPartNumber" & intRowNo & " OR "
                                cmd.Parameters.AddWithValue("@SQstrPartNumber" & intRowNo, CStr(dgDocItems.GetCellValue(intRowNo, 1)))
                            End If
                        End If
                    Next

                    'Check if any item has been entered
                    If blnItemInUpsell = False Then Exit Sub
                    ' Trims the trailing " OR " and closes the bracket. For example, rows 0 and 2
                    ' end as "strPartNumber = @SQstrPartNumber0 OR  strPartNumber =
                    ' @SQstrPartNumber2) ".
                    strSql = Mid(strSql, 1, Len(strSql) - 4) & ") "
                    cmd.CommandText = strSql
                    junk = CInt(cmd.ExecuteScalar())

                End If
            End If

            ' Check-only mode ends here, and Finally then clears the flag and closes the
            ' connection.
            If blnCheckUpsellExistOnly = True Then Exit Sub

            'SQL command instance
            Dim oUpsellCommand As SqlCommand = New SqlCommand
            oUpsellCommand.Connection = cn
            ' Selects upsell items of the part with their description and selling price, limited
            ' to the customer's price list and to bitSalesInvoice = 1. The IN filter on a
            ' tblInvPrice column drops items that have no price row, despite the outer join.
            oUpsellCommand.CommandText = "SELECT tblInvUpsell.strPartItemNumber, tblInv.strDesc, " _
            & "tblInvUpSell.intQtyToUse, tblInvPrice.decSelling, tblInvUpSell.bitUseProportionateQty " _
            & "FROM tblInvUpsell LEFT OUTER JOIN tblInv ON tblInvUpsell.strPartItemNumber = tblInv.strPartNumber " _
            & "LEFT OUTER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber " _
            & "WHERE tblInvUpSell.strPartNumber = @SQstrPartNumber AND (tblInvPrice.strPricelist IN " _
            & "(SELECT strPriceList FROM tblCustomers WHERE strCustName = @SQstrCustName)) AND bitSalesInvoice = 1 " _
            & "ORDER BY tblInvUpsell.strPartItemNumber"
            oUpsellCommand.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
            oUpsellCommand.Parameters.AddWithValue("@SQstrCustName", txtCustomerNumber.Text)

            'Execute SQL and read
            Using reader = JSqlCommand.ExecuteReader(oUpsellCommand)
                Do While reader.Read()

                    'Upsell items related to selected part exist
                    Dim oUpsellItem As New clUpsellItem
                    oUpsellItem.PartNumber = CStr(reader(0))
                    oUpsellItem.PartDesc = CStr(reader(1))
                    ' A proportionate item multiplies its quantity to use by decQuantityUpsell.
                    ' For example, 2 × 5 gives 10; otherwise the fixed 2 is used.
                    If CBool(reader(4)) = True Then
                        oUpsellItem.TotalQuantity = CDec(reader(2)) * decQuantityUpsell
                    Else
                        oUpsellItem.TotalQuantity = CDec(reader(2))
                    End If
                    oUpsellItem.TotalPrice = CDec(reader(3))
                    oUpsellItems.Add(oUpsellItem)

                Loop
                reader.Close()
            End Using

            'If upsell item(s) exist, present message to user and add to follow on order
            If (oUpsellItems.Count > 0) Then

                ' The flag is set before any prompt, so grid edits below can't start another round
                ' of upsell prompts.
                blnUpsellItemLoad = True

                For Each oUpsellItem As clUpsellItem In oUpsellItems

                    'Ask user if they want to include upsell item
                    If MessageBox.Show("Include Related Item Now?" & vbNewLine & vbNewLine _
                                & "(" & oUpsellItem.PartNumber & ") " _
                                & oUpsellItem.PartDesc & " - " _
                                & oCurrencyFormat.FormatNumberToCurrency(oUpsellItem.TotalPrice, strCustCurrencyCode), _
                                System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question, System.Windows.MessageBoxResult.No) = MessageBoxResult.Yes Then

                        'Validate row, and add new if requried
                        ValidateGridAddNewIfNeeded()

                        ' The item goes into the last row of the grid collection as it stands
                        ' after validation.
                        Dim intRowNum As Integer = (CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))).Count - 1

                        'Add upsell item to grid
                        dgDocItems.SetCellValue(intRowNum, "strNumbers", oUpsellItem.PartNumber)
                        ' The location comes from FetchInvLocation for the upsell part rather than
                        ' from the source row.
                        dgDocItems.SetCellValue(intRowNum, "strLocations", FetchInvLocation(oUpsellItem.PartNumber))
                        dgDocItems.SetCellValue(intRowNum, "strDescription", oUpsellItem.PartDesc)
                        dgDocItems.SetCellValue(intRowNum, "strQty", oUpsellItem.TotalQuantity)

                        'Validate row, and add new if requried
                        ValidateGridAddNewIfNeeded()

                        'Add qty to grid
                        FlxAfterEdit(1, intRowNum, "", False, False, False, False, False, False)
                        dgDocItems.SetCellValue(intRowNum, "strQty", oUpsellItem.TotalQuantity)
                        FlxAfterEdit(4, intRowNum, "", False, False, False, False, False, False)

                    End If

                Next

                ' The flag is also cleared in Finally, so an exception or early exit never leaves
                ' it set.
                blnUpsellItemLoad = False

            End If


        Catch ex As Exception
            ' Errors are shown to the user through ErrorDialog, not rethrown, so the caller
            ' carries on.
            ErrorDialog.Show(ex, parentForm, False)
        Finally

            blnUpsellItemLoad = False

            Try

                'If checking upsell existence only, close connection
                If blnCheckUpsellExistOnly = True Then
                    ' Failures while closing are ignored, so Finally itself can't throw.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                End If

            Catch
            End Try

        End Try

    End Sub
#End Region


End Class
End Namespace
