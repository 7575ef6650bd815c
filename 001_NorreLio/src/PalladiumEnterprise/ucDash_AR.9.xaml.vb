' Builds the accounts-receivable dashboard's Sales Mix grid and its one-bar chart, and fills a
' diagram with stacked due-balance bars. The grid is created in code over dtSalesMix. Focusing a
' row regenerates the chart, which replaces the second child of spSalesMix.
' GetDueBalancesDataForChart reads dtDueBalance, lstDueBalanceCategory and the dpDueBalancesFrom
' date to add one stacked series per category. Option Compare Text makes the StrComp category
' match below case-insensitive.
Option Compare Text

Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xaml
Imports DevExpress.Xpf
Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.Core.ConditionalFormatting
Imports DevExpress.Xpf.Data
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf.Grid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AR
    Inherits System.Windows.Controls.UserControl

#Region "Shared Variables"

#End Region

#Region "Sales Mix"

    ''' <summary>
    ''' Creates a new grid each call but configures and assigns the class-level tableSalesMixView,
    ''' so view settings made here apply to whichever grid currently uses that view. The grid is
    ''' fixed at 190 high, the same as the chart built by GenerateFilteredSalesMixChart.
    ''' </summary>
    Private Function GenerateFilteredSalesMixGridControl() As GridControl
        Dim gcSalesMix As GridControl = New GridControl With {.Margin = New Thickness(0, 5, 0, 0),
                                                              .Height = 190}

        tableSalesMixView.ShowTotalSummary = True
        tableSalesMixView.AutoWidth = False
        tableSalesMixView.ShowGroupPanel = False
        tableSalesMixView.NavigationStyle = GridViewNavigationStyle.Row
        tableSalesMixView.ShowIndicator = False
        tableSalesMixView.AutoWidth = True

        gcSalesMix.View = tableSalesMixView

        Dim gcColumnCustNo As GridColumn = New GridColumn

        gcSalesMix.Columns.Add(gcColumnCustNo)
        ' Each FieldName must match a column name in dtSalesMix exactly, including the '#' in
        ' Document#. Otherwise the column binds to nothing and shows blank cells.
        gcColumnCustNo.FieldName = "CustomerNumber"
        gcColumnCustNo.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcColumnCustNo.Header = "Customer Number"

        Dim gcColumnCustName As GridColumn = New GridColumn

        gcSalesMix.Columns.Add(gcColumnCustName)
        gcColumnCustName.FieldName = "CustomerName"
        gcColumnCustName.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcColumnCustName.Header = "Customer Name"

        Dim gcColumnCustCategory As GridColumn = New GridColumn

        gcSalesMix.Columns.Add(gcColumnCustCategory)
        gcColumnCustCategory.FieldName = "CustomerCategory"
        gcColumnCustCategory.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcColumnCustCategory.Header = "Customer Category"

        Dim gcColumnInvNo As GridColumn = New GridColumn

        gcSalesMix.Columns.Add(gcColumnInvNo)
        gcColumnInvNo.FieldName = "Document#"
        gcColumnInvNo.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcColumnInvNo.Header = "Doc No"

        Dim gcColumnInvDate As GridColumn = New GridColumn

        gcSalesMix.Columns.Add(gcColumnInvDate)
        gcColumnInvDate.FieldName = "TransactionDate"
        gcColumnInvDate.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcColumnInvDate.Header = "Transaction Date"

        Dim gcColumnDueDate As GridColumn = New GridColumn

        gcSalesMix.Columns.Add(gcColumnDueDate)
        gcColumnDueDate.FieldName = "RequiredDate"
        gcColumnDueDate.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcColumnDueDate.Header = "Required Date"

        Dim gcColumnItemCategory As GridColumn = New GridColumn

        gcSalesMix.Columns.Add(gcColumnItemCategory)
        gcColumnItemCategory.FieldName = "ItemCategory"
        gcColumnItemCategory.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcColumnItemCategory.Header = "Item Category"

        Dim gcColumnItemName As GridColumn = New GridColumn

        gcSalesMix.Columns.Add(gcColumnItemName)
        gcColumnItemName.FieldName = "ItemCode"
        gcColumnItemName.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcColumnItemName.Header = "Item Name"

        Dim gcColumnItemDesc As GridColumn = New GridColumn

        gcSalesMix.Columns.Add(gcColumnItemDesc)
        gcColumnItemDesc.FieldName = "ItemDescription_Line"
        gcColumnItemDesc.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcColumnItemDesc.Header = "Item Desc"

        Dim gcColumnQty As GridColumn = New GridColumn

        gcSalesMix.Columns.Add(gcColumnQty)
        gcColumnQty.FieldName = "Qty"
        gcColumnQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcColumnQty.Header = "Qty"
        gcColumnQty.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

        ' The numeric N2 mask, used as the display format, shows two decimals with group
        ' separators, so 1234.5 displays as 1,234.50. Qty gets no currency symbol, unlike Revenue
        ' and Cost.
        Dim ctrlSpinEditAutoSalesQty As New TextEditSettings
        ctrlSpinEditAutoSalesQty.MaskUseAsDisplayFormat = True
        ctrlSpinEditAutoSalesQty.Mask = "N2"
        ctrlSpinEditAutoSalesQty.MaskType = MaskType.Numeric

        gcColumnQty.EditSettings = ctrlSpinEditAutoSalesQty

        Dim gcColumnRevenue As GridColumn = New GridColumn

        gcSalesMix.Columns.Add(gcColumnRevenue)
        gcColumnRevenue.FieldName = "Revenue"
        gcColumnRevenue.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcColumnRevenue.Header = "Revenue"
        gcColumnRevenue.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

        Dim ctrlSpinEditAutoSalesRev As New TextEditSettings
        ctrlSpinEditAutoSalesRev.MaskUseAsDisplayFormat = True
        ctrlSpinEditAutoSalesRev.Mask = "N2"
        ctrlSpinEditAutoSalesRev.MaskType = MaskType.Numeric

        gcColumnRevenue.EditSettings = ctrlSpinEditAutoSalesRev

        Dim gcColumnCost As GridColumn = New GridColumn

        gcSalesMix.Columns.Add(gcColumnCost)
        gcColumnCost.FieldName = "Cost"
        gcColumnCost.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcColumnCost.Header = "Cost"
        gcColumnCost.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

        Dim ctrlSpinEditAutoSalesCost As New TextEditSettings
        ctrlSpinEditAutoSalesCost.MaskUseAsDisplayFormat = True
        ctrlSpinEditAutoSalesCost.Mask = "N2"
        ctrlSpinEditAutoSalesCost.MaskType = MaskType.Numeric

        gcColumnCost.EditSettings = ctrlSpinEditAutoSalesCost

        ' Handlers are attached before ItemsSource and the focused row are set. Any current-item
        ' change raised by those steps therefore already reaches the chart-replacing handler.
        AddHandler gcSalesMix.CurrentItemChanged, AddressOf gcSalesMix_CurrentItemChanged
        AddHandler gcSalesMix.CustomColumnDisplayText, AddressOf gcSalesMix_CustomColumnDisplayText

        gcSalesMix.ItemsSource = dtSalesMix.DefaultView

        ' Focuses the first row. On an empty table there is no focused row, and
        ' gcSalesMix_CurrentItemChanged exits early.
        gcSalesMix.View.FocusedRowHandle = 0

        gcSalesMix.TotalSummary.Add(New GridSummaryItem With {.FieldName = "Qty",
                                                                                             .SummaryType = DevExpress.Data.SummaryItemType.Sum,
                                                                                             .DisplayFormat = "n2"})

        ' The currency symbol is prepended to the formatted sum, so a symbol S and a total of
        ' 12345.6 show as "S 12,345.60".
        gcSalesMix.TotalSummary.Add(New GridSummaryItem With {.FieldName = "Revenue",
                                                                                             .SummaryType = DevExpress.Data.SummaryItemType.Sum,
                                                                                             .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

        gcSalesMix.TotalSummary.Add(New GridSummaryItem With {.FieldName = "Cost",
                                                                                             .SummaryType = DevExpress.Data.SummaryItemType.Sum,
                                                                                             .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

        Return gcSalesMix
    End Function

    ''' <summary>
    ''' Overrides the N2 cell display for Cost and Revenue only, adding the home currency symbol
    ''' with the same #,##0.00 pattern the total summaries use. Or evaluates both comparisons, and
    ''' the result is the same as OrElse here.
    ''' </summary>
    Private Sub gcSalesMix_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs)
        If e.Column.FieldName.Equals("Cost") Or e.Column.FieldName.Equals("Revenue") = True Then
            e.DisplayText = PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", e.Value)
        End If
    End Sub

    ''' <summary>
    ''' Redraws the chart for the newly focused grid row. The focused item is expected to be a
    ''' DataRowView because the grid is bound to dtSalesMix.DefaultView.
    ''' </summary>
    Private Sub gcSalesMix_CurrentItemChanged(sender As Object, e As CurrentItemChangedEventArgs)
        'Sender is the grid
        Dim g As GridControl = DirectCast(sender, GridControl)
        If g.GetFocusedRow Is Nothing Then Exit Sub
        Dim row As System.Data.DataRowView = CType(g.GetFocusedRow(), System.Data.DataRowView)

        Dim chartSalesMix As New ChartControl
        chartSalesMix = GenerateFilteredSalesMixChart(row)

        ' Assumes spSalesMix already holds at least two children, with the chart at index 1.
        ' RemoveAt followed by Insert at the same index keeps the new chart in the old chart's
        ' position; with fewer children RemoveAt throws.
        spSalesMix.Children.RemoveAt(1)
        spSalesMix.Children.Insert(1, chartSalesMix)
    End Sub

    ''' <summary>
    ''' Produces a chart with a single bar whose argument is the row's TransactionDate and whose
    ''' value is its Revenue, in a series named after the CustomerNumber. With no row, the series
    ''' has an empty name, an empty argument and a value of 0. The row values are converted
    ''' implicitly, so a DBNull in any of the three columns throws an InvalidCastException.
    ''' </summary>
    Private Function GenerateFilteredSalesMixChart(Optional dataRowView As DataRowView = Nothing) As ChartControl
        Dim customerNumber As String = String.Empty
        Dim transactionDate As String = String.Empty
        Dim revenue As Decimal = 0

        If dataRowView IsNot Nothing Then
            customerNumber = dataRowView.Row("CustomerNumber")
            transactionDate = dataRowView.Row("TransactionDate")
            revenue = dataRowView.Row("Revenue")
        End If

        Dim chartSalesMix As ChartControl = New ChartControl With {.Margin = New Thickness(0, 5, 0, 0),
                                                                   .Legend = New Legend}

        chartSalesMix.Legend.Visibility = Visibility.Visible
        chartSalesMix.Legend.VerticalPosition = VerticalPosition.Center
        chartSalesMix.Legend.HorizontalPosition = HorizontalPosition.RightOutside
        chartSalesMix.Height = 190

        Dim xyDiagram As New XYDiagram2D

        chartSalesMix.Diagram = xyDiagram
        xyDiagram.AxisY = New AxisY2D
        xyDiagram.AxisY.NumericOptions = New NumericOptions
        ' The Y axis shows two decimal places to match the grid's N2 display of revenue.
        xyDiagram.AxisY.NumericOptions.Format = NumericFormat.Number
        xyDiagram.AxisY.NumericOptions.Precision = 2

        Dim series As New BarSideBySideSeries2D
        series.ValueScaleType = ScaleType.Numerical
        xyDiagram.Series.Add(series)
        series.ShowInLegend = True
        series.DisplayName = customerNumber
        series.DataSource = dataRowView

        series.Points.Add(New SeriesPoint(transactionDate, revenue))

        series.PointOptions = New PointOptions
        series.PointOptions.ValueNumericOptions = New NumericOptions
        series.PointOptions.ValueNumericOptions.Format = NumericFormat.Number
        series.PointOptions.ValueNumericOptions.Precision = 2

        ' {V:...} formats the hovered point's value, so the crosshair reads like the grid's
        ' Revenue cells, for example "S 1,500.00".
        series.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"

        chartSalesMix.EnableAnimation = True
        ' Animation is enabled before Animate is called so the bar plays its load animation each
        ' time a row focus replaces the chart.
        chartSalesMix.Animate()

        Return chartSalesMix
    End Function

    ''' <summary>
    ''' Adds one BarSideBySideStackedSeries2D per entry in lstDueBalanceCategory to the diagram, all
    ''' in stacked group CategoryGroup. Each series gets one point per older period plus a single
    ''' combined "Current Month" point. The code reads dtDueBalance columns by index: 0 is category,
    ''' 1 is balance, 2 is month and 3 is year, with the period label in the Period column. An empty
    ''' category list adds no series.
    ''' </summary>
    Private Sub GetDueBalancesDataForChart(ByRef diagram As XYDiagram2D)
        'Walk thru each category
        Dim dtfi As New System.Globalization.CultureInfo("en-GB")

        Dim chartSeries As New BarSideBySideStackedSeries2D

        For i = 0 To lstDueBalanceCategory.Count - 1
            chartSeries = New BarSideBySideStackedSeries2D

            chartSeries.DisplayName = lstDueBalanceCategory(i)

            chartSeries.ValueScaleType = ScaleType.Numerical
            chartSeries.StackedGroup = "CategoryGroup"

            chartSeries.PointOptions = New PointOptions
            chartSeries.PointOptions.ValueNumericOptions = New NumericOptions
            chartSeries.PointOptions.ValueNumericOptions.Format = NumericFormat.Number
            chartSeries.PointOptions.ValueNumericOptions.Precision = 2

            chartSeries.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"


            ' Running total of this category's in-range balances. It is reset for each category
            ' because it is declared inside the loop.
            Dim dblPeriodBalance As Decimal = 0

            ' Rows at or after the From date's year and month are selected. The result is used only to
            ' detect that nothing is in range.
            Dim rows() As DataRow = CType(dtDueBalance, DataTable).Select("Year > '" & dpDueBalancesFrom.DateTime.Year & "' OR (Year = '" & dpDueBalancesFrom.DateTime.Year & "' AND Month >= '" & dpDueBalancesFrom.DateTime.Month & "')",
                                                                                     "",
                                                                                 DataViewRowState.CurrentRows)
            ' When no row of any category falls in range, each series still gets a zero "Current
            ' Month" point, so that argument stays on the axis.
            If rows.Length <= 0 Then
                chartSeries.Points.Add(New SeriesPoint("Current Month", dblPeriodBalance))
            End If

            ' Counts in-range rows seen so far for this category. A point is emitted only when the
            ' count equals the number of in-range rows the category filter finds, so all current
            ' rows collapse into one point at their last occurrence. For example, in-range rows of
            ' 100, 50 and 25 produce one point of 175 at the third row.
            Dim intCnt As Integer = 0
            For j = 0 To dtDueBalance.Rows.Count - 1
                ' StrComp uses Option Compare Text here, so "retail" and "Retail" match as the
                ' same category.
                If Not StrComp(dtDueBalance.Rows(j)(0), lstDueBalanceCategory(i)) = 0 Then
                    Continue For
                End If
                ' Single quotes in the category are doubled to escape them in the filter string,
                ' so a quote in a name does not end the literal early. This filter returns the
                ' same rows on every matching iteration of the inner loop.
                Dim rowsbyCategory() As DataRow = CType(dtDueBalance, DataTable).Select("(Year > '" & dpDueBalancesFrom.DateTime.Year & "' OR (Year = '" & dpDueBalancesFrom.DateTime.Year & "' AND Month >= '" & dpDueBalancesFrom.DateTime.Month & "')) AND Category = '" & lstDueBalanceCategory(i).Replace("'", "''") & "'",
                                                                                     "",
                                                                                 DataViewRowState.CurrentRows)
                Dim strPeriod As String = String.Empty

                ' Compares year and month numerically against the From date. With From set to
                ' March 2024, rows for 2024/3 and 2025/1 count as current, and a row for 2024/2
                ' becomes its own older-period point.
                If CInt(dtDueBalance.Rows(j)(3)) > dpDueBalancesFrom.DateTime.Year Or (CInt(dtDueBalance.Rows(j)(3)) = dpDueBalancesFrom.DateTime.Year And CInt(dtDueBalance.Rows(j)(2)) >= dpDueBalancesFrom.DateTime.Month) Then
                    strPeriod = "Current Month"
                    ' CDec throws on a DBNull balance in this current-month branch, whereas the
                    ' older-period branch below treats DBNull as 0.
                    dblPeriodBalance = dblPeriodBalance + CDec(dtDueBalance.Rows(j)(1))
                    intCnt = intCnt + 1

                    If rowsbyCategory.Length = intCnt Then
                        chartSeries.Points.Add(New SeriesPoint(strPeriod, dblPeriodBalance))
                        intCnt = 0
                    End If
                Else
                    ' Each older row becomes its own point labelled by its Period value. Rows with
                    ' the same Period in one category therefore give separate points on the same
                    ' argument.
                    strPeriod = dtDueBalance.Rows(j)("Period")

                    Dim dblOlderBalance As Decimal = 0
                    If Not DBNull.Value.Equals(dtDueBalance.Rows(j)(1)) Then
                        dblOlderBalance = dtDueBalance.Rows(j)(1)
                    Else
                        dblOlderBalance = 0
                    End If

                    chartSeries.Points.Add(New SeriesPoint(strPeriod, dblOlderBalance))
                End If

            Next

            ' Series are added in lstDueBalanceCategory order, which sets the legend order and the
            ' stacking order within CategoryGroup.
            diagram.Series.Add(chartSeries)
        Next
    End Sub

#End Region

End Class
End Namespace
