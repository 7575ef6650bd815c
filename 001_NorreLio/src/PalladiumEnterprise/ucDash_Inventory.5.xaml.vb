' Builds and refreshes an inventory dashboard made of group-box widgets. For the top sales items
' by value, quantity and margin, each Save...Settings method disables its group box and removes
' the panel child at index 1. It then packs the filter control values into a list and starts a
' BackgroundWorker. Get...Data methods query the shared dal object under a lock, and
' Generate...Chart and Generate...ListView build a pie chart or a three-column list from the
' fields dtTopSalesItemByValue, dtTopSalesItemByQty and dtTopSalesItemByMargin. Those fields are
' shared state: the builders read whatever table a field holds when called, so it must be filled
' first. The sales-and-purchase widget is instead rebuilt synchronously.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.LayoutControl

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Inventory
    Inherits System.Windows.Controls.UserControl

#Region "Variables"

#End Region


#Region "Constants"

#End Region

#Region "Dashboard Functions"
    ''' <summary>
    ''' Places five widget group boxes at child positions 0 to 4 of flcDashboard, ahead of any
    ''' children already there, and appends each widget's tag to lstWidgetsTagsCollection in the
    ''' same order. Each insert index is never above the current child count, so the sequence stays
    ''' in range. A WPF element can have only one parent, so Insert throws for a box that is already
    ''' hosted.
    ''' </summary>
    Private Sub DrawNewDashboard()
        flcDashboard.Children.Insert(0, gbTopSalesItemByQty) : lstWidgetsTagsCollection.Add(TopSalesItemByQty_GroupBoxName_Tag)
        flcDashboard.Children.Insert(1, gbTopSalesItemByMargin) : lstWidgetsTagsCollection.Add(TopSalesItemByMargin_GroupBoxName_Tag)
        flcDashboard.Children.Insert(2, gbTopSalesItemByValue) : lstWidgetsTagsCollection.Add(TopSalesItemByValue_GroupBoxName_Tag)
        flcDashboard.Children.Insert(3, gbItemQuantity) : lstWidgetsTagsCollection.Add(ItemQuantity_GroupBoxName_Tag)
        flcDashboard.Children.Insert(4, gbItemSalesReport) : lstWidgetsTagsCollection.Add(ItemSalesReport_GroupBoxName_Tag)
        ' Called last, once all five tags are in lstWidgetsTagsCollection.
        SetSelectedItemsInWidgetListBox()
    End Sub

#Region "Top Ten Sales Items By Value Module"
    ''' <summary>
    ''' Asks dal for the top-sales-by-value table, passing viewTop and the date range through
    ''' unchanged. The warehouse test is exact and case-sensitive: only the literal "&lt;&lt; All
    ''' &gt;&gt;" sets the all-warehouses flag, and the filter text is passed along in both cases. A
    ''' Nothing filter throws before any query runs.
    ''' </summary>
    Private Function GetTopSalesItemByValueData(ByVal viewTop As Integer, ByVal warehouseFilter As String, ByVal valueFromDate As Date, ByVal valueToDate As Date) As DataTable

        Dim dt As New DataTable

        Dim IsAllWarehouses As Boolean = False
        If warehouseFilter.Equals("<< All >>") Then
            IsAllWarehouses = True
        Else
            IsAllWarehouses = False
        End If

        ' Several background workers can reach dal at once. Locking the shared instance serialises
        ' their queries, so only one of the calls that lock on it runs at a time.
        SyncLock dal
            dt = dal.GetTopSalesItemByValueData(IsAllWarehouses, viewTop, warehouseFilter, valueFromDate, valueToDate)
        End SyncLock

        Return dt

    End Function
    ''' <summary>
    ''' Starts an asynchronous refresh of the value widget. The group box is disabled first so its
    ''' filters can't change mid-load, and nothing in this method re-enables it.
    ''' </summary>
    Private Sub SaveTopSalesItemByValueSettings()

        gbTopSalesItemByValue.IsEnabled = False
        ' The panel must hold at least two children, or RemoveAt throws
        ' ArgumentOutOfRangeException.
        spTopSalesItemByValue.Children.RemoveAt(1)

        ' A new worker is created for each save, and both handlers are attached before
        ' RunWorkerAsync, so the completion event is never missed.
        Dim bgTopSalesItemByValue_WorkerWithProgress As BackgroundWorker = New BackgroundWorker()
        AddHandler bgTopSalesItemByValue_WorkerWithProgress.DoWork, AddressOf bgTopSalesItemByValue_DoWork
        AddHandler bgTopSalesItemByValue_WorkerWithProgress.RunWorkerCompleted, AddressOf bgTopSalesItemByValue_RunWorkerCompleted

        ' DoWork receives this list as e.Argument, so the order view-top text, warehouse text,
        ' from date, to date is what it reads by index. Values are read here on the UI thread
        ' because the controls can't be touched from the worker thread.
        Dim lstFilteredParameters As New ArrayList

        lstFilteredParameters.Add(seTopSalesItemByValueViewTop.Text)
        lstFilteredParameters.Add(cboTopSalesItemByValueWarehouseFilter.Text)
        lstFilteredParameters.Add(dpFromTopSalesItemByValue.EditValue)
        lstFilteredParameters.Add(dpToTopSalesItemByValue.EditValue)

        bgTopSalesItemByValue_WorkerWithProgress.RunWorkerAsync(lstFilteredParameters)

    End Sub
    ''' <summary>
    ''' Builds a full pie chart over dtTopSalesItemByValue, since HoleRadiusPercent 0 leaves no
    ''' centre hole. Each row becomes a slice named by strDesc and sized by Revenue.
    ''' </summary>
    Private Function GenerateFilteredTopSalesItemByValueChart() As ChartControl

        Dim xChart As New DevExpress.Xpf.Charts.ChartControl

        xChart.Margin = New Thickness(0, 5, 0, 0)
        xChart.Legend = New Legend()
        xChart.Legend.Visibility = Visibility.Visible

        xChart.ToolTipEnabled = True
        xChart.ToolTipOptions = New DevExpress.Xpf.Charts.ToolTipOptions()

        ' Matches the 190 height of the list views built below.
        xChart.Height = 190

        Dim d As DevExpress.Xpf.Charts.SimpleDiagram2D = New DevExpress.Xpf.Charts.SimpleDiagram2D()
        xChart.Diagram = d

        ' Create a pie series and add it to the diagram. 
        Dim s As DevExpress.Xpf.Charts.PieSeries2D = New DevExpress.Xpf.Charts.PieSeries2D()
        s.ValueScaleType = DevExpress.Xpf.Charts.ScaleType.Numerical
        s.HoleRadiusPercent = 0
        d.Series.Add(s)

        ' DataSource takes the table object the field holds at this moment, so the field must
        ' already contain the fetched rows.
        s.DataSource = dtTopSalesItemByValue
        s.ArgumentDataMember = "strDesc"
        s.ValueDataMember = "Revenue"

        s.Model = New DevExpress.Xpf.Charts.GlassPie2DModel()

        s.PointOptions = New DevExpress.Xpf.Charts.PointOptions()
        s.PointOptions.ValueNumericOptions = New NumericOptions()
        s.PointOptions.ValueNumericOptions.Format = DevExpress.Xpf.Charts.NumericFormat.Number
        s.PointOptions.ValueNumericOptions.Precision = 2

        ' ValueAsPercent False makes point labels show raw numbers rather than shares. With Number
        ' format and precision 2, a Revenue of 1234.5 is labelled 1,234.50.
        DevExpress.Xpf.Charts.PieSeries.SetPercentOptions(s.PointOptions, New DevExpress.Xpf.Charts.PercentOptions() With {.ValueAsPercent = False})

        s.LegendPointOptions = New DevExpress.Xpf.Charts.PointOptions()
        ' {A} shows only the argument, the item description, in the legend.
        s.LegendPointOptions.Pattern = "{A}"

        ' Tooltips prefix the home currency symbol and a space. With a symbol of R, a slice worth
        ' 1234.5 shows R 1,234.50.
        s.ToolTipPointPattern = mSystemVariables.PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"

        s.Label = New SeriesLabel()
        s.Label.RenderMode = LabelRenderMode.Rectangle

        xChart.EnableAnimation = True
        xChart.Animate()

        Return xChart

    End Function
    ''' <summary>
    ''' Builds a list with item code (strPartNumber), description (strDesc) and a right-aligned
    ''' value cell bound to decValue. The chart sizes its slices by Revenue, so the table needs both
    ''' numeric columns.
    ''' </summary>
    Private Function GenerateFilteredTopSalesItemByValueListView() As System.Windows.Controls.ListView

        Dim dt As New DataTable

        Dim style As Style = New Style()
        style.TargetType = GetType(ListViewItem)

        ' Stretching item content lets the right-aligned value cell span its whole column instead
        ' of sitting at the cell's left edge.
        style.Setters.Add(New Setter(System.Windows.Controls.Control.HorizontalContentAlignmentProperty, System.Windows.HorizontalAlignment.Stretch))

        Dim lst As New System.Windows.Controls.ListView
        lst.Margin = New Thickness(0, 5, 0, 0)

        lst.Height = 190
        ' The columns total 200 + 200 + 130 = 530, leaving 20 spare within the 550 width.
        lst.Width = 550
        lst.ItemContainerStyle = style

        Dim gridView As System.Windows.Controls.GridView = New System.Windows.Controls.GridView()
        lst.View = gridView

        Dim gridViewColumn1 = New GridViewColumn()
        gridView.Columns.Add(gridViewColumn1)
        gridViewColumn1.Width = 200
        gridViewColumn1.Header = "Item Code"
        gridViewColumn1.DisplayMemberBinding = New System.Windows.Data.Binding("strPartNumber")

        Dim gridViewColumn2 = New GridViewColumn()
        gridView.Columns.Add(gridViewColumn2)
        gridViewColumn2.Width = 200
        gridViewColumn2.Header = "Item Description"
        gridViewColumn2.DisplayMemberBinding = New System.Windows.Data.Binding("strDesc")

        ' The value column uses a TextBlock template instead of DisplayMemberBinding so it can
        ' both format with #,##0.00 and right-align. For example, 98765.4 shows as 98,765.40.
        Dim textBlockFactory As FrameworkElementFactory = New FrameworkElementFactory(GetType(TextBlock))
        Dim numericBinding As System.Windows.Data.Binding = New System.Windows.Data.Binding()
        numericBinding.StringFormat = "#,##0.00"
        textBlockFactory.SetBinding(TextBlock.TextProperty, numericBinding)
        textBlockFactory.SetValue(TextBlock.TextAlignmentProperty, TextAlignment.Right)
        textBlockFactory.SetValue(HorizontalAlignmentProperty, System.Windows.HorizontalAlignment.Right)

        numericBinding.Path = New PropertyPath("decValue")
        Dim datatemplateNumeric As DataTemplate = New DataTemplate()
        datatemplateNumeric.VisualTree = textBlockFactory

        Dim gridViewColumn3 = New GridViewColumn()
        gridView.Columns.Add(gridViewColumn3)
        gridViewColumn3.CellTemplate = datatemplateNumeric
        gridViewColumn3.Width = 130
        gridViewColumn3.Header = "Value"

        ' The list is bound to dtTopSalesItemByValue, so it must be set before the list is built.
        lst.ItemsSource = dtTopSalesItemByValue.DefaultView

        Return lst

    End Function
#End Region

#Region "Top Ten Sales Items By Quantity Module"
    ''' <summary>
    ''' Same warehouse rule and lock as the value query, but with a single as-at date, and a fixed 2
    ''' is passed to dal alongside the caller's values.
    ''' </summary>
    Private Function GetTopSalesItemByQtyData(ByVal viewTop As Integer, ByVal warehouseFilter As String, ByVal asAtDate As Date) As DataTable

        Dim dt As New DataTable

        Dim IsAllWarehouses As Boolean = False
        If warehouseFilter.Equals("<< All >>") Then
            IsAllWarehouses = True
        Else
            IsAllWarehouses = False
        End If

        SyncLock dal
            dt = dal.GetTopSalesItemByQtyData(IsAllWarehouses, viewTop, warehouseFilter, 2, asAtDate)
        End SyncLock

        Return dt

    End Function
    ''' <summary>
    ''' Quantity counterpart of the value save. Its worker argument list has three entries, view-top
    ''' text, warehouse text and as-at date, so its DoWork handler reads one date instead of two.
    ''' </summary>
    Private Sub SaveTopSalesItemByQtySettings()

        gbTopSalesItemByQty.IsEnabled = False
        spTopSalesItemByQty.Children.RemoveAt(1)

        Dim bgTopSalesItemByQty_WorkerWithProgress As BackgroundWorker = New BackgroundWorker()
        AddHandler bgTopSalesItemByQty_WorkerWithProgress.DoWork, AddressOf bgTopSalesItemByQty_DoWork
        AddHandler bgTopSalesItemByQty_WorkerWithProgress.RunWorkerCompleted, AddressOf bgTopSalesItemByQty_RunWorkerCompleted

        Dim lstFilteredParameters As New ArrayList

        lstFilteredParameters.Add(seTopSalesItemByQtyViewTop.Text)
        lstFilteredParameters.Add(cboTopSalesItemByQtyWarehouseFilter.Text)
        lstFilteredParameters.Add(dpAsAtTopSalesItemByQty.EditValue)

        bgTopSalesItemByQty_WorkerWithProgress.RunWorkerAsync(lstFilteredParameters)

    End Sub
    ''' <summary>
    ''' Same pie layout as the value chart, but slices are sized by decQty from dtTopSalesItemByQty.
    ''' </summary>
    Private Function GenerateFilteredTopSalesItemByQtyChart() As ChartControl

        Dim xChart As New DevExpress.Xpf.Charts.ChartControl

        xChart.Margin = New Thickness(0, 5, 0, 0)
        xChart.Legend = New Legend()
        xChart.Legend.Visibility = Visibility.Visible

        xChart.ToolTipEnabled = True
        xChart.ToolTipOptions = New DevExpress.Xpf.Charts.ToolTipOptions()

        xChart.Height = 190

        Dim d As DevExpress.Xpf.Charts.SimpleDiagram2D = New DevExpress.Xpf.Charts.SimpleDiagram2D()
        xChart.Diagram = d

        ' Create a pie series and add it to the diagram. 
        Dim s As DevExpress.Xpf.Charts.PieSeries2D = New DevExpress.Xpf.Charts.PieSeries2D()
        s.ValueScaleType = DevExpress.Xpf.Charts.ScaleType.Numerical

        s.HoleRadiusPercent = 0

        d.Series.Add(s)

        s.DataSource = dtTopSalesItemByQty
        s.ArgumentDataMember = "strDesc"
        s.ValueDataMember = "decQty"

        s.Model = New DevExpress.Xpf.Charts.GlassPie2DModel()

        s.PointOptions = New DevExpress.Xpf.Charts.PointOptions()
        s.PointOptions.ValueNumericOptions = New NumericOptions()
        s.PointOptions.ValueNumericOptions.Format = DevExpress.Xpf.Charts.NumericFormat.Number
        s.PointOptions.ValueNumericOptions.Precision = 2

        DevExpress.Xpf.Charts.PieSeries.SetPercentOptions(s.PointOptions, New DevExpress.Xpf.Charts.PercentOptions() With {.ValueAsPercent = False})

        s.LegendPointOptions = New DevExpress.Xpf.Charts.PointOptions()
        s.LegendPointOptions.Pattern = "{A}"

        ' Quantities get no currency prefix, so 1500 shows as 1,500.00.
        s.ToolTipPointPattern = "{V:#,##0.00}"

        s.Label = New SeriesLabel()
        s.Label.RenderMode = LabelRenderMode.Rectangle

        xChart.EnableAnimation = True
        xChart.Animate()

        Return xChart

    End Function
    ''' <summary>
    ''' Same layout as the value list, but the third column binds decQty under the header Quantity.
    ''' The same column sizes the chart slices, so one column serves both views.
    ''' </summary>
    Private Function GenerateFilteredTopSalesItemByQtyListView() As System.Windows.Controls.ListView

        Dim dt As New DataTable

        Dim style As Style = New Style()
        style.TargetType = GetType(ListViewItem)

        style.Setters.Add(New Setter(System.Windows.Controls.Control.HorizontalContentAlignmentProperty, System.Windows.HorizontalAlignment.Stretch))

        Dim lst As New System.Windows.Controls.ListView
        lst.Margin = New Thickness(0, 5, 0, 0)

        lst.Height = 190
        lst.Width = 550
        lst.ItemContainerStyle = style

        Dim gridView As System.Windows.Controls.GridView = New System.Windows.Controls.GridView()
        lst.View = gridView

        Dim gridViewColumn1 = New GridViewColumn()
        gridView.Columns.Add(gridViewColumn1)
        gridViewColumn1.Width = 200
        gridViewColumn1.Header = "Item Code"
        gridViewColumn1.DisplayMemberBinding = New System.Windows.Data.Binding("strPartNumber")

        Dim gridViewColumn2 = New GridViewColumn()
        gridView.Columns.Add(gridViewColumn2)
        gridViewColumn2.Width = 200
        gridViewColumn2.Header = "Item Description"
        gridViewColumn2.DisplayMemberBinding = New System.Windows.Data.Binding("strDesc")

        Dim textBlockFactory As FrameworkElementFactory = New FrameworkElementFactory(GetType(TextBlock))
        Dim numericBinding As System.Windows.Data.Binding = New System.Windows.Data.Binding()
        numericBinding.StringFormat = "#,##0.00"
        textBlockFactory.SetBinding(TextBlock.TextProperty, numericBinding)
        textBlockFactory.SetValue(TextBlock.TextAlignmentProperty, TextAlignment.Right)
        textBlockFactory.SetValue(HorizontalAlignmentProperty, System.Windows.HorizontalAlignment.Right)

        numericBinding.Path = New PropertyPath("decQty")
        Dim datatemplateNumeric As DataTemplate = New DataTemplate()
        datatemplateNumeric.VisualTree = textBlockFactory

        Dim gridViewColumn3 = New GridViewColumn()
        gridView.Columns.Add(gridViewColumn3)
        gridViewColumn3.CellTemplate = datatemplateNumeric
        gridViewColumn3.Width = 130
        gridViewColumn3.Header = "Quantity"

        ' The list is bound to dtTopSalesItemByQty, so it must be set before the list is built.
        lst.ItemsSource = dtTopSalesItemByQty.DefaultView

        Return lst

    End Function
#End Region

#Region "Top Ten Sales Items By Margin Module"
    ''' <summary>
    ''' Margin query with the same all-warehouses rule and lock, over a from/to date range.
    ''' </summary>
    Private Function GetTopSalesItemByMarginData(ByVal viewTop As Integer, ByVal warehouseFilter As String, ByVal marginFromDate As Date, ByVal marginToDate As Date) As DataTable

        Dim dt As New DataTable

        Dim IsAllWarehouses As Boolean = False
        If warehouseFilter.Equals("<< All >>") Then
            IsAllWarehouses = True
        Else
            IsAllWarehouses = False
        End If

        SyncLock dal
            dt = dal.GetTopSalesItemByMarginData(IsAllWarehouses, viewTop, warehouseFilter, marginFromDate, marginToDate)
        End SyncLock

        Return dt

    End Function
    ''' <summary>
    ''' The four worker arguments follow the same order as the value module, with the warehouse text
    ''' taken from cboMarginWarehouseFilter.
    ''' </summary>
    Private Sub SaveTopSalesItemByMarginSettings()

        gbTopSalesItemByMargin.IsEnabled = False
        spTopSalesItemByMargin.Children.RemoveAt(1)

        Dim bgTopSalesItemByMargin_WorkerWithProgress As BackgroundWorker = New BackgroundWorker()
        AddHandler bgTopSalesItemByMargin_WorkerWithProgress.DoWork, AddressOf bgTopSalesItemByMargin_DoWork
        AddHandler bgTopSalesItemByMargin_WorkerWithProgress.RunWorkerCompleted, AddressOf bgTopSalesItemByMargin_RunWorkerCompleted

        Dim lstFilteredParameters As New ArrayList

        lstFilteredParameters.Add(seTopSalesItemByMarginViewTop.Text)
        lstFilteredParameters.Add(cboMarginWarehouseFilter.Text)
        lstFilteredParameters.Add(dpFromTopSalesItemByMargin.EditValue)
        lstFilteredParameters.Add(dpToTopSalesItemByMargin.EditValue)

        bgTopSalesItemByMargin_WorkerWithProgress.RunWorkerAsync(lstFilteredParameters)

    End Sub
    ''' <summary>
    ''' Slices are sized by the PROFIT column of dtTopSalesItemByMargin, and tooltips carry the home
    ''' currency prefix as in the value chart.
    ''' </summary>
    Private Function GenerateFilteredTopSalesItemByMarginChart() As ChartControl

        Dim xChart As New DevExpress.Xpf.Charts.ChartControl

        xChart.Margin = New Thickness(0, 5, 0, 0)
        xChart.Legend = New Legend()
        xChart.Legend.Visibility = Visibility.Visible

        xChart.ToolTipEnabled = True
        xChart.ToolTipOptions = New DevExpress.Xpf.Charts.ToolTipOptions()

        xChart.Height = 190

        Dim d As DevExpress.Xpf.Charts.SimpleDiagram2D = New DevExpress.Xpf.Charts.SimpleDiagram2D()
        xChart.Diagram = d

        ' Create a pie series and add it to the diagram. 
        Dim s As DevExpress.Xpf.Charts.PieSeries2D = New DevExpress.Xpf.Charts.PieSeries2D()
        s.ValueScaleType = DevExpress.Xpf.Charts.ScaleType.Numerical
        s.HoleRadiusPercent = 0
        d.Series.Add(s)

        s.DataSource = dtTopSalesItemByMargin
        s.ArgumentDataMember = "strDesc"
        s.ValueDataMember = "PROFIT"

        s.Model = New DevExpress.Xpf.Charts.GlassPie2DModel()

        s.PointOptions = New DevExpress.Xpf.Charts.PointOptions()
        s.PointOptions.ValueNumericOptions = New NumericOptions()
        s.PointOptions.ValueNumericOptions.Format = DevExpress.Xpf.Charts.NumericFormat.Number
        s.PointOptions.ValueNumericOptions.Precision = 2

        DevExpress.Xpf.Charts.PieSeries.SetPercentOptions(s.PointOptions, New DevExpress.Xpf.Charts.PercentOptions() With {.ValueAsPercent = False})

        s.LegendPointOptions = New DevExpress.Xpf.Charts.PointOptions()
        s.LegendPointOptions.Pattern = "{A}"

        s.ToolTipPointPattern = mSystemVariables.PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"

        s.Label = New SeriesLabel()
        s.Label.RenderMode = LabelRenderMode.Rectangle

        xChart.EnableAnimation = True
        xChart.Animate()

        Return xChart

    End Function
    ''' <summary>
    ''' The third column binds Margin while the chart uses PROFIT, so dtTopSalesItemByMargin must
    ''' carry both columns for each view to show numbers.
    ''' </summary>
    Private Function GenerateFilteredTopSalesItemByMarginListView() As System.Windows.Controls.ListView

        Dim style As Style = New Style()
        style.TargetType = GetType(ListViewItem)

        style.Setters.Add(New Setter(System.Windows.Controls.Control.HorizontalContentAlignmentProperty, System.Windows.HorizontalAlignment.Stretch))

        Dim lst As New System.Windows.Controls.ListView
        lst.Margin = New Thickness(0, 5, 0, 0)

        lst.Height = 190
        lst.Width = 550
        lst.ItemContainerStyle = style

        Dim gridView As System.Windows.Controls.GridView = New System.Windows.Controls.GridView()
        lst.View = gridView

        Dim gridViewColumn1 = New GridViewColumn()
        gridView.Columns.Add(gridViewColumn1)
        gridViewColumn1.Width = 200
        gridViewColumn1.Header = "Item Code"
        gridViewColumn1.DisplayMemberBinding = New System.Windows.Data.Binding("strPartNumber")

        Dim gridViewColumn2 = New GridViewColumn()
        gridView.Columns.Add(gridViewColumn2)
        gridViewColumn2.Width = 200
        gridViewColumn2.Header = "Item Description"
        gridViewColumn2.DisplayMemberBinding = New System.Windows.Data.Binding("strDesc")

        Dim textBlockFactory As FrameworkElementFactory = New FrameworkElementFactory(GetType(TextBlock))
        Dim numericBinding As System.Windows.Data.Binding = New System.Windows.Data.Binding()
        numericBinding.StringFormat = "#,##0.00"
        textBlockFactory.SetBinding(TextBlock.TextProperty, numericBinding)
        textBlockFactory.SetValue(TextBlock.TextAlignmentProperty, TextAlignment.Right)
        textBlockFactory.SetValue(HorizontalAlignmentProperty, System.Windows.HorizontalAlignment.Right)

        ' The path Margin names a data column, not the ListView's Margin property. Its source is
        ' each row's DataRowView from the table's default view.
        numericBinding.Path = New PropertyPath("Margin")
        Dim datatemplateNumeric As DataTemplate = New DataTemplate()
        datatemplateNumeric.VisualTree = textBlockFactory

        Dim gridViewColumn3 = New GridViewColumn()
        gridView.Columns.Add(gridViewColumn3)
        gridViewColumn3.CellTemplate = datatemplateNumeric
        gridViewColumn3.Width = 130
        gridViewColumn3.Header = "Margin"

        ' ItemsSource keeps the DataView of the table held now. Assigning a different table to the
        ' field later does not change what this list shows.
        lst.ItemsSource = dtTopSalesItemByMargin.DefaultView

        Return lst

    End Function
#End Region

#Region "Sales And Purchase By Item"

    Private Function GetItemSalesAndPurchaseData() As DataTable

        Dim dt As DataTable

        Return dt

    End Function

    ''' <summary>
    ''' Rebuilds the sales-and-purchase list synchronously on the UI thread, with no background
    ''' worker and without disabling its group box.
    ''' </summary>
    Private Sub SaveItemSalesAndPurchaseSettings()

        ' As with the other widgets, the panel needs at least two children here, or RemoveAt
        ' throws.
        spItemSalesAndPurchase.Children.RemoveAt(1)

        ' Add appends, so the new list is back at index 1 only if the panel held exactly two
        ' children before the removal. Any further children would now sit ahead of it.
        Dim lstFiltered As New System.Windows.Controls.ListView() : lstFiltered = GenerateFilteredItemSalesAndPurchaseListView() : spItemSalesAndPurchase.Children.Add(lstFiltered)
        ' Nests the panel in the scroll viewer and the viewer in the group box. When they are
        ' already there, these assignments leave the layout as it was.
        svItemSalesAndPurchase.Content = spItemSalesAndPurchase
        gbItemSalesAndPurchase.Content = svItemSalesAndPurchase

    End Sub

#End Region

#End Region

End Class
End Namespace
