' Builds pieces of the home dashboard: a bank balances grid and the line-chart series for income,
' cost of sales, expenses, interest and taxes. Each "…SeriesData" method runs a data-layer query
' inside a lock on dal and stores the resulting DataTable in a shared field. The matching
' "…Series" method later reads that field and appends points to the LineSeries2D it is given, so
' the data call must run first with the same time frame. Time frame 0 means monthly and 1 means
' daily. In daily mode, cboDisplaySalesHistory chooses between one point per day and a running
' total.
Imports Palladium.DAL
Imports Palladium.BusinessService
Imports System.Windows.Threading
Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.Grid
Imports System.Globalization
Imports NorreLio.Palladium.Common
Imports System.Printing
Imports GrapeCity.ActiveReports.Export.Pdf
Imports S22.Imap
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf.Page
Imports C1.WPF.Document
Imports DevExpress.Xpo
Imports DevExpress.Pdf
Imports NorreLio.PalladiumEnterprise.mdlDataAccess

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Home
    Inherits System.Windows.Controls.UserControl

#Region "Bank Balances"

    ''' <summary>
    ''' Creates a new grid on each call but reuses the tableBankBalancesView field as its view, so
    ''' the view settings below carry over between calls. Rows come from dtBankBalances, which must
    ''' already be loaded, because its DefaultView is read here.
    ''' </summary>
    Private Function GenerateFilteredBankBalacesGridControl() As GridControl
        Dim gcBankBalances As New GridControl With {.Name = "gcBankBalances", .Margin = New Windows.Thickness(0, 5, 0, 0), .Height = 190, .HorizontalAlignment = Windows.HorizontalAlignment.Stretch, .VerticalAlignment = Windows.VerticalAlignment.Stretch}

        tableBankBalancesView.ShowTotalSummary = True

        tableBankBalancesView.AutoWidth = False
        tableBankBalancesView.ShowGroupPanel = False
        tableBankBalancesView.NavigationStyle = GridViewNavigationStyle.Row
        tableBankBalancesView.ShowIndicator = False
        ' AutoWidth was set False above; this later assignment is the one that takes effect, so
        ' columns stretch to fill the grid width.
        tableBankBalancesView.AutoWidth = True

        gcBankBalances.View = tableBankBalancesView

        ' Account Name
        Dim accountName As New GridColumn
        gcBankBalances.Columns.Add(accountName)
        accountName.FieldName = "AccountName"
        accountName.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        accountName.Header = "Account Name"

        ' Balance
        Dim balance As New GridColumn
        gcBankBalances.Columns.Add(balance)
        balance.Name = "gvcBalances"
        balance.FieldName = "Balance"
        balance.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        balance.Header = "Balance"
        balance.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

        ' Cells in the Balance column get their text from the handler below rather than from a
        ' column display format.
        AddHandler gcBankBalances.CustomColumnDisplayText, AddressOf gcBankBalances_CustomColumnDisplayText

        ' Binding to DefaultView means any sort or row filter on that view also applies to the
        ' grid.
        gcBankBalances.ItemsSource = dtBankBalances.DefaultView

        ' -- Totals
        gcBankBalances.TotalSummary.Add(New GridSummaryItem With {.FieldName = "Balance", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        ' The total row sums Balance using the same pattern as the cells, so a symbol "R" and a
        ' sum of 1234.5 display as "R 1,234.50".
        Return gcBankBalances
    End Function

    ''' <summary>
    ''' Runs for each displayed cell and rewrites only Balance values; other columns keep their
    ''' default text. Negative values keep their sign, so -50 shows as "R -50.00" with symbol "R".
    ''' </summary>
    Private Sub gcBankBalances_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs)
        If e.Column.FieldName = "Balance" Then
            e.DisplayText = PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", e.Value)
        End If
    End Sub
#End Region

#Region "Sales History Series"

#Region "Income"
    ''' <summary>
    ''' Monthly rows are read as column 0 = year, 1 = month and 2 = amount. Daily rows are read as
    ''' column 3 = date and 2 = amount, in the order the table holds them. Points are appended and
    ''' the series is never cleared, so the caller should pass an empty series. Other time frames or
    ''' combo indexes add no points, but the formatting at the end is still applied.
    ''' </summary>
    Private Sub GetSalesHistoryIncomeSeries(ByRef series As LineSeries2D, salesHistoryTimeFrame As Integer)
        Dim culture As New CultureInfo("en-GB")
        Select Case salesHistoryTimeFrame
            Case 0 ' By Month
                For Each salesItemRow As DataRow In dtSalesHistoryIncomeSeriesByMonthly.Rows
                    Dim pointXDate As String
                    ' Year and month are converted implicitly from the row objects, and a month
                    ' outside 1–12 throws. The label is only the month abbreviation in the current
                    ' culture, so the year is not shown.
                    pointXDate = New Date(salesItemRow(0), salesItemRow(1), 1).ToString("MMM")

                    series.Points.Add(New SeriesPoint(pointXDate, CDec(salesItemRow(2))))
                Next
            Case 1 ' By Day
                Select Case cboDisplaySalesHistory.SelectedIndex
                    Case 0 ' Points
                        For Each salesItemRow As DataRow In dtSalesHistoryIncomeSeriesByDaily.Rows
                            Dim pointXDate As String
                            ' The "d" pattern in en-GB gives day/month/year, so 5 March 2024
                            ' becomes "05/03/2024" whatever the machine culture is.
                            pointXDate = CDate(salesItemRow(3)).ToString("d", culture)

                            series.Points.Add(New SeriesPoint(pointXDate, CDec(salesItemRow(2))))
                        Next
                    Case 1 ' Cummulative
                        ' Each point is the running total up to that row. Amounts 100, 50 and -20
                        ' plot as 100, 150 and 130, so the last point equals the period total.
                        Dim pointYValue As Decimal = 0.0
                        For Each salesItemRow As DataRow In dtSalesHistoryIncomeSeriesByDaily.Rows
                            Dim pointXDate As String
                            pointXDate = CDate(salesItemRow(3)).ToString("d", culture)
                            pointYValue += CDec(salesItemRow(2))
                            series.Points.Add(New SeriesPoint(pointXDate, pointYValue))
                        Next
                End Select
        End Select

        ' Set the number format of points 
        series.PointOptions = New PointOptions
        ' Income values use plain Number format with two decimals and are the only series here
        ' that turns on tooltips. The crosshair shows the home currency symbol, the value and the
        ' series name ({S}).
        series.PointOptions.ValueNumericOptions = New NumericOptions With {.Format = NumericFormat.Number, .Precision = 2}
        series.ToolTipEnabled = True
        series.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}" & " " & "{S}"
    End Sub
    ''' <summary>
    ''' Only the field for the chosen time frame is replaced, and the other keeps whatever it held
    ''' before. The from/to dates are used only by the daily query. The lock on dal keeps this query
    ''' from overlapping with other code that locks the same object.
    ''' </summary>
    Private Sub GetSalesHistoryIncomeSeriesData(salesHistoryTimeFrame As Integer, salesHistoryFrom As Date, salesHistoryTo As Date)
        Select Case salesHistoryTimeFrame
            Case 0 ' By Month
                SyncLock dal
                    dtSalesHistoryIncomeSeriesByMonthly = dal.GetSalesHistoryIncomeSeriesByMonthly
                End SyncLock
            Case 1 ' By Day
                SyncLock dal
                    dtSalesHistoryIncomeSeriesByDaily = dal.GetSalesHistoryIncomeSeriesByDaily(salesHistoryFrom, salesHistoryTo)
                End SyncLock
        End Select
    End Sub
#End Region

#Region "Cost Of Sales"
    ''' <summary>
    ''' Uses the same row layout and point logic as the income series. It differs in using Currency
    ''' number format and in not enabling tooltips.
    ''' </summary>
    Private Sub GetSalesHistoryCostOfSalesSeries(ByRef series As LineSeries2D, salesHistoryTimeFrame As Integer)
        Dim culture As New CultureInfo("en-GB")
        Select Case salesHistoryTimeFrame
            Case 0 ' By Month
                For Each salesItemRow As DataRow In dtSalesHistoryCostOfSalesSeriesByMonthly.Rows
                    Dim pointXDate As String
                    pointXDate = New Date(salesItemRow(0), salesItemRow(1), 1).ToString("MMM")

                    series.Points.Add(New SeriesPoint(pointXDate, CDec(salesItemRow(2))))
                Next
            Case 1 ' By Day
                Select Case cboDisplaySalesHistory.SelectedIndex
                    Case 0 ' Points
                        For Each salesItemRow As DataRow In dtSalesHistoryCostOfSalesSeriesByDaily.Rows
                            Dim pointXDate As String
                            pointXDate = CDate(salesItemRow(3)).ToString("d", culture)

                            series.Points.Add(New SeriesPoint(pointXDate, CDec(salesItemRow(2))))
                        Next
                    Case 1 ' Cummulative
                        Dim pointYValue As Decimal = 0.0
                        For Each salesItemRow As DataRow In dtSalesHistoryCostOfSalesSeriesByDaily.Rows
                            Dim pointXDate As String
                            pointXDate = CDate(salesItemRow(3)).ToString("d", culture)
                            pointYValue += CDec(salesItemRow(2))
                            series.Points.Add(New SeriesPoint(pointXDate, pointYValue))
                        Next
                End Select
        End Select

        ' Set the number format of points 
        series.PointOptions = New PointOptions
        ' Currency format applies to the point labels, while the crosshair uses its own pattern
        ' with PL_HomeCurrencySymbol.
        series.PointOptions.ValueNumericOptions = New NumericOptions With {.Format = NumericFormat.Currency, .Precision = 2}
        series.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}" & " " & "{S}"
    End Sub
    ''' <summary>
    ''' The same argument 35 goes to both the monthly and the daily query, so a change to one should
    ''' be matched in the other.
    ''' </summary>
    Private Sub GetSalesHistoryCostOfSalesSeriesData(salesHistoryTimeFrame As Integer, salesHistoryFrom As Date, salesHistoryTo As Date)
        Select Case salesHistoryTimeFrame
            Case 0 ' By Month
                SyncLock dal
                    ' The monthly query receives no date range, so the from/to dates do not affect
                    ' the monthly view.
                    dtSalesHistoryCostOfSalesSeriesByMonthly = dal.GetSalesHistoryCostOfSalesSeriesByMonthly(35)
                End SyncLock
            Case 1 ' By Day
                SyncLock dal
                    dtSalesHistoryCostOfSalesSeriesByDaily = dal.GetSalesHistoryCostOfSalesSeriesByDaily(35, salesHistoryFrom, salesHistoryTo)
                End SyncLock
        End Select
    End Sub
#End Region

#Region "Expenses"
    ''' <summary>
    ''' Reads the expense tables filled by GetSalesHistoryExpenseSeriesData. It follows the same
    ''' monthly, per-day and running-total rules as the other series.
    ''' </summary>
    Private Sub GetSalesHistoryExpenseSeries(ByRef series As LineSeries2D, salesHistoryTimeFrame As Integer)
        Dim culture As New CultureInfo("en-GB")
        Select Case salesHistoryTimeFrame
            Case 0 ' By Month
                For Each salesItemRow As DataRow In dtSalesHistoryExpenseSeriesByMonthly.Rows
                    Dim pointXDate As String
                    pointXDate = New Date(salesItemRow(0), salesItemRow(1), 1).ToString("MMM")

                    series.Points.Add(New SeriesPoint(pointXDate, CDec(salesItemRow(2))))
                Next
            Case 1 ' By Day
                Select Case cboDisplaySalesHistory.SelectedIndex
                    Case 0 ' Points
                        For Each salesItemRow As DataRow In dtSalesHistoryExpenseSeriesByDaily.Rows
                            Dim pointXDate As String
                            pointXDate = CDate(salesItemRow(3)).ToString("d", culture)

                            series.Points.Add(New SeriesPoint(pointXDate, CDec(salesItemRow(2))))
                        Next
                    Case 1 ' Cummulative
                        Dim pointYValue As Decimal = 0.0
                        For Each salesItemRow As DataRow In dtSalesHistoryExpenseSeriesByDaily.Rows
                            Dim pointXDate As String
                            pointXDate = CDate(salesItemRow(3)).ToString("d", culture)
                            ' Amounts are added as they are, so a negative row lowers the running
                            ' total.
                            pointYValue += CDec(salesItemRow(2))
                            series.Points.Add(New SeriesPoint(pointXDate, pointYValue))
                        Next
                End Select
        End Select

        ' Set the number format of points 
        series.PointOptions = New PointOptions
        series.PointOptions.ValueNumericOptions = New NumericOptions With {.Format = NumericFormat.Currency, .Precision = 2}
        series.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}" & " " & "{S}"
    End Sub
    ''' <summary>
    ''' Both queries receive the pair 35, 43 in the same order, and the daily one also receives the
    ''' date range.
    ''' </summary>
    Private Sub GetSalesHistoryExpenseSeriesData(salesHistoryTimeFrame As Integer, salesHistoryFrom As Date, salesHistoryTo As Date)
        Select Case salesHistoryTimeFrame
            Case 0 ' By Month
                SyncLock dal
                    dtSalesHistoryExpenseSeriesByMonthly = dal.GetSalesHistoryExpenseSeriesByMonthly(35, 43)
                End SyncLock
            Case 1 ' By Day
                SyncLock dal
                    ' The data-layer method is called by its own name,
                    ' GetGetSalesHistoryExpenseSeriesByDaily.
                    dtSalesHistoryExpenseSeriesByDaily = dal.GetGetSalesHistoryExpenseSeriesByDaily(35, 43, salesHistoryFrom, salesHistoryTo)
                End SyncLock
        End Select
    End Sub
#End Region

#Region "Interest"
    ''' <summary>
    ''' Reads the interest tables filled by GetSalesHistoryInterestSeriesData, using the same row
    ''' layout as the other series.
    ''' </summary>
    Private Sub GetSalesHistoryInterestSeries(ByRef series As LineSeries2D, salesHistoryTimeFrame As Integer)
        Dim culture As New CultureInfo("en-GB")
        Select Case salesHistoryTimeFrame
            Case 0 ' By Month
                For Each salesItemRow As DataRow In dtSalesHistoryInterestSeriesByMonthly.Rows
                    Dim pointXDate As String
                    pointXDate = New Date(salesItemRow(0), salesItemRow(1), 1).ToString("MMM")

                    series.Points.Add(New SeriesPoint(pointXDate, CDec(salesItemRow(2))))
                Next
            Case 1 ' By Day
                Select Case cboDisplaySalesHistory.SelectedIndex
                    Case 0 ' Points
                        For Each salesItemRow As DataRow In dtSalesHistoryInterestSeriesByDaily.Rows
                            Dim pointXDate As String
                            pointXDate = CDate(salesItemRow(3)).ToString("d", culture)

                            series.Points.Add(New SeriesPoint(pointXDate, CDec(salesItemRow(2))))
                        Next
                    Case 1 ' Cummulative
                        Dim pointYValue As Decimal = 0.0
                        For Each salesItemRow As DataRow In dtSalesHistoryInterestSeriesByDaily.Rows
                            Dim pointXDate As String
                            pointXDate = CDate(salesItemRow(3)).ToString("d", culture)
                            pointYValue += CDec(salesItemRow(2))
                            series.Points.Add(New SeriesPoint(pointXDate, pointYValue))
                        Next
                End Select
        End Select

        ' Set the number format of points 
        series.PointOptions = New PointOptions
        series.PointOptions.ValueNumericOptions = New NumericOptions With {.Format = NumericFormat.Currency, .Precision = 2}
        series.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}" & " " & "{S}"
    End Sub
    ''' <summary>
    ''' Both interest queries receive 42. The daily query also limits rows to salesHistoryFrom
    ''' through salesHistoryTo.
    ''' </summary>
    Private Sub GetSalesHistoryInterestSeriesData(salesHistoryTimeFrame As Integer, salesHistoryFrom As Date, salesHistoryTo As Date)
        Select Case salesHistoryTimeFrame
            Case 0 ' By Month
                SyncLock dal
                    dtSalesHistoryInterestSeriesByMonthly = dal.GetSalesHistoryInterestSeriesByMonthly(42)
                End SyncLock
            Case 1 ' By Day
                SyncLock dal
                    dtSalesHistoryInterestSeriesByDaily = dal.GetSalesHistoryInterestSeriesByDaily(42, salesHistoryFrom, salesHistoryTo)
                End SyncLock
        End Select
    End Sub
#End Region

#Region "Taxes"
    ''' <summary>
    ''' Reads dtSalesHistoryTaxSeriesByMonthly or dtSalesHistoryTaxSeriesByDaily, which must hold
    ''' data before this call. A table that is still Nothing throws as soon as its Rows are read.
    ''' </summary>
    Private Sub GetSalesHistoryTaxSeries(ByRef series As LineSeries2D, salesHistoryTimeFrame As Integer)
        Dim culture As New CultureInfo("en-GB")
        Select Case salesHistoryTimeFrame
            Case 0 ' By Month
                For Each salesItemRow As DataRow In dtSalesHistoryTaxSeriesByMonthly.Rows
                    Dim pointXDate As String
                    pointXDate = New Date(salesItemRow(0), salesItemRow(1), 1).ToString("MMM")

                    series.Points.Add(New SeriesPoint(pointXDate, CDec(salesItemRow(2))))
                Next
            Case 1 ' By Day
                Select Case cboDisplaySalesHistory.SelectedIndex
                    Case 0 ' Points
                        For Each salesItemRow As DataRow In dtSalesHistoryTaxSeriesByDaily.Rows
                            Dim pointXDate As String
                            pointXDate = CDate(salesItemRow(3)).ToString("d", culture)

                            series.Points.Add(New SeriesPoint(pointXDate, CDec(salesItemRow(2))))
                        Next
                    Case 1 ' Cummulative
                        Dim pointYValue As Decimal = 0.0
                        For Each salesItemRow As DataRow In dtSalesHistoryTaxSeriesByDaily.Rows
                            Dim pointXDate As String
                            pointXDate = CDate(salesItemRow(3)).ToString("d", culture)
                            ' As in the other series, the total starts at zero on each call, so
                            ' redrawing never carries a previous sum forward.
                            pointYValue += CDec(salesItemRow(2))
                            series.Points.Add(New SeriesPoint(pointXDate, pointYValue))
                        Next
                End Select
        End Select

        ' Set the number format of points 
        series.PointOptions = New PointOptions
        ' Tax values use the same Currency format and crosshair pattern as the cost, expense and
        ' interest series.
        series.PointOptions.ValueNumericOptions = New NumericOptions With {.Format = NumericFormat.Currency, .Precision = 2}
        series.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}" & " " & "{S}"
    End Sub
#End Region
#End Region
End Class
End Namespace
