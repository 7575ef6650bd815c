' Loads the item browser's tabs for the part number in txtNumber: stock by location and bin,
' prices by price list and period, sales orders, quotes, purchases, stock movements, profit by
' customer, targets, bill of materials, upsell items and a monthly sales chart. Most loaders query
' through ItemTable. It binds the part, the filter period and the customer and vendor filters
' (plus any extra parameters) on the shared connection cn, opening it only if it was closed and
' closing only what it opened. Each loader copies the rows into a table with display columns,
' binds it, and right-aligns the amounts through FormatAmounts, whose column names must match the
' ones the loader created. The Pricing tab first fills lstPricelist through LoadQueryEdit, then
' groups it in RefreshPricelists, with PricelistPeriod giving the period text shared by the grid
' and its editor.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a query on the shared connection with the item in txtNumber as @SQPartNumber, the
    ''' filter dates as @SQDateFrom/@SQDateTo and the customer and vendor filters as
    ''' @SQCustName/@SQVendName (and any further parameters given), and returns its rows.
    ''' </summary>
    Private Function ItemTable(ByVal strSql As String, ByVal ParamArray extra() As SqlParameter) As DataTable
        ' The table is returned even when empty; the callers read Rows.Count or bind it as it is.
        Dim dt As New DataTable
        ' Records whether this call opens cn, so a connection a caller already holds open stays
        ' open.
        Dim blnOpened As Boolean = cn.State <> ConnectionState.Open
        Try
            If blnOpened Then cn.Open()
            Dim cmd As New SqlCommand(strSql, cn)
            cmd.Parameters.AddWithValue("@SQPartNumber", txtNumber.Text.Trim)
            cmd.Parameters.AddWithValue("@SQDateFrom", dtpFrom.Value.Date)
            ' Moves the end of the period to 23:59:59 on the end date, so BETWEEN includes entries
            ' made during that day.
            cmd.Parameters.AddWithValue("@SQDateTo", dtpTo.Value.Date.AddDays(1).AddSeconds(-1))
            ' The customer and vendor values are bound every time, but they filter only the
            ' queries that append a condition naming them.
            cmd.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text.Trim)
            cmd.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text.Trim)
            ' Extra parameters, such as @SQTrendFrom from RefreshTrends, are added after the five
            ' fixed ones; their names must differ from those. An empty array adds nothing.
            cmd.Parameters.AddRange(extra)
            Using da As New SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        Finally
            ' Runs even when the query throws, so a connection opened here is closed before the
            ' exception reaches the caller.
            If blnOpened AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        Return dt
    End Function

    ''' <summary>Right-aligns the named columns of a grid with the amount format.</summary>
    Private Shared Sub FormatAmounts(ByVal fg As C1FlexGrid, ByVal ParamArray strCols() As String)
        For Each strCol As String In strCols
            ' Names the grid doesn't have are skipped, so callers can pass cost columns that the
            ' user's permission left out.
            If fg.Cols.Contains(strCol) Then
                fg.Cols(strCol).Format = "#,##0.00"
                fg.Cols(strCol).TextAlign = TextAlignEnum.RightCenter
                fg.Cols(strCol).TextAlignFixed = TextAlignEnum.RightCenter
            End If
        Next
    End Sub

    ''' <summary>
    ''' The item's prices by price list and dated period (tblInvPrice over tblPriceListsByDate) into
    ''' lstPricelist, which the Pricing tab's period editor and its AfterEdit read.
    ''' </summary>
    Private Sub LoadQueryEdit(ByVal strWasPartNumber As String)
        ' Emptied first, so periods of the previously shown item never mix with this one's.
        lstPricelist.Clear()
        Dim blnOpened As Boolean = cn.State <> ConnectionState.Open
        Try
            If blnOpened Then cn.Open()
            ' Only prices that have a dated period are returned, because of the inner join. Rows
            ' are sorted by price list and then start date, and RefreshPricelists relies on that
            ' order when it takes a group's last entry as its latest period.
            Dim cmd As New SqlCommand("SELECT tblInvPrice.strPricelist, tblInvPrice.decSelling, tblPriceListsByDate.dteStartDate, tblPriceListsByDate.dteFinishDate, tblPriceListsByDate.uidPriceBasedID, tblInvPrice.decEstLocalCost, tblInvPrice.decEstImportCost FROM tblInvPrice INNER JOIN tblPriceListsByDate ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID WHERE tblInvPrice.strPartNumber = @SQPart ORDER BY tblInvPrice.strPricelist, tblPriceListsByDate.dteStartDate", cn)
            cmd.Parameters.AddWithValue("@SQPart", strWasPartNumber)
            ' No Catch here: a failure passes up to RefreshPricelists, which reports it; Finally
            ' still closes the connection.
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    Dim objprice As New PriceListInfo
                    objprice.strPartNumber = strWasPartNumber
                    objprice.strPricelist = Convert.ToString(rdr.Item(0))
                    ' The dates are kept as text in the current culture's format and read back
                    ' with CDate and Convert.ToDateTime in the same culture.
                    objprice.strStartDate = Convert.ToString(Convert.ToDateTime(rdr.Item(2)).Date)
                    objprice.strEndDate = Convert.ToString(Convert.ToDateTime(rdr.Item(3)).Date)
                    objprice.strGuid = Convert.ToString(rdr.Item(4))
                    ' Amounts are kept as two-decimal text: 12.5 is stored as "12.50".
                    objprice.decSelling = String.Format("{0:0.00}", rdr.Item(1))
                    objprice.decEstLocalCost = String.Format("{0:0.00}", rdr.Item(5))
                    objprice.decEstImportCost = String.Format("{0:0.00}", rdr.Item(6))
                    lstPricelist.Add(objprice)
                End While
            End Using
        Finally
            If blnOpened AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The item at each location (tblInvExt) with its bins (tblInvExtBin) as a child table of
    ''' dsBinLocation: on hand, allocated, available, on order, value (for users who may see item
    ''' cost) and the minimum and maximum levels.
    ''' </summary>
    Private Sub RefreshLocations()
        Try
            Dim blnCost As Boolean = PL_oCurrentUser.InvShowItemCost
            ' The left join keeps stock rows whose location has no tblInvLoc record, with a blank
            ' description.
            Dim dtLoc As DataTable = ItemTable("SELECT E.strLocName, ISNULL(L.strDesc, ''), E.decOnHand, E.decAlloc, E.decAvail, E.decOnOrder, E.decValue, E.decMinimumLevel, E.decMaxLevel " &
                                               "FROM tblInvExt E LEFT JOIN tblInvLoc L ON E.strLocName = L.strLocName WHERE E.strPartNumber = @SQPartNumber ORDER BY E.strLocName")
            Dim dtBin As DataTable = ItemTable("SELECT E.strLocName, ISNULL(B.strBinCode, ''), ISNULL(B.strDescription, ''), E.decOnHand, E.decAlloc, E.decAvail, E.decMaximumQty " &
                                               "FROM tblInvExtBin E LEFT JOIN tblInvLocBin B ON E.lngBinId = B.lngId WHERE E.strPartNumber = @SQPartNumber ORDER BY E.strLocName, B.strBinCode")
            ' A new DataSet replaces dsBinLocation on every refresh.
            dsBinLocation = New DataSet
            Dim tbLoc As DataTable = dsBinLocation.Tables.Add("Locations")
            tbLoc.Columns.Add("Location")
            tbLoc.Columns.Add("Description")
            For Each strCol As String In {"On Hand", "Allocated", "Available", "On Order"}
                tbLoc.Columns.Add(strCol, GetType(Decimal))
            Next
            If blnCost Then tbLoc.Columns.Add("Value", GetType(Decimal))
            tbLoc.Columns.Add("Minimum", GetType(Decimal))
            tbLoc.Columns.Add("Maximum", GetType(Decimal))
            For Each row As DataRow In dtLoc.Rows
                Dim r As DataRow = tbLoc.NewRow
                ' The first six values are copied by position. Minimum and maximum are set by name
                ' because their column index shifts by one depending on whether the Value column
                ' exists.
                r(0) = row(0) : r(1) = row(1) : r(2) = row(2) : r(3) = row(3) : r(4) = row(4) : r(5) = row(5)
                If blnCost Then r("Value") = row(6)
                r("Minimum") = row(7)
                r("Maximum") = row(8)
                tbLoc.Rows.Add(r)
            Next
            Dim tbBin As DataTable = dsBinLocation.Tables.Add("Bins")
            tbBin.Columns.Add("Location")
            tbBin.Columns.Add("Bin")
            tbBin.Columns.Add("Description")
            For Each strCol As String In {"On Hand", "Allocated", "Available", "Maximum"}
                tbBin.Columns.Add(strCol, GetType(Decimal))
            Next
            For Each row As DataRow In dtBin.Rows
                ' The seven bin query columns are in the order of the seven bin table columns,
                ' decMaximumQty ending up in Maximum.
                tbBin.Rows.Add(row.ItemArray)
            Next
            ' Bins become child rows of the location with the same name. The final False means no
            ' constraints are created, so a bin whose location has no row in Locations doesn't
            ' make the relation fail.
            dsBinLocation.Relations.Add("Bins", tbLoc.Columns("Location"), tbBin.Columns("Location"), False)
            fgLocations.SetDataBinding(dsBinLocation, "Locations")
            ' "Value" is skipped by FormatAmounts when the user may not see cost.
            FormatAmounts(fgLocations, "On Hand", "Allocated", "Available", "On Order", "Value", "Minimum", "Maximum")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' One row a price list: the list (column 0), the period whose price shows (column 1, the
    ''' period holding the session date, else the latest; its editor lists the list's periods from
    ''' lstPricelist) and the selling price (column 2).
    ''' </summary>
    Private Sub RefreshPricelists()
        Try
            ' Reloads lstPricelist first, so both the rows and the period editor use the current
            ' item's periods.
            LoadQueryEdit(txtNumber.Text.Trim)
            ' Unbinding first lets the column and row counts below be set by hand.
            fgPricelists.DataSource = Nothing
            fgPricelists.Cols.Count = 3
            fgPricelists.Cols.Fixed = 0
            fgPricelists.Rows.Count = 1
            fgPricelists(0, 0) = "Price List"
            fgPricelists(0, 1) = "Period"
            fgPricelists(0, 2) = "Selling Price"
            ' Only the period column is editable; the list and price follow from it.
            fgPricelists.Cols(0).AllowEditing = False
            fgPricelists.Cols(2).AllowEditing = False
            fgPricelists.Cols(2).Format = "#,##0.00"
            fgPricelists.Cols(2).TextAlign = TextAlignEnum.RightCenter
            Dim lstPeriods As New List(Of String)
            ' Groups keep the query's order, so within a list the periods run by start date.
            For Each grp In lstPricelist.GroupBy(Function(o) o.strPricelist)
                ' The shown period is the first one whose start and end include the session date,
                ' both ends counted. For example, with periods January–June and July–December and
                ' a session date in August, the second is shown; with no period covering the date,
                ' the latest start (grp.Last) is shown.
                Dim oShown As PriceListInfo = grp.FirstOrDefault(Function(o) CDate(o.strStartDate) <= mSysVariables.dteSessionDate.Date AndAlso CDate(o.strEndDate) >= mSysVariables.dteSessionDate.Date)
                If oShown Is Nothing Then oShown = grp.Last
                Dim r As Row = fgPricelists.Rows.Add()
                r(0) = grp.Key
                r(1) = PricelistPeriod(oShown)
                ' Turns the stored two-decimal text back into a number for the formatted price
                ' column.
                r(2) = CDec(oShown.decSelling)
                For Each o As PriceListInfo In grp
                    ' Collects every distinct period text across all price lists for the column's
                    ' combo list.
                    If Not lstPeriods.Contains(PricelistPeriod(o)) Then lstPeriods.Add(PricelistPeriod(o))
                Next
            Next
            ' A combo list makes the period cell's editor a ComboBox, which SetupEditor refills
            ' with the row's own periods.
            fgPricelists.Cols(1).ComboList = String.Join("|", lstPeriods)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>A period as the Pricing tab's editor shows it and its AfterEdit splits it.</summary>
    Private Shared Function PricelistPeriod(ByVal o As PriceListInfo) As String
        ' Start and end are joined by " - " in the dd-MMM-yy form; month abbreviations follow the
        ' current culture.
        Return Convert.ToDateTime(o.strStartDate).ToString("dd-MMM-yy") & " - " & Convert.ToDateTime(o.strEndDate).ToString("dd-MMM-yy")
    End Function

    ''' <summary>
    ''' The item's sales order lines (tblOrderDoc type 1): the open ones, or with the second
    ''' selection every order; for the selected customer when one is chosen.
    ''' </summary>
    Private Sub RefreshSalesOrderInfo()
        Try
            ' Shipped quantity is derived as ordered minus remaining: 10 ordered with 4 remaining
            ' gives 6. The 15 columns are in the order of the grid columns built below.
            Dim strSql As String = "SELECT T1.strOrdDocID, T1.dteJournalDate, T1.dteRequired, T1.strCustName, ISNULL(C.strCustDesc, ''), T1.strReference, T1.strSalesName, T1.strStatusTypeCode, T2.strLocation, T2.strUnit, " &
                                   "T2.decQty, T2.decQtyRemaining, T2.decQty - T2.decQtyRemaining, T2.decPriceEaExc, T2.decLineTotInc " &
                                   "FROM tblOrderDoc T1 INNER JOIN tblOrderDocDT T2 ON T1.strOrdDocID = T2.strOrdDocID LEFT JOIN tblCustomers C ON T1.strCustName = C.strCustName " &
                                   "WHERE T2.strPartNumber = @SQPartNumber AND T1.intDocType = 1"
            ' Index 0, or no selection at all, lists only orders with bitCleared = 0; a higher
            ' index lists every order. No date filter applies here.
            If cboShowOrders.SelectedIndex < 1 Then strSql &= " AND T1.bitCleared = 0"
            ' The customer condition is added whenever the box holds any text; the bound value is
            ' the trimmed text.
            If txtCustNumber.Text.Length > 0 Then strSql &= " AND T1.strCustName = @SQCustName"
            Dim dt As DataTable = ItemTable(strSql & " ORDER BY T1.dteJournalDate, T1.strOrdDocID")
            Dim dtGrid As New DataTable
            dtGrid.Columns.Add("Document")
            dtGrid.Columns.Add("Date", GetType(Date))
            dtGrid.Columns.Add("Required Date", GetType(Date))
            dtGrid.Columns.Add(PL_NameCustomer & " Number")
            dtGrid.Columns.Add(PL_NameCustomer & " Name")
            dtGrid.Columns.Add("Reference")
            dtGrid.Columns.Add("Sales Person")
            dtGrid.Columns.Add("Status")
            dtGrid.Columns.Add("Location")
            dtGrid.Columns.Add("Unit")
            For Each strCol As String In {"Order Qty", "Remaining Qty", "Shipped Qty", "Unit Price", "Total Incl Vat"}
                dtGrid.Columns.Add(strCol, GetType(Decimal))
            Next
            For Each row As DataRow In dt.Rows
                ' Query columns and grid columns match by position.
                dtGrid.Rows.Add(row.ItemArray)
            Next
            fgcSalesOrders.Grid.DataSource = dtGrid
            FormatAmounts(fgcSalesOrders.Grid, "Order Qty", "Remaining Qty", "Shipped Qty", "Unit Price", "Total Incl Vat")
            ' Totals are refreshed after binding and formatting.
            RefreshSalesOrdersTotal()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The item's quote lines (tblOrderDoc type 2) dated in the filter's period, for the selected
    ''' customer when one is chosen.
    ''' </summary>
    Private Sub RefreshSalesQuoteInfo()
        Try
            ' The 13 columns are in the order of the grid columns built below; unlike sales
            ' orders, quotes are limited to the filter period.
            Dim strSql As String = "SELECT T1.strOrdDocID, T1.dteJournalDate, T1.strCustName, ISNULL(C.strCustDesc, ''), T1.strReference, T1.strSalesName, T1.strStatusTypeCode, T2.strLocation, T2.strUnit, " &
                                   "T2.decQty, T2.decPriceEaExc, T2.decLineTotExc, T2.decLineTotInc " &
                                   "FROM tblOrderDoc T1 INNER JOIN tblOrderDocDT T2 ON T1.strOrdDocID = T2.strOrdDocID LEFT JOIN tblCustomers C ON T1.strCustName = C.strCustName " &
                                   "WHERE T2.strPartNumber = @SQPartNumber AND T1.intDocType = 2 AND T1.dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo"
            If txtCustNumber.Text.Length > 0 Then strSql &= " AND T1.strCustName = @SQCustName"
            Dim dt As DataTable = ItemTable(strSql & " ORDER BY T1.dteJournalDate, T1.strOrdDocID")
            Dim dtGrid As New DataTable
            dtGrid.Columns.Add("Document")
            dtGrid.Columns.Add("Date", GetType(Date))
            dtGrid.Columns.Add(PL_NameCustomer & " Number")
            dtGrid.Columns.Add(PL_NameCustomer & " Name")
            dtGrid.Columns.Add("Reference")
            dtGrid.Columns.Add("Sales Person")
            dtGrid.Columns.Add("Status")
            dtGrid.Columns.Add("Location")
            dtGrid.Columns.Add("Unit")
            For Each strCol As String In {"Qty", "Unit Price", "Total Excl Vat", "Total Incl Vat"}
                dtGrid.Columns.Add(strCol, GetType(Decimal))
            Next
            For Each row As DataRow In dt.Rows
                ' Rows copy by position into the matching columns.
                dtGrid.Rows.Add(row.ItemArray)
            Next
            fgcQuotes.Grid.DataSource = dtGrid
            FormatAmounts(fgcQuotes.Grid, "Qty", "Unit Price", "Total Excl Vat", "Total Incl Vat")
            ' Totals are refreshed after binding and formatting.
            RefreshQuotesTotal()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The item's purchase invoice lines dated in the filter's period, for the selected vendor
    ''' when one is chosen; prices, discount, tax and totals for users who may see item cost.
    ''' </summary>
    Private Sub RefreshPurchaseInfo()
        Try
            Dim blnCost As Boolean = PL_oCurrentUser.InvShowItemCost
            ' The discounted unit price is the line total before tax divided by the quantity
            ' bought: 90 over 3 gives 30. A zero quantity gives 0 instead of a division error.
            Dim strSql As String = "SELECT T1.strInvPDocID, T1.dteJournalDate, T1.strVendName, ISNULL(V.strVendDesc, ''), T1.strVendInvNo, T1.strReference, T2.strLocation, T2.decBuyQty, " &
                                   "T2.decPriceEaExc, T2.decLineDiscAmt, CASE WHEN T2.decBuyQty = 0 THEN 0 ELSE T2.decLineTotExc / T2.decBuyQty END, T2.decLineTaxAmt, T2.decLineTotExc, T2.decTotIncTax " &
                                   "FROM tblInvoiceDocP T1 INNER JOIN tblInvoiceDocPDT T2 ON T1.strInvPDocID = T2.strInvPDocID LEFT JOIN tblVendors V ON T1.strVendName = V.strVendName " &
                                   "WHERE T2.strPartNumber = @SQPartNumber AND T1.dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo"
            ' The vendor condition is added only when a vendor is entered.
            If txtVendNumber.Text.Length > 0 Then strSql &= " AND T1.strVendName = @SQVendName"
            Dim dt As DataTable = ItemTable(strSql & " ORDER BY T1.dteJournalDate, T1.strInvPDocID")
            Dim dtGrid As New DataTable
            dtGrid.Columns.Add("Document")
            dtGrid.Columns.Add("Date", GetType(Date))
            dtGrid.Columns.Add(PL_NameVendors & " Number")
            dtGrid.Columns.Add(PL_NameVendors & " Name")
            dtGrid.Columns.Add(PL_NameVendors & " Invoice")
            dtGrid.Columns.Add("Reference")
            dtGrid.Columns.Add("Location")
            dtGrid.Columns.Add("Qty", GetType(Decimal))
            Dim strCosts() As String = {"Unit Price", "Line Discount Amt", "Unit Price (Discount)", "Tax Amount", "Line Total Exc", "Line Total Inc"}
            ' The six cost columns exist only for users who may see item cost.
            If blnCost Then
                For Each strCol As String In strCosts
                    dtGrid.Columns.Add(strCol, GetType(Decimal))
                Next
            End If
            For Each row As DataRow In dt.Rows
                ' Takes as many values as the grid has columns. Without cost that is the first
                ' eight (document through quantity), dropping the price and tax fields; with cost
                ' it is all 14.
                dtGrid.Rows.Add(row.ItemArray.Take(dtGrid.Columns.Count).ToArray())
            Next
            fgcPurchases.Grid.DataSource = dtGrid
            ' Cost columns missing for this user are skipped inside FormatAmounts.
            FormatAmounts(fgcPurchases.Grid, {"Qty"}.Concat(strCosts).ToArray())
            RefreshPurchaseTotal()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The item's stock movements in the filter's period as its postings wrote them
    ''' (tblInvTracking/DT): the document (a stock count's adjustment document for a count), what
    ''' moved it (the tracking module), the location and the quantity and value in and out.
    ''' </summary>
    Private Sub RefreshTransactionInfo()
        Try
            ' The document column is the stock count's adjustment document when the source is
            ' 'Stock Count' and one is linked to the tracking entry; otherwise, through ISNULL, it
            ' is the strSource text. Rows are ordered by date, entry and line.
            Dim dt As DataTable = ItemTable("SELECT T1.dteJournalDate, ISNULL((SELECT TOP 1 A.strAdjDocID FROM tblInvAdjDoc A WHERE A.lngInvTrackID = T1.lngInvTrackID AND T1.strSource = 'Stock Count'), T1.strSource), T1.intModule, T2.strLocName, T1.strComment, " &
                                            "T2.decQtyIn, T2.decQtyOut, T2.decValueIn, T2.decValueOut FROM tblInvTracking T1 INNER JOIN tblInvTrackingDT T2 ON T1.lngInvTrackID = T2.lngInvTrackID " &
                                            "WHERE T2.strPartNumber = @SQPartNumber AND T1.dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo ORDER BY T1.dteJournalDate, T1.lngInvTrackID, T2.intLineNo")
            Dim dtGrid As New DataTable
            dtGrid.Columns.Add("Date", GetType(Date))
            dtGrid.Columns.Add("Document")
            dtGrid.Columns.Add("Trans Type")
            dtGrid.Columns.Add("Location")
            dtGrid.Columns.Add("Comment")
            For Each strCol As String In {"Quantity In", "Quantity Out", "Value In", "Value Out"}
                dtGrid.Columns.Add(strCol, GetType(Decimal))
            Next
            For Each row As DataRow In dt.Rows
                Dim strType As String
                ' A null module is treated as 0; any value not matched below shows as "Inventory".
                Select Case If(IsDBNull(row(2)), 0, CInt(row(2)))
                    Case mEnums.PL_InvTrackingModuleTypes.Adjustment : strType = "Adjustment"
                    Case mEnums.PL_InvTrackingModuleTypes.Manufacturing : strType = "Manufacturing"
                    Case mEnums.PL_InvTrackingModuleTypes.StockCount : strType = "Stock Count"
                    Case mEnums.PL_InvTrackingModuleTypes.Purchases : strType = "Purchase"
                    Case mEnums.PL_InvTrackingModuleTypes.PickTicket : strType = "Pick Ticket"
                    Case mEnums.PL_InvTrackingModuleTypes.Sale : strType = "Sale"
                    Case Else : strType = "Inventory"
                End Select
                ' The module number in column 2 is replaced by its text; the other values keep
                ' their positions.
                dtGrid.Rows.Add(row(0), row(1), strType, row(3), row(4), row(5), row(6), row(7), row(8))
            Next
            fgcTransactions.Grid.DataSource = dtGrid
            FormatAmounts(fgcTransactions.Grid, "Quantity In", "Quantity Out", "Value In", "Value Out")
            RefreshTransactionTotal()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' What the item earned from each customer in the filter's period: quantity, revenue and cost
    ''' of its invoice lines (the lines the Sales tab lists), gross profit and margin.
    ''' </summary>
    Private Sub RefreshProfitInfo()
        Try
            ' Sums quantity, revenue and cost of the period's invoice lines for each customer; MAX
            ' picks a single customer description for the group.
            Dim dt As DataTable = ItemTable("SELECT T1.strCustName, MAX(ISNULL(C.strCustDesc, '')), SUM(T2.decQty), SUM(T2.decLineTotExc), SUM(T2.decCOGS) " &
                                            "FROM tblInvoiceDoc T1 INNER JOIN tblInvoiceDocDT T2 ON T1.strInvDocID = T2.strInvDocID LEFT JOIN tblCustomers C ON T1.strCustName = C.strCustName " &
                                            "WHERE T2.strPartNumber = @SQPartNumber AND T1.dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo GROUP BY T1.strCustName ORDER BY T1.strCustName")
            Dim dtGrid As New DataTable
            dtGrid.Columns.Add(PL_NameCustomer & " Number")
            dtGrid.Columns.Add(PL_NameCustomer & " Name")
            For Each strCol As String In {"Qty", "Revenue", "Cost", "Gross Profit", "Margin %"}
                dtGrid.Columns.Add(strCol, GetType(Decimal))
            Next
            For Each row As DataRow In dt.Rows
                ' Null sums count as 0, and zero revenue gives a margin of 0 instead of dividing
                ' by zero.
                Dim decRevenue As Decimal = If(IsDBNull(row(3)), 0D, CDec(row(3)))
                Dim decCost As Decimal = If(IsDBNull(row(4)), 0D, CDec(row(4)))
                ' As on the Sales tab, the margin is kept as a fraction for the "#.00 %" format.
                dtGrid.Rows.Add(row(0), row(1), row(2), decRevenue, decCost, decRevenue - decCost, If(decRevenue = 0, 0D, (decRevenue - decCost) / decRevenue))
            Next
            fgcProfit.Grid.DataSource = dtGrid
            ' "Margin %" is left out here because it gets its own percent format below.
            FormatAmounts(fgcProfit.Grid, "Qty", "Revenue", "Cost", "Gross Profit")
            ' The percent format multiplies by 100: revenue 200 and cost 150 give 0.25, shown as
            ' "25.00 %".
            fgcProfit.Grid.Cols("Margin %").Format = "#.00 %"
            fgcProfit.Grid.Cols("Margin %").TextAlign = TextAlignEnum.RightCenter
            RefreshProfitTotal()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The item's sales targets (tblInvT) by month, period 1 being March as on the customer
    ''' browser's Targets tab, or a line saying none are set up.
    ''' </summary>
    Private Sub RefreshTargets()
        Try
            ' Only the first row is read, through the decPeriod1 to decPeriod12 columns.
            Dim dtListing As DataTable = ItemTable("SELECT * FROM tblInvT WHERE strPartNumber = @SQPartNumber")
            Dim dt As New DataTable
            ' With no target row the grid shows one message column instead of months.
            If dtListing.Rows.Count = 0 Then
                dt.Columns.Add("Targets")
                dt.Rows.Add("No targets have been setup for this item")
            Else
                dt.Columns.Add("Month")
                dt.Columns.Add("Target", GetType(Decimal))
                ' Entry i reads decPeriod(i + 1), so decPeriod1 is March, decPeriod10 December and
                ' decPeriod12 February.
                Dim strMonths() As String = {"March", "April", "May", "June", "July", "August", "September", "October", "November", "December", "January", "February"}
                For i As Integer = 0 To 11
                    dt.Rows.Add(strMonths(i), dtListing.Rows(0)("decPeriod" & (i + 1)))
                Next
            End If
            fgTargets.DataSource = dt
            ' Formatting and totals apply only to the month table; the message table has no Target
            ' column.
            If dtListing.Rows.Count > 0 Then
                FormatAmounts(fgTargets, "Target")
                RefreshTargetsTotal()
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>The items the item is built from (tblInvBOM), with their location and quantity.</summary>
    Private Sub RefreshBOM()
        Try
            ' The left join keeps components missing from tblInv, with a blank description; the
            ' integer quantity goes into a Decimal column.
            Dim dt As DataTable = ItemTable("SELECT B.strPartItemNumber, ISNULL(I.strDesc, ''), B.strLocName, B.intQtyToUse FROM tblInvBOM B LEFT JOIN tblInv I ON B.strPartItemNumber = I.strPartNumber " &
                                            "WHERE B.strPartNumber = @SQPartNumber ORDER BY B.strPartItemNumber")
            Dim dtGrid As New DataTable
            dtGrid.Columns.Add("Item Code")
            dtGrid.Columns.Add("Description")
            dtGrid.Columns.Add("Location")
            dtGrid.Columns.Add("Quantity", GetType(Decimal))
            For Each row As DataRow In dt.Rows
                dtGrid.Rows.Add(row.ItemArray)
            Next
            fgBOM.DataSource = dtGrid
            FormatAmounts(fgBOM, "Quantity")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The items sold with the item (tblInvUpsell): the quantity to use, whether it follows the
    ''' item's quantity, and their stock on hand and available.
    ''' </summary>
    Private Sub RefreshUpsellItems()
        Try
            Dim dt As DataTable = ItemTable("SELECT U.strPartItemNumber, ISNULL(I.strDesc, ''), ISNULL(I.strCategory, ''), ISNULL(I.strSellUnit, ''), U.intQtyToUse, U.bitUseProportionateQty, ISNULL(I.decSumOnHand, 0), ISNULL(I.decSumAvail, 0) " &
                                            "FROM tblInvUpsell U LEFT JOIN tblInv I ON U.strPartItemNumber = I.strPartNumber WHERE U.strPartNumber = @SQPartNumber ORDER BY U.strPartItemNumber")
            Dim dtGrid As New DataTable
            dtGrid.Columns.Add("Item Code")
            dtGrid.Columns.Add("Description")
            dtGrid.Columns.Add("Category")
            dtGrid.Columns.Add("Unit")
            dtGrid.Columns.Add("Quantity", GetType(Decimal))
            dtGrid.Columns.Add("Proportionate", GetType(Boolean))
            dtGrid.Columns.Add("On Hand", GetType(Decimal))
            dtGrid.Columns.Add("Available", GetType(Decimal))
            For Each row As DataRow In dt.Rows
                ' A null proportionate flag shows as False.
                dtGrid.Rows.Add(row(0), row(1), row(2), row(3), row(4), If(IsDBNull(row(5)), False, row(5)), row(6), row(7))
            Next
            fgUpsellItems.DataSource = dtGrid
            FormatAmounts(fgUpsellItems, "Quantity", "On Hand", "Available")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The item's sales by month, charted as the customer browser's Trends tab charts a
    ''' customer's: from a year before the filter's start on the first load, else from its start.
    ''' </summary>
    Private Sub RefreshTrends()
        Try
            ' On the first load the chart starts a year before the filter's start date; later
            ' refreshes start at the filter's start. Both end at the filter's end.
            Dim dteFrom As Date = If(blnFirstTime, dtpFrom.Value.AddYears(-1), dtpFrom.Value)
            ' @SQTrendFrom is passed as an extra parameter because the start differs from
            ' @SQDateFrom. Months without sales return no row, so they get no point.
            Dim dtSales As DataTable = ItemTable("SELECT DATEPART(yyyy, T1.dteJournalDate) AS [YEAR], DATEPART(M, T1.dteJournalDate) AS [MONTH], ISNULL(SUM(T2.decLineTotExc), 0) AS TotalSales " &
                                                 "FROM tblInvoiceDoc T1 INNER JOIN tblInvoiceDocDT T2 ON T1.strInvDocID = T2.strInvDocID " &
                                                 "WHERE T2.strPartNumber = @SQPartNumber AND T1.dteJournalDate BETWEEN @SQTrendFrom AND @SQDateTo " &
                                                 "GROUP BY DATEPART(yyyy, T1.dteJournalDate), DATEPART(M, T1.dteJournalDate) ORDER BY DATEPART(yyyy, T1.dteJournalDate), DATEPART(M, T1.dteJournalDate)",
                                                 New SqlParameter("@SQTrendFrom", dteFrom.Date))
            C1Chart1.ChartArea.Inverted = False
            C1Chart1.ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
            Dim oSeriesColl As C1.Win.C1Chart.ChartDataSeriesCollection = C1Chart1.ChartGroups(0).ChartData.SeriesList
            ' Clears the old series so a refresh draws one series only.
            oSeriesColl.Clear()
            Dim oSeries As C1.Win.C1Chart.ChartDataSeries = oSeriesColl.AddNewSeries()
            oSeries.LineStyle.Color = Color.FromArgb(173, 207, 214)
            Dim axX As C1.Win.C1Chart.Axis = C1Chart1.ChartArea.AxisX
            axX.AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
            axX.Text = ""
            axX.ValueLabels.Clear()
            C1Chart1.ChartArea.AxisY.AnnoFormat = CType(2, C1.Win.C1Chart.FormatEnum)
            C1Chart1.ChartArea.AxisY.Text = ""
            ' One point per month returned: X is the first day of that month, labelled in "MMM yy"
            ' form, and Y is that month's sales before tax.
            oSeries.PointData.Length = dtSales.Rows.Count
            For i As Integer = 0 To dtSales.Rows.Count - 1
                Dim d As New DateTime(CInt(dtSales.Rows(i)("YEAR")), CInt(dtSales.Rows(i)("MONTH")), 1)
                oSeries.X(i) = d
                oSeries.Y(i) = CDec(dtSales.Rows(i)("TotalSales"))
                axX.ValueLabels.Add(d, Format(d, "MMM yy"))
            Next
            oSeries.Label = "Sales"
            C1Chart1.Legend.Visible = False
            C1Chart1.Header.Visible = False
            ' The header text is set but stays hidden; only the footer shows.
            C1Chart1.Header.Text = "Item Sales Trends"
            C1Chart1.Footer.Visible = True
            C1Chart1.Footer.Text = "Previous & Current Years"
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

End Class
End Namespace
