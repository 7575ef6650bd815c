' Shows a company dashboard whose four tabs (company snapshot, outstanding sales orders,
' outstanding purchase orders and today's transactions) are filled from SQL Server through the
' connection cn. Load relabels the customer and vendor columns and calls RefreshForm, and each tab
' change calls RefreshForm again. RefreshForm runs the one loader that matches the selected tab.
' Each loader opens cn only if it is not already open, runs its query, fills its ListView, and
' closes cn in Finally. On any error the loader shows ErrorDialog and clears or blanks its view
' rather than leaving partial data.
Imports System.Windows
Imports NorreLio.Palladium.Common
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmBusManager

    ''' <summary>
    ''' Column headers take the configured customer and vendor names, so the same form fits whatever
    ''' naming the company uses, for example "Client Number".
    ''' </summary>
    Private Sub frmBusManager_Load(sender As Object, e As EventArgs) Handles Me.Load

        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName
        ColumnHeader11.Text = mSystemVariables.PL_NameCustomer & " Number"
        ColumnHeader4.Text = mSystemVariables.PL_NameVendors & " Number"
        ColumnHeader19.Text = mSystemVariables.PL_NameCustomer & " / " & mSystemVariables.PL_NameVendors

        RefreshForm()

        Dim nDpi As Integer
        Using g As Drawing.Graphics = Me.CreateGraphics()
            nDpi = CInt(g.DpiX)
            Dim dpiY As Integer = CInt(g.DpiY)
        End Using

        ' Fonts are resized only when the horizontal DPI is strictly between 100 and 125; 120
        ' (125% scaling) qualifies, while 96 and 144 do not.
        If (100 < nDpi And 125 > nDpi) Then
            Dim lstToIgnore As New List(Of String)
            Dim x As New FontResize
            FontResize.ChangeFontSize(Me, lstToIgnore)
        End If


    End Sub

    Private Sub frmBusManager_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click

        ' BringToFront does not restore a minimized window, so the main form is set back to Normal
        ' first.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Every tab switch runs the queries again, so returning to a tab shows current data rather
    ''' than what was loaded earlier.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Tabs are tested in order and the method exits on the first match; any other tab loads
    ''' nothing.
    ''' </summary>
    Sub RefreshForm()

        'WHAT TAB ARE WE IN?
        If tabMain.SelectedTab Is tpgSalesOrders Then
            'ORDERS OUTSTANDING
            DoOrdersOutstanding()

            Exit Sub
        End If
        If tabMain.SelectedTab Is tpgSnapShot Then
            'SNAP-SHOT
            DoSnapShot()
            Exit Sub
        End If

        If tabMain.SelectedTab Is tpgPurchOrders Then
            'ORDERS OUTSTANDING
            DoPurchaseOrders()

            Exit Sub
        End If

        If tabMain.SelectedTab Is tpgTodayTrans Then
            DoDayTrans()

            Exit Sub
        End If

    End Sub
    Private Sub DoSnapShot()
        ' decAmount holds the type 1 total and decAmount2 the type 2 total, so equity is their
        ' difference (1000 - 400 shows 600); profit is likewise decAmount3 - decAmount4 from types
        ' 4 and 5.
        Dim decAmount As Decimal

        Try

            ' ISNULL in each query turns an empty account type into 0, so CDec never receives
            ' DBNull.
            If cn.State <> ConnectionState.Open Then cn.Open()


            'ASSETS
            Dim cmd As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 1", cn)

            decAmount = CDec(cmd.ExecuteScalar())

            ' Rows 0, 1, 3, 6, 7 and 9 are fixed positions in lvwCoSnapshot, and each must already
            ' exist or Item throws into the Catch.
            lvwCoSnapshot.Items.Item(0).SubItems(1).Text = oCurrencyFormat.FormatNumberToCurrency(decAmount, PL_HomeCurrencyCode)

            'LIABILITIES
            cmd = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 2", cn)

            Dim decAmount2 As Decimal

            decAmount2 = CDec(cmd.ExecuteScalar())

            lvwCoSnapshot.Items.Item(1).SubItems(1).Text = oCurrencyFormat.FormatNumberToCurrency(decAmount2, PL_HomeCurrencyCode)

            'INCOME
            cmd = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 4", cn)
            Dim decAmount3 As Decimal

            decAmount3 = CDec(cmd.ExecuteScalar())

            lvwCoSnapshot.Items.Item(6).SubItems(1).Text = oCurrencyFormat.FormatNumberToCurrency(decAmount3, PL_HomeCurrencyCode)

            'EXP
            cmd = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 5", cn)
            Dim decAmount4 As Decimal

            decAmount4 = CDec(cmd.ExecuteScalar())

            lvwCoSnapshot.Items.Item(7).SubItems(1).Text = oCurrencyFormat.FormatNumberToCurrency(decAmount4, PL_HomeCurrencyCode)

            'EQUITY
            lvwCoSnapshot.Items.Item(3).SubItems(1).Text = oCurrencyFormat.FormatNumberToCurrency(decAmount - decAmount2, PL_HomeCurrencyCode)

            'PROFIT
            lvwCoSnapshot.Items.Item(9).SubItems(1).Text = oCurrencyFormat.FormatNumberToCurrency(decAmount3 - decAmount4, PL_HomeCurrencyCode)

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

            ' All six cells are blanked so a failure partway through leaves no mix of fresh and
            ' stale figures.
            lvwCoSnapshot.Items.Item(0).SubItems(1).Text = ""
            lvwCoSnapshot.Items.Item(1).SubItems(1).Text = ""
            lvwCoSnapshot.Items.Item(6).SubItems(1).Text = ""
            lvwCoSnapshot.Items.Item(7).SubItems(1).Text = ""
            lvwCoSnapshot.Items.Item(3).SubItems(1).Text = ""
            lvwCoSnapshot.Items.Item(9).SubItems(1).Text = ""


        Finally

            ' Closing sits in its own Try, so an error on close cannot escape Finally and hide the
            ' original exception.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Lists sales orders of intDocType 1 that are not cleared, oldest journal date first; the
    ''' amount is decTotal for home-currency orders and decTotalF when bitIsForeign is set.
    ''' </summary>
    Private Sub DoOrdersOutstanding()
        Dim lvw As ListViewItem

        ' The list is cleared before reading, so repeated refreshes do not append duplicate rows.
        lvwSO.Items.Clear()

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()


            Dim cmd As SqlCommand = New SqlCommand("SELECT strOrdDocID, dteJournalDate, dteRequired, strCustName, strCurrency, CASE bitIsForeign WHEN 0 THEN decTotal ELSE decTotalF END FROM tblOrderDoc WHERE (intDocType = 1) AND (bitCleared = 0) ORDER BY dteJournalDate ASC", cn)
            Using Rd As SqlClient.SqlDataReader = cmd.ExecuteReader
                While Rd.Read()

                    lvw = lvwSO.Items.Add(CStr(Rd.Item(0)))
                    ' A null date in any row makes CDate throw, and the Catch then empties the
                    ' whole list.
                    lvw.SubItems.Add(Format(CDate(Rd.Item(1)), "SHORT DATE"))
                    lvw.SubItems.Add(Format(CDate(Rd.Item(2)), "SHORT DATE"))
                    lvw.SubItems.Add(CStr(Rd.Item(3)))
                    ' The amount is formatted with the order's own currency code from column 4,
                    ' not the home currency.
                    lvw.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(Rd.Item(5)), CStr(Rd.Item(4))))

                End While

                Rd.Close()
            End Using

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

            ' Rows added before the error are removed so the view never shows a partial result.
            lvwSO.Items.Clear()

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Loads purchase orders from tblOrderDocP the same way DoOrdersOutstanding loads sales orders,
    ''' showing vendor names and the same amount selection by bitIsForeign.
    ''' </summary>
    Private Sub DoPurchaseOrders()
        Dim lvw As ListViewItem

        lvwPO.Items.Clear()

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()


            Dim cmd As SqlCommand = New SqlCommand("SELECT strOrdPDocID, dteJournalDate, dteRequired, strVendName, strCurrency, CASE bitIsForeign WHEN 0 THEN decTotal ELSE decTotalF END FROM tblOrderDocP WHERE (intDocType = 1) AND (bitCleared = 0) ORDER BY dteJournalDate ASC", cn)
            Using Rd As SqlClient.SqlDataReader = cmd.ExecuteReader
                While Rd.Read()

                    lvw = lvwPO.Items.Add(CStr(Rd.Item(0)))
                    lvw.SubItems.Add(Format(CDate(Rd.Item(1)), "SHORT DATE"))
                    lvw.SubItems.Add(Format(CDate(Rd.Item(2)), "SHORT DATE"))
                    lvw.SubItems.Add(CStr(Rd.Item(3)))
                    lvw.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(Rd.Item(5)), CStr(Rd.Item(4))))

                End While

                Rd.Close()
            End Using

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

            lvwPO.Items.Clear()

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub


    ''' <summary>
    ''' Lists invoices, purchases, receipts and payments whose system date equals the session date,
    ''' and the first column labels which source each row came from.
    ''' </summary>
    Private Sub DoDayTrans()
        Dim lvw As ListViewItem

        lvwDayTrans.Items.Clear()


        Try

            If cn.State <> ConnectionState.Open Then cn.Open()


            ' Receipts and payments exclude both reversed entries and their reversals, so a
            ' cancelled payment and its reversal both drop out. UNION also removes rows that are
            ' identical across all selected columns, and with no ORDER BY the row order is not
            ' fixed.
            Dim cmd As SqlCommand = New SqlCommand("SELECT 'Invoices',strInvDocID,dteSystemDate,dteJournalDate,strUserName,strCustName,strCurrency,CASE bitIsForeign WHEN 0 THEN decTotal ELSE decTotalF END FROM tblInvoiceDoc WHERE dteSystemDate = @SQStart " &
                                                   "UNION SELECT 'Purchases',strInvPDocID,dteSystemDate,dteJournalDate,strUserName,strVendName,strCurrency,CASE bitIsForeign WHEN 0 THEN decTotal ELSE decTotalF END FROM tblInvoiceDocP WHERE dteSystemDate = @SQStart " &
                                                   "UNION SELECT 'Receipts',strSource,dteSystemDate,dteJournalDate,strUserName,strCustName,strCurrency,CASE bitIsForeign WHEN 0 THEN decAmount ELSE decAmountF END FROM tblCustPay WHERE dteSystemDate = @SQStart AND bitReversed = 0 AND bitReversal = 0 " &
                                                   "UNION SELECT 'Payments',strSource,dteSystemDate,dteJournalDate,strUserName,strVendName,strCurrency,CASE bitIsForeign WHEN 0 THEN decAmount ELSE decAmountF END FROM tblVendPay WHERE dteSystemDate = @SQStart AND bitReversed = 0 AND bitReversal = 0", cn)

            ' The single parameter serves all four SELECTs, and the equality test matches only
            ' rows whose dteSystemDate equals the session value exactly.
            cmd.Parameters.AddWithValue("@SQStart", Settings.mSysVariables.dteSessionDate)

            Using Rd As SqlClient.SqlDataReader = cmd.ExecuteReader
                While Rd.Read()

                    lvw = lvwDayTrans.Items.Add(CStr(Rd.Item(0)))
                    lvw.SubItems.Add(CStr(Rd.Item(1)))
                    lvw.SubItems.Add(Format(CDate(Rd.Item(2)), "SHORT DATE"))
                    lvw.SubItems.Add(Format(CDate(Rd.Item(3)), "SHORT DATE"))
                    lvw.SubItems.Add(CStr(Rd.Item(4)))
                    lvw.SubItems.Add(CStr(Rd.Item(5)))
                    ' Column 7 holds the amount chosen by bitIsForeign, and column 6 holds the
                    ' currency code used to format it.
                    lvw.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(Rd.Item(7)), CStr(Rd.Item(6))))

                End While

                Rd.Close()
            End Using

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

            lvwDayTrans.Items.Clear()

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub
End Class
End Namespace
