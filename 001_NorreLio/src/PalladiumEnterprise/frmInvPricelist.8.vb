' Saves the price list on the form as a new dated version, doing all of its database work inside
' one SQL transaction that is committed at the end. InsertQuery writes rows in this order: an
' optional header row, the date range, the list's pricing settings, one price row per item, then
' markup or link data, category buyout rows, zero-price filler rows and item timestamps. Rows
' whose promotional or cash-on-tender values changed get price history. Under some conditions the
' price lists linked to this version are repriced as well. After the commit, the grids' change
' flags and saved copies are reset and the form is refreshed. The catch block rolls back and
' reports any exception.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Common
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelist
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every row written here is tied together by one fresh GUID, uidPriceBasedID, which keys the
    ''' date row, the settings row, each item price row and each buyout row. All commands are
    ''' created with tran, so they succeed or fail together. The three item grids (flxPricingCopy,
    ''' flxSpecialPricing, flxCashOnTender) are read at the same row index n, so they must list the
    ''' same items in the same order. Row loops start at 1, which skips the first grid row.
    ''' </summary>
    Private Sub InsertQuery()
        Dim tran As SqlTransaction = Nothing
        Dim intPriceListType As Integer
        Dim uidPriceBasedID As Guid
        ' Holds the grid rows whose flags must be reset. They are only touched after the commit,
        ' so a rollback leaves the flags in place for another attempt.
        Dim changedRows As New List(Of Integer)
        Try

            ' BeginTransaction needs an open connection, so cn is opened first. The Finally block
            ' closes it again on every exit path.
            If cn.State <> ConnectionState.Open Then cn.Open()
            tran = cn.BeginTransaction()

            ' The type stays 0 (plain list) unless one of the option-button pairs below matches.
            intPriceListType = 0
            ' The tblPriceData header row is inserted only for a new list whose tag is still
            ' empty. Setting the tag after the commit keeps a later save in this session from
            ' inserting the header a second time.
            If CStr(txtItem.Tag) = "" AndAlso bNew Then
                ' The INSERT names no columns, so the parameters must follow the column order of
                ' tblPriceData exactly. GetDate() fills the last column.
                Dim CMQ3 As New SqlCommand( _
                    "INSERT INTO tblPriceData " & _
                    "VALUES (@SQstrPricelist,@SQstrDesc,@SQbitInactive,@SQbitPriceIncl,@SQstrTaxCode,GetDate())" _
                    , cn, tran)
                CMQ3.Parameters.AddWithValue("@SQstrPricelist", CStr(txtItem.Text))
                CMQ3.Parameters.AddWithValue("@SQstrDesc", CStr(txtDesc.Text))
                CMQ3.Parameters.AddWithValue("@SQbitInactive", CBool(chkInactiveAll.Checked))
                CMQ3.Parameters.AddWithValue("@SQbitPriceIncl", CBool(optPricelistInclTax.Checked))
                ' With no tax description chosen, the tax code is stored as NULL. Otherwise the
                ' code comes from cboTaxCode's text, not from cboTaxDesc.
                If cboTaxDesc.SelectedIndex = -1 Then
                    CMQ3.Parameters.AddWithValue("@SQstrTaxCode", DBNull.Value)
                Else
                    CMQ3.Parameters.AddWithValue("@SQstrTaxCode", CStr(cboTaxCode.Text))
                End If

                CMQ3.ExecuteNonQuery()
            End If

            ' A new GUID is made on every save, so each save adds a new dated version instead of
            ' updating an existing one.
            uidPriceBasedID = Guid.NewGuid

            ' The columns are positional here too. chkInactive sets the inactive flag of this
            ' version only, while chkInactiveAll went into the header row above.
            Dim CMD As New SqlCommand( _
                    "INSERT INTO tblPriceListsByDate " & _
                    "VALUES (@SQuidPriceBasedID, @SQstrPricelist, @SQdteStartDate, @SQdteFinishDate,@SQInactive,GetDate())" _
                    , cn, tran)
            CMD.Parameters.AddWithValue("@SQuidPriceBasedID", uidPriceBasedID)
            CMD.Parameters.AddWithValue("@SQstrPricelist", CStr(txtItem.Text))
            CMD.Parameters.AddWithValue("@SQdteStartDate", CDate(dtpStart.Value))
            CMD.Parameters.AddWithValue("@SQdteFinishDate", CDate(dtpEnd.Value))
            CMD.Parameters.AddWithValue("@SQInactive", chkInactive.Checked)
            CMD.ExecuteNonQuery()

            ' The type code comes from pairs of option buttons. If optMarkup or
            ' optLinkToOtherPricelist is checked with neither of its sub-options, the code stays
            ' 0.
            If optList.Checked = True Then
                intPriceListType = 0
            ElseIf optMarkup.Checked = True AndAlso optByCategory.Checked = True Then
                intPriceListType = 1 'Markup by category
            ElseIf optMarkup.Checked = True AndAlso optByItem.Checked = True Then
                intPriceListType = 2 'Markup by items
            ElseIf optLinkToOtherPricelist.Checked = True AndAlso optLinkByCategory.Checked = True Then
                intPriceListType = 3 'Link by category
            ElseIf optLinkToOtherPricelist.Checked = True AndAlso optLinkByItems.Checked = True Then
                intPriceListType = 4 'Link by items
            End If

            ' Only link types 3 and 4 include the uidLinkPricelistId column. For the other types
            ' that column is left out of the insert.
            If intPriceListType <> 3 AndAlso intPriceListType <> 4 Then

                CMD = New SqlCommand("INSERT INTO tblPricelists " & _
                            "(uidPriceBasedID,strPricelist,intPriceListType,decPercentage,intRoundPrices,bitUpdateSellingPrice,bitOnlySellingPriceIncrease,bitShowZeroSellingPrice,dteRowUpdated) " & _
                            "VALUES (@SQuidPriceBasedID,@SQstrPricelist,@SQPricelistType,@SQPercentage,@SQRoundPrices,@SQUpdateSellingPrice,@SQOnlySellingPriceIncrease,@SQShowZeroSellingPrice,GetDate())" _
                            , cn, tran)
            Else
                CMD = New SqlCommand("INSERT INTO tblPricelists " & _
                                       "(uidPriceBasedID,strPricelist,intPriceListType,decPercentage,intRoundPrices,bitUpdateSellingPrice,bitOnlySellingPriceIncrease,bitShowZeroSellingPrice,dteRowUpdated,uidLinkPricelistId) " & _
                                       "VALUES (@SQuidPriceBasedID,@SQstrPricelist,@SQPricelistType,@SQPercentage,@SQRoundPrices,@SQUpdateSellingPrice,@SQOnlySellingPriceIncrease,@SQShowZeroSellingPrice,GetDate(),@SQUidLinkPricelistId)" _
                                       , cn, tran)
            End If

            CMD.Parameters.AddWithValue("@SQuidPriceBasedID", uidPriceBasedID)
            CMD.Parameters.AddWithValue("@SQstrPricelist", CStr(txtItem.Text))
            CMD.Parameters.AddWithValue("@SQPricelistType", intPriceListType)
            ' decPercentage is written as the fixed value 10 for every list type.
            CMD.Parameters.AddWithValue("@SQPercentage", 10D)
            ' Rounding comes from the markup panel when optMarkup is checked, and from the link
            ' panel in every other case, plain lists included. The two panels map differently:
            ' optZeroOnePL gives NoRounding and the markup fallback gives ZeroPointZeroOne, while
            ' optLinkPTZeroOne gives ZeroPointZeroOne and the link fallback gives NoRounding.
            If optMarkup.Checked = True Then
                If optWholePL.Checked = True Then
                    CMD.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.WholeNumber)
                ElseIf optFiftyPL.Checked = True Then
                    CMD.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.PointFiveZero)
                ElseIf optFivePL.Checked = True Then
                    CMD.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.ZeroPointFive)
                ElseIf optZeroOnePL.Checked = True Then
                    CMD.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.NoRounding)
                Else
                    CMD.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.ZeroPointZeroOne)
                End If
            Else
                If optLinkWholeNumber.Checked = True Then
                    CMD.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.WholeNumber)
                ElseIf optLinkPTFiveZero.Checked = True Then
                    CMD.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.PointFiveZero)
                ElseIf optLinkPTZeroFive.Checked = True Then
                    CMD.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.ZeroPointFive)
                ElseIf optLinkPTZeroOne.Checked = True Then
                    CMD.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.ZeroPointZeroOne)
                Else
                    CMD.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.NoRounding)
                End If
            End If

            ' Each of the three flags comes from the markup panel's checkbox when optMarkup is
            ' checked, and from the matching link-panel checkbox otherwise. IIf evaluates both
            ' branches, which is harmless here because both are plain Checked reads.
            CMD.Parameters.AddWithValue("@SQUpdateSellingPrice", IIf(optMarkup.Checked, chkUpdateSellingPrice.Checked, chkLinkStockReceive.Checked))
            CMD.Parameters.AddWithValue("@SQOnlySellingPriceIncrease", IIf(optMarkup.Checked, chkOnlySellingPriceIncrease.Checked, chkLinkPriceIncreaseOnly.Checked))
            CMD.Parameters.AddWithValue("@SQShowZeroSellingPrice", IIf(optMarkup.Checked, chkShowZeroSellingPrice.Checked, chkLinkZeroQty.Checked))

            ' A link type needs a base price list chosen in cboLinkPricelistDates, and its
            ' SelectedValue fills the link column. With nothing selected, the method shows a
            ' message and returns before the settings row is executed.
            If intPriceListType = 3 Or intPriceListType = 4 Then
                If IsNothing(cboLinkPricelistDates.SelectedValue) Then
                    MessageBox.Show("Select Base Pricelist.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                Else
                    CMD.Parameters.AddWithValue("@SQUidLinkPricelistId", cboLinkPricelistDates.SelectedValue)
                End If
            End If

            CMD.ExecuteNonQuery()

            ' Writes one tblInvPrice row per item row. Before each insert, the promotional start
            ' and end dates (flxSpecialPricing columns 4 and 5) must lie inside the pricelist
            ' dates. If either falls outside, the whole save is rolled back. Example: a list
            ' running 1 March to 31 March with a promotion starting 25 February shows the warning,
            ' and no row from this save is kept, including rows for earlier items.
            For n = 1 To flxPricingCopy.Rows.Count - 1
                ' A blank cell, or one holding Date.MinValue (what Nothing converts to), fails the
                ' first or second test and is not range-checked.
                If flxSpecialPricing(n, 4) <> Nothing AndAlso CDate(flxSpecialPricing(n, 4)) <> Nothing AndAlso CDate(flxSpecialPricing(n, 4)) < dtpStart.Value Then
                    MessageBox.Show("Promotional Pricing Start Date must be within the range of the Pricelist Dates", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    If tran IsNot Nothing Then tran.Rollback()
                    Return
                End If

                If flxSpecialPricing(n, 5) <> Nothing AndAlso CDate(flxSpecialPricing(n, 5)) <> Nothing AndAlso CDate(flxSpecialPricing(n, 5)) > dtpEnd.Value Then
                    MessageBox.Show("Promotional Pricing End Date must be within the range of the Pricelist Dates", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    If tran IsNot Nothing Then tran.Rollback()
                    Return
                End If

                ' Uses flxPricingCopy column 0 for the part number, column 5 for the new selling
                ' price, and columns 10 and 11 for the estimated local and import costs. The
                ' positional VALUES list must follow the tblInvPrice column order.
                Dim CMD2 As New SqlCommand( _
                "INSERT INTO tblInvPrice " & _
                "VALUES (@SQuidPriceBasedID,@SQstrPartNumber, @SQPriceList, @SQdecSelling,@SQdecEstLocalCost,@SQdecEstImportCost,@bitPromotionalPricing,@dtePromotionalStartDate,@dtePromotionalEndDate,@decPromotionalPrice,GetDate(),@SQbitCashPricing,@SQdecCashPrice)" _
                , cn, tran)
                CMD2.Parameters.AddWithValue("@SQuidPriceBasedID", uidPriceBasedID)
                CMD2.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxPricingCopy(n, 0))).SqlDbType = SqlDbType.NVarChar
                CMD2.Parameters.AddWithValue("@SQPriceList", CStr(txtItem.Text)).SqlDbType = SqlDbType.NVarChar
                CMD2.Parameters.AddWithValue("@SQdecSelling", CDec(flxPricingCopy(n, 5))).SqlDbType = SqlDbType.Money
                CMD2.Parameters.AddWithValue("@SQdecEstLocalCost", CDec(flxPricingCopy(n, 10))).SqlDbType = SqlDbType.Money
                CMD2.Parameters.AddWithValue("@SQdecEstImportCost", CDec(flxPricingCopy(n, 11))).SqlDbType = SqlDbType.Money

                ' Promotional values are written only when one of the change flags in
                ' flxSpecialPricing columns 7 to 10 is set. Otherwise all four promotional columns
                ' are NULL. Inside this branch, a false promotional flag, a default date or a zero
                ' price is stored as NULL rather than as false, MinValue or 0.
                If CBool(flxSpecialPricing(n, 7)) = True Or CBool(flxSpecialPricing(n, 8)) = True Or CBool(flxSpecialPricing(n, 9)) = True Or CBool(flxSpecialPricing(n, 10)) = True Then
                    If Not CBool(flxSpecialPricing(n, 3)) Then
                        CMD2.Parameters.AddWithValue("@bitPromotionalPricing", DBNull.Value).SqlDbType = SqlDbType.Bit
                    Else
                        CMD2.Parameters.AddWithValue("@bitPromotionalPricing", CBool(flxSpecialPricing(n, 3))).SqlDbType = SqlDbType.Bit
                    End If
                    ' CDate(Nothing) is Date.MinValue, which also lies outside the SmallDateTime
                    ' range, so the default date is sent as NULL.
                    If CDate(flxSpecialPricing(n, 4)) = CDate(Nothing) Then
                        CMD2.Parameters.AddWithValue("@dtePromotionalStartDate", DBNull.Value).SqlDbType = SqlDbType.SmallDateTime
                    Else
                        CMD2.Parameters.AddWithValue("@dtePromotionalStartDate", CDate(flxSpecialPricing(n, 4))).SqlDbType = SqlDbType.SmallDateTime
                    End If
                    If CDate(flxSpecialPricing(n, 5)) = CDate(Nothing) Then
                        CMD2.Parameters.AddWithValue("@dtePromotionalEndDate", DBNull.Value).SqlDbType = SqlDbType.SmallDateTime
                    Else
                        CMD2.Parameters.AddWithValue("@dtePromotionalEndDate", CDate(flxSpecialPricing(n, 5))).SqlDbType = SqlDbType.SmallDateTime
                    End If
                    If CDec(flxSpecialPricing(n, 6)) = 0 Then
                        CMD2.Parameters.AddWithValue("@decPromotionalPrice", DBNull.Value).SqlDbType = SqlDbType.Money
                    Else
                        CMD2.Parameters.AddWithValue("@decPromotionalPrice", CDec(flxSpecialPricing(n, 6))).SqlDbType = SqlDbType.Money
                    End If
                Else
                    CMD2.Parameters.AddWithValue("@bitPromotionalPricing", DBNull.Value).SqlDbType = SqlDbType.Bit
                    CMD2.Parameters.AddWithValue("@dtePromotionalStartDate", DBNull.Value).SqlDbType = SqlDbType.SmallDateTime
                    CMD2.Parameters.AddWithValue("@dtePromotionalEndDate", DBNull.Value).SqlDbType = SqlDbType.SmallDateTime
                    CMD2.Parameters.AddWithValue("@decPromotionalPrice", DBNull.Value).SqlDbType = SqlDbType.Money
                End If

                ' Cash pricing follows the same pattern, driven by flags in flxCashOnTender
                ' columns 5 and 6. Column 3 is the cash-pricing flag and column 4 the cash price;
                ' false and 0 are stored as NULL.
                If CBool(flxCashOnTender(n, 5)) = True Or CBool(flxCashOnTender(n, 6)) = True Then
                    If Not CBool(flxCashOnTender(n, 3)) Then
                        CMD2.Parameters.AddWithValue("@SQbitCashPricing", DBNull.Value).SqlDbType = SqlDbType.Bit
                    Else
                        CMD2.Parameters.AddWithValue("@SQbitCashPricing", CBool(flxCashOnTender(n, 3))).SqlDbType = SqlDbType.Bit
                    End If
                    If CDec(flxCashOnTender(n, 4)) = 0 Then
                        CMD2.Parameters.AddWithValue("@SQdecCashPrice", DBNull.Value).SqlDbType = SqlDbType.Money
                    Else
                        CMD2.Parameters.AddWithValue("@SQdecCashPrice", CDec(flxCashOnTender(n, 4))).SqlDbType = SqlDbType.Money
                    End If
                Else
                    CMD2.Parameters.AddWithValue("@SQbitCashPricing", DBNull.Value).SqlDbType = SqlDbType.Bit
                    CMD2.Parameters.AddWithValue("@SQdecCashPrice", DBNull.Value).SqlDbType = SqlDbType.Money
                End If

                CMD2.ExecuteNonQuery()


                ' History and link repricing are considered only for rows where the entered
                ' selling price (column 5) differs from column 6, or any promotional or cash flag
                ' is set. Example: 12.00 in column 6 and 12.50 in column 5 enters this block even
                ' with no flag set.
                If CDec(flxPricingCopy(n, 5)) <> CDec(flxPricingCopy(n, 6)) Or CBool(flxSpecialPricing(n, 7)) = True Or CBool(flxSpecialPricing(n, 8)) = True Or CBool(flxSpecialPricing(n, 9)) = True Or CBool(flxSpecialPricing(n, 10)) = True _
                Or CBool(flxCashOnTender(n, 5)) = True Or CBool(flxCashOnTender(n, 6)) = True Then
                    ' priceHistory records this row's own change. clPLTrackList collects one
                    ' clPLTrack per linked price list whose price is to be rewritten, and is
                    ' drained after the comparisons.
                    Dim priceHistory As New clPricelistTracking
                    Dim clPLTrackList As New clPricelistTracking
                    ' In flxSpecialPricing, columns 11 to 14 hold the values copied at the last
                    ' save and columns 3 to 6 the current ones. In flxCashOnTender, columns 7 and
                    ' 8 pair with columns 3 and 4 in the same way. The copies are refreshed after
                    ' the commit at the end of this method.
                    Dim specialPriceUpdated As Nullable(Of Boolean) = CBool(flxSpecialPricing(n, 11))
                    Dim specialPromoStartDate As Nullable(Of Date) = CDate(flxSpecialPricing(n, 12))
                    Dim specialPromoEndDate As Nullable(Of Date) = CDate(flxSpecialPricing(n, 13))
                    Dim specialPromoSellingPrice As Nullable(Of Decimal) = CDec(flxSpecialPricing(n, 14))
                    Dim specialIsPromotionalPricing As Nullable(Of Boolean) = CBool(flxSpecialPricing(n, 3))
                    Dim specialPromotionalStartDate As Nullable(Of Date) = CDate(flxSpecialPricing(n, 4))
                    Dim specialPromotionalEndDate As Nullable(Of Date) = CDate(flxSpecialPricing(n, 5))
                    Dim specialPromotionalPrice As Nullable(Of Decimal) = CDec(flxSpecialPricing(n, 6))
                    Dim cashOnTenderSellingPrice As Nullable(Of Boolean) = CBool(flxCashOnTender(n, 7))
                    Dim cashOnTenderCashPrice As Nullable(Of Decimal) = CDec(flxCashOnTender(n, 8))
                    Dim cashOnTenderIsChangePrice As Nullable(Of Boolean) = CBool(flxCashOnTender(n, 3))
                    Dim cashOnTenderSellingPrice2 As Nullable(Of Decimal) = CDec(flxCashOnTender(n, 4))

                    ' This flag gates both the history write and the linked-price updates. It is
                    ' set only by the comparisons below, not by the selling-price difference that
                    ' let the row into this block.
                    Dim isPriceChanged As Boolean = False

                    ' Each comparison sets the flag when a current value differs from its saved
                    ' copy.
                    If specialPriceUpdated <> specialIsPromotionalPricing Then
                        isPriceChanged = True
                    End If

                    If specialPromoStartDate <> specialPromotionalStartDate Then
                        isPriceChanged = True
                    End If

                    If specialPromoEndDate <> specialPromotionalEndDate Then
                        isPriceChanged = True
                    End If

                    If specialPromoSellingPrice <> specialPromotionalPrice Then
                        isPriceChanged = True
                    End If
                    ' When both current promotional dates are Date.MinValue, the row counts as
                    ' changed and the promotional price passed to history is cleared. Only in this
                    ' case, and only for list types 0 to 2, are the lists linked to this new
                    ' version repriced.
                    Dim areOriginallyNothing = specialPromotionalStartDate = Date.MinValue AndAlso specialPromotionalEndDate = Date.MinValue
                    If areOriginallyNothing Then
                        isPriceChanged = True
                        specialPromotionalPrice = Nothing
                        If intPriceListType = 0 Or intPriceListType = 1 Or intPriceListType = 2 Then
                            Dim PartNumberP As String = flxPricingCopy(n, 0)
                            Dim tblPricelistsForItemP As New List(Of ClPricelistDetails)
                            Dim tblPricelistsForItemDT As New DataTable
                            ' Loads every price row for this part across all price lists and
                            ' versions. Each row carries its list type, category markup (0 if
                            ' none), rounding code, update flags, decSellFromStock, tax-inclusive
                            ' flag, tax rate (0 when there is no tax code) and link id. A missing
                            ' link id becomes a fixed GUID, so the column is never NULL. The query
                            ' runs inside tran, so it also sees the rows inserted earlier in this
                            ' save.
                            Dim tblPricelistsForItem As New SqlCommand("SELECT tblInvPrice.strPricelist AS Pricelist ,tblPricelists.intPricelistType AS PricelistType ,tblInvPrice.decSelling AS SellingPrice ,ISNULL(( SELECT decMarkup FROM tblPricelistsCat WHERE strPricelist = tblPricelists.strPricelist AND strCategory = tblInv.strCategory AND uidPriceBasedID = tblPricelists.uidPriceBasedID), 0) AS MarkupPer ,tblPricelists.intRoundPrices AS RoundPrices ,tblPricelists.bitUpdateSellingPrice AS IsUpdateSellingPrice ,tblPricelists.bitOnlySellingPriceIncrease AS IsOnlySellingPriceIncrease ,tblInv.decSellFromStock AS SellFromStock ,tblInvPrice.uidPriceBasedID AS PriceBaseId ,tblPriceData.bitPriceIncl AS IsPriceIncl ,ISNULL(tblTaxCodeExt.decRate, 0) AS TaxRate, ISNULL(uidLinkPricelistId, CAST(CAST(0 as binary) AS uniqueidentifier)) AS uidLinkPricelistId FROM tblInvPrice INNER JOIN tblPricelists ON tblInvPrice.strPricelist = tblPricelists.strPricelist AND tblInvPrice.uidPriceBasedID = tblPricelists.uidPriceBasedID INNER JOIN tblPriceData ON tblPricelists.strPricelist = tblPriceData.strPricelist INNER JOIN tblInv ON tblInvPrice.strPartNumber = tblInv.strPartNumber LEFT JOIN tblTaxCodeExt ON tblPriceData.strTaxCode = tblTaxCodeExt.strTaxCode WHERE tblInvPrice.strPartNumber = @SQstrPartNumber", cn, tran)
                            tblPricelistsForItem.Parameters.AddWithValue("@SQstrPartNumber", PartNumberP)
                            Using da As New SqlDataAdapter(tblPricelistsForItem)
                                da.Fill(tblPricelistsForItemDT)
                            End Using
                            tblPricelistsForItemP.Clear()
                            For v1 = 0 To tblPricelistsForItemDT.Rows.Count - 1
                                Dim PLDetails As New ClPricelistDetails
                                PLDetails.Pricelist = CStr(tblPricelistsForItemDT.Rows(v1)("Pricelist"))
                                PLDetails.PricelistType = CInt(tblPricelistsForItemDT.Rows(v1)("PricelistType"))
                                PLDetails.SellingPrice = CDec(tblPricelistsForItemDT.Rows(v1)("SellingPrice"))
                                PLDetails.MarkupPer = CDec(tblPricelistsForItemDT.Rows(v1)("MarkupPer"))
                                PLDetails.RoundPrice = CInt(tblPricelistsForItemDT.Rows(v1)("RoundPrices"))
                                PLDetails.IsUpdateSellingPrice = CBool(tblPricelistsForItemDT.Rows(v1)("IsUpdateSellingPrice"))
                                PLDetails.IsOnlySellingPriceIncrease = CBool(tblPricelistsForItemDT.Rows(v1)("IsOnlySellingPriceIncrease"))
                                PLDetails.SellFromStock = CDec(tblPricelistsForItemDT.Rows(v1)("SellFromStock"))
                                PLDetails.PriceBaseId = tblPricelistsForItemDT.Rows(v1)("PriceBaseId")
                                PLDetails.IsPriceIncl = CBool(tblPricelistsForItemDT.Rows(v1)("IsPriceIncl"))
                                PLDetails.TaxRate = CDec(tblPricelistsForItemDT.Rows(v1)("TaxRate"))
                                PLDetails.uidLinkPricelisId = tblPricelistsForItemDT.Rows(v1)("uidLinkPricelistId")
                                tblPricelistsForItemP.Add(PLDetails)
                            Next

                            Dim pricelistsForItemP As New List(Of ClPricelistDetails)
                            ' Walks the link chain breadth-first. It starts from the new version's
                            ' GUID, and each pass gathers the rows whose link id is in the current
                            ' set, then replaces the set with those rows' own GUIDs. Example: B
                            ' links to this version and C links to B; pass one finds B, pass two
                            ' finds C, and pass three finds nothing, ending the loop with B and C
                            ' collected.
                            Dim linkPriceBaseId As Guid = uidPriceBasedID
                            Dim PriceBaseIdsP As New List(Of Guid)
                            PriceBaseIdsP.Add(linkPriceBaseId)
                            Dim pricelistsP As List(Of ClPricelistDetails)
                            If PriceBaseIdsP.Count > 0 Then
                                Do While tblPricelistsForItemP.Any(Function(fn) PriceBaseIdsP.Contains(fn.uidLinkPricelisId))
                                    pricelistsP = (From fl In tblPricelistsForItemP Where PriceBaseIdsP.Contains(fl.uidLinkPricelisId)).ToList
                                    PriceBaseIdsP.Clear()
                                    For i As Integer = 0 To pricelistsP.Count - 1
                                        pricelistsForItemP.Add(pricelistsP(i))
                                        PriceBaseIdsP.Add(pricelistsP(i).PriceBaseId)
                                    Next
                                Loop
                            End If

                            If pricelistsForItemP.Count > 0 Then
                                Dim linkNewSellingPrice As Decimal = 0D
                                Dim linkOldSellingPrice As Decimal = 0D
                                Dim linkPricelist As String = String.Empty
                                Dim linkRoundOffPrice As Decimal = 0D
                                ' Each linked row is repriced from this item's newly entered
                                ' selling price. The price is multiplied by the row's
                                ' decSellFromStock, marked up or down, taxed if the target list
                                ' includes tax, and then rounded by the target's own rounding
                                ' code.
                                For i As Integer = 0 To pricelistsForItemP.Count - 1
                                    linkNewSellingPrice = flxPricingCopy(n, 5)
                                    linkOldSellingPrice = pricelistsForItemP(i).SellingPrice
                                    linkPricelist = pricelistsForItemP(i).Pricelist
                                    linkPriceBaseId = pricelistsForItemP(i).PriceBaseId
                                    Dim linkTaxRate As Decimal = pricelistsForItemP(i).TaxRate
                                    ' The tax rate is stored as a percentage, so 15 becomes 0.15.
                                    If linkTaxRate <> 0 Then linkTaxRate = linkTaxRate / 100
                                    Dim markupPer As Decimal = 0D
                                    Dim markupType As String = String.Empty
                                    Dim priceTypeP As Integer = pricelistsForItemP(i).PricelistType
                                    ' Only link types 3 and 4 look up a markup. For any other type
                                    ' markupPer stays 0, and the row is skipped by the check after
                                    ' this Select.
                                    Select Case priceTypeP
                                        Case 3
                                            ' For category links, a master row with intType 2 or 4
                                            ' and level type 'Fixed %' uses its own markup and
                                            ' price level. Otherwise the values come from the
                                            ' link-category row matching this item's category.
                                            ' Only the first row returned is used, and a NULL
                                            ' markup or level leaves markupPer at 0.
                                            Dim markupCMDP As New SqlCommand("SELECT intPricelistMasterId ,uidPriceBasedID ,strPricelist ,intType ,strPriceLevelType ,( CASE WHEN( intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType THEN decMarkupPrice ELSE ( SELECT tblPricelistsLinkCategory.decMarkupPrice FROM tblPricelistsLinkCategory INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsLinkCategory.intPricelistMasterId INNER JOIN tblInv on tblPricelistsLinkCategory.strCategory = tblInv.strCategory AND tblInv.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist ) END ) AS decMarkupPrice ,( CASE WHEN ( intType = @SqlType2 OR intType = @SqlType4 ) AND strPriceLevelType = @SqlPriceLevelType THEN strPriceLevel ELSE ( SELECT tblPricelistsLinkCategory.strPriceLevel FROM tblPricelistsLinkCategory INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsLinkCategory.intPricelistMasterId INNER JOIN tblInv on tblPricelistsLinkCategory.strCategory = tblInv.strCategory AND tblInv.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist ) END ) AS strPriceLevel FROM tblPricelistsItemsMaster WHERE uidPriceBasedID = @SqlPriceBaseId AND strPricelist = @SqlPricelist", cn, tran)
                                            markupCMDP.Parameters.AddWithValue("@SqlPriceBaseId", linkPriceBaseId)
                                            markupCMDP.Parameters.AddWithValue("@SqlPricelist", linkPricelist)
                                            markupCMDP.Parameters.AddWithValue("@SqlPartNumber", PartNumberP)
                                            markupCMDP.Parameters.AddWithValue("@SqlPriceLevelType", "Fixed %")
                                            markupCMDP.Parameters.AddWithValue("@SqlType2", 2)
                                            markupCMDP.Parameters.AddWithValue("@SqlType4", 4)
                                            Dim markupDTP As New DataTable
                                            Using da As New SqlDataAdapter(markupCMDP)
                                                da.Fill(markupDTP)
                                            End Using
                                            markupCMDP.Dispose()
                                            If markupDTP.Rows.Count > 0 AndAlso Not IsDBNull(markupDTP.Rows(0)("decMarkupPrice")) AndAlso Not IsDBNull(markupDTP.Rows(0)("strPriceLevel")) Then
                                                ' decMarkupPrice is a percentage, so 20 becomes 0.2.
                                                markupPer = CDec(markupDTP.Rows(0)("decMarkupPrice")) / 100
                                                markupType = CStr(markupDTP.Rows(0)("strPriceLevel"))
                                            End If
                                        Case 4
                                            ' Item links work like category links, except that the
                                            ' fallback reads tblPricelistsItems matched by this
                                            ' part number instead of the item's category.
                                            Dim markupCMD2 As New SqlCommand("SELECT intPricelistMasterId ,uidPriceBasedID ,strPricelist ,intType ,strPriceLevelType ,(CASE WHEN(intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType THEN decMarkupPrice ELSE (SELECT tblPricelistsItems.decMarkupPrice FROM tblPricelistsItems INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsItems.intPricelistMasterId AND tblPricelistsItems.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist) END) AS decMarkupPrice ,(CASE WHEN (intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType THEN strPriceLevel ELSE (SELECT tblPricelistsItems.strPriceLevel FROM tblPricelistsItems INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsItems.intPricelistMasterId AND tblPricelistsItems.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist) END) AS strPriceLevel FROM tblPricelistsItemsMaster WHERE uidPriceBasedID=@SqlPriceBaseId AND strPricelist=@SqlPricelist", cn, tran)
                                            markupCMD2.Parameters.AddWithValue("@SqlPriceBaseId", linkPriceBaseId)
                                            markupCMD2.Parameters.AddWithValue("@SqlPricelist", linkPricelist)
                                            markupCMD2.Parameters.AddWithValue("@SqlPartNumber", PartNumberP)
                                            markupCMD2.Parameters.AddWithValue("@SqlPriceLevelType", "Fixed %")
                                            markupCMD2.Parameters.AddWithValue("@SqlType2", 2)
                                            markupCMD2.Parameters.AddWithValue("@SqlType4", 4)
                                            Dim markupDT2 As New DataTable
                                            Using da As New SqlDataAdapter(markupCMD2)
                                                da.Fill(markupDT2)
                                            End Using
                                            markupCMD2.Dispose()
                                            If markupDT2.Rows.Count > 0 AndAlso Not IsDBNull(markupDT2.Rows(0)("decMarkupPrice")) AndAlso Not IsDBNull(markupDT2.Rows(0)("strPriceLevel")) Then
                                                markupPer = CDec(markupDT2.Rows(0)("decMarkupPrice")) / 100
                                                markupType = CStr(markupDT2.Rows(0)("strPriceLevel"))
                                            End If
                                    End Select
                                    ' A price level of 'Increase', or a blank one, raises the
                                    ' price; any other level lowers it. Example: new price 10.00,
                                    ' decSellFromStock 1 and markup 20% give 12.00; with tax
                                    ' included at 15% this becomes 13.80.
                                    If markupPer <> 0 Then
                                        If String.IsNullOrWhiteSpace(markupType) OrElse markupType = "Increase" Then
                                            linkRoundOffPrice = (1 + markupPer) * (linkNewSellingPrice * pricelistsForItemP(i).SellFromStock)
                                        Else
                                            linkRoundOffPrice = (1 - markupPer) * (linkNewSellingPrice * pricelistsForItemP(i).SellFromStock)
                                        End If
                                        If pricelistsForItemP(i).IsPriceIncl Then
                                            linkRoundOffPrice = linkRoundOffPrice * (1 + linkTaxRate)
                                        End If
                                        ' Rounding codes are handled as follows: 0 to a whole
                                        ' number, 4 to the nearest 0.50, 1 to the nearest 0.05, 2
                                        ' to two decimals, 3 to four decimals. Any other code
                                        ' leaves the value as computed. Example with code 4: 13.80
                                        ' / 0.5 = 27.6, which rounds to 28, times 0.5 gives 14.00.
                                        ' Math.Round rounds halves to even, so 13.25 / 0.5 = 26.5
                                        ' becomes 26, giving 13.00.
                                        Select Case pricelistsForItemP(i).RoundPrice
                                            Case 0
                                                linkRoundOffPrice = Math.Round(linkRoundOffPrice, 0)
                                            Case 4
                                                linkRoundOffPrice = Math.Round(linkRoundOffPrice, 2)
                                                ' Multiplying by the literal 0.5 gives a Double, so
                                                ' CDec converts the result back to Decimal. The same
                                                ' applies to the 0.05 case.
                                                linkRoundOffPrice = CDec(Math.Round(linkRoundOffPrice / 0.5D, 0) * 0.5)
                                            Case 1
                                                linkRoundOffPrice = Math.Round(linkRoundOffPrice, 2)
                                                linkRoundOffPrice = CDec(Math.Round(linkRoundOffPrice / 0.05D, 0) * 0.05)
                                            Case 2
                                                linkRoundOffPrice = Math.Round(linkRoundOffPrice, 2)
                                            Case 3
                                                linkRoundOffPrice = Math.Round(linkRoundOffPrice, 4)
                                        End Select
                                        ' An entry is queued when the price rises, or when it
                                        ' falls and the target list does not restrict changes to
                                        ' increases. An equal price queues nothing. Example: old
                                        ' 14.50 and new 14.00 is skipped when
                                        ' IsOnlySellingPriceIncrease is set.
                                        If (linkRoundOffPrice < linkOldSellingPrice And pricelistsForItemP(i).IsOnlySellingPriceIncrease = False) Or linkRoundOffPrice > linkOldSellingPrice Then

                                            Dim li As New clPLTrack
                                            li.Pricelist = linkPricelist
                                            li.PriceFrom = linkOldSellingPrice
                                            li.PriceTo = linkRoundOffPrice
                                            li.PriceGuid = linkPriceBaseId
                                            li.PartNumber = PartNumberP
                                            clPLTrackList.Add(li)
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If

                    ' The cash-on-tender pairs are compared the same way, and they can set the
                    ' flag even when the promotional values are unchanged.
                    If cashOnTenderSellingPrice <> cashOnTenderIsChangePrice Then
                        isPriceChanged = True
                    End If
                    If cashOnTenderCashPrice <> cashOnTenderSellingPrice2 Then
                        isPriceChanged = True
                    End If

                    ' History is saved with the column 6 price as the old price and the column 5
                    ' price as the new one, together with the saved and current promotional
                    ' values. Each queued linked price is then written to tblInvPrice and logged
                    ' with its own from/to prices and no promotional data.
                    If isPriceChanged Then
                        priceHistory.Save(tran, flxPricingCopy(n, 0), "Manual", txtItem.Text, flxPricingCopy(n, 6), flxPricingCopy(n, 5), uidPriceBasedID _
                                          , specialPriceUpdated, specialPromoStartDate, specialPromoEndDate, specialPromoSellingPrice, specialIsPromotionalPricing _
                                          , specialPromotionalStartDate, specialPromotionalEndDate, specialPromotionalPrice)

                        For Each priceTrack As clPLTrack In clPLTrackList
                            Dim CMD4 As New SqlCommand("UPDATE tblInvPrice SET decSelling = @SQdecSelling WHERE strPricelist = @SQstrPricelist AND uidPriceBasedID=@SqlPriceBaseId AND strPartNumber = @SQstrPartNumber", cn, tran)
                            CMD4.Parameters.AddWithValue("@SQstrPricelist", priceTrack.Pricelist)
                            CMD4.Parameters.AddWithValue("@SqlPriceBaseId", priceTrack.PriceGuid)
                            CMD4.Parameters.AddWithValue("@SQstrPartNumber", priceTrack.PartNumber)
                            CMD4.Parameters.AddWithValue("@SQdecSelling", priceTrack.PriceTo)
                            CMD4.ExecuteNonQuery()
                            clPLTrackList.Save(tran, priceTrack.PartNumber, "Manual", priceTrack.Pricelist, priceTrack.PriceFrom, priceTrack.PriceTo, priceTrack.PriceGuid, False, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing)
                        Next
                        ' The row is recorded so that, after the commit, its change flags are
                        ' cleared and the saved copies are refreshed from the current values.
                        changedRows.Add(n)

                    End If

                End If

            Next

            ' List types 0 to 2 save markup-on-cost data and link types 3 and 4 save link data.
            ' Both use the new GUID, the trimmed list name and the same connection and
            ' transaction, so a failure there also rolls back everything above.
            If intPriceListType = 0 Or intPriceListType = 1 Or intPriceListType = 2 Then
                Dim mClsPriceListMarkupOnCost = New PriceListMarkupOnCost With {
                    .strPriceList = txtItem.Text.Trim,
                    .uidPriceBaseId = uidPriceBasedID,
                    .intPricelistType = intPriceListType
                }
                SaveMarkupOnCostData(mClsPriceListMarkupOnCost, cn, tran)
            Else
                Dim mclsLinkToOtherPriceList = New LinkToOtherPricelist With {
                    .uidPriceBaseId = uidPriceBasedID,
                    .strPricelist = txtItem.Text.Trim,
                    .intPricelistType = intPriceListType
                }
                SaveLinkToOtherPricelistData(mclsLinkToOtherPriceList, cn, tran)
            End If

            ' Adds one buyout row per category in flxPricelistCatBuyout, using column 1 as the
            ' category and column 3 as the buyout markup.
            For n = 1 To flxPricelistCatBuyout.Rows.Count - 1
                Dim cmdBuyout As New SqlCommand( _
                    "INSERT INTO tblPricelistsCatBuyout " & _
                    "VALUES (@SQuidPriceBasedID, @SQPriceList,@SQstrCategory, @SQdecBuyoutMarkup, GetDate())" _
                    , cn, tran)
                cmdBuyout.Parameters.AddWithValue("@SQuidPriceBasedID", uidPriceBasedID)
                cmdBuyout.Parameters.AddWithValue("@SQPriceList", CStr(txtItem.Text)).SqlDbType = SqlDbType.NVarChar
                cmdBuyout.Parameters.AddWithValue("@SQstrCategory", CStr(flxPricelistCatBuyout(n, 1))).SqlDbType = SqlDbType.NVarChar
                cmdBuyout.Parameters.AddWithValue("@SQdecBuyoutMarkup", CDec(flxPricelistCatBuyout(n, 3))).SqlDbType = SqlDbType.Money
                cmdBuyout.ExecuteNonQuery()
            Next


            ' Fills gaps across every price list version, not just this one. For each item whose
            ' intType is not 5, and each tblPricelists row, a zero-price row with NULL promotional
            ' and cash columns is inserted where no tblInvPrice row exists yet.
            Dim CMD5 As New SqlCommand( _
               "INSERT INTO tblInvPrice SELECT Z.uidPriceBasedID, Z.strPartNumber, Z.strPricelist, 0, 0, 0,NULL,NULL,NULL,NULL,GetDate(),NULL,NULL FROM " & _
               "( SELECT tblInv.strPartNumber ,tblPricelists.strPricelist ,tblPricelists.uidPriceBasedID FROM tblInv CROSS JOIN tblPricelists WHERE tblInv.intType <> 5 ) Z " & _
               "LEFT JOIN tblInvPrice ON tblInvPrice.strPartNumber = Z.strPartNumber AND tblInvPrice.strPricelist = Z.strPricelist AND tblInvPrice.uidPriceBasedID = Z.uidPriceBasedID " & _
               "WHERE ISNULL(tblInvPrice.strPartNumber, '') = ''" _
               , cn, tran)
            CMD5.ExecuteNonQuery()

            ' Stamps dteLastUpdated on every item that has a price row on this list, in any of its
            ' versions.
            Dim cmdUpdateItemTotals As New SqlCommand("UPDATE tblInv SET dteLastUpdated = GETDATE() WHERE strPartNumber IN (SELECT strPartNumber FROM tblInvPrice WHERE strPriceList = @SQstrPriceList)", cn, tran)
            cmdUpdateItemTotals.Parameters.AddWithValue("@SQstrPriceList", txtItem.Text).SqlDbType = SqlDbType.NVarChar
            cmdUpdateItemTotals.ExecuteNonQuery()

            ' Nothing written above is visible outside the transaction until this commit.
            tran.Commit()

            If bNew Then txtItem.Tag = txtItem.Text
            ' A later save compares against what was written here.
            For Each r As Integer In changedRows
                flxSpecialPricing(r, 7) = False
                flxSpecialPricing(r, 8) = False
                flxSpecialPricing(r, 9) = False
                flxSpecialPricing(r, 10) = False

                ' Copying the current promotional and cash columns into their saved copies makes
                ' the next comparison start equal. An unchanged row then no longer counts as
                ' changed.
                flxSpecialPricing(r, 11) = flxSpecialPricing(r, 3)
                flxSpecialPricing(r, 12) = flxSpecialPricing(r, 4)
                flxSpecialPricing(r, 13) = flxSpecialPricing(r, 5)
                flxSpecialPricing(r, 14) = flxSpecialPricing(r, 6)

                flxCashOnTender(r, 5) = False
                flxCashOnTender(r, 6) = False

                flxCashOnTender(r, 7) = flxCashOnTender(r, 3)
                flxCashOnTender(r, 8) = flxCashOnTender(r, 4)
            Next

            ' These refreshes run only after a successful commit. tsDetails.Tag is cleared before
            ' RefreshDetails, and the date grid is reloaded with an empty argument.
            MainForm.RefreshAllForms()
            tsDetails.Tag = ""
            RefreshDetails(Nothing)
            GoodToGo()
            LoadDateGrid("")
        Catch ex As Exception
            ' Rollback can itself throw, for example when the transaction has already ended. The
            ' inner Try keeps that from replacing the original exception.
            Try
                If tran IsNot Nothing Then tran.Rollback()
            Catch
            End Try
            ' An exception whose message is exactly "Validation Exception" is rolled back without
            ' a dialog. Every other exception is shown through ErrorDialog.
            If ex.Message <> "Validation Exception" Then ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Closing in Finally covers normal completion, the caught exceptions and the early
                ' Returns alike. Any error from Close is ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
