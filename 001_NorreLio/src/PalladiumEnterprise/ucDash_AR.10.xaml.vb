' Loads accounts-receivable and sales figures for three dashboard widgets and builds the
' DevExpress chart and grids that show them. Each widget's Save...Settings method disables its
' group box and clears old output from its stack panel. It then copies the current filter values
' into an ArrayList and starts a BackgroundWorker with that list. The Get...Data functions take
' those same values, turn the "<< All >>" selections into flags, and query the shared dal object
' under a lock. The Generate... functions build controls bound to class-level tables such as
' dtCustomer and dtSalesComparison, so those tables must be filled before the grids are built.
Imports System.Globalization

Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Charts


Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AR
    Inherits System.Windows.Controls.UserControl


#Region "Due Balances"

    ''' <summary>
    ''' Returns a two-item ArrayList. Item 0 is a chart table with one row per category and month,
    ''' holding the net amount, month, year and a "MMMM-yyyy" label. Item 1 is the list of distinct
    ''' categories in ascending order. When both date flags are true, document date takes
    ''' precedence.
    ''' </summary>
    Private Function GetDueBalancesData(ByVal dueBalancesTimeFrame As Integer, ByVal isDocumentDate As Boolean, ByVal isDueDate As Boolean, ByVal customerCategory As String, ByVal customerCategorySelectedValue As String, ByVal customer As String, ByVal dueBalanceFromDate As Date) As ArrayList
        Dim dataList_return As New ArrayList
        Dim oCultureInfo As New CultureInfo("en-GB")
        Dim dtChartTemp As New DataTable
        Dim isAllCategory As Boolean = False
        Dim isAllCustomer As Boolean = False

        If isDocumentDate = True Then

            ' The four branches together cover every combination, so each flag is simply whether
            ' its combo text equals the literal "<< All >>".
            If customerCategory.Equals("<< All >>") = True AndAlso customer.Equals("<< All >>") = False Then
                isAllCategory = True
                isAllCustomer = False
            ElseIf customerCategory.Equals("<< All >>") = False AndAlso customer.Equals("<< All >>") = True Then
                isAllCategory = False
                isAllCustomer = True
            ElseIf customerCategory.Equals("<< All >>") = False AndAlso customer.Equals("<< All >>") = False Then
                isAllCategory = False
                isAllCustomer = False
            ElseIf customerCategory.Equals("<< All >>") = True AndAlso customer.Equals("<< All >>") = True Then
                isAllCategory = True
                isAllCustomer = True
            End If

            ' The lock stops calls from different widgets' worker threads from using the shared
            ' dal object at the same time.
            SyncLock dal
                dtChartTemp = dal.GetDueBalancesDataDocumentDate(isAllCategory, isAllCustomer, customer, customerCategorySelectedValue, dueBalanceFromDate, mSystemVariables.PL_oCurrentUser.UserName)
            End SyncLock

        ElseIf isDueDate = True Then

            If customerCategory.Equals("<< All >>") = True AndAlso customer.Equals("<< All >>") = False Then
                isAllCategory = True
                isAllCustomer = False
            ElseIf customerCategory.Equals("<< All >>") = False AndAlso customer.Equals("<< All >>") = True Then
                isAllCategory = False
                isAllCustomer = True
            ElseIf customerCategory.Equals("<< All >>") = False AndAlso customer.Equals("<< All >>") = False Then
                isAllCategory = False
                isAllCustomer = False
            ElseIf customerCategory.Equals("<< All >>") = True AndAlso customer.Equals("<< All >>") = True Then
                isAllCategory = True
                isAllCustomer = True
            End If

            SyncLock dal
                dtChartTemp = dal.GetDueBalancesDataDueDate(isAllCategory, isAllCustomer, customer, customerCategorySelectedValue, dueBalanceFromDate, mSystemVariables.PL_oCurrentUser.UserName)
            End SyncLock

        End If

        ' Output shape for the chart. Year is stored as text, so the final "Year DESC" sort
        ' compares strings; that matches numeric order only while every year has the same number
        ' of digits.
        Dim dtChartData As New DataTable
        Dim dcCategory As New DataColumn("Category", GetType(String))
        dtChartData.Columns.Add(dcCategory)
        Dim dcSales As New DataColumn("Receivables", GetType(Decimal))
        dtChartData.Columns.Add(dcSales)
        Dim dcMonth As New DataColumn("Month", GetType(Int32))
        dtChartData.Columns.Add(dcMonth)
        Dim dcYear As New DataColumn("Year", GetType(String))
        dtChartData.Columns.Add(dcYear)
        Dim dcPeriod As New DataColumn("Period", GetType(String))
        dtChartData.Columns.Add(dcPeriod)

        Dim dvGetDistinctCustcate As New DataView(dtChartTemp)
        dvGetDistinctCustcate.Sort = "CustCate ASC"
        ' ToTable(True, "CustCate") keeps the first occurrence of each value, so the distinct
        ' categories come out in the sorted order set just above.
        Dim dtGetDistinctCustcate As DataTable = dvGetDistinctCustcate.ToTable().DefaultView.ToTable(True, "CustCate")

        Dim tmpList As New List(Of String)
        For i As Integer = 0 To dtGetDistinctCustcate.Rows.Count - 1
            tmpList.Add(dtGetDistinctCustcate.Rows(i).Item("CustCate"))
        Next

        ' Each pass builds a pivot of customers by month for one category, then collapses it into
        ' one chart row per month column.
        For i As Integer = 0 To tmpList.Count - 1 Step 1

            ' Column positions matter below. Terms, CustName and CustCate are 0 to 2, AmountTotal
            ' is 3, and month columns start at 4.
            Dim dtProcessTemp As New DataTable
            Dim dcName As New DataColumn("Terms", GetType(String))
            dtProcessTemp.Columns.Add(dcName)
            Dim dcCustomerName As New DataColumn("CustName", GetType(String))
            dtProcessTemp.Columns.Add(dcCustomerName)
            Dim dcCustomerCategory As New DataColumn("CustCate", GetType(String))
            dtProcessTemp.Columns.Add(dcCustomerCategory)
            ' AmountTotal is a Decimal column, so the running sum is held as a decimal and read
            ' back with CDec when filtering.
            Dim dcTotal As New DataColumn("AmountTotal", GetType(Decimal))
            dtProcessTemp.Columns.Add(dcTotal)

            Dim dtProcessMonths As DataTable = dtProcessTemp.Clone

            ' The month columns come from the whole query result, not just this category. Every
            ' category therefore gets a row for every month present, with 0 where it has no
            ' amounts.
            Dim dvMonthYearList As New DataView(dtChartTemp)
            dvMonthYearList.Sort = "Year DESC, Month DESC"
            Dim dtMonthYearList As DataTable = dvMonthYearList.ToTable().DefaultView.ToTable(True, "Month-Year")

            For ii As Integer = 0 To dtMonthYearList.Rows.Count - 1
                ' Each column is named by the source "Month-Year" text. Amounts are added to a
                ' column only when the key built further down matches that name exactly.
                Dim MonthYear As New DataColumn(dtMonthYearList.Rows(ii).Item("Month-Year"), GetType(Decimal))
                dtProcessMonths.Columns.Add(MonthYear)
            Next

            Dim dv As New DataView(dtChartTemp)
            ' Single quotes are doubled so a category name containing an apostrophe doesn't break
            ' the RowFilter expression.
            dv.RowFilter = "CustCate = '" & tmpList.Item(i).Replace("'", "''") & "'"
            Dim dt As DataTable = dv.ToTable()
            Dim PreviousCustomerName As String = ""
            Dim drNew As DataRow = Nothing

            ' Rows are merged per customer only while they come consecutively. The StrComp Text
            ' compare ignores case, so "ACME" followed by "Acme" shares one pivot row.
            For j As Integer = 0 To dt.Rows.Count - 1
                If StrComp(PreviousCustomerName, dt.Rows(j).Item("CustName"), CompareMethod.Text) <> 0 Then
                    drNew = dtProcessMonths.Rows.Add
                    drNew("Terms") = CStr(dt.Rows(j).Item("Term"))
                    drNew("CustCate") = CStr(dt.Rows(j).Item("CustCate"))
                    drNew("CustName") = CStr(dt.Rows(j).Item("CustName"))
                    ' Zeroes AmountTotal and every month column of a new row, so the += below
                    ' starts from 0 rather than DBNull.
                    For jj As Integer = 3 To dtProcessMonths.Columns.Count - 1
                        drNew(jj) = 0D
                    Next
                End If

                PreviousCustomerName = dt.Rows(j).Item("CustName")
                Dim CurrentCustomerCategory As String = dt.Rows(j).Item("CustCate")
                Dim CurrentDueDate As Date = dt.Rows(j).Item("DueDate")
                Dim CurrentJournalDate As Date = dt.Rows(j).Item("JournalDate")

                ' The running total gets every amount, including amounts whose month has no
                ' matching column.
                drNew("AmountTotal") += CDec(dt.Rows(j).Item("Amount"))
                Dim monthyear As String = String.Empty

                ' The month key has no leading zero. For example, month 3 gives "3-" followed by
                ' the four-digit year, matching source names only if they use the same form.
                If isDocumentDate = True Then
                    monthyear = CStr(CurrentJournalDate.Month) & "-" & CStr(CurrentJournalDate.Year)
                ElseIf isDueDate = True Then
                    monthyear = CStr(CurrentDueDate.Month) & "-" & CStr(CurrentDueDate.Year)
                End If

                If dtProcessMonths.Columns.Contains(monthyear) = True Then
                    drNew(monthyear) += CDec(dt.Rows(j).Item("Amount"))
                End If
            Next

            ' Customers whose amounts net to exactly zero are dropped, so they add nothing to the
            ' monthly sums. The loop walks backwards so RemoveAt does not shift rows that have not
            ' been checked yet.
            For j As Integer = dtProcessMonths.Rows.Count - 1 To 0 Step -1
                If CDec(dtProcessMonths.Rows(j).Item("AmountTotal")) = 0 Then
                    dtProcessMonths.Rows.RemoveAt(j)
                End If
            Next

            ' Starts at index 4 to skip the three text columns and AmountTotal, leaving only month
            ' columns.
            For j As Integer = 4 To dtProcessMonths.Columns.Count - 1
                Dim drNewTemp As DataRow = dtChartData.Rows.Add
                drNewTemp("Category") = tmpList.Item(i)
                ' SUM over a table with no rows, for example after every customer was removed,
                ' returns DBNull, so 0 is stored instead. The brackets are needed because the
                ' column names contain a hyphen.
                If System.DBNull.Value.Equals(dtProcessMonths.Compute("SUM([" & dtProcessMonths.Columns(j).ColumnName & "])", "")) Then
                    drNewTemp("Receivables") = 0D
                Else
                    drNewTemp("Receivables") = dtProcessMonths.Compute("SUM([" & dtProcessMonths.Columns(j).ColumnName & "])", "")
                End If

                ' Splits the column name on "-" into month and year. The strings are converted to
                ' Integer implicitly, so a name that isn't "number-number" throws here.
                Dim m As Integer = dtProcessMonths.Columns(j).ColumnName.Split("-"c)(0)
                Dim y As Integer = dtProcessMonths.Columns(j).ColumnName.Split("-"c)(1)
                drNewTemp.Item("Month") = m
                drNewTemp.Item("Year") = y

                ' Day 1 is used only to build a date for the label. "MMMM" gives the month name in
                ' the current thread culture.
                Dim datson As Date = New Date(y, m, 1)
                drNewTemp("Period") = datson.ToString("MMMM-yyyy")
            Next
        Next

        ' Newest period first, then categories alphabetically within each period, which orders the
        ' points for the chart.
        Dim dvfinal As New DataView(dtChartData)
        dvfinal.Sort = "Year DESC, Month DESC, Category ASC"
        Dim dtFinal As DataTable = dvfinal.ToTable()

        ' The caller must read the items by position: 0 is the chart table, 1 is the category
        ' list.
        dataList_return.Add(dtFinal)
        dataList_return.Add(tmpList)
        Return dataList_return
    End Function

    ''' <summary>
    ''' Controls are read here, on the UI thread, because WPF controls may not be touched from the
    ''' worker thread. RemoveAt(1) needs the panel to have at least two children.
    ''' </summary>
    Private Sub SaveDueBalancesSettings()
        gbDueBalances.IsEnabled = False
        spDueBalances.Children.RemoveAt(1)

        Dim bgDueBalance As New System.ComponentModel.BackgroundWorker
        AddHandler bgDueBalance.DoWork, AddressOf bgDueBalance_DoWork
        AddHandler bgDueBalance.RunWorkerCompleted, AddressOf bgDueBalance_RunWorkerCompleted
        ' The order of the items mirrors the parameter order of GetDueBalancesData: time-frame
        ' index, document-date flag, due-date flag, category text, category value, customer text,
        ' from-date.
        Dim parameters As New ArrayList
        parameters.Add(cboDueBalancesTimeFrame.SelectedIndex)
        parameters.Add(rdbDueBalancesDocumentDate.IsChecked)
        parameters.Add(rdbDueBalancesDueDate.IsChecked)
        parameters.Add(cboCustomerCategory.Text)
        parameters.Add(cboCustomerCategory.SelectedValue)
        parameters.Add(cboCustomers.Text)
        parameters.Add(dpDueBalancesFrom.EditValue)
        bgDueBalance.RunWorkerAsync(parameters)
    End Sub
#End Region

    ''' <summary>
    ''' Builds a 250-pixel-high chart with a visible legend. GetDueBalancesDataForChart fills the
    ''' diagram before the Y axis is replaced with one formatted as a number with two decimals.
    ''' </summary>
    Private Function GenerateFilteredDueBalancesChart() As ChartControl
        Dim dueBalanceChart As New ChartControl
        dueBalanceChart.Margin = New System.Windows.Thickness(0, 5, 0, 0)
        dueBalanceChart.Height = 250
        dueBalanceChart.Legend = New Legend
        dueBalanceChart.Legend.Visibility = System.Windows.Visibility.Visible

        ' Create a new diagram.
        Dim diagram As New XYDiagram2D()
        dueBalanceChart.Diagram = diagram

        GetDueBalancesDataForChart(diagram)

        diagram.AxisY = New AxisY2D()
        diagram.AxisY.NumericOptions = New NumericOptions()
        diagram.AxisY.NumericOptions.Format = NumericFormat.Number
        diagram.AxisY.NumericOptions.Precision = 2

        ' Lets the user scroll along the X axis when there are more periods than fit.
        diagram.EnableAxisXNavigation = True
        dueBalanceChart.EnableAnimation = True
        dueBalanceChart.Animate()
        Return dueBalanceChart
    End Function

#Region "Customer Sales"

    ''' <summary>
    ''' Returns the customer table from dal. The two "All" flags come from the combo texts as in the
    ''' other queries, and the tools-mode flag is copied from the main form's blnBPToolsMode in
    ''' every branch.
    ''' </summary>
    Private Function GetCustomerData(ByVal customerCategory As String, ByVal customerCategorySelectedValue As String, ByVal customer As String) As DataTable
        Dim dtb As New DataTable
        Dim isAllCategory As Boolean = False
        Dim isAllCustomer As Boolean = False
        Dim isBPToolsMode As Boolean = False

        If customerCategory.Equals("<< All >>") = True AndAlso customer.Equals("<< All >>") = True Then
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                isBPToolsMode = False
            Else
                isBPToolsMode = True
            End If
            isAllCategory = True
            isAllCustomer = True
        ElseIf customerCategory.Equals("<< All >>") = True AndAlso customer.Equals("<< All >>") = False Then
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                isBPToolsMode = False
            Else
                isBPToolsMode = True
            End If
            isAllCategory = True
            isAllCustomer = False
        ElseIf customerCategory.Equals("<< All >>") = False AndAlso customer.Equals("<< All >>") = True Then
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                isBPToolsMode = False
            Else
                isBPToolsMode = True
            End If
            isAllCategory = False
            isAllCustomer = True
        ElseIf customerCategory.Equals("<< All >>") = False AndAlso customer.Equals("<< All >>") = False Then
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                isBPToolsMode = False
            Else
                isBPToolsMode = True
            End If
            isAllCategory = False
            isAllCustomer = False
        End If

        ' Held for the same reason as the other dal calls: worker threads share this one object.
        SyncLock dal
            dtb = dal.GetCustomerData(isAllCategory, isAllCustomer, isBPToolsMode, customer, customerCategorySelectedValue, mSystemVariables.PL_oCurrentUser.UserName)
        End SyncLock
        Return dtb
    End Function

    ''' <summary>
    ''' Removes the two children at indices 1 and 2, so the panel must hold at least three, then
    ''' queues the query with a snapshot of the filter controls.
    ''' </summary>
    Private Sub SaveCustomerSalesSettings()
        gbCustomerSales.IsEnabled = False
        spCustomerSales.Children.RemoveRange(1, 2)

        Dim bgCustomerSales As New System.ComponentModel.BackgroundWorker
        AddHandler bgCustomerSales.DoWork, AddressOf bgCustomerSales_DoWork
        AddHandler bgCustomerSales.RunWorkerCompleted, AddressOf bgCustomerSales_RunWorkerCompleted
        ' Order matches GetCustomerData: category text, category value, customer text.
        Dim parameters As New ArrayList
        parameters.Add(cboCustomerCategory.Text)
        parameters.Add(cboCustomerCategory.SelectedValue)
        parameters.Add(cboCustomers.Text)
        bgCustomerSales.RunWorkerAsync(parameters)
    End Sub

    ''' <summary>
    ''' Builds a read-only customer grid on the shared tableCustomerSalesView and binds it to
    ''' dtCustomer. AutoWidth is set twice; the later True is the value that applies.
    ''' </summary>
    Private Function GenerateFilteredCustomerGridControl() As GridControl
        Dim myGrid As New GridControl
        myGrid.Margin = New System.Windows.Thickness(0, 5, 0, 0)
        myGrid.Height = 190

        tableCustomerSalesView.ShowTotalSummary = True

        tableCustomerSalesView.AutoWidth = False
        tableCustomerSalesView.ShowGroupPanel = False
        tableCustomerSalesView.NavigationStyle = DevExpress.Xpf.Grid.GridViewNavigationStyle.Row
        tableCustomerSalesView.ShowIndicator = False
        tableCustomerSalesView.AutoWidth = True

        myGrid.View = tableCustomerSalesView

        ' Each column is added to the grid before its FieldName is set. FieldName must match a
        ' column name in dtCustomer or the cells stay empty.
        Dim gcCustomerNumber As New DevExpress.Xpf.Grid.GridColumn
        myGrid.Columns.Add(gcCustomerNumber)
        gcCustomerNumber.FieldName = "CustomerNumber"
        gcCustomerNumber.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcCustomerNumber.Header = "Customer Number"

        Dim gcCustomerName As New DevExpress.Xpf.Grid.GridColumn
        myGrid.Columns.Add(gcCustomerName)
        gcCustomerName.FieldName = "CustomerName"
        gcCustomerName.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcCustomerName.Header = "Customer Name"

        Dim gcCategory As New DevExpress.Xpf.Grid.GridColumn
        myGrid.Columns.Add(gcCategory)
        gcCategory.FieldName = "Category"
        gcCategory.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcCategory.Header = "Customer Category"

        Dim gcPurchases As New DevExpress.Xpf.Grid.GridColumn
        myGrid.Columns.Add(gcPurchases)
        gcPurchases.FieldName = "Purchases"
        gcPurchases.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcPurchases.Header = "Purchases"
        gcPurchases.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        ' The numeric "N2" mask is used only as the display format, showing two decimals with
        ' group separators.
        Dim moneyEditSettings As New TextEditSettings
        moneyEditSettings.MaskUseAsDisplayFormat = True
        moneyEditSettings.Mask = "N2"
        moneyEditSettings.MaskType = MaskType.Numeric
        gcPurchases.EditSettings = moneyEditSettings

        Dim gcContact As New DevExpress.Xpf.Grid.GridColumn
        myGrid.Columns.Add(gcContact)
        gcContact.FieldName = "Contact"
        gcContact.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcContact.Header = "Contact"

        Dim gcTelephoneNumber As New DevExpress.Xpf.Grid.GridColumn
        myGrid.Columns.Add(gcTelephoneNumber)
        gcTelephoneNumber.FieldName = "TelephoneNumber"
        gcTelephoneNumber.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcTelephoneNumber.Header = "Telephone Number"

        AddHandler myGrid.CurrentItemChanged, AddressOf gcCustomer_CurrentItemChanged
        AddHandler myGrid.CustomColumnDisplayText, AddressOf gcCustomer_CustomColumnDisplayText

        myGrid.ItemsSource = dtCustomer.DefaultView
        ' Row handle 0 is the first visible row, so the first customer is focused as soon as the
        ' grid is bound.
        myGrid.View.FocusedRowHandle = 0

        ' The footer sums Purchases and prefixes the home currency symbol. For example, rows of
        ' 1000 and 234.5 show the symbol followed by " 1,234.50".
        myGrid.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem With {.FieldName = "Purchases", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

        Return myGrid
    End Function

    ''' <summary>
    ''' Replaces the mask display for Purchases with the currency symbol, a space and a "#,##0.00"
    ''' number. Separators follow the current culture. Other columns keep their default text.
    ''' </summary>
    Private Sub gcCustomer_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.Xpf.Grid.CustomColumnDisplayTextEventArgs)
        If e.Column.FieldName.Equals("Purchases") Then
            e.DisplayText = mSystemVariables.PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", e.Value)
        End If
    End Sub
#End Region


#Region "Sales Comparison"

    ''' <summary>
    ''' Returns the old-versus-new customer sales table from dal. Today's date is passed as an extra
    ''' reference date next to the comparison range and the customer-since date.
    ''' </summary>
    Private Function GetSalesComparisonData(ByVal customerCategory As String, ByVal customerCategorySelectedValue As String, ByVal customer As String, ByVal comparisonFromDate As Date, ByVal comparisonToDate As Date, ByVal customerSinceFromDate As Date) As DataTable
        Dim dtb As New DataTable
        Dim isAllCategory As Boolean = False
        Dim isAllCustomer As Boolean = False

        If customerCategory.Equals("<< All >>") = True AndAlso customer.Equals("<< All >>") = False Then
            isAllCategory = True
            isAllCustomer = False
        ElseIf customerCategory.Equals("<< All >>") = False AndAlso customer.Equals("<< All >>") = True Then
            isAllCategory = False
            isAllCustomer = True
        ElseIf customerCategory.Equals("<< All >>") = False AndAlso customer.Equals("<< All >>") = False Then
            isAllCategory = False
            isAllCustomer = False
        ElseIf customerCategory.Equals("<< All >>") = True AndAlso customer.Equals("<< All >>") = True Then
            isAllCategory = True
            isAllCustomer = True
        End If

        SyncLock dal
            dtb = dal.GetSalesComparisonData(isAllCategory, isAllCustomer, customer, customerCategorySelectedValue, comparisonFromDate, comparisonToDate, customerSinceFromDate, Date.Today)
        End SyncLock
        Return dtb
    End Function

    ''' <summary>
    ''' Same pattern as the other Save...Settings methods: disable the group, remove children 1 and
    ''' 2, and queue the query with the filter values.
    ''' </summary>
    Private Sub SaveSalesComparisonSettings()
        gbSalesComparison.IsEnabled = False
        spSalesComparison.Children.RemoveRange(1, 2)

        Dim bgSalesComparison As New System.ComponentModel.BackgroundWorker
        AddHandler bgSalesComparison.DoWork, AddressOf bgSalesComparison_DoWork
        AddHandler bgSalesComparison.RunWorkerCompleted, AddressOf bgSalesComparison_RunWorkerCompleted
        ' Order matches GetSalesComparisonData: category text, category value, customer text,
        ' comparison from-date, to-date, customer-since date.
        Dim parameters As New ArrayList
        parameters.Add(cboCustomerCategory.Text)
        parameters.Add(cboCustomerCategory.SelectedValue)
        parameters.Add(cboCustomers.Text)
        parameters.Add(dpSalesComparisonFromDate.EditValue)
        parameters.Add(dpSalesComparisonToDate.EditValue)
        parameters.Add(dpCustomerSinceFromDate.EditValue)
        bgSalesComparison.RunWorkerAsync(parameters)
    End Sub

    ''' <summary>
    ''' Builds a read-only grid on the shared tableSalesComparisonView, bound to dtSalesComparison,
    ''' with item category and the two net sales columns.
    ''' </summary>
    Private Function GenerateFilteredSalesComparisonGridControl() As GridControl
        Dim myGrid As New GridControl
        myGrid.Margin = New System.Windows.Thickness(0, 5, 0, 0)
        myGrid.Height = 190

        tableSalesComparisonView.ShowTotalSummary = True

        tableSalesComparisonView.AutoWidth = False
        tableSalesComparisonView.ShowGroupPanel = False
        tableSalesComparisonView.NavigationStyle = DevExpress.Xpf.Grid.GridViewNavigationStyle.Row
        tableSalesComparisonView.ShowIndicator = False
        tableSalesComparisonView.AutoWidth = True

        myGrid.View = tableSalesComparisonView

        Dim gcItemCategory As New DevExpress.Xpf.Grid.GridColumn
        myGrid.Columns.Add(gcItemCategory)
        gcItemCategory.FieldName = "ItemCategory"
        gcItemCategory.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcItemCategory.Header = "Item Category"

        ' Despite the variable name, this column shows the OldCustomer field.
        Dim gcCriteria As New DevExpress.Xpf.Grid.GridColumn
        myGrid.Columns.Add(gcCriteria)
        gcCriteria.FieldName = "OldCustomer"
        gcCriteria.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcCriteria.Header = "Old Customer(Net Sales Value)"
        gcCriteria.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim moneyEditSettings As New TextEditSettings
        moneyEditSettings.MaskUseAsDisplayFormat = True
        moneyEditSettings.Mask = "N2"
        moneyEditSettings.MaskType = MaskType.Numeric
        gcCriteria.EditSettings = moneyEditSettings

        Dim gcCustomerSalesAmount As New DevExpress.Xpf.Grid.GridColumn
        myGrid.Columns.Add(gcCustomerSalesAmount)
        gcCustomerSalesAmount.FieldName = "NewCustomer"
        gcCustomerSalesAmount.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcCustomerSalesAmount.Header = "New Customer(Net Sales Value)"
        gcCustomerSalesAmount.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        ' A separate settings object is created for the second money column rather than sharing
        ' the first one.
        Dim moneyEditSettings1 As New TextEditSettings
        moneyEditSettings1.MaskUseAsDisplayFormat = True
        moneyEditSettings1.Mask = "N2"
        moneyEditSettings1.MaskType = MaskType.Numeric
        gcCustomerSalesAmount.EditSettings = moneyEditSettings1

        AddHandler myGrid.CustomColumnDisplayText, AddressOf gcSalesComparison_CustomColumnDisplayText

        myGrid.ItemsSource = dtSalesComparison.DefaultView

        ' Each money column gets its own footer sum, formatted with the home currency symbol like
        ' the cells.
        myGrid.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem With {.FieldName = "OldCustomer", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        myGrid.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem With {.FieldName = "NewCustomer", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

        Return myGrid
    End Function

    ''' <summary>
    ''' Applies the currency text to both money columns. The item category column is left unchanged.
    ''' </summary>
    Private Sub gcSalesComparison_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.Xpf.Grid.CustomColumnDisplayTextEventArgs)
        If e.Column.FieldName.Equals("OldCustomer") Or e.Column.FieldName.Equals("NewCustomer") Then
            e.DisplayText = mSystemVariables.PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", e.Value)
        End If
    End Sub

#End Region

End Class
End Namespace
