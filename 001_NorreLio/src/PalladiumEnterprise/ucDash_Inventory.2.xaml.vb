' Builds two inventory dashboard panels, top sales items by quantity and by margin, each in two
' phases. The "before" phase creates or reuses the panel's group box and disables it. It then
' applies the settings template and lays out a collapsed filter grid inside the panel's stack
' panel; the grid holds a view-top spinner, date pickers, a warehouse combo filled from
' GetWarehouseData rows, and a Save Settings button. The "after" phase appends the generated chart
' below that grid, nests the stack panel in the scroll viewer and the scroll viewer in the group
' box, then re-enables the box. The before phase must run first, because the after phase assumes
' the group box exists and that the filter grid is already the first child of the stack panel.
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.Bars
Imports DevExpress.Xpf.Grid
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpf.LayoutControl
Imports System.Windows.Controls.Primitives
Imports System.Security.AccessControl
Imports DevExpress.Data
Imports C1.C1Excel
Imports System.Windows
Imports System.Windows.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Inventory
    Inherits System.Windows.Controls.UserControl


#Region "Inventory - On Hand Stock Value By Warehouse"
    'Flow layout Auto resize melaebarkan group container
#End Region

#Region "Inventory - Top Sales Item By Selected Quantity"
#End Region

#Region "Inventory - Top Sales Item By Margin"
#End Region

#Region "Constant And String Literals"
    'Top Sales Item By Quantity

    'Top Sales Item By Margin
#End Region

#Region "Inventory - Top Sales Item By Selected Quantity"
    ''' <summary>
    ''' Run this once per filter grid. Each call appends four more rows and two more columns and
    ''' adds the same field-held controls to Children again, and WPF throws when an element that
    ''' already has a parent is added a second time.
    ''' </summary>
    Private Sub LoadTopSalesItemByQtyUIBeforeLoadData()
        'Load UI
        If IsNothing(gbTopSalesItemByQty) Then
            gbTopSalesItemByQty = New DevExpress.Xpf.LayoutControl.GroupBox()
            flcDashboard.RegisterName(TopSalesItemByQty_GroupBoxName_Tag, gbTopSalesItemByQty)
        End If

        ' The box stays disabled until LoadTopSalesItemByQtyUIAfterLoadData has added the chart,
        ' so the panel cannot be used while its data is missing.
        gbTopSalesItemByQty.IsEnabled = False

        'Default Value
        seTopSalesItemByQtyViewTop.Text = 5

        gbTopSalesItemByQty.Header = String.Format("Top Sales Item By Quantity")
        ' Half the flow layout width, minus 25 for spacing, lets two panels share a row; for
        ' example, a width of 1000 gives 1000 / 2 - 25 = 475.
        gbTopSalesItemByQty.Width = CDec(flowLayoutWidth / 2) - 25
        ' Name and Tag both carry the same constant that the box was registered under, so lookups
        ' by name or by tag find the same box.
        gbTopSalesItemByQty.Name = TopSalesItemByQty_GroupBoxName_Tag
        gbTopSalesItemByQty.Tag = TopSalesItemByQty_GroupBoxName_Tag
        gbTopSalesItemByQty.MinimizeElementVisibility = False
        gbTopSalesItemByQty.MaximizeElementVisibility = False

        Dim ctSettingsTopSales As ControlTemplate = New ControlTemplate()
        ' FindResource throws if the key cannot be found, and the ControlTemplate created on the
        ' line above is simply replaced by the resource.
        ctSettingsTopSales = FindResource("gbSettingsControlTemplate")
        gbTopSalesItemByQty.Template = ctSettingsTopSales

        svTopSalesItemByQty.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spTopSalesItemByQty.HorizontalAlignment = HorizontalAlignment.Left
        spTopSalesItemByQty.VerticalAlignment = VerticalAlignment.Top

        ' The filter grid starts collapsed, so at first only the chart below it is visible in the
        ' panel.
        gridTopSalesItemByQtyFilter.Visibility = Visibility.Collapsed

        ' Four fixed 35-pixel rows hold, in order, the view-top spinner, the date, the warehouse
        ' and the save button.
        Dim row0 As RowDefinition = New RowDefinition()
        row0.Height = New GridLength(35)
        gridTopSalesItemByQtyFilter.RowDefinitions.Add(row0)

        Dim row1 As RowDefinition = New RowDefinition()
        row1.Height = New GridLength(35)
        gridTopSalesItemByQtyFilter.RowDefinitions.Add(row1)

        Dim row2 As RowDefinition = New RowDefinition()
        row2.Height = New GridLength(35)
        gridTopSalesItemByQtyFilter.RowDefinitions.Add(row2)

        Dim row3 As RowDefinition = New RowDefinition()
        row3.Height = New GridLength(35)
        gridTopSalesItemByQtyFilter.RowDefinitions.Add(row3)

        ' A 70-pixel label column sits beside a second column that has no width set, so it takes
        ' the remaining star-sized space.
        Dim col0 As ColumnDefinition = New ColumnDefinition()
        col0.Width = New GridLength(70)
        gridTopSalesItemByQtyFilter.ColumnDefinitions.Add(col0)

        Dim col1 As ColumnDefinition = New ColumnDefinition()
        gridTopSalesItemByQtyFilter.ColumnDefinitions.Add(col1)

        Dim tbFilterViewTop1 As TextBlock = New TextBlock()
        tbFilterViewTop1.Text = "View Top:"
        tbFilterViewTop1.HorizontalAlignment = HorizontalAlignment.Left
        tbFilterViewTop1.VerticalAlignment = VerticalAlignment.Top
        tbFilterViewTop1.Margin = New Thickness(5, 0, 0, 0)
        Grid.SetRow(tbFilterViewTop1, 0)
        Grid.SetColumn(tbFilterViewTop1, 0)
        gridTopSalesItemByQtyFilter.Children.Add(tbFilterViewTop1)

        ' The spinner is held in a field and only positioned here; with IsFloatValue off and a
        ' range of 1 to 20, it takes whole numbers only.
        Grid.SetRow(seTopSalesItemByQtyViewTop, 0)
        Grid.SetColumn(seTopSalesItemByQtyViewTop, 1)
        seTopSalesItemByQtyViewTop.HorizontalAlignment = HorizontalAlignment.Left
        seTopSalesItemByQtyViewTop.VerticalAlignment = VerticalAlignment.Top
        seTopSalesItemByQtyViewTop.Width = 50
        seTopSalesItemByQtyViewTop.Height = 22
        seTopSalesItemByQtyViewTop.IsFloatValue = False
        seTopSalesItemByQtyViewTop.MinValue = 1
        seTopSalesItemByQtyViewTop.MaxValue = 20
        gridTopSalesItemByQtyFilter.Children.Add(seTopSalesItemByQtyViewTop)

        Dim tbFilterDate As TextBlock = New TextBlock()
        Grid.SetRow(tbFilterDate, 1)
        Grid.SetColumn(tbFilterDate, 0)
        tbFilterDate.Text = "As At:"
        tbFilterDate.HorizontalAlignment = HorizontalAlignment.Left
        tbFilterDate.VerticalAlignment = VerticalAlignment.Top
        tbFilterDate.Margin = New Thickness(5, 0, 0, 0)
        gridTopSalesItemByQtyFilter.Children.Add(tbFilterDate)

        Grid.SetRow(dpAsAtTopSalesItemByQty, 1)
        Grid.SetColumn(dpAsAtTopSalesItemByQty, 1)
        dpAsAtTopSalesItemByQty.HorizontalAlignment = HorizontalAlignment.Left
        dpAsAtTopSalesItemByQty.VerticalAlignment = VerticalAlignment.Top
        dpAsAtTopSalesItemByQty.Width = 100
        ' Today's date is assigned through Text, so it is converted to a string, and with
        ' AllowNullInput off the picker cannot be cleared.
        dpAsAtTopSalesItemByQty.Text = Date.Today
        dpAsAtTopSalesItemByQty.AllowNullInput = False
        gridTopSalesItemByQtyFilter.Children.Add(dpAsAtTopSalesItemByQty)

        Dim tbFilterWarehouse As TextBlock = New TextBlock()
        tbFilterWarehouse.Text = "Warehouse:"
        tbFilterWarehouse.HorizontalAlignment = HorizontalAlignment.Left
        tbFilterWarehouse.VerticalAlignment = VerticalAlignment.Top
        tbFilterWarehouse.Margin = New Thickness(5, 0, 0, 0)
        Grid.SetRow(tbFilterWarehouse, 2)
        Grid.SetColumn(tbFilterWarehouse, 0)
        gridTopSalesItemByQtyFilter.Children.Add(tbFilterWarehouse)

        Grid.SetRow(cboTopSalesItemByQtyWarehouseFilter, 2)
        Grid.SetColumn(cboTopSalesItemByQtyWarehouseFilter, 1)
        cboTopSalesItemByQtyWarehouseFilter.HorizontalAlignment = HorizontalAlignment.Left
        cboTopSalesItemByQtyWarehouseFilter.VerticalAlignment = VerticalAlignment.Top
        cboTopSalesItemByQtyWarehouseFilter.Width = 100

        ' Each warehouse row is projected into an anonymous object. The strings "strLocName" used
        ' for DisplayMemberPath and SelectedValuePath must match these property names, or the
        ' combo shows and returns nothing.
        Dim cboWarehouse = From row In GetWarehouseData.AsEnumerable
                           Select New With {.strLocName = row.Field(Of String)("strLocName"), .strDesc = row.Field(Of String)("strDesc")}

        cboTopSalesItemByQtyWarehouseFilter.DisplayMemberPath = "strLocName"
        cboTopSalesItemByQtyWarehouseFilter.SelectedValuePath = "strLocName"
        cboTopSalesItemByQtyWarehouseFilter.ItemsSource = cboWarehouse
        ' Index 0 preselects the first warehouse row returned by GetWarehouseData.
        cboTopSalesItemByQtyWarehouseFilter.SelectedIndex = 0
        gridTopSalesItemByQtyFilter.Children.Add(cboTopSalesItemByQtyWarehouseFilter)

        ' A new button is built on each call, and its Click is wired to
        ' btnTopSalesItemByQtySaveSettings_Click; the Name only labels it, because it is not
        ' registered in any name scope.
        Dim btnFilterSaveSettings As Button = New Button()
        Grid.SetRow(btnFilterSaveSettings, 3)
        Grid.SetColumn(btnFilterSaveSettings, 1)
        btnFilterSaveSettings.Name = "btnTopSalesItemByQtySaveSettings"
        btnFilterSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnFilterSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnFilterSaveSettings.Content = "Save Settings"
        AddHandler btnFilterSaveSettings.Click, AddressOf btnTopSalesItemByQtySaveSettings_Click
        gridTopSalesItemByQtyFilter.Children.Add(btnFilterSaveSettings)

        ' Adding the filter grid now makes it the first child of the stack panel, ahead of the
        ' chart added in the after phase.
        spTopSalesItemByQty.Children.Add(gridTopSalesItemByQtyFilter)
    End Sub
    ''' <summary>
    ''' This phase needs LoadTopSalesItemByQtyUIBeforeLoadData to have run, since it uses
    ''' gbTopSalesItemByQty without checking for Nothing.
    ''' </summary>
    Private Sub LoadTopSalesItemByQtyUIAfterLoadData()
        'Load Chart
        topSalesItemByQtyChart = GenerateFilteredTopSalesItemByQtyChart()
        spTopSalesItemByQty.Children.Add(topSalesItemByQtyChart)

        ' The nesting order is group box, then scroll viewer, then stack panel, so the auto
        ' vertical scroll bar covers both the filters and the chart.
        svTopSalesItemByQty.Content = spTopSalesItemByQty
        gbTopSalesItemByQty.Content = svTopSalesItemByQty
        gbTopSalesItemByQty.IsEnabled = True
    End Sub
#End Region

#Region "Inventory - Top Sales Item By Margin"
    ''' <summary>
    ''' Mirrors the quantity panel but filters on a date range, and the same run-once rule applies
    ''' because rows, columns and children are appended on every call.
    ''' </summary>
    Private Sub LoadTopSalesItemByMarginUIBeforeLoadData()
        'Load UI
        If IsNothing(gbTopSalesItemByMargin) Then
            gbTopSalesItemByMargin = New DevExpress.Xpf.LayoutControl.GroupBox()
            flcDashboard.RegisterName(TopSalesItemByMargin_GroupBoxName_Tag, gbTopSalesItemByMargin)
        End If

        gbTopSalesItemByMargin.IsEnabled = False

        'Default Value
        seTopSalesItemByMarginViewTop.Text = 5

        gbTopSalesItemByMargin.Header = String.Format("Top Sales Item By Margin")
        ' Same half-width sizing as the quantity panel, so the two boxes can sit side by side.
        gbTopSalesItemByMargin.Width = CDec(flowLayoutWidth / 2) - 25
        gbTopSalesItemByMargin.Name = TopSalesItemByMargin_GroupBoxName_Tag
        gbTopSalesItemByMargin.Tag = TopSalesItemByMargin_GroupBoxName_Tag
        gbTopSalesItemByMargin.MinimizeElementVisibility = False
        gbTopSalesItemByMargin.MaximizeElementVisibility = False

        Dim ctSettingsTopSales As ControlTemplate = New ControlTemplate()
        ctSettingsTopSales = FindResource("gbSettingsControlTemplate")
        gbTopSalesItemByMargin.Template = ctSettingsTopSales

        svTopSalesItemByMargin.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spTopSalesItemByMargin.HorizontalAlignment = HorizontalAlignment.Left
        spTopSalesItemByMargin.VerticalAlignment = VerticalAlignment.Top

        gridTopSalesItemByMarginFilter.Visibility = Visibility.Collapsed

        ' Four 35-pixel rows again: view top, date range, warehouse and save button.
        Dim row0 As RowDefinition = New RowDefinition()
        row0.Height = New GridLength(35)
        gridTopSalesItemByMarginFilter.RowDefinitions.Add(row0)

        Dim row1 As RowDefinition = New RowDefinition()
        row1.Height = New GridLength(35)
        gridTopSalesItemByMarginFilter.RowDefinitions.Add(row1)

        Dim row2 As RowDefinition = New RowDefinition()
        row2.Height = New GridLength(35)
        gridTopSalesItemByMarginFilter.RowDefinitions.Add(row2)

        Dim row3 As RowDefinition = New RowDefinition()
        row3.Height = New GridLength(35)
        gridTopSalesItemByMarginFilter.RowDefinitions.Add(row3)

        ' Four fixed columns of 70, 110, 50 and 110 pixels let row 1 hold the From label, the from
        ' picker, the To label and the to picker side by side.
        Dim col0 As ColumnDefinition = New ColumnDefinition()
        col0.Width = New GridLength(70)
        gridTopSalesItemByMarginFilter.ColumnDefinitions.Add(col0)

        Dim col1 As ColumnDefinition = New ColumnDefinition()
        col1.Width = New GridLength(110)
        gridTopSalesItemByMarginFilter.ColumnDefinitions.Add(col1)

        Dim col2 As ColumnDefinition = New ColumnDefinition()
        col2.Width = New GridLength(50)
        gridTopSalesItemByMarginFilter.ColumnDefinitions.Add(col2)

        Dim col3 As ColumnDefinition = New ColumnDefinition()
        col3.Width = New GridLength(110)
        gridTopSalesItemByMarginFilter.ColumnDefinitions.Add(col3)

        Dim tbFilterViewTop1 As TextBlock = New TextBlock()
        tbFilterViewTop1.Text = "View Top:"
        tbFilterViewTop1.HorizontalAlignment = HorizontalAlignment.Left
        tbFilterViewTop1.VerticalAlignment = VerticalAlignment.Top
        tbFilterViewTop1.Margin = New Thickness(5, 0, 0, 0)
        Grid.SetRow(tbFilterViewTop1, 0)
        Grid.SetColumn(tbFilterViewTop1, 0)
        gridTopSalesItemByMarginFilter.Children.Add(tbFilterViewTop1)

        ' Same whole-number range of 1 to 20 as the quantity spinner.
        Grid.SetRow(seTopSalesItemByMarginViewTop, 0)
        Grid.SetColumn(seTopSalesItemByMarginViewTop, 1)
        seTopSalesItemByMarginViewTop.HorizontalAlignment = HorizontalAlignment.Left
        seTopSalesItemByMarginViewTop.VerticalAlignment = VerticalAlignment.Top
        seTopSalesItemByMarginViewTop.Width = 50
        seTopSalesItemByMarginViewTop.Height = 22
        seTopSalesItemByMarginViewTop.IsFloatValue = False
        seTopSalesItemByMarginViewTop.MinValue = 1
        seTopSalesItemByMarginViewTop.MaxValue = 20
        gridTopSalesItemByMarginFilter.Children.Add(seTopSalesItemByMarginViewTop)

        Dim tbFilterDateFrom As TextBlock = New TextBlock()
        Grid.SetRow(tbFilterDateFrom, 1)
        Grid.SetColumn(tbFilterDateFrom, 0)
        tbFilterDateFrom.Text = "From:"
        tbFilterDateFrom.HorizontalAlignment = HorizontalAlignment.Left
        tbFilterDateFrom.VerticalAlignment = VerticalAlignment.Top
        tbFilterDateFrom.Margin = New Thickness(5, 0, 0, 0)
        gridTopSalesItemByMarginFilter.Children.Add(tbFilterDateFrom)

        Grid.SetRow(dpFromTopSalesItemByMargin, 1)
        Grid.SetColumn(dpFromTopSalesItemByMargin, 1)
        dpFromTopSalesItemByMargin.HorizontalAlignment = HorizontalAlignment.Left
        dpFromTopSalesItemByMargin.VerticalAlignment = VerticalAlignment.Top
        dpFromTopSalesItemByMargin.Width = 100
        ' The range runs by default from the start of the current year, taken from the system
        ' settings, to today, which is set on the to picker below.
        dpFromTopSalesItemByMargin.Text = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
        dpFromTopSalesItemByMargin.AllowNullInput = False
        gridTopSalesItemByMarginFilter.Children.Add(dpFromTopSalesItemByMargin)

        Dim tbFilterDateTo As TextBlock = New TextBlock()
        Grid.SetRow(tbFilterDateTo, 1)
        Grid.SetColumn(tbFilterDateTo, 2)
        tbFilterDateTo.Text = "To:"
        tbFilterDateTo.HorizontalAlignment = HorizontalAlignment.Left
        tbFilterDateTo.VerticalAlignment = VerticalAlignment.Top
        tbFilterDateTo.Margin = New Thickness(5, 0, 0, 0)
        gridTopSalesItemByMarginFilter.Children.Add(tbFilterDateTo)

        ' The to picker goes in column 3, after the 50-pixel To label in column 2.
        Grid.SetRow(dpToTopSalesItemByMargin, 1)
        Grid.SetColumn(dpToTopSalesItemByMargin, 3)
        dpToTopSalesItemByMargin.HorizontalAlignment = HorizontalAlignment.Left
        dpToTopSalesItemByMargin.VerticalAlignment = VerticalAlignment.Top
        dpToTopSalesItemByMargin.Width = 100
        dpToTopSalesItemByMargin.Text = Date.Today
        dpToTopSalesItemByMargin.AllowNullInput = False
        gridTopSalesItemByMarginFilter.Children.Add(dpToTopSalesItemByMargin)

        Dim tbFilterWarehouse As TextBlock = New TextBlock()
        tbFilterWarehouse.Text = "Warehouse:"
        tbFilterWarehouse.HorizontalAlignment = HorizontalAlignment.Left
        tbFilterWarehouse.VerticalAlignment = VerticalAlignment.Top
        tbFilterWarehouse.Margin = New Thickness(5, 0, 0, 0)
        Grid.SetRow(tbFilterWarehouse, 2)
        Grid.SetColumn(tbFilterWarehouse, 0)
        gridTopSalesItemByMarginFilter.Children.Add(tbFilterWarehouse)

        Grid.SetRow(cboMarginWarehouseFilter, 2)
        Grid.SetColumn(cboMarginWarehouseFilter, 1)
        cboMarginWarehouseFilter.HorizontalAlignment = HorizontalAlignment.Left
        cboMarginWarehouseFilter.VerticalAlignment = VerticalAlignment.Top
        cboMarginWarehouseFilter.Width = 100

        ' This is a separate query over the same warehouse rows, so each combo gets its own items
        ' source.
        Dim cboWarehouseMargin = From row In GetWarehouseData.AsEnumerable
                           Select New With {.strLocName = row.Field(Of String)("strLocName"), .strDesc = row.Field(Of String)("strDesc")}

        cboMarginWarehouseFilter.DisplayMemberPath = "strLocName"
        cboMarginWarehouseFilter.SelectedValuePath = "strLocName"
        cboMarginWarehouseFilter.ItemsSource = cboWarehouseMargin
        ' Index 0 again preselects the first warehouse row.
        cboMarginWarehouseFilter.SelectedIndex = 0
        gridTopSalesItemByMarginFilter.Children.Add(cboMarginWarehouseFilter)

        ' The click is wired to the margin panel's own save handler, not the quantity one.
        Dim btnFilterSaveSettings As Button = New Button()
        Grid.SetRow(btnFilterSaveSettings, 3)
        Grid.SetColumn(btnFilterSaveSettings, 1)
        btnFilterSaveSettings.Name = "btnTopSalesItemByMarginSaveSettings"
        btnFilterSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnFilterSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnFilterSaveSettings.Content = "Save Settings"
        AddHandler btnFilterSaveSettings.Click, AddressOf btnTopSalesItemByMarginSaveSettings_Click
        gridTopSalesItemByMarginFilter.Children.Add(btnFilterSaveSettings)

        ' Adding the filter grid here makes it the stack panel's first child, so the margin chart
        ' appended later sits below it.
        spTopSalesItemByMargin.Children.Add(gridTopSalesItemByMarginFilter)
    End Sub
    ''' <summary>
    ''' Requires LoadTopSalesItemByMarginUIBeforeLoadData to have run first, so that
    ''' gbTopSalesItemByMargin exists and the filter grid already sits above where the chart is
    ''' added.
    ''' </summary>
    Private Sub LoadTopSalesItemByMarginUIAfterLoadData()
        'Load Chart
        topSalesItemByMarginChart = GenerateFilteredTopSalesItemByMarginChart()
        spTopSalesItemByMargin.Children.Add(topSalesItemByMarginChart)

        ' Same nesting as the quantity panel, and re-enabling the box on the last step marks the
        ' panel as ready for use.
        svTopSalesItemByMargin.Content = spTopSalesItemByMargin
        gbTopSalesItemByMargin.Content = svTopSalesItemByMargin
        gbTopSalesItemByMargin.IsEnabled = True
    End Sub
#End Region

End Class
End Namespace
