' Loads one vendor's data from SQL Server into the browser's tabs and keeps each tab's grid sized
' and totalled. VendorTable runs each tab's query with the vendor and the filter dates as
' parameters. RefreshData loads the card first, and RefreshTabs later reloads only the tab in
' view; both size the grids last. RefreshVendorInfo sets txtCurrency, which RefreshAgeAnalysis
' reads to choose home or foreign amounts. The loaders set blDoneLoading, which the totals
' routines check before adding total rows. Hidden columns of the grouped grids are kept per user
' in tblEnquiryCols, and the time frame, dates and selections through clGlobalSet.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAP
    Inherits System.Windows.Forms.Form

    ' What this file holds mirrors the receivables browser (frmBrowserAR): the tab loaders, totals,
    ' grid sizing and the saved column and filter
    ' settings, over the vendor's tables.

    ''' <summary>
    ''' Runs a query on the shared connection with the vendor in txtVendNumber as @SQVendName (and
    ''' the filter dates as @SQDateFrom/@SQDateTo) and returns its rows.
    ''' </summary>
    Private Function VendorTable(ByVal strSql As String) As DataTable
        Dim dt As New DataTable
        ' Remembers whether the connection was closed on entry, so that only a connection opened
        ' here is closed again and a caller's open connection is left open.
        Dim blnOpened As Boolean = cn.State <> ConnectionState.Open
        Try
            If blnOpened Then cn.Open()
            Dim cmd As New SqlCommand(strSql, cn)
            ' All three parameters are added whatever the query names, so every tab loader can
            ' hand over plain SQL text.
            cmd.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text.Trim)
            cmd.Parameters.AddWithValue("@SQDateFrom", dtpFrom.Value.Date)
            ' Makes the end date cover its whole day: a To date of 31 March becomes 31 March
            ' 23:59:59, so a BETWEEN filter still takes documents stamped later that day.
            cmd.Parameters.AddWithValue("@SQDateTo", dtpTo.Value.Date.AddDays(1).AddSeconds(-1))
            Using da As New SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        Finally
            ' Runs in Finally so a failed Fill still puts the connection back as it was; the
            ' exception itself goes on to the caller's Catch.
            If blnOpened AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Only the vendor's card is loaded unless blnRefreshAll; the other tabs load as they are
    ''' chosen (RefreshTabs).
    ''' </summary>
    Friend Overloads Sub RefreshData(Optional ByVal blnRefreshAll As Boolean = False)
        ' The browser always comes back to the card tab, which is why the card is the only tab
        ' loaded up front.
        tcVendorBrowser.SelectedTab = tpVendorInfo
        RefreshVendorInfo()
        If blnRefreshAll Then
            RefreshContacts()
            RefreshItemPricing()
            RefreshAgeAnalysis()
            RefreshQuoteInfo()
            RefreshOrders()
            RefreshTransactions()
            RefreshPurchases()
            RefreshTrends()
        End If
        ' Sizing comes after loading because the loaders set or replace the grids' columns.
        ResizeFlexGrids()
    End Sub

    ''' <summary>Reloads only the selected tab, then sizes the grids to the columns just loaded.</summary>
    Private Sub RefreshTabs()
        ' With no vendor number there is nothing to query, so the grids keep what they show.
        If Len(txtVendNumber.Text) = 0 Then Exit Sub
        Select Case tcVendorBrowser.SelectedIndex
            ' The Notes tab reloads through the card because the notes come from the same
            ' tblVendors row.
            Case tcVendorBrowser.TabPages.IndexOf(tpVendorInfo), tcVendorBrowser.TabPages.IndexOf(tpNotes)
                RefreshVendorInfo()
            Case tcVendorBrowser.TabPages.IndexOf(tpContacts)
                RefreshContacts()
            Case tcVendorBrowser.TabPages.IndexOf(tpItemPricing)
                RefreshItemPricing()
            Case tcVendorBrowser.TabPages.IndexOf(tpAccountAge)
                RefreshAgeAnalysis()
            Case tcVendorBrowser.TabPages.IndexOf(tpQuotes)
                RefreshQuoteInfo()
            Case tcVendorBrowser.TabPages.IndexOf(tpOrders)
                RefreshOrders()
            Case tcVendorBrowser.TabPages.IndexOf(tpTransactions)
                RefreshTransactions()
            Case tcVendorBrowser.TabPages.IndexOf(tpPurchases)
                RefreshPurchases()
            Case tcVendorBrowser.TabPages.IndexOf(tpTrends)
                RefreshTrends()
        End Select
        ResizeFlexGrids()
    End Sub

    ''' <summary>
    ''' The vendor's card in two columns (what and its value), its currency (txtCurrency) and its
    ''' notes, which the Notes tab shows in fgNotes and txtNotes.
    ''' </summary>
    Private Sub RefreshVendorInfo()
        Try
            ' The SELECT order matters: its first 25 columns are paired with captions by position,
            ' and strNotes, the 26th, has no caption, so the loop stops before it.
            Dim dt As DataTable = VendorTable("SELECT strVendName, strVendDesc, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry, strPhone, strCellPhone, strFax, strEmail, strWebsite, strContact, " &
                                             "strVendCategory, strTerm, strCurrency, strTaxCode, strVAT, decBalDue, decYTDPurch, decOpenOrders, bitInactive, dteSince, strBuyerName, strNotes FROM tblVendors WHERE strVendName = @SQVendName")
            ' The empty caption sits against strStreet2, so the second street line shows under a
            ' blank label below "Street".
            Dim captions As String() = {PL_NameVendors, "Name", "Street", "", "City", PL_NameStateProv, PL_NamePostal, "Country", "Phone", "Cell", "Fax", "E-mail", "Website", "Contact",
                                        "Category", "Terms", "Currency", "Tax Code", "Tax Number", "Balance", "Purchases This Year", "Open Orders", "Inactive", PL_NameVendors & " Since", "Buyer"}
            ' Cut back to the header row so a reload replaces the card rather than appending to
            ' it.
            fgVendorInfo.Cols.Count = 2
            fgVendorInfo.Rows.Count = 1
            fgVendorInfo(0, 0) = "Detail"
            fgVendorInfo(0, 1) = "Value"
            Dim strNotes As String = ""
            ' An unknown vendor leaves only the header row and empty notes.
            If dt.Rows.Count > 0 Then
                Dim row As DataRow = dt.Rows(0)
                For i As Integer = 0 To captions.Length - 1
                    Dim r As Row = fgVendorInfo.Rows.Add()
                    r(0) = captions(i)
                    ' Each value is formatted by its type: a decimal 1234.5 shows as "1,234.50", a
                    ' bit as Yes or No, a date in the short date format of the current culture.
                    If IsDBNull(row(i)) Then
                        r(1) = ""
                    ElseIf TypeOf row(i) Is Decimal Then
                        r(1) = Format(CDec(row(i)), "#,##0.00")
                    ElseIf TypeOf row(i) Is Boolean Then
                        r(1) = If(CBool(row(i)), "Yes", "No")
                    ElseIf TypeOf row(i) Is Date Then
                        r(1) = CDate(row(i)).ToShortDateString()
                    Else
                        r(1) = CStr(row(i))
                    End If
                Next
                If Not IsDBNull(row("strNotes")) Then strNotes = CStr(row("strNotes"))
            End If
            ' The age analysis and transactions show foreign amounts when the vendor's currency is
            ' not the home currency.
            txtCurrency.Text = If(dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("strCurrency")), CStr(dt.Rows(0)("strCurrency")), PL_HomeCurrencyCode)
            fgNotes.Cols.Count = 1
            ' A header row and one data row holding the whole notes text; ResizeFlexGrids later
            ' makes that row tall.
            fgNotes.Rows.Count = 2
            fgNotes(0, 0) = "Notes"
            fgNotes(1, 0) = strNotes
            txtNotes.Text = strNotes
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The vendor's contacts, one a row: the row header, name, job title, e-mail (3), telephone,
    ''' cell, fax, notes, Facebook (8), LinkedIn (9) and Skype (10), the columns whose cell buttons
    ''' open them.
    ''' </summary>
    Private Sub RefreshContacts()
        Try
            Dim dt As DataTable = VendorTable("SELECT strName, intJobTitle, strEmail, strTel, strCell, strFax, strNotes, strFacebook, strLinkedIn, strSkype FROM tblVendorContacts WHERE strVendName = @SQVendName ORDER BY strName")
            ' Cleared to its header row first so a reload does not append.
            fgContacts.Rows.Count = 1
            For Each row As DataRow In dt.Rows
                Dim r As Row = fgContacts.Rows.Add()
                For i As Integer = 0 To 9
                    ' Shifted by one because grid column 0 is the row header: the ten query
                    ' columns fill grid columns 1 to 10, so strEmail, query column 2, lands in
                    ' grid column 3.
                    r(i + 1) = If(IsDBNull(row(i)), "", Convert.ToString(row(i)))
                Next
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' What the vendor supplies (tblInvVend): item, its description, the vendor's code and
    ''' description for it, warranty days, the vendor's price and whether it is the preferred
    ''' vendor. Load removes the tab for users who may not see item costs.
    ''' </summary>
    Private Sub RefreshItemPricing()
        Try
            ' The LEFT JOIN keeps a vendor entry whose part number has no tblInv row, showing it
            ' with an empty description.
            Dim dt As DataTable = VendorTable("SELECT V.strPartNumber, I.strDesc, V.strItemCode, V.strItemDesc, V.intWarrantyDays, V.decPrice, V.bitPreferred FROM tblInvVend V LEFT JOIN tblInv I ON I.strPartNumber = V.strPartNumber WHERE V.strVendName = @SQVendName ORDER BY V.strPartNumber")
            fgItemPricing.Rows.Count = 1
            For Each row As DataRow In dt.Rows
                Dim r As Row = fgItemPricing.Rows.Add()
                For i As Integer = 0 To 6
                    ' Values keep their own types, with Nothing for nulls, unlike the contacts
                    ' grid where each is turned to text.
                    r(i + 1) = If(IsDBNull(row(i)), Nothing, row(i))
                Next
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' What the vendor is owed, document by document: the unreversed movements of its unsettled
    ''' documents (and those settled within the last nudDays days), aged by their due date against
    ''' the session date into the company's periods. Payments, prepayments and their applications
    ''' carry the payment (lngVendPayID) the double-click opens.
    ''' </summary>
    Private Sub RefreshAgeAnalysis()
        Try
            ' Compared without regard to case, so "usd" and "USD" count as the same currency.
            Dim blnForeign As Boolean = StrComp(txtCurrency.Text, PL_HomeCurrencyCode, vbTextCompare) <> 0
            Dim dtRows As DataTable
            ' Runs its own command instead of VendorTable because it needs @SQCredit and
            ' @SQPaidSince; the same open-and-close rule applies.
            Dim blnOpened As Boolean = cn.State <> ConnectionState.Open
            Try
                If blnOpened Then cn.Open()
                ' Journal (credit) documents take their number from strJEDocID and others from
                ' strInvPDocID. A missing due date falls back to the document date. A settled
                ' document is still listed when any of its movements is dated on or after
                ' @SQPaidSince. The ORDER BY keeps each document's movements together, in date
                ' order.
                Dim cmd As New SqlCommand("SELECT CASE WHEN T.intTransType = @SQCredit THEN ISNULL(T.strJEDocID, '') ELSE ISNULL(T.strInvPDocID, '') END, T.strInvDepNumber, T.dteJournalDate, ISNULL(T.dteDueDate, T.dteJournalDate), T.intTransType, D.intTransType, D.decAmount, D.decAmountF, D.lngVendPayID " &
                                          "FROM tblVendTrans T INNER JOIN tblVendTransDT D ON D.lngVendTrID = T.lngVendTrID " &
                                          "WHERE T.strVendName = @SQVendName AND D.bitReversed = 0 AND (T.bitSettled = 0 OR T.lngVendTrID IN (SELECT lngVendTrID FROM tblVendTransDT WHERE dteJournalDate >= @SQPaidSince)) " &
                                          "ORDER BY T.dteJournalDate, T.lngVendTrID, D.dteJournalDate", cn)
                cmd.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text.Trim)
                cmd.Parameters.AddWithValue("@SQCredit", CInt(PL_VendTransType.Credit))
                ' Counts nudDays back from the session date: a session date of 30 June with 30
                ' days gives 31 May.
                cmd.Parameters.AddWithValue("@SQPaidSince", DateAdd(DateInterval.Day, -CDbl(nudDays.Value), dteSessionDate))
                dtRows = New DataTable
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(dtRows)
                End Using
            Finally
                If blnOpened AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            End Try

            ' Headings come from the company's period lengths: with 30, 60 and 90 they read "1 -
            ' 30 Over", "31 - 60 Over", "61 - 90 Over" and "90+ Over". They are also the column
            ' names the rows below are written to.
            Dim strP1 As String = "1 - " & intPeriod1 & " Over"
            Dim strP2 As String = intPeriod1 + 1 & " - " & intPeriod2 & " Over"
            Dim strP3 As String = intPeriod2 + 1 & " - " & intPeriod3 & " Over"
            Dim strP4 As String = intPeriod3 & "+ Over"
            Dim dt As New DataTable
            dt.Columns.Add("Invoice")
            dt.Columns.Add("Reference")
            dt.Columns.Add("Doc Date", GetType(Date))
            dt.Columns.Add("Due Date", GetType(Date))
            dt.Columns.Add("Transaction")
            dt.Columns.Add("Total", GetType(Decimal))
            dt.Columns.Add("Current", GetType(Decimal))
            dt.Columns.Add(strP1, GetType(Decimal))
            dt.Columns.Add(strP2, GetType(Decimal))
            dt.Columns.Add(strP3, GetType(Decimal))
            dt.Columns.Add(strP4, GetType(Decimal))
            ' Stored as text and hidden once bound; an empty string marks a movement that has no
            ' payment.
            dt.Columns.Add("lngVendPayID")
            For Each row As DataRow In dtRows.Rows
                Dim intType As Integer = CInt(row(4))
                Dim intDT As Integer = CInt(row(5))
                ' With a foreign vendor every amount comes from decAmountF, otherwise from
                ' decAmount, with the sign as stored.
                Dim decAmount As Decimal = CDec(If(blnForeign, row(7), row(6)))
                Dim strTransaction As String
                ' The vendor's documents and their movements as the payments form writes them:
                ' an invoice (1) and its payment (2) and discount (3); a prepayment (a document
                ' of type 2, its own movement type 1) and what was applied of it.
                If intType = PL_VendTransType.Credit Then
                    ' The document's type is tested before the movement's, so all movements of a
                    ' journal document show as "Journal".
                    strTransaction = "Journal"
                ElseIf intType = PL_VendTransType.Payments Then
                    strTransaction = If(intDT = PL_VendTransType.Invoice, "Prepayment", "Applied")
                ElseIf intDT = PL_VendTransType.Payments Then
                    strTransaction = "Payment"
                ElseIf intDT = 3 Then
                    strTransaction = "Discount"
                Else
                    ' What is left is an invoice document's own movement: a positive amount is a
                    ' purchase invoice and a negative one a debit note.
                    strTransaction = If(decAmount >= 0, "Purchase Invoice", "Debit Note")
                End If
                Dim dr As DataRow = dt.NewRow
                dr("Invoice") = Convert.ToString(row(0))
                dr("Reference") = Convert.ToString(row(1))
                dr("Doc Date") = CDate(row(2))
                dr("Due Date") = CDate(row(3))
                dr("Transaction") = strTransaction
                dr("Total") = decAmount
                ' Days overdue are the session date minus the due date. Due 1 June with a session
                ' date of 30 June gives 29, which falls in the first period with 30/60/90. A due
                ' date on or after the session date counts as Current. Each row's amount goes into
                ' exactly one bucket, and the other buckets stay null.
                Dim intOverdue As Long = DateDiff(DateInterval.Day, CDate(row(3)), dteSessionDate)
                If intOverdue <= 0 Then
                    dr("Current") = decAmount
                ElseIf intOverdue <= intPeriod1 Then
                    dr(strP1) = decAmount
                ElseIf intOverdue <= intPeriod2 Then
                    dr(strP2) = decAmount
                ElseIf intOverdue <= intPeriod3 Then
                    dr(strP3) = decAmount
                Else
                    dr(strP4) = decAmount
                End If
                dr("lngVendPayID") = If(IsDBNull(row(8)), "", CStr(row(8)))
                dt.Rows.Add(dr)
            Next
            ' Binding replaces the grid's columns with the table's, so the code below finds them
            ' by name.
            fgAgeAnalisis.DataSource = dt
            fgAgeAnalisis.Cols("lngVendPayID").Visible = False
            For Each strCol As String In {"Total", "Current", strP1, strP2, strP3, strP4}
                fgAgeAnalisis.Cols(strCol).Format = "#,##0.00"
                fgAgeAnalisis.Cols(strCol).TextAlign = TextAlignEnum.RightCenter
                fgAgeAnalisis.Cols(strCol).TextAlignFixed = TextAlignEnum.RightCenter
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs in Finally so the total is attempted even after a failed load;
            ' RefreshAgeAnalisisTotal then finds too few columns and stops.
            blDoneLoading = True
            RefreshAgeAnalisisTotal()
        End Try
    End Sub

    ''' <summary>
    ''' The vendor's requisitions (tblOrderDocP type 2): the open ones, or with the second
    ''' selection those dated in the filter's period; their values with tax in home and foreign
    ''' currency, which RefreshQuotesTotal totals.
    ''' </summary>
    Private Sub RefreshQuoteInfo()
        ' Only a SelectedIndex of 1 filters by date; any other value, including none chosen, lists
        ' the open requisitions.
        RefreshOrderDocs(fgcQuotes, 2, cboShowQuotes.SelectedIndex = 1, "Requisition", "Requisition Value Incl (Local)", "Requisition Value Incl (Foreign)")
        RefreshQuotesTotal()
    End Sub

    ''' <summary>The vendor's purchase orders (tblOrderDocP type 1), chosen as the requisitions are.</summary>
    Private Sub RefreshOrders()
        RefreshOrderDocs(fgcOrders, 1, cboShowOrders.SelectedIndex = 1, "Purchase Order", "Order Value Incl (Local)", "Order Value Incl (Foreign)")
        RefreshOrdersTotal()
    End Sub

    ''' <summary>
    ''' Loads either requisitions or orders into a grouped grid. blnByDate picks between the
    ''' filter's date range and the documents not yet cleared. The last three arguments name the
    ''' transaction label and the two amount columns, which the totals routines look up later.
    ''' </summary>
    Private Sub RefreshOrderDocs(ByVal fgc As FlexGroupControl, ByVal intDocType As Integer, ByVal blnByDate As Boolean, ByVal strTransaction As String, ByVal strLocal As String, ByVal strForeign As String)
        Try
            ' Each document's total goes into one currency column only: a foreign document shows 0
            ' local and decTotalF foreign, and a home document the reverse, so each column's total
            ' sums a single currency.
            Dim strSql As String = "SELECT dteJournalDate, strOrdPDocID, strReference, strBuyerName, strStatusTypeCode, strCurrency, CASE WHEN bitIsForeign = 1 THEN 0 ELSE decTotal END, CASE WHEN bitIsForeign = 1 THEN decTotalF ELSE 0 END " &
                                   "FROM tblOrderDocP WHERE strVendName = @SQVendName AND intDocType = " & intDocType
            If blnByDate Then
                strSql &= " AND dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo"
            Else
                ' ISNULL makes a document whose cleared flag is null count as open.
                strSql &= " AND ISNULL(bitCleared, 0) = 0"
            End If
            Dim dt As DataTable = VendorTable(strSql & " ORDER BY dteJournalDate, strOrdPDocID")
            Dim dtGrid As New DataTable
            dtGrid.Columns.Add("Date", GetType(Date))
            dtGrid.Columns.Add("Document")
            dtGrid.Columns.Add("Reference")
            dtGrid.Columns.Add("Buyer")
            dtGrid.Columns.Add("Status")
            dtGrid.Columns.Add("Currency")
            dtGrid.Columns.Add(strLocal, GetType(Decimal))
            dtGrid.Columns.Add(strForeign, GetType(Decimal))
            dtGrid.Columns.Add("Transaction")
            For Each row As DataRow In dt.Rows
                ' The eight query values fill the first eight grid columns in order, and the label
                ' is the ninth, so a change to the SELECT order must be matched here.
                Dim values As New List(Of Object)(row.ItemArray)
                values.Add(strTransaction)
                dtGrid.Rows.Add(values.ToArray())
            Next
            fgc.Grid.DataSource = dtGrid
            For Each strCol As String In {strLocal, strForeign}
                fgc.Grid.Cols(strCol).Format = "#,##0.00"
                fgc.Grid.Cols(strCol).TextAlign = TextAlignEnum.RightCenter
                fgc.Grid.Cols(strCol).TextAlignFixed = TextAlignEnum.RightCenter
            Next
            ' Set only when the load succeeds, unlike the age analysis, which sets it even after
            ' an error.
            blDoneLoading = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#Region "Totals"

    Private Sub RefreshAgeAnalisisTotal()
        ' Twelve columns is the table RefreshAgeAnalysis builds; fewer means it has not loaded yet
        ' or failed.
        If Not blDoneLoading OrElse fgAgeAnalisis.Cols.Count < 12 Then Exit Sub
        ' Clearing first stops repeated refreshes from stacking up total rows.
        fgAgeAnalisis.Subtotal(AggregateEnum.Clear)
        ' One grand total below the rows for each amount column (Total to the last period).
        For intCol As Integer = fgAgeAnalisis.Cols("Total").Index To fgAgeAnalisis.Cols("Total").Index + 5
            ' Level 0 with group column -1 gives one grand total over all rows; the six columns
            ' from Total through the last period are adjacent in the bound table.
            fgAgeAnalisis.Subtotal(AggregateEnum.Sum, 0, -1, intCol, "TOTAL")
            fgAgeAnalisis.SubtotalPosition = SubtotalPositionEnum.BelowData
        Next
        ' Subtotal0 is the style the level-0 total rows are drawn with.
        Dim ctgCellStyle As CellStyle = fgAgeAnalisis.Styles.Item(CellStyleEnum.Subtotal0)
        ctgCellStyle.BackColor = Color.LightGray
        ctgCellStyle.ForeColor = Color.Black
        ctgCellStyle.Font = New Drawing.Font(Me.Font, FontStyle.Bold)
    End Sub

    Private Sub RefreshQuotesTotal()
        ' The column test skips the total until requisitions have been bound at least once.
        If blDoneLoading AndAlso fgcQuotes.Grid.Cols.Contains("Requisition Value Incl (Local)") Then RefreshGroupTotal(fgcQuotes, New String() {"Requisition Value Incl (Local)", "Requisition Value Incl (Foreign)"})
    End Sub

    Private Sub RefreshOrdersTotal()
        If blDoneLoading AndAlso fgcOrders.Grid.Cols.Contains("Order Value Incl (Local)") Then RefreshGroupTotal(fgcOrders, New String() {"Order Value Incl (Local)", "Order Value Incl (Foreign)"})
    End Sub

    Private Sub RefreshPurchasesTotal()
        ' Without Qty the purchases grid has not been loaded, so there is nothing to total.
        If Not fgcPurchases.Grid.Cols.Contains("Qty") Then Exit Sub
        ' Cost is totalled only for users allowed to see item costs, and only when that column
        ' exists.
        If mSystemVariables.PL_oCurrentUser.InvShowItemCost AndAlso fgcPurchases.Grid.Cols.Contains("Cost") Then
            RefreshGroupTotal(fgcPurchases, New String() {"Qty", "Cost"})
        Else
            RefreshGroupTotal(fgcPurchases, New String() {"Qty"})
        End If
    End Sub

    ''' <summary>Totals the named columns of a grouped grid: one grand total, or one per group level.</summary>
    Private Sub RefreshGroupTotal(ByVal FlexGroup As FlexGroupControl, ByVal sTotals() As String)
        FlexGroup.Grid.Subtotal(AggregateEnum.Clear)
        ' Groups holds column names separated by commas; Nothing becomes "", which splits into a
        ' single empty entry and so takes the ungrouped branch.
        Dim sGroupFields() As String = If(FlexGroup.Groups, "").Split(","c)
        If sGroupFields(0).Trim = "" Then
            For X As Integer = 0 To sTotals.Length - 1
                FlexGroup.Grid.Subtotal(AggregateEnum.Sum, 0, -1, FlexGroup.Grid.Cols(sTotals(X)).Index, "Total for {0}")
                FlexGroup.Grid.SubtotalPosition = SubtotalPositionEnum.BelowData
            Next
        Else
            For X As Integer = 0 To sGroupFields.Length - 1
                For n As Integer = 0 To sTotals.Length - 1
                    ' Group field X becomes subtotal level X: with Groups "Buyer,Status", level 0
                    ' totals each buyer and level 1 each status, for every named column, and {0}
                    ' is filled with the group's value.
                    FlexGroup.Grid.Subtotal(AggregateEnum.Sum, X, FlexGroup.Grid.Cols(sGroupFields(X).Trim).Index, FlexGroup.Grid.Cols(sTotals(n)).Index, "Total for {0}")
                    FlexGroup.Grid.SubtotalPosition = SubtotalPositionEnum.AboveData
                Next
            Next
        End If
        FlexGroup.Refresh()
    End Sub

#End Region

#Region "Layout and settings"

    ''' <summary>Shares each grid's width out over its columns, as the receivables browser does.</summary>
    Private Sub ResizeFlexGrids()
        Try
            ' The caption column gets a third of the form's width, and the value column keeps the
            ' rest of its default size.
            fgVendorInfo.Cols(0).Width = Me.Width \ 3
            For Each col As Column In fgContacts.Cols
                ' Eleven equal shares after 26 pixels are set aside, and the row header is then
                ' narrowed to 21.
                col.Width = (fgContacts.Width - 26) \ 11
            Next
            fgContacts.Cols(0).Width = 21
            For Each col As Column In fgAgeAnalisis.Cols
                col.Width = (fgAgeAnalisis.Width - 5) \ 11
            Next
            For Each fgc As FlexGroupControl In {fgcQuotes, fgcOrders, fgcPurchases}
                For Each col As Column In fgc.Grid.Cols
                    ' Shares exclude the row-header column, and Math.Max keeps the divisor at 1
                    ' when the grid has only that column.
                    col.Width = (fgc.Grid.Width - 26) \ Math.Max(1, fgc.Grid.Cols.Count - 1)
                Next
                fgc.Grid.Cols(0).Width = 21
            Next
            For Each col As Column In fgTransactions.Cols
                ' Seven equal shares of the transactions grid after 5 pixels.
                col.Width = (fgTransactions.Width - 5) \ 7
            Next
            fgNotes.AutoSizeCols()
            ' Makes the notes row twice the form's height so long notes show in one cell.
            If fgNotes.Rows.Count > 1 Then fgNotes.Rows(1).Height = Me.Height * 2
        Catch
        End Try
    End Sub

    Private Sub mnuItemClick(sender As Object, e As EventArgs)
        Dim mnuItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        ' The item's name is "mnu" and the column's name; its Tag the grid.
        Dim grd As C1FlexGrid = DirectCast(mnuItem.Tag, C1FlexGrid)
        ' A menu item named "mnuStatus" controls column "Status", and its checked state becomes
        ' the column's visibility.
        grd.Cols(mnuItem.Name.Substring(3)).Visible = mnuItem.Checked
    End Sub

    ''' <summary>
    ''' The columns the user hid in the grouped grids, saved per user in tblEnquiryCols (type 3,
    ''' after the receivables (1) and inventory (2) browsers) as -grid:column|visible;...
    ''' </summary>
    Friend Sub LoadColumnSettings()
        Try
            ' Uses the system connection and closes it in Finally whether or not it was open on
            ' entry.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlCommand("SELECT strValues FROM tblEnquiryCols WHERE strUserName = @UserName AND intType = 3", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@UserName", mSystemVariables.PL_oCurrentUser.UserName)
            Dim objValues As Object = cmd.ExecuteScalar()
            ' Also tells SaveColumnSettings whether to UPDATE the user's row or INSERT one.
            blHasColumnSetting = objValues IsNot Nothing AndAlso Not IsDBNull(objValues)
            If Not blHasColumnSetting Then Exit Sub
            ' A stored value such as "-fgcQuotes:Status|False;Buyer|True;-fgcOrders:..." splits on
            ' "-" into grids, on ":" into name and columns, on ";" into columns and on "|" into
            ' name and flag.
            For Each strGrid As String In CStr(objValues).Split(New Char() {"-"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim saGrid As String() = strGrid.Split(New Char() {":"c}, StringSplitOptions.RemoveEmptyEntries)
                If saGrid.Length < 2 Then Continue For
                ' Searches nested containers too; only a single match that is a FlexGroupControl
                ' is used.
                Dim ctls As Control() = Me.Controls.Find(saGrid(0), True)
                If ctls.Length <> 1 OrElse Not TypeOf ctls(0) Is FlexGroupControl Then Continue For
                Dim fg As FlexGroupControl = DirectCast(ctls(0), FlexGroupControl)
                For Each strCol As String In saGrid(1).Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                    ' A column that no longer exists or a flag that will not convert is skipped,
                    ' and the rest still apply.
                    Try
                        Dim saSettings As String() = strCol.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)
                        fg.Grid.Cols(saSettings(0)).Visible = CBool(saSettings(1))
                    Catch
                    End Try
                Next
            Next
        Catch
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub SaveColumnSettings()
        ' Nothing is saved while no vendor is chosen.
        If Len(txtVendNumber.Text) = 0 Then Exit Sub
        Try
            Dim strGrids As String = ""
            For Each fgc As FlexGroupControl In {fgcQuotes, fgcOrders, fgcPurchases}
                ' Writes the same layout LoadColumnSettings reads, one section per grouped grid.
                strGrids &= "-" & fgc.Name & ":"
                For Each col As Column In fgc.Grid.Cols
                    ' Unnamed columns are left out because they could not be found by name on
                    ' load; Visible is written as True or False, which CBool reads back.
                    If Len(col.Name) > 0 Then strGrids &= String.Format("{0}|{1};", col.Name, col.Visible)
                Next
            Next
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlCommand(If(blHasColumnSetting, "UPDATE tblEnquiryCols SET strValues = @Values WHERE strUserName = @UserName AND intType = 3",
                                                             "INSERT INTO tblEnquiryCols (strUserName, intType, strValues) VALUES (@UserName, 3, @Values)"), mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@UserName", mSystemVariables.PL_oCurrentUser.UserName)
            cmd.Parameters.AddWithValue("@Values", strGrids)
            cmd.ExecuteNonQuery()
            ' After a first INSERT the row exists, so later saves in this session UPDATE it.
            blHasColumnSetting = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>The time frame, dates and order and requisition selections, kept per user as the receivables browser keeps its own.</summary>
    Private Sub frmBrowserAP_LoadXmlSettings()
        Try
            Dim clGlobalReadSettings As New clGlobalSet(clGlobalSet.PalladiumApplication.frmBrowserAP)
            ' An empty saved text keeps the combo's current choice; the dates are always set.
            If clGlobalReadSettings.APEnquiriesTimeFrame.Length > 0 Then cboTimeFrame.Text = clGlobalReadSettings.APEnquiriesTimeFrame
            dtpFrom.Value = clGlobalReadSettings.APEnquiriesDateFrom
            dtpTo.Value = clGlobalReadSettings.APEnquiriesDateToo
            If clGlobalReadSettings.APEnquiriesPOSelection.Length > 0 Then cboShowOrders.Text = clGlobalReadSettings.APEnquiriesPOSelection
            If clGlobalReadSettings.APEnquiriesRQSelection.Length > 0 Then cboShowQuotes.Text = clGlobalReadSettings.APEnquiriesRQSelection
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub frmBrowserAP_WriteXmlSettings()
        Try
            Dim clGlobalWriteSetting As New clGlobalSet(clGlobalSet.PalladiumApplication.frmBrowserAP)
            clGlobalWriteSetting.APEnquiriesTimeFrame = cboTimeFrame.Text
            clGlobalWriteSetting.APEnquiriesDateFrom = dtpFrom.Value
            clGlobalWriteSetting.APEnquiriesDateToo = dtpTo.Value
            clGlobalWriteSetting.APEnquiriesPOSelection = cboShowOrders.Text
            clGlobalWriteSetting.APEnquiriesRQSelection = cboShowQuotes.Text
            ' The values assigned above are written out only by this call.
            clGlobalWriteSetting.SaveSettings()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>The labels of the vendors' twelve optional fields (tblOptFields' strPay1..12); an empty one keeps "Field n".</summary>
    Private Sub GetOptionalFieldNames()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Only the first row of tblOptFields is read.
            Dim cmd As New SqlCommand("SELECT TOP 1 strPay1, strPay2, strPay3, strPay4, strPay5, strPay6, strPay7, strPay8, strPay9, strPay10, strPay11, strPay12 FROM tblOptFields", mSystemVariables.cn)
            Using dr As SqlDataReader = cmd.ExecuteReader
                If dr.Read Then
                    ' The current labels are the defaults, so a missing or empty field name keeps
                    ' its label.
                    Dim labels As String() = {strOptField1, strOptField2, strOptField3, strOptField4, strOptField5, strOptField6, strOptField7, strOptField8, strOptField9, strOptField10, strOptField11, strOptField12}
                    For i As Integer = 0 To 11
                        If Not dr.IsDBNull(i) AndAlso CStr(dr(i)).Length > 0 Then labels(i) = CStr(dr(i))
                    Next
                    ' Assigning into the array does not change the fields themselves, so each
                    ' label is copied back.
                    strOptField1 = labels(0) : strOptField2 = labels(1) : strOptField3 = labels(2) : strOptField4 = labels(3)
                    strOptField5 = labels(4) : strOptField6 = labels(5) : strOptField7 = labels(6) : strOptField8 = labels(7)
                    strOptField9 = labels(8) : strOptField10 = labels(9) : strOptField11 = labels(10) : strOptField12 = labels(11)
                End If
            End Using
        Catch
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

End Class
End Namespace
