' Posts additional landed costs against an already posted purchase invoice or return and carries
' the new unit costs through to stock valuation, selling prices and the general ledger. The
' handler loads the document's stock lines into a frmPurchasesLanded dialog grid and lets the user
' adjust them. On OK it writes every change inside one SqlTransaction on the shared connection cn:
' purchase price and pricelist updates, add-cost rows, paired inventory adjustments, and GL lines.
' The GL journal number feeds the inventory commit. After the commit, attached documents held
' under strTempGuid are renamed to the document number and the form is cleared and every open form
' refreshed.
#Region "Imports"
Imports System
Imports System.Data
Imports NorreLio.Palladium.Common.Settings
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Schedule
Imports System.Data.SqlClient
Imports System.Linq
Imports Palladium.DataAccess.Repository
Imports Palladium.BusinessService
Imports Palladium.DAL
Imports NorreLio.Palladium.Common


#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region "Form Events"

#End Region


#Region "Costs (Tax, Duty, Freight, Landed)"

    ''' <summary>
    ''' Handles both the menu item and the button. Runs in two database phases around a modal
    ''' dialog: a read-only load of the invoice's stock lines into the dialog grid, then a single
    ''' transaction that applies the user's edits. Each phase opens cn if needed and closes it in
    ''' its own Finally, so the connection is never held open while the dialog is showing.
    ''' </summary>
    Private Sub mnuAdditionalCosts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdditionalCosts.Click, btnAdditionalCosts.Click
        ' Additional costs apply only to a document that has already been posted. Unposted
        ' documents fall through the nested Ifs with no message.
        If blnPosted = True Then
            ' The double negative reduces to "TransactionType is PurchaseInvoice or
            ' PurchaseReturns"; any other purchase type silently does nothing.
            If Not (TransactionType <> PurchaseType.PurchaseInvoice And TransactionType <> PurchaseType.PurchaseReturns) Then
                ' A document dated before the start of the current financial year is refused, so
                ' all of the journals below fall inside the open year.
                If dtpDocDate.Value < mSysVariables.dteCurrentYearBegan Then
                    MessageBox.Show("This transaction took place in a previous financial period. Additional Costs are only allowed in the current fiscal period.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    ' Grid columns filled below, by index: 0 part, 1 location, 2 stock qty, 3
                    ' description, 4 unit cost, 5 original line total, 6 and 7 zero, 8 new unit
                    ' cost, 9 landed line total, 10 last purchase unit price, 11 price-changed
                    ' flag, 12 invoice line number. Phase two reads these same indexes back, so
                    ' the layout must stay in step with it.
                    Dim frmFrmAdditional As New frmPurchasesLanded
                    ' txtSource carries the document number into the dialog. Phase two reads it
                    ' back as the invoice id for the add-cost rows and the GL source text.
                    frmFrmAdditional.txtSource.Text = txtDocNumber.Text

                    Try
                        ' cn is the form's shared connection. It may already be open, so it is
                        ' opened only when needed.
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim cmdAdditionalCost As New SqlCommand("SELECT DTL.strPartNumber, DTL.strLocation, DTL.decStockQty, DTL.strPartDesc, DTL.decLineTotExc, INV.decLastPPUnit, DTL.intLineNo FROM tblInvoiceDocPDT DTL INNER JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber WHERE (DTL.strInvPDocID = @SQDocNumber) AND (DTL.intType = 1) AND (DTL.decStockQty > 0)", cn)
                        cmdAdditionalCost.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                        ' The reader is disposed by Using. The explicit Close on the success path
                        ' makes no difference to the result.
                        Using sdr As SqlDataReader = cmdAdditionalCost.ExecuteReader
                            If sdr.HasRows Then
                                Do While sdr.Read = True
                                    ' The With block targets the dialog's grid. Rows.Add appends
                                    ' after the header row, so data rows start at index 1, which
                                    ' is why every later loop starts at 1.
                                    With frmFrmAdditional.flxAdjustment
                                        Dim row = .Rows.Add()

                                        Dim qty As Decimal = sdr.Item(2)
                                        Dim lineTot As Decimal = sdr.Item(4)

                                        row(0) = CStr(sdr.Item(0))
                                        row(1) = CStr(sdr.Item(1))
                                        row(2) = qty
                                        row(3) = CStr(sdr.Item(3))
                                        ' Unit cost is derived from the line total rather than
                                        ' stored. For example, a total of 100 over a quantity of 3
                                        ' gives 33.33.
                                        row(4) = Math.Round(lineTot / qty, 2)
                                        row(5) = lineTot

                                        ' Columns 6 and 7 start at zero. Column 7 is later bound
                                        ' to the add-cost amount, and only rows where it is above
                                        ' zero get an add-cost record.
                                        row(6) = 0D
                                        row(7) = 0D


                                        row(8) = row(4)
                                        row(9) = lineTot
                                        ' The last purchase price is rounded to 2 places so it
                                        ' compares on the same scale as the rounded unit cost in
                                        ' column 8.
                                        row(10) = Math.Round(sdr.Item(5), 2)

                                        ' Column 11 flags rows whose unit cost differs from the
                                        ' item's last purchase price; only flagged rows update
                                        ' tblInv and the pricelists later. The flag is set only
                                        ' here, when the grid is loaded. For example, 33.33
                                        ' against a stored 30.00 sets it, while an exact match
                                        ' leaves the cell empty, which CBool later reads as False.
                                        If row(8) <> row(10) Then row(11) = True
                                        ' The invoice line number is kept so the add-cost record
                                        ' can point back to the exact detail line.
                                        row(12) = CInt(sdr.Item(6))
                                    End With
                                Loop
                                sdr.Close()
                            Else
                                ' No qualifying lines means nothing to cost. The exception goes to
                                ' the Catch below, which reports it and returns before the dialog
                                ' is shown.
                                Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Additional Costs are not allowed on invoices that only contain returned items or service items.")
                            End If
                        End Using
                    Catch ex As Exception
                        ' Any load failure, including the empty-document case, is shown through
                        ' the shared error dialog. Return then skips the dialog and the whole
                        ' posting phase.
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        Return
                    Finally
                        ' Closing is wrapped in its own empty Try so a failure to close cannot
                        ' hide the original exception or the Return.
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch : End Try
                    End Try
                    ' Instead of processing directly in the form, get the additional costs grid and process here in this way :

                    If frmFrmAdditional.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                        ' Walks backwards because removing a row shifts the indexes of the rows
                        ' after it. Rows whose landed total (9) still equals the original total
                        ' (5) had no cost change and are dropped before posting.
                        For i = (frmFrmAdditional.flxAdjustment.Rows.Count - 1) To 1 Step -1
                            If CDec(frmFrmAdditional.flxAdjustment(i, 5)) = CDec(frmFrmAdditional.flxAdjustment(i, 9)) Then frmFrmAdditional.flxAdjustment.Rows.Remove(i)
                        Next

                        ' Only the header row is left, meaning every line was unchanged. The user
                        ' is told and nothing is written to the database.
                        If frmFrmAdditional.flxAdjustment.Rows.Count = 1 Then
                            MessageBox.Show("Transaction cancelled. No valid items were found to process.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Question)
                            Exit Sub
                        End If

                        ' Declared outside the Try so the Catch can roll back whatever part of the
                        ' transaction had already run.
                        Dim objSQLTran As SqlTransaction = Nothing

                        Try

                            If cn.State <> ConnectionState.Open Then cn.Open()
                            ' Maps a key of part, location and grid row to the on-hand quantity
                            ' read for that row.
                            Dim dicAdjQty As New Dictionary(Of String, Decimal)
                            Dim lstPricelistData As New List(Of ClPricelistDetails)

                            ' Every command from here to the Commit runs in this one transaction.
                            ' Any exception, such as low stock, a missing item or a non-numeric
                            ' department, rolls back all rows processed so far.
                            objSQLTran = cn.BeginTransaction()
                            ' Collects the inventory adjustment lines for all rows. It is dated
                            ' with the dialog's build date, the same date used for the GL entry
                            ' and the add-cost journal date.
                            Dim objInv As _
                                New clInvEntry(objSQLTran, clInvEntry.InvEntryType.Adjustments, frmFrmAdditional.dtpBuildDate.Value, clInvEntry.eTIMSStockType.Adjustment)
                            ' Processes each remaining data row once. Row 0 is the header.
                            For lgLoop = 1 To frmFrmAdditional.flxAdjustment.Rows.Count - 1

                                ' The user-edited unit cost. It becomes the item's last purchase
                                ' price and the base cost for new selling prices.
                                Dim decNewUnitCost As Decimal = frmFrmAdditional.flxAdjustment(lgLoop, 8)

                                Dim decOnHand As Decimal

                                ' The pricelist work runs only for rows flagged at load time as
                                ' priced differently from the item's last purchase price.
                                If CBool(frmFrmAdditional.flxAdjustment(lgLoop, 11)) = True Then

                                    'update purchase price for item
                                    Dim cmdUpdPurchasePrice As New SqlCommand("UPDATE tblInv SET decLastPPUnit = @SQdecLastPPUnit WHERE strPartNumber = @SQNumber", cn, objSQLTran)
                                    ' The part number is typed as NVarChar explicitly instead of
                                    ' relying on AddWithValue's inference.
                                    cmdUpdPurchasePrice.Parameters.AddWithValue("@SQNumber", CStr(frmFrmAdditional.flxAdjustment(lgLoop, 0))).SqlDbType = SqlDbType.NVarChar
                                    cmdUpdPurchasePrice.Parameters.AddWithValue("@SQdecLastPPUnit", decNewUnitCost)
                                    cmdUpdPurchasePrice.ExecuteNonQuery()
                                    lstPricelistData.Clear()

                                    Dim plPriceTracking As New clPricelistTracking
                                    Dim strPartNumber As String
                                    ' The part number drives the pricelist query and every price
                                    ' update and tracking record for this row.
                                    strPartNumber = frmFrmAdditional.flxAdjustment(lgLoop, 0)

                                    Dim strPricelist As String = String.Empty
                                    Dim decNewSellingPrice As New Decimal(0)
                                    Dim guidPriceBaseId As New Guid
                                    'get pricelist data:
                                    'Get pricelist information
                                    Dim pricelistDataTable As New DataTable

                                    ' Returns one row per pricelist price held for the part.
                                    ' Category markup defaults to 0 when none is defined, and tax
                                    ' rate defaults to 0 when no tax code matches. A null link id
                                    ' is replaced by a fixed GUID, so none of the assignments
                                    ' below meets DBNull.
                                    Dim getPricelistCmd As New SqlCommand("Select tblInvPrice.strPricelist As Pricelist ,tblPricelists.intPricelistType As PricelistType ,tblInvPrice.decSelling As SellingPrice ,ISNULL(( Select decMarkup FROM tblPricelistsCat WHERE strPricelist = tblPricelists.strPricelist And strCategory = tblInv.strCategory And uidPriceBasedID = tblPricelists.uidPriceBasedID), 0) As MarkupPer ,tblPricelists.intRoundPrices As RoundPrices ,tblPricelists.bitUpdateSellingPrice As IsUpdateSellingPrice ,tblPricelists.bitOnlySellingPriceIncrease As IsOnlySellingPriceIncrease ,tblInv.decSellFromStock As SellFromStock ,tblInvPrice.uidPriceBasedID As PriceBaseId ,tblPriceData.bitPriceIncl As IsPriceIncl ,ISNULL(tblTaxCodeExt.decRate, 0) As TaxRate, ISNULL(uidLinkPricelistId, CAST(CAST(0 As binary) As uniqueidentifier)) As uidLinkPricelistId FROM tblInvPrice INNER JOIN tblPricelists On tblInvPrice.strPricelist = tblPricelists.strPricelist And tblInvPrice.uidPriceBasedID = tblPricelists.uidPriceBasedID INNER JOIN tblPriceData On tblPricelists.strPricelist = tblPriceData.strPricelist INNER JOIN tblInv On tblInvPrice.strPartNumber = tblInv.strPartNumber LEFT JOIN tblTaxCodeExt On tblPriceData.strTaxCode = tblTaxCodeExt.strTaxCode WHERE tblInvPrice.strPartNumber = @SQstrPartNumber", cn, objSQLTran)
                                    ' The query runs inside the transaction, so it sees the
                                    ' purchase price written just above.
                                    getPricelistCmd.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)

                                    Using da As New SqlClient.SqlDataAdapter(getPricelistCmd)
                                        da.Fill(pricelistDataTable)
                                    End Using

                                    For i = 0 To pricelistDataTable.Rows.Count - 1
                                        Dim pricelistData As New ClPricelistDetails
                                        pricelistData.Pricelist = pricelistDataTable.Rows(i)("Pricelist")
                                        pricelistData.PricelistType = pricelistDataTable.Rows(i)("PricelistType")
                                        pricelistData.SellingPrice = pricelistDataTable.Rows(i)("SellingPrice")
                                        pricelistData.MarkupPer = pricelistDataTable.Rows(i)("MarkupPer")
                                        pricelistData.RoundPrice = pricelistDataTable.Rows(i)("RoundPrices")
                                        pricelistData.IsUpdateSellingPrice = pricelistDataTable.Rows(i)("IsUpdateSellingPrice")
                                        pricelistData.IsOnlySellingPriceIncrease = pricelistDataTable.Rows(i)("IsOnlySellingPriceIncrease")
                                        pricelistData.SellFromStock = pricelistDataTable.Rows(i)("SellFromStock")
                                        pricelistData.PriceBaseId = pricelistDataTable.Rows(i)("PriceBaseId")
                                        pricelistData.IsPriceIncl = pricelistDataTable.Rows(i)("IsPriceIncl")
                                        pricelistData.TaxRate = pricelistDataTable.Rows(i)("TaxRate")
                                        pricelistData.uidLinkPricelisId = pricelistDataTable.Rows(i)("uidLinkPricelistId")

                                        lstPricelistData.Add(pricelistData)
                                    Next

                                    'Get Price list to be updated according to the price at which item was bought from supplier
                                    Dim lstPurchasedPricelists = (From x In lstPurchasePrice
                                                                  Where (lstOldPurchasePrice.Any(Function(itm) itm.PriceBaseId = x.PriceBaseId)) _
                                                                  ).ToList
                                    ' Second pass over the same rows, this time computing new
                                    ' selling prices.
                                    For i = 0 To pricelistDataTable.Rows.Count - 1

                                        'Get minimum allowed selling price
                                        strPricelist = pricelistDataTable.Rows(i)("Pricelist")
                                        ' guidPriceBaseId, together with the pricelist name,
                                        ' identifies the tblInvPrice row that gets updated.
                                        guidPriceBaseId = pricelistDataTable.Rows(i)("PriceBaseId")

                                        ' A pricelist is recalculated only when it is absent from
                                        ' lstPurchasedPricelists and is marked to update its
                                        ' selling price.
                                        If lstPurchasedPricelists.Any(Function(x) x.PriceBaseId = guidPriceBaseId) = False Then
                                            If CBool(pricelistDataTable.Rows(i)("IsUpdateSellingPrice")) = True Then

                                                Dim minSellingPrice As New Decimal
                                                ' The price currently stored in tblInvPrice. It is
                                                ' the PriceFrom of any tracking record and the value
                                                ' the new price is compared against.
                                                minSellingPrice = pricelistDataTable.Rows(i)("SellingPrice")
                                                Dim purPriceExcl As New Decimal
                                                purPriceExcl = frmFrmAdditional.flxAdjustment(lgLoop, 8)
                                                ' Records whether the primary pricelist's price
                                                ' changed, so linked pricelists can build on the new
                                                ' price instead of the stored one.
                                                Dim isPriceExclUpdated As Boolean = False

                                                Dim taxRate As New Decimal
                                                taxRate = pricelistDataTable.Rows(i)("TaxRate")
                                                ' Converts a percentage to a fraction, for example
                                                ' 15 to 0.15. Zero is left as it is.
                                                If taxRate <> 0 Then
                                                    taxRate = taxRate / 100
                                                End If
                                                Dim MarkUp As New Decimal(0)
                                                Dim strPriceLevel As String = String.Empty
                                                Dim intPricelistType As Integer = CInt(pricelistDataTable.Rows(i)("PricelistType"))

                                                Select Case intPricelistType
                                                    Case PriceListType.OurListPricelist
                                                        MarkUp = CDec(pricelistDataTable.Rows(i)("MarkupPer")) / 100
                                                    Case PriceListType.OurListDetailPricelist
                                                        ' When the master row's intType is ItemCode or
                                                        ' SupplierItemNumber with level type "Fixed %",
                                                        ' markup and level come from the master row itself.
                                                        ' Otherwise they come from the item's row in
                                                        ' tblPricelistsItems. Only the first result row is
                                                        ' used.
                                                        Dim cmdMarkupQuery = New SqlCommand("Select intPricelistMasterId ,uidPriceBasedID ,strPricelist ,intType ,strPriceLevelType ,(Case When(intType = @SqlType2 Or intType = @SqlType4) And strPriceLevelType = @SqlPriceLevelType Then decMarkupPrice Else (SELECT tblPricelistsItems.decMarkupPrice FROM tblPricelistsItems INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsItems.intPricelistMasterId AND tblPricelistsItems.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist) END) AS decMarkupPrice ,(CASE WHEN (intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType THEN strPriceLevel ELSE (SELECT tblPricelistsItems.strPriceLevel FROM tblPricelistsItems INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsItems.intPricelistMasterId AND tblPricelistsItems.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist) END) AS strPriceLevel FROM tblPricelistsItemsMaster WHERE uidPriceBasedID=@SqlPriceBaseId AND strPricelist=@SqlPricelist", cn, objSQLTran)
                                                        cmdMarkupQuery.Parameters.AddWithValue("@SqlPriceBaseId", guidPriceBaseId)
                                                        cmdMarkupQuery.Parameters.AddWithValue("@SqlPricelist", strPricelist)
                                                        cmdMarkupQuery.Parameters.AddWithValue("@SqlPartNumber", strPartNumber)
                                                        cmdMarkupQuery.Parameters.AddWithValue("@SqlPriceLevelType", "Fixed %")
                                                        cmdMarkupQuery.Parameters.AddWithValue("@SqlType2", CInt(PricelistItemType.ItemCode))
                                                        cmdMarkupQuery.Parameters.AddWithValue("@SqlType4", CInt(PricelistItemType.SupplierItemNumber))

                                                        Dim fixedPricelistDT As New DataTable
                                                        Using dat As New SqlClient.SqlDataAdapter(cmdMarkupQuery)
                                                            dat.Fill(fixedPricelistDT)
                                                        End Using

                                                        cmdMarkupQuery.Dispose()

                                                        If fixedPricelistDT.Rows.Count > 0 Then
                                                            ' Markup is taken only when both markup and level
                                                            ' are present. Otherwise it stays 0 and no price is
                                                            ' changed for this pricelist.
                                                            If Not IsDBNull(fixedPricelistDT.Rows(0)("decMarkupPrice")) AndAlso Not IsDBNull(fixedPricelistDT.Rows(0)("strPriceLevel")) Then

                                                                MarkUp = CDec(fixedPricelistDT.Rows(0)("decMarkupPrice")) / 100
                                                                strPriceLevel = CStr(fixedPricelistDT.Rows(0)("strPriceLevel"))

                                                            End If
                                                        End If

                                                End Select

                                                ' With no markup, neither this pricelist nor any
                                                ' pricelist linked to it is repriced for this item.
                                                If MarkUp <> 0 Then

                                                    ' An empty level or "Increase" applies the markup
                                                    ' upward; any other level reduces the cost by it.
                                                    ' SellFromStock scales the unit cost to the selling
                                                    ' unit. For example, cost 10, SellFromStock 1 and
                                                    ' markup 0.25 give 12.50, or 7.50 when decreasing.
                                                    If String.IsNullOrWhiteSpace(strPriceLevel) OrElse strPriceLevel = "Increase" Then
                                                        decNewSellingPrice = (1 + MarkUp) * (purPriceExcl * CDec(pricelistDataTable.Rows(i)("SellFromStock")))
                                                    Else
                                                        decNewSellingPrice = (1 - MarkUp) * (purPriceExcl * CDec(pricelistDataTable.Rows(i)("SellFromStock")))
                                                    End If

                                                    ' Tax-inclusive pricelists add tax after the markup.
                                                    ' For example, 12.50 at 15% becomes 14.375.
                                                    If pricelistDataTable.Rows(i)("IsPriceIncl") Then decNewSellingPrice *= (1 + taxRate)

                                                    ' Rounding follows the pricelist setting. Taking
                                                    ' 14.375: Natural gives 14. FivecentDivision rounds
                                                    ' to 14.38, divides by 0.05 to get 287.6, rounds to
                                                    ' 288 and multiplies back to 14.40.
                                                    ' HalfDollarDivision gives 28.76 halves, which
                                                    ' rounds to 29 and becomes 14.50. Math.Round on
                                                    ' Decimal uses banker's rounding for exact
                                                    ' midpoints.
                                                    Select Case CInt(pricelistDataTable.Rows(i)("RoundPrices"))
                                                        Case PricelistRoundPriceEnum.Natural
                                                            decNewSellingPrice = Math.Round(decNewSellingPrice, 0)
                                                        Case PricelistRoundPriceEnum.FivecentDivision
                                                            decNewSellingPrice = Math.Round(decNewSellingPrice, 2)
                                                            decNewSellingPrice = Math.Round(decNewSellingPrice / 0.05D, 0) * 0.05
                                                        Case PricelistRoundPriceEnum.HalfDollarDivision
                                                            decNewSellingPrice = Math.Round(decNewSellingPrice, 2)
                                                            decNewSellingPrice = Math.Round(decNewSellingPrice / 0.5D, 0) * 0.5
                                                        Case PricelistRoundPriceEnum.TwoDecimals
                                                            decNewSellingPrice = Math.Round(decNewSellingPrice, 2)
                                                        Case PricelistRoundPriceEnum.ThreeDecimals
                                                            decNewSellingPrice = Math.Round(decNewSellingPrice, 4)
                                                    End Select

                                                    ' VB And binds tighter than Or, so this reads:
                                                    ' (lower and decreases are allowed) or higher. For
                                                    ' example, a new 9.00 against a stored 10.00 is
                                                    ' recorded only when IsOnlySellingPriceIncrease is
                                                    ' False, while 11.00 is always recorded. An equal
                                                    ' price records nothing.
                                                    If decNewSellingPrice < minSellingPrice And CBool(pricelistDataTable.Rows(i)("IsOnlySellingPriceIncrease")) = False Or decNewSellingPrice > minSellingPrice Then

                                                        Dim sasd = New clPLTrack
                                                        sasd.Pricelist = strPricelist
                                                        sasd.PriceFrom = minSellingPrice
                                                        sasd.PriceTo = decNewSellingPrice
                                                        sasd.PriceGuid = guidPriceBaseId
                                                        plPriceTracking.Add(sasd)

                                                        isPriceExclUpdated = True
                                                    End If

                                                    'Update the pricelists that are linked to this pricelist
                                                    If intPricelistType = PriceListType.ManualPricelist Or intPricelistType = PriceListType.OurListPricelist Or intPricelistType = PriceListType.OurListDetailPricelist Then
                                                        ' Collects every pricelist that links, directly or
                                                        ' through other linked pricelists, to the one just
                                                        ' priced.
                                                        Dim lstLinkedPricelists As New List(Of ClPricelistDetails)
                                                        Dim lstPriceBaseIds As New List(Of Guid)
                                                        lstPriceBaseIds.Add(guidPriceBaseId)
                                                        If lstPriceBaseIds.Count > 0 Then
                                                            ' Breadth-first walk. Each pass gathers the
                                                            ' pricelists whose link id is in the current set,
                                                            ' then replaces the set with their own ids, so the
                                                            ' next pass finds the pricelists linked to those.
                                                            ' The walk ends when no pricelist links to the last
                                                            ' level found.
                                                            Do While lstPricelistData.Any(Function(x) lstPriceBaseIds.Contains(x.uidLinkPricelisId))
                                                                Dim pricelistToBeUpd = lstPricelistData.Where(Function(x) lstPriceBaseIds.Contains(x.uidLinkPricelisId)).ToList
                                                                lstPriceBaseIds.Clear()
                                                                For cnt = 0 To pricelistToBeUpd.Count - 1
                                                                    lstLinkedPricelists.Add(pricelistToBeUpd(cnt))
                                                                    lstPriceBaseIds.Add(pricelistToBeUpd(cnt).PriceBaseId)
                                                                Next
                                                            Loop
                                                        End If

                                                        'When any customer pricelist is updated then Update only those pricelist
                                                        'which are presnt in Customer's Pricelist data
                                                        Dim lstPurchasedPricelistsForUpdExclPriceList As List(Of ClPurchasePrice) = (From x In lstPurchasePrice
                                                                                                                                     Where (lstOldPurchasePrice.Any(Function(itm) itm.PriceBaseId = x.PriceBaseId)) _
                                                                                                                                      ).ToList
                                                        ' Holds the stored price of the linked pricelist
                                                        ' being processed. It plays the same role that
                                                        ' minSellingPrice plays for the primary pricelist.
                                                        Dim totSellingPriceExcl As New Decimal
                                                        Dim sellingPriceExclFromStock As New Decimal(0)
                                                        If lstLinkedPricelists.Count > 0 Then
                                                            For i1 = 0 To lstLinkedPricelists.Count - 1

                                                                ' A linked pricelist builds on the primary
                                                                ' pricelist's new price when that price changed, and
                                                                ' on its stored price otherwise. IIf returns Object,
                                                                ' hence the CDec.
                                                                Dim decBasePrice As Decimal = CDec(IIf(isPriceExclUpdated, decNewSellingPrice, minSellingPrice))
                                                                taxRate = lstLinkedPricelists(i1).TaxRate
                                                                If taxRate <> 0 Then
                                                                    taxRate = taxRate / 100
                                                                End If

                                                                ' As with the primary pricelist, linked pricelists
                                                                ' matched in the purchased list are skipped, and
                                                                ' only those marked to update selling price are
                                                                ' recalculated.
                                                                If lstPurchasedPricelistsForUpdExclPriceList.Any(Function(x) x.PriceBaseId = lstLinkedPricelists(i1).PriceBaseId) = False Then
                                                                    If lstLinkedPricelists(i1).IsUpdateSellingPrice Then
                                                                        ' When the purchased list holds the parent this
                                                                        ' pricelist links to, that entry's SellingPrice
                                                                        ' becomes the base. Otherwise decBasePrice is used.
                                                                        Dim linkedPurchasePrice = lstPurchasedPricelistsForUpdExclPriceList.Where(Function(x) x.PriceBaseId = lstLinkedPricelists(i1).uidLinkPricelisId).FirstOrDefault
                                                                        If IsNothing(linkedPurchasePrice) Then
                                                                            purPriceExcl = decBasePrice
                                                                        Else
                                                                            purPriceExcl = linkedPurchasePrice.SellingPrice
                                                                        End If
                                                                        totSellingPriceExcl = lstLinkedPricelists(i1).SellingPrice
                                                                        strPricelist = lstLinkedPricelists(i1).Pricelist
                                                                        guidPriceBaseId = lstLinkedPricelists(i1).PriceBaseId
                                                                        'Determine markup on sections Item code
                                                                        'New decimals to determine new prices
                                                                        Dim sngMarkup As Decimal
                                                                        sngMarkup = 0
                                                                        Dim strPriceLevelExcl As String = String.Empty
                                                                        ' LinkedPricelist takes its fallback markup from the
                                                                        ' category link table by the item's category.
                                                                        ' LinkedDetailPricelist takes it from the item
                                                                        ' table. Any other type keeps a markup of 0 and is
                                                                        ' not repriced.
                                                                        Select Case lstLinkedPricelists(i1).PricelistType
                                                                            Case PriceListType.LinkedPricelist
                                                                                Dim cmdMarkupQuery = New SqlCommand("SELECT intPricelistMasterId ,uidPriceBasedID ,strPricelist ,intType ,strPriceLevelType ,( CASE WHEN( intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType THEN decMarkupPrice ELSE ( SELECT tblPricelistsLinkCategory.decMarkupPrice FROM tblPricelistsLinkCategory INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsLinkCategory.intPricelistMasterId INNER JOIN tblInv on tblPricelistsLinkCategory.strCategory = tblInv.strCategory AND tblInv.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist ) END ) AS decMarkupPrice ,( CASE WHEN ( intType = @SqlType2 OR intType = @SqlType4 ) AND strPriceLevelType = @SqlPriceLevelType THEN strPriceLevel ELSE ( SELECT tblPricelistsLinkCategory.strPriceLevel FROM tblPricelistsLinkCategory INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsLinkCategory.intPricelistMasterId INNER JOIN tblInv on tblPricelistsLinkCategory.strCategory = tblInv.strCategory AND tblInv.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist ) END ) AS strPriceLevel FROM tblPricelistsItemsMaster WHERE uidPriceBasedID = @SqlPriceBaseId AND strPricelist = @SqlPricelist", cn, objSQLTran)
                                                                                cmdMarkupQuery.Parameters.AddWithValue("@SqlPriceBaseId", guidPriceBaseId)
                                                                                cmdMarkupQuery.Parameters.AddWithValue("@SqlPricelist", strPricelist)
                                                                                cmdMarkupQuery.Parameters.AddWithValue("@SqlPartNumber", strPartNumber)
                                                                                cmdMarkupQuery.Parameters.AddWithValue("@SqlPriceLevelType", "Fixed %")
                                                                                cmdMarkupQuery.Parameters.AddWithValue("@SqlType2", CInt(PricelistItemType.ItemCode))
                                                                                cmdMarkupQuery.Parameters.AddWithValue("@SqlType4", CInt(PricelistItemType.SupplierItemNumber))
                                                                                Dim fixedPricelistDT As New DataTable
                                                                                Using dat As New SqlClient.SqlDataAdapter(cmdMarkupQuery)
                                                                                    dat.Fill(fixedPricelistDT)
                                                                                End Using
                                                                                cmdMarkupQuery.Dispose()
                                                                                If fixedPricelistDT.Rows.Count > 0 Then
                                                                                    If Not IsDBNull(fixedPricelistDT.Rows(0)("decMarkupPrice")) AndAlso Not IsDBNull(fixedPricelistDT.Rows(0)("strPriceLevel")) Then
                                                                                        sngMarkup = CDec(fixedPricelistDT.Rows(0)("decMarkupPrice")) / 100
                                                                                        strPriceLevelExcl = CStr(fixedPricelistDT.Rows(0)("strPriceLevel"))
                                                                                    End If
                                                                                End If
                                                                            Case PriceListType.LinkedDetailPricelist
                                                                                Dim cmdMarkupQuery = New SqlCommand("SELECT intPricelistMasterId ,uidPriceBasedID ,strPricelist ,intType ,strPriceLevelType ,(CASE WHEN(intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType THEN decMarkupPrice ELSE (SELECT tblPricelistsItems.decMarkupPrice FROM tblPricelistsItems INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsItems.intPricelistMasterId AND tblPricelistsItems.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist) END) AS decMarkupPrice ,(CASE WHEN (intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType THEN strPriceLevel ELSE (SELECT tblPricelistsItems.strPriceLevel FROM tblPricelistsItems INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsItems.intPricelistMasterId AND tblPricelistsItems.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist) END) AS strPriceLevel FROM tblPricelistsItemsMaster WHERE uidPriceBasedID=@SqlPriceBaseId AND strPricelist=@SqlPricelist", cn, objSQLTran)
                                                                                cmdMarkupQuery.Parameters.AddWithValue("@SqlPriceBaseId", guidPriceBaseId)
                                                                                cmdMarkupQuery.Parameters.AddWithValue("@SqlPricelist", strPricelist)
                                                                                cmdMarkupQuery.Parameters.AddWithValue("@SqlPartNumber", strPartNumber)
                                                                                cmdMarkupQuery.Parameters.AddWithValue("@SqlPriceLevelType", "Fixed %")
                                                                                cmdMarkupQuery.Parameters.AddWithValue("@SqlType2", CInt(PricelistItemType.ItemCode))
                                                                                cmdMarkupQuery.Parameters.AddWithValue("@SqlType4", CInt(PricelistItemType.SupplierItemNumber))
                                                                                Dim fixedPricelistDT As New DataTable
                                                                                Using dat As New SqlClient.SqlDataAdapter(cmdMarkupQuery)
                                                                                    dat.Fill(fixedPricelistDT)
                                                                                End Using
                                                                                cmdMarkupQuery.Dispose()
                                                                                If fixedPricelistDT.Rows.Count > 0 Then
                                                                                    If Not IsDBNull(fixedPricelistDT.Rows(0)("decMarkupPrice")) AndAlso Not IsDBNull(fixedPricelistDT.Rows(0)("strPriceLevel")) Then
                                                                                        sngMarkup = CDec(fixedPricelistDT.Rows(0)("decMarkupPrice")) / 100
                                                                                        strPriceLevelExcl = CStr(fixedPricelistDT.Rows(0)("strPriceLevel"))
                                                                                    End If
                                                                                End If
                                                                        End Select
                                                                        If sngMarkup <> 0 Then
                                                                            'New decimals to determine new prices

                                                                            'calculate new selling price 

                                                                            If String.IsNullOrWhiteSpace(strPriceLevelExcl) OrElse strPriceLevelExcl = "Increase" Then
                                                                                sellingPriceExclFromStock = (1 + sngMarkup) * (purPriceExcl * lstLinkedPricelists(i1).SellFromStock)
                                                                            Else
                                                                                sellingPriceExclFromStock = (1 - sngMarkup) * (purPriceExcl * lstLinkedPricelists(i1).SellFromStock)
                                                                            End If

                                                                            If lstLinkedPricelists(i1).IsPriceIncl Then sellingPriceExclFromStock *= (1 + taxRate)

                                                                            'Round Prices
                                                                            Select Case lstLinkedPricelists(i1).RoundPrice
                                                                                Case PricelistRoundPriceEnum.Natural
                                                                                    sellingPriceExclFromStock = Math.Round(sellingPriceExclFromStock, 0)
                                                                                Case PricelistRoundPriceEnum.FivecentDivision
                                                                                    sellingPriceExclFromStock = Math.Round(sellingPriceExclFromStock, 2)
                                                                                    sellingPriceExclFromStock = Math.Round(sellingPriceExclFromStock / 0.05D, 0) * 0.05
                                                                                Case PricelistRoundPriceEnum.HalfDollarDivision
                                                                                    sellingPriceExclFromStock = Math.Round(sellingPriceExclFromStock, 2)
                                                                                    sellingPriceExclFromStock = Math.Round(sellingPriceExclFromStock / 0.5D, 0) * 0.5
                                                                                Case PricelistRoundPriceEnum.TwoDecimals
                                                                                    sellingPriceExclFromStock = Math.Round(sellingPriceExclFromStock, 2)
                                                                                Case PricelistRoundPriceEnum.ThreeDecimals
                                                                                    sellingPriceExclFromStock = Math.Round(sellingPriceExclFromStock, 4)
                                                                            End Select

                                                                            If (sellingPriceExclFromStock < totSellingPriceExcl And lstLinkedPricelists(i1).IsOnlySellingPriceIncrease = False) Or sellingPriceExclFromStock > totSellingPriceExcl Then
                                                                                'prepare price track
                                                                                Dim plTr As New clPLTrack
                                                                                plTr.Pricelist = strPricelist
                                                                                plTr.PriceFrom = totSellingPriceExcl
                                                                                plTr.PriceTo = sellingPriceExclFromStock
                                                                                plTr.PriceGuid = guidPriceBaseId
                                                                                plPriceTracking.Add(plTr)
                                                                            End If
                                                                        End If

                                                                    End If
                                                                End If
                                                            Next
                                                        End If

                                                    End If


                                                End If

                                            End If

                                        End If

                                    Next

                                    ' Applies every recorded change for this part: the new price
                                    ' is written to tblInvPrice for the matching pricelist and
                                    ' price base, and the change is logged through the tracking
                                    ' object's Save inside the same transaction, tagged
                                    ' "Automatic".
                                    For Each sv As clPLTrack In plPriceTracking
                                        Dim cmdUpdPriceTo = New SqlCommand("UPDATE tblInvPrice SET decSelling = @SQdecSelling WHERE strPricelist = @SQstrPricelist AND uidPriceBasedID=@SqlPriceBaseId AND strPartNumber = @SQstrPartNumber", cn, objSQLTran)
                                        cmdUpdPriceTo.Parameters.AddWithValue("@SQstrPricelist", sv.Pricelist)
                                        cmdUpdPriceTo.Parameters.AddWithValue("@SqlPriceBaseId", sv.PriceGuid)
                                        cmdUpdPriceTo.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
                                        cmdUpdPriceTo.Parameters.AddWithValue("@SQdecSelling", sv.PriceTo)
                                        cmdUpdPriceTo.ExecuteNonQuery()
                                        plPriceTracking.Save(objSQLTran, strPartNumber, "Automatic", sv.Pricelist, sv.PriceFrom, sv.PriceTo, sv.PriceGuid, False, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing)
                                    Next

                                End If

                                ' An add-cost record is written only when the grid's add-cost
                                ' column is above zero. The positional VALUES list depends on the
                                ' table's column order.
                                If CDec(frmFrmAdditional.flxAdjustment(lgLoop, 7)) > 0 Then
                                    Dim cmdInsertIntoStock As New SqlCommand("INSERT INTO tblInvoiceDocPDTAddCosts VALUES (@SQstrInvPDocID,@SQintLineNo,@SQdecStockQty,@SQdecTotUnitCost,@SQdecAddCost,@SQdecTotLandedUnitCost,@SQstrComment,@SQstrUserName,@SQdteSystemDate,@SQdteJournalDate)", cn, objSQLTran)
                                    cmdInsertIntoStock.Parameters.AddWithValue("@SQstrInvPDocID", frmFrmAdditional.txtSource.Text)
                                    cmdInsertIntoStock.Parameters.AddWithValue("@SQintLineNo", CInt(frmFrmAdditional.flxAdjustment(lgLoop, 12)))
                                    cmdInsertIntoStock.Parameters.AddWithValue("@SQdecStockQty", CStr(frmFrmAdditional.flxAdjustment(lgLoop, 2)))
                                    cmdInsertIntoStock.Parameters.AddWithValue("@SQdecTotUnitCost", CDec(frmFrmAdditional.flxAdjustment(lgLoop, 5)))
                                    cmdInsertIntoStock.Parameters.AddWithValue("@SQdecAddCost", CDec(frmFrmAdditional.flxAdjustment(lgLoop, 7)))
                                    cmdInsertIntoStock.Parameters.AddWithValue("@SQdecTotLandedUnitCost", CDec(frmFrmAdditional.flxAdjustment(lgLoop, 9)))
                                    cmdInsertIntoStock.Parameters.AddWithValue("@SQstrComment", frmFrmAdditional.txtComment.Text)
                                    cmdInsertIntoStock.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                                    cmdInsertIntoStock.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                                    cmdInsertIntoStock.Parameters.AddWithValue("@SQdteJournalDate", frmFrmAdditional.dtpBuildDate.Value)
                                    cmdInsertIntoStock.ExecuteNonQuery()
                                End If

                                ' Reads on-hand stock for the part at the row's location. The
                                ' adjustment needs at least one unit in stock.
                                Dim cmdItemAvailableQty = New SqlCommand("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = @SQNumber AND strLocName = @SQLocation", cn, objSQLTran)
                                cmdItemAvailableQty.Parameters.AddWithValue("@SQNumber", CStr(frmFrmAdditional.flxAdjustment(lgLoop, 0))).SqlDbType = SqlDbType.NVarChar
                                cmdItemAvailableQty.Parameters.AddWithValue("@SQLocation", CStr(frmFrmAdditional.flxAdjustment(lgLoop, 1))).SqlDbType = SqlDbType.NVarChar
                                Using dr As SqlDataReader = cmdItemAvailableQty.ExecuteReader(CommandBehavior.SingleRow)
                                    ' A missing stock record aborts the whole posting through the
                                    ' Catch, which rolls everything back.
                                    If dr.HasRows = False Then Throw New NorreLio.Palladium.Common.Settings.InventoryNotFoundException("Item not found for part: " & CStr(frmFrmAdditional.flxAdjustment(lgLoop, 0)))
                                    dr.Read()
                                    decOnHand = dr.Item(0)
                                    dr.Close()
                                End Using

                                ' With less than one unit on hand, the -1 and +1 adjustment pair
                                ' below cannot be posted, so the whole transaction is abandoned.
                                If decOnHand < 1 Then Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Available stock quantity is less than 1 unit that is required for additional costs. Item Number: " & CStr(frmFrmAdditional.flxAdjustment(lgLoop, 0)))

                                ' The grid row index is part of the key so that two grid rows with
                                ' the same part and location do not collide. Dictionary.Add throws
                                ' on a duplicate key.
                                dicAdjQty.Add(String.Format("{0}{1}{2}", CStr(frmFrmAdditional.flxAdjustment(lgLoop, 0)), CStr(frmFrmAdditional.flxAdjustment(lgLoop, 1)), lgLoop), decOnHand)

                                Dim decCurrentCostDifference As Decimal = CDec(frmFrmAdditional.flxAdjustment(lgLoop, 9)) - CDec(frmFrmAdditional.flxAdjustment(lgLoop, 5))
                                If decOnHand < CDec(frmFrmAdditional.flxAdjustment(lgLoop, 2)) And decOnHand > 0 Then
                                    decCurrentCostDifference = ((CDec(frmFrmAdditional.flxAdjustment(lgLoop, 9)) - CDec(frmFrmAdditional.flxAdjustment(lgLoop, 5))) / CDec(frmFrmAdditional.flxAdjustment(lgLoop, 2))) * decOnHand
                                Else
                                    decCurrentCostDifference = CDec(frmFrmAdditional.flxAdjustment(lgLoop, 9)) - CDec(frmFrmAdditional.flxAdjustment(lgLoop, 5))
                                End If

                                ' First half of a paired adjustment: a quantity of -1 on the row's
                                ' part and location, with zero amounts.
                                objInv.Add(frmFrmAdditional.flxAdjustment(lgLoop, 0),
                                                               frmFrmAdditional.flxAdjustment(lgLoop, 1),
                                                               -1,
                                                               lgLoop,
                                                               True, 0, 0, 0, False, 0, 0, False, 0, False, False, False, Nothing, False)

                                ' Second half: puts the unit back (+1), carrying the prorated
                                ' difference and, in a later argument, the full difference. Net
                                ' stock quantity is unchanged and only the value moves.
                                objInv.Add(frmFrmAdditional.flxAdjustment(lgLoop, 0),
                                                               frmFrmAdditional.flxAdjustment(lgLoop, 1),
                                                               1,
                                                               lgLoop,
                                                               True, decCurrentCostDifference, 0, 0, False, 0, 0, False, CDec(frmFrmAdditional.flxAdjustment(lgLoop, 9)) - CDec(frmFrmAdditional.flxAdjustment(lgLoop, 5)), False, False, False, Nothing, False)

                            Next

                            ' Runs before the GL entry is built, because the GL header uses
                            ' objInv.InvTrackingID and the GL lines copy accounts and amounts from
                            ' objInv's entries.
                            objInv.uCommitJournal(False, False)

                            Dim intDepartment As Integer = 0
                            ' Department 0 is used when the first item is selected or departments
                            ' are disabled. Otherwise the text up to the first space
                            ' convert implicitly to Integer; non-numeric text throws and rolls
                            ' back.
                            If cboDepartment.SelectedIndex = 0 Or PL_DepartmentsEnabled = False Then
                                intDepartment = 0
                            Else
                                intDepartment = Split(cboDepartment.Text, " ")(0)
                            End If

                            ' One GL journal in home currency, dated with the dialog's build date
                            ' so it matches the inventory adjustment.
                            Dim GL As New clGLEntry(objSQLTran, frmFrmAdditional.dtpBuildDate.Value, PL_HomeCurrencyCode, 1, False)

                            GL.CallingModule = clGLEntry.JournalModule.aecjm_InventoryAndServices
                            GL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                            GL.BankReconType = clGLEntry.BankReconTransModuleTypes.Inventory
                            GL.CustVendGenInvID = objInv.InvTrackingID
                            GL.EntryType = clGLEntry.JournalEntryType.aecjet_InventoryAdjustments
                            GL.PayType = clGLEntry.JournalEntryPayType.Unclassifed
                            GL.Comment = frmFrmAdditional.txtComment.Text
                            ' The source text ties the journal to the purchase document number
                            ' shown in the dialog.
                            GL.Source = "AdditionalCost " & frmFrmAdditional.txtSource.Text

                            'Expense Account
                            For i = 1 To frmFrmAdditional.flxAdjustment.Rows.Count - 1
                                Dim itemQty As Decimal = 1
                                dicAdjQty.TryGetValue(String.Format("{0}{1}{2}", CStr(frmFrmAdditional.flxAdjustment(i, 0)), CStr(frmFrmAdditional.flxAdjustment(i, 1)), i), itemQty)
                                ' The expense side posts the full landed difference (column 9
                                ' minus column 5) for every remaining row, to the account entered
                                ' in the dialog, with the third argument True.
                                Dim decAmt As Decimal = CDec(frmFrmAdditional.flxAdjustment(i, 9)) - CDec(frmFrmAdditional.flxAdjustment(i, 5))
                                GL.AddEntry(GetAccountNumber(frmFrmAdditional.txtAcct1.Text), decAmt, True, "Additional Cost - " & frmFrmAdditional.txtSource.Text, intDepartment, 0, "", False, "", 0, False, False, "", False)
                            Next

                            'Make GL entries
                            For i = 0 To objInv.EntriesCount - 1
                                ' Each inventory entry can produce revenue, expense and variance
                                ' lines, each with its own account, amount and credit flag taken
                                ' from the entry.
                                GL.AddEntry(objInv(i).RevenueAccount, objInv(i).AmountRevenue, objInv(i).AmountRevenueIsCredit, "Additional Cost - " & frmFrmAdditional.txtSource.Text, intDepartment, 0, "", False, "", 0, False, False, "", False)
                                GL.AddEntry(objInv(i).ExpenseAccount, objInv(i).AmountExp, objInv(i).AmountExpIsCredit, "Additional Cost - " & frmFrmAdditional.txtSource.Text, intDepartment, 0, "", False, "", 0, False, False, "", False)
                                GL.AddEntry(objInv(i).VarianceAccount, objInv(i).AmountVariance, objInv(i).AmountVarianceIsCredit, "Additional Cost - " & frmFrmAdditional.txtSource.Text, intDepartment, 0, "", False, "", 0, False, False, "", False)
                                ' The inventory asset account is posted only when stock is
                                ' integrated with the ledger.
                                If mSystemVariables.PL_NonIntegratedStock = False Then
                                    'Inventory Account
                                    GL.AddEntry(objInv(i).AssetAccount, objInv(i).AmountAsset, objInv(i).AmountAssetIsCredit, "Additional Cost - " & frmFrmAdditional.txtSource.Text, intDepartment, 0, "", False, "", 0, False, False, "", False)
                                End If
                            Next

                            'Post GL entry
                            GL.uCommit(False, False, False, 0)

                            'Commit Inv. Entry to Invridl
                            Dim lngJournalNum As Long
                            ' The journal number exists only after uCommit, so the GL must be
                            ' posted before the inventory transactions are committed with it.
                            lngJournalNum = GL.RETURNTransJournalNumber
                            ' Links the inventory tracking rows to the journal and to the purchase
                            ' document under the Purchases module type.
                            objInv.uCommitInvTrans(lngJournalNum, PL_InvTrackingModuleTypes.Purchases, frmFrmAdditional.txtSource.Text, frmFrmAdditional.txtComment.Text)

                            ' From here on the database changes are kept. A failure in the steps
                            ' below reaches the Catch with the postings already saved.
                            objSQLTran.Commit()

                            ' need to move the transient data into the document db.
                            Dim dalObj As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                            ' Searches documents stored under the form's temporary key and
                            ' re-saves each under the real document number. This goes through a
                            ' separate DAL connection, outside the transaction.
                            Dim doc = New Global.Palladium.DAL.Document()
                            doc.strDocumentNumber = strTempGuid
                            Dim drLIst = dalObj.Documents_Search(doc)
                            For Each sdDOc In drLIst
                                sdDOc.strDocumentNumber = txtDocNumber.Text
                                dalObj.Documents_Save(sdDOc)
                            Next
                            ' Keeps strTempGuid in step with the renamed documents.
                            strTempGuid = txtDocNumber.Text

                            ' Resets the form, then refreshes every open form so they show the new
                            ' costs and prices.
                            ClearForm(True, True)
                            mSystemVariables.MainForm.RefreshAllForms()

                        Catch ex As Exception
                            Try
                                ' Rollback sits in its own empty Try so a rollback failure cannot
                                ' replace the original exception shown to the user.
                                If objSQLTran IsNot Nothing Then objSQLTran.Rollback()
                            Catch : End Try
                            mSystemVariables.ErrorDialog.Show(ex, Me, False)
                            Return
                        Finally
                            Try
                                ' Closes the shared connection on every path, including success,
                                ' error and the early Return.
                                If cn.State <> ConnectionState.Closed Then cn.Close()
                            Catch : End Try
                        End Try

                    End If
                End If
            End If
        End If
    End Sub

#End Region


End Class
End Namespace
