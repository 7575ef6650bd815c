' Loads sales-history series tables from the shared data-access object, turns their rows into
' line-chart points, and builds the sales-history chart. It also starts background workers that
' refresh the sales-history and user-performance panels. Each loader (the methods ending in Data)
' fills a table field that the matching series method reads later, so for a given time frame the
' loader must run before its series method. Time frame 0 gives one point per month, labelled with
' the month abbreviation. Time frame 1 gives one point per day between the chosen dates, plotted
' either as each day's value or as a running total.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Timers
Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.LayoutControl
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Core
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Home
    Inherits System.Windows.Controls.UserControl

#Region "Variables"
#End Region
#Region "Parts"
#End Region
#Region "Functions"
    ''' <summary>
    ''' Time frame 0 fills the monthly tax table and 1 fills the daily one; any other value leaves
    ''' both fields as they were. The lock on dal makes this call wait for every other block in this
    ''' class that locks the same object.
    ''' </summary>
    Private Sub GetSalesHistoryTaxSeriesData(ByVal salesHistoryTimeFrame As Integer, ByVal salesHistoryFrom As Date, ByVal salesHistoryTo As Date)
        Select Case salesHistoryTimeFrame
            Case 0 'Yearly
                SyncLock dal
                    ' The monthly query takes no dates, so salesHistoryFrom and salesHistoryTo
                    ' only matter for the daily case.
                    dtSalesHistoryTaxSeriesByMonthly = dal.GetSalesHistoryTaxSeriesByMonthly(43) 'Tax
                End SyncLock
            Case 1 'Monthly
                SyncLock dal
                    dtSalesHistoryTaxSeriesByDaily = dal.GetSalesHistoryTaxSeriesByDaily(43, salesHistoryFrom, salesHistoryTo) 'Tax
                End SyncLock
        End Select
    End Sub
    ''' <summary>
    ''' Adds profit points to series from whichever table the current time frame selects, so it
    ''' shows whatever GetSalesHistoryProfitSeriesData last stored there. The series is changed in
    ''' place, so passing it ByRef is not needed for the points to appear.
    ''' </summary>
    Private Sub GetSalesHistoryProfitSeries(ByRef series As LineSeries2D, ByVal salesHistoryTimeFrame As Integer)
        Dim culture As CultureInfo = New CultureInfo("en-GB")
        Select Case salesHistoryTimeFrame
            Case 0 'Yearly
                For Each row As DataRow In dtSalesHistoryProfitSeriesByMonthly.Rows
                    ' Column 0 is used as the year and column 1 as the month, with the day fixed
                    ' at 1. A row whose month column is 3 gets the label "Mar" in an English
                    ' current culture. A month outside 1 to 12 throws.
                    Dim dateAsText As String = New Date(row.Item(0), row.Item(1), 1).ToString("MMM")
                    series.Points.Add(New SeriesPoint(dateAsText, Convert.ToDouble(CDec(row.Item(2)))))
                Next
            Case 1 'Monthly
                ' Display index 0 plots each day's own value and 1 plots a cumulative sum. Any
                ' other index adds no points, but the formatting below is still applied.
                Select Case cboDisplaySalesHistory.SelectedIndex
                    Case 0
                        For Each row As DataRow In dtSalesHistoryProfitSeriesByDaily.Rows
                            ' Column 3 is read using en-GB rules, so a text date is parsed day
                            ' first. It is then written as an en-GB short date (dd/MM/yyyy). The
                            ' outer conversion only passes the Date through.
                            Dim dateAsText As String = Convert.ToDateTime(Convert.ToDateTime(row.Item(3), culture), culture).ToString("d", culture)
                            series.Points.Add(New SeriesPoint(dateAsText, Convert.ToDouble(CDec(row.Item(2)))))
                        Next
                    Case 1
                        ' runningTotal starts at zero for each call. Daily values 10, -4 and 7 are
                        ' plotted as 10, 6 and 13.
                        Dim runningTotal As Decimal
                        For Each row As DataRow In dtSalesHistoryProfitSeriesByDaily.Rows
                            Dim dateAsText As String = Convert.ToDateTime(Convert.ToDateTime(row.Item(3), culture), culture).ToString("d", culture)
                            runningTotal += CDec(row.Item(2))
                            series.Points.Add(New SeriesPoint(dateAsText, Convert.ToDouble(runningTotal)))
                        Next
                End Select
        End Select
#Disable Warning BC42016
        ' This runs for every time frame, even when no points were added, and replaces any point
        ' options set earlier with a two-decimal number format.
        series.PointOptions = New PointOptions()
        series.PointOptions.ValueNumericOptions = New NumericOptions()
        series.PointOptions.ValueNumericOptions.Format = NumericFormat.Number
        series.PointOptions.ValueNumericOptions.Precision = 2
        ' The crosshair shows the home currency symbol, then the value with thousands separators,
        ' then the series name. For example, 1234.5 appears as "1,234.50".
        series.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}" & " " & "{S}"
#Enable Warning BC42016
    End Sub
    ''' <summary>
    ''' Same pattern as the tax loader but with no code arguments. The monthly profit query again
    ''' ignores the date range.
    ''' </summary>
    Private Sub GetSalesHistoryProfitSeriesData(ByVal salesHistoryTimeFrame As Integer, ByVal salesHistoryFrom As Date, ByVal salesHistoryTo As Date)
        Select Case salesHistoryTimeFrame
            Case 0 'Yearly
                SyncLock dal
                    dtSalesHistoryProfitSeriesByMonthly = dal.GetSalesHistoryProfitSeriesByMonthly
                End SyncLock
            Case 1 'Monthly
                SyncLock dal
                    dtSalesHistoryProfitSeriesByDaily = dal.GetSalesHistoryProfitSeriesByDaily(salesHistoryFrom, salesHistoryTo)
                End SyncLock
        End Select
    End Sub
    ''' <summary>
    ''' Mirrors GetSalesHistoryProfitSeries row for row, but reads the interest-with-expense tables.
    ''' A change to the column layout or labelling in one method usually needs the same change in
    ''' the other.
    ''' </summary>
    Private Sub GetSalesHistoryInterestWithTheExpenseSeries(ByRef series As LineSeries2D, ByVal salesHistoryTimeFrame As Integer)
        Dim culture As CultureInfo = New CultureInfo("en-GB")
        Select Case salesHistoryTimeFrame
            Case 0 'Yearly
                For Each row As DataRow In dtSalesHistoryInterestWithTheExpenseSeriesByMonthly.Rows
                    Dim dateAsText As String = New Date(row.Item(0), row.Item(1), 1).ToString("MMM")
                    series.Points.Add(New SeriesPoint(dateAsText, Convert.ToDouble(CDec(row.Item(2)))))
                Next
            Case 1 'Monthly
                Select Case cboDisplaySalesHistory.SelectedIndex
                    Case 0
                        For Each row As DataRow In dtSalesHistoryInterestWithTheExpenseSeriesByDaily.Rows
                            Dim dateAsText As String = Convert.ToDateTime(Convert.ToDateTime(row.Item(3), culture), culture).ToString("d", culture)
                            series.Points.Add(New SeriesPoint(dateAsText, Convert.ToDouble(CDec(row.Item(2)))))
                        Next
                    Case 1
                        Dim runningTotal As Decimal
                        For Each row As DataRow In dtSalesHistoryInterestWithTheExpenseSeriesByDaily.Rows
                            Dim dateAsText As String = Convert.ToDateTime(Convert.ToDateTime(row.Item(3), culture), culture).ToString("d", culture)
                            runningTotal += CDec(row.Item(2))
                            series.Points.Add(New SeriesPoint(dateAsText, Convert.ToDouble(runningTotal)))
                        Next
                End Select
        End Select
#Disable Warning BC42016
        series.PointOptions = New PointOptions()
        series.PointOptions.ValueNumericOptions = New NumericOptions()
        series.PointOptions.ValueNumericOptions.Format = NumericFormat.Number
        series.PointOptions.ValueNumericOptions.Precision = 2
        series.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}" & " " & "{S}"
#Enable Warning BC42016
    End Sub
    ''' <summary>
    ''' Passes the same two fixed codes to both the monthly and the daily query. Only the daily
    ''' query also takes the date range.
    ''' </summary>
    Private Sub GetSalesHistoryInterestWithTheExpenseSeriesData(ByVal salesHistoryTimeFrame As Integer, ByVal salesHistoryFrom As Date, ByVal salesHistoryTo As Date)
        Select Case salesHistoryTimeFrame
            Case 0 'Yearly
                SyncLock dal
                    dtSalesHistoryInterestWithTheExpenseSeriesByMonthly = dal.GetSalesHistoryInterestWithTheExpenseSeriesByMonthly(35, 43) 'Income and Tax
                End SyncLock
            Case 1 'Monthly
                SyncLock dal
                    dtSalesHistoryInterestWithTheExpenseSeriesByDaily = dal.GetSalesHistoryInterestWithTheExpenseSeriesByDaily(35, 43, salesHistoryFrom, salesHistoryTo) 'Income and Tax
                End SyncLock
        End Select
    End Sub
    ''' <summary>
    ''' Builds a new chart on every call with five line series, added in legend order: Income, Cost
    ''' Of Sales, Expense, Tax and Profit. Each series is attached to the diagram, then filled using
    ''' the filter combo's index as the time frame, so the matching tables must already be loaded
    ''' for that index.
    ''' </summary>
    Private Function GenerateFilteredSalesHistoryChart() As ChartControl
        Dim chartPerformance As New DevExpress.Xpf.Charts.ChartControl With {.Margin = New System.Windows.Thickness(0, 5, 0, 0), .Legend = New DevExpress.Xpf.Charts.Legend}
        chartPerformance.Legend.Visibility = System.Windows.Visibility.Visible
        chartPerformance.Legend.VerticalPosition = VerticalPosition.Center
        chartPerformance.Legend.HorizontalPosition = HorizontalPosition.RightOutside
        chartPerformance.Height = 190

        Dim yXDiagram2D As DevExpress.Xpf.Charts.XYDiagram2D = New DevExpress.Xpf.Charts.XYDiagram2D()

        ' The Y axis uses the same two-decimal number format as the series values, so axis labels
        ' and point values agree.
        yXDiagram2D.AxisY = New DevExpress.Xpf.Charts.AxisY2D()
        yXDiagram2D.AxisY.NumericOptions = New NumericOptions()
        yXDiagram2D.AxisY.NumericOptions.Format = NumericFormat.Number
        yXDiagram2D.AxisY.NumericOptions.Precision = 2

        chartPerformance.Diagram = yXDiagram2D

        Dim seriesIncome As New DevExpress.Xpf.Charts.LineSeries2D
        seriesIncome.ValueScaleType = ScaleType.Numerical
        yXDiagram2D.Series.Add(seriesIncome)
        seriesIncome.ShowInLegend = True
        seriesIncome.DisplayName = "Income"
        Me.GetSalesHistoryIncomeSeries(seriesIncome, Me.cboSalesHistoryFilter.SelectedIndex)

        Dim seriesCostOfSales As New DevExpress.Xpf.Charts.LineSeries2D
        seriesCostOfSales.ValueScaleType = ScaleType.Numerical
        yXDiagram2D.Series.Add(seriesCostOfSales)
        seriesCostOfSales.ShowInLegend = True
        seriesCostOfSales.DisplayName = "Cost Of Sales"
        Me.GetSalesHistoryCostOfSalesSeries(seriesCostOfSales, Me.cboSalesHistoryFilter.SelectedIndex)

        Dim series As New DevExpress.Xpf.Charts.LineSeries2D
        series.ValueScaleType = ScaleType.Numerical
        yXDiagram2D.Series.Add(series)
        series.ShowInLegend = True
        series.DisplayName = "Expense"
        Me.GetSalesHistoryExpenseSeries(series, Me.cboSalesHistoryFilter.SelectedIndex)

        Dim seriesTax As New DevExpress.Xpf.Charts.LineSeries2D
        seriesTax.ValueScaleType = ScaleType.Numerical
        yXDiagram2D.Series.Add(seriesTax)
        seriesTax.ShowInLegend = True
        seriesTax.DisplayName = "Tax"
        Me.GetSalesHistoryTaxSeries(seriesTax, Me.cboSalesHistoryFilter.SelectedIndex)

        Dim seriesProfit As New DevExpress.Xpf.Charts.LineSeries2D
        seriesProfit.ValueScaleType = ScaleType.Numerical
        yXDiagram2D.Series.Add(seriesProfit)
        seriesProfit.ShowInLegend = True
        seriesProfit.DisplayName = "Profit"
        Me.GetSalesHistoryProfitSeries(seriesProfit, Me.cboSalesHistoryFilter.SelectedIndex)

        ' Animation has to be enabled before Animate is called, or the call has no visible effect.
        chartPerformance.EnableAnimation = True
        chartPerformance.Animate()

        Return chartPerformance
    End Function
    ''' <summary>
    ''' Disables the group box, then, only when the panel holds more than one child, removes the
    ''' child at index 1 and starts a worker. With one child or none, nothing is removed and no
    ''' worker is started.
    ''' </summary>
    Private Sub SaveSalesHistorySettings()
        gbSalesHistory.IsEnabled = False
        If spSalesHistory.Children.Count > 1 Then
            spSalesHistory.Children.RemoveAt(1)

            Dim bgSalesHistory As New BackgroundWorker
            AddHandler bgSalesHistory.DoWork, AddressOf bgSalesHistory_DoWork
            AddHandler bgSalesHistory.RunWorkerCompleted, AddressOf bgSalesHistory_RunWorkerCompleted
            ' The worker receives the filter index, from date and to date at positions 0, 1 and 2.
            ' The DoWork handler must read them in that order. EditValue is an Object and may be
            ' Nothing.
            Dim args As ArrayList = New ArrayList
            args.Add(cboSalesHistoryFilter.SelectedIndex)
            args.Add(dpSalesHistoryFrom.EditValue)
            args.Add(dpSalesHistoryTo.EditValue)
            bgSalesHistory.RunWorkerAsync(args)
        End If
    End Sub
    ''' <summary>
    ''' The empty table created here is replaced by the query result, which is read under the dal
    ''' lock.
    ''' </summary>
    Private Function GetUserPerformanceData(userPerformanceFromDate As Date, userPerformanceToDate As Date) As DataTable
        Dim dt As New DataTable
        SyncLock dal
            dt = dal.GetUserPerformanceData(userPerformanceFromDate, userPerformanceToDate)
        End SyncLock
        Return dt
    End Function
    ''' <summary>
    ''' Unlike the sales-history version, this removes the child at index 1 without checking the
    ''' count. It throws if the panel has fewer than two children.
    ''' </summary>
    Private Sub SaveUserPerformanceSettings()
        gbUserPerformance.IsEnabled = False
        spUserPerformance.Children.RemoveAt(1)

        Dim bg As BackgroundWorker = New BackgroundWorker()
        AddHandler bg.DoWork, AddressOf bgUserPerformance_DoWork
        AddHandler bg.RunWorkerCompleted, AddressOf bgUserPerformance_RunWorkerCompleted
        ' The worker receives the from date and to date at positions 0 and 1. The DoWork handler
        ' must read them in that order.
        Dim args As ArrayList = New ArrayList
        args.Add(dpUserPerformanceFromDate.EditValue)
        args.Add(dpUserPerformanceToDate.EditValue)
        bg.RunWorkerAsync(args)
    End Sub
#End Region
End Class
End Namespace
