' Three refresh routines for an inventory item browser form, each filling one C1FlexGrid for the
' part number typed in txtNumber. Each routine opens the shared connection cn only if it is not
' already open. It runs parameterised SQL Server queries and copies the results into a new
' DataTable whose column headers double as grid column names, then binds that table as the grid's
' DataSource. RefreshActivity carries running on-hand totals from an opening balance through
' monthly movements between dtpFrom and dtpTo. Every routine reports failures through ErrorDialog
' and closes cn in its Finally block, so they can be called in any order.
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the activity grid: one opening-balance row, then one row per calendar month in the
    ''' chosen range. Quantity, value and average cost accumulate from row to row.
    ''' </summary>
    Private Sub RefreshActivity()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Running totals shared by both loops below, so every displayed on-hand figure is
            ' cumulative from the opening balance onward.
            Dim decOnHandQty As Decimal = 0, decOnHandValue As Decimal = 0, decAvrgCost As Decimal = 0

            ' Cost columns exist only when the current user may see item cost. Every later
            ' reference to those column names sits behind the same InvShowItemCost check, because
            ' a lookup of an absent column would fail.
            Dim dt As New DataTable
            dt.Columns.Add("Details")
            dt.Columns.Add("Purchase Quantity")
            If PL_oCurrentUser.InvShowItemCost Then dt.Columns.Add("Purchase Value")
            dt.Columns.Add("Adjust Quantity")
            dt.Columns.Add("Sales Quantity")
            If PL_oCurrentUser.InvShowItemCost Then dt.Columns.Add("Sales Value")
            dt.Columns.Add("On Hand Quantity")
            If PL_oCurrentUser.InvShowItemCost Then
                dt.Columns.Add("On Hand Value")
                dt.Columns.Add("Average Cost")
            End If

            ' DataType is set before any row is added, which DataColumn requires. The formatted
            ' strings assigned later are converted back to Decimal when stored, so the grid holds
            ' numbers rounded to the format's decimals.
            dt.Columns("Purchase Quantity").DataType = GetType(Decimal)
            If PL_oCurrentUser.InvShowItemCost Then dt.Columns("Purchase Value").DataType = GetType(Decimal)
            dt.Columns("Adjust Quantity").DataType = GetType(Decimal)
            dt.Columns("Sales Quantity").DataType = GetType(Decimal)
            If PL_oCurrentUser.InvShowItemCost Then dt.Columns("Sales Value").DataType = GetType(Decimal)
            dt.Columns("On Hand Quantity").DataType = GetType(Decimal)
            If PL_oCurrentUser.InvShowItemCost Then
                dt.Columns("On Hand Value").DataType = GetType(Decimal)
                dt.Columns("Average Cost").DataType = GetType(Decimal)
            End If

            '### Add Opening Balance ###
            Dim cmdOB As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decOpenQty), 0) + " &
            "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty), 0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " &
            "WHERE tblInvTrackingDT.strPartNumber = @strPartNumber AND intModule IN (1, 2, 3, 4, 6) AND tblInvTracking.dteJournalDate < @SQStartDate) AS [OpenQty], " &
            "ISNULL(SUM(decOpenValue), 0) + " &
            "(SELECT ISNULL(SUM(tblInvTrackingDT.decValue), 0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " &
            "WHERE tblInvTrackingDT.strPartNumber = @strPartNumber AND intModule IN (1, 2, 3, 4, 6) AND tblInvTracking.dteJournalDate < @SQStartDate) AS [OpenValue] " &
            "FROM tblInvExt WHERE strPartNumber = @strPartNumber", cn)
            ' The opening quantity is the item's own opening figure in tblInvExt plus every
            ' tracked movement in modules 1, 2, 3, 4 and 6 dated before dtpFrom. Both subqueries
            ' reuse these same two parameters.
            cmdOB.Parameters.AddWithValue("@strPartNumber", txtNumber.Text)
            ' The start date is cut to midnight, so the opening balance covers everything strictly
            ' before the first selected day.
            cmdOB.Parameters.AddWithValue("@SQStartDate", dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"))
            Dim daOB As New SqlClient.SqlDataAdapter(cmdOB)
            Dim dtOB As New DataTable
            daOB.Fill(dtOB)
            daOB.Dispose()

            ' The query aggregates with no GROUP BY, so it returns exactly one row even when
            ' tblInvExt has no entry for the part. This loop therefore always adds a single
            ' opening row.
            For i As Integer = 0 To dtOB.Rows.Count - 1
                decOnHandQty += CDec(dtOB.Rows(i)("OpenQty"))
                decOnHandValue += CDec(dtOB.Rows(i)("OpenValue"))
                ' Average cost is zero unless both totals are positive. For example, a value of
                ' 250 over a quantity of 40 gives 6.25. Both sides of Or are evaluated, which is
                ' harmless here.
                If decOnHandQty <= 0 Or decOnHandValue <= 0 Then
                    decAvrgCost = 0
                Else
                    decAvrgCost = Math.Round(decOnHandValue / decOnHandQty, 2)
                End If
                Dim drOB As DataRow = dt.NewRow
                drOB("Details") = "Opening Balance"
                drOB("On Hand Quantity") = Format(decOnHandQty, "#,##0.0000")
                If PL_oCurrentUser.InvShowItemCost Then
                    drOB("On Hand Value") = Format(decOnHandValue, "#,##0.0000")
                    drOB("Average Cost") = Format(decAvrgCost, "#,##0.00")
                End If
                dt.Rows.Add(drOB)
                ' Marks the row unchanged; the table is only ever used for display.
                dt.AcceptChanges()
            Next

            ' Three UNION ALL branches split movements into purchases (modules 1, 3, 6), sales
            ' (module 2) and adjustments (module 4), each grouped per calendar month. On-hand
            ' takes decQty and decValue as stored for every branch, so any reduction comes only
            ' from the sign held in the data. The outer query merges branches that share a month
            ' and orders by numeric year and month rather than by the text label. Its AverageCost
            ' column is per month only and is not read below.
            Dim SQ As String
            SQ = "SELECT Z.Month, SUM(Z.PurchaseQty) AS PurchaseQty, " &
            "SUM(Z.PurchaseValue) AS PurchaseValue, SUM(Z.AdjustmentQty) AS AdjustmentQty, " &
            "SUM(Z.SalesQty) AS SalesQty, SUM(Z.OnHand) AS OnHand, SUM(Z.OnHandValue) AS OnHandValue, " &
            "ROUND(CASE WHEN SUM(Z.OnHandValue) = 0 OR SUM(Z.OnHand) = 0 THEN 0 ELSE CASE WHEN SUM(Z.OnHandValue) > 0 THEN SUM(Z.OnHandValue) / SUM(Z.OnHand) ELSE 0 END END, 2) AS AverageCost, " &
            "SUM(Z.SalesValue) AS SalesValue FROM " &
            "(SELECT DATEPART(YEAR, tblInvTracking.dteJournalDate) AS [Year], DATEPART(MONTH, tblInvTracking.dteJournalDate) AS [MonthNo], " &
            "CONVERT(nvarchar, DATEPART(YEAR, tblInvTracking.dteJournalDate)) + ' ' + DATENAME(MONTH, tblInvTracking.dteJournalDate) AS [Month], " &
            "SUM(tblInvTrackingDT.decQty) AS [PurchaseQty], SUM(tblInvTrackingDT.decValue) AS [PurchaseValue], " &
            "0 AS [AdjustmentQty], 0 AS [SalesQty], SUM(tblInvTrackingDT.decQty) AS [OnHand], " &
            "SUM(tblInvTrackingDT.decValue) AS [OnHandValue], 0 AS [SalesValue] " &
            "FROM tblInvTrackingDT " &
            "INNER JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " &
            "WHERE tblInvTrackingDT.strPartNumber = @strPartNumber " &
            "AND intModule IN (1,3, 6) AND tblInvTracking.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate " &
            "GROUP BY DATENAME(MONTH, tblInvTracking.dteJournalDate), YEAR(tblInvTracking.dteJournalDate), MONTH(tblInvTracking.dteJournalDate) " &
            "UNION ALL " &
            "SELECT DATEPART(YEAR, tblInvTracking.dteJournalDate) AS [Year], DATEPART(MONTH, tblInvTracking.dteJournalDate) AS [MonthNo], " &
            "CONVERT(nvarchar, DATEPART(YEAR, tblInvTracking.dteJournalDate)) + ' ' + DATENAME(MONTH, tblInvTracking.dteJournalDate) AS [Month], " &
            "0 AS [PurchaseQty], 0 AS [PurchaseValue], 0 AS [AdjustmentQty], " &
            "SUM(tblInvTrackingDT.decQty) AS [SalesQty], SUM(tblInvTrackingDT.decQty) AS [OnHand], SUM(tblInvTrackingDT.decValue) AS [OnHandValue], SUM(tblInvTrackingDT.decValue) AS [SalesValue] " &
            "FROM tblInvTrackingDT " &
            "INNER JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " &
            "WHERE tblInvTrackingDT.strPartNumber = @strPartNumber " &
            "AND intModule = 2 AND tblInvTracking.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate " &
            "GROUP BY DATENAME(MONTH, tblInvTracking.dteJournalDate), YEAR(tblInvTracking.dteJournalDate), MONTH(tblInvTracking.dteJournalDate) " &
            "UNION ALL " &
            "SELECT DATEPART(YEAR, tblInvTracking.dteJournalDate) AS [Year], DATEPART(MONTH, tblInvTracking.dteJournalDate) AS [MonthNo], " &
            "CONVERT(nvarchar, DATEPART(YEAR, tblInvTracking.dteJournalDate)) + ' ' + DATENAME(MONTH, tblInvTracking.dteJournalDate) AS [Month], " &
            "0 AS [Purchase Qty], 0 AS [PurchaseValue], SUM(tblInvTrackingDT.decQty) AS [AdjustmentQty], 0 AS [SalesQty], SUM(tblInvTrackingDT.decQty) AS [OnHand], " &
            "SUM(tblInvTrackingDT.decValue) AS [OnHandValue], 0 AS [SalesValue] FROM tblInvTrackingDT " &
            "INNER JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " &
            "WHERE tblInvTrackingDT.strPartNumber = @strPartNumber " &
            "AND intModule = 4 AND tblInvTracking.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate " &
            "GROUP BY DATENAME(MONTH, tblInvTracking.dteJournalDate), YEAR(tblInvTracking.dteJournalDate), MONTH(tblInvTracking.dteJournalDate)) Z " &
            "GROUP BY Z.Year, Z.MonthNo, Z.Month ORDER BY Z.Year, Z.MonthNo"

            Dim cm As New SqlClient.SqlCommand
            cm.CommandText = SQ
            cm.Connection = cn
            cm.Parameters.AddWithValue("@strPartNumber", txtNumber.Text)
            cm.Parameters.AddWithValue("@SQStartDate", dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"))
            ' The end date is pushed to the last second of the day so BETWEEN includes the whole
            ' of the dtpTo day.
            cm.Parameters.AddWithValue("@SQEndDate", dtpTo.Value.ToString("yyyy-MM-dd 23:59:59"))
            Dim da As New SqlClient.SqlDataAdapter(cm)
            Dim dthistory As New DataTable
            da.Fill(dthistory)
            da.Dispose()

            ' Each month's movement is added to the running totals before the row is written. For
            ' example, an opening of 10 units worth 100 plus a month's 5 units worth 60 shows 15
            ' units, 160 value and an average of 10.67.
            For i As Integer = 0 To dthistory.Rows.Count - 1
                decOnHandQty += CDec(dthistory.Rows(i)("OnHand"))
                decOnHandValue += CDec(dthistory.Rows(i)("OnHandValue"))
                If decOnHandQty <= 0 Or decOnHandValue <= 0 Then
                    decAvrgCost = 0
                Else
                    decAvrgCost = Math.Round(decOnHandValue / decOnHandQty, 2)
                End If
                Dim drYear As DataRow = dt.NewRow
                ' The label is the year, a space and the month name from DATENAME, whose language
                ' follows the SQL session.
                drYear("Details") = dthistory.Rows(i)("Month").ToString
                drYear("Purchase Quantity") = Format(CDec(dthistory.Rows(i)("PurchaseQty")), "#,##0.0000")
                If PL_oCurrentUser.InvShowItemCost Then
                    drYear("Purchase Value") = Format(CDec(dthistory.Rows(i)("PurchaseValue")), "#,##0.00")
                End If
                drYear("Adjust Quantity") = Format(CDec(dthistory.Rows(i)("AdjustmentQty")), "#,##0.0000")
                drYear("Sales Quantity") = Format(CDec(dthistory.Rows(i)("SalesQty")), "#,##0.0000")
                If PL_oCurrentUser.InvShowItemCost Then
                    drYear("Sales Value") = Format(CDec(dthistory.Rows(i)("SalesValue")), "#,##0.00")
                End If
                ' The on-hand cells show the cumulative totals from the local variables, not the
                ' month's own OnHand column.
                drYear("On Hand Quantity") = Format(decOnHandQty, "#,##0.0000")
                If PL_oCurrentUser.InvShowItemCost Then
                    drYear("On Hand Value") = Format(decOnHandValue, "#,##0.00")
                    drYear("Average Cost") = Format(decAvrgCost, "#,##0.00")
                End If
                dt.Rows.Add(drYear)
                dt.AcceptChanges()
            Next

            ' Binding creates grid columns named after the DataTable columns, which is what makes
            ' the Cols lookups by header text below work.
            fgActivity.DataSource = dt
            fgActivity.Cols("Purchase Quantity").TextAlignFixed = TextAlignEnum.RightCenter
            fgActivity.Cols("Purchase Quantity").TextAlign = TextAlignEnum.RightCenter
            fgActivity.Cols("Adjust Quantity").TextAlignFixed = TextAlignEnum.RightCenter
            fgActivity.Cols("Adjust Quantity").TextAlign = TextAlignEnum.RightCenter
            fgActivity.Cols("Sales Quantity").TextAlignFixed = TextAlignEnum.RightCenter
            fgActivity.Cols("Sales Quantity").TextAlign = TextAlignEnum.RightCenter
            fgActivity.Cols("On Hand Quantity").TextAlignFixed = TextAlignEnum.RightCenter
            fgActivity.Cols("On Hand Quantity").TextAlign = TextAlignEnum.RightCenter
            ' Guarded by the same flag as the column creation, since these columns are absent
            ' otherwise.
            If PL_oCurrentUser.InvShowItemCost Then
                fgActivity.Cols("Purchase Value").TextAlignFixed = TextAlignEnum.RightCenter
                fgActivity.Cols("Purchase Value").TextAlign = TextAlignEnum.RightCenter
                fgActivity.Cols("Sales Value").TextAlignFixed = TextAlignEnum.RightCenter
                fgActivity.Cols("Sales Value").TextAlign = TextAlignEnum.RightCenter
                fgActivity.Cols("On Hand Value").TextAlignFixed = TextAlignEnum.RightCenter
                fgActivity.Cols("On Hand Value").TextAlign = TextAlignEnum.RightCenter
                fgActivity.Cols("Average Cost").TextAlignFixed = TextAlignEnum.RightCenter
                fgActivity.Cols("Average Cost").TextAlign = TextAlignEnum.RightCenter
            End If

            fgActivity.Cols("Details").Width = 150
            ' Sets every column from index 1 to the last to the same width.
            For i As Integer = 1 To fgActivity.Cols.Count - 1
                fgActivity.Cols(i).Width = 105
            Next

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' State is read as a number, and ConnectionState.Closed is zero, so any other
                ' state closes the connection. The empty Catch keeps a close failure from escaping
                ' the Finally block.
                If cn.State Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Lists the customers linked to the part, with each customer's own item code and description
    ''' for it.
    ''' </summary>
    Private Sub RefreshCustomers()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim SQString As New String("SELECT tblCustomers.strCustName ,tblCustomers.strCustDesc ,strItemCode ,strItemDesc ,lngID FROM tblInvCustomer " &
                                        "INNER JOIN tblCustomers ON tblInvCustomer.strCustName = tblCustomers.strCustName " &
                                        "WHERE strPartNumber = @SQPartNumber ORDER BY tblInvCustomer.strCustName")
            Dim cm As New SqlClient.SqlCommand
            cm.CommandText = SQString
            cm.Connection = cn
            ' This routine trims the part number, while RefreshActivity passes the text untrimmed.
            cm.Parameters.AddWithValue("@SQPartNumber", txtNumber.Text.Trim)
            Dim da As New SqlClient.SqlDataAdapter(cm)
            Dim dtList As New DataTable
            da.Fill(dtList)
            da.Dispose()

            Dim dt As New DataTable
            dt.Columns.Add("Number")
            ' Headers are built from PL_NameCustomer. Each row below must use the identical
            ' expression or the column lookup will fail.
            dt.Columns.Add(PL_NameCustomer & "s Name")
            dt.Columns.Add(PL_NameCustomer & " Item Code")
            dt.Columns.Add(PL_NameCustomer & " Item Description")

            ' Copies the query result column by column. ToString turns NULL fields into empty text
            ' instead of failing.
            For i As Integer = 0 To dtList.Rows.Count - 1
                Dim dr As DataRow = dt.NewRow
                dr("Number") = dtList.Rows(i)("strCustName").ToString
                dr(PL_NameCustomer & "s Name") = dtList.Rows(i)("strCustDesc").ToString
                dr(PL_NameCustomer & " Item Code") = dtList.Rows(i)("strItemCode").ToString
                dr(PL_NameCustomer & " Item Description") = dtList.Rows(i)("strItemDesc").ToString
                dt.Rows.Add(dr)
                dt.AcceptChanges()
            Next

            fgCustomers.DataSource = dt
            ' AutoSizeCols runs first, so the fixed widths set afterwards on indexes 0 to 2
            ' override it, while index 3 keeps its auto size.
            fgCustomers.AutoSizeCols()
            ' Indexes 0 to 3 are made read-only.
            fgCustomers.Cols(0).AllowEditing = False
            fgCustomers.Cols(1).AllowEditing = False
            fgCustomers.Cols(2).AllowEditing = False
            fgCustomers.Cols(3).AllowEditing = False
            fgCustomers.Cols(0).Width = 150
            fgCustomers.Cols(1).Width = 150
            fgCustomers.Cols(2).Width = 150

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Lists the vendors linked to the part with their prices, discount and landed-cost factor. It
    ''' also computes an estimated landed cost for each vendor.
    ''' </summary>
    Private Sub RefreshVendors()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim SQString As New String("SELECT tblVendors.strVendName, tblVendors.strVendDesc, strItemCode, strItemDesc, intWarrantyDays, decPrice, decLocalPrice, decDiscPerc, " &
                                        "decLandedCostFactor, bitPreferred, lngID FROM tblInvVend INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName " &
                                        "WHERE strPartNumber = @SQPartNumber ORDER BY tblInvVend.strVendName")
            Dim cm As New SqlClient.SqlCommand
            cm.CommandText = SQString
            cm.Connection = cn
            cm.Parameters.AddWithValue("@SQPartNumber", txtNumber.Text.Trim)
            Dim da As New SqlClient.SqlDataAdapter(cm)
            Dim dtList As New DataTable
            da.Fill(dtList)
            da.Dispose()

            Dim dt As New DataTable
            dt.Columns.Add("Number")
            ' Headers are built from PL_NameVendors. The same expressions are repeated for each
            ' row and in the alignment lookups further down.
            dt.Columns.Add(PL_NameVendors & "s Name")
            dt.Columns.Add(PL_NameVendors & " Item Code")
            dt.Columns.Add(PL_NameVendors & " Item Description")
            dt.Columns.Add("Warranty Days")
            dt.Columns.Add(PL_NameVendors & " Price")
            dt.Columns.Add("Local Price")
            dt.Columns.Add("Disc %")
            dt.Columns.Add("Landed Cost Factor %")
            dt.Columns.Add("Estimated Landed Cost")
            dt.Columns.Add("Preferred")
            ' A Boolean column lets the grid show Preferred as a check box instead of text.
            dt.Columns("Preferred").DataType = GetType(Boolean)

            For i As Integer = 0 To dtList.Rows.Count - 1
                Dim dr As DataRow = dt.NewRow
                dr("Number") = dtList.Rows(i)("strVendName").ToString
                dr(PL_NameVendors & "s Name") = dtList.Rows(i)("strVendDesc").ToString
                dr(PL_NameVendors & " Item Code") = dtList.Rows(i)("strItemCode").ToString
                dr(PL_NameVendors & " Item Description") = dtList.Rows(i)("strItemDesc").ToString
                ' CInt and CDec throw on a NULL database value, so a missing warranty, price,
                ' discount or factor ends the refresh in the error dialog.
                dr("Warranty Days") = CInt(dtList.Rows(i)("intWarrantyDays"))
                dr(PL_NameVendors & " Price") = Format(CDec(dtList.Rows(i)("decPrice")), "#,##0.00")
                dr("Local Price") = Format(CDec(dtList.Rows(i)("decLocalPrice")), "#,##0.00")
                dr("Disc %") = Format(CDec(dtList.Rows(i)("decDiscPerc")), "###0.00")
                dr("Landed Cost Factor %") = Format(CDec(dtList.Rows(i)("decLandedCostFactor")), "###0.00")
                ' Estimated landed cost is the local price raised by the landed-cost factor
                ' percent and then reduced by the discount percent. For example, a price of 200
                ' with a factor of 15 and a discount of 10 gives 200 × 1.15 × 0.90 = 207.00.
                Dim dec As Decimal = ((CDec(dtList.Rows(i)("decLocalPrice")) * ((CDec(dtList.Rows(i)("decLandedCostFactor")) + 100) / 100)) * ((100 - CDec(dtList.Rows(i)("decDiscPerc"))) / 100))
                dr("Estimated Landed Cost") = Format(dec, "#,##0.00")
                dr("Preferred") = CBool(dtList.Rows(i)("bitPreferred"))
                dt.Rows.Add(dr)
                dt.AcceptChanges()
            Next

            fgVendors.DataSource = dt
            ' Alignment is looked up by header text, so these names must match those used when
            ' building the table.
            fgVendors.Cols("Warranty Days").TextAlignFixed = TextAlignEnum.RightCenter
            fgVendors.Cols("Warranty Days").TextAlign = TextAlignEnum.RightCenter
            fgVendors.Cols(PL_NameVendors & " Price").TextAlignFixed = TextAlignEnum.RightCenter
            fgVendors.Cols(PL_NameVendors & " Price").TextAlign = TextAlignEnum.RightCenter
            fgVendors.Cols("Local Price").TextAlignFixed = TextAlignEnum.RightCenter
            fgVendors.Cols("Local Price").TextAlign = TextAlignEnum.RightCenter
            fgVendors.Cols("Disc %").TextAlignFixed = TextAlignEnum.RightCenter
            fgVendors.Cols("Disc %").TextAlign = TextAlignEnum.RightCenter
            fgVendors.Cols("Landed Cost Factor %").TextAlignFixed = TextAlignEnum.RightCenter
            fgVendors.Cols("Landed Cost Factor %").TextAlign = TextAlignEnum.RightCenter
            fgVendors.Cols("Estimated Landed Cost").TextAlignFixed = TextAlignEnum.RightCenter
            fgVendors.Cols("Estimated Landed Cost").TextAlign = TextAlignEnum.RightCenter
            ' Runs after alignment so each column fits its widest header or formatted value.
            fgVendors.AutoSizeCols()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Same close logic as the other refresh routines: any non-closed state closes cn,
                ' and close errors are ignored.
                If cn.State Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

End Class
End Namespace
