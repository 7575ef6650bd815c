' Saves manually edited selling prices and estimated costs from the flxSellingCopy grid to
' tblInvPrice. The target is one pricelist and the price base chosen in cboPricelistByDate. Each
' flagged row is written and its part's tblInv timestamp refreshed. When a row's selling price
' changed, a tracking record is saved, and the pricelists linked to the edited price base,
' directly or through a chain, are loaded and walked level by level. Each is repriced from its
' parent's price with a markup, tax and rounding rule, and changed prices are written back with
' tracking. All work for all rows shares the connection cn and one transaction, and grid flags are
' cleared only after commit.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Math
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelistUpdaterSet
    Inherits System.Windows.Forms.Form

#Region "Pricelist Sellings"
    ''' <summary>
    ''' Saves the flagged rows for strPricelist and the selected price base in a single transaction.
    ''' Returns True after commit. Returns False when no date is selected or when any step throws;
    ''' in the second case everything is rolled back and the error is shown.
    ''' </summary>
    Private Function UpdatePricelist_Selling(strPricelist As String) As Boolean
        ' Exit Function without a value returns False, the Boolean default, before the database is
        ' touched.
        If cboPricelistByDate.SelectedItem Is Nothing Then
            MessageBox.Show("Please select date for pricelist", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Function
        End If
        ' Ends any cell edit in progress so the values read from the grid below include the last
        ' cell the user typed into.
        flxSelling.FinishEditing()
        flxSellingCopy.FinishEditing()
        Dim sqlTrans As SqlTransaction = Nothing
        Try

            ' The connection is opened only if needed, but the Finally block closes it regardless
            ' of the state it had on entry.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Every statement below, reads included, runs on this transaction, so the selects see
            ' the updates already made for earlier rows and for the current row.
            sqlTrans = cn.BeginTransaction
            ' The command is created once and reused for every flagged row, with its parameters
            ' rebuilt each time.
            Dim sqlCmdSell As New SqlClient.SqlCommand("UPDATE tblInvPrice SET decSelling = @SQSell, decEstLocalCost = @SQdecEstLocalCost, decEstImportCost = @SQdecEstImportCost WHERE strPartNumber = @SQPart AND strPricelist = @SQPricelist AND uidPriceBasedID = @SQuidPriceBasedID", cn, sqlTrans)
            ' Stamps the part with the database server's clock (GETDATE), not the client's.
            Dim sqlCmdUpdate As New SqlClient.SqlCommand("UPDATE tblInv SET dteLastUpdated = GETDATE() WHERE strPartNumber = @SQPart", cn, sqlTrans)
            ' Indexes of rows written in this transaction; their flags are reset only once the
            ' commit has succeeded.
            Dim lstSavedRows As New List(Of Integer)
            ' Starts at 1 to skip the grid's first row, the fixed header row.
            For intCtr As Integer = 1 To flxSellingCopy.Rows.Count - 1
                ' Only rows whose Flg value is 1 are saved; any other value skips the row.
                If CInt(flxSellingCopy.Item(intCtr, "Flg")) = 1 Then
                    ' The selected price base id as text; it is parsed back into a Guid further
                    ' down, so a value that is not a GUID throws and rolls back the whole batch.
                    Dim strPriceBasedID As String = Convert.ToString(DirectCast(cboPricelistByDate.SelectedItem, PriceListByDate).uidPriceBasedID)
                    Dim decSell As Decimal = CType(flxSellingCopy.Item(intCtr, "New Selling Price"), Decimal)
                    ' Rounding happens before both the save and the comparison with the old price.
                    ' For example, 10.00004 against an old 10 rounds to 10.0000 and counts as
                    ' unchanged, so no tracking or linked repricing happens.
                    decSell = Math.Round(decSell, 4)
                    ' Clearing is required because the command is reused; adding the same names
                    ' again without it would duplicate the parameters.
                    sqlCmdSell.Parameters.Clear()
                    sqlCmdSell.Parameters.AddWithValue("@SQSell", decSell)
                    ' The estimated local and import costs are rounded to 4 decimals as well, but
                    ' a change to them alone never triggers tracking or linked repricing.
                    sqlCmdSell.Parameters.AddWithValue("@SQdecEstLocalCost", Math.Round(CDec(flxSellingCopy.Item(intCtr, "New Local Cost")), 4))
                    sqlCmdSell.Parameters.AddWithValue("@SQdecEstImportCost", Math.Round(CDec(flxSellingCopy.Item(intCtr, "New Import Cost")), 4))
                    sqlCmdSell.Parameters.AddWithValue("@SQPart", CStr(flxSellingCopy.Item(intCtr, "Number")))
                    sqlCmdSell.Parameters.AddWithValue("@SQPricelist", strPricelist)
                    sqlCmdSell.Parameters.AddWithValue("@SQuidPriceBasedID", Convert.ToString(DirectCast(cboPricelistByDate.SelectedItem, PriceListByDate).uidPriceBasedID))
                    ' The WHERE clause matches part, pricelist and price base, so only that one
                    ' price row is changed. A part with no such row updates nothing and raises no
                    ' error.
                    sqlCmdSell.ExecuteNonQuery()
                    sqlCmdUpdate.Parameters.Clear()
                    sqlCmdUpdate.Parameters.AddWithValue("@SQPart", CStr(flxSellingCopy.Item(intCtr, "Number")))
                    ' The timestamp is refreshed for every flagged row, even if no price value
                    ' actually changed.
                    sqlCmdUpdate.ExecuteNonQuery()
                    ' Only a changed selling price leads on to tracking and to recomputing the
                    ' linked pricelists.
                    If decSell <> CDec(flxSellingCopy.Item(intCtr, "OLD SELLING PRICE")) Then
                        Dim objTracking As New clPricelistTracking
                        ' Records the manual change for the edited pricelist on the same
                        ' transaction, so it is rolled back together with the price if a later row
                        ' fails.
                        objTracking.Save(sqlTrans, CStr(flxSellingCopy.Item(intCtr, "Number")), "Manual", strPricelist, CType(flxSellingCopy.Item(intCtr, "OLD SELLING PRICE"), Decimal), decSell, Guid.Parse(DirectCast(cboPricelistByDate.SelectedItem, PriceListByDate).uidPriceBasedID), False, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing)
                        Dim decSellDetails As New DataTable
                        Dim lstPriceListDetails As New List(Of ClPricelistDetails)
                        ' Loads one row for every tblInvPrice entry of this part, across all
                        ' pricelists and price bases. Each row carries that pricelist's settings,
                        ' its category markup (0 when none), its tax rate (0 when the tax code has
                        ' no rate row) and the price base it links to. Because it runs inside the
                        ' transaction, the edited pricelist's row already shows the new price.
                        Dim sqlPricelistSellCmd As New SqlCommand("SELECT tblInvPrice.strPricelist AS Pricelist " _
                                                                  & ",tblPricelists.intPricelistType AS PricelistType " _
                                                                  & ",tblInvPrice.decSelling AS SellingPrice " _
                                                                  & ",ISNULL(( SELECT decMarkup FROM tblPricelistsCat WHERE strPricelist = tblPricelists.strPricelist AND strCategory = tblInv.strCategory AND uidPriceBasedID = tblPricelists.uidPriceBasedID), 0) AS MarkupPer " _
                                                                  & ",tblPricelists.intRoundPrices AS RoundPrices " _
                                                                  & ",tblPricelists.bitUpdateSellingPrice AS IsUpdateSellingPrice " _
                                                                  & ",tblPricelists.bitOnlySellingPriceIncrease AS IsOnlySellingPriceIncrease " _
                                                                  & ",tblInv.decSellFromStock AS SellFromStock " _
                                                                  & ",tblInvPrice.uidPriceBasedID AS PriceBaseId " _
                                                                  & ",tblPriceData.bitPriceIncl AS IsPriceIncl " _
                                                                  & ",ISNULL(tblTaxCodeExt.decRate, 0) AS TaxRate, ISNULL(uidLinkPricelistId, CAST(CAST(0 as binary) AS uniqueidentifier)) AS uidLinkPricelistId " _
                                                                  & "FROM tblInvPrice " _
                                                                  & "INNER JOIN tblPricelists ON tblInvPrice.strPricelist = tblPricelists.strPricelist AND tblInvPrice.uidPriceBasedID = tblPricelists.uidPriceBasedID " _
                                                                  & "INNER JOIN tblPriceData ON tblPricelists.strPricelist = tblPriceData.strPricelist " _
                                                                  & "INNER JOIN tblInv ON tblInvPrice.strPartNumber = tblInv.strPartNumber " _
                                                                  & "LEFT JOIN tblTaxCodeExt ON tblPriceData.strTaxCode = tblTaxCodeExt.strTaxCode " _
                                                                  & "WHERE tblInvPrice.strPartNumber = @SQstrPartNumber", cn, sqlTrans)
                        sqlPricelistSellCmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSellingCopy.Item(intCtr, "Number")))
                        Using sqlSellAdapter = New SqlClient.SqlDataAdapter(sqlPricelistSellCmd)
                            sqlSellAdapter.Fill(decSellDetails)
                        End Using
                        ' Copies each result row into a ClPricelistDetails object so the link
                        ' chain below can be walked with LINQ.
                        For i As Integer = 0 To decSellDetails.Rows.Count - 1
                            Dim clPLDetails As New ClPricelistDetails
                            clPLDetails.Pricelist = decSellDetails.Rows(i).Item("Pricelist")
                            clPLDetails.PricelistType = decSellDetails.Rows(i).Item("PricelistType")
                            clPLDetails.SellingPrice = decSellDetails.Rows(i).Item("SellingPrice")
                            clPLDetails.MarkupPer = decSellDetails.Rows(i).Item("MarkupPer")
                            clPLDetails.RoundPrice = decSellDetails.Rows(i).Item("RoundPrices")
                            clPLDetails.IsUpdateSellingPrice = decSellDetails.Rows(i).Item("IsUpdateSellingPrice")
                            clPLDetails.IsOnlySellingPriceIncrease = decSellDetails.Rows(i).Item("IsOnlySellingPriceIncrease")
                            clPLDetails.SellFromStock = decSellDetails.Rows(i).Item("SellFromStock")
                            clPLDetails.PriceBaseId = decSellDetails.Rows(i).Item("PriceBaseId")
                            clPLDetails.IsPriceIncl = decSellDetails.Rows(i).Item("IsPriceIncl")
                            clPLDetails.TaxRate = decSellDetails.Rows(i).Item("TaxRate")
                            clPLDetails.uidLinkPricelisId = decSellDetails.Rows(i).Item("uidLinkPricelistId")
                            lstPriceListDetails.Add(clPLDetails)
                        Next
                        Dim parentPricelistType As Integer = lstPriceListDetails.Where(Function(a) a.Pricelist = strPricelist).Select(Function(x) x.PricelistType).FirstOrDefault()
                        Dim strPartNumber As String = flxSellingCopy.Item(intCtr, "Number")
                        Dim lstLinkPricelists As New List(Of ClPricelistDetails)
                        ' The edited price base is the root of the link chain and the key under
                        ' which the new price is seeded further down.
                        Dim firstPriceBaselistUid As Guid = Guid.Parse(strPriceBasedID)
                        Dim lstLinkPricelistUid As New List(Of Guid)
                        lstLinkPricelistUid.Add(firstPriceBaselistUid)
                        If lstLinkPricelistUid.Count > 0 Then
                            ' Breadth-first walk. Each round collects the entries whose link id is
                            ' in the current set, then replaces the set with those entries' own
                            ' price base ids. For example, if B and C link to edited base A and D
                            ' links to B: round one adds B and C, round two adds D, and round
                            ' three finds nothing and stops. The resulting order is B, C, D, so a
                            ' parent is always listed before the entries that link to it.
                            While lstPriceListDetails.Any(Function(a) lstLinkPricelistUid.Contains(a.uidLinkPricelisId))
                                Dim lstItems As List(Of ClPricelistDetails) = lstPriceListDetails.Where(Function(x) lstLinkPricelistUid.Contains(x.uidLinkPricelisId)).ToList
                                ' The set is replaced rather than extended, so each round looks
                                ' only one level deeper.
                                lstLinkPricelistUid.Clear()
                                For i As Integer = 0 To lstItems.Count - 1
                                    lstLinkPricelists.Add(lstItems(i))
                                    lstLinkPricelistUid.Add(lstItems(i).PriceBaseId)
                                Next
                            End While
                        End If
                        ' True only when at least one pricelist links, directly or through a
                        ' chain, to the edited price base.
                        If lstLinkPricelists.Count > 0 Then
                            Dim currentSellingPrice As Decimal = decSell
                            Dim newSellingPrice As Decimal = 0
                            Dim previousSellingPrice As Decimal = 0
                            Dim strPriceLevel As String = String.Empty
                            Dim linkPriceBaseId As Guid
                            Dim linkedMarkupPrice As Decimal = 0
                            Dim objTrackingPricelist As New clPricelistTracking
                            ' Maps each price base id to the price computed for it in this pass.
                            ' It is seeded with the edited price so that first-level entries start
                            ' from it.
                            Dim dicComputedPrice As New Dictionary(Of Guid, Decimal)
                            dicComputedPrice(firstPriceBaselistUid) = decSell
                            ' Each linked entry starts from the price computed for the price base
                            ' it links to, so siblings share their parent's price.
                            For i As Integer = 0 To lstLinkPricelists.Count - 1
                                If Not dicComputedPrice.TryGetValue(lstLinkPricelists(i).uidLinkPricelisId, newSellingPrice) Then newSellingPrice = currentSellingPrice
                                previousSellingPrice = lstLinkPricelists(i).SellingPrice
                                strPriceLevel = lstLinkPricelists(i).Pricelist
                                linkPriceBaseId = lstLinkPricelists(i).PriceBaseId
                                ' The tax rate is stored as a percentage; for example, 15 becomes
                                ' 0.15 below.
                                Dim decTaxRate As Decimal = lstLinkPricelists(i).TaxRate
                                If decTaxRate <> 0 Then decTaxRate /= 100
                                Dim decFixedMarkupper As Decimal = 0
                                Dim strSpecificPriceLevel As String = String.Empty
                                ' Only pricelist types 3 and 4 look up a markup. Every other type
                                ' keeps decFixedMarkupper at 0.
                                Select Case lstLinkPricelists(i).PricelistType
                                    Case 3
                                        ' Reads the master row for this linked pricelist and price
                                        ' base. If the master's intType is 2 or 4 and its level
                                        ' type is "Fixed %", the master's own markup and price
                                        ' level are used. Otherwise both come from
                                        ' tblPricelistsLinkCategory for the category of this part.
                                        Dim sqlCmdMarkup As New SqlClient.SqlCommand("SELECT intPricelistMasterId " _
                                                                                     & ",uidPriceBasedID " _
                                                                                     & ",strPricelist " _
                                                                                     & ",intType " _
                                                                                     & ",strPriceLevelType " _
                                                                                     & ",( CASE WHEN( intType = @SqlType2 " _
                                                                                     & "OR intType = @SqlType4) " _
                                                                                     & "AND strPriceLevelType = @SqlPriceLevelType " _
                                                                                     & "THEN decMarkupPrice " _
                                                                                     & "ELSE ( SELECT tblPricelistsLinkCategory.decMarkupPrice " _
                                                                                     & "FROM tblPricelistsLinkCategory " _
                                                                                     & "INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsLinkCategory.intPricelistMasterId " _
                                                                                     & "INNER JOIN tblInv on tblPricelistsLinkCategory.strCategory = tblInv.strCategory " _
                                                                                     & "AND tblInv.strPartNumber = @SqlPartNumber " _
                                                                                     & "AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist " _
                                                                                     & ") " _
                                                                                     & "END ) AS decMarkupPrice " _
                                                                                     & ",( CASE WHEN ( intType = @SqlType2 " _
                                                                                     & "OR intType = @SqlType4 ) " _
                                                                                     & "AND strPriceLevelType = @SqlPriceLevelType " _
                                                                                     & "THEN strPriceLevel " _
                                                                                     & "ELSE ( SELECT tblPricelistsLinkCategory.strPriceLevel " _
                                                                                     & "FROM tblPricelistsLinkCategory " _
                                                                                     & "INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsLinkCategory.intPricelistMasterId " _
                                                                                     & "INNER JOIN tblInv on tblPricelistsLinkCategory.strCategory = tblInv.strCategory " _
                                                                                     & "AND tblInv.strPartNumber = @SqlPartNumber " _
                                                                                     & "AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId " _
                                                                                     & "AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist " _
                                                                                     & ") " _
                                                                                     & "END ) AS strPriceLevel " _
                                                                                     & "FROM tblPricelistsItemsMaster " _
                                                                                     & "WHERE uidPriceBasedID = @SqlPriceBaseId " _
                                                                                     & "AND strPricelist = @SqlPricelist", cn, sqlTrans)
                                        sqlCmdMarkup.Parameters.AddWithValue("@SqlPriceBaseId", linkPriceBaseId)
                                        sqlCmdMarkup.Parameters.AddWithValue("@SqlPricelist", strPriceLevel)
                                        sqlCmdMarkup.Parameters.AddWithValue("@SqlPartNumber", strPartNumber)
                                        sqlCmdMarkup.Parameters.AddWithValue("@SqlPriceLevelType", "Fixed %")
                                        sqlCmdMarkup.Parameters.AddWithValue("@SqlType2", 2)
                                        sqlCmdMarkup.Parameters.AddWithValue("@SqlType4", 4)
                                        Dim dtDetails As New DataTable
                                        Using sqlDet = New SqlClient.SqlDataAdapter(sqlCmdMarkup)
                                            sqlDet.Fill(dtDetails)
                                        End Using
                                        sqlCmdMarkup.Dispose()
                                        ' Only the first result row is used. The markup applies
                                        ' only when both the markup and the price level are
                                        ' non-NULL, and the stored percentage is turned into a
                                        ' fraction; for example, 12.5 becomes 0.125.
                                        If dtDetails.Rows.Count > 0 Then
                                            If Not IsDBNull(dtDetails.Rows(0).Item("decMarkupPrice")) Then
                                                If Not IsDBNull(dtDetails.Rows(0).Item("strPriceLevel")) Then
                                                    decFixedMarkupper = CDec(dtDetails.Rows(0).Item("decMarkupPrice")) / 100
                                                    strSpecificPriceLevel = dtDetails.Rows(0).Item("strPriceLevel")
                                                End If
                                            End If
                                        End If
                                    ' Type 4 differs from type 3 only in the fallback source: a
                                    ' per-part row in tblPricelistsItems instead of a per-category
                                    ' row.
                                    Case 4
                                        Dim sqlCmdMarkup As New SqlClient.SqlCommand("SELECT intPricelistMasterId " _
                                                                                     & ",uidPriceBasedID " _
                                                                                     & ",strPricelist " _
                                                                                     & ",intType " _
                                                                                     & ",strPriceLevelType " _
                                                                                     & ",(CASE WHEN(intType = @SqlType2 OR intType = @SqlType4) " _
                                                                                     & "AND strPriceLevelType = @SqlPriceLevelType " _
                                                                                     & "THEN decMarkupPrice ELSE " _
                                                                                     & "(SELECT tblPricelistsItems.decMarkupPrice " _
                                                                                     & "FROM tblPricelistsItems " _
                                                                                     & "INNER JOIN tblPricelistsItemsMaster ON " _
                                                                                     & "tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsItems.intPricelistMasterId " _
                                                                                     & "AND tblPricelistsItems.strPartNumber = @SqlPartNumber " _
                                                                                     & "AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId " _
                                                                                     & "AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist) " _
                                                                                     & "END) AS decMarkupPrice " _
                                                                                     & ",(CASE WHEN (intType = @SqlType2 OR intType = @SqlType4) " _
                                                                                     & "AND strPriceLevelType = @SqlPriceLevelType " _
                                                                                     & "THEN strPriceLevel ELSE " _
                                                                                     & "(SELECT tblPricelistsItems.strPriceLevel " _
                                                                                     & "FROM tblPricelistsItems " _
                                                                                     & "INNER JOIN tblPricelistsItemsMaster ON " _
                                                                                     & "tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsItems.intPricelistMasterId " _
                                                                                     & "AND tblPricelistsItems.strPartNumber = @SqlPartNumber " _
                                                                                     & "AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId " _
                                                                                     & "AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist) " _
                                                                                     & "END) AS strPriceLevel " _
                                                                                     & "FROM tblPricelistsItemsMaster " _
                                                                                     & "WHERE uidPriceBasedID=@SqlPriceBaseId " _
                                                                                     & "AND strPricelist=@SqlPricelist", cn, sqlTrans)
                                        sqlCmdMarkup.Parameters.AddWithValue("@SqlPriceBaseId", linkPriceBaseId)
                                        sqlCmdMarkup.Parameters.AddWithValue("@SqlPricelist", strPriceLevel)
                                        sqlCmdMarkup.Parameters.AddWithValue("@SqlPartNumber", strPartNumber)
                                        sqlCmdMarkup.Parameters.AddWithValue("@SqlPriceLevelType", "Fixed %")
                                        sqlCmdMarkup.Parameters.AddWithValue("@SqlType2", 2)
                                        sqlCmdMarkup.Parameters.AddWithValue("@SqlType4", 4)
                                        Dim dtDetails As New DataTable
                                        Using sqlDet = New SqlClient.SqlDataAdapter(sqlCmdMarkup)
                                            sqlDet.Fill(dtDetails)
                                        End Using
                                        sqlCmdMarkup.Dispose()
                                        If dtDetails.Rows.Count > 0 Then
                                            If Not IsDBNull(dtDetails.Rows(0).Item("decMarkupPrice")) Then
                                                If Not IsDBNull(dtDetails.Rows(0).Item("strPriceLevel")) Then
                                                    decFixedMarkupper = CDec(dtDetails.Rows(0).Item("decMarkupPrice")) / 100
                                                    strSpecificPriceLevel = dtDetails.Rows(0).Item("strPriceLevel")
                                                End If
                                            End If
                                        End If
                                End Select
                                ' With no markup found (zero, NULL, or a pricelist type other than
                                ' 3 and 4), the entry is neither priced nor tracked, and entries
                                ' linked to it start from its parent's price.
                                If decFixedMarkupper <> 0 Then
                                    ' A blank level or "Increase" raises the price and any other
                                    ' level lowers it. Both scale the parent price by
                                    ' SellFromStock. For example, parent 100, SellFromStock 2 and
                                    ' markup 0.10 give 1.10 × 200 = 220, or 0.90 × 200 = 180 for a
                                    ' decrease.
                                    If String.IsNullOrWhiteSpace(strSpecificPriceLevel) OrElse strSpecificPriceLevel = "Increase" Then
                                        linkedMarkupPrice = (1 + decFixedMarkupper) * (newSellingPrice * lstLinkPricelists(i).SellFromStock)
                                    Else
                                        linkedMarkupPrice = (1 - decFixedMarkupper) * (newSellingPrice * lstLinkPricelists(i).SellFromStock)
                                    End If
                                    ' Tax is added only for tax-inclusive pricelists; for example,
                                    ' 220 at 15% becomes 253.
                                    If lstLinkPricelists(i).IsPriceIncl Then
                                        linkedMarkupPrice = linkedMarkupPrice * (1 + decTaxRate)
                                    End If
                                    ' RoundPrice codes: 0 rounds to whole units, 4 to the nearest
                                    ' 0.50, 1 to the nearest 0.05, 2 to cents and 3 to 4 decimals.
                                    ' Any other code leaves the price unrounded.
                                    Select Case lstLinkPricelists(i).RoundPrice
                                        Case 0
                                            ' Decimal Math.Round uses banker's rounding by
                                            ' default, so 126.5 becomes 126 while 127.5 becomes
                                            ' 128.
                                            linkedMarkupPrice = Math.Round(linkedMarkupPrice, 0)
                                        Case 4
                                            linkedMarkupPrice = Math.Round(linkedMarkupPrice, 2)
                                            ' Rounds to a multiple of 0.50. For example, 126.37 /
                                            ' 0.5 = 252.74, which rounds to 253, and 253 × 0.5 =
                                            ' 126.5.
                                            linkedMarkupPrice = Math.Round(linkedMarkupPrice / 0.5D, 0) * 0.5
                                        Case 1
                                            linkedMarkupPrice = Math.Round(linkedMarkupPrice, 2)
                                            ' Rounds to a multiple of 0.05. For example, 12.34 /
                                            ' 0.05 = 246.8, which rounds to 247, and 247 × 0.05 =
                                            ' 12.35.
                                            linkedMarkupPrice = Math.Round(linkedMarkupPrice / 0.05D, 0) * 0.05
                                        Case 2
                                            linkedMarkupPrice = Math.Round(linkedMarkupPrice, 2)
                                        Case 3
                                            linkedMarkupPrice = Math.Round(linkedMarkupPrice, 4)
                                    End Select
                                    ' An increase is always queued, and a decrease only when the
                                    ' pricelist allows decreases. For example, with a previous
                                    ' price of 200 and a computed 180, nothing is queued if
                                    ' IsOnlySellingPriceIncrease is set. An unchanged price is
                                    ' never queued.
                                    If (linkedMarkupPrice < previousSellingPrice And lstLinkPricelists(i).IsOnlySellingPriceIncrease = False) _
                                        Or linkedMarkupPrice > previousSellingPrice Then
                                        Dim objPLTrack As New clPLTrack
                                        objPLTrack.Pricelist = strPriceLevel
                                        objPLTrack.PriceFrom = previousSellingPrice
                                        objPLTrack.PriceTo = linkedMarkupPrice
                                        objPLTrack.PriceGuid = linkPriceBaseId
                                        objPLTrack.PartNumber = strPartNumber
                                        objTrackingPricelist.Add(objPLTrack)
                                    End If
                                    ' Entries linked to this one build on this computed price even
                                    ' when it was not queued for saving, for example a decrease
                                    ' blocked by IsOnlySellingPriceIncrease.
                                    currentSellingPrice = linkedMarkupPrice
                                End If
                                dicComputedPrice(linkPriceBaseId) = If(decFixedMarkupper <> 0, linkedMarkupPrice, newSellingPrice)
                            Next
                            ' Writes begin only after every linked entry has been computed, so
                            ' each PriceFrom is the price loaded before any linked update in this
                            ' pass.
                            For Each cl As clPLTrack In objTrackingPricelist
                                ' Each queued entry updates just its own pricelist, price base and
                                ' part row.
                                Dim sqlCmdUpdateLinkedPrice As New SqlClient.SqlCommand("UPDATE tblInvPrice" _
                                                                                        & " SET decSelling = @SQdecSelling" _
                                                                                        & " WHERE strPricelist = @SQstrPricelist" _
                                                                                        & " AND uidPriceBasedID=@SqlPriceBaseId" _
                                                                                        & " AND strPartNumber = @SQstrPartNumber", cn, sqlTrans)
                                sqlCmdUpdateLinkedPrice.Parameters.AddWithValue("@SQstrPricelist", cl.Pricelist)
                                sqlCmdUpdateLinkedPrice.Parameters.AddWithValue("@SqlPriceBaseId", Convert.ToString(cl.PriceGuid))
                                sqlCmdUpdateLinkedPrice.Parameters.AddWithValue("@SQstrPartNumber", cl.PartNumber)
                                sqlCmdUpdateLinkedPrice.Parameters.AddWithValue("@SQdecSelling", cl.PriceTo)
                                sqlCmdUpdateLinkedPrice.ExecuteNonQuery()
                                ' Tracking for linked changes goes through the same transaction as
                                ' the price update, so both are kept or both are rolled back.
                                objTrackingPricelist.Save(sqlTrans, cl.PartNumber, "Manual", cl.Pricelist, cl.PriceFrom, cl.PriceTo, cl.PriceGuid, False, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing)
                            Next
                        End If
                    End If
                    ' The flag is cleared after the commit so a later save does not process the row again.
                    lstSavedRows.Add(intCtr)

                End If
            Next
            ' One commit covers every flagged row. A failure on any row undoes all of them,
            ' including rows written earlier in this call.
            sqlTrans.Commit()
            ' Reached only after a successful commit, so after a failure the rows stay flagged and
            ' the next save retries them.
            For Each intRow As Integer In lstSavedRows
                flxSellingCopy.Item(intRow, "Flg") = 0
            Next
            ' The flag and the OK button are reset only on success; after a failure both keep
            ' their previous values.
            blnPLFlag = False
            OK_Button.Enabled = False

            Return True
        Catch ex As Exception
            ' A failing rollback is swallowed so that the original exception is the one shown to
            ' the user.
            Try
                If sqlTrans IsNot Nothing Then
                    sqlTrans.Rollback()
                End If
            Catch
            End Try
            ' The caller receives False after the error is shown; nothing from this call remains
            ' in the database.
            ErrorDialog.Show(ex, Me, False)
            Return False
        Finally
            Try
                ' ConnectionState.Closed is 0, so any other state converts to True and closes the
                ' connection. This happens on success, on failure and on the early exit path
                ' alike.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Function
#End Region
End Class
End Namespace
