' Builds two panels for the inventory dashboard: a "Top Sales Item By Value" chart box and an
' "Item Sales And Purchase" list box. The top-sales panel is built in two steps. The before-load
' step creates a disabled group box and a hidden filter grid (view-top count, date range,
' warehouse, save button). The after-load step appends the generated chart and turns the box back
' on, so the before-load step must run first. The item panel is built in one pass: a hidden filter
' grid with a period combo, a nested date grid, an item list with Select All and a save button,
' followed by the generated list view. Both boxes are registered by name with flcDashboard, use
' the gbSettingsControlTemplate resource, and take half the flow layout width.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.LayoutControl
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Inventory
    Inherits UserControl

#Region "Variables"

#End Region

#Region "Procedures and Function"
    ''' <summary>
    ''' Prepares the top-sales panel before its data arrives. It fills the filter grid and adds it
    ''' to spTopSalesItemByValue, but leaves the group box disabled with no content until
    ''' LoadTopSalesItemByValueUIAfterLoadData attaches the chart.
    ''' </summary>
    Private Sub LoadTopSalesItemByValueUIBeforeLoadData()
        ' The group box is created and registered only when the field is empty, so a later call
        ' reuses the existing box. Registering a name already present in a WPF name scope throws,
        ' which is why the registration sits inside this check.
        If IsNothing(gbTopSalesItemByValue) Then
            gbTopSalesItemByValue = New DevExpress.Xpf.LayoutControl.GroupBox
            flcDashboard.RegisterName(TopSalesItemByValue_GroupBoxName_Tag, gbTopSalesItemByValue)
        End If
        ' Keeps the panel inert while data loads; the after-load method sets IsEnabled back to
        ' True.
        gbTopSalesItemByValue.IsEnabled = False
        ' The default count of 5 is an Integer assigned to Text, which VB converts to the string
        ' "5". It falls inside the 1 to 20 range set further down.
        seTopSalesItemByValueViewTop.Text = 5
        gbTopSalesItemByValue.Header = $"Top Sales Item By Value"
        ' Half the flow layout width minus 25 lets two panels share a row. For example, a
        ' flowLayoutWidth of 1000 gives 1000 / 2 - 25 = 475.
        gbTopSalesItemByValue.Width = Convert.ToDouble(flowLayoutWidth / 2 - 25)
        ' Name and Tag hold the same constant used for RegisterName, so the box can be found by
        ' its registered name, its Name or its Tag.
        gbTopSalesItemByValue.Name = TopSalesItemByValue_GroupBoxName_Tag
        gbTopSalesItemByValue.Tag = TopSalesItemByValue_GroupBoxName_Tag
        gbTopSalesItemByValue.MinimizeElementVisibility = Visibility.Visible
        gbTopSalesItemByValue.MaximizeElementVisibility = Visibility.Visible
        Dim controlTemplate = New ControlTemplate
        ' The template created on the line above is replaced at once by the shared resource.
        ' FindResource throws if the key cannot be found, so the resource must be reachable from
        ' this control.
        controlTemplate = CType(FindResource("gbSettingsControlTemplate"), ControlTemplate)
        gbTopSalesItemByValue.Template = controlTemplate
        svTopSalesItemByValue.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spTopSalesItemByValue.HorizontalAlignment = HorizontalAlignment.Left
        spTopSalesItemByValue.VerticalAlignment = VerticalAlignment.Top
        ' The filter grid starts collapsed, so the chart shows alone until something makes the
        ' filters visible.
        gridTopSalesItemByValueFilter.Visibility = Visibility.Collapsed
        ' Four 35-pixel rows hold the view-top count, the date range, the warehouse and the save
        ' button. The columns that follow (70, 110, 50, 110) alternate label and editor, for a
        ' grid 340 pixels wide.
        Dim rowDef0 = New RowDefinition()
        rowDef0.Height = New GridLength(35)
        gridTopSalesItemByValueFilter.RowDefinitions.Add(rowDef0)
        Dim rowDef1 = New RowDefinition()
        rowDef1.Height = New GridLength(35)
        gridTopSalesItemByValueFilter.RowDefinitions.Add(rowDef1)
        Dim rowDef2 = New RowDefinition()
        rowDef2.Height = New GridLength(35)
        gridTopSalesItemByValueFilter.RowDefinitions.Add(rowDef2)
        Dim rowDef3 = New RowDefinition()
        rowDef3.Height = New GridLength(35)
        gridTopSalesItemByValueFilter.RowDefinitions.Add(rowDef3)
        Dim colDef0 = New ColumnDefinition()
        colDef0.Width = New GridLength(70)
        gridTopSalesItemByValueFilter.ColumnDefinitions.Add(colDef0)
        Dim colDef1 = New ColumnDefinition()
        colDef1.Width = New GridLength(110)
        gridTopSalesItemByValueFilter.ColumnDefinitions.Add(colDef1)
        Dim colDef2 = New ColumnDefinition()
        colDef2.Width = New GridLength(50)
        gridTopSalesItemByValueFilter.ColumnDefinitions.Add(colDef2)
        Dim colDef3 = New ColumnDefinition()
        colDef3.Width = New GridLength(110)
        gridTopSalesItemByValueFilter.ColumnDefinitions.Add(colDef3)
        Dim textBlockView = New TextBlock()
        textBlockView.Text = "View Top:"
        textBlockView.HorizontalAlignment = HorizontalAlignment.Left
        textBlockView.VerticalAlignment = VerticalAlignment.Top
        textBlockView.Margin = New Thickness(5, 0, 0, 0)
        ' Setting Grid.RowProperty and Grid.ColumnProperty through SetValue is the same as calling
        ' Grid.SetRow and Grid.SetColumn. It places the label in cell (0,0).
        textBlockView.SetValue(Grid.RowProperty, 0)
        textBlockView.SetValue(Grid.ColumnProperty, 0)
        gridTopSalesItemByValueFilter.Children.Add(textBlockView)
        seTopSalesItemByValueViewTop.SetValue(Grid.RowProperty, 0)
        seTopSalesItemByValueViewTop.SetValue(Grid.ColumnProperty, 1)
        seTopSalesItemByValueViewTop.HorizontalAlignment = HorizontalAlignment.Left
        seTopSalesItemByValueViewTop.VerticalAlignment = VerticalAlignment.Top
        seTopSalesItemByValueViewTop.Width = 50
        seTopSalesItemByValueViewTop.Height = 22
        ' Whole numbers only, limited to 1 to 20, so the chart can be asked for at most 20 items.
        seTopSalesItemByValueViewTop.IsFloatValue = False
        seTopSalesItemByValueViewTop.MinValue = 1
        seTopSalesItemByValueViewTop.MaxValue = 20
        gridTopSalesItemByValueFilter.Children.Add(seTopSalesItemByValueViewTop)
        Dim textBlockFrom = New TextBlock()
        textBlockFrom.SetValue(Grid.RowProperty, 1)
        textBlockFrom.SetValue(Grid.ColumnProperty, 0)
        textBlockFrom.Text = "From:"
        textBlockFrom.HorizontalAlignment = HorizontalAlignment.Left
        textBlockFrom.VerticalAlignment = VerticalAlignment.Top
        textBlockFrom.Margin = New Thickness(5, 0, 0, 0)
        gridTopSalesItemByValueFilter.Children.Add(textBlockFrom)
        dpFromTopSalesItemByValue.SetValue(Grid.RowProperty, 1)
        dpFromTopSalesItemByValue.SetValue(Grid.ColumnProperty, 1)
        dpFromTopSalesItemByValue.HorizontalAlignment = HorizontalAlignment.Left
        dpFromTopSalesItemByValue.VerticalAlignment = VerticalAlignment.Top
        dpFromTopSalesItemByValue.Width = 100
        ' The range defaults to the start of the current year (from mSysVariables) through today,
        ' as set on the To picker below. Both dates are assigned through Text, so the editor
        ' parses the converted string.
        dpFromTopSalesItemByValue.Text = mSysVariables.dteCurrentYearBegan
        ' With null input turned off, the user cannot clear the date, so the range always has both
        ' ends.
        dpFromTopSalesItemByValue.AllowNullInput = False
        gridTopSalesItemByValueFilter.Children.Add(dpFromTopSalesItemByValue)
        Dim textBlockTo = New TextBlock()
        textBlockTo.SetValue(Grid.RowProperty, 1)
        textBlockTo.SetValue(Grid.ColumnProperty, 2)
        textBlockTo.Text = "To:"
        textBlockTo.HorizontalAlignment = HorizontalAlignment.Left
        textBlockTo.VerticalAlignment = VerticalAlignment.Top
        textBlockTo.Margin = New Thickness(5, 0, 0, 0)
        gridTopSalesItemByValueFilter.Children.Add(textBlockTo)
        dpToTopSalesItemByValue.SetValue(Grid.RowProperty, 1)
        dpToTopSalesItemByValue.SetValue(Grid.ColumnProperty, 3)
        dpToTopSalesItemByValue.HorizontalAlignment = HorizontalAlignment.Left
        dpToTopSalesItemByValue.VerticalAlignment = VerticalAlignment.Top
        dpToTopSalesItemByValue.Width = 100
        dpToTopSalesItemByValue.Text = DateTime.Today
        dpToTopSalesItemByValue.AllowNullInput = False
        gridTopSalesItemByValueFilter.Children.Add(dpToTopSalesItemByValue)
        Dim textBlockWarehouse = New TextBlock()
        textBlockWarehouse.Text = "Warehouse:"
        textBlockWarehouse.HorizontalAlignment = HorizontalAlignment.Left
        textBlockWarehouse.VerticalAlignment = VerticalAlignment.Top
        textBlockWarehouse.Margin = New Thickness(5, 0, 0, 0)
        textBlockWarehouse.SetValue(Grid.RowProperty, 2)
        textBlockWarehouse.SetValue(Grid.ColumnProperty, 0)
        gridTopSalesItemByValueFilter.Children.Add(textBlockWarehouse)
        cboTopSalesItemByValueWarehouseFilter.SetValue(Grid.RowProperty, 2)
        cboTopSalesItemByValueWarehouseFilter.SetValue(Grid.ColumnProperty, 1)
        cboTopSalesItemByValueWarehouseFilter.HorizontalAlignment = HorizontalAlignment.Left
        cboTopSalesItemByValueWarehouseFilter.VerticalAlignment = VerticalAlignment.Top
        cboTopSalesItemByValueWarehouseFilter.Width = 100
        Dim query As Object
        Dim dtWarehousesData As DataTable
        dtWarehousesData = GetWarehouseData()
        ' Projects each warehouse row to an anonymous object with strLocName and strDesc. Field(Of
        ' String) gives Nothing for a DBNull cell, and throws if either column is missing from the
        ' table that GetWarehouseData returns.
        query = From row In dtWarehousesData Select New With {.strLocName = row.Field(Of String)("strLocName"), .strDesc = row.Field(Of String)("strDesc")}
        cboTopSalesItemByValueWarehouseFilter.DisplayMemberPath = "strLocName"
        ' strLocName serves as both the displayed text and the SelectedValue, so the filter value
        ' is the location name itself.
        cboTopSalesItemByValueWarehouseFilter.SelectedValuePath = "strLocName"
        cboTopSalesItemByValueWarehouseFilter.ItemsSource = query
        ' Preselects the first warehouse in the order the query returns.
        cboTopSalesItemByValueWarehouseFilter.SelectedIndex = 0
        gridTopSalesItemByValueFilter.Children.Add(cboTopSalesItemByValueWarehouseFilter)
        Dim btnTopSalesItemByQtySaveSettings = New Button()
        btnTopSalesItemByQtySaveSettings.SetValue(Grid.RowProperty, 3)
        btnTopSalesItemByQtySaveSettings.SetValue(Grid.ColumnProperty, 1)
        btnTopSalesItemByQtySaveSettings.Name = "btnTopSalesItemByQtySaveSettings"
        btnTopSalesItemByQtySaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnTopSalesItemByQtySaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnTopSalesItemByQtySaveSettings.Content = "Save Settings"
        ' Despite the ByQty wording in the variable and its Name, the click is wired to the
        ' ByValue save handler.
        AddHandler btnTopSalesItemByQtySaveSettings.Click, AddressOf btnTopSalesItemByValueSaveSettings_Click
        gridTopSalesItemByValueFilter.Children.Add(btnTopSalesItemByQtySaveSettings)
        ' The filter grid goes into the stack panel before the chart, so it appears above the
        ' chart when shown.
        spTopSalesItemByValue.Children.Add(gridTopSalesItemByValueFilter)
    End Sub

    ''' <summary>
    ''' Completes the top-sales panel after its data is ready. It builds the chart, stores it in
    ''' topSalesItemByValueChart, and appends it below the filter grid. It then nests the stack
    ''' panel in the scroll viewer and the scroll viewer in the group box, and re-enables the box
    ''' that the before-load step disabled.
    ''' </summary>
    Private Sub LoadTopSalesItemByValueUIAfterLoadData()
        topSalesItemByValueChart = GenerateFilteredTopSalesItemByValueChart()
        spTopSalesItemByValue.Children.Add(topSalesItemByValueChart)

        svTopSalesItemByValue.Content = spTopSalesItemByValue
        gbTopSalesItemByValue.Content = svTopSalesItemByValue
        gbTopSalesItemByValue.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Builds the whole Item Sales And Purchase panel in one call. It creates the filter grid
    ''' (period combo, nested custom-date grid, item list with Select All, save button), adds the
    ''' generated list view below it, and nests everything in the scroll viewer and group box.
    ''' Unlike the top-sales box, it never sets IsEnabled.
    ''' </summary>
    Private Sub LoadItemSalesAndPurchase()
        ' Same create-once rule as the top-sales box, so the name is registered only when the box
        ' is first created.
        If IsNothing(gbItemSalesAndPurchase) Then
            gbItemSalesAndPurchase = New DevExpress.Xpf.LayoutControl.GroupBox
            flcDashboard.RegisterName(ItemSalesAndPurchase_GroupBoxName_Tag, gbItemSalesAndPurchase)
        End If
        gbItemSalesAndPurchase.Header = $"Item Sales And Purchase"
        gbItemSalesAndPurchase.Width = Convert.ToDouble(flowLayoutWidth / 2 - 25)
        ' The string "250" is converted to a Double by VB. The fixed height lets the vertical
        ' scroll bar of svItemSalesAndPurchase take over when the content is taller.
        gbItemSalesAndPurchase.Height = "250"
        gbItemSalesAndPurchase.Name = ItemSalesAndPurchase_GroupBoxName_Tag
        gbItemSalesAndPurchase.Tag = ItemSalesAndPurchase_GroupBoxName_Tag
        ' Only the minimize element is made visible here; the top-sales box also shows maximize.
        gbItemSalesAndPurchase.MinimizeElementVisibility = Visibility.Visible
        Dim controlTemplate = New ControlTemplate
        controlTemplate = CType(FindResource("gbSettingsControlTemplate"), ControlTemplate)
        gbItemSalesAndPurchase.Template = controlTemplate
        svItemSalesAndPurchase.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spItemSalesAndPurchase.HorizontalAlignment = HorizontalAlignment.Left
        spItemSalesAndPurchase.VerticalAlignment = VerticalAlignment.Top
        'gridItemSalesAndPurchaseFilter 
        gridItemSalesAndPurchaseFilter.Visibility = Visibility.Collapsed
        ' The rows are 35, 35, 170 and 35 pixels: period combo, custom date range, item list and
        ' save button. The second column added below has no width set, so it takes the default
        ' star size and fills the remaining space after the 50-pixel label column.
        Dim rowDef0_1 = New RowDefinition()
        rowDef0_1.Height = New GridLength(35)
        gridItemSalesAndPurchaseFilter.RowDefinitions.Add(rowDef0_1)
        Dim rowDef1_1 = New RowDefinition()
        rowDef1_1.Height = New GridLength(35)
        gridItemSalesAndPurchaseFilter.RowDefinitions.Add(rowDef1_1)
        Dim rowDef2_1 = New RowDefinition()
        rowDef2_1.Height = New GridLength(170)
        gridItemSalesAndPurchaseFilter.RowDefinitions.Add(rowDef2_1)
        Dim rowDef3_1 = New RowDefinition()
        rowDef3_1.Height = New GridLength(35)
        gridItemSalesAndPurchaseFilter.RowDefinitions.Add(rowDef3_1)
        Dim colDef0_1 = New ColumnDefinition()
        colDef0_1.Width = New GridLength(50)
        gridItemSalesAndPurchaseFilter.ColumnDefinitions.Add(colDef0_1)
        Dim colDef1_1 = New ColumnDefinition()
        gridItemSalesAndPurchaseFilter.ColumnDefinitions.Add(colDef1_1)
        Dim textBlockFilter = New TextBlock()
        textBlockFilter.Text = "Filter:"
        textBlockFilter.HorizontalAlignment = HorizontalAlignment.Left
        textBlockFilter.VerticalAlignment = VerticalAlignment.Top
        textBlockFilter.Margin = New Thickness(5, 0, 0, 0)
        textBlockFilter.SetValue(Grid.RowProperty, 0)
        textBlockFilter.SetValue(Grid.ColumnProperty, 0)
        gridItemSalesAndPurchaseFilter.Children.Add(textBlockFilter)
        cboItemSalesAndPurchaseFilter.SetValue(Grid.RowProperty, 0)
        cboItemSalesAndPurchaseFilter.SetValue(Grid.ColumnProperty, 1)
        cboItemSalesAndPurchaseFilter.HorizontalAlignment = HorizontalAlignment.Left
        cboItemSalesAndPurchaseFilter.VerticalAlignment = VerticalAlignment.Top
        cboItemSalesAndPurchaseFilter.Width = 100
        ' These five period choices are added in order, so "Custom" sits at index 4.
        cboItemSalesAndPurchaseFilter.Items.Add("Today")
        cboItemSalesAndPurchaseFilter.Items.Add("Current Week")
        cboItemSalesAndPurchaseFilter.Items.Add("Current Month")
        cboItemSalesAndPurchaseFilter.Items.Add("Current Year")
        cboItemSalesAndPurchaseFilter.Items.Add("Custom")
        ' The handler is attached before SelectedIndex is set to 0, so selecting "Today" raises
        ' SelectionChanged once during setup. If these two lines were swapped, the initial
        ' selection would reach no handler.
        AddHandler cboItemSalesAndPurchaseFilter.SelectionChanged, AddressOf cboItemSalesAndPurchaseFilter_SelectionChanged
        cboItemSalesAndPurchaseFilter.SelectedIndex = 0
        gridItemSalesAndPurchaseFilter.Children.Add(cboItemSalesAndPurchaseFilter)
        ' The nested date grid sits in row 1 and spans both columns of the outer grid. Its own
        ' four columns (50, 110, 50, 110) repeat the label and editor pattern of the top-sales
        ' filter.
        gridItemSalesAndPurchaseFilter2.SetValue(Grid.RowProperty, 1)
        gridItemSalesAndPurchaseFilter2.SetValue(Grid.ColumnProperty, 0)
        gridItemSalesAndPurchaseFilter2.SetValue(Grid.ColumnSpanProperty, 2)
        Dim rowDef0_2 = New RowDefinition()
        rowDef0_2.Height = New GridLength(35)
        gridItemSalesAndPurchaseFilter2.RowDefinitions.Add(rowDef0_2)
        Dim colDef0_2 = New ColumnDefinition()
        colDef0_2.Width = New GridLength(50)
        gridItemSalesAndPurchaseFilter2.ColumnDefinitions.Add(colDef0_2)
        Dim colDef1_2 = New ColumnDefinition()
        colDef1_2.Width = New GridLength(110)
        gridItemSalesAndPurchaseFilter2.ColumnDefinitions.Add(colDef1_2)
        Dim colDef2_2 = New ColumnDefinition()
        colDef2_2.Width = New GridLength(50)
        gridItemSalesAndPurchaseFilter2.ColumnDefinitions.Add(colDef2_2)
        Dim colDef3_2 = New ColumnDefinition()
        colDef3_2.Width = New GridLength(110)
        gridItemSalesAndPurchaseFilter2.ColumnDefinitions.Add(colDef3_2)
        Dim textBlockFrom = New TextBlock()
        textBlockFrom.SetValue(Grid.RowProperty, 0)
        textBlockFrom.SetValue(Grid.ColumnProperty, 0)
        textBlockFrom.Text = "From:"
        textBlockFrom.FontSize = 12
        textBlockFrom.HorizontalAlignment = HorizontalAlignment.Left
        textBlockFrom.VerticalAlignment = VerticalAlignment.Top
        textBlockFrom.Margin = New Thickness(5, 0, 0, 0)
        gridItemSalesAndPurchaseFilter2.Children.Add(textBlockFrom)
        dpItemSalesAndPurchaseFrom.SetValue(Grid.RowProperty, 0)
        dpItemSalesAndPurchaseFrom.SetValue(Grid.ColumnProperty, 1)
        dpItemSalesAndPurchaseFrom.HorizontalAlignment = HorizontalAlignment.Left
        dpItemSalesAndPurchaseFrom.VerticalAlignment = VerticalAlignment.Top
        dpItemSalesAndPurchaseFrom.Width = 100
        ' No default date is assigned to these pickers here, unlike the top-sales pickers. With
        ' null input turned off, they cannot be left empty by the user.
        dpItemSalesAndPurchaseFrom.AllowNullInput = False
        gridItemSalesAndPurchaseFilter2.Children.Add(dpItemSalesAndPurchaseFrom)
        Dim textBlockTo = New TextBlock()
        textBlockTo.SetValue(Grid.RowProperty, 0)
        textBlockTo.SetValue(Grid.ColumnProperty, 2)
        textBlockTo.Text = "To:"
        textBlockTo.FontSize = 12
        textBlockTo.HorizontalAlignment = HorizontalAlignment.Left
        textBlockTo.VerticalAlignment = VerticalAlignment.Top
        textBlockTo.Margin = New Thickness(10, 0, 0, 0)
        gridItemSalesAndPurchaseFilter2.Children.Add(textBlockTo)
        dpItemSalesAndPurchaseTo.SetValue(Grid.RowProperty, 0)
        dpItemSalesAndPurchaseTo.SetValue(Grid.ColumnProperty, 3)
        dpItemSalesAndPurchaseTo.HorizontalAlignment = HorizontalAlignment.Left
        dpItemSalesAndPurchaseTo.VerticalAlignment = VerticalAlignment.Top
        dpItemSalesAndPurchaseTo.Width = 100
        dpItemSalesAndPurchaseTo.AllowNullInput = False
        gridItemSalesAndPurchaseFilter2.Children.Add(dpItemSalesAndPurchaseTo)
        gridItemSalesAndPurchaseFilter.Children.Add(gridItemSalesAndPurchaseFilter2)
        gridItemSalesAndPurchaseFilter3.SetValue(Grid.RowProperty, 2)
        gridItemSalesAndPurchaseFilter3.SetValue(Grid.ColumnProperty, 0)
        gridItemSalesAndPurchaseFilter3.SetValue(Grid.ColumnSpanProperty, 3)
        Dim rowDef0_3 = New RowDefinition()
        ' One 165-pixel row fits inside the outer 170-pixel row and holds the label, the item list
        ' and Select All, all overlapping in the same cell and separated only by margins.
        rowDef0_3.Height = New GridLength(165)
        gridItemSalesAndPurchaseFilter3.RowDefinitions.Add(rowDef0_3)
        Dim textBlockItems = New TextBlock()
        textBlockItems.SetValue(Grid.RowProperty, 0)
        textBlockItems.Text = "Items:"
        textBlockItems.FontSize = 12
        textBlockItems.HorizontalAlignment = HorizontalAlignment.Left
        textBlockItems.VerticalAlignment = VerticalAlignment.Top
        textBlockItems.Margin = New Thickness(5, 0, 0, 0)
        gridItemSalesAndPurchaseFilter3.Children.Add(textBlockItems)
        ' The empty table created on the line above is replaced at once by GetItemsData, whose
        ' rows feed the list through DefaultView.
        Dim dt0 = New DataTable()
        dt0 = GetItemsData()
        lvItems.SetValue(Grid.RowProperty, 0)
        lvItems.Width = 260
        Dim style As New Style With {.TargetType = GetType(ListViewItem)}
        ' Stretching each item's content makes the item row fill the full list width, not just the
        ' width of its text.
        style.Setters.Add(New Setter(ListViewItem.HorizontalContentAlignmentProperty, HorizontalAlignment.Stretch))
        lvItems.HorizontalAlignment = HorizontalAlignment.Left
        lvItems.VerticalAlignment = VerticalAlignment.Top
        ' The 50-pixel left margin moves the list past the "Items:" label in the same cell. Its
        ' 260-pixel width fits the 100- and 150-pixel columns plus 10 pixels to spare.
        lvItems.Margin = New Thickness(50, 0, 0, 0)
        lvItems.Height = 160
        lvItems.ItemContainerStyle = style
        Dim gridView As New System.Windows.Controls.GridView
        lvItems.View = gridView
        Dim columnItem As New System.Windows.Controls.GridViewColumn
        gridView.Columns.Add(columnItem)
        columnItem.Width = 100
        columnItem.Header = "Item"
        ' The columns bind to the strPartNumber and strDesc fields of each DataRowView, so
        ' GetItemsData must return those column names.
        columnItem.DisplayMemberBinding = New Binding("strPartNumber")
        Dim columnDesc As New System.Windows.Controls.GridViewColumn
        gridView.Columns.Add(columnDesc)
        columnDesc.Width = 150
        columnDesc.Header = "Description"
        columnDesc.DisplayMemberBinding = New Binding("strDesc")
        lvItems.ItemsSource = dt0.DefaultView
        ' The first item is selected only when rows exist; an empty table leaves nothing selected.
        If dt0.Rows.Count > 0 Then
            lvItems.SelectedIndex = 0
        End If
        ' Validation runs after the initial selection but before the SelectionChanged handler is
        ' attached. The startup selection therefore reaches Validation directly and does not go
        ' through lvItems_SelectionChanged.
        Validation()
        AddHandler lvItems.SelectionChanged, AddressOf lvItems_SelectionChanged
        gridItemSalesAndPurchaseFilter3.Children.Add(lvItems)
        Dim btnItemSelectAllSettings = New Button()
        btnItemSelectAllSettings.SetValue(Grid.RowProperty, 0)
        btnItemSelectAllSettings.Name = "btnItemSalesAndPurchaseSelectAllSettings"
        ' A left margin of 320 places Select All just to the right of the list: 50 for the margin,
        ' 260 for the list and 10 for the gap.
        btnItemSelectAllSettings.Margin = New Thickness(320, 0, 0, 0)
        btnItemSelectAllSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnItemSelectAllSettings.VerticalAlignment = VerticalAlignment.Top
        btnItemSelectAllSettings.Content = "Select All"
        AddHandler btnItemSelectAllSettings.Click, AddressOf btnItemSalesAndPurchaseSelectAllSettings_Click
        gridItemSalesAndPurchaseFilter3.Children.Add(btnItemSelectAllSettings)
        gridItemSalesAndPurchaseFilter.Children.Add(gridItemSalesAndPurchaseFilter3)
        ' This save button is a class field set in row 3, column 1, whereas the top-sales save
        ' button is a local created on each call.
        btnItemSalesAndPurchaseSaveSettings.SetValue(Grid.RowProperty, 3)
        btnItemSalesAndPurchaseSaveSettings.SetValue(Grid.ColumnProperty, 1)
        btnItemSalesAndPurchaseSaveSettings.Name = "btnItemSalesAndPurchaseSaveSettings"
        btnItemSalesAndPurchaseSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnItemSalesAndPurchaseSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnItemSalesAndPurchaseSaveSettings.Content = "Save Settings"
        AddHandler btnItemSalesAndPurchaseSaveSettings.Click, AddressOf btnItemSalesAndPurchaseSaveSettings_Click
        gridItemSalesAndPurchaseFilter.Children.Add(btnItemSalesAndPurchaseSaveSettings)
        spItemSalesAndPurchase.Children.Add(gridItemSalesAndPurchaseFilter)
        Dim listview0 = New ListView
        ' The new ListView on the line above is replaced by the generated one. It is appended
        ' after the filter grid, so the list appears below the filters.
        listview0 = GenerateFilteredItemSalesAndPurchaseListView()
        spItemSalesAndPurchase.Children.Add(listview0)

        ' Same nesting as the top-sales panel: the stack panel goes into the scroll viewer, and
        ' the scroll viewer into the group box.
        svItemSalesAndPurchase.Content = spItemSalesAndPurchase
        gbItemSalesAndPurchase.Content = svItemSalesAndPurchase
    End Sub
#End Region

End Class
End Namespace
