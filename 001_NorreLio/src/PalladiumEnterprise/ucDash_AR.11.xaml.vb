' Builds a bar chart of one customer's monthly sales whenever the focused row of a customer grid
' changes, and swaps it into a panel. The chart builder reads the CustomerNumber column and stores
' it in customerNameForCustomerSalesChart. It then queries the sales rows under a lock on the
' data-access object and adds one bar per row, labelled with a short month name.
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.LayoutControl
Imports DevExpress.Xpf.Layout.Core
Imports System.ComponentModel
Imports System.Windows
Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL
Imports DevExpress.Xpf.Grid.LookUp
Imports DevExpress.Xpf.PivotGrid
Imports DevExpress.Xpf.Core

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AR
    Inherits System.Windows.Controls.UserControl

    Private Sub gcCustomer_CurrentItemChanged(sender As Object, e As CurrentItemChangedEventArgs)
        Dim gc = DirectCast(sender, GridControl)
        If gc.GetFocusedRow() IsNot Nothing Then
            Dim dr = DirectCast(gc.GetFocusedRow(), System.Data.DataRowView)
            Dim custSalesChart = New ChartControl()
            custSalesChart = GenerateFilteredCustomerSalesChart(dr)

            ' The panel must already hold at least two children, because the chart at index 1 is
            ' removed before the new one goes into the same slot.
            spCustomerSales.Children.RemoveAt(1)
            spCustomerSales.Children.Insert(1, custSalesChart)
        End If
    End Sub

    Private Function GenerateFilteredCustomerSalesChart(Optional dataRowView As System.Data.DataRowView = Nothing) As ChartControl
        Dim customerNumber As String = String.Empty

        ' With no row passed, the series name and the sales query both get an empty customer
        ' number.
        If dataRowView IsNot Nothing Then customerNumber = dataRowView.Row("CustomerNumber")

        Dim custSalesChart = New ChartControl With {
                .Margin = New Thickness(0, 5, 0, 0),
                .Legend = New DevExpress.Xpf.Charts.Legend(),
                .Height = 190
                }
        custSalesChart.Legend.Visibility = System.Windows.Visibility.Visible
        custSalesChart.Legend.VerticalPosition = VerticalPosition.Center
        custSalesChart.Legend.HorizontalPosition = HorizontalPosition.RightOutside

        Dim barDiagram = New XYDiagram2D()
        custSalesChart.Diagram = barDiagram
        barDiagram.AxisY = New AxisY2D
        barDiagram.AxisY.NumericOptions = New DevExpress.Xpf.Charts.NumericOptions
        barDiagram.AxisY.NumericOptions.Format = NumericFormat.Number
        barDiagram.AxisY.NumericOptions.Precision = 2

        Dim customerSales = New BarSideBySideSeries2D With {.ValueScaleType = ScaleType.Numerical}
        barDiagram.Series.Add(customerSales)

        customerSales.ShowInLegend = True
        customerSales.DisplayName = customerNumber

        customerNameForCustomerSalesChart = customerNumber

        ' Retrieve customer sales data from the database.
        Dim dt As New DataTable
        ' Locking on dal keeps this query from overlapping any other code that locks the same
        ' object.
        SyncLock dal
            dt = dal.GetCustomerSales(customerNumber)
        End SyncLock

        For Each row As DataRow In dt.Rows
            ' Column 0 is a year and column 1 a month, so month 3 gives "Mar" under an English
            ' culture. Rows from different years share a month label.
            Dim mth = New DateTime(CInt(row(0)), CInt(row(1)), 1).ToString("MMM")
            customerSales.Points.Add(New SeriesPoint(mth, Convert.ToDouble(CDec(row(2)))))
        Next

        customerSales.PointOptions = New DevExpress.Xpf.Charts.PointOptions With {
            .ValueNumericOptions = New DevExpress.Xpf.Charts.NumericOptions With {
                .Format = NumericFormat.Number,
                .Precision = 2
            }
        }
        ' The crosshair label shows the home currency symbol, then the value with separators:
        ' 1234.5 shows as 1,234.50.
        customerSales.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"
        custSalesChart.EnableAnimation = True
        custSalesChart.Animate()
        Return custSalesChart
    End Function
End Class
End Namespace
