' Loads the customer browser's tabs (card and notes, contacts, delivery locations, quotes,
' profitability by item, linked customers) from the database for the customer number in
' txtCustNumber, and works out what is due on a hire-purchase contract. Every grid loader runs its
' query through CustomerTable, which binds the customer and the dtpFrom/dtpTo period as parameters
' on the shared connection cn. It opens cn only if it was closed and closes it again afterwards.
' Each loader rebuilds its grid from scratch and reports failures through ErrorDialog instead of
' letting them escape. The quote and profitability loaders also set blDoneLoading and call their
' total routines once the grid is bound.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a query on the shared connection with the customer in txtCustNumber as @SQCustName
    ''' (and the filter dates as @SQDateFrom/@SQDateTo) and returns its rows.
    ''' </summary>
    Private Function CustomerTable(ByVal strSql As String) As DataTable
        ' The table is returned even when the query finds nothing, so callers test Rows.Count
        ' rather than Nothing.
        Dim dt As New DataTable
        ' Remembers whether this call is the one opening cn, so a connection a caller already
        ' holds open is left open when the query ends.
        Dim blnOpened As Boolean = cn.State <> ConnectionState.Open
        Try
            If blnOpened Then cn.Open()
            Dim cmd As New SqlCommand(strSql, cn)
            ' All three parameters are bound for every query, whether or not the SQL text refers
            ' to them.
            cmd.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text.Trim)
            cmd.Parameters.AddWithValue("@SQDateFrom", dtpFrom.Value.Date)
            ' Stretches the end of the period to the last second of that day, so BETWEEN takes in
            ' entries with a time of day: an end date of the 31st becomes the 31st at 23:59:59.
            cmd.Parameters.AddWithValue("@SQDateTo", dtpTo.Value.Date.AddDays(1).AddSeconds(-1))
            Using da As New SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        Finally
            ' Runs even when Fill throws, so a connection opened here is never left open; the
            ' exception still reaches the caller's Catch.
            If blnOpened AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' The customer's card in two columns (what and its value), its currency (txtCurrency) and its
    ''' notes, which the Notes tab shows in fgNotes and txtNotes.
    ''' </summary>
    Private Sub RefreshClientInfo()
        Try
            ' The first 30 columns are in the same order as captions, so caption i labels column
            ' i; strNotes, the 31st, is not shown on the card and goes only to the Notes tab.
            Dim dt As DataTable = CustomerTable("SELECT strCustName, strCustDesc, strStreet1, strStreet2, strSuburb, strCity, strProvince, strPostal, strCountry, strPhone, strCellPhone, strFax, strEmail, strWebsite, strContact, strContact2, " &
                                               "strCustCategory, strTerm, strCurrency, strPricelist, strTaxCode, strVAT, decCreditLimit, decBalDue, decYTDPurch, decOpenOrders, bitCreditHold, bitInactive, dteSince, strParentCust, strNotes FROM tblCustomers WHERE strCustName = @SQCustName")
            ' The blank caption labels the second street line, strStreet2.
            Dim captions As String() = {PL_NameCustomer, "Name", "Street", "", "Suburb", "City", PL_NameStateProv, PL_NamePostal, "Country", "Phone", "Cell", "Fax", "E-mail", "Website", "Contact", "Contact 2",
                                        "Category", "Terms", "Currency", "Price List", "Tax Code", "Tax Number", "Credit Limit", "Balance", "Purchases This Year", "Open Orders", "Credit Hold", "Inactive", PL_NameCustomer & " Since", "Head Office"}
            ' Cuts the grid back to its header row, so a refresh for another customer drops the
            ' previous card.
            fgCustomerInfo.Cols.Count = 2
            fgCustomerInfo.Rows.Count = 1
            fgCustomerInfo(0, 0) = "Detail"
            fgCustomerInfo(0, 1) = "Value"
            Dim strNotes As String = ""
            ' With no matching customer the card keeps only its header, the notes stay blank and
            ' the currency falls back to the home currency.
            If dt.Rows.Count > 0 Then
                Dim row As DataRow = dt.Rows(0)
                For i As Integer = 0 To captions.Length - 1
                    Dim r As Row = fgCustomerInfo.Rows.Add()
                    r(0) = captions(i)
                    ' Formats each value by its runtime type: a credit limit of 12345.5 shows as
                    ' "12,345.50", a credit hold of True as "Yes", and a date in the short date
                    ' format of the current culture.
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
            ' The customer's currency: the age analysis and transactions show foreign amounts when
            ' it is not the home currency.
            txtCurrency.Text = If(dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("strCurrency")), CStr(dt.Rows(0)("strCurrency")), PL_HomeCurrencyCode)
            ' The notes grid is one header row and one row holding the whole notes text.
            fgNotes.Cols.Count = 1
            fgNotes.Rows.Count = 2
            fgNotes(0, 0) = "Notes"
            fgNotes(1, 0) = strNotes
            txtNotes.Text = strNotes
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The customer's contacts, one a row: the row header, name, job title, e-mail (3), telephone,
    ''' cell, fax, notes, Facebook (8), LinkedIn (9) and Skype (10), the columns whose cell buttons
    ''' open them.
    ''' </summary>
    Private Sub RefreshCustContacts()
        Try
            ' Column i of the query goes to grid column i + 1, because column 0 is the row header:
            ' e-mail (index 2) lands in column 3, and Facebook, LinkedIn and Skype (7, 8, 9) land
            ' in columns 8, 9 and 10.
            Dim dt As DataTable = CustomerTable("SELECT strName, intJobTitle, strEmail, strTel, strCell, strFax, strNotes, strFacebook, strLinkedIn, strSkype FROM tblCustomerContacts WHERE strCustName = @SQCustName ORDER BY strName")
            ' Keeps only the header row before adding this customer's contacts.
            fgCustContacts.Rows.Count = 1
            For Each row As DataRow In dt.Rows
                Dim r As Row = fgCustContacts.Rows.Add()
                For i As Integer = 0 To 9
                    ' Null fields show as blank; intJobTitle is shown as its number's text.
                    r(i + 1) = If(IsDBNull(row(i)), "", Convert.ToString(row(i)))
                Next
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>The customer's delivery locations: name, address, delivery route and sales person.</summary>
    Private Sub RefreshCustLocationInfo()
        Try
            Dim dt As DataTable = CustomerTable("SELECT strLocName, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry, strDelRouteCode, strSalesName FROM tblCustomerLoc WHERE strCustName = @SQCustName ORDER BY strLocName")
            Dim dtGrid As New DataTable
            dtGrid.Columns.Add("Location")
            dtGrid.Columns.Add("Address")
            dtGrid.Columns.Add("Delivery Route")
            dtGrid.Columns.Add("Sales Person")
            For Each row As DataRow In dt.Rows
                Dim parts As New List(Of String)
                ' Columns 1 to 6 are the address parts; blank or null ones are skipped so no empty
                ' commas appear. For example "12 Main Rd", null, "Springfield", "", "1234", "X"
                ' gives "12 Main Rd, Springfield, 1234, X".
                For i As Integer = 1 To 6
                    If Not IsDBNull(row(i)) AndAlso CStr(row(i)).Trim.Length > 0 Then parts.Add(CStr(row(i)).Trim)
                Next
                ' Convert.ToString turns a null location name, route or sales person into an empty
                ' string.
                dtGrid.Rows.Add(Convert.ToString(row(0)), String.Join(", ", parts), Convert.ToString(row(7)), Convert.ToString(row(8)))
            Next
            ' A new table is bound on every refresh, replacing the previous customer's rows.
            fgDelLocation.DataSource = dtGrid
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The customer's quotes (tblOrderDoc type 2): the open ones, or with the second selection
    ''' those dated in the filter's period; their values with tax in home and foreign currency,
    ''' which RefreshQuotesTotal totals.
    ''' </summary>
    Private Sub RefreshQuoteInfo()
        Try
            ' The two CASE columns put each quote's value in exactly one of the two value columns,
            ' according to bitIsForeign, with 0 in the other. A foreign quote with decTotalF 500
            ' gives local 0 and foreign 500.
            Dim strSql As String = "SELECT dteJournalDate, strOrdDocID, strReference, strSalesName, strStatusTypeCode, strCurrency, CASE WHEN bitIsForeign = 1 THEN 0 ELSE decTotal END, CASE WHEN bitIsForeign = 1 THEN decTotalF ELSE 0 END " &
                                   "FROM tblOrderDoc WHERE strCustName = @SQCustName AND intDocType = 2"
            ' Index 1 lists quotes dated in the filter period; any other index, including no
            ' selection, lists only quotes with bitCleared = 0.
            If cboShowQuotes.SelectedIndex = 1 Then
                strSql &= " AND dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo"
            Else
                strSql &= " AND bitCleared = 0"
            End If
            Dim dt As DataTable = CustomerTable(strSql & " ORDER BY dteJournalDate, strOrdDocID")
            Dim dtGrid As New DataTable
            dtGrid.Columns.Add("Date", GetType(Date))
            dtGrid.Columns.Add("Document")
            dtGrid.Columns.Add("Reference")
            dtGrid.Columns.Add("Sales Person")
            dtGrid.Columns.Add("Status")
            dtGrid.Columns.Add("Currency")
            dtGrid.Columns.Add("Quote Value Incl (Local)", GetType(Decimal))
            dtGrid.Columns.Add("Quote Value Incl (Foreign)", GetType(Decimal))
            For Each row As DataRow In dt.Rows
                ' The eight query columns are in the same order as the eight grid columns, so the
                ' row's values can be added by position.
                dtGrid.Rows.Add(row.ItemArray)
            Next
            ' Binding a new table recreates the grid's columns, which is why the amount formats
            ' are applied after this line.
            fgcQuotes.Grid.DataSource = dtGrid
            For Each strCol As String In {"Quote Value Incl (Local)", "Quote Value Incl (Foreign)"}
                fgcQuotes.Grid.Cols(strCol).Format = "#,##0.00"
                fgcQuotes.Grid.Cols(strCol).TextAlign = TextAlignEnum.RightCenter
                fgcQuotes.Grid.Cols(strCol).TextAlignFixed = TextAlignEnum.RightCenter
            Next
            ' The total is refreshed only after the new table has been bound and formatted.
            RefreshQuotesTotal()
            ' Reached only if loading succeeded; after an exception blDoneLoading keeps its
            ' previous value.
            blDoneLoading = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' What the customer's invoices in the filter's period earned, item by item: revenue of their
    ''' lines, and, for users who may see item cost, their cost and gross profit.
    ''' </summary>
    Private Sub RefreshCustProfitability()
        Try
            ' Adds up the period's invoice lines for each part number; MAX picks a single
            ' description when lines of the same item carry different texts.
            Dim dt As DataTable = CustomerTable("SELECT T2.strPartNumber, MAX(T2.strPartDesc), SUM(T2.decLineTotExc), SUM(T2.decCOGS) " &
                                                "FROM tblInvoiceDoc T1 INNER JOIN tblInvoiceDocDT T2 ON T1.strInvDocID = T2.strInvDocID WHERE T1.strCustName = @SQCustName AND T1.dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo " &
                                                "GROUP BY T2.strPartNumber ORDER BY T2.strPartNumber")
            ' The user's permission decides whether the cost columns exist at all; without it the
            ' cost is fetched but never put in the grid.
            Dim blnCost As Boolean = mSystemVariables.PL_oCurrentUser.InvShowItemCost
            Dim dtGrid As New DataTable
            dtGrid.Columns.Add("Item Code")
            dtGrid.Columns.Add("Item Description")
            dtGrid.Columns.Add("Revenue", GetType(Decimal))
            If blnCost Then
                dtGrid.Columns.Add("Cost", GetType(Decimal))
                dtGrid.Columns.Add("Gross Profit", GetType(Decimal))
                dtGrid.Columns.Add("GP %", GetType(Decimal))
            End If
            For Each row As DataRow In dt.Rows
                ' A null sum counts as 0.
                Dim decRevenue As Decimal = If(IsDBNull(row(2)), 0D, CDec(row(2)))
                Dim decCost As Decimal = If(IsDBNull(row(3)), 0D, CDec(row(3)))
                If blnCost Then
                    ' GP % is a percentage rounded to two places. Revenue 200 and cost 150 give
                    ' gross profit 50 and GP % 25.00; zero revenue gives 0 instead of dividing by
                    ' zero.
                    dtGrid.Rows.Add(Convert.ToString(row(0)), Convert.ToString(row(1)), decRevenue, decCost, decRevenue - decCost, If(decRevenue = 0, 0D, Math.Round((decRevenue - decCost) / decRevenue * 100, 2)))
                Else
                    dtGrid.Rows.Add(Convert.ToString(row(0)), Convert.ToString(row(1)), decRevenue)
                End If
            Next
            fgcProfitibility.Grid.DataSource = dtGrid
            ' Formats whichever Decimal columns the user's permission produced, so the loop works
            ' with or without the cost columns.
            For Each col As Column In fgcProfitibility.Grid.Cols
                If col.DataType Is GetType(Decimal) Then
                    col.Format = "#,##0.00"
                    col.TextAlign = TextAlignEnum.RightCenter
                    col.TextAlignFixed = TextAlignEnum.RightCenter
                End If
            Next
            RefreshProfitabilityTotal()
            blDoneLoading = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>The customers whose head office (strParentCust) this customer is: number and name.</summary>
    Private Sub RefreshLinkedCust()
        Try
            ' Lists the customers whose strParentCust names this customer.
            Dim dt As DataTable = CustomerTable("SELECT strCustName, strCustDesc FROM tblCustomers WHERE strParentCust = @SQCustName ORDER BY strCustName")
            ' Keeps only the header row before adding this refresh's customers.
            fgLinkCust.Rows.Count = 1
            For Each row As DataRow In dt.Rows
                Dim r As Row = fgLinkCust.Rows.Add()
                r(1) = Convert.ToString(row(0))
                r(2) = Convert.ToString(row(1))
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' What is due on the hire-purchase contract shown (cboHPContract) by the date chosen, worked
    ''' out as the receipts do: the instalments fallen due (the whole contract, the last at its own
    ''' amount, once the plan has run out), less the payments besides the deposit, plus the
    ''' interest charged.
    ''' </summary>
    Private Function HPGetAmountDue() As Decimal
        ' With no payment plan loaded nothing is due.
        If paymentPlan Is Nothing Then Return 0D
        ' Counts calendar months from the first instalment to the chosen date, plus one once the
        ' chosen day of the month reaches the instalment day. With the first instalment on the
        ' 15th, a date two months later on the 10th gives 2, and on the 15th gives 3. A date
        ' before the first instalment gives less than 1.
        Dim intPeriods As Integer = (dtpHPAmountDueCalc.Value.Year - paymentPlan.firstInstallmentDate.Year) * 12 + (dtpHPAmountDueCalc.Value.Month - paymentPlan.firstInstallmentDate.Month)
        If dtpHPAmountDueCalc.Value.Day >= paymentPlan.firstInstallmentDate.Day Then intPeriods += 1
        If intPeriods < 1 Then Return 0D
        Dim decTotalDue As Decimal
        ' Within the plan the due amount is periods × instalment: 3 periods of 1000 give 3000.
        ' Past the end of a 12-period plan, the total is 11 × 1000 plus the last instalment (for
        ' example 950, making 11950), however many months have passed.
        If intPeriods <= paymentPlan.intInstalmentPeriod Then
            decTotalDue = intPeriods * paymentPlan.decInstalmentAmount
        Else
            decTotalDue = (paymentPlan.intInstalmentPeriod - 1) * paymentPlan.decInstalmentAmount + paymentPlan.decLastInstalmentAmount
        End If
        Dim dt As DataTable
        Dim blnOpened As Boolean = cn.State <> ConnectionState.Open
        Try
            If blnOpened Then cn.Open()
            ' The first sum negates the payment lines (those with lngCustPayID) and the second
            ' adds the interest lines (those with dteIntDate). Both skip reversed lines and lines
            ' after the chosen date. An aggregate with no GROUP BY returns exactly one row, and
            ' ISNULL turns "no lines" into 0, so Rows(0) can be read below.
            Dim cmd As New SqlCommand("SELECT ISNULL(SUM(CASE WHEN D.lngCustPayID IS NOT NULL THEN -D.decAmount ELSE 0 END), 0), ISNULL(SUM(CASE WHEN D.dteIntDate IS NOT NULL THEN D.decAmount ELSE 0 END), 0) " &
                                      "FROM tblCustTransDT D INNER JOIN tblCustTrans T ON T.lngCustTrID = D.lngCustTrID WHERE T.strCustName = @SQCustName AND T.strInvDocID = @SQInvDocID AND D.dteJournalDate <= @SQDate AND D.bitReversed = 0", cn)
            cmd.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text.Trim)
            cmd.Parameters.AddWithValue("@SQInvDocID", cboHPContract.Text)
            ' The cut-off is the picker's full value, time included, not the end of that day.
            cmd.Parameters.AddWithValue("@SQDate", dtpHPAmountDueCalc.Value)
            dt = New DataTable
            Using da As New SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        Finally
            If blnOpened AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        ' The deposit is taken out of the payments before they are set against what is due. For
        ' example, due 3000, payments 3500 including a deposit of 1000, and interest 40 give 3000
        ' - 2500 + 40 = 540.
        Return decTotalDue - (CDec(dt.Rows(0)(0)) - paymentPlan.decDeposit) + CDec(dt.Rows(0)(1))
    End Function

End Class
End Namespace
