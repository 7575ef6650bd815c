' Handles the end of an edit on a point-of-sale grid row and recomputes whatever the edited column
' affects. Editing the part column resolves a typed or scanned code against the database, fills
' the whole row, and then re-enters the routine for the quantity column when a scanned or return
' quantity must be applied. Quantity, price, discount and line-total edits each recompute the line
' total, discount amount and tax, and re-enter one another where needed. Quantity and price edits
' feed into the discount path. Negative quantities, price changes and discount changes can require
' another user's password, and each approval is recorded in oAuthorizeTracking. Form-level state
' such as decSaleQty, strAutoSearch, strReturnsInvoiceNo, blnProcessingReturn and the connection
' cn is shared with the rest of the form and reset here after a lookup.
Imports NorreLio.Palladium.Common
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPOSSales
    Inherits System.Windows.Forms.Form

#Region "Flex Grid Leave Focus"

    ''' <summary>
    ''' Chooses its work by Col: 1 is the part code, 3 the description, 4 the quantity, 5 the unit,
    ''' 6 the unit price, 7 the discount percent and 10 the line total. OriginalQty and OriginalDisc
    ''' seed a freshly looked-up row instead of 1 and 0. EmbeddedBCOveride turns off both the
    ''' embedded-barcode parsing and the use of any embedded price. No return value is ever
    ''' assigned, so callers always receive False.
    ''' </summary>
    Private Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal OriginalQty As Decimal = 0,
                                  Optional ByVal OriginalDisc As Decimal = 0, Optional ByVal EmbeddedBCOveride As Boolean = False) As Boolean
        ' Cleared on every entry so that text left over from an earlier failed lookup cannot seed
        ' a later search.
        strAutoSearch = ""
        Dim blnBuyoutCost As Boolean = False
        Try
            If Col = 1 Then
                Dim strPart As String
                strPart = CStr(flxSales(Row, 1))
                ' The code is read into strPart first, because clearing the row's content also
                ' wipes column 1.
                flxSales.Rows(Row).Clear(ClearFlags.Content)
                Dim blnEmbedded As Boolean = False
                Dim decEmbeddedPrice As Decimal = 0
                Dim decEmbeddedPriceEa As Decimal = 0
                If blnEmbeddedEnabled And Not EmbeddedBCOveride Then
                    ' Case-insensitive test of whether the scanned text begins with the configured
                    ' embedded-barcode prefix.
                    If StrComp(strEmbeddedFlag, Mid(strPart, 1, Len(strEmbeddedFlag)), vbTextCompare) = 0 Then
                        'We have an embedded item.
                        blnEmbedded = True
                        'Get Qty if needed.
                        If PL_EmbeddedType = mEntEnums.PL_POSEmbeddingType.Both Or PL_EmbeddedType = mEntEnums.PL_POSEmbeddingType.QtyOnly Then
                            Dim decEmbQty As Decimal
                            Dim subEmbQty As String
                            Dim m As Integer
                            ' Mid is 1-based and the length end - start + 1 makes both configured
                            ' positions inclusive. For example, start 8 and end 12 take five
                            ' characters.
                            subEmbQty = Mid(strPart, intEmbeddedQtyStart, intEmbeddedQtyEnd - intEmbeddedQtyStart + 1)
                            If Not IsNumeric(subEmbQty) Then
                                Throw New InventoryNotFoundException("Embedded Barcode format mismatch - Quantity not readable.")
                            Else
                                decEmbQty = CDec(subEmbQty)
                                ' Shifts the decimal point intEmbeddedQtyDec places. For example,
                                ' digits "01250" with 3 decimals become 1.25.
                                For m = 0 To intEmbeddedQtyDec - 1
                                    decEmbQty = decEmbQty / 10
                                Next m
                                ' decSaleQty is not written to the grid here. It is applied near
                                ' the end of the part lookup by re-running the quantity path.
                                decSaleQty = decEmbQty
                            End If
                        Else
                            ' Price-only barcodes carry no quantity, so the scan counts as one
                            ' unit.
                            decSaleQty = 1
                        End If
                        'Get Prices if needed.
                        If PL_EmbeddedType = mEntEnums.PL_POSEmbeddingType.Both Or PL_EmbeddedType = mEntEnums.PL_POSEmbeddingType.PriceOnly Then
                            Dim subEmbPrice As String
                            Dim decEmbPrice As Decimal
                            Dim m As Integer
                            subEmbPrice = Mid(strPart, intEmbeddedPriceStart, intEmbeddedPriceEnd - intEmbeddedPriceStart + 1)
                            If Not IsNumeric(subEmbPrice) Then
                                Throw New InventoryNotFoundException("Embedded Barcode format mismatch - Price not readable.")
                            Else
                                ' Uses the same decimal shift as the quantity. For example,
                                ' "00450" with 2 decimals becomes 4.50.
                                decEmbPrice = CDec(subEmbPrice)
                                For m = 0 To intEmbeddedPriceDec - 1
                                    decEmbPrice = decEmbPrice / 10
                                Next m
                                decEmbeddedPrice = decEmbPrice
                                ' Guards the division below when a barcode carries a zero
                                ' quantity.
                                If decSaleQty = 0 Then decSaleQty = 1
                                ' The embedded price is the line total, so the unit price is
                                ' derived from it. For example, 4.50 / 1.25 = 3.6, kept to 4
                                ' places.
                                decEmbeddedPriceEa = decEmbeddedPrice / decSaleQty
                                decEmbeddedPriceEa = Math.Round(decEmbeddedPriceEa, 4)
                            End If
                        End If
                        ' Only the configured barcode segment is used for the database lookup. The
                        ' prefix, quantity and price digits are dropped.
                        strPart = Mid(strPart, intEmbeddedBarStart, intEmbeddedBarEnd - intEmbeddedBarStart + 1)
                    End If
                End If
                ' An empty code, such as an empty cell or an embedded barcode with no item
                ' segment, leaves the row cleared and only makes sure the grid still has a blank
                ' row for input.
                If Len(strPart) = 0 Then
                    ValidateGridAddNewIfNeeded()
                    Exit Function
                End If

                Try
                    ' The connection is opened only when it is not already open, and the Finally
                    ' block further down closes it whatever happens.
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim objLocalSQLCommand As New SqlClient.SqlCommand()

                    ' econnect integration - if returning, try to get the info from the original invoice
                    objLocalSQLCommand.Connection = cn
                    ' The normal lookup matches the part number or either barcode field. Inactive
                    ' items and items flagged bitOtherCmp are excluded, and the price is taken
                    ' from the chosen price list. Items with no price row still match with a null
                    ' price. An item whose price rows all belong to other price lists returns no
                    ' row.
                    If strReturnsInvoiceNo.Length = 0 Then
                        objLocalSQLCommand.CommandText =
                            "SELECT tblInv.strDesc, tblInv.strStockUnit, tblInv.intType, tblInv.bitAllowPriceChg," _
                            + " tblInvPrice.decSelling, tblInv.strPartNumber, tblInv.strField1,tblInv.strField2,tblInv.strField3,tblInv.strField4,tblInv.strField5,tblInv.strField6,tblInv.strSellUnit,tblInv.decSellFromStock,tblInv.strSellStockUnit" _
                            + " FROM tblInv LEFT OUTER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber" _
                            + " WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) AND (tblInv.bitInactive = 0) AND tblInv.bitOtherCmp = 0 AND (tblInvPrice.strPricelist = @SQPricelist OR tblInvPrice.strPricelist IS NULL)"
                    Else
                        ' The return lookup takes the price and the six field values from the
                        ' matching line of the original invoice, and it only finds items that
                        ' appear on that invoice.
                        objLocalSQLCommand.CommandText =
                            "SELECT tblInv.strDesc, tblInv.strStockUnit, tblInv.intType, tblInv.bitAllowPriceChg," _
                            + " tblInvoiceDocDT.decPriceEaExc, tblInv.strPartNumber, tblInvoiceDocDT.strInvField1,tblInvoiceDocDT.strInvField2,tblInvoiceDocDT.strInvField3,tblInvoiceDocDT.strInvField4,tblInvoiceDocDT.strInvField5,tblInvoiceDocDT.strInvField6,tblInv.strSellUnit,tblInv.decSellFromStock,tblInv.strSellStockUnit" _
                            + " FROM tblInv LEFT OUTER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber" _
                            + " INNER JOIN tblInvoiceDocDT ON tblInv.strPartNumber = tblInvoiceDocDT.strPartNumber" _
                            + " WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) " _
                            + "AND (tblInv.bitInactive = 0) AND tblInv.bitOtherCmp = 0 AND (tblInvPrice.strPricelist = @SQPricelist " _
                            + "OR tblInvPrice.strPricelist IS NULL) AND (tblInvoiceDocDT.strInvDocID = @SQstrDocNumber)"
                        ' This parameter is added only on the return branch because only that
                        ' query text refers to it.
                        objLocalSQLCommand.Parameters.AddWithValue("@SQstrDocNumber", strReturnsInvoiceNo)

                    End If

                    objLocalSQLCommand.Parameters.AddWithValue("@SQPart", strPart).SqlDbType = SqlDbType.NVarChar
                    objLocalSQLCommand.Parameters.AddWithValue("@SQBarCode", strPart).SqlDbType = SqlDbType.NVarChar
                    ' The POS price list overrides the customer's price list when the system
                    ' setting enables it.
                    If mSystemVariables.PL_UsePosPricelist Then
                        objLocalSQLCommand.Parameters.AddWithValue("@SQPricelist", mSystemVariables.PL_PosPricelist).SqlDbType = SqlDbType.NVarChar
                    Else
                        objLocalSQLCommand.Parameters.AddWithValue("@SQPricelist", strCustomerPricelist).SqlDbType = SqlDbType.NVarChar
                    End If

                    'Checking by doc date
                    Dim decPrice As Nullable(Of Decimal)
                    ' A failure in the document-date price lookup is swallowed, and a null result
                    ' simply means the database price is not overridden.
                    Try
                        decPrice = GetPricebyDocDate(strPart)
                    Catch
                        decPrice = Nothing
                    End Try

                    ' Only the first row the server returns is read, even when the part number and
                    ' a barcode match different items.
                    Using dr As SqlClient.SqlDataReader = objLocalSQLCommand.ExecuteReader(CommandBehavior.SingleRow)
                        If dr.HasRows Then
                            dr.Read()

                            ' The grid and strPart are switched to the real part number, so a
                            ' scanned barcode is replaced by the part it resolved to.
                            flxSales(Row, 1) = CStr(dr(5))
                            strPart = CStr(dr(5))

                            ' Placing it here cause we run into issues with pricing
                            flxSales(Row, 3) = CStr(dr(0))

                            If OriginalQty = 0 Then
                                flxSales(Row, 4) = 1D
                            Else
                                flxSales(Row, 4) = OriginalQty
                            End If
                            ' Type 5 rows get the unit "Each" instead of the stored sell unit.
                            If CInt(dr(2)) = 5 Then
                                'Its a Non - stock item therefore Qty unit is not populated in db so it will error so set it to Ea
                                flxSales(Row, 5) = "Each"
                            Else
                                flxSales(Row, 5) = CStr(dr(12))
                            End If
                            ' With price embedding active, a scanned embedded price becomes the
                            ' unit price. Items without an embedded barcode still fall back to the
                            ' database price, and a null price becomes zero.
                            If (PL_EmbeddedType = mEntEnums.PL_POSEmbeddingType.PriceOnly Or PL_EmbeddedType = mEntEnums.PL_POSEmbeddingType.Both) And Not EmbeddedBCOveride Then
                                'Price Embedded Active
                                If blnEmbedded Then
                                    flxSales(Row, 6) = decEmbeddedPriceEa
                                Else
                                    If Not dr.IsDBNull(4) Then
                                        flxSales(Row, 6) = CDec(dr(4))
                                    Else
                                        flxSales(Row, 6) = 0D
                                    End If
                                End If
                            Else
                                If Not dr.IsDBNull(4) Then
                                    flxSales(Row, 6) = CDec(dr(4))
                                Else
                                    flxSales(Row, 6) = 0D
                                End If
                            End If
                            ' A document-date price, when one was found, wins over both the
                            ' database price and the embedded price.
                            If decPrice IsNot Nothing Then
                                flxSales(Row, 6) = decPrice
                            End If
                            ' Columns 12 and 13 keep the item type and the allow-price-change
                            ' flag, and later branches use the type to choose the quantity basis.
                            flxSales(Row, 7) = OriginalDisc
                            flxSales(Row, 12) = CInt(dr(2))
                            flxSales(Row, 13) = CBool(dr(3))

                            ' An embedded price is the whole line total as scanned. It is stored
                            ' directly instead of unit price times quantity, so the 4-place
                            ' rounding of the unit price cannot shift it.
                            If (PL_EmbeddedType = mEntEnums.PL_POSEmbeddingType.PriceOnly Or PL_EmbeddedType = mEntEnums.PL_POSEmbeddingType.Both) And Not EmbeddedBCOveride Then
                                'Price Embedded Active
                                If blnEmbedded Then
                                    flxSales(Row, 10) = decEmbeddedPrice
                                Else
                                    flxSales(Row, 10) = CDec(flxSales(Row, 6)) * CDec(flxSales(Row, 4))
                                End If
                            Else
                                flxSales(Row, 10) = CDec(flxSales(Row, 6)) * CDec(flxSales(Row, 4))
                            End If
                            ' Columns 16 to 21 hold the six item fields, or the invoice-line
                            ' fields on the return branch.
                            flxSales(Row, 16) = CStr(dr(6))
                            flxSales(Row, 17) = CStr(dr(7))
                            flxSales(Row, 18) = CStr(dr(8))
                            flxSales(Row, 19) = CStr(dr(9))
                            flxSales(Row, 20) = CStr(dr(10))
                            flxSales(Row, 21) = CStr(dr(11))
                            ' The sell-from-stock factor goes into both column 22 and column 24.
                            ' Column 24 keeps the factor, and column 22 is later recomputed as
                            ' quantity times factor whenever the quantity changes.
                            flxSales(Row, 22) = CDec(dr(13))
                            flxSales(Row, 23) = CStr(dr(14))
                            flxSales(Row, 24) = CDec(dr(13))
                            dr.Close()
                            ' Location, bin quantities and stock availability are derived only
                            ' after the row holds the resolved part number.
                            flxSales(Row, 2) = FetchInvLocation(strPart)

                            getAllBinItems(strPart, CStr(flxSales.GetData(Row, 2)), Row, tslDocNumber.Text)

                            CheckQuantityAvailable(Row)
                        Else
                            ' Not found: on a credit invoice the user is only warned. Otherwise
                            ' the unmatched text is kept in strAutoSearch before the cell-button
                            ' handler is invoked for this cell.
                            dr.Close()
                            Beep()
                            If blnCreditInvoice Then
                                MessageBox.Show("Selected Item Not Found On Invoice. Select A Valid Item.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                strAutoSearch = ""
                            Else
                                strAutoSearch = strPart
                            End If
                            flxSales.Rows(Row).Clear(ClearFlags.Content)
                            flxSales.Select(Row, 1, True)
                            Dim RowColE As New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col)
                            ' The handler receives a null sender and this row and column.
                            ' decSaleQty is then reset so a pending scanned quantity does not
                            ' apply to the next item.
                            flxSales_CellButtonClick(Nothing, RowColE)
                            decSaleQty = 1
                            Exit Function
                        End If
                        dr.Close()
                    End Using
                    ' The quantity is rounded to intDecPlaces after SetDecimal(Row) has run for
                    ' the row.
                    SetDecimal(Row)
                    flxSales(Row, 4) = Math.Round(flxSales(Row, 4), intDecPlaces)
                    ' When tax is set up, each row gets its own tax line object in column 11. It
                    ' is built from the tax codes, the customer's exemptions and the tax names
                    ' listed for this part in tblInvEx, and it starts on the form's default tax
                    ' code.
                    If oTaxCodes.TaxNotSetup = False Then
                        'now move tax codes into the grid
                        'check if this item is enabled for tax
                        Dim oTaxEx As New clTaxExemptions
                        Dim objSQLCom As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", mSystemVariables.cn)
                        objSQLCom.Parameters.AddWithValue("@SQPart", strPart)
                        Using dr As SqlClient.SqlDataReader = objSQLCom.ExecuteReader
                            While dr.Read
                                oTaxEx.Add(CStr(dr(0)))
                            End While
                            dr.Close()
                        End Using
                        Dim objtaxLine As clTaxLine
                        flxSales(Row, 8) = strTaxCode
                        objtaxLine = New clTaxLine(oTaxCodes, oCustomerExemptions, oTaxEx)
                        objtaxLine.InputTaxCode = strTaxCode
                        flxSales(Row, 11) = objtaxLine
                    Else
                        flxSales(Row, 8) = ""
                    End If

                    ' The tax line is fed the current line total and code. Column 9 receives the
                    ' total tax only when the tax line reports itself valid, and is otherwise left
                    ' unchanged.
                    If oTaxCodes.TaxNotSetup = False Then
                        'now move the line value into the tax line
                        Try
                            Dim objTax As clTaxLine
                            objTax = CType(flxSales(Row, 11), clTaxLine)
                            objTax.InputLineAmount = CDec(flxSales(Row, 10))
                            objTax.InputTaxCode = CStr(flxSales(Row, 8))
                            If Not objTax.LineNotValid Then
                                flxSales(Row, 9) = objTax.ReturnTotalTax
                            End If
                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                    ' Upsell items are fetched for the resolved part only when upselling is
                    ' enabled.
                    If blnUpsell Then
                        FetchUpsellItems(CStr(flxSales(Row, 1)), False)
                    End If
                Catch ex As Exception
                    ' Any failure during lookup, filling or tax, including exceptions rethrown
                    ' from the tax step, discards the whole row, reselects its part cell, shows
                    ' the error and resets the pending scanned quantity.
                    flxSales.Rows(Row).Clear(ClearFlags.Content)
                    flxSales.Select(Row, 1, True)
                    ErrorDialog.Show(ex, Me, False)
                    decSaleQty = 1
                    Exit Function
                Finally
                    Try
                        ' Errors while closing the connection are ignored so they cannot hide the
                        ' outcome of the lookup.
                        If Not cn.State = ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try

                ' A scanned quantity other than 1, or return mode, is applied by writing it to the
                ' quantity column and re-running the quantity path. That path re-prices the line
                ' and asks for refund authorisation when the quantity is negative. For example, an
                ' embedded unit price of 3.6 with quantity 1.25 gives a line total of 4.50 again.
                If decSaleQty <> 1 Or lblReturn.Visible = True Or blnProcessingReturn = True Then
                    If lblReturn.Visible = True Or blnProcessingReturn = True Then
                        ' In return mode the quantity is made negative. For example, a plain scan
                        ' gives -1 and a scanned 2 gives -2.
                        decSaleQty = decSaleQty * -1
                    End If
                    flxSales(Row, 4) = decSaleQty
                    FlxAfterEdit(4, Row)
                    decSaleQty = 1
                End If
                ' Return state lasts for one lookup only, so the next part entered uses the
                ' price-list query unless these are set again.
                strReturnsInvoiceNo = String.Empty
                blnProcessingReturn = False
            End If

            If Col = 3 Then
                ' The description is capped at 500 characters.
                If Len(CStr(flxSales(Row, 3))) > 500 Then flxSales(Row, 3) = Mid(CStr(flxSales(Row, 3)), 1, 500)
            End If
            ' The quantity path runs SetDecimal(Row), forces a zero quantity back to 1 with a
            ' warning, and asks for refund authorisation on negative quantities. It then rounds
            ' the quantity, derives the stock quantity and recomputes the discount, line total and
            ' tax from the discount already on the row.
            If Col = 4 Then
                ' Just in case the set is taking affect after pricing

                SetDecimal(Row)
                'Check if Qty = 0; if so reset to 1
                If CDec(flxSales(Row, 4)) = 0 Then
                    flxSales(Row, 4) = 1D
                    Dim mess As String = "Quantity cannot be zero"
                    MessageBox.Show(mess, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End If

                ' Authorisation is asked only for rows that allow editing.
                If flxSales(Row, 4) < 0 And flxSales.Rows(Row).AllowEditing Then
                    Dim objReturnAuth As New frmAuthorization(frmAuthorization.AuthType.POS)
                    objReturnAuth.Text = "Returns " & objReturnAuth.Text

                    Try

                        ' Only users who are not locked out and who may authorise refunds, or who
                        ' are admins, are offered in the dialog.
                        Dim users As New clUsers()
                        For Each user As cUser In users
                            If Not user.IsLockedOut And (user.POSAuthoriseRefunds Or user.IsAdmin) Then
                                objReturnAuth.lvwUsers.Items.Add(user.UserName, 0)
                            End If
                        Next
200:
                        ' The target of GoTo 200: after a wrong password the same dialog is shown
                        ' again with the password cleared, until a match or a cancel.
                        If objReturnAuth.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                            ' With no user selected, SelectedItems(0) throws, and the Catch below
                            ' shows that error and leaves without changing the row further.
                            If users.Item(objReturnAuth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches _
                                        (objReturnAuth.txtPassword.Text) Then
                                'user and pass match
                                Dim AuthTrack As New clAuthTrack
                                ' Records who approved the return and under which reason, when one
                                ' was chosen, against the current user.
                                AuthTrack.DocType = mEntEnums.AuthType.POS
                                AuthTrack.Adjust = False
                                AuthTrack.AuthUserName = objReturnAuth.lvwUsers.SelectedItems(0).Text
                                AuthTrack.UserName = mSystemVariables.PL_oCurrentUser.UserName
                                AuthTrack.ChangeType = mEntEnums.ChangeType.Returns
                                If Len(objReturnAuth.cboAuthReason.Text) > 0 Then
                                    AuthTrack.ReasonCode = objReturnAuth.cboAuthReason.Text
                                End If
                                oAuthorizeTracking.Add(AuthTrack)
                            Else
                                'user and pass don't match
                                MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                objReturnAuth.txtPassword.Clear()
                                GoTo 200
                            End If

                        Else
                            ' user canceled
                            If CDec(flxSales.GetData(Row, 24)) <> 0 Then flxSales(Row, 4) = Math.Round(CDec(flxSales.GetData(Row, 22)) / CDec(flxSales.GetData(Row, 24)), intDecPlaces) Else flxSales(Row, 4) = CDec(flxSales.GetData(Row, 22))
                            flxSales.Focus()
                            Exit Function
                        End If

                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                        flxSales.Focus()
                        Exit Function
                    Finally
                        objReturnAuth.Dispose()
                    End Try
                End If

                ' The stock quantity is quantity times the sell-from-stock factor. For example,
                ' quantity 2 with factor 0.5 gives 1.
                flxSales(Row, 4) = Math.Round(CDec(flxSales(Row, 4)), intDecPlaces)
                flxSales(Row, 22) = Math.Round(CDec(flxSales(Row, 4)) * CDec(flxSales(Row, 24)), intDecPlaces)

                Dim decQty As Decimal
                ' Item types 1 and 11 price on the grid quantity, and every other type prices on
                ' the stock quantity in column 22.
                If CInt(flxSales(Row, 12)) = 1 Or CInt(flxSales(Row, 12)) = 11 Then
                    decQty = CDec(flxSales(Row, 4))
                Else
                    decQty = CDec(flxSales(Row, 22))
                End If
                Dim DecPrice As Decimal
                DecPrice = CDec(flxSales(Row, 6))
                Dim decDocTot As Decimal
                ' Line total is price times the quantity chosen above, rounded to cents. For example, 3.3333 ×
                ' 3 gives 10.00.
                decDocTot = Math.Round(DecPrice * decQty, 2)
                Dim decNewDiscTot As Decimal = Nothing
                Dim decDiscTot As Decimal = Nothing

                decDiscTot = decDocTot

                ' A discount of 100% or more is clamped to exactly 100, also recorded as the
                ' approved value in column 25, and removes the whole line total. A negative
                ' discount is clamped to 0.
                If CDec(flxSales(Row, 7)) >= 100 Then
                    flxSales(Row, 7) = 100D
                    flxSales(Row, 25) = 100D
                    decNewDiscTot = decDiscTot * -1
                ElseIf CDec(flxSales(Row, 7)) < 0 Then
                    'disc cannot be less than 0
                    flxSales(Row, 7) = 0D
                    flxSales(Row, 25) = 0D
                    decNewDiscTot = 0
                Else
                    ' For example, 15% of 10.00 gives -1.50, and column 26 keeps this signed
                    ' discount amount.
                    decNewDiscTot = Math.Round((decDiscTot * (CDec(flxSales(Row, 7)) / 100)), 2) * -1
                End If
                flxSales(Row, 26) = decNewDiscTot

                ' The line total includes the discount, for example 10.00 + -1.50 = 8.50, and this
                ' is the amount the tax line is given below.
                decDocTot = Math.Round(decDocTot + decNewDiscTot, 2)
                flxSales(Row, 10) = decDocTot

                flxSales(Row, 10) = decDocTot
                ' TAX
                If Not oTaxCodes.TaxNotSetup Then
                    ' A failure here is rethrown to the outer handler, which clears the row
                    ' without a message.
                    Try
                        Dim objTax As clTaxLine
                        objTax = CType(flxSales(Row, 11), clTaxLine)
                        objTax.InputLineAmount = CDec(flxSales(Row, 10))
                        objTax.InputTaxCode = CStr(flxSales(Row, 8))
                        If Not objTax.LineNotValid Then
                            flxSales(Row, 9) = objTax.ReturnTotalTax
                        End If
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If
                'Calc bin qty
                getAllBinItems(CStr(flxSales.GetData(Row, 1)), CStr(flxSales.GetData(Row, 2)), Row, tslDocNumber.Text)
                ' Bin quantities and availability are recomputed because the quantity changed.
                CheckQuantityAvailable(Row)
            End If

            If Col = 5 Then
                ' The unit is capped at 8 characters.
                If Len(CStr(flxSales(Row, 5))) > 8 Then flxSales(Row, 5) = Mid(CStr(flxSales(Row, 5)), 1, 8)
            End If
            If Col = 6 Then
                ' A negative unit price is turned positive. Refund direction comes from the
                ' quantity's sign, not the price's.
                If CDec(flxSales(Row, 6)) < 0 Then
                    flxSales(Row, 6) = CDec(flxSales(Row, 6)) * -1
                End If
                ' AR-35
                If (PL_POSPriceOptions <> mEntEnums.PL_POSPriceOpts.PriceFreedom) Then
                    ' With any option other than PriceFreedom, the current user may change the
                    ' price alone only if they are an admin under option 2, or a drawer user under
                    ' option 1. Anyone else needs another user's password.
                    If Not ((PL_POSPriceOptions = 2 And mSystemVariables.PL_oCurrentUser.IsAdmin) Or
                       (PL_POSPriceOptions = 1 And mSystemVariables.PL_oCurrentUser.POSDrawers)) Then
                        Dim objAuth As New frmAuthorization(frmAuthorization.AuthType.POS)
                        objAuth.Text = "Price " & objAuth.Text

                        Try

                            Dim users As New clUsers()
                            ' The list offered matches the option: option 2 lists admins only, and
                            ' option 1 lists admins and drawer users. In both cases locked-out
                            ' users are left out.
                            If PL_POSPriceOptions = 2 Then
                                'admin only
                                For Each user As cUser In users
                                    If user.IsAdmin And Not user.IsLockedOut Then
                                        objAuth.lvwUsers.Items.Add(user.UserName, 0)
                                    End If
                                Next
                            ElseIf PL_POSPriceOptions = 1 Then
                                'admin & drawers
                                For Each user As cUser In users
                                    If (user.IsAdmin Or user.POSDrawers) And Not user.IsLockedOut Then
                                        objAuth.lvwUsers.Items.Add(user.UserName, 0)
                                    End If
                                Next
                            End If
400:
                            ' The target of GoTo 400: a wrong password clears the field and
                            ' reshows the dialog.
                            If objAuth.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                                If users.Item(objAuth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches _
                                            (objAuth.txtPassword.Text) Then
                                    'user and pass match
                                    Dim AuthTrack As New clAuthTrack
                                    AuthTrack.DocType = mEntEnums.AuthType.POS
                                    AuthTrack.Adjust = False
                                    AuthTrack.AuthUserName = objAuth.lvwUsers.SelectedItems(0).Text
                                    AuthTrack.UserName = mSystemVariables.PL_oCurrentUser.UserName
                                    AuthTrack.ChangeType = mEntEnums.ChangeType.Price
                                    If Len(objAuth.cboAuthReason.Text) > 0 Then
                                        AuthTrack.ReasonCode = objAuth.cboAuthReason.Text
                                    End If
                                    oAuthorizeTracking.Add(AuthTrack)
                                Else
                                    'user and pass don't match
                                    MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    objAuth.txtPassword.Clear()
                                    GoTo 400
                                End If

                            Else
                                ' user canceled

                                flxSales.Focus()
                                ' On cancel the routine returns to the grid here, before the line
                                ' total and tax are recomputed.
                                Exit Function
                            End If

                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me, False)
                            flxSales.Focus()
                            Exit Function
                        Finally
                            objAuth.Dispose()
                        End Try
                    End If
100:
                End If

                ' A provisional total of quantity times price. The discount path started at the
                ' end of this branch replaces it with the discounted, stock-quantity-based total.
                flxSales(Row, 10) = Math.Round(CDec(flxSales(Row, 4)) * CDec(flxSales(Row, 6)), 2)
                ' TAX
                If Not oTaxCodes.TaxNotSetup Then
                    Try
                        Dim objTax As clTaxLine
                        objTax = CType(flxSales(Row, 11), clTaxLine)
                        objTax.InputLineAmount = CDec(flxSales(Row, 10))
                        objTax.InputTaxCode = CStr(flxSales(Row, 8))
                        If Not objTax.LineNotValid Then
                            flxSales(Row, 9) = objTax.ReturnTotalTax
                        End If
                    Catch ex As Exception
                        Throw ex
                    End Try
                Else
                    ' When tax is not set up, a line described exactly as "Rounding" has its
                    ' column 11 cleared.
                    If CStr(flxSales(Row, 3)) = "Rounding" Then
                        flxSales(Row, 11) = Nothing
                    End If
                End If

                ' Re-runs the discount path so the new price gets the row's discount, discount
                ' amount and tax.
                FlxAfterEdit(7, Row)
            End If
            If Col = 7 Then
                ' A positive discount is refused on a line with a negative quantity, such as a
                ' refund or discount line, and is reset to 0.
                If CDec(flxSales(Row, 7)) > 0 And CDec(flxSales(Row, 4)) < 0 Then
                    flxSales(Row, 7) = 0
                    MessageBox.Show("Cannot Apply Discount To Discount Line or Refund!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                ' Column 25 holds the last approved discount. Users who are neither admins nor
                ' allowed AR price changes need another user's approval to move away from it.
                If CDec(flxSales(Row, 7)) <> CDec(flxSales(Row, 25)) Then
                    'discount allowed or not, but only let the user change to the original value. nothing more
                    If Not mSystemVariables.PL_oCurrentUser.IsAdmin And Not mSystemVariables.PL_oCurrentUser.ARPriceChangeAllowed Then
                        ' The dialog lists only admins and users allowed AR price changes,
                        ' excluding anyone locked out.
                        Dim objAuth As New frmAuthorization(frmAuthorization.AuthType.POS)
                        objAuth.Text = "Price " & objAuth.Text

                        Try

                            Dim users As New clUsers()
                            For Each user As cUser In users
                                If (user.IsAdmin Or user.ARPriceChangeAllowed) And Not user.IsLockedOut Then
                                    objAuth.lvwUsers.Items.Add(user.UserName, 0)
                                End If
                            Next
300:
                            ' The target of GoTo 300: a wrong password clears the field and
                            ' reshows the dialog.
                            If objAuth.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                                If users.Item(objAuth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches _
                                            (objAuth.txtPassword.Text) Then
                                    'user and pass match
                                    Dim AuthTrack As New clAuthTrack
                                    AuthTrack.DocType = mEntEnums.AuthType.Sales
                                    AuthTrack.Adjust = False
                                    AuthTrack.AuthUserName = objAuth.lvwUsers.SelectedItems(0).Text
                                    AuthTrack.UserName = mSystemVariables.PL_oCurrentUser.UserName
                                    AuthTrack.ChangeType = mEntEnums.ChangeType.Discount
                                    If Len(objAuth.cboAuthReason.Text) > 0 Then
                                        AuthTrack.ReasonCode = objAuth.cboAuthReason.Text
                                    End If
                                    AuthTrack.PartNumber = CStr(flxSales(Row, 1))
                                    oAuthorizeTracking.Add(AuthTrack)

                                    ' An approved discount becomes the new baseline, so editing
                                    ' back to it later needs no further approval.
                                    flxSales(Row, 25) = CDec(flxSales(Row, 7))

                                Else
                                    'user and pass don't match
                                    MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    objAuth.txtPassword.Clear()
                                    GoTo 300
                                End If

                            Else
                                ' user canceled

                                flxSales(Row, 7) = flxSales(Row, 25)
                                ' On cancel the approved discount is restored, and the routine
                                ' calls itself for column 7 so totals match the restored value.
                                FlxAfterEdit(7, Row)
                                Exit Function
                            End If

                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me, False)
                            flxSales.Focus()
                            Exit Function
                        Finally
                            objAuth.Dispose()
                        End Try
                    End If
                End If
                Dim decQty As Decimal

                ' The quantity basis is the same as in the quantity path: grid quantity for types
                ' 1 and 11, stock quantity for all others.
                If CInt(flxSales(Row, 12)) = 1 Or CInt(flxSales(Row, 12)) = 11 Then
                    decQty = CDec(flxSales(Row, 4))
                Else
                    decQty = CDec(flxSales(Row, 22))
                End If
                Dim DecPrice As Decimal
                DecPrice = CDec(flxSales(Row, 6))
                Dim decNewDiscTot As Decimal = Nothing
                Dim decDiscTot As Decimal = Nothing
                Dim decDocTot As Decimal
                decDocTot = Math.Round(DecPrice * decQty, 2)
                ' The discount is clamped exactly as in the quantity path. A negative discount
                ' leaves the discount amount at Nothing, which for a Decimal is zero.
                If CDec(flxSales(Row, 7)) >= 100 Then
                    flxSales(Row, 7) = 100D
                    flxSales(Row, 25) = 100D
                    decNewDiscTot = decDocTot * -1
                ElseIf CDec(flxSales(Row, 7)) < 0 Then
                    'disc cannot be less than 0
                    flxSales(Row, 7) = 0D
                    flxSales(Row, 25) = 0D
                    decNewDiscTot = Nothing
                Else
                    ' For example, price 4.99 with quantity 3 gives 14.97. A 10% discount is then
                    ' -1.50, leaving a line total of 13.47.
                    decNewDiscTot = Math.Round((decDocTot * (CDec(flxSales(Row, 7)) / 100)), 2) * -1
                End If
                flxSales(Row, 26) = decNewDiscTot

                ' DecPrice is reused to hold the discounted line total, not a unit price.
                DecPrice = Math.Round((DecPrice * decQty) + decNewDiscTot, 2)

                'set the doc total
                flxSales(Row, 10) = DecPrice

                ' Tax is recomputed only when the row has a tax line object and tax is set up.
                If Not flxSales(Row, 11) Is Nothing Then
                    If Not oTaxCodes.TaxNotSetup Then
                        Try
                            Dim objTax As clTaxLine
                            objTax = CType(flxSales(Row, 11), clTaxLine)
                            objTax.InputLineAmount = CDec(flxSales(Row, 10))
                            objTax.InputTaxCode = CStr(flxSales(Row, 8))
                            If Not objTax.LineNotValid Then
                                flxSales(Row, 9) = objTax.ReturnTotalTax
                            End If
                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                End If
            End If
            If Col = 10 Then
                ' A typed line total takes the sign of the quantity. For example, quantity -2 with
                ' a total of 10 becomes -10.
                If CDec(flxSales(Row, 4)) > 0 And CDec(flxSales(Row, 10)) < 0 Then
                    flxSales(Row, 10) = CDec(flxSales(Row, 10)) * -1
                ElseIf CDec(flxSales(Row, 4)) < 0 And CDec(flxSales(Row, 10)) > 0 Then
                    flxSales(Row, 10) = CDec(flxSales(Row, 10)) * -1
                End If
                ' The unit price is worked back from the total and rounded to 2 places. For
                ' example, 10 / 3 gives 3.33, so price times quantity may differ from the typed
                ' total by a cent. A zero quantity makes the division throw, and the outer handler
                ' then clears the row.
                Dim decNewUnitPrice As Decimal = CDec(flxSales(Row, 10)) / CDec(flxSales(Row, 4))
                flxSales(Row, 6) = Math.Round(decNewUnitPrice, 2)
                If Not flxSales(Row, 11) Is Nothing Then
                    If Not oTaxCodes.TaxNotSetup Then
                        Try
                            Dim objTax As clTaxLine
                            objTax = CType(flxSales(Row, 11), clTaxLine)
                            objTax.InputLineAmount = CDec(flxSales(Row, 10))
                            objTax.InputTaxCode = CStr(flxSales(Row, 8))
                            If Not objTax.LineNotValid Then
                                flxSales(Row, 9) = objTax.ReturnTotalTax
                            End If
                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                End If
            End If

            ' The buyout-cost flag is raised only when the part just looked up is of type 11.
            If Col = 1 And CInt(flxSales(Row, 12)) = 11 Then blnBuyoutCost = True

            ' Runs after every column's branch, including after a successful part lookup.
            CheckForReturns()

        Catch ex As Exception
            ' Any error not caught by an inner handler clears the row and reselects its part cell
            ' without showing a message.
            flxSales.Rows(Row).Clear(ClearFlags.Content)
            flxSales.Select(Row, 1, True)
        End Try

        ' Rows are resized and a blank input row is ensured after every edit, including failed
        ' ones.
        flxSales.AutoSizeRows()
        ValidateGridAddNewIfNeeded()
        ' For a type 11 item, when the setting is on, the buyout-cost editor is enabled and opened
        ' straight away.
        If blnBuyoutCost And PL_POSAIBC Then
            btnEditBuyoutCost.Enabled = True
            btnEditBuyoutCost.PerformClick()
        End If
    End Function

#End Region

End Class
End Namespace
