' Builds the accounts-receivable open-orders grid and its chart, and loads the open-quotes data
' for the dashboard control. The grid is bound to dtAROpenOrders. Each change of the focused row
' builds a new one-bar chart from that row and swaps it into slot 1 of spAROpenOrders. Money
' columns and totals are prefixed with the home currency symbol from mSystemVariables. For open
' quotes, SaveAROpenQuotesSettings disables the selection box, removes the old chart children and
' sends the current selections to a BackgroundWorker as an ordered list. GetAROpenQuotesData turns
' the "<< All >>" selections into flags and queries dal while holding a lock.
Imports System.ComponentModel
Imports System.Windows
Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.LayoutControl
Imports NorreLio.PalladiumEnterprise.Dashboard_Classes
Imports Palladium.DAL
Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AR
    Inherits System.Windows.Controls.UserControl

    'AR - Open Orders
    Private Function GenerateFilteredAROpenOrdersGridControl() As DevExpress.Xpf.Grid.GridControl
        ' Height 190 matches the height given to the chart in GenerateFilteredAROpenOrdersChart,
        ' so the grid and the chart that replaces its neighbour line up.
        Dim gcAROpenOrders As New GridControl With {.Margin = New Thickness(0, 5, 0, 0), .Height = 190}

        ' tableAROpenOrdersView is a field, not a local, so each call reconfigures that one view
        ' instance and hands it to the new grid.
        tableAROpenOrdersView.ShowTotalSummary = True
        tableAROpenOrdersView.AutoWidth = False
        tableAROpenOrdersView.ShowGroupPanel = False
        tableAROpenOrdersView.NavigationStyle = DevExpress.Xpf.Grid.GridViewNavigationStyle.None
        tableAROpenOrdersView.ShowIndicator = False
        ' This later assignment wins, so the view ends with AutoWidth on and columns stretched to
        ' the grid width.
        tableAROpenOrdersView.AutoWidth = True
        gcAROpenOrders.View = tableAROpenOrdersView

        ' Each column binds by FieldName to a column of dtAROpenOrders and is read-only. Header is
        ' only the caption text.
        Dim column1 As New DevExpress.Xpf.Grid.GridColumn()
        gcAROpenOrders.Columns.Add(column1)
        column1.FieldName = "CustomerNumber"
        column1.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column1.Header = "Customer Number"

        Dim column2 As New DevExpress.Xpf.Grid.GridColumn()
        gcAROpenOrders.Columns.Add(column2)
        column2.FieldName = "CustomerName"
        column2.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column2.Header = "Customer Name"

        Dim column3 As New DevExpress.Xpf.Grid.GridColumn()
        gcAROpenOrders.Columns.Add(column3)
        column3.FieldName = "CustomerCategory"
        column3.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column3.Header = "Customer Category"

        Dim column4 As New DevExpress.Xpf.Grid.GridColumn()
        gcAROpenOrders.Columns.Add(column4)
        column4.FieldName = "OrderID"
        column4.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column4.Header = "Order No"

        Dim column5 As New DevExpress.Xpf.Grid.GridColumn()
        gcAROpenOrders.Columns.Add(column5)
        column5.FieldName = "JournalDate"
        column5.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column5.Header = "Journal Date"

        Dim column6 As New DevExpress.Xpf.Grid.GridColumn()
        gcAROpenOrders.Columns.Add(column6)
        column6.FieldName = "RequiredDate"
        column6.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column6.Header = "Required Date"

        Dim column7 As New DevExpress.Xpf.Grid.GridColumn()
        gcAROpenOrders.Columns.Add(column7)
        column7.FieldName = "ItemNo"
        column7.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column7.Header = "Item No"

        Dim column8 As New DevExpress.Xpf.Grid.GridColumn()
        gcAROpenOrders.Columns.Add(column8)
        column8.FieldName = "ItemDesc"
        column8.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column8.Header = "Item Desc"

        Dim column9 As New DevExpress.Xpf.Grid.GridColumn()
        gcAROpenOrders.Columns.Add(column9)
        column9.FieldName = "Qty"
        column9.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column9.Header = "Qty"
        ' Numeric columns right-align their headers so the headers sit over the right-aligned
        ' figures.
        column9.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        ' With MaskUseAsDisplayFormat the N2 mask also formats the displayed value, so 3 shows as
        ' 3.00 and 1234.5 as 1,234.50.
        Dim textEditSettings9 As New TextEditSettings()
        textEditSettings9.MaskUseAsDisplayFormat = True
        textEditSettings9.Mask = "N2"
        textEditSettings9.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        column9.EditSettings = textEditSettings9

        Dim column91 As New DevExpress.Xpf.Grid.GridColumn()
        gcAROpenOrders.Columns.Add(column91)
        column91.FieldName = "OpenQty"
        column91.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column91.Header = "Open Qty"
        column91.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim textEditSettings91 As New TextEditSettings()
        textEditSettings91.MaskUseAsDisplayFormat = True
        textEditSettings91.Mask = "N2"
        textEditSettings91.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        column91.EditSettings = textEditSettings91

        Dim column10 As New DevExpress.Xpf.Grid.GridColumn()
        gcAROpenOrders.Columns.Add(column10)
        column10.FieldName = "Total"
        column10.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column10.Header = "Total"
        column10.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim textEditSettings10 As New TextEditSettings()
        textEditSettings10.MaskUseAsDisplayFormat = True
        textEditSettings10.Mask = "N2"
        textEditSettings10.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        column10.EditSettings = textEditSettings10

        Dim column101 As New DevExpress.Xpf.Grid.GridColumn()
        gcAROpenOrders.Columns.Add(column101)
        column101.FieldName = "OpenValue"
        column101.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column101.Header = "Open Value"
        column101.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim textEditSettings101 As New TextEditSettings()
        textEditSettings101.MaskUseAsDisplayFormat = True
        textEditSettings101.Mask = "N2"
        textEditSettings101.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        column101.EditSettings = textEditSettings101

        Dim column11 As New DevExpress.Xpf.Grid.GridColumn()
        gcAROpenOrders.Columns.Add(column11)
        column11.FieldName = "OnHand"
        column11.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column11.Header = "On Hand"
        column11.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim textEditSettings11 As New TextEditSettings()
        textEditSettings11.MaskUseAsDisplayFormat = True
        textEditSettings11.Mask = "N2"
        textEditSettings11.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        column11.EditSettings = textEditSettings11

        ' Focus changes rebuild the chart, and the display-text handler adds the currency prefix
        ' to the money columns.
        AddHandler gcAROpenOrders.CurrentItemChanged, AddressOf gcAROpenOrders_CurrentItemChanged
        AddHandler gcAROpenOrders.CustomColumnDisplayText, AddressOf gcAROpenOrders_CustomColumnDisplayText

        ' Binding to DefaultView means a sort or filter applied to that view shows up in the grid.
        gcAROpenOrders.ItemsSource = dtAROpenOrders.DefaultView
        ' Focuses the first row so the grid starts with a current row.
        gcAROpenOrders.View.FocusedRowHandle = 0

        'adding Sum Summary on certain items:

        gcAROpenOrders.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem With {.FieldName = "Qty", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = "n2"})
        ' Quantity totals use plain n2. The next three totals use the same currency pattern as the
        ' cells.
        gcAROpenOrders.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem With {.FieldName = "OpenQty", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = "n2"})
        ' With a currency symbol of "$", a Total sum of 1234.5 shows as "$ 1,234.50".
        gcAROpenOrders.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem With {.FieldName = "Total", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        gcAROpenOrders.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem With {.FieldName = "OpenValue", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        gcAROpenOrders.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem With {.FieldName = "OnHand", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

        Return gcAROpenOrders
    End Function
    ''' <summary>
    ''' Cell text for Total, OpenValue and OnHand gets the currency symbol. Every other column keeps
    ''' the mask-formatted text.
    ''' </summary>
    Private Sub gcAROpenOrders_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs)
        If e.Column.FieldName.Equals("Total") Or e.Column.FieldName.Equals("OpenValue") Or e.Column.FieldName.Equals("OnHand") Then
            ' Example: a value of 980 with symbol "$" becomes "$ 980.00".
            e.DisplayText = mSystemVariables.PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", e.Value)
        End If
    End Sub
    Private Sub gcAROpenOrders_CurrentItemChanged(sender As Object, e As CurrentItemChangedEventArgs)
        Dim selectedView As GridControl = DirectCast(sender, GridControl)

        ' A new chart is built only while a row is focused. When no row has focus, the chart
        ' already shown stays in place.
        If Not selectedView.GetFocusedRow Is Nothing Then
            Dim dataRowView As DataRowView = DirectCast(selectedView.GetFocusedRow, DataRowView)
            Dim cc As New ChartControl
            cc = GenerateFilteredAROpenOrdersChart(dataRowView)
            ' Relies on spAROpenOrders already holding a child at index 1. RemoveAt throws if it
            ' doesn't. Insert then puts the new chart in the same slot.
            spAROpenOrders.Children.RemoveAt(1)
            spAROpenOrders.Children.Insert(1, cc)
        End If

    End Sub
    ''' <summary>
    ''' Builds a single-bar chart for one order row. Called with Nothing, it shows one bar with an
    ''' empty label and a value of 0.
    ''' </summary>
    Private Function GenerateFilteredAROpenOrdersChart(Optional dataRowView As DataRowView = Nothing) As DevExpress.Xpf.Charts.ChartControl
        Dim tempCustomerNumber As String = String.Empty
        Dim tempRequiredDate As String = String.Empty
        Dim tempTotal As Decimal = 0.0

        If Not dataRowView Is Nothing Then
            ' These item values are converted implicitly to String and Decimal, so a DBNull in
            ' CustomerNumber, RequiredDate or Total makes the conversion throw.
            tempCustomerNumber = dataRowView.Row.Item("CustomerNumber")
            ' The required date is kept only as text and becomes the bar's category label.
            tempRequiredDate = dataRowView.Row.Item("RequiredDate")
            tempTotal = dataRowView.Row.Item("Total")
        End If

        ' The legend sits outside the plot on the right and shows the customer number as the
        ' series name.
        Dim chartControl = New ChartControl With {.Margin = New Thickness(0, 5, 0, 0), .Legend = New Legend()}
        chartControl.Legend.Visibility = Windows.Visibility.Visible
        chartControl.Legend.VerticalPosition = DevExpress.Xpf.Charts.VerticalPosition.Center
        chartControl.Legend.HorizontalPosition = DevExpress.Xpf.Charts.HorizontalPosition.RightOutside
        chartControl.Height = 190

        Dim diagram = New XYDiagram2D()
        chartControl.Diagram = diagram

        ' Formats Y-axis labels as numbers with two decimals.
        diagram.AxisY = New DevExpress.Xpf.Charts.AxisY2D()
        diagram.AxisY.NumericOptions = New DevExpress.Xpf.Charts.NumericOptions()
        diagram.AxisY.NumericOptions.Format = DevExpress.Xpf.Charts.NumericFormat.Number
        diagram.AxisY.NumericOptions.Precision = 2

        ' The single side-by-side bar series holds exactly one point, taken from the focused row.
        Dim series1 As New BarSideBySideSeries2D()
        series1.ValueScaleType = DevExpress.Xpf.Charts.ScaleType.Numerical
        diagram.Series.Add(series1)
        series1.ShowInLegend = True
        series1.DisplayName = tempCustomerNumber
        series1.DataSource = dataRowView

        ' Example: a row with Total 1500.25 gives one bar of height 1500.25 at the category given
        ' by its RequiredDate text.
        series1.Points.Add(New SeriesPoint(tempRequiredDate, Convert.ToDouble(tempTotal)))

        ' Point values use two decimals, matching the axis.
        series1.PointOptions = New PointOptions()
        series1.PointOptions.ValueNumericOptions = New NumericOptions()
        series1.PointOptions.ValueNumericOptions.Format = DevExpress.Xpf.Charts.NumericFormat.Number
        series1.PointOptions.ValueNumericOptions.Precision = 2

        ' {V:...} formats the hovered point's value, so 1500.25 reads "$ 1,500.25" when the symbol
        ' is "$".
        series1.CrosshairLabelPattern = mSystemVariables.PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"

        chartControl.EnableAnimation = True
        ' Animate plays the entrance animation that EnableAnimation allows.
        chartControl.Animate()

        Return chartControl
    End Function

    'AR - Open Quotes
    Private Function GetAROpenQuotesData(customerCategory As String, customerCategorySelectedValue As String, customer As String, openQuotesReqFromDate As Date, openQuotesReqToDate As Date) As DataTable
        ' Returns whatever table dal gives back for the two flags, the selected customer and
        ' category value, and the required-date range.
        Dim dt As New DataTable
        Dim allCustomers As Boolean = False
        Dim allCustomerCategories As Boolean = False

        ' The texts are compared exactly with "<< All >>", case and spaces included. The four
        ' branches cover every combination, so both flags are always set before the query.
        If customerCategory.Equals("<< All >>") AndAlso customer.Equals("<< All >>") Then
            allCustomers = True
            allCustomerCategories = True
        ElseIf customerCategory.Equals("<< All >>") AndAlso Not customer.Equals("<< All >>") Then
            allCustomers = True
            allCustomerCategories = False
        ElseIf Not customerCategory.Equals("<< All >>") AndAlso customer.Equals("<< All >>") Then
            allCustomers = False
            allCustomerCategories = True
        ElseIf Not customerCategory.Equals("<< All >>") AndAlso Not customer.Equals("<< All >>") Then
            allCustomers = False
            allCustomerCategories = False
        End If

        ' Locking on dal makes concurrent callers, such as background workers, use the shared
        ' data-access object one at a time.
        SyncLock dal
            dt = dal.GetAROpenQuotesData(allCustomers, allCustomerCategories, customer, customerCategorySelectedValue, openQuotesReqFromDate, openQuotesReqToDate)
        End SyncLock
        Return dt
    End Function
    ''' <summary>
    ''' Starts an asynchronous reload of open quotes from the current selections. The selection box
    ''' stays disabled while the work runs.
    ''' </summary>
    Private Sub SaveAROpenQuotesSettings()
        'Disable selection process
        gbAROpenQuotes.IsEnabled = False

        'Remove Chart Control 
        spAROpenQuotes.Children.RemoveRange(1, 2)

        'Do the background work operations
        Dim worker As New BackgroundWorker()
        ' DoWork runs on a worker thread. RunWorkerCompleted is raised when the work finishes.
        AddHandler worker.DoWork, AddressOf bgOpenQuotes_DoWork
        AddHandler worker.RunWorkerCompleted, AddressOf bgOpenQuotes_RunWorkerCompleted

        ' The list fixes the argument order: category text, category selected value, customer
        ' text, from-date, to-date. Code that reads it must use the same positions.
        Dim list As New ArrayList
        list.Add(cboCustomerCategory.Text)
        list.Add(cboCustomerCategory.SelectedValue)
        list.Add(cboCustomers.Text)
        list.Add(dpAROpenQuotesReqFromDate.EditValue)
        list.Add(dpAROpenQuotesReqToDate.EditValue)

        ' The list becomes the DoWork argument, and this call returns at once without waiting for
        ' the data.
        worker.RunWorkerAsync(list)
    End Sub

End Class
End Namespace
