' Recalculates one line of the sales quote grid after a cell edit, and chooses its work by the
' column that was edited. A new part number starts a chain of lookups on the form's shared
' connection. It tries the item priced from the active price list for the document date, then the
' latest earlier quote line for that part and currency, then a placeholder. It then reads the
' discount matrix and tax exemptions and builds the line's clTaxLine, which is kept in column 13
' for later edits. Other columns recompute the row's dependent price, percent, discount, total and
' tax cells. Minimum-tax or override items go through MinimumTaxValueHelper, then re-enter with
' column 9.
#Region " Imports "

Imports System.Data.SqlClient
Imports Palladium.Common
Imports C1.Win.C1FlexGrid
Imports NorreLio.PalladiumEnterprise.clDataConversion
Imports NorreLio.Palladium.Common.Tax
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports Palladium.UIHelpers
Imports Palladium.Dal
Imports Palladium.Common.Tax
Imports Palladium.BusinessService.HelperService
Imports Palladium.UIHelpers.HelperClasses
Imports Palladium.Common.Enums
Imports Palladium.ViewModels.HelperClasses

#End Region 'Imports

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits Form

#Region " Methods "

    ''' <summary>
    ''' Fires after the user has changed a cell value. Refreshes the totals and 
    ''' links to the part number form if the user press enter on the part 
    ''' number.
    ''' </summary>
    ''' <param name="Col">Column index of the cell that changed.</param>
    ''' <param name="Row">ROw index of the cell that changed.</param>
    ''' <param name="blnIgnoreManualTax">(Optional) When edited (True) will not prompt the manual tax dialog, else (False) will generate a manual tax dialog. Defaulted as False.</param>
    ''' <returns>If True will cancel the edit.</returns>
    Friend Function FlxAfterEdit(Col As Integer, Row As Integer, Optional blnIgnoreManualTax As Boolean = False) As Boolean

        ' Both early exits leave the row untouched: one when the form's Tag marks it as closing,
        ' one when blnDontCalcTotals is set. They also skip the AutoSizeRows and
        ' ValidateGridAddNewIfNeeded calls at the end of the method.
        If Me.Tag = "Closing" Then Exit Function

        If blnDontCalcTotals = True Then Exit Function

        Dim strPartNo As String
        Dim strPriceList As String
        Dim blnFound, blnDisable As Boolean

        Try

#Region " Col 1 "

            ' The part number is read before the Col 1 branch clears the row, because the clear
            ' also wipes column 1. The saved text may be a part number or a barcode, and the
            ' lookups below search by it.
            strPartNo = flxSales(Row, 1)
            If Col = 1 Then
                ' The whole row is emptied first, so no price, override, flag or tax object from
                ' the previous item can carry into the new line. The paths below refill only the
                ' cells they need.
                flxSales.Rows(Row).Clear(ClearFlags.Content)

                ' Len of an empty or missing part number is zero, which VB treats as False. A
                ' blank entry therefore goes to the Else branch at the end of this region, which
                ' only makes sure a new blank row exists.
                If Len(strPartNo) Then

                    Try
                        ' The form shares one connection, cn, which is opened here on demand. The
                        ' Finally at the end of this Try closes it again, even when a branch
                        ' leaves through Exit Function.
                        If cn.State <> ConnectionState.Open Then
                            cn.Open()
                        End If

                        ' An empty strCustomerPricelist falls back to strDefaultPricelist. Only
                        ' that list's prices whose period covers the document date can match
                        ' below.
                        strPriceList = ""
                        If Len(strCustomerPricelist) = 0 Then
                            strPriceList = strDefaultPricelist
                        Else
                            strPriceList = strCustomerPricelist
                        End If

                        Dim oCommand = New SqlCommand
                        oCommand.Connection = cn

                        blnFound = False
                        blnDisable = False

                        ' The reads below rely on this column order by position: 0 description, 2
                        ' selling price, 3 stored part number, 4 unit cost (from decCostOnPO or
                        ' decLastPPUnit, chosen by bitUseLPPOnPO, divided by decBuyToStock). Then
                        ' 5 to 10 the six custom fields, 11 and 12 the preferred vendor and its
                        ' discounted price, 13 inactive flag, 14 default sale quantity. Then 15
                        ' extended description, 16 unit of measure, 17 mass, 18 volumetric weight,
                        ' 19 upsell count, 20 vendor currency, 21 item type. Reordering columns
                        ' shifts every ods.Item(n).
                        oCommand.CommandText = "SELECT tblInv.strDesc, tblInv.strStockUnit, tblInvPrice.decSelling, tblInv.strPartNumber, " & _
                                        "CASE bitUseLPPOnPO WHEN 0 THEN decCostOnPO / decBuyToStock ELSE decLastPPUnit / decBuyToStock END, " & _
                                        "tblInv.strField1,tblInv.strField2,tblInv.strField3,tblInv.strField4,tblInv.strField5,tblInv.strField6, " & _
                                        "ISNULL((SELECT strVendName FROM tblInvVend (NOLOCK) WHERE strPartNumber = @SQPart AND bitPreferred = 1),'') AS VendNumber, " & _
                                        "ISNULL((SELECT CASE WHEN decDiscPerc = 0 THEN decPrice ELSE decPrice - ROUND(decPrice * (decDiscPerc / 100), 2) END " & _
                                        "FROM tblInvVend (NOLOCK) WHERE strPartNumber = @SQPart AND bitPreferred = 1),0) AS VendPrice, " & _
                                        "tblInv.bitInactive, tblInv.decDefSaleQty, ISNULL(tblInv.strExtendedDesc, ''), tblInv.strUnitOfMeasure, " & _
                                        "tblInv.decMass, tblInv.decVolumetricWeight, " & _
                                        "ISNULL((SELECT COUNT(tblInvUpsell.strPartItemNumber) FROM tblInvUpsell (NOLOCK) WHERE tblInvUpsell.strPartNumber = " & _
                                        "tblInv.strPartNumber),0), " & _
                                        "ISNULL((SELECT strCurrency FROM tblInvVend (NOLOCK) INNER JOIN tblVendors (NOLOCK) ON tblInvVend.strVendName = tblVendors.strVendName " & _
                                        "WHERE strPartNumber = @SQPart AND bitPreferred = 1),0) AS VendCurrency, tblInv.intType,tblInv.strSellUnit, tblInv.strSellStockUnit " & _
                                        "FROM tblInv (NOLOCK) INNER JOIN tblInvPrice (NOLOCK) " & _
                                        "ON tblInv.strPartNumber = tblInvPrice.strPartNumber " & _
                                        "INNER JOIN tblPriceListsByDate (NOLOCK) " & _
                                        "ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID " & _
                                        "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) " & _
                                        "AND (tblInv.intType <> 5) AND tblInv.bitOtherCmp = 0 " & _
                                        "AND (tblInvPrice.strPricelist = @SQPricelist) " & _
                                        "AND (@SQDocDate BETWEEN tblPriceListsByDate.dteStartDate AND tblPriceListsByDate.dteFinishDate)"

                        ' The same typed text is bound to both @SQPart and @SQBarCode, so either
                        ' barcode finds the item as well as its part number. @SQDocDate selects
                        ' the price-list period whose start and finish dates enclose the quote's
                        ' document date.
                        oCommand.Parameters.AddWithValue("@SQPart", strPartNo).SqlDbType = SqlDbType.NVarChar
                        oCommand.Parameters.AddWithValue("@SQBarCode", strPartNo).SqlDbType = SqlDbType.NVarChar
                        oCommand.Parameters.AddWithValue("@SQPricelist", strPriceList).SqlDbType = SqlDbType.NVarChar
                        oCommand.Parameters.AddWithValue("@SQDocDate", dtpDocDate.Value).SqlDbType = SqlDbType.Date

                        Dim blnMarkUp As Boolean
                        Dim decPercentage As Decimal
                        ' SingleRow keeps only the first match. If the text matches several items,
                        ' for example one item's part number and another item's barcode, the row
                        ' the server returns first is used.
                        Using ods As SqlDataReader = oCommand.ExecuteReader(CommandBehavior.SingleRow)
                            If ods.HasRows = True Then
                                ods.Read()

                                blnDisable = ods.Item(13) 'Disable Item

                                ' An inactive item is refused. The row is cleared, column 1 is
                                ' reselected and the grid's cell-button handler is raised for the
                                ' same cell, and then the method leaves. The Using and Finally
                                ' blocks still dispose the reader and close the connection.
                                If blnDisable = True Then
                                    blnFound = True
                                    ods.Close()
                                    Beep()
                                    flxSales.Rows(Row).Clear(ClearFlags.Content)
                                    flxSales.Select(Row, 1, True)
                                    Dim e As New RowColEventArgs(Row, Col)
                                    flxSales_CellButtonClick(Nothing, e)
                                    Exit Function
                                Else
                                    ' Column 1 is overwritten with the stored part number, so a
                                    ' barcode entry becomes the real part number. strPartNo is
                                    ' updated to match, because every later query and helper call
                                    ' in this branch uses it.
                                    flxSales(Row, 1) = ods.Item(3)
                                    strPartNo = ods.Item(3)
                                    ' Column 3 takes the description, 4 the default sale quantity,
                                    ' 5 the sell unit and 8 the price-list selling price. Column
                                    ' 6, set next, holds the unit cost that the percent in column
                                    ' 7 is worked from.
                                    flxSales(Row, 3) = ods.Item(0)
                                    flxSales(Row, 4) = ods.Item(14)
                                    flxSales(Row, 5) = ods.Item("strSellUnit")
                                    flxSales(Row, 8) = ods.Item(2)

                                    ' A zero exchange rate is forced to 1 before any division by
                                    ' nudExchange below, which would otherwise raise a division
                                    ' error.
                                    If nudExchange.Value = 0 Then nudExchange.Value = 1

                                    ' With multicurrency on and a foreign-currency quote, the cost
                                    ' is chosen first. With no preferred vendor it is the item
                                    ' cost (field 4); with one it is the vendor's discounted price
                                    ' (field 12), or the item cost when that price is zero. The
                                    ' amount is divided by the exchange rate only when the quote
                                    ' currency differs from the vendor's, e.g. 150.00 at a rate of
                                    ' 15 gives 10.00. decVendorPrice is a form field that the Col
                                    ' 6 branch later reloads and compares.
                                    If StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled Then
                                        Dim decAlternativePrice As Decimal = 0
                                        If Len(ods.Item(11)) = 0 Then
                                            decAlternativePrice = Math.Round(ods.Item(4), 2)
                                        Else
                                            decVendorPrice = Math.Round(ods.Item(12), 2)
                                            If decVendorPrice = 0 Then
                                                decAlternativePrice = Math.Round(ods.Item(4), 2)
                                            Else
                                                decAlternativePrice = decVendorPrice
                                            End If
                                        End If
                                        If StrComp(cboCurrencyCodes.Text, ods.Item(20), CompareMethod.Text) <> 0 Then
                                            decAlternativePrice = decAlternativePrice / nudExchange.Value
                                        End If
                                        decAlternativePrice = Math.Round(decAlternativePrice, 2)
                                        flxSales(Row, 6) = decAlternativePrice
                                    Else
                                        ' Home-currency quotes use the same cost choice without
                                        ' any exchange conversion.
                                        If Len(ods.Item(11)) = 0 Then
                                            flxSales(Row, 6) = Math.Round(ods.Item(4), 2)
                                        Else
                                            decVendorPrice = Math.Round(ods.Item(12), 2)
                                            If decVendorPrice = 0 Then
                                                flxSales(Row, 6) = Math.Round(ods.Item(4), 2)
                                            Else
                                                flxSales(Row, 6) = decVendorPrice
                                            End If
                                        End If
                                    End If

                                    ' Column 7 is a markup on cost when blnUseMarkup is set,
                                    ' otherwise a margin on selling price. With cost 80 and price
                                    ' 100, markup is (100 - 80) / 80 * 100 = 25.00 and margin is
                                    ' (1 - 80 / 100) * 100 = 20.00. A zero cost gives a markup of
                                    ' 100 and a zero price gives a margin of 0, which avoids
                                    ' division by zero.
                                    If blnUseMarkup = True Then
                                        ' Items whose type field is 11 skip the markup calculation
                                        ' here. blnMarkUp makes column 7 come from
                                        ' GetBuyOutPricebyDocDate, which is called once the reader
                                        ' is closed.
                                        If CInt(ods.Item(21)) = 11 Then
                                            blnMarkUp = True
                                        ElseIf flxSales(Row, 6) = 0 Then
                                            flxSales(Row, 7) = 100
                                        Else
                                            decPercentage = flxSales(Row, 8) - flxSales(Row, 6)
                                            decPercentage = (decPercentage / flxSales(Row, 6)) * 100
                                            decPercentage = Math.Round(decPercentage, 2)
                                            flxSales(Row, 7) = decPercentage
                                        End If
                                    Else
                                        If flxSales(Row, 8) = 0 Then
                                            flxSales(Row, 7) = 0
                                        Else
                                            decPercentage = 1 - (flxSales(Row, 6) / flxSales(Row, 8))
                                            decPercentage = decPercentage * 100
                                            decPercentage = Math.Round(decPercentage, 2)
                                            flxSales(Row, 7) = decPercentage
                                        End If
                                    End If

                                    ' Column 12 starts as the unit selling price and is replaced
                                    ' further down by the discounted line total. Column 14 takes
                                    ' the unit cost.
                                    flxSales(Row, 12) = flxSales(Row, 8)
                                    flxSales(Row, 14) = flxSales(Row, 6)
                                    flxSales(Row, 16) = ods.Item(5)   'field1
                                    flxSales(Row, 17) = ods.Item(6)   'field2
                                    flxSales(Row, 18) = ods.Item(7)   'field3
                                    flxSales(Row, 19) = ods.Item(8)   'field4
                                    flxSales(Row, 20) = ods.Item(9)   'field5
                                    flxSales(Row, 21) = ods.Item(10)  'field6
                                    flxSales(Row, 22) = ""
                                    flxSales(Row, 23) = "" 'Overrides
                                    flxSales(Row, 24) = "" 'Overrides
                                    flxSales(Row, 25) = "" 'Overrides
                                    flxSales(Row, 26) = "" 'Overrides
                                    flxSales(Row, 27) = "" 'Overrides
                                    flxSales(Row, 28) = "" 'Overrides
                                    flxSales(Row, 29) = "" 'Overrides
                                    flxSales(Row, 30) = "" 'Overrides
                                    flxSales(Row, 31) = "" 'Overrides
                                    flxSales(Row, 32) = "" 'Overrides
                                    flxSales(Row, 33) = "" 'Overrides
                                    ' The discount percent and amount start at zero, so the
                                    ' discount matrix lookup below is the only source of a new
                                    ' item's line discount.
                                    flxSales(Row, 9) = 0
                                    flxSales(Row, 34) = 0 'discount amount
                                    flxSales(Row, 35) = ods.Item(11) 'Preffered Vendor

                                    flxSales(Row, 36) = False
                                    flxSales(Row, 38) = False


                                    ' With line-level salespeople, the header salesperson is
                                    ' copied to columns 40 and 46. If none is chosen, the previous
                                    ' line's value is copied, but only when Row is 2 or more.
                                    ' Column 46 holds the value the Col 40 branch restores when an
                                    ' authorisation is cancelled.
                                    If blnSPLineLevel = True Then
                                        If cboSalesPerson.SelectedIndex = -1 Then
                                            'Put the SalesPer from Line above into the Line being created
                                            If flxSales.Rows.Count - 1 > 1 And Row - 1 > 0 Then
                                                flxSales(Row, 40) = flxSales(Row - 1, 40)
                                                flxSales(Row, 46) = flxSales(Row - 1, 40)

                                            End If
                                        Else
                                            flxSales(Row, 40) = cboSalesPerson.SelectedItem
                                            flxSales(Row, 46) = cboSalesPerson.SelectedItem
                                        End If

                                    End If

                                    ' The extended description, mass, volumetric weight, unit of
                                    ' measure and upsell count go to columns 45, 47, 48, 49 and
                                    ' 51.
                                    flxSales(Row, 45) = ods.Item(15)
                                    flxSales(Row, 47) = ods.Item(17)
                                    flxSales(Row, 48) = ods.Item(18)
                                    flxSales(Row, 49) = ods.Item(16)
                                    flxSales(Row, 51) = ods.Item(19)

                                    ' Processing documents add mass times default quantity to the
                                    ' weight total, e.g. mass 2.5 and quantity 4 add 10 to
                                    ' nudWeightCL, and volumetric weight to its total the same
                                    ' way. Other documents reset both totals to 0.
                                    If blnActivateProcessingDoc = True Then

                                        nudWeightCL.Value = nudWeightCL.Value + (ods.Item(17) * ods.Item(14))
                                        nudVolumetricCL.Value = nudVolumetricCL.Value + (ods.Item(18) * ods.Item(14))

                                    Else
                                        nudWeightCL.Value = 0
                                        nudVolumetricCL.Value = 0

                                    End If

                                    ' The reader is closed before the follow-up calls, because a
                                    ' SqlConnection without multiple active result sets cannot run
                                    ' another command while a reader is open. The vendor price
                                    ' query inside this Using relies on that as well.
                                    ods.Close()

                                    ' This applies the deferred column 7 for the flagged item
                                    ' type, now that the connection is free.
                                    If blnMarkUp = True Then
                                        flxSales(Row, 7) = GetBuyOutPricebyDocDate(strPartNo, strCustomerPricelist)
                                    End If
                                    flxSales(Row, 2) = FetchInvLocation(strPartNo, False, "")
                                    blnFound = True
                                End If
                            Else
                                blnFound = False
                                ods.Close()
                            End If


                            ' The currency check runs only when both a preferred vendor and a
                            ' customer are present. A mismatch sets column 38, which later stops
                            ' the Col 6 branch from offering vendor price updates. It also clears
                            ' a pending "Record" tag on btnRecord, warns the user and replaces the
                            ' cost in column 6.
                            If Len(flxSales(Row, 35)) > 0 And Len(txtCustNumber.Text) > 0 Then
                                If CheckCurrencyCodeDiffers(Row) Then
                                    flxSales(Row, 38) = True

                                    If btnRecord.Tag = "Record" Then btnRecord.Tag = ""

                                    MessageBox.Show("The currency code of the " & PL_NameVendors & " is not the same as the currency code of the " & PL_NameCustomer & ". The default " & PL_NameVendors & " price will be used for the Purchase Order Creation and the Price on the Freehand Quote will be used for reference purposes only.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                                    'Re-calculate the line price
                                    Dim decNewPrice As Decimal = 0

                                    ' The new cost is the vendor's local price uplifted by the
                                    ' landed cost factor as a percent. A local price of 100 with a
                                    ' factor of 15 gives 100 * (15 + 100) / 100 = 115.00, which is
                                    ' then divided by the exchange rate for a foreign-currency
                                    ' quote and rounded to 2 places.
                                    Dim ocmd2 = New SqlCommand("SELECT ISNULL(decLocalPrice * ((decLandedCostFactor + 100) / 100), 0) FROM tblInvVend (NOLOCK) WHERE strPartNumber = @SQPart AND bitPreferred = 1", cn)
                                    ocmd2.Parameters.AddWithValue("@SQPart", strPartNo)

                                    decNewPrice = ocmd2.ExecuteScalar

                                    If StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled Then
                                        decNewPrice = decNewPrice / nudExchange.Value
                                    End If

                                    decNewPrice = Math.Round(decNewPrice, 2)
                                    flxSales(Row, 6) = decNewPrice

                                End If
                            End If
                        End Using

                        'Enable Images Button if they exist
                        Dim ocmd3 = New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg (NOLOCK) WHERE strPartNumber = @SQPart", cn)
                        ocmd3.Parameters.AddWithValue("@SQPart", strPartNo)
                        ' The image count for the resolved part fills column 39 and sets the
                        ' form-level View Images button, so the button follows the last part
                        ' entered on any row.
                        Dim oresult = ocmd3.ExecuteScalar

                        Dim iImagesCount As Integer = 0
                        ' The count is parsed from the scalar's text. If parsing fails, column 39
                        ' and the button are left as they were.
                        If Int32.TryParse(oresult.ToString, iImagesCount) Then

                            flxSales(Row, 39) = iImagesCount
                            btnViewImages.Enabled = iImagesCount > 0

                        End If

                        If blnFound = False Then
                            ' The parameters are cleared before oCommand is reused; otherwise
                            ' @SQPart would be added twice and the query would fail.
                            oCommand.Parameters.Clear()

                            ' This fallback takes the most recent earlier quote line, the one with
                            ' the highest strOrdDocID, for the same part in the quote's currency.
                            ' Fields are read by position: 0 description, 1 unit, 2 cost, 3
                            ' percent, 4 decPriceEaInc, 5 decEaIncTaxF, 6 to 11 custom fields, 12
                            ' preferred vendor. The location is read by name, and the quantity is
                            ' set to 1 rather than taken from the history.
                            oCommand.CommandText = "SELECT TOP(1) strPartDesc, strUnit, decCost, decMarkUp, decPriceEaInc, decEaIncTaxF, strInvField1, strInvField2, strInvField3, strInvField4, strInvField5, strInvField6, " & _
                                           "ISNULL((SELECT strVendName FROM tblInvVend (NOLOCK) WHERE strPartNumber = @SQPart AND bitPreferred = 1),'') AS VendNumber, " & _
                                           "strLocation FROM tblOrderDocQDT (NOLOCK) " & _
                                           "WHERE strPartNumber = @SQPart AND strCurrency = @SQCurrency ORDER BY strOrdDocID DESC"

                            oCommand.Parameters.AddWithValue("@SQPart", strPartNo).SqlDbType = SqlDbType.NVarChar
                            oCommand.Parameters.AddWithValue("@SQCurrency", cboCurrencyCodes.Text).SqlDbType = SqlDbType.NVarChar
                            Using oDR As SqlDataReader = oCommand.ExecuteReader(CommandBehavior.SingleRow)
                                If oDR.HasRows = True Then
                                    oDR.Read()
                                    flxSales(Row, 1) = strPartNo
                                    flxSales(Row, 2) = oDR.Item("strLocation")
                                    flxSales(Row, 3) = oDR.Item(0)
                                    flxSales(Row, 4) = 1
                                    flxSales(Row, 5) = oDR.Item(1)

                                    If nudExchange.Value = 0 Then nudExchange.Value = 1

                                    ' For a foreign-currency quote, the selling price comes from
                                    ' field 5 and the old cost is converted at today's exchange
                                    ' rate. In home currency, cost and price are copied as stored.
                                    ' The percent in column 7 is copied unchanged, not derived
                                    ' from the two.
                                    If StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled Then
                                        flxSales(Row, 8) = oDR.Item(5) * 1
                                        Dim decAlternativePrice As Decimal = oDR.Item(2)
                                        decAlternativePrice = decAlternativePrice / nudExchange.Value
                                        decAlternativePrice = Math.Round(decAlternativePrice, 2)
                                        flxSales(Row, 6) = decAlternativePrice
                                    Else
                                        flxSales(Row, 6) = oDR.Item(2)
                                        flxSales(Row, 8) = oDR.Item(4)
                                    End If
                                    flxSales(Row, 7) = oDR.Item(3)
                                    flxSales(Row, 12) = flxSales(Row, 8)
                                    flxSales(Row, 14) = flxSales(Row, 6)
                                    flxSales(Row, 16) = oDR.Item(6)   'field1
                                    flxSales(Row, 17) = oDR.Item(7)   'field2
                                    flxSales(Row, 18) = oDR.Item(8)   'field3
                                    flxSales(Row, 19) = oDR.Item(9)   'field4
                                    flxSales(Row, 20) = oDR.Item(10)  'field5
                                    flxSales(Row, 21) = oDR.Item(11)  'field6
                                    flxSales(Row, 22) = ""
                                    flxSales(Row, 23) = "" 'Overrides
                                    flxSales(Row, 24) = "" 'Overrides
                                    flxSales(Row, 25) = "" 'Overrides
                                    flxSales(Row, 26) = "" 'Overrides
                                    flxSales(Row, 27) = "" 'Overrides
                                    flxSales(Row, 28) = "" 'Overrides
                                    flxSales(Row, 29) = "" 'Overrides
                                    flxSales(Row, 30) = "" 'Overrides
                                    flxSales(Row, 31) = "" 'Overrides
                                    flxSales(Row, 32) = "" 'Overrides
                                    flxSales(Row, 33) = "" 'Overrides
                                    flxSales(Row, 9) = 0
                                    flxSales(Row, 34) = 0 'discount amount
                                    flxSales(Row, 35) = oDR.Item(12) 'Preffered Vendor
                                    flxSales(Row, 36) = False
                                    flxSales(Row, 38) = False

                                    oDR.Close()

                                    'Default the inventory location from %Warehouse table
                                    flxSales(Row, 2) = FetchInvLocation(strPartNo, False, "")
                                    ' FetchInvLocation overrides the stored location, and a
                                    ' Nothing result falls back to strDefaultInvLocation. The
                                    ' inventory path above has no such fallback.
                                    If flxSales(Row, 2) Is Nothing Then
                                        flxSales(Row, 2) = strDefaultInvLocation
                                    End If
                                    blnFound = True
                                Else
                                    blnFound = False
                                    oDR.Close()
                                End If
                            End Using
                        End If

                        ' For an unknown part, the typed text is kept as the part number. The line
                        ' gets a placeholder description, quantity 1, unit "EA", zero prices and
                        ' the form's decMarkMargPercent in column 7.
                        If blnFound = False Then
                            flxSales(Row, 1) = strPartNo
                            flxSales(Row, 2) = strDefaultInvLocation
                            flxSales(Row, 3) = "DESCRIPTION"
                            flxSales(Row, 4) = 1
                            flxSales(Row, 5) = "EA"
                            flxSales(Row, 6) = 0.0
                            flxSales(Row, 7) = decMarkMargPercent
                            flxSales(Row, 8) = 0.0
                            flxSales(Row, 9) = 0.0
                            flxSales(Row, 12) = 0.0
                            flxSales(Row, 14) = 0.0
                            flxSales(Row, 16) = ""
                            flxSales(Row, 17) = ""
                            flxSales(Row, 18) = ""
                            flxSales(Row, 19) = ""
                            flxSales(Row, 20) = ""
                            flxSales(Row, 21) = ""
                            flxSales(Row, 22) = ""
                            flxSales(Row, 23) = "" 'Overrides
                            flxSales(Row, 24) = "" 'Overrides
                            flxSales(Row, 25) = "" 'Overrides
                            flxSales(Row, 26) = "" 'Overrides
                            flxSales(Row, 27) = "" 'Overrides
                            flxSales(Row, 28) = "" 'Overrides
                            flxSales(Row, 29) = "" 'Overrides
                            flxSales(Row, 30) = "" 'Overrides
                            flxSales(Row, 31) = "" 'Overrides
                            flxSales(Row, 32) = "" 'Overrides
                            flxSales(Row, 33) = "" 'Overrides
                            flxSales(Row, 34) = 0.0
                            flxSales(Row, 35) = ""
                            flxSales(Row, 36) = False
                            flxSales(Row, 38) = False
                        End If

                        'Check item type
                        Dim ocmd5 = New SqlCommand("SELECT ISNULL(intType, 0) FROM tblInv (NOLOCK) WHERE (strPartNumber = @SQPart OR strBarCode = @SQBarCode OR strBarCode2 = @SQBarCode)", cn)
                        ocmd5.Parameters.AddWithValue("@SQPart", strPartNo).SqlDbType = SqlDbType.NVarChar
                        ocmd5.Parameters.AddWithValue("@SQBarCode", strPartNo).SqlDbType = SqlDbType.NVarChar

                        Dim iInvType As Integer = ocmd5.ExecuteScalar

                        'Get Discount %
                        Dim decDiscPerc As Decimal?
                        ' GetPricebyDocDate returns a nullable value, and any exception from it is
                        ' treated as no value. The three branches below depend on whether a value
                        ' came back.
                        Try
                            decDiscPerc = GetPricebyDocDate(strPartNo, Convert.ToString(dtpDocDate.Value))
                        Catch
                            decDiscPerc = Nothing
                        End Try

                        ' With a value and a zero cost, the cost is set to the selling price and
                        ' the percent to 0. With a value and no preferred vendor, the price is
                        ' rebuilt from cost using the markup formula in either mode, and column 7
                        ' is then recalculated in the active mode. For example, cost 80 at 20
                        ' gives 96.00, which in margin mode becomes (1 - 80 / 96) * 100 = 16.67.
                        ' With no value, a found item gets zero cost and percent, and a
                        ' placeholder line is left as it is.
                        If (decDiscPerc.HasValue And flxSales(Row, 6) = 0) Then
                            flxSales(Row, 6) = flxSales(Row, 8)
                            flxSales(Row, 7) = 0
                        ElseIf decDiscPerc.HasValue And Len(flxSales(Row, 35)) = 0 Then
                            Dim decMarkUp As Decimal
                            decMarkUp = flxSales(Row, 7) / 100
                            flxSales(Row, 8) = flxSales(Row, 6) + (decMarkUp * flxSales(Row, 6))

                            'Re-Calc Mark Up %
                            If blnUseMarkup = True Then
                                decPercentage = flxSales(Row, 8) - flxSales(Row, 6)
                                decPercentage = (decPercentage / flxSales(Row, 6)) * 100
                                decPercentage = Math.Round(decPercentage, 2)
                                flxSales(Row, 7) = decPercentage
                            Else
                                If flxSales(Row, 8) = 0 Then
                                    flxSales(Row, 7) = 0
                                Else
                                    decPercentage = 1 - (flxSales(Row, 6) / flxSales(Row, 8))
                                    decPercentage = decPercentage * 100
                                    decPercentage = Math.Round(decPercentage, 2)
                                    flxSales(Row, 7) = decPercentage
                                End If
                            End If

                        ElseIf decDiscPerc.HasValue = False And blnFound = True Then
                            'Blank mark up if item type is buyout and not in stock yet
                            flxSales(Row, 6) = 0
                            flxSales(Row, 7) = 0
                        End If

                        ' Line Discount
                        Dim decGrossTotal, decGrossDiscAmt, decTotalWithDiscount As Decimal
                        ' The discount percent comes from the matrix row that matches both the
                        ' customer's category and the item's category; txtCustNumber.Text is
                        ' matched against strCustName. With no match the discount is 0, and with
                        ' several only the first row read is used.
                        Dim ocmd4 = New SqlCommand("SELECT decDiscount FROM tblDiscountMatrix (NOLOCK) INNER JOIN tblCustomers ON tblDiscountMatrix.strCustCategory = tblCustomers.strCustCategory " & _
                                 "INNER JOIN tblInv ON tblDiscountMatrix.strInvCategory = tblInv.strCategory WHERE tblCustomers.strCustName = @SQstrCustName AND tblInv.strPartNumber = @SQstrPartNumber", cn)
                        ocmd4.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
                        ocmd4.Parameters.AddWithValue("@SQstrPartNumber", strPartNo)


                        Using odr4 = ocmd4.ExecuteReader
                            If odr4.HasRows = True Then
                                odr4.Read()
                                flxSales(Row, 9) = odr4.Item(0)
                            Else
                                flxSales(Row, 9) = 0
                            End If
                            odr4.Close()
                        End Using


                        '32 Calculate Line Discount Amount and Total Line Price Including Markup
                        decGrossTotal = Math.Round((flxSales(Row, 4) * flxSales(Row, 8)), 2)
                        ' Every branch applies the same discount clamp. A percent of 100 or more
                        ' is capped at 100 and discounts the whole gross, and a negative percent
                        ' becomes 0. Otherwise the amount is the rounded percentage of gross,
                        ' stored as a negative number in column 34. For example, quantity 3 at
                        ' 19.99 gives a gross of 59.97, and 10 percent gives -6.00.
                        If flxSales(Row, 9) >= 100 Then
                            flxSales(Row, 9) = 100
                            decGrossDiscAmt = decGrossTotal * (-1)
                        ElseIf flxSales(Row, 9) < 0 Then
                            flxSales(Row, 9) = 0
                            decGrossDiscAmt = 0
                        Else
                            decGrossDiscAmt = Math.Round((decGrossTotal * (flxSales(Row, 9) / 100)), 2) * (-1)
                        End If

                        flxSales(Row, 34) = decGrossDiscAmt

                        ' Subtract Discount Amount from Gross Total and multiply for QTY
                        decTotalWithDiscount = flxSales(Row, 8)
                        ' The line total is selling price times quantity plus the negative
                        ' discount, rounded to cents; the example above gives 59.97 - 6.00 =
                        ' 53.97.
                        decTotalWithDiscount = Math.Round((decTotalWithDiscount * flxSales(Row, 4)) + decGrossDiscAmt, 2)
                        flxSales(Row, 12) = decTotalWithDiscount

                        'Item tax exemptions and default tax line
                        If Not oTaxCodes.TaxNotSetup Then
                            ' The item's exemptions are read from tblInvEx and combined with the
                            ' form's tax codes and customer exemptions in a new clTaxLine. The
                            ' form's strTaxCode becomes the line code in column 10. Later branches
                            ' cast column 13 to clTaxLine, so this step must run before they
                            ' recalculate tax on the row.
                            Dim oItemExemptions As New clTaxExemptions
                            Dim ocmd7 = New SqlCommand("SELECT strTaxName FROM tblInvEx (NOLOCK) WHERE strPartNumber = @SQPart", cn)
                            ocmd7.Parameters.AddWithValue("@SQPart", strPartNo)

                            Using odr7 = ocmd7.ExecuteReader
                                While odr7.Read
                                    oItemExemptions.Add(odr7.Item(0))
                                End While
                                odr7.Close()
                            End Using

                            flxSales(Row, 10) = strTaxCode
                            Dim oTaxLine As New clTaxLine(oTaxCodes, oCustomerExemptions, oItemExemptions)
                            oTaxLine.InputTaxCode = strTaxCode
                            flxSales(Row, 13) = oTaxLine
                        Else
                            ' With tax not set up, the code is left blank and no tax object is
                            ' stored. Later branches check TaxNotSetup before reading column 13.
                            flxSales(Row, 10) = ""
                        End If

                        ' For ordinary items, the tax line is given the line total and code.
                        ' Column 11 takes its total only when the line is valid; otherwise it
                        ' keeps its value, which after the row clear is empty.
                        If CheckIsMTVorOverrideTaxItem(strPartNo) = False Then
                            If Not oTaxCodes.TaxNotSetup Then

                                Try
                                    Dim oTaxLineTmp As clTaxLine

                                    oTaxLineTmp = flxSales(Row, 13)

                                    oTaxLineTmp.InputLineAmount = flxSales(Row, 12)

                                    oTaxLineTmp.InputTaxCode = flxSales(Row, 10)

                                    If Not oTaxLineTmp.LineNotValid Then
                                        flxSales(Row, 11) = oTaxLineTmp.ReturnTotalTax
                                    End If

                                Catch ex As Exception
                                    Throw ex
                                End Try
                            End If
                        Else
                            If Not blnRecordInProgress Then
                                'The calculated tax will be taken from MTVGrid and cascaded down.
                                Dim objSales As SalesEntity = clDataConversion.FromFlxGridToEntity(CreateDataConversionModel(flxSales.Rows(Row)))
                                ' Minimum-tax or override items are converted to a SalesEntity,
                                ' recalculated by MinimumTaxValueHelper and written back, except
                                ' while a record is in progress.
                                MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Quantity, objSales, strTaxCode, oTaxCodes, oCustomerExemptions, Nothing, PickedDocumentNumber, False, 0D)
                                FromEntityToFlxGrid(objSales, flxSales.Rows(Row))
                            End If
                            ' The recursive call with column 9 redoes the discount, total and tax
                            ' on the updated row. The Col 9 branch does not call FlxAfterEdit
                            ' itself, so the recursion stops after one level, though that call
                            ' also runs the closing grid updates.
                            FlxAfterEdit(9, Row, False)
                        End If

                    Catch ex As Exception

                        ' Any failure during the lookups clears the row, returns to column 1,
                        ' shows the error dialog and leaves. This skips contract pricing, BOM
                        ' loading and the closing grid updates.
                        flxSales.Rows(Row).Clear(ClearFlags.Content)
                        flxSales.Select(Row, 1, True)
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        Exit Function

                    Finally

                        Try
                            ' ConnectionState.Closed is zero, so any other state counts as True
                            ' and leads to Close. Errors raised while closing are ignored.
                            If cn.State Then cn.Close()
                        Catch
                        End Try

                    End Try

                    ' Contract pricing and the BOM load run only after a part entry succeeds.
                    ' LoadBOM is given True here and False from the quantity branch.
                    CalcContractPricing()
                    LoadBOM(Row, True)

                Else
                    ' A blank part number only makes sure a spare row exists, then leaves before
                    ' the closing calls.
                    ValidateGridAddNewIfNeeded(False)
                    Exit Function
                End If

            End If

#End Region 'Col 1

#Region " Col 3 "
            If Col = 3 Then

                'Truncate The Description if greater than 500
                If Len(flxSales(Row, 3)) > 500 Then
                    flxSales(Row, 3) = Mid(flxSales(Row, 3), 1, 500)
                End If
            End If
#End Region 'Col 3

#Region " Col 4 "
            If Col = 4 Then

                ' A zero quantity is reset to 1 with a warning, and a pending "Record" tag is
                ' cleared first. Negative quantities are let through.
                If flxSales(Row, 4) = 0 Then
                    flxSales(Row, 4) = 1
                    If btnRecord.Tag = "Record" Then btnRecord.Tag = ""
                    MessageBox.Show("Quantity cannot be zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                ' The quantity is rounded to 2 decimals, e.g. 2.3456 becomes 2.35, before it
                ' enters the totals.
                flxSales(Row, 4) = Math.Round(flxSales(Row, 4), 2) 'Round Qty to 2 decimal places

                Dim decGrossDiscAmt As Decimal = 0 ' 32 Line Discount

                ' Calculate discount from Company Pricelist if any
                Dim decGrossTotal As Decimal = Math.Round(flxSales(Row, 4) * flxSales(Row, 8), 2)
                If flxSales(Row, 9) >= 100 Then
                    flxSales(Row, 9) = 100
                    decGrossDiscAmt = decGrossTotal * (-1)
                ElseIf flxSales(Row, 9) < 0 Then
                    flxSales(Row, 9) = 0
                    decGrossDiscAmt = 0
                Else
                    decGrossDiscAmt = Math.Round((decGrossTotal * (flxSales(Row, 9) / 100)), 2) * (-1)
                End If
                flxSales(Row, 34) = decGrossDiscAmt

                Dim decTotalWithDiscount As Decimal = flxSales(Row, 8)
                decTotalWithDiscount = Math.Round(decTotalWithDiscount * flxSales(Row, 4), 2)

                flxSales(Row, 12) = decTotalWithDiscount + decGrossDiscAmt
                ' Column 14 is the cost extension, quantity times unit cost, e.g. 3 at 80 gives
                ' 240.00.
                flxSales(Row, 14) = Math.Round(flxSales(Row, 4) * flxSales(Row, 6), 2)

                If CheckIsMTVorOverrideTaxItem(flxSales(Row, 1)) = False Then
                    If Not oTaxCodes.TaxNotSetup Then

                        Try
                            Dim oTaxLineTmp As clTaxLine
                            oTaxLineTmp = flxSales(Row, 13)

                            ' When told to ignore manual tax and the line carries a manual tax,
                            ' the current column 11 amount is copied into every detail line, so
                            ' the user's amount is kept. When not ignoring, tax is recomputed from
                            ' the new line total. Ignoring with no manual tax changes nothing.
                            If blnIgnoreManualTax And oTaxLineTmp.ReturnManualTax Then

                                For intLineIdx = 0 To oTaxLineTmp.Count - 1
                                    oTaxLineTmp.DetailLine(intLineIdx).EnterTaxAmount = flxSales(Row, 11)
                                Next

                                If Not oTaxLineTmp.LineNotValid Then
                                    flxSales(Row, 11) = oTaxLineTmp.ReturnTotalTax
                                End If

                            ElseIf Not blnIgnoreManualTax Then

                                oTaxLineTmp.InputLineAmount = flxSales(Row, 12)

                                oTaxLineTmp.InputTaxCode = flxSales(Row, 10)

                                If Not oTaxLineTmp.LineNotValid Then
                                    flxSales(Row, 11) = oTaxLineTmp.ReturnTotalTax
                                End If

                            End If

                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                Else
                    If Not blnRecordInProgress Then
                        Dim objSales As SalesEntity = clDataConversion.FromFlxGridToEntity(CreateDataConversionModel(flxSales.Rows(Row)))
                        MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Quantity, objSales, strTaxCode, oTaxCodes, oCustomerExemptions, Nothing, PickedDocumentNumber, False, 0D)
                        FromEntityToFlxGrid(objSales, flxSales.Rows(Row))
                    End If
                    FlxAfterEdit(9, Row, False)
                End If

                ' Upsell items are fetched at most once per line. This happens when upsell copying
                ' is not suppressed, column 51 reads True and column 52 False; the quantity is
                ' passed in decQuantityUpsell. Column 52 is then set unless blnUpsellItemLoad
                ' reports a load, which blocks a repeat, and errors here are swallowed.
                If blnCopyNoUpsell = False Then
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        If flxSales(Row, 51) = True And flxSales(Row, 52) = False Then
                            decQuantityUpsell = flxSales(Row, 4)
                            FetchUpsellItems(flxSales(Row, 1), False, Row)
                            If blnUpsellItemLoad = False Then flxSales(Row, 52) = True
                        End If

                    Catch
                    Finally
                        Try
                            If cn.State Then cn.Close()
                        Catch
                        End Try
                    End Try
                End If

                CalcContractPricing()


                Dim intCountContainer As Boolean = False

                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' A part with any row in tblInvContainers makes CheckContainersBtn run for
                    ' this line. A failed query counts as no containers.
                    Dim ocmdx = New SqlCommand("SELECT COUNT(strPartNumber) FROM tblInvContainers (NOLOCK) WHERE strPartNumber = @SQstrPartNumber", cn)
                    ocmdx.Parameters.AddWithValue("@SQstrPartNumber", flxSales(Row, 1))

                    If ocmdx.ExecuteScalar > 0 Then
                        intCountContainer = True
                    Else
                        intCountContainer = False
                    End If

                Catch
                    intCountContainer = False

                Finally

                    Try
                        If cn.State Then cn.Close()
                    Catch
                    End Try

                End Try

                If intCountContainer Then
                    CheckContainersBtn(False, True, Row)
                End If


                ' The BOM reload after a quantity change is skipped while a record is in progress.
                If blnRecordInProgress = False Then
                    LoadBOM(Row, False)
                End If

            End If
#End Region 'Col 4

#Region " Col 5 "
            If Col = 5 Then
                ' The unit text is cut to its first 15 characters.
                If Len(flxSales(Row, 5)) > 15 Then
                    flxSales(Row, 5) = Mid(flxSales(Row, 5), 1, 15)
                End If
            End If
#End Region 'Col 5

#Region " Col 6 "

            If Col = 6 Then
                ' * Processing documents, credits and special quotes now accept negative values and are converted to positive.
                'if document is credit or processing and value is negative then convert to positive
                If flxSales(Row, 6) < 0 And flxSales(Row, 36) = False Then
                    ' A negative cost is made positive unless column 36 is True, in which case it
                    ' stays as entered.
                    flxSales(Row, 6) = flxSales(Row, 6) * (-1)
                End If

                ' The vendor price check runs only for lines with a preferred vendor and no
                ' currency-mismatch flag. The vendor's list price, discounted price and discount
                ' percent are reloaded. decVendorPrice is overwritten only when a row is found; if
                ' the query fails, the previous value stays.
                If Len(flxSales(Row, 35)) > 0 And flxSales(Row, 38) = False Then
                    Dim decVendorListPrice As Decimal = 0
                    Dim decDiscPerc As Decimal = 0
                    Try
                        If cn.State <> ConnectionState.Open Then
                            cn.Open()
                        End If

                        Dim ocmdy = New SqlCommand("SELECT decPrice, CASE WHEN decDiscPerc = 0 THEN decPrice ELSE decPrice - ROUND(decPrice * (decDiscPerc / 100), 2) END AS decPriceDisc, decDiscPerc FROM tblInvVend (NOLOCK) WHERE strPartNumber = @SQstrPartNumber AND strVendName = @SQstrVendName", cn)
                        ocmdy.Parameters.AddWithValue("@SQstrPartNumber", flxSales(Row, 1)).SqlDbType = SqlDbType.NVarChar
                        ocmdy.Parameters.AddWithValue("@SQstrVendName", flxSales(Row, 35)).SqlDbType = SqlDbType.NVarChar
                        Using odr = ocmdy.ExecuteReader(CommandBehavior.SingleRow)
                            If odr.HasRows Then
                                odr.Read()
                                decVendorListPrice = odr.Item("decPrice")
                                decVendorPrice = odr.Item("decPriceDisc")
                                decDiscPerc = odr.Item("decDiscPerc")
                            End If
                        End Using

                    Catch
                    Finally
                        Try
                            If cn.State Then cn.Close()
                        Catch
                        End Try
                    End Try

                    ' A cost that differs from the vendor's discounted price is offered as the new
                    ' vendor price. It is first turned back into an undiscounted list price: with
                    ' a 10 percent vendor discount, a cost of 90.00 becomes 90 / (100 - 10) * 100
                    ' = 100.00.
                    If flxSales(Row, 6) <> decVendorPrice Then

                        Dim decVendorPriceDiscU As Decimal = 0
                        If decDiscPerc = 0 Then
                            decVendorPriceDiscU = flxSales(Row, 6)
                        Else
                            decVendorPriceDiscU = Math.Round(((flxSales(Row, 6) / (100 - decDiscPerc)) * 100), 2)
                        End If

                        Dim strLabel As String = ""
                        If decDiscPerc = 0 Then
                            strLabel = String.Format("Would You Like To Update The " & PL_NameVendors & " Price For This Item?{0}{0}Old Price: {1}{0}New Price: {2}", Environment.NewLine, oCurrencyFormat.FormatNumberToCurrency(decVendorPrice, cboCurrencyCodes.Text), oCurrencyFormat.FormatNumberToCurrency(decVendorPriceDiscU, cboCurrencyCodes.Text))
                        Else
                            strLabel = String.Format("Would You Like To Update The " & PL_NameVendors & " Price For This Item?{0}{0}Current " & PL_NameVendors & " Discount (%): {3}{0}{0}Old Price: {1}{0}New Price: {2}", Environment.NewLine, oCurrencyFormat.FormatNumberToCurrency(decVendorListPrice, cboCurrencyCodes.Text), oCurrencyFormat.FormatNumberToCurrency(decVendorPriceDiscU, cboCurrencyCodes.Text), Math.Round(decDiscPerc, 2))
                        End If

                        ' Answering Yes stores that list price and scales decLocalPrice by the
                        ' same ratio. For example, old price 100, local 1500 and new price 110
                        ' give 110 * 1500 / 100 = 1650.00. Failures go to the error dialog, and
                        ' decVendorPrice then follows the cell.
                        If MessageBox.Show(strLabel, "Cost Price Change", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = vbYes Then
                            Try
                                If cn.State <> ConnectionState.Open Then
                                    cn.Open()
                                End If
                                Dim ocmd6 = New SqlCommand("UPDATE tblInvVend SET decPrice = @SQdecPrice, decLocalPrice = ROUND(@SQdecPrice * (decLocalPrice / decPrice),2) WHERE strVendName = @SQstrVendName AND strPartNumber = @SQstrPartNumber", cn)
                                ocmd6.Parameters.AddWithValue("@SQdecPrice", decVendorPriceDiscU).SqlDbType = SqlDbType.Decimal
                                ocmd6.Parameters.AddWithValue("@SQstrVendName", flxSales(Row, 35)).SqlDbType = SqlDbType.NVarChar
                                ocmd6.Parameters.AddWithValue("@SQstrPartNumber", flxSales(Row, 1)).SqlDbType = SqlDbType.NVarChar
                                ocmd6.ExecuteNonQuery()
                                decVendorPrice = flxSales(Row, 6)
                            Catch ex As Exception
                                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                            Finally
                                Try
                                    If cn.State Then cn.Close()
                                Catch
                                End Try
                            End Try
                        End If
                    End If
                End If

                ' The selling price is rebuilt from cost and column 7. A zero percent copies the
                ' cost, markup 25 on 80 gives 80 * 1.25 = 100.00, and margin 20 on 80 gives 80 /
                ' 0.8 = 100.00.
                If flxSales(Row, 7) = 0 Then
                    flxSales(Row, 8) = flxSales(Row, 6)
                ElseIf blnUseMarkup = True Then
                    flxSales(Row, 8) = Math.Round((flxSales(Row, 6) * (1 + (flxSales(Row, 7) / 100))), 2)
                Else
                    flxSales(Row, 8) = Math.Round(flxSales(Row, 6) / (1 - (flxSales(Row, 7) / 100)), 2)
                End If

                Dim decGrossDiscAmt As Decimal = 0 '32 Line Discount
                Dim decTotalWithDiscount As Decimal = 0
                decTotalWithDiscount = Math.Round(flxSales(Row, 4) * flxSales(Row, 8), 2)

                If flxSales(Row, 9) >= 100 Then
                    flxSales(Row, 9) = 100
                    decGrossDiscAmt = decTotalWithDiscount * (-1)
                ElseIf flxSales(Row, 9) < 0 Then
                    flxSales(Row, 9) = 0
                    decGrossDiscAmt = 0
                Else
                    decGrossDiscAmt = Math.Round((decTotalWithDiscount * (flxSales(Row, 9) / 100)), 2) * (-1)
                End If
                flxSales(Row, 34) = decGrossDiscAmt
                flxSales(Row, 12) = Math.Round((flxSales(Row, 4) * flxSales(Row, 8)) + decGrossDiscAmt, 2)

                If CheckIsMTVorOverrideTaxItem(flxSales(Row, 1)) = False Then
                    ' Tax recalculation is skipped while column 36 is True, the same flag that
                    ' keeps a negative cost.
                    If Not oTaxCodes.TaxNotSetup And flxSales(Row, 36) = False Then
                        Try
                            Dim oTaxLineTmp As clTaxLine
                            oTaxLineTmp = flxSales(Row, 13)

                            oTaxLineTmp.InputLineAmount = flxSales(Row, 12)


                            oTaxLineTmp.InputTaxCode = flxSales(Row, 10)

                            If Not oTaxLineTmp.LineNotValid Then
                                flxSales(Row, 11) = oTaxLineTmp.ReturnTotalTax
                            End If

                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                Else
                    If Not blnRecordInProgress Then
                        Dim objSales As SalesEntity = clDataConversion.FromFlxGridToEntity(CreateDataConversionModel(flxSales.Rows(Row)))
                        MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Quantity, objSales, strTaxCode, oTaxCodes, oCustomerExemptions, Nothing, PickedDocumentNumber, False, 0D)
                        FromEntityToFlxGrid(objSales, flxSales.Rows(Row))
                    End If
                    FlxAfterEdit(9, Row, False)
                End If

                ' The cost extension is updated last, from the possibly sign-corrected cost.
                flxSales(Row, 14) = Math.Round(flxSales(Row, 4) * flxSales(Row, 6), 2)
                CalcContractPricing()

            End If
#End Region 'Col 6

#Region " Col 7 "
            If Col = 7 Then

                ' In margin mode a 100 percent margin would divide by zero below, so it is lowered
                ' to 99.99. A cost of 80 then sells at 80 / 0.0001 = 800000.00.
                If blnUseMarkup = False Then
                    If flxSales(Row, 7) = 100 Then
                        flxSales(Row, 7) = 99.99
                    End If
                End If

                ' This is the same price rebuild as in the Col 6 branch, now driven by the new
                ' percent; the cost in column 6 does not change.
                If flxSales(Row, 7) = 0 Then
                    flxSales(Row, 8) = flxSales(Row, 6)
                ElseIf blnUseMarkup = True Then
                    flxSales(Row, 8) = Math.Round((flxSales(Row, 6) * (1 + (flxSales(Row, 7) / 100))), 2)
                Else
                    flxSales(Row, 8) = Math.Round(flxSales(Row, 6) / (1 - (flxSales(Row, 7) / 100)), 2)
                End If

                Dim decGrossDiscAmt As Decimal = 0 '32 Line Discount

                Dim decGrossTotal As Decimal = Math.Round(flxSales(Row, 4) * flxSales(Row, 8), 2)
                If flxSales(Row, 9) >= 100 Then
                    flxSales(Row, 9) = 100
                    decGrossDiscAmt = decGrossTotal * (-1)
                ElseIf flxSales(Row, 9) < 0 Then
                    flxSales(Row, 9) = 0
                    decGrossDiscAmt = 0
                Else
                    decGrossDiscAmt = Math.Round((decGrossTotal * (flxSales(Row, 9) / 100)), 2) * (-1)
                End If
                flxSales(Row, 34) = decGrossDiscAmt
                flxSales(Row, 12) = Math.Round((flxSales(Row, 4) * flxSales(Row, 8)) + decGrossDiscAmt, 2)

                If CheckIsMTVorOverrideTaxItem(flxSales(Row, 1)) = False Then
                    If Not oTaxCodes.TaxNotSetup Then

                        Try
                            Dim oTaxLineTmp As clTaxLine
                            oTaxLineTmp = flxSales(Row, 13)

                            oTaxLineTmp.InputLineAmount = flxSales(Row, 12)
                            oTaxLineTmp.InputTaxCode = flxSales(Row, 10)

                            If Not oTaxLineTmp.LineNotValid Then
                                flxSales(Row, 11) = oTaxLineTmp.ReturnTotalTax
                            End If

                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                Else
                    If Not blnRecordInProgress Then
                        Dim objSales As SalesEntity = clDataConversion.FromFlxGridToEntity(CreateDataConversionModel(flxSales.Rows(Row)))
                        MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Quantity, objSales, strTaxCode, oTaxCodes, oCustomerExemptions, Nothing, PickedDocumentNumber, False, 0D)
                        FromEntityToFlxGrid(objSales, flxSales.Rows(Row))
                    End If
                    FlxAfterEdit(9, Row, False)
                End If

                CalcContractPricing()

            End If
#End Region 'Col 7

#Region " Col 8 "

            If Col = 8 Then

                ' A negative selling price is made positive. Column 7 is then derived from price
                ' and cost in the active mode, as on part entry.
                If flxSales(Row, 8) < 0 Then
                    flxSales(Row, 8) = flxSales(Row, 8) * (-1)
                End If

                If blnUseMarkup = True Then
                    If flxSales(Row, 6) = 0 Then
                        flxSales(Row, 7) = 100
                    Else
                        Dim decPercentage As Decimal
                        decPercentage = flxSales(Row, 8) - flxSales(Row, 6)
                        decPercentage = (decPercentage / flxSales(Row, 6)) * 100
                        decPercentage = Math.Round(decPercentage, 2)
                        flxSales(Row, 7) = decPercentage
                    End If
                Else
                    If flxSales(Row, 8) = 0 Then
                        flxSales(Row, 7) = 0
                    Else
                        Dim decPercentage As Decimal
                        decPercentage = 1 - (flxSales(Row, 6) / flxSales(Row, 8))
                        decPercentage = decPercentage * 100
                        decPercentage = Math.Round(decPercentage, 2)
                        flxSales(Row, 7) = decPercentage
                    End If

                End If

                Dim decGrossDiscAmt As Decimal = 0 '32 Line Discount
                Dim decTotalWithDiscount As Decimal = 0
                decTotalWithDiscount = Math.Round(flxSales(Row, 4) * flxSales(Row, 8), 2)

                If flxSales(Row, 9) >= 100 Then
                    flxSales(Row, 9) = 100
                    decGrossDiscAmt = decTotalWithDiscount * (-1)
                ElseIf flxSales(Row, 9) < 0 Then
                    flxSales(Row, 9) = 0
                    decGrossDiscAmt = 0
                Else
                    decGrossDiscAmt = Math.Round((decTotalWithDiscount * (flxSales(Row, 9) / 100)), 2) * (-1)
                End If
                flxSales(Row, 34) = decGrossDiscAmt
                flxSales(Row, 12) = Math.Round((flxSales(Row, 4) * flxSales(Row, 8)) + decGrossDiscAmt, 2)

                If CheckIsMTVorOverrideTaxItem(flxSales(Row, 1)) = False Then
                    If Not oTaxCodes.TaxNotSetup And flxSales(Row, 36) = False Then
                        Try
                            Dim oTaxLineTmp As clTaxLine
                            oTaxLineTmp = flxSales(Row, 13)

                            oTaxLineTmp.InputLineAmount = flxSales(Row, 12)
                            oTaxLineTmp.InputTaxCode = flxSales(Row, 10)

                            If Not oTaxLineTmp.LineNotValid Then
                                flxSales(Row, 11) = oTaxLineTmp.ReturnTotalTax
                            End If
                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                Else
                    If Not blnRecordInProgress Then
                        Dim objSales As SalesEntity = clDataConversion.FromFlxGridToEntity(CreateDataConversionModel(flxSales.Rows(Row)))
                        ' This call passes the Markup property and an empty document number, where
                        ' the quantity-driven calls pass PickedDocumentNumber.
                        MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Markup, objSales, strTaxCode, oTaxCodes, oCustomerExemptions, Nothing, "", False, 0D)
                        'The calculated tax will be taken from MTVGrid and cascaded down.
                        FromEntityToFlxGrid(objSales, flxSales.Rows(Row))

                        'Calculating Zambia Insurance and Levy Tax
                        ZambiaTaxHelper.HandleInsuranceLevyTaxForZambia(objSales, strTaxCode, oTaxCodes, oCustomerExemptions)
                    End If
                    FlxAfterEdit(9, Row, False)
                End If

                CalcContractPricing()

            End If

#End Region 'Col 8

#Region " Col 9 "

            If Col = 9 Then

#Region " Line Discount - 32 "

                Dim decGrossDiscAmt As Decimal = 0
                Dim decTotalWithDiscount As Decimal = 0
                Dim decGrossTotal As Decimal = 0

                ' The gross is rounded first and the total is gross plus discount. For 3 at 19.99
                ' with 10 percent this gives 59.97 - 6.00 = 53.97, the same result the other
                ' branches reach.
                decGrossTotal = Math.Round((flxSales(Row, 4) * flxSales(Row, 8)), 2)

                If flxSales(Row, 9) >= 100 Then
                    flxSales(Row, 9) = 100
                    decGrossDiscAmt = decGrossTotal * (-1)
                ElseIf flxSales(Row, 9) < 0 Then
                    flxSales(Row, 9) = 0
                    decGrossDiscAmt = 0
                Else
                    decGrossDiscAmt = Math.Round((decGrossTotal * (flxSales(Row, 9) / 100)), 2) * (-1)
                End If
                flxSales(Row, 34) = decGrossDiscAmt

                decTotalWithDiscount = Math.Round(decGrossTotal + decGrossDiscAmt, 2)
                flxSales(Row, 12) = decTotalWithDiscount

                If CheckIsMTVorOverrideTaxItem(flxSales(Row, 1)) = False Then
                    If Not oTaxCodes.TaxNotSetup And flxSales(Row, 36) = False Then
                        Try
                            Dim oTaxLineTmp As clTaxLine

                            oTaxLineTmp = flxSales(Row, 13)
                            oTaxLineTmp.InputLineAmount = flxSales(Row, 12)
                            oTaxLineTmp.InputTaxCode = flxSales(Row, 10)

                            If Not oTaxLineTmp.LineNotValid Then
                                flxSales(Row, 11) = oTaxLineTmp.ReturnTotalTax
                            End If

                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                ElseIf Not blnRecordInProgress Then
                    Dim objSales As SalesEntity = clDataConversion.FromFlxGridToEntity(CreateDataConversionModel(flxSales.Rows(Row)))
                    ' Here the minimum-tax helper runs without re-entering FlxAfterEdit, which
                    ' ends the recursion started by the other branches.
                    MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.DiscountPercentage, objSales, strTaxCode, oTaxCodes, oCustomerExemptions, Nothing, "", False, 0D)
                    'The calculated tax will be taken from MTVGrid and cascaded down.
                    FromEntityToFlxGrid(objSales, flxSales.Rows(Row))
                End If


                ' Column 42 is set when column 41 is True, column 42 is still False and the
                ' discount now differs from the value kept in column 43.
                If flxSales(Row, 41) = True And flxSales(Row, 42) = False _
                      And flxSales(Row, 9) <> flxSales(Row, 43) Then

                    flxSales(Row, 42) = True ' QSE
                End If
#End Region

            End If

#End Region 'Col 9

#Region " Col 10 "
            If Col = 10 Then
                Dim strTestCode As String
                ' A known tax code is applied to the line's tax object and column 11 is refreshed,
                ' or the minimum-tax helper runs for such items. An unknown code is replaced by
                ' the code the tax object still holds, and the cell-button handler for column 10
                ' is raised. Contract pricing reruns in every case.
                If oTaxCodes.TaxNotSetup = False Then
                    strTestCode = flxSales(Row, 10)
                    Dim oTaxLine As clTaxLine = flxSales(Row, 13)

                    If oTaxCodes.CodeExists(strTestCode) Then
                        If Not CheckIsMTVorOverrideTaxItem(flxSales(Row, 1)) Then
                            oTaxLine.InputTaxCode = strTestCode

                            If Not oTaxLine.LineNotValid Then
                                flxSales(Row, 11) = oTaxLine.ReturnTotalTax
                            End If
                        ElseIf Not blnRecordInProgress Then
                            Dim objSales As SalesEntity = clDataConversion.FromFlxGridToEntity(CreateDataConversionModel(flxSales.Rows(Row)))
                            MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.TaxValue, objSales, strTaxCode, oTaxCodes, oCustomerExemptions, Nothing, "", False, 0D)
                            'The calculated tax will be taken from MTVGrid and cascaded down.
                            FromEntityToFlxGrid(objSales, flxSales.Rows(Row))
                        End If
                    Else
                        flxSales(Row, 10) = oTaxLine.ReadTaxCode
                        Dim ev As New RowColEventArgs(Row, 10)
                        flxSales_CellButtonClick(Nothing, ev)
                    End If
                End If

                CalcContractPricing()
            End If
#End Region 'Col 10

#Region " Col 12 "
            If Col = 12 Then

                ' An edited line total is given the quantity's sign: quantity 3 with -53.97
                ' becomes 53.97, and quantity -3 with 53.97 becomes -53.97.
                If flxSales(Row, 4) > 0 And flxSales(Row, 12) < 0 Then
                    flxSales(Row, 12) = flxSales(Row, 12) * (-1)
                ElseIf flxSales(Row, 4) < 0 And flxSales(Row, 12) > 0 Then
                    flxSales(Row, 12) = flxSales(Row, 12) * (-1)
                End If

                Dim decTotal As Decimal
                ' The unit selling price is back-solved to 4 decimals, e.g. 53.97 / 3 = 17.99, and
                ' the percent follows from it. The discount cells 9 and 34 stay as they were.
                decTotal = flxSales(Row, 12) / flxSales(Row, 4)
                flxSales(Row, 8) = Math.Round(decTotal, 4)

                If blnUseMarkup = True Then
                    If flxSales(Row, 6) = 0 Then
                        flxSales(Row, 7) = 100
                    Else
                        Dim decPercentage As Decimal
                        decPercentage = flxSales(Row, 8) - flxSales(Row, 6)
                        decPercentage = (decPercentage / flxSales(Row, 6)) * 100
                        decPercentage = Math.Round(decPercentage, 2)
                        flxSales(Row, 7) = decPercentage
                    End If
                Else
                    If flxSales(Row, 8) = 0 Then
                        flxSales(Row, 7) = 0
                    Else
                        Dim decPercentage As Decimal
                        decPercentage = 1 - (flxSales(Row, 6) / flxSales(Row, 8))
                        decPercentage = decPercentage * 100
                        decPercentage = Math.Round(decPercentage, 2)
                        flxSales(Row, 7) = decPercentage
                    End If
                End If

                If oTaxCodes.TaxNotSetup = False Then
                    Try
                        Dim oTaxLineTmp As clTaxLine

                        oTaxLineTmp = flxSales(Row, 13)

                        oTaxLineTmp.InputLineAmount = flxSales(Row, 12)
                        oTaxLineTmp.InputTaxCode = flxSales(Row, 10)

                        If Not oTaxLineTmp.LineNotValid Then
                            flxSales(Row, 11) = oTaxLineTmp.ReturnTotalTax
                        End If

                    Catch ex As Exception
                        Throw ex
                    End Try
                End If

            End If
#End Region 'Col 12

#Region " Col 40 "
            If Col = 40 Then
                ' A salesperson change needs approval when the current user lacks
                ' ARSalesPersonChangeApproval or is not an admin, for rows whose column 0 is
                ' filled. The dialog lists only users who have that right and are not locked out.
                If ((PL_oCurrentUser.ARSalesPersonChangeApproval = False) Or (PL_oCurrentUser.IsAdmin = False)) And Len(flxSales(Row, 0)) > 0 Then
                    Dim dlgAuth As New frmAuthorization(frmAuthorization.AuthType.Sales)
                    dlgAuth.Text = "Sales Person Change " + dlgAuth.Text

                    Dim oUsers As New clUsers
                    For Each oUser As cUser In oUsers
                        If oUser.ARSalesPersonChangeApproval = True AndAlso _
                            oUser.IsLockedOut = False Then

                            dlgAuth.lvwUsers.Items.Add(oUser.UserName, 0)

                        End If
                    Next

                    strUserName = ""
                    Do
650:
                        ' The dialog is shown again until a listed user's password matches; a
                        ' wrong password clears the name and the password box. Cancelling restores
                        ' the salesperson saved in column 46, disposes the dialog and leaves
                        ' without the closing grid updates.
                        If dlgAuth.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            If strUserName.Length > 0 Then Exit Do
                            strUserName = dlgAuth.lvwUsers.SelectedItems(0).Text

                            If oUsers(dlgAuth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(dlgAuth.txtPassword.Text) = False Then
                                strUserName = ""
                                MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                dlgAuth.txtPassword.Clear()
                            Else
                                Exit Do
                            End If
                        Else
                            flxSales(Row, 40) = flxSales(Row, 46)
                            dlgAuth.Dispose()
                            Exit Function
                        End If
                    Loop Until False

699:
                    ' An approved change is logged as a clAuthTrack entry holding the approver,
                    ' the current user, the adjusting flag and any reason chosen, and is added to
                    ' oAuthorizeTracking.
                    Dim oAuth As New clAuthTrack
                    oAuth.DocType = 1
                    oAuth.Adjust = blnAdjusting
                    oAuth.AuthUserName = strUserName
                    oAuth.UserName = PL_oCurrentUser.UserName
                    oAuth.ChangeType = 16

                    If Len(dlgAuth.cboAuthReason.Text) > 0 Then
                        oAuth.ReasonCode = dlgAuth.cboAuthReason.Text
                    End If

                    oAuthorizeTracking.Add(oAuth)
                    dlgAuth.Dispose()

                End If

                ' Picking the "-- None --" entry stores an empty salesperson.
                If flxSales(Row, 40).ToString.Contains("-- None --") Then
                    flxSales(Row, 40) = ""
                End If

            End If
#End Region 'Col 40

        Catch ex As Exception
            ' Any other error is reported, and the edited row is cleared and reselected at column
            ' 1. A failed recalculation thus leaves a blank row rather than partial values.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            flxSales.Rows(Row).Clear(ClearFlags.Content)
            flxSales.Select(Row, 1, True)
        End Try

        ' Every path that reaches this point, including the recursive column 9 calls, resizes the
        ' rows to fit and keeps a blank row for the next entry.
        flxSales.AutoSizeRows()
        ValidateGridAddNewIfNeeded(False)


    End Function 'FlxAfterEdit

#End Region 'Methods

End Class
End Namespace
