' Saves every edit made on the pricelist form inside one SQL transaction on the shared connection
' cn. It renames and updates the pricelist header, the selected date range and the type-specific
' settings, then writes each flagged item price row with its promotional and cash-on-tender values
' and a tracking record. When a row's promotional dates are both empty, prices on pricelists
' linked to this one, directly or through a chain, are recomputed from the item's new selling
' price, written and tracked. The old name strSelectedPriceList, the new name in txtItem and the
' selected row of flxValueBased (column 4) key every statement; change flags and snapshot columns
' in the grids are reset only after the commit.
Imports DevComponents.DotNetBar
Imports NorreLio.PalladiumEnterprise.Palladium.Controls.ComboBoxFlatten
Imports NorreLio.PalladiumEnterprise.Palladium.Controls.C1Controles
Imports NorreLio.PalladiumEnterprise.Palladium.Entities
Imports NorreLio.PalladiumEnterprise.Palladium.Views
Imports NorreLio.PalladiumEnterprise.Palladium.ViewModels
Imports NorreLio.PalladiumEnterprise.Palladium.DataAccess
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelist
    Inherits System.Windows.Forms.Form

#Region "Functions"


    ''' <summary>
    ''' Runs its statements in a fixed order: header, date range, pricelist settings, item rows,
    ''' markup or link data, buyout markups, item timestamps, then the commit. A date-range
    ''' validation failure rolls back and leaves at once, and so does an exception in the Catch
    ''' block. In either case the grids keep their flags, so the same edits can be saved again.
    ''' </summary>
    Private Sub UpdateQuery()
        Dim tx As SqlClient.SqlTransaction = Nothing
        ' Grid row indexes are collected here, not reset on the spot, so a rollback partway
        ' through leaves every row's flags and snapshot values as they were.
        Dim changedRows As New List(Of Integer)
        Try

            ' The connection is opened only when needed; the Finally block closes it whatever the
            ' outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Every command below is built with both cn and tx. SqlClient rejects a command on a
            ' connection with a pending local transaction unless that command carries the
            ' transaction.
            tx = cn.BeginTransaction()
            Dim sqlcmd As Data.SqlClient.SqlCommand
            ' strPricelist is both the key and a SET column, so a rename matches on the old name
            ' (strSelectedPriceList) and writes the new one (txtItem.Text). Every later statement
            ' follows the same pattern.
            sqlcmd = New SqlClient.SqlCommand("UPDATE tblPriceData SET strPricelist = @SQstrPricelist, strDesc = @SQstrDesc, bitInactive = @SQbitInactive, bitPriceIncl = @SQbitPriceIncl, strTaxCode = @SQstrTaxCode Where strPricelist = @SQOldstrPricelist ", cn, tx)
            sqlcmd.Parameters.AddWithValue("@SQstrPricelist", txtItem.Text)
            sqlcmd.Parameters.AddWithValue("@SQstrDesc", txtDesc.Text)
            sqlcmd.Parameters.AddWithValue("@SQbitInactive", chkInactiveAll.Checked)
            sqlcmd.Parameters.AddWithValue("@SQbitPriceIncl", optPricelistInclTax.Checked)
            ' The tax code is stored as NULL when no entry is selected in cboTaxDesc. Otherwise
            ' the text of cboTaxCode is written.
            If cboTaxDesc.SelectedIndex = -1 Then
                sqlcmd.Parameters.AddWithValue("@SQstrTaxCode", DBNull.Value)
            Else
                sqlcmd.Parameters.AddWithValue("@SQstrTaxCode", cboTaxCode.Text)
            End If
            sqlcmd.Parameters.AddWithValue("@SQOldstrPricelist", strSelectedPriceList)
            ' The number of affected rows is not checked, so an update that matches nothing goes
            ' on silently.
            sqlcmd.ExecuteNonQuery()

            ' Only the date row whose price-based id matches the selected flxValueBased row is
            ' changed; other date rows of the same pricelist are left untouched.
            Dim sqlcmdStartFinishDate As New SqlClient.SqlCommand("UPDATE tblPriceListsByDate SET strPricelist = @SQstrPricelist, dteStartDate = @SQdteStartDate , dteFinishDate = @SQdteFinishDate, bitInactive = @SQInactive Where strPricelist = @SQOldstrPricelist AND uidPriceBasedID = @SQuidPriceBasedID", cn, tx)
            sqlcmdStartFinishDate.Parameters.AddWithValue("@SQstrPricelist", txtItem.Text)
            sqlcmdStartFinishDate.Parameters.AddWithValue("@SQdteStartDate", dtpStart.Value)
            sqlcmdStartFinishDate.Parameters.AddWithValue("@SQdteFinishDate", dtpEnd.Value)
            sqlcmdStartFinishDate.Parameters.AddWithValue("@SQInactive", chkInactive.Checked)
            sqlcmdStartFinishDate.Parameters.AddWithValue("@SQOldstrPricelist", strSelectedPriceList)
            ' Column 4 of the selected flxValueBased row is the price-based id. The same value is
            ' read again for every later statement, so the selection must not change during the
            ' save.
            sqlcmdStartFinishDate.Parameters.AddWithValue("@SQuidPriceBasedID", Convert.ToString(flxValueBased(flxValueBased.RowSel, 4)))
            sqlcmdStartFinishDate.ExecuteNonQuery()

            ' The pricelist type code comes from the option buttons: 0 list, 1 markup by category,
            ' 2 markup by item, 3 link by category, 4 link by items. Any other combination leaves
            ' 0. For example, optMarkup with optByItem gives 2.
            Dim pricelistType As Integer = 0
            If optList.Checked Then
                pricelistType = 0
            ElseIf optMarkup.Checked AndAlso optByCategory.Checked Then
                pricelistType = 1
            ElseIf optMarkup.Checked AndAlso optByItem.Checked Then
                pricelistType = 2
            ElseIf optLinkToOtherPricelist.Checked AndAlso optLinkByCategory.Checked Then
                pricelistType = 3
            ElseIf optLinkToOtherPricelist.Checked AndAlso optLinkByItems.Checked Then
                pricelistType = 4
            End If

            Dim sqlcmdPricelists As SqlClient.SqlCommand
            ' Only the link types 3 and 4 write uidLinkPricelistId; for types 0 to 2 the stored
            ' link id is left as it was.
            If pricelistType <> 3 AndAlso pricelistType <> 4 Then
                sqlcmdPricelists = New SqlClient.SqlCommand("UPDATE tblPricelists SET strPricelist = @SQLoc,intPricelistType = @SQPricelistType,decPercentage = @SQPercentage,intRoundPrices = @SQRoundPrices,bitUpdateSellingPrice = @SQUpdateSellingPrice,bitOnlySellingPriceIncrease = @SQOnlySellingPriceIncrease,bitShowZeroSellingPrice = @SQShowZeroSellingPrice WHERE strPricelist = @SQOldName  AND uidPriceBasedID = @SQuidPriceBasedID", cn, tx)
            Else
                sqlcmdPricelists = New SqlClient.SqlCommand("UPDATE tblPricelists SET strPricelist = @SQLoc,intPricelistType = @SQPricelistType,decPercentage = @SQPercentage,intRoundPrices = @SQRoundPrices,bitUpdateSellingPrice = @SQUpdateSellingPrice,bitOnlySellingPriceIncrease = @SQOnlySellingPriceIncrease,bitShowZeroSellingPrice = @SQShowZeroSellingPrice, uidLinkPricelistId = @SQUidLinkPricelistId WHERE strPricelist = @SQOldName  AND uidPriceBasedID = @SQuidPriceBasedID", cn, tx)
            End If
            sqlcmdPricelists.Parameters.AddWithValue("@SQLoc", txtItem.Text)
            sqlcmdPricelists.Parameters.AddWithValue("@SQPricelistType", pricelistType)
            ' decPercentage receives the constant 10 for every pricelist type.
            sqlcmdPricelists.Parameters.AddWithValue("@SQPercentage", 10D)
            ' With markup selected, the rounding mode is read from the markup option group.
            ' Otherwise, which includes the plain list type, it is read from the link group. In
            ' each group the final Else supplies the value when none of the earlier buttons is
            ' checked.
            If optMarkup.Checked Then
                If optWholePL.Checked Then
                    sqlcmdPricelists.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.NearestWholeNumber)
                ElseIf optFiftyPL.Checked Then
                    sqlcmdPricelists.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.OppositeFivePriceEnding)
                ElseIf optFivePL.Checked Then
                    sqlcmdPricelists.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.FivePriceEnding)
                ElseIf optZeroOnePL.Checked Then
                    sqlcmdPricelists.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.TwoDecimalPlaces)
                Else
                    sqlcmdPricelists.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.ZeroOnePriceEnding)
                End If
            Else
                If optLinkWholeNumber.Checked Then
                    sqlcmdPricelists.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.NearestWholeNumber)
                ElseIf optLinkPTFiveZero.Checked Then
                    sqlcmdPricelists.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.OppositeFivePriceEnding)
                ElseIf optLinkPTZeroFive.Checked Then
                    sqlcmdPricelists.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.FivePriceEnding)
                ElseIf optLinkPTZeroOne.Checked Then
                    sqlcmdPricelists.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.ZeroOnePriceEnding)
                Else
                    sqlcmdPricelists.Parameters.AddWithValue("@SQRoundPrices", mEnums.PL_InvPricelistRoundPrices.TwoDecimalPlaces)
                End If
            End If
            ' Each of the three flags comes from the markup checkbox when markup is selected and
            ' from the matching link checkbox otherwise. IIf evaluates both arguments, which is
            ' harmless here because both are plain Checked reads.
            sqlcmdPricelists.Parameters.AddWithValue("@SQUpdateSellingPrice", IIf(optMarkup.Checked, chkUpdateSellingPrice.Checked, chkLinkStockReceive.Checked))
            sqlcmdPricelists.Parameters.AddWithValue("@SQOnlySellingPriceIncrease", IIf(optMarkup.Checked, chkOnlySellingPriceIncrease.Checked, chkLinkPriceIncreaseOnly.Checked))
            sqlcmdPricelists.Parameters.AddWithValue("@SQShowZeroSellingPrice", IIf(optMarkup.Checked, chkShowZeroSellingPrice.Checked, chkLinkZeroQty.Checked))
            sqlcmdPricelists.Parameters.AddWithValue("@SQOldName", strSelectedPriceList)
            sqlcmdPricelists.Parameters.AddWithValue("@SQuidPriceBasedID", Convert.ToString(flxValueBased(flxValueBased.RowSel, 4)))

            ' The link parameter is added only for types 3 and 4, because only the second SQL text
            ' refers to @SQUidLinkPricelistId.
            If pricelistType = 3 Or pricelistType = 4 Then
                If IsNothing(cboLinkPricelistDates.SelectedValue) Then
                    System.Windows.Forms.MessageBox.Show("Select Base Pricelist.", Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                    Exit Sub
                End If
                sqlcmdPricelists.Parameters.AddWithValue("@SQUidLinkPricelistId", cboLinkPricelistDates.SelectedValue)
            End If
            ' The pricelist row is matched on old name plus price-based id, like the date row.
            sqlcmdPricelists.ExecuteNonQuery()


            ' Row 0 is the header row, so data rows start at 1. flxPricingCopy, flxSpecialPricing
            ' and flxCashOnTender are read with the same index z, so they must list the same items
            ' in the same order.
            For z As Integer = 1 To flxPricingCopy.Rows.Count - 1
                ' A row is processed when any change marker is set: column 8 of flxPricingCopy
                ' equal to 1, promotional flags 7 to 10, or cash-on-tender flags 5 and 6.
                If flxPricingCopy(z, 8) = 1 Or flxSpecialPricing(z, 7) = True Or flxSpecialPricing(z, 8) = True Or flxSpecialPricing(z, 9) = True Or (flxSpecialPricing(z, 10) Or CBool(flxCashOnTender(z, 5)) Or CBool(flxCashOnTender(z, 6))) Then 'flxPricingCopy.Row has been changed since last save
                    ' Column 4 is the promotional start date; an empty date skips the check. For
                    ' example, a start of 1 March against a pricelist start of 5 March shows the
                    ' message, rolls back everything written so far and leaves.
                    If flxSpecialPricing(z, 4) <> Nothing AndAlso flxSpecialPricing(z, 4) <> CDate(Nothing) AndAlso flxSpecialPricing(z, 4) < dtpStart.Value Then
                        MessageBox.Show("Promotional Pricing Start Date must be within the range of the Pricelist Dates", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        If Not tx Is Nothing Then tx.Rollback()
                        Exit Sub
                    End If
                    ' The same check applies to the promotional end date in column 5 against
                    ' dtpEnd.
                    If flxSpecialPricing(z, 5) <> Nothing AndAlso flxSpecialPricing(z, 5) <> CDate(Nothing) AndAlso flxSpecialPricing(z, 5) > dtpEnd.Value Then
                        MessageBox.Show("Promotional Pricing End Date must be within the range of the Pricelist Dates", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        If Not tx Is Nothing Then tx.Rollback()
                        Exit Sub
                    End If
                    ' The four pieces are assembled into the final statement text at the string
                    ' format below. That text replaces the one given to the constructor, so the
                    ' constructor's SET list is never run as written.
                    Dim sqlcmd1 As String = ""
                    Dim sqlcmd2 As String = ""
                    Dim sqlcmd3 As String = ""

                    Dim sqlcmd4 As String = ""
                    Dim sqlUpdate As New SqlClient.SqlCommand("UPDATE tblInvPrice SET decSelling = @SQdecSelling, decEstLocalCost = @SQdecEstLocalCost, decEstImportCost = @SQdecEstImportCost, strPricelist = @SQstrPricelist ,bitPromotionalPricing=@bitPromotionalPricing,dtePromotionalStartDate=@dtePromotionalStartDate,dtePromotionalEndDate=@dtePromotionalEndDate,decPromotionalPrice=@decPromotionalPrice WHERE strPartNumber = @SQstrPartNumber AND strPricelist = @SQOldstrPricelist AND uidPriceBasedID = @SQuidPriceBasedID", cn, tx)
                    ' Column 5 holds the new selling price, column 10 the local cost estimate and
                    ' column 11 the import cost estimate. Each is sent as Money.
                    sqlUpdate.Parameters.AddWithValue("@SQdecSelling", CDec(flxPricingCopy(z, 5))).SqlDbType = SqlDbType.Money
                    sqlUpdate.Parameters.AddWithValue("@SQdecEstLocalCost", CDec(flxPricingCopy(z, 10))).SqlDbType = SqlDbType.Money
                    sqlUpdate.Parameters.AddWithValue("@SQdecEstImportCost", CDec(flxPricingCopy(z, 11))).SqlDbType = SqlDbType.Money
                    sqlUpdate.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxPricingCopy(z, 0))).SqlDbType = SqlDbType.NVarChar
                    sqlUpdate.Parameters.AddWithValue("@SQstrPricelist", txtItem.Text).SqlDbType = SqlDbType.NVarChar
                    sqlUpdate.Parameters.AddWithValue("@SQOldstrPricelist", strSelectedPriceList).SqlDbType = SqlDbType.NVarChar
                    sqlUpdate.Parameters.AddWithValue("@SQuidPriceBasedID", Convert.ToString(flxValueBased(flxValueBased.RowSel, 4)))
                    ' The base SET clause is always present, so every processed row gets its
                    ' selling price, costs and new pricelist name written.
                    sqlcmd1 = "UPDATE tblInvPrice SET decSelling = @SQdecSelling, decEstLocalCost = @SQdecEstLocalCost, decEstImportCost = @SQdecEstImportCost, strPricelist = @SQstrPricelist"

                    ' The promotional columns join the statement only when a promotional flag is
                    ' set. Otherwise the stored promotional values stay as they were.
                    If flxSpecialPricing(z, 7) = True Or flxSpecialPricing(z, 8) = True Or flxSpecialPricing(z, 9) = True Or flxSpecialPricing(z, 10) = True Then
                        sqlcmd2 = ",bitPromotionalPricing = @bitPromotionalPricing,dtePromotionalStartDate = @dtePromotionalStartDate,dtePromotionalEndDate = @dtePromotionalEndDate,decPromotionalPrice = @decPromotionalPrice"
                        ' An unchecked promotional flag is stored as NULL rather than 0, so the
                        ' column holds either NULL or 1.
                        If flxSpecialPricing(z, 3) = False Then
                            sqlUpdate.Parameters.AddWithValue("@bitPromotionalPricing", DBNull.Value).SqlDbType = SqlDbType.Bit
                        Else
                            sqlUpdate.Parameters.AddWithValue("@bitPromotionalPricing", CBool(flxSpecialPricing(z, 3))).SqlDbType = SqlDbType.Bit
                        End If
                        ' In VB, comparing a Date with Nothing compares it with the default date,
                        ' so an empty grid date is written as NULL. Likewise, at the price check
                        ' below, a promotional price of 0 becomes NULL.
                        If CDate(flxSpecialPricing(z, 4)) = Nothing Then
                            sqlUpdate.Parameters.AddWithValue("@dtePromotionalStartDate", DBNull.Value).SqlDbType = SqlDbType.SmallDateTime
                        Else
                            sqlUpdate.Parameters.AddWithValue("@dtePromotionalStartDate", CDate(flxSpecialPricing(z, 4))).SqlDbType = SqlDbType.SmallDateTime
                        End If
                        If CDate(flxSpecialPricing(z, 5)) = Nothing Then
                            sqlUpdate.Parameters.AddWithValue("@dtePromotionalEndDate", DBNull.Value).SqlDbType = SqlDbType.SmallDateTime
                        Else
                            sqlUpdate.Parameters.AddWithValue("@dtePromotionalEndDate", CDate(flxSpecialPricing(z, 5))).SqlDbType = SqlDbType.SmallDateTime
                        End If
                        If CDec(flxSpecialPricing(z, 6)) = Nothing Then
                            sqlUpdate.Parameters.AddWithValue("@decPromotionalPrice", DBNull.Value).SqlDbType = SqlDbType.Money
                        Else
                            sqlUpdate.Parameters.AddWithValue("@decPromotionalPrice", CDec(flxSpecialPricing(z, 6))).SqlDbType = SqlDbType.Money
                        End If
                    End If

                    ' The cash columns are added only when cash flag 5 or 6 is set. An unchecked
                    ' cash flag and a zero cash amount are both stored as NULL.
                    If flxCashOnTender(z, 5) = True Or flxCashOnTender(z, 6) = True Then
                        sqlcmd3 = ",bitCashPricing = @SQbitCashPricing,decCashPrice = @SQdecCashPrice"
                        If flxCashOnTender(z, 3) = False Then
                            sqlUpdate.Parameters.AddWithValue("@SQbitCashPricing", DBNull.Value).SqlDbType = SqlDbType.Bit
                        Else
                            sqlUpdate.Parameters.AddWithValue("@SQbitCashPricing", CBool(flxCashOnTender(z, 3))).SqlDbType = SqlDbType.Bit
                        End If
                        If CDec(flxCashOnTender(z, 4)) = Nothing Then
                            sqlUpdate.Parameters.AddWithValue("@SQdecCashPrice", DBNull.Value).SqlDbType = SqlDbType.Money
                        Else
                            sqlUpdate.Parameters.AddWithValue("@SQdecCashPrice", CDec(flxCashOnTender(z, 4))).SqlDbType = SqlDbType.Money
                        End If
                    End If

                    sqlcmd4 = " WHERE strPartNumber = @SQstrPartNumber AND strPricelist = @SQOldstrPricelist AND uidPriceBasedID = @SQuidPriceBasedID"
                    ' Empty pieces only leave extra spaces. For example, when only cash changed,
                    ' the text is the base SET, two spaces, the cash SET, then the WHERE clause.
                    sqlUpdate.CommandText = String.Format("{0} {1} {2} {3}", sqlcmd1, sqlcmd2, sqlcmd3, sqlcmd4)
                    sqlUpdate.ExecuteNonQuery()


                    ' Tracking is considered when the new price in column 5 differs from column 6,
                    ' or when any promotional or cash flag is set. Column 6 is passed to Save just
                    ' before column 5.
                    If CDec(flxPricingCopy(z, 5)) <> CDec(flxPricingCopy(z, 6)) Or CBool(flxSpecialPricing(z, 7)) Or CBool(flxSpecialPricing(z, 8)) Or CBool(flxSpecialPricing(z, 9)) Or CBool(flxSpecialPricing(z, 10)) Or CBool(flxCashOnTender(z, 5)) Or CBool(flxCashOnTender(z, 6)) Then
                        Dim objPricelistTrack As New clPricelistTracking
                        Dim objSpecialPricelistTrack As New clPricelistTracking

                        ' Columns 11 to 14 hold the values copied from 3 to 6 at the last
                        ' successful save, while 3 to 6 hold the grid's current values. Here the
                        ' variables without the Old suffix take 11 to 14 and those with it take 3
                        ' to 6, and they reach Save in that order.
                        Dim promotionalPricing As Nullable(Of Boolean) = CBool(flxSpecialPricing(z, 11))
                        Dim promotionalStartDate As Nullable(Of Date) = CDate(flxSpecialPricing(z, 12))
                        Dim promotionalEndDate As Nullable(Of Date) = CDate(flxSpecialPricing(z, 13))
                        Dim promotionalPrice As Nullable(Of Decimal) = CDec(flxSpecialPricing(z, 14))
                        Dim promotionalPricingOld As Nullable(Of Boolean) = CBool(flxSpecialPricing(z, 3))
                        Dim promotionalStartDateOld As Nullable(Of Date) = CDate(flxSpecialPricing(z, 4))
                        Dim promotionalEndDateOld As Nullable(Of Date) = CDate(flxSpecialPricing(z, 5))
                        Dim promotionalPriceOld As Nullable(Of Decimal) = CDec(flxSpecialPricing(z, 6))
                        ' Cash-on-tender uses the same layout: columns 7 and 8 are the copies made
                        ' at the last save, and 3 and 4 are the current values.
                        Dim cashOnTender As Nullable(Of Boolean) = CBool(flxCashOnTender(z, 7))
                        Dim cashOnTenderAmount As Nullable(Of Decimal) = CDec(flxCashOnTender(z, 8))
                        Dim cashOnTenderOld As Nullable(Of Boolean) = CBool(flxCashOnTender(z, 3))
                        Dim cashOnTenderAmountOld As Nullable(Of Decimal) = CDec(flxCashOnTender(z, 4))

                        ' Each conversion above always yields a value, so every HasValue test
                        ' passes. The If returns True only when a pair differs, which sets
                        ' isChange.
                        Dim isChange As Boolean = False
                        If promotionalPricing.HasValue And promotionalPricingOld.HasValue() Then
                            Dim isValueChanged As Nullable(Of Boolean) = If(promotionalPricing = promotionalPricingOld, Nothing, True)
                            If isValueChanged.GetValueOrDefault() = True Then isChange = True
                        End If

                        If promotionalStartDate.HasValue And promotionalStartDateOld.HasValue() Then
                            Dim isValueChanged As Nullable(Of Boolean) = If(promotionalStartDate = promotionalStartDateOld, Nothing, True)
                            If isValueChanged.GetValueOrDefault() = True Then isChange = True
                        End If

                        If promotionalEndDate.HasValue And promotionalEndDateOld.HasValue Then
                            Dim isValueChanged As Nullable(Of Boolean) = If(promotionalEndDate = promotionalEndDateOld, Nothing, True)
                            If isValueChanged.GetValueOrDefault() = True Then isChange = True
                        End If

                        If promotionalPrice.HasValue And promotionalPriceOld.HasValue Then
                            Dim isValueChanged As Nullable(Of Boolean) = If(promotionalPrice = promotionalPriceOld, Nothing, True)
                            If isValueChanged.GetValueOrDefault() = True Then isChange = True
                        End If

                        ' Both current promotional dates empty means the row has no promotional
                        ' period. The row is then tracked with a null promotional price, and the
                        ' linked pricelists are repriced from the new selling price.
                        If promotionalStartDateOld = Date.MinValue AndAlso promotionalEndDateOld = Date.MinValue Then
                            isChange = True
                            promotionalPriceOld = Nothing
                            Dim strPricelist As String
                            Dim PriceBaseId As Guid
                            Dim newPriceRpt As Decimal
                            Dim dblDiffPerc As Decimal
                            Dim newPrice As Decimal

                            'get all item pricelists
                            Dim dtPL As New DataTable
                            ' This loads every pricelist row of the item across all price-based
                            ' ids. Each row carries its type, current price, category markup (0
                            ' when none), rounding mode, update flags, sell-from-stock factor,
                            ' tax-inclusive flag, tax rate (0 when there is no tax code) and link
                            ' id.
                            Dim sqlCmdPL As New SqlClient.SqlCommand("SELECT tblInvPrice.strPricelist AS Pricelist ,tblPricelists.intPricelistType AS PricelistType ,tblInvPrice.decSelling AS SellingPrice ,ISNULL(( SELECT decMarkup FROM tblPricelistsCat WHERE strPricelist = tblPricelists.strPricelist AND strCategory = tblInv.strCategory AND uidPriceBasedID = tblPricelists.uidPriceBasedID), 0) AS MarkupPer ,tblPricelists.intRoundPrices AS RoundPrices ,tblPricelists.bitUpdateSellingPrice AS IsUpdateSellingPrice ,tblPricelists.bitOnlySellingPriceIncrease AS IsOnlySellingPriceIncrease ,tblInv.decSellFromStock AS SellFromStock ,tblInvPrice.uidPriceBasedID AS PriceBaseId ,tblPriceData.bitPriceIncl AS IsPriceIncl ,ISNULL(tblTaxCodeExt.decRate, 0) AS TaxRate, ISNULL(uidLinkPricelistId, CAST(CAST(0 as binary) AS uniqueidentifier)) AS uidLinkPricelistId FROM tblInvPrice INNER JOIN tblPricelists ON tblInvPrice.strPricelist = tblPricelists.strPricelist AND tblInvPrice.uidPriceBasedID = tblPricelists.uidPriceBasedID INNER JOIN tblPriceData ON tblPricelists.strPricelist = tblPriceData.strPricelist INNER JOIN tblInv ON tblInvPrice.strPartNumber = tblInv.strPartNumber LEFT JOIN tblTaxCodeExt ON tblPriceData.strTaxCode = tblTaxCodeExt.strTaxCode WHERE tblInvPrice.strPartNumber = @SQstrPartNumber", cn, tx)
                            sqlCmdPL.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxPricingCopy(z, 0)))
                            ' The adapter runs the command inside tx. This is required because the
                            ' connection has a pending transaction.
                            Using da As New SqlClient.SqlDataAdapter(sqlCmdPL)
                                da.Fill(dtPL)
                            End Using
                            Dim listPriceDetails As New List(Of ClPricelistDetails)
                            listPriceDetails.Clear()
                            For pl As Integer = 0 To dtPL.Rows.Count - 1
                                Dim vmPriceDetails As New ClPricelistDetails()
                                vmPriceDetails.Pricelist = CStr(dtPL.Rows(pl).Item("Pricelist"))
                                vmPriceDetails.PricelistType = CInt(dtPL.Rows(pl).Item("PricelistType"))
                                vmPriceDetails.SellingPrice = CDec(dtPL.Rows(pl).Item("SellingPrice"))
                                vmPriceDetails.MarkupPer = CDec(dtPL.Rows(pl).Item("MarkupPer"))
                                vmPriceDetails.RoundPrice = CInt(dtPL.Rows(pl).Item("RoundPrices"))
                                vmPriceDetails.IsUpdateSellingPrice = CBool(dtPL.Rows(pl).Item("IsUpdateSellingPrice"))
                                vmPriceDetails.IsOnlySellingPriceIncrease = CBool(dtPL.Rows(pl).Item("IsOnlySellingPriceIncrease"))
                                vmPriceDetails.SellFromStock = CDec(dtPL.Rows(pl).Item("SellFromStock"))
                                ' PriceBaseId and the link id are copied untyped. The walk below
                                ' compares them as Guid values.
                                vmPriceDetails.PriceBaseId = dtPL.Rows(pl).Item("PriceBaseId")
                                vmPriceDetails.IsPriceIncl = CBool(dtPL.Rows(pl).Item("IsPriceIncl"))
                                vmPriceDetails.TaxRate = CDec(dtPL.Rows(pl).Item("TaxRate"))
                                vmPriceDetails.uidLinkPricelisId = dtPL.Rows(pl).Item("uidLinkPricelistId")
                                listPriceDetails.Add(vmPriceDetails)
                            Next

                            Dim vmPricelistList As New List(Of ClPricelistDetails)
                            ' The walk starts from the selected price-based id.
                            Dim intPriceBaseID As Guid = Guid.Parse(Convert.ToString(flxValueBased(flxValueBased.RowSel, 4)))

                            Dim listPriceBaseID As New List(Of Guid)
                            listPriceBaseID.Add(intPriceBaseID)

                            If listPriceBaseID.Count > 0 Then
                                ' This is a breadth-first walk of the links. Each pass collects
                                ' pricelists whose link id matches any id in the current frontier,
                                ' appends them to vmPricelistList and makes their ids the next
                                ' frontier. For example, if B links to the selected A and C links
                                ' to B, pass one adds B, pass two adds C, and pass three finds
                                ' none and stops.
                                Do While listPriceDetails.Any(Function(x) listPriceBaseID.Any(Function(y) x.uidLinkPricelisId = y))
                                    Dim lst As List(Of ClPricelistDetails) = listPriceDetails.Where(Function(x) listPriceBaseID.Any(Function(y) x.uidLinkPricelisId = y)).ToList()
                                    listPriceBaseID.Clear()
                                    For li As Integer = 0 To lst.Count - 1
                                        vmPricelistList.Add(lst(li))
                                        listPriceBaseID.Add(lst(li).PriceBaseId)
                                    Next
                                Loop
                            End If

                            ' Each linked pricelist is priced from this item's new selling price
                            ' in column 5, not from the price of the pricelist it links to.
                            ' dblDiffPerc holds the linked pricelist's current selling price and
                            ' becomes the price it moves from.
                            If vmPricelistList.Count > 0 Then
                                newPriceRpt = Decimal.Zero
                                dblDiffPerc = Decimal.Zero
                                strPricelist = String.Empty
                                newPrice = Decimal.Zero

                                For j As Integer = 0 To vmPricelistList.Count - 1
                                    newPriceRpt = flxPricingCopy(z, 5)
                                    dblDiffPerc = vmPricelistList(j).SellingPrice
                                    strPricelist = vmPricelistList(j).Pricelist
                                    PriceBaseId = vmPricelistList(j).PriceBaseId
                                    Dim taxrate As Decimal = vmPricelistList(j).TaxRate
                                    ' The tax rate is stored as a percentage, so 15 becomes 0.15.
                                    If taxrate <> Decimal.Zero Then taxrate /= 100
                                    Dim rtrnVal As Decimal = Decimal.Zero
                                    Dim rtrnValType As String = String.Empty
                                    'get the following price level %, by category or by item

                                    Select Case vmPricelistList(j).PricelistType
                                        Case 3
                                            'Pricelist By Category
                                            Dim plItemCmd As New SqlClient.SqlCommand("SELECT intPricelistMasterId ,uidPriceBasedID ,strPricelist ,intType ,strPriceLevelType ,( CASE WHEN( intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType THEN decMarkupPrice ELSE ( SELECT tblPricelistsLinkCategory.decMarkupPrice FROM tblPricelistsLinkCategory INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsLinkCategory.intPricelistMasterId INNER JOIN tblInv on tblPricelistsLinkCategory.strCategory = tblInv.strCategory AND tblInv.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist ) END ) AS decMarkupPrice ,( CASE WHEN ( intType = @SqlType2 OR intType = @SqlType4 ) AND strPriceLevelType = @SqlPriceLevelType THEN strPriceLevel ELSE ( SELECT tblPricelistsLinkCategory.strPriceLevel FROM tblPricelistsLinkCategory INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsLinkCategory.intPricelistMasterId INNER JOIN tblInv on tblPricelistsLinkCategory.strCategory = tblInv.strCategory AND tblInv.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist ) END ) AS strPriceLevel FROM tblPricelistsItemsMaster WHERE uidPriceBasedID = @SqlPriceBaseId AND strPricelist = @SqlPricelist", cn, tx)
                                            plItemCmd.Parameters.AddWithValue("@SqlPriceBaseId", PriceBaseId)
                                            plItemCmd.Parameters.AddWithValue("@SqlPricelist", strPricelist)
                                            plItemCmd.Parameters.AddWithValue("@SqlPartNumber", CStr(flxPricingCopy(z, 0)))
                                            plItemCmd.Parameters.AddWithValue("@SqlPriceLevelType", "Fixed %")
                                            plItemCmd.Parameters.AddWithValue("@SqlType2", 2)
                                            plItemCmd.Parameters.AddWithValue("@SqlType4", 4)
                                            Dim dtItem As New DataTable
                                            Using daPlItem As New SqlClient.SqlDataAdapter(plItemCmd)
                                                daPlItem.Fill(dtItem)
                                            End Using
                                            plItemCmd.Dispose()
                                            ' A value is taken only when a row is found and both
                                            ' fields are non-null; otherwise rtrnVal stays 0. The
                                            ' markup is stored as a percentage, so 20 becomes 0.2.
                                            If dtItem.Rows.Count > 0 AndAlso (Not IsDBNull(dtItem.Rows(0)("decMarkupPrice"))) AndAlso (Not IsDBNull(dtItem.Rows(0)("strPriceLevel"))) Then
                                                rtrnVal = CDec(dtItem.Rows(0)("decMarkupPrice")) / 100
                                                rtrnValType = CStr(dtItem.Rows(0)("strPriceLevel"))
                                            End If

                                        Case 4
                                            'Pricelist By Items
                                            Dim plItemCmd As New SqlClient.SqlCommand("SELECT intPricelistMasterId ,uidPriceBasedID ,strPricelist ,intType ,strPriceLevelType ,(CASE WHEN(intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType THEN decMarkupPrice ELSE (SELECT tblPricelistsItems.decMarkupPrice FROM tblPricelistsItems INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsItems.intPricelistMasterId AND tblPricelistsItems.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist) END) AS decMarkupPrice ,(CASE WHEN (intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType THEN strPriceLevel ELSE (SELECT tblPricelistsItems.strPriceLevel FROM tblPricelistsItems INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsItems.intPricelistMasterId AND tblPricelistsItems.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist) END) AS strPriceLevel FROM tblPricelistsItemsMaster WHERE uidPriceBasedID=@SqlPriceBaseId AND strPricelist=@SqlPricelist", cn, tx)
                                            plItemCmd.Parameters.AddWithValue("@SqlPriceBaseId", PriceBaseId)
                                            plItemCmd.Parameters.AddWithValue("@SqlPricelist", strPricelist)
                                            plItemCmd.Parameters.AddWithValue("@SqlPartNumber", CStr(flxPricingCopy(z, 0)))
                                            plItemCmd.Parameters.AddWithValue("@SqlPriceLevelType", "Fixed %")
                                            plItemCmd.Parameters.AddWithValue("@SqlType2", 2)
                                            plItemCmd.Parameters.AddWithValue("@SqlType4", 4)
                                            Dim dtItem As New DataTable
                                            Using daPlItem As New SqlClient.SqlDataAdapter(plItemCmd)
                                                daPlItem.Fill(dtItem)
                                            End Using
                                            plItemCmd.Dispose()
                                            If dtItem.Rows.Count > 0 AndAlso (Not IsDBNull(dtItem.Rows(0)("decMarkupPrice"))) AndAlso (Not IsDBNull(dtItem.Rows(0)("strPriceLevel"))) Then
                                                rtrnVal = CDec(dtItem.Rows(0)("decMarkupPrice")) / 100
                                                rtrnValType = CStr(dtItem.Rows(0)("strPriceLevel"))
                                            End If
                                    End Select

                                    ' A zero markup, including one that was never found, skips the
                                    ' pricelist entirely, so its price and tracking are left
                                    ' unchanged.
                                    If rtrnVal <> Decimal.Zero Then
                                        ' A blank level or "Increase" adds the markup and any
                                        ' other level subtracts it. For example, a price of 100
                                        ' with a SellFromStock of 1 and a 20 percent increase
                                        ' gives 120; a tax-inclusive 15 percent rate then gives
                                        ' 138.
                                        If String.IsNullOrWhiteSpace(rtrnValType) OrElse rtrnValType = "Increase" Then
                                            newPrice = (Decimal.One + rtrnVal) * (newPriceRpt * vmPricelistList(j).SellFromStock)
                                        Else
                                            newPrice = (Decimal.One - rtrnVal) * (newPriceRpt * vmPricelistList(j).SellFromStock)
                                        End If
                                        If vmPricelistList(j).IsPriceIncl Then
                                            newPrice *= (Decimal.One + taxrate)
                                        End If

                                        ' Rounding modes: nearest whole number; nearest 0.50;
                                        ' nearest 0.05; two decimals; four decimals. Decimal
                                        ' Math.Round rounds halves to even. For example, 12.25 /
                                        ' 0.5 = 24.5 rounds to 24, giving 12.00, while 12.37 to
                                        ' the nearest 0.05 gives 247 × 0.05 = 12.35.
                                        Select Case vmPricelistList(j).RoundPrice
                                            Case mEnums.PL_InvPricelistRoundPrices.NearestWholeNumber
                                                newPrice = Math.Round(newPrice, 0)
                                            Case mEnums.PL_InvPricelistRoundPrices.OppositeFivePriceEnding
                                                newPrice = Math.Round(newPrice, 2)
                                                Dim div = Math.Round(newPrice / 0.5D, 0)
                                                ' Multiplying by the Double literal yields a Double,
                                                ' which is converted back to Decimal when assigned
                                                ' to newPrice.
                                                newPrice = div * 0.5
                                            Case mEnums.PL_InvPricelistRoundPrices.FivePriceEnding
                                                newPrice = Math.Round(newPrice, 2)
                                                Dim div = Math.Round(newPrice / 0.05D, 0)
                                                newPrice = div * 0.05
                                            Case mEnums.PL_InvPricelistRoundPrices.ZeroOnePriceEnding
                                                newPrice = Math.Round(newPrice, 2)
                                            Case mEnums.PL_InvPricelistRoundPrices.TwoDecimalPlaces
                                                newPrice = Math.Round(newPrice, 4)
                                        End Select

                                        ' A recomputed price is kept when it is higher than the
                                        ' current price, or lower while only-increase is off; an
                                        ' equal price is never kept. For example, a current price
                                        ' of 140 against a new 138 with only-increase on is
                                        ' skipped.
                                        If (newPrice < dblDiffPerc And vmPricelistList(j).IsOnlySellingPriceIncrease = False) Or newPrice > dblDiffPerc Then
                                            ' Linked price changes are only collected here. They
                                            ' are written and tracked later, and only if isChange
                                            ' is set for the row.
                                            Dim objSpecialPricelistTrack1 As New clPLTrack()
                                            objSpecialPricelistTrack1.Pricelist = strPricelist
                                            objSpecialPricelistTrack1.PriceFrom = dblDiffPerc
                                            objSpecialPricelistTrack1.PriceTo = newPrice
                                            objSpecialPricelistTrack1.PriceGuid = PriceBaseId
                                            objSpecialPricelistTrack1.PartNumber = CStr(flxPricingCopy(z, 0))
                                            objSpecialPricelistTrack.Add(objSpecialPricelistTrack1)
                                        End If


                                    End If

                                Next
                            End If

                        End If

                        ' Cash-on-tender pairs are compared the same way, and a difference also
                        ' sets isChange.
                        If cashOnTender.HasValue And cashOnTenderOld.HasValue Then
                            Dim isValueChanged As Nullable(Of Boolean) = If(cashOnTender = cashOnTenderOld, Nothing, True)
                            If isValueChanged.GetValueOrDefault() = True Then isChange = True
                        End If

                        If cashOnTenderAmount.HasValue And cashOnTenderAmountOld.HasValue Then
                            Dim isValueChanged As Nullable(Of Boolean) = If(cashOnTenderAmount = cashOnTenderAmountOld, Nothing, True)
                            If isValueChanged.GetValueOrDefault() = True Then isChange = True
                        End If

                        ' A row with flags set but no compared difference and no empty promotional
                        ' dates is written but not tracked, is not added to changedRows, and keeps
                        ' its flags.
                        If isChange Then
                            ' One tracking entry is recorded with source "Manual", the new name,
                            ' the two selling prices, the price-based id and both sets of
                            ' promotional values, all inside tx.
                            objPricelistTrack.Save(tx, CStr(flxPricingCopy(z, 0)), "Manual", txtItem.Text, CDec(flxPricingCopy(z, 6)), CDec(flxPricingCopy(z, 5)), flxValueBased(flxValueBased.RowSel, 4), promotionalPricing, promotionalStartDate, promotionalEndDate, promotionalPrice, promotionalPricingOld, promotionalStartDateOld, promotionalEndDateOld, promotionalPriceOld)

                            ' Each collected linked price is written to tblInvPrice for its own
                            ' pricelist and price-based id, then tracked with empty promotional
                            ' values, all in the same transaction.
                            For Each record As clPLTrack In objSpecialPricelistTrack
                                Dim SqlSpecialPriceListCmd As SqlClient.SqlCommand
                                SqlSpecialPriceListCmd = New SqlClient.SqlCommand("UPDATE tblInvPrice SET decSelling = @SQdecSelling WHERE strPricelist = @SQstrPricelist AND uidPriceBasedID=@SqlPriceBaseId AND strPartNumber = @SQstrPartNumber", cn, tx)
                                SqlSpecialPriceListCmd.Parameters.AddWithValue("@SQstrPricelist", record.Pricelist)
                                SqlSpecialPriceListCmd.Parameters.AddWithValue("@SqlPriceBaseId", record.PriceGuid)
                                SqlSpecialPriceListCmd.Parameters.AddWithValue("@SQstrPartNumber", record.PartNumber)
                                SqlSpecialPriceListCmd.Parameters.AddWithValue("@SQdecSelling", record.PriceTo)
                                SqlSpecialPriceListCmd.ExecuteNonQuery()
                                objSpecialPricelistTrack.Save(tx, record.PartNumber, "Manual", record.Pricelist, record.PriceFrom, record.PriceTo, record.PriceGuid, False, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing)
                            Next


                            ' The row is recorded so that, after the commit, its change flags are
                            ' cleared and the edited values copied into the snapshot columns.
                            changedRows.Add(z)
                        End If

                    End If
                End If
            Next

            ' Types 0 to 2 store their settings through SaveMarkupOnCostData; types 3 and 4 use
            ' SaveLinkToOtherPricelistData. Both receive cn and tx, so their writes commit or roll
            ' back with everything else.
            If pricelistType = 0 Or pricelistType = 1 Or pricelistType = 2 Then

                Dim markupOnCost = New PriceListMarkupOnCost()
                markupOnCost.strPriceList = txtItem.Text.Trim
                markupOnCost.uidPriceBaseId = New Guid(Convert.ToString(flxValueBased(flxValueBased.RowSel, 4)))
                markupOnCost.intPricelistType = pricelistType
                SaveMarkupOnCostData(markupOnCost, cn, tx)

            Else

                Dim otherPricelistData As New LinkToOtherPricelist
                otherPricelistData.uidPriceBaseId = New Guid(Convert.ToString(flxValueBased(flxValueBased.RowSel, 4)))
                otherPricelistData.strPricelist = txtItem.Text.Trim
                otherPricelistData.intPricelistType = pricelistType
                SaveLinkToOtherPricelistData(otherPricelistData, cn, tx)


            End If

            ' Only buyout rows marked 1 in column 4 are saved. Column 1 is the category and column
            ' 3 the markup.
            For z As Integer = 1 To flxPricelistCatBuyout.Rows.Count - 1
                If CInt(flxPricelistCatBuyout(z, 4)) = 1 Then
                    Dim sqlCmdBuyout As New SqlClient.SqlCommand("UPDATE tblPricelistsCatBuyout SET decBuyoutMarkup = @SQdecBuyoutMarkup , strPricelist = @SQstrPricelist WHERE strPricelist = @SQOldstrPricelist AND strCategory = @SQstrCategory AND uidPriceBasedID = @SQuidPriceBasedID", cn, tx)
                    sqlCmdBuyout.Parameters.AddWithValue("@SQstrPricelist", txtItem.Text).SqlDbType = SqlDbType.NVarChar
                    sqlCmdBuyout.Parameters.AddWithValue("@SQOldstrPricelist", strSelectedPriceList).SqlDbType = SqlDbType.NVarChar
                    sqlCmdBuyout.Parameters.AddWithValue("@SQstrCategory", CStr(flxPricelistCatBuyout(z, 1))).SqlDbType = SqlDbType.NVarChar
                    sqlCmdBuyout.Parameters.AddWithValue("@SQdecBuyoutMarkup", CDec(flxPricelistCatBuyout(z, 3))).SqlDbType = SqlDbType.Money
                    sqlCmdBuyout.Parameters.AddWithValue("@SQuidPriceBasedID", Convert.ToString(flxValueBased(flxValueBased.RowSel, 4)))
                    ' ExecuteNonQuery returns the affected row count, so 0 means no row existed
                    ' for the old name, category and id, and one is inserted instead. The INSERT
                    ' relies on the table's column order: id, pricelist, category, markup, date.
                    If sqlCmdBuyout.ExecuteNonQuery = 0 Then
                        Dim sqlcmd1 = New SqlClient.SqlCommand("INSERT INTO tblPricelistsCatBuyout VALUES (@SQuidPriceBasedID, @SQPriceList,@SQstrCategory, @SQdecBuyoutMarkup,GetDate())", cn, tx)
                        sqlcmd1.Parameters.AddWithValue("@SQuidPriceBasedID", Convert.ToString(flxValueBased(flxValueBased.RowSel, 4)))
                        sqlcmd1.Parameters.AddWithValue("@SQPriceList", txtItem.Text).SqlDbType = SqlDbType.NVarChar
                        sqlcmd1.Parameters.AddWithValue("@SQstrCategory", CStr(flxPricelistCatBuyout(z, 1))).SqlDbType = SqlDbType.NVarChar
                        sqlcmd1.Parameters.AddWithValue("@SQdecBuyoutMarkup", CDec(flxPricelistCatBuyout(z, 3))).SqlDbType = SqlDbType.Money
                        sqlcmd1.ExecuteNonQuery()
                    End If
                End If
            Next

            ' This stamps the last-updated time on every item priced under the new name, whether
            ' or not its row changed.
            Dim Sqlcmds = New SqlClient.SqlCommand("UPDATE tblInv SET dteLastUpdated = GETDATE() WHERE strPartNumber IN (SELECT strPartNumber FROM tblInvPrice WHERE strPriceList = @SQstrPriceList)", cn, tx)
            Sqlcmds.Parameters.AddWithValue("@SQstrPriceList", txtItem.Text).SqlDbType = SqlDbType.NVarChar
            Sqlcmds.ExecuteNonQuery()
            ' Grid state is reset only after this commit, so a failure before it leaves every flag
            ' in place for another attempt.
            tx.Commit()
            ' The next save compares against what was just written.
            For Each r As Integer In changedRows
                ' Clearing flags 7 to 10 and cash flags 5 and 6 means the row-selection test above
                ' skips the row next time, unless column 8 of flxPricingCopy marks it.
                flxSpecialPricing(r, 7) = False
                flxSpecialPricing(r, 8) = False
                flxSpecialPricing(r, 9) = False
                flxSpecialPricing(r, 10) = False
                flxSpecialPricing(r, 11) = flxSpecialPricing(r, 3) 'promotional Pricing
                flxSpecialPricing(r, 12) = flxSpecialPricing(r, 4) 'promotional Start Date
                flxSpecialPricing(r, 13) = flxSpecialPricing(r, 5) 'promotional End Date
                flxSpecialPricing(r, 14) = flxSpecialPricing(r, 6) 'promotional Price
                flxCashOnTender(r, 5) = False 'Cash on tender
                flxCashOnTender(r, 6) = False ' Cash amount on tender
                flxCashOnTender(r, 7) = flxCashOnTender(r, 3)
                flxCashOnTender(r, 8) = flxCashOnTender(r, 4)
            Next
            ' The refresh steps run only after a successful commit: open forms first, then the
            ' details pane, then the date grid.
            MainForm.RefreshAllForms()

            tsDetails.Tag = ""
            RefreshDetails(Nothing)

            GoodToGo()
            LoadDateGrid("")

        Catch ex As Exception
            ' Rollback can itself throw, for example when the transaction has already completed.
            ' It is wrapped so the original exception is the one handled.
            Try
                If Not tx Is Nothing Then tx.Rollback()
            Catch
            End Try
            ' Exceptions carrying the message "Validation Exception" are rolled back without
            ' showing a dialog.
            If Not (ex.Message = "Validation Exception") Then
                ErrorDialog.Show(ex, Me, False)
            End If
        Finally
            Try
                ' ConnectionState.Closed is 0, so any other state converts to True and the
                ' connection is closed. Errors from Close are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub


#End Region


End Class
End Namespace
