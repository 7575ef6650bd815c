' Builds the data and charts for the home dashboard's receivables, payables and bank balances
' panels. The receivable and payable loaders query the shared dal object under a lock and store
' the raw rows in module fields. They then regroup the rows into one total per category per month
' and return that table together with the category list in an ArrayList. The Save...Settings
' methods disable a panel, remove its second child element, and start a BackgroundWorker with the
' current filter values as its argument. The chart builders create a DevExpress ChartControl and
' fill its diagram from module fields such as dtPayables and the stored category lists.
Imports DevExpress.Xpf.Charts

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Home
    Inherits System.Windows.Controls.UserControl

#Region "Receivables"


    ''' <summary>
    ''' Returns an ArrayList whose item 0 is the per-category, per-month receivable table and whose
    ''' item 1 is the ascending List(Of String) of customer categories. As a side effect it
    ''' overwrites the module field dtReceivables. custCategory must not be Nothing, because calling
    ''' Equals on it would throw.
    ''' </summary>
    Private Function GetReceivableData(ByVal custCategory As String, ByVal custCategoryValue As String, ByVal receivableAsAt As Date, ByVal userName As String) As ArrayList

        Dim arrResult As New ArrayList()

        Dim ci As New Globalization.CultureInfo("en-GB")

        Dim isAll As Boolean = False

        ' Only the exact display text "<< All >>" selects all categories. Any other text makes the
        ' query use custCategoryValue as the category.
        If Not custCategory.Equals("<< All >>") Then
            isAll = False
        Else
            isAll = True
        End If

        ' Every dal call in this file locks the same dal object, so these loaders never run
        ' queries against it at the same time.
        SyncLock dal
            dtReceivables = dal.GetReceivableData(isAll, custCategoryValue, receivableAsAt, userName)
        End SyncLock

        'setup the table
        Dim dt As New DataTable()
        Dim col1 As New DataColumn("Category", GetType(String))
        dt.Columns.Add(col1)

        Dim col2 As New DataColumn("Receivables", GetType(Decimal))
        dt.Columns.Add(col2)

        Dim col3 As New DataColumn("Month", GetType(Integer))
        dt.Columns.Add(col3)

        ' Year is stored as text while Month is an Integer. The final sort on Year is therefore
        ' textual, which still orders four-digit years correctly.
        Dim col4 As New DataColumn("Year", GetType(String))
        dt.Columns.Add(col4)

        Dim col5 As New DataColumn("Period", GetType(String))
        dt.Columns.Add(col5)

        Dim col6 As New DataColumn("AmountRunningTotal", GetType(Decimal))
        dt.Columns.Add(col6)

        Dim dvOrderByYear As New DataView(dtReceivables)
        dvOrderByYear.Sort = "CustCate ASC"

        ' ToTable(True, ...) keeps the first occurrence of each value in row order, so the
        ' distinct categories come out in the ascending order set by the sort above.
        Dim distCus As DataTable = dvOrderByYear.ToTable().DefaultView.ToTable(True, "CustCate")

        Dim lstCategories As New List(Of String)

        For countCat As Integer = 0 To distCus.Rows.Count - 1
            lstCategories.Add(distCus.Rows(countCat).Item("CustCate"))
        Next

        'setup the receivable table
        Dim entityDtTemplate As New DataTable
        Dim terms As New DataColumn("Terms", GetType(String))
        entityDtTemplate.Columns.Add(terms)

        Dim custName As New DataColumn("CustName", GetType(String))
        entityDtTemplate.Columns.Add(custName)

        Dim custCate As New DataColumn("CustCate", GetType(String))
        entityDtTemplate.Columns.Add(custCate)

        Dim amountT As New DataColumn("AmountTotal", GetType(Decimal))
        entityDtTemplate.Columns.Add(amountT)

        'begin to extract data by category, by month, by year
        For count As Integer = 0 To lstCategories.Count - 1

            'to separate each entity term table 
            Dim entityDt As DataTable = entityDtTemplate.Clone

            'get the distinct month and year
            Dim dvOrderByMonthYear As New DataView(dtReceivables)
            dvOrderByMonthYear.Sort = "Year DESC, Month DESC"

            ' Distinct month keys across all categories, newest first, for example "3-2024",
            ' "2-2024", "12-2023". Each key becomes a column and also one pass of the term loop
            ' below.
            Dim distMonYear As DataTable = dvOrderByMonthYear.ToTable().DefaultView.ToTable(True, "Month-Year")

            For monYearCount As Integer = 0 To distMonYear.Rows.Count - 1

                'setup the receivable table
                Dim monthYearColumn As New DataColumn(distMonYear.Rows(monYearCount).Item("Month-Year"), GetType(Decimal))
                entityDt.Columns.Add(monthYearColumn)

            Next


            'to setup and populate a table for each category
            Dim totalEntry As DataTable

            'to get the entity term group by category, year and month
            Dim dvCategory As New DataView(dtReceivables)
            ' Doubling apostrophes keeps a name such as O'Neil valid inside the RowFilter string
            ' literal ('O''Neil').
            dvCategory.RowFilter = "CustCate = '" & Replace(lstCategories(count), "'", "''") & "'"
            totalEntry = dvCategory.ToTable()

            'begin constructing terms of past receivables of previous year(s) from gathered data
            For term As Integer = 0 To distMonYear.Rows.Count - 1

                Dim custName2 As String = ""
                Dim topRow As DataRow = Nothing

                ' The newest period (term 0) uses the rows already loaded into dtReceivables. Each
                ' older period refetches the category's data as at that month's end. It then
                ' rebuilds entityDt with only the month columns present in the refetched rows.
                If term > 0 Then
                    ' Each key splits into month then year, so "3-2024" calls
                    ' GetReceivableMonthData with month 3 and year 2024. The strings are converted
                    ' implicitly to the Integer parameters.
                    totalEntry = GetReceivableMonthData(CStr(distMonYear.Rows(term).Item(0)).Split("-")(0), CStr(distMonYear.Rows(term).Item(0)).Split("-")(1), lstCategories(count))
                    entityDt = entityDtTemplate.Clone

                    Dim dvOrderByMonthYear2 As New DataView(totalEntry)
                    dvOrderByMonthYear2.Sort = "Year DESC, Month DESC"

                    Dim distMonYear2Sorted As DataTable = dvOrderByMonthYear2.ToTable().DefaultView.ToTable(True, "Month-Year")


                    For monYearCount2 As Integer = 0 To distMonYear2Sorted.Rows.Count - 1

                        'setup the receivable table
                        Dim monthYearColumn2 As New DataColumn(distMonYear2Sorted.Rows(monYearCount2).Item("Month-Year"), GetType(Decimal))
                        entityDt.Columns.Add(monthYearColumn2)

                    Next
                End If


                ' Rows are grouped by consecutive CustName, compared without regard to case. A new
                ' customer row starts only when the name differs from the previous row's. A
                ' customer appearing again after another name therefore gets a second row.
                For countItem As Integer = 0 To totalEntry.Rows.Count - 1

                    'to group the entry by entity
                    If StrComp(custName2, totalEntry.Rows(countItem).Item("CustName"), CompareMethod.Text) <> 0 Then
                        topRow = entityDt.Rows.Add()
                        topRow("Terms") = CStr(totalEntry.Rows(countItem).Item("Term"))
                        topRow("CustCate") = CStr(totalEntry.Rows(countItem).Item("CustCate"))
                        topRow("CustName") = CStr(totalEntry.Rows(countItem).Item("CustName"))

                        ' Starting AmountTotal and every month column at 0D lets the += below add
                        ' to a number instead of DBNull.
                        Dim ic As Integer
                        For ic = 3 To entityDt.Columns.Count - 1
                            topRow(ic) = 0D
                        Next
                    End If

                    custName2 = totalEntry.Rows(countItem).Item("CustName")

                    Dim dTime As Date = totalEntry.Rows(countItem).Item("JournalDate")

                    ' The key has no leading zero, for example "3-2024". An amount is counted only
                    ' when a column with exactly that name exists.
                    Dim monthYear As String = dTime.Month & "-" & dTime.Year

                    ' Entries dated outside the table's month columns are skipped entirely. They
                    ' count toward neither AmountTotal nor any month column.
                    If entityDt.Columns.Contains(monthYear) Then

                        'to add row with same group (entity), we need to specify the DataRow object
                        topRow("AmountTotal") += CDec(totalEntry.Rows(countItem).Item("Amount"))
                        topRow(monthYear) += CDec(totalEntry.Rows(countItem).Item("Amount"))

                    End If

                Next

                'to remove row which does not have any amount
                For item2 As Integer = entityDt.Rows.Count - 1 To 0 Step -1
                    ' The loop walks backwards so RemoveAt does not shift rows that are still
                    ' unchecked. Customers whose amounts net to zero are dropped too.
                    If CDec(entityDt.Rows(item2).Item("AmountTotal")) = 0 Then
                        entityDt.Rows.RemoveAt(item2)
                    End If
                Next

                'general all unpaid receivable entries under this particular year and particular month for one category
                'only add entry with the total sum
                If CInt(CStr(distMonYear.Rows(term).Item(0)).Split("-")(1)) <= receivableAsAt.Year Then

                    If (CInt(CStr(distMonYear.Rows(term).Item(0)).Split("-")(1)) = receivableAsAt.Year AndAlso CInt(CStr(distMonYear.Rows(term).Item(0)).Split("-")(0)) <= receivableAsAt.Month) Or _
                        CInt(CStr(distMonYear.Rows(term).Item(0)).Split("-")(1)) < receivableAsAt.Year Then

                        Dim rowResult As DataRow = dt.Rows.Add()
                        rowResult("Category") = lstCategories(count)
                        ' Compute over a table with no rows yields DBNull, which is then stored as
                        ' the period's total.
                        rowResult("Receivables") = entityDt.Compute("SUM(AmountTotal)", "")
                        Dim periodMonth As Integer = CInt(CStr(distMonYear.Rows(term).Item(0)).Split("-")(0))
                        Dim periodYear As Integer = CInt(CStr(distMonYear.Rows(term).Item(0)).Split("-")(1))
                        rowResult("Month") = periodMonth
                        rowResult("Year") = periodYear
                        ' The period label is built from the first day of that month and formatted
                        ' with the current culture, for example "March-2024".
                        rowResult("Period") = New Date(periodYear, periodMonth, 1).ToString("MMMM-yyyy")

                        ' entityDt is cleared only after a result row has been written. An older
                        ' term rebuilds entityDt from the template anyway.
                        entityDt.Rows.Clear()

                    End If

                End If

            Next

        Next

        Dim dvOrderByCategory As New DataView(dt)
        ' Orders the output chronologically, then by category within each month.
        dvOrderByCategory.Sort = "Year ASC, Month ASC, Category ASC"

        arrResult.Add(dvOrderByCategory.ToTable)
        arrResult.Add(lstCategories)

        Return arrResult

    End Function

    ''' <summary>
    ''' Fetches one category's receivable rows as at the last day of the given month. For month 2
    ''' and year 2024 the date string is "2024-02-29 00:00:00". A blank category sets isAll, and the
    ''' local RowFilter then keeps only rows whose CustCate equals the category exactly.
    ''' </summary>
    Private Function GetReceivableMonthData(ByVal month As Integer, ByVal year As Integer, ByVal category As String) As DataTable

        Dim dt As New DataTable
        Dim dt2 As New DataTable

        Dim isAll As Boolean

        If Not String.IsNullOrWhiteSpace(category) Then
            isAll = False
        Else
            isAll = True
        End If

        SyncLock dal
            ' Unlike GetReceivableData, the user name here is read from the current session
            ' instead of being passed in.
            dt2 = dal.GetReceivableMonthData(isAll, category, New Date(year, month, Date.DaysInMonth(year, month)).ToString("yyyy-MM-dd 00:00:00"), mSystemVariables.PL_oCurrentUser.UserName)
        End SyncLock

        Dim dv As New DataView(dt2)
        dv.RowFilter = "CustCate = '" & Replace(category, "'", "''") & "'"

        dt = dv.ToTable

        Return dt

    End Function

    ''' <summary>
    ''' Starts a background reload of the receivables panel, disabling its group box first.
    ''' </summary>
    Private Sub SaveReceivableSettings()

        gbReceivablesBalances.IsEnabled = False

        'remove loading sign
        spReceivables.Children.RemoveAt(1)

        Dim bg As New ComponentModel.BackgroundWorker
        AddHandler bg.DoWork, AddressOf bgReceivables_DoWork
        AddHandler bg.RunWorkerCompleted, AddressOf bgReceivables_RunWorkerCompleted

        ' The four entries follow GetReceivableData's parameter order. An unset SelectedValue
        ' becomes an empty string, and an unset EditValue becomes DateTime.MinValue through
        ' Convert.ToDateTime.
        Dim lstParam As New ArrayList
        lstParam.Add(cboCustomerCategory.Text)
        lstParam.Add(Convert.ToString(cboCustomerCategory.SelectedValue))
        lstParam.Add(Convert.ToDateTime(dpReceivableAsAt.EditValue))
        lstParam.Add(mSystemVariables.PL_oCurrentUser.UserName)

        bg.RunWorkerAsync(lstParam)

    End Sub

#End Region

#Region "Line Chart"

    ''' <summary>
    ''' Creates a 250-pixel-high chart with a visible legend and a 2D XY diagram, fills the diagram
    ''' with the receivable series, and starts its animation.
    ''' </summary>
    Private Function GenerateFilteredReceivableChart() As ChartControl

        Dim cc As New ChartControl()
        cc.Margin = New System.Windows.Thickness(0, 5, 0, 0)
        cc.Height = 250
        cc.Legend = New Legend()

        cc.Legend.Visibility = System.Windows.Visibility.Visible

        Dim diagram As New XYDiagram2D()
        cc.Diagram = diagram

        ' The series are taken from the module field lstReceivableCustCategory, so that field must
        ' be set before this is called.
        GetReceivableDataAndAssignToChartDiagram(diagram, lstReceivableCustCategory)

        ' Specify whether values should be animated when the diagram is displayed.
        cc.EnableAnimation = True

        ' Animate the diagram.
        cc.Animate()

        Return cc

    End Function

#End Region

#Region "Payables"


    ''' <summary>
    ''' Adds one stacked bar series per category to the diagram. Each point's argument is the Period
    ''' text and its value is that period's payable total. The diagram's Y axis is then set to two
    ''' decimal places.
    ''' </summary>
    Private Sub GetPayableDataAndAssignToChartDiagram(ByRef diagram As XYDiagram2D, ByVal lstCategory As List(Of String))

        Dim stackedSeries As New BarSideBySideStackedSeries2D()
        For count As Integer = 0 To lstCategory.Count - 1
            stackedSeries = New BarSideBySideStackedSeries2D()
            stackedSeries.DisplayName = lstCategory(count)
            stackedSeries.ValueScaleType = ScaleType.Numerical

            ' Giving every series the same StackedGroup stacks all categories into one bar per
            ' period.
            stackedSeries.StackedGroup = "CategoryGroup"

            stackedSeries.PointOptions = New PointOptions()
            stackedSeries.PointOptions.ValueNumericOptions = New NumericOptions()

            stackedSeries.PointOptions.ValueNumericOptions.Format = NumericFormat.Number
            stackedSeries.PointOptions.ValueNumericOptions.Precision = 2

            ' The crosshair shows the home currency symbol followed by the value with thousands
            ' separators and two decimals, for example "1,234.50".
            stackedSeries.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"
            stackedSeries.ArgumentScaleType = ScaleType.Qualitative

            ' Expects dtPayables to have Category, Payables, Year, Month and Period columns, the
            ' shape GetPayableData returns as item 0. CopyToDataTable throws
            ' InvalidOperationException when no row matches, so every category in lstCategory
            ' needs at least one row.
            Dim dtAfterFiltered As DataTable = dtPayables.Select("Category = '" & Replace(lstCategory(count), "'", "''") & "'", "", DataViewRowState.CurrentRows).CopyToDataTable()

            Dim amount As Decimal = 0

            For cFil As Integer = 0 To dtAfterFiltered.Rows.Count - 1

                ' A DBNull total, which Compute produces for a period with no rows, is plotted as
                ' 0.
                If Not DBNull.Value.Equals(dtAfterFiltered.Rows(cFil).Item("Payables")) Then
                    amount = dtAfterFiltered.Rows(cFil).Item("Payables")
                Else
                    amount = 0
                End If

                dtAfterFiltered.Select("Year = '" & dtAfterFiltered.Rows(cFil).Item("Year") & "' AND Month = " & "'" & dtAfterFiltered.Rows(cFil).Item("Month") & "' AND Category = " & "'" & Replace(lstCategory(count), "'", "''") & "'", "", DataViewRowState.CurrentRows)

                Dim period2 As String = String.Empty
                period2 = dtAfterFiltered.Rows(cFil).Item("Period")

                stackedSeries.Points.Add(New SeriesPoint(period2, CType(amount, Double)))
            Next
            diagram.Series.Add(stackedSeries)
        Next

        ' The axis is replaced after the series are added. Numeric labels use the same two-decimal
        ' number format as the points.
        diagram.AxisY = New AxisY2D()
        diagram.AxisY.NumericOptions = New NumericOptions()

        diagram.AxisY.NumericOptions.Format = NumericFormat.Number
        diagram.AxisY.NumericOptions.Precision = 2

        diagram.EnableAxisXNavigation = True

    End Sub


    ''' <summary>
    ''' Mirrors GetReceivableData for vendors, using VendCate and VendName, and overwrites the
    ''' module field dtPayables. Unlike the receivable version, vendor rows whose total is zero are
    ''' kept, which leaves the SUM unchanged.
    ''' </summary>
    Private Function GetPayableData(ByVal vendCategory As String, ByVal vendCategoryValue As String, ByVal payableAsAt As Date, ByVal userName As String) As ArrayList

        Dim arrResult As New ArrayList()

        Dim ci As New Globalization.CultureInfo("en-GB")

        Dim isAll As Boolean = False

        If Not vendCategory.Equals("<< All >>") Then
            isAll = False
        Else
            isAll = True
        End If

        SyncLock dal
            dtPayables = dal.GetPayableData(isAll, vendCategoryValue, payableAsAt, userName)
        End SyncLock


        'setup the table
        Dim dt As New DataTable()
        Dim col1 As New DataColumn("Category", GetType(String))
        dt.Columns.Add(col1)

        Dim col2 As New DataColumn("Payables", GetType(Decimal))
        dt.Columns.Add(col2)

        Dim col3 As New DataColumn("Month", GetType(Integer))
        dt.Columns.Add(col3)

        Dim col4 As New DataColumn("Year", GetType(String))
        dt.Columns.Add(col4)

        Dim col5 As New DataColumn("Period", GetType(String))
        dt.Columns.Add(col5)

        Dim col6 As New DataColumn("AmountRunningTotal", GetType(Decimal))
        dt.Columns.Add(col6)

        Dim dvOrderByYear As New DataView(dtPayables)
        dvOrderByYear.Sort = "VendCate ASC"

        Dim distVend As DataTable = dvOrderByYear.ToTable().DefaultView.ToTable(True, "VendCate")

        Dim lstCategories As New List(Of String)

        For countCat As Integer = 0 To distVend.Rows.Count - 1
            lstCategories.Add(distVend.Rows(countCat).Item("VendCate"))
        Next

        'setup the payable table
        Dim entityDtTemplate As New DataTable
        Dim terms As New DataColumn("Terms", GetType(String))
        entityDtTemplate.Columns.Add(terms)

        Dim vendName As New DataColumn("VendName", GetType(String))
        entityDtTemplate.Columns.Add(vendName)

        Dim vendCate As New DataColumn("VendCate", GetType(String))
        entityDtTemplate.Columns.Add(vendCate)

        Dim amountT As New DataColumn("AmountTotal", GetType(Decimal))
        entityDtTemplate.Columns.Add(amountT)

        'begin to extract data by category, by month, by year
        For count As Integer = 0 To lstCategories.Count - 1

            'to separate each entity term table
            Dim entityDt As DataTable = entityDtTemplate.Clone

            'get the distinct month and year
            Dim dvOrderByMonthYear As New DataView(dtPayables)
            dvOrderByMonthYear.Sort = "Year DESC, Month DESC"

            ' Distinct month keys across all vendor categories, newest first. These drive both the
            ' month columns and the term loop.
            Dim distMonYear As DataTable = dvOrderByMonthYear.ToTable().DefaultView.ToTable(True, "Month-Year")

            For monYearCount As Integer = 0 To distMonYear.Rows.Count - 1

                'setup the payable table
                Dim monthYearColumn As New DataColumn(distMonYear.Rows(monYearCount).Item("Month-Year"), GetType(Decimal))
                entityDt.Columns.Add(monthYearColumn)

            Next

            'to setup and populate a table for each category
            Dim totalEntry As DataTable

            'to get the entity term group by category, year and month
            Dim dvCategory As New DataView(dtPayables)
            dvCategory.RowFilter = "VendCate = '" & Replace(lstCategories(count), "'", "''") & "'"
            totalEntry = dvCategory.ToTable()

            'begin constructing terms of past receivables of previous year(s) from gathered data
            For term As Integer = 0 To distMonYear.Rows.Count - 1

                Dim vendName2 As String = ""
                Dim topRow As DataRow = Nothing

                ' Periods after the newest are refetched as at that month's end through
                ' GetPayableMonthData. entityDt is rebuilt from the refetched rows' own month
                ' keys.
                If term > 0 Then
                    totalEntry = GetPayableMonthData(CStr(distMonYear.Rows(term).Item(0)).Split("-")(0), CStr(distMonYear.Rows(term).Item(0)).Split("-")(1), lstCategories(count))
                    entityDt = entityDtTemplate.Clone

                    Dim dvOrderByMonthYear2 As New DataView(totalEntry)
                    dvOrderByMonthYear2.Sort = "Year DESC, Month DESC"

                    Dim distMonYear2Sorted As DataTable = dvOrderByMonthYear2.ToTable().DefaultView.ToTable(True, "Month-Year")


                    For monYearCount2 As Integer = 0 To distMonYear2Sorted.Rows.Count - 1

                        'setup the payable table
                        Dim monthYearColumn2 As New DataColumn(distMonYear2Sorted.Rows(monYearCount2).Item("Month-Year"), GetType(Decimal))
                        entityDt.Columns.Add(monthYearColumn2)

                    Next
                End If

                For countItem As Integer = 0 To totalEntry.Rows.Count - 1
                    'to group the entry by entity
                    If StrComp(vendName2, totalEntry.Rows(countItem).Item("VendName"), CompareMethod.Text) <> 0 Then
                        topRow = entityDt.Rows.Add()
                        topRow("Terms") = CStr(totalEntry.Rows(countItem).Item("Term"))
                        topRow("VendCate") = CStr(totalEntry.Rows(countItem).Item("VendCate"))
                        topRow("VendName") = CStr(totalEntry.Rows(countItem).Item("VendName"))

                        Dim ic As Integer
                        For ic = 3 To entityDt.Columns.Count - 1
                            topRow(ic) = 0D
                        Next
                    End If

                    vendName2 = totalEntry.Rows(countItem).Item("VendName")

                    Dim dTime As Date = totalEntry.Rows(countItem).Item("JournalDate")

                    Dim monthYear As String = dTime.Month & "-" & dTime.Year

                    ' Only amounts whose "M-yyyy" journal-date key matches a month column are
                    ' added to AmountTotal and that month.
                    If entityDt.Columns.Contains(monthYear) Then

                        'to add row with same group (entity), we need to specify the DataRow object
                        topRow("AmountTotal") += CDec(totalEntry.Rows(countItem).Item("Amount"))
                        topRow(monthYear) += CDec(totalEntry.Rows(countItem).Item("Amount"))

                    End If

                Next

                'general all unpaid receivable entries under this particular year and particular month for one category
                'only add entry with the total sum
                If CInt(CStr(distMonYear.Rows(term).Item(0)).Split("-")(1)) <= payableAsAt.Year Then

                    ' Same cut-off as the receivable version: periods later than the payableAsAt
                    ' month and year are left out.
                    If (CInt(CStr(distMonYear.Rows(term).Item(0)).Split("-")(1)) = payableAsAt.Year AndAlso CInt(CStr(distMonYear.Rows(term).Item(0)).Split("-")(0)) <= payableAsAt.Month) Or _
                        CInt(CStr(distMonYear.Rows(term).Item(0)).Split("-")(1)) < payableAsAt.Year Then

                        Dim rowResult As DataRow = dt.Rows.Add()
                        rowResult("Category") = lstCategories(count)
                        rowResult("Payables") = entityDt.Compute("SUM(AmountTotal)", "")
                        Dim periodMonth As Integer = CInt(CStr(distMonYear.Rows(term).Item(0)).Split("-")(0))
                        Dim periodYear As Integer = CInt(CStr(distMonYear.Rows(term).Item(0)).Split("-")(1))
                        rowResult("Month") = periodMonth
                        rowResult("Year") = periodYear
                        rowResult("Period") = New Date(periodYear, periodMonth, 1).ToString("MMMM-yyyy")

                        entityDt.Rows.Clear()

                    End If

                End If

            Next

        Next

        Dim dvOrderByCategory As New DataView(dt)
        dvOrderByCategory.Sort = "Year ASC, Month ASC, Category ASC"

        arrResult.Add(dvOrderByCategory.ToTable)
        arrResult.Add(lstCategories)

        Return arrResult

    End Function

    ''' <summary>
    ''' Fetches one vendor category's payable rows as at the month's last day. For month 12 and year
    ''' 2023 the date string is "2023-12-31 00:00:00". The rows are then filtered locally to that
    ''' exact VendCate.
    ''' </summary>
    Private Function GetPayableMonthData(ByVal month As Integer, ByVal year As Integer, ByVal category As String) As DataTable

        Dim dt As New DataTable
        Dim dt2 As New DataTable

        Dim isAll As Boolean

        If Not String.IsNullOrWhiteSpace(category) Then
            isAll = False
        Else
            isAll = True
        End If

        SyncLock dal
            dt2 = dal.GetPayableMonthData(isAll, category, New Date(year, month, Date.DaysInMonth(year, month)).ToString("yyyy-MM-dd 00:00:00"), mSystemVariables.PL_oCurrentUser.UserName)
        End SyncLock

        Dim dv As New DataView(dt2)
        dv.RowFilter = "VendCate = '" & Replace(category, "'", "''") & "'"

        dt = dv.ToTable

        Return dt

    End Function

    ''' <summary>
    ''' Starts a background reload of the payables panel. It disables the group box and removes the
    ''' second child of spPayables, which throws if there are fewer than two children.
    ''' </summary>
    Private Sub SavePayableSettings()

        gbPayablesBalances.IsEnabled = False

        'remove loading sign
        spPayables.Children.RemoveAt(1)

        Dim bg As New ComponentModel.BackgroundWorker
        AddHandler bg.DoWork, AddressOf bgPayables_DoWork
        AddHandler bg.RunWorkerCompleted, AddressOf bgPayables_RunWorkerCompleted

        ' The entries follow GetPayableData's parameter order: category text, category value,
        ' as-at date, user name.
        Dim lstParam As New ArrayList
        lstParam.Add(cboVendorCategory.Text)
        lstParam.Add(Convert.ToString(cboVendorCategory.SelectedValue))
        lstParam.Add(Convert.ToDateTime(dpPayableAsAt.EditValue))
        lstParam.Add(mSystemVariables.PL_oCurrentUser.UserName)

        bg.RunWorkerAsync(lstParam)

    End Sub

#End Region


#Region "Line Chart"

    ''' <summary>
    ''' Builds the payables chart the same way as the receivables chart. Its series come from
    ''' GetPayableDataAndAssignToChartDiagram with the module field lstPayableVendCategory.
    ''' </summary>
    Private Function GenerateFilteredPayableChart() As ChartControl

        Dim cc As New ChartControl()
        cc.Margin = New System.Windows.Thickness(0, 5, 0, 0)
        cc.Height = 250
        cc.Legend = New Legend()

        cc.Legend.Visibility = System.Windows.Visibility.Visible

        Dim diagram As New XYDiagram2D()
        cc.Diagram = diagram

        GetPayableDataAndAssignToChartDiagram(diagram, lstPayableVendCategory)

        ' Specify whether values should be animated when the diagram is displayed.
        cc.EnableAnimation = True

        ' Animate the diagram.
        cc.Animate()

        Return cc

    End Function

#End Region

#Region "Bank Balances"


    ''' <summary>
    ''' Returns bank balance rows for a filter index. Index 0 or 1 queries by account category,
    ''' index 2 queries both, and any other index returns an empty DataTable with no columns.
    ''' </summary>
    Private Function GetBankBalancesData(ByVal bankBalancesFilterIndex As Integer, ByVal isBankBalanceSupress As Boolean) As DataTable
        Dim dtBankBalances As New DataTable()

        If bankBalancesFilterIndex = 0 Or bankBalancesFilterIndex = 1 Then
            ' Index 0 maps to account category 2 and index 1 maps to account category 1.
            Dim acCat As Integer = IIf(bankBalancesFilterIndex = 0, 2, 1)

            Dim isSupressed As Boolean

            If isBankBalanceSupress Then
                isSupressed = True
            Else
                isSupressed = False
            End If

            SyncLock dal
                dtBankBalances = dal.GetBankBalancesDataByBankOrCash(isSupressed, acCat)
            End SyncLock
        ElseIf bankBalancesFilterIndex = 2 Then
            Dim isSupressed As Boolean

            If isBankBalanceSupress Then
                isSupressed = True
            Else
                isSupressed = False
            End If

            SyncLock dal
                dtBankBalances = dal.GetBankBalancesDataByBoth(isSupressed)
            End SyncLock
        End If

        Return dtBankBalances
    End Function

    ''' <summary>
    ''' Starts a background reload of the bank balances panel. It disables the group box and removes
    ''' the second child of spBankBalances, which must exist.
    ''' </summary>
    Private Sub SaveBankBalancesSettings()

        gbBankBalances.IsEnabled = False

        'remove loading sign
        spBankBalances.Children.RemoveAt(1)

        Dim bg As New ComponentModel.BackgroundWorker
        AddHandler bg.DoWork, AddressOf bgBankBalances_DoWork
        AddHandler bg.RunWorkerCompleted, AddressOf bgBankBalances_RunWorkerCompleted

        Dim lstParam As New ArrayList
        ' The entries follow GetBankBalancesData's parameter order. IsChecked is a nullable
        ' Boolean, so an indeterminate check box adds Nothing to the list.
        lstParam.Add(cboBankBalancesFilter.SelectedIndex)
        lstParam.Add(chkBankBalanceSupress.IsChecked)

        bg.RunWorkerAsync(lstParam)

    End Sub

#End Region

End Class
End Namespace
