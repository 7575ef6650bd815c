' Builds the sales part of an accounts-receivable dashboard control. A read-only grid is bound to
' dtSales and shows currency-formatted cells and totals. Each time the focused grid row changes, a
' new single-bar chart for that row replaces the chart at index 1 of spSales. The sales-mix side
' turns combo selections into all/not-all flags for a query that runs through dal under a lock. It
' starts that query on a BackgroundWorker, passing the control values it captured on the UI
' thread.
Imports NorreLio.PalladiumEnterprise.mImportExport
Imports DevExpress
Imports DevExpress.Xpf
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf.Charts
Imports System.ComponentModel

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AR
    Inherits System.Windows.Controls.UserControl

#Region "Sales"
#End Region

    ''' <summary>
    ''' Creates the grid but configures the tableSalesView field rather than a new view. Because
    ''' AutoWidth is set twice, the later True is the value that takes effect. Each column is added
    ''' first and set up afterwards. Every FieldName must match a column name in dtSales.
    ''' </summary>
    Private Function GenerateFilteredSalesGridControl() As GridControl
        Dim gcSales As GridControl = New GridControl

        gcSales.Margin = New System.Windows.Thickness(0, 5, 0, 0)
        gcSales.Height = 190

        tableSalesView.ShowTotalSummary = True
        tableSalesView.AutoWidth = False
        tableSalesView.ShowGroupPanel = False
        tableSalesView.NavigationStyle = GridViewNavigationStyle.Row
        tableSalesView.ShowIndicator = False
        tableSalesView.AutoWidth = True
        gcSales.View = tableSalesView

        Dim column1 As New GridColumn
        gcSales.Columns.Add(column1)
        column1.FieldName = "CustomerNumber"
        column1.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column1.Header = "Customer Number"

        Dim column2 As New GridColumn
        gcSales.Columns.Add(column2)
        column2.FieldName = "CustomerName"
        column2.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column2.Header = "Customer Name"

        Dim column3 As New GridColumn
        gcSales.Columns.Add(column3)
        column3.FieldName = "CustomerCategory"
        column3.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column3.Header = "Customer Category"

        Dim column4 As New GridColumn
        gcSales.Columns.Add(column4)
        column4.FieldName = "Document#"
        column4.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column4.Header = "Doc No"

        Dim column5 As New GridColumn
        gcSales.Columns.Add(column5)
        column5.FieldName = "TransactionDate"
        column5.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column5.Header = "Transaction Date"

        Dim column6 As New GridColumn
        gcSales.Columns.Add(column6)
        column6.FieldName = "RequiredDate"
        column6.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column6.Header = "Required Date"

        Dim column7 As New GridColumn
        gcSales.Columns.Add(column7)
        column7.FieldName = "ItemCode"
        column7.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column7.Header = "Item Name"

        Dim column8 As New GridColumn
        gcSales.Columns.Add(column8)
        column8.FieldName = "ItemDescription_Line"
        column8.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column8.Header = "Item Desc"

        Dim column9 As New GridColumn
        gcSales.Columns.Add(column9)
        column9.FieldName = "Qty"
        column9.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column9.Header = "Qty"
        column9.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        ' With the N2 mask used as display format, a Qty of 1234.5 shows as 1,234.50.
        Dim c9 As New TextEditSettings
        c9.MaskUseAsDisplayFormat = True
        c9.Mask = "N2"
        c9.MaskType = MaskType.Numeric
        column9.EditSettings = c9

        Dim column10 As New GridColumn
        gcSales.Columns.Add(column10)
        column10.FieldName = "Revenue"
        column10.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column10.Header = "Revenue"
        column10.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim c10 As New TextEditSettings
        c10.MaskUseAsDisplayFormat = True
        c10.Mask = "N2"
        c10.MaskType = MaskType.Numeric
        column10.EditSettings = c10

        Dim column11 As New GridColumn
        gcSales.Columns.Add(column11)
        column11.FieldName = "Cost"
        column11.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column11.Header = "Cost"
        column11.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim c11 As New TextEditSettings
        c11.MaskUseAsDisplayFormat = True
        c11.Mask = "N2"
        c11.MaskType = MaskType.Numeric
        column11.EditSettings = c11


        Dim column12 As New GridColumn
        gcSales.Columns.Add(column12)
        column12.FieldName = "Profit"
        column12.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column12.Header = "Profit"
        column12.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim c12 As New TextEditSettings
        c12.MaskUseAsDisplayFormat = True
        c12.Mask = "N2"
        c12.MaskType = MaskType.Numeric
        column12.EditSettings = c12

        Dim column13 As New GridColumn
        gcSales.Columns.Add(column13)
        column13.FieldName = "GPMargin"
        column13.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        column13.Header = "GP Margin"
        column13.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim c13 As New TextEditSettings
        ' The percent sign in this format scales the value by 100, so a GPMargin of 0.255 displays
        ' as 25.5%.
        c13.DisplayFormat = "###.##%"
        c13.HorizontalContentAlignment = EditSettingsHorizontalAlignment.Right
        column13.EditSettings = c13

        ' Focus changes rebuild the chart below the grid. The display-text handler adds the
        ' currency symbol to the money columns.
        AddHandler gcSales.CurrentItemChanged, AddressOf gcSales_CurrentItemChanged
        AddHandler gcSales.CustomColumnDisplayText, AddressOf gcSales_CustomColumnDisplayText

        ' Binding to a DataView makes every row a DataRowView, which gcSales_CurrentItemChanged
        ' and GenerateFilteredSalesChart cast to and read from.
        gcSales.ItemsSource = dtSales.DefaultView
        gcSales.View.FocusedRowHandle = 0

        ' Qty totals are plain numbers. Money totals put the home currency symbol and a space
        ' before the amount, so a Revenue sum of 12345.6 shows as that symbol, a space, and
        ' 12,345.60.
        gcSales.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "Qty", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = "n2"})
        gcSales.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "Revenue", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        gcSales.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "Cost", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        gcSales.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "Profit", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

        Return gcSales
    End Function

    ''' <summary>
    ''' Cell text for Cost, Revenue and Profit is replaced with the currency symbol, a space and a
    ''' grouped two-decimal number, overriding their N2 masks. All other columns keep their default
    ''' text.
    ''' </summary>
    Private Sub gcSales_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs)
        If e.Column.FieldName.Equals("Cost") Or e.Column.FieldName.Equals("Revenue") Or e.Column.FieldName.Equals("Profit") Then
            e.DisplayText = PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", e.Value)
        End If
    End Sub

    ''' <summary>
    ''' Exits early when no row is focused, for example when the grid is empty. Otherwise it builds
    ''' a chart from the focused row.
    ''' </summary>
    Private Sub gcSales_CurrentItemChanged(sender As Object, e As CurrentItemChangedEventArgs)
        Dim grid = CType(sender, GridControl)
        If grid.GetFocusedRow() Is Nothing Then
            Exit Sub
        End If

        Dim rowView As DataRowView = CType(grid.GetFocusedRow(), DataRowView)
        Dim filteredChartControl As ChartControl = New ChartControl()

        filteredChartControl = GenerateFilteredSalesChart(rowView)

        ' Swaps only the child at index 1, so spSales must already hold at least two children.
        ' RemoveAt throws when index 1 does not exist.
        spSales.Children.RemoveAt(1)
        spSales.Children.Insert(1, filteredChartControl)
    End Sub

    ''' <summary>
    ''' Draws one bar: customer number as the series name, transaction date as the argument, and
    ''' revenue as the value. With no row, the series has an empty name and a single point with an
    ''' empty argument and a value of 0. With a row, the three columns are converted implicitly, so
    ''' none of them may be null.
    ''' </summary>
    Private Function GenerateFilteredSalesChart(Optional rowView As DataRowView = Nothing) As ChartControl
        Dim altCentralText As String = String.Empty
        Dim altDrillOutText As String = String.Empty
        Dim altAmount As Decimal = 0

        If rowView IsNot Nothing Then
            altCentralText = rowView.Row("CustomerNumber")
            ' The date becomes text, and that text is the bar's axis argument.
            altDrillOutText = rowView.Row("TransactionDate")
            altAmount = rowView.Row("Revenue")
        End If

        Dim chart As ChartControl = New ChartControl()
        chart.Margin = New System.Windows.Thickness(0, 5, 0, 0)
        chart.Legend = New Legend()
        chart.Legend.Visibility = System.Windows.Visibility.Visible
        chart.Legend.VerticalPosition = VerticalPosition.Center
        chart.Legend.HorizontalPosition = HorizontalPosition.RightOutside
        chart.Height = 190

        ' XYDiagram2D and BarSideBySideSeries2D are contained in the DevExpress.Xpf.Charts assembly.
        ' Namespace: DevExpress.Xpf.Charts
        ' Note that to change the series type, it is only necessary to
        ' change the class name..
        Dim diagram As New XYDiagram2D()
        ' Y-axis labels show numbers with two decimals.
        chart.Diagram = diagram
        diagram.AxisY = New AxisY2D()
        diagram.AxisY.NumericOptions = New NumericOptions()
        diagram.AxisY.NumericOptions.Format = NumericFormat.Number
        diagram.AxisY.NumericOptions.Precision = 2
        Dim series1 As New BarSideBySideSeries2D()
        series1.ValueScaleType = ScaleType.Numerical
        diagram.Series.Add(series1)
        ' set series visibility
        series1.ShowInLegend = True
        ' The customer number becomes the legend entry, because the legend is visible and the
        ' series is shown in it.
        series1.DisplayName = altCentralText
        ' set the data source and data members for the series
        series1.DataSource = rowView
        ' The point is added by hand rather than bound, giving exactly one bar with the row's
        ' revenue as a Double.
        series1.Points.Add(New DevExpress.Xpf.Charts.SeriesPoint(altDrillOutText, CDbl(altAmount)))

        '<-- GENERATE SERIES LABELS --->
        series1.PointOptions = New PointOptions()
        series1.PointOptions.ValueNumericOptions = New NumericOptions()
        series1.PointOptions.ValueNumericOptions.Format = NumericFormat.Number
        series1.PointOptions.ValueNumericOptions.Precision = 2
        ' The crosshair shows the bar value with the currency symbol, for example the symbol, a
        ' space, then 5,000.00.
        series1.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"
        chart.EnableAnimation = True
        chart.Animate()
        Return chart
    End Function

    ''' <summary>
    ''' Puts an "&lt;&lt; All &gt;&gt;" row at index 0 so that the first combo choice means no
    ''' item-category filter. The result needs at least two columns. GetSalesMixData compares the
    ''' chosen text against this same literal.
    ''' </summary>
    Private Function GetItemCategoryData() As DataTable
        Dim dt As DataTable = New DataTable

        ' The table created above is replaced by the one that dal returns.
        dt = dal.GetItemCategoryData
        Dim dr As DataRow = dt.NewRow
        dr(0) = "<< All >>"
        dr(1) = "<< All >>"
        dt.Rows.InsertAt(dr, 0)
        Return dt
    End Function

    ''' <summary>
    ''' Maps combo text to three flags. The four branches cover every category/customer combination
    ''' and set the item flag the same way in each. So each flag ends up True exactly when its text
    ''' equals "&lt;&lt; All &gt;&gt;", using a case-sensitive comparison. Example: category
    ''' "&lt;&lt; All &gt;&gt;", customer "C001", item "&lt;&lt; All &gt;&gt;" gives
    ''' isCustCtgryAll=True, isCustAll=False, isItemCtgryAll=True. All three texts must be non-null.
    ''' </summary>
    Private Function GetSalesMixData(customerCategory As String, customerCategorySelectedValue As String,
                                  customer As String,
                                  itemCategory As String, itemCategorySelectedValue As String,
                                  salesMixFromDate As Date, salesMixToDate As Date) As DataTable
        Dim dt As DataTable = New DataTable
        Dim isCustCtgryAll As Boolean = False
        Dim isCustAll As Boolean = False
        Dim isItemCtgryAll As Boolean = False

        If customerCategory.Equals("<< All >>") AndAlso customer.Equals("<< All >>") Then
            If itemCategory.Equals("<< All >>") Then
                isItemCtgryAll = True
            Else
                isItemCtgryAll = False
            End If

            isCustCtgryAll = True
            isCustAll = True
        ElseIf customerCategory.Equals("<< All >>") AndAlso Not customer.Equals("<< All >>") Then
            If itemCategory.Equals("<< All >>") Then
                isItemCtgryAll = True
            Else
                isItemCtgryAll = False
            End If

            isCustCtgryAll = True
            isCustAll = False
        ElseIf Not customerCategory.Equals("<< All >>") AndAlso customer.Equals("<< All >>") Then
            If itemCategory.Equals("<< All >>") Then
                isItemCtgryAll = True
            Else
                isItemCtgryAll = False
            End If

            isCustCtgryAll = False
            isCustAll = True
        ElseIf Not customerCategory.Equals("<< All >>") AndAlso Not customer.Equals("<< All >>") Then
            If itemCategory.Equals("<< All >>") Then
                isItemCtgryAll = True
            Else
                isItemCtgryAll = False
            End If

            isCustCtgryAll = False
            isCustAll = False
        End If

        ' Locks on the shared dal object so that only one thread at a time runs this query through
        ' it. Note that the argument order differs from this method's parameters: the
        ' item-category value comes before the customer text and the category value.
        SyncLock dal
            dt = dal.GetSalesMixData(isCustCtgryAll, isCustAll, isItemCtgryAll, itemCategorySelectedValue, customer, customerCategorySelectedValue, salesMixFromDate, salesMixToDate)
        End SyncLock

        Return dt
    End Function

    ''' <summary>
    ''' Disables the group box so the user cannot start a second run while the worker is busy.
    ''' RemoveRange(1, 2) keeps child 0 and removes the next two, so spSalesMix must hold at least
    ''' three children.
    ''' </summary>
    Private Sub SaveSalesMixSettings()
        gbSalesMix.IsEnabled = False
        spSalesMix.Children.RemoveRange(1, 2)
        Dim bgSalesMix As BackgroundWorker = New BackgroundWorker
        AddHandler bgSalesMix.DoWork, AddressOf bgSalesMix_DoWork
        AddHandler bgSalesMix.RunWorkerCompleted, AddressOf bgSalesMix_RunWorkerCompleted

        ' Control values are read here on the UI thread because the worker thread should not touch
        ' WPF controls. Their positions match GetSalesMixData's parameter order: category text,
        ' category value, customer text, item-category text, item-category value, from date, to
        ' date.
        Dim prm As ArrayList = New ArrayList
        prm.Add(cboCustomerCategory.Text)
        prm.Add(cboCustomerCategory.SelectedValue)
        prm.Add(cboCustomers.Text)
        prm.Add(cboSalesMixItemCategory.Text)
        prm.Add(cboSalesMixItemCategory.SelectedValue)
        prm.Add(dpSalesMixFromDate.EditValue)
        prm.Add(dpSalesMixToDate.EditValue)

        ' The list becomes e.Argument in the DoWork handler. RunWorkerCompleted fires after DoWork
        ' finishes, even if DoWork throws.
        bgSalesMix.RunWorkerAsync(prm)
    End Sub

End Class
End Namespace
