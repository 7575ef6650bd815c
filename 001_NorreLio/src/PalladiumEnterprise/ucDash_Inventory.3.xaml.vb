' Builds two inventory dashboard widgets, an item sales report and an item quantity by warehouse
' view, each in two phases. The BeforeLoadData method creates or reuses the widget's group box,
' disables it and builds a collapsed filter grid whose combo boxes are filled from DataTable rows.
' The AfterLoadData method appends the generated report grid below that filter, puts the stack
' panel in the scroll viewer and the viewer in the group box, then enables it. The two phases must
' run in that order, because the second expects the filter grid already in the stack panel and
' re-enables the box the first disabled. The rest of the code keeps group boxes at half the
' dashboard width, saves layout and settings, exports grids to XLS and refreshes the item list
' when the category changes.
Imports System.ComponentModel
Imports Palladium.Views.DAL.rptQueries
Imports DevExpress.Xpf.LayoutControl
Imports System.Windows.Markup
Imports DevExpress.Xpf.Charts
Imports C1.WPF
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Core
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.RichEdit
Imports DevExpress.Xpf.Editors
Imports DevExpress.XtraPivotGrid.Localization
Imports NorreLio.DAL
Imports System.Windows.DragDrop
Imports Microsoft.Win32
Imports DevExpress.XtraEditors.Filtering
Imports DevExpress.Data.Filtering


Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Inventory
    Inherits System.Windows.Controls.UserControl

#Region "Start Item Sales & Purchase Report"

    ''' <summary>
    ''' Phase one of the item sales widget. The group box is created and registered under its tag
    ''' name in the dashboard's name scope only when the field is still Nothing, so lookups by that
    ''' name resolve to this instance. On later calls the existing box is reused and gets the same
    ''' header, size, template and filter controls.
    ''' </summary>
    Private Sub LoadItemSalesReportUIBeforeLoadData()
        If IsNothing(gbItemSalesReport) Then
            gbItemSalesReport = New DevExpress.Xpf.LayoutControl.GroupBox
            flcDashboard.RegisterName(ItemSalesReport_GroupBoxName_Tag, gbItemSalesReport)
        End If

        ' The box stays disabled until LoadItemSalesReportUIAfterLoadData sets IsEnabled back to
        ' True once the report grid exists.
        gbItemSalesReport.IsEnabled = False
        gbItemSalesReport.Header = String.Format("Item Sales Report")

        ' Half the flow layout width less 25 lets two widgets sit side by side; for example,
        ' flowLayoutWidth 1050 gives (1050 / 2) - 25 = 500. flcDashboard_SizeChanged applies the
        ' same formula to ActualWidth.
        gbItemSalesReport.Width = Convert.ToDouble((flowLayoutWidth / 2) - 25)
        gbItemSalesReport.Name = ItemSalesReport_GroupBoxName_Tag
        gbItemSalesReport.Tag = ItemSalesReport_GroupBoxName_Tag

        gbItemSalesReport.MinimizeElementVisibility = Visibility.Visible

        Dim gbControlTemplate As New ControlTemplate

        ' FindResource throws if the key is not found in any reachable resource dictionary. The
        ' template created with New just above is replaced here.
        gbControlTemplate = FindResource("gbGridSettingsControlTemplate")

        gbItemSalesReport.Template = gbControlTemplate


        svItemSalesReport.VerticalScrollBarVisibility = ScrollBarVisibility.Auto

        spItemSalesReport.HorizontalAlignment = HorizontalAlignment.Left
        spItemSalesReport.VerticalAlignment = VerticalAlignment.Top

        ' The filter panel starts collapsed, so only the report grid below it is visible when the
        ' widget first appears.
        gridItemSalesReportFilter.Visibility = Visibility.Collapsed

        ' Five fixed 35-pixel rows hold category and items, warehouse, the date preset, the From
        ' and To dates, and the buttons. The four columns are a 90 label, a 110 combo, a 50 label
        ' and a 110 combo.
        Dim rowd1 = New RowDefinition()
        rowd1.Height = New GridLength(35)
        gridItemSalesReportFilter.RowDefinitions.Add(rowd1)
        Dim rowd2 = New RowDefinition()
        rowd2.Height = New GridLength(35)
        gridItemSalesReportFilter.RowDefinitions.Add(rowd2)
        Dim rowd3 = New RowDefinition()
        rowd3.Height = New GridLength(35)
        gridItemSalesReportFilter.RowDefinitions.Add(rowd3)
        Dim rowd4 = New RowDefinition()
        rowd4.Height = New GridLength(35)
        gridItemSalesReportFilter.RowDefinitions.Add(rowd4)
        Dim rowd5 = New RowDefinition()
        rowd5.Height = New GridLength(35)
        gridItemSalesReportFilter.RowDefinitions.Add(rowd5)

        Dim cold1 = New ColumnDefinition()
        cold1.Width = New GridLength(90)
        gridItemSalesReportFilter.ColumnDefinitions.Add(cold1)
        Dim cold2 = New ColumnDefinition()
        cold2.Width = New GridLength(110)
        gridItemSalesReportFilter.ColumnDefinitions.Add(cold2)
        Dim cold3 = New ColumnDefinition()
        cold3.Width = New GridLength(50)
        gridItemSalesReportFilter.ColumnDefinitions.Add(cold3)
        Dim cold4 = New ColumnDefinition()
        cold4.Width = New GridLength(110)
        gridItemSalesReportFilter.ColumnDefinitions.Add(cold4)


        Dim lblItemCategory = New TextBlock
        lblItemCategory.Text = "Item Category:"
        lblItemCategory.HorizontalAlignment = HorizontalAlignment.Left
        lblItemCategory.VerticalAlignment = VerticalAlignment.Top
        lblItemCategory.Margin = New Thickness(5, 0, 0, 0)
        Grid.SetRow(lblItemCategory, 0)
        Grid.SetColumn(lblItemCategory, 0)
        gridItemSalesReportFilter.Children.Add(lblItemCategory)

        Grid.SetRow(cboItemSalesReportItemCategory, 0)
        Grid.SetColumn(cboItemSalesReportItemCategory, 1)
        cboItemSalesReportItemCategory.HorizontalAlignment = HorizontalAlignment.Left
        cboItemSalesReportItemCategory.VerticalAlignment = VerticalAlignment.Top
        cboItemSalesReportItemCategory.Width = 100


        ' Each category row is projected to an object with strCategory and strDesc. Display and
        ' value both use strCategory, so SelectedValue is the category string that
        ' GetInventoryItems receives.
        Dim itemCategoryDataSource = From row In GetItemCategoryData().AsEnumerable()
                                     Select New With {.strCategory = row.Field(Of String)("strCategory"),
                                                      .strDesc = row.Field(Of String)("strDesc")
                                         }

        cboItemSalesReportItemCategory.DisplayMemberPath = "strCategory"
        cboItemSalesReportItemCategory.SelectedValuePath = "strCategory"
        cboItemSalesReportItemCategory.ItemsSource = itemCategoryDataSource
        ' The handler is attached before SelectedIndex is set to 0, so that assignment raises
        ' SelectionChanged and fills the items combo. The items combo is then filled again below
        ' for the same category.
        AddHandler cboItemSalesReportItemCategory.SelectionChanged, AddressOf cboItemSalesReportItemCategory_SelectionChanged
        cboItemSalesReportItemCategory.SelectedIndex = 0

        gridItemSalesReportFilter.Children.Add(cboItemSalesReportItemCategory)

        Dim lblItemSalesReportItems As New TextBlock
        lblItemSalesReportItems.Text = "Items:"
        lblItemSalesReportItems.HorizontalAlignment = HorizontalAlignment.Left
        lblItemSalesReportItems.VerticalAlignment = VerticalAlignment.Top
        lblItemSalesReportItems.Margin = New Thickness(5, 0, 0, 0)
        Grid.SetRow(lblItemSalesReportItems, 0)
        Grid.SetColumn(lblItemSalesReportItems, 2)
        gridItemSalesReportFilter.Children.Add(lblItemSalesReportItems)

        Grid.SetRow(cboItemSalesReportInvItems, 0)
        Grid.SetColumn(cboItemSalesReportInvItems, 3)
        cboItemSalesReportInvItems.HorizontalAlignment = HorizontalAlignment.Left
        cboItemSalesReportInvItems.VerticalAlignment = VerticalAlignment.Top
        cboItemSalesReportInvItems.Width = 100


        ' The items list depends on the selected category. If the category list is empty,
        ' SelectedValue is Nothing and Convert.ToString turns it into an empty string.
        Dim inventoryItemDataSource = From row In GetInventoryItems(Convert.ToString(cboItemSalesReportItemCategory.SelectedValue)).AsEnumerable()
                                      Select New With {.strPartNumber = row.Field(Of String)("strPartNumber"),
                                                       .strDesc = row.Field(Of String)("strDesc")
                                         }

        ' Display and value both use the part number, so SelectedValue on this combo is the part
        ' number string.
        cboItemSalesReportInvItems.DisplayMemberPath = "strPartNumber"
        cboItemSalesReportInvItems.SelectedValuePath = "strPartNumber"
        cboItemSalesReportInvItems.ItemsSource = inventoryItemDataSource
        cboItemSalesReportInvItems.SelectedIndex = 0

        gridItemSalesReportFilter.Children.Add(cboItemSalesReportInvItems)

        Dim lblItemSalesReportWarehouseFilter = New TextBlock
        lblItemSalesReportWarehouseFilter.Text = "Warehouse:"
        lblItemSalesReportWarehouseFilter.HorizontalAlignment = HorizontalAlignment.Left
        lblItemSalesReportWarehouseFilter.VerticalAlignment = VerticalAlignment.Top
        lblItemSalesReportWarehouseFilter.Margin = New Thickness(5, 0, 0, 0)
        Grid.SetRow(lblItemSalesReportWarehouseFilter, 1)
        Grid.SetColumn(lblItemSalesReportWarehouseFilter, 0)
        gridItemSalesReportFilter.Children.Add(lblItemSalesReportWarehouseFilter)

        Grid.SetRow(cboItemSalesReportWarehouseFilter, 1)
        Grid.SetColumn(cboItemSalesReportWarehouseFilter, 1)
        cboItemSalesReportWarehouseFilter.HorizontalAlignment = HorizontalAlignment.Left
        cboItemSalesReportWarehouseFilter.VerticalAlignment = VerticalAlignment.Top
        cboItemSalesReportWarehouseFilter.Width = 100

        Dim warehouseDataSource = From row In GetWarehouseData().AsEnumerable()
                                  Select New With {.strLocName = row.Field(Of String)("strLocName"),
                                                   .strDesc = row.Field(Of String)("strDesc")
                      }

        ' The warehouse name is both shown and used as the selected value, and the first warehouse
        ' is selected by default.
        cboItemSalesReportWarehouseFilter.DisplayMemberPath = "strLocName"
        cboItemSalesReportWarehouseFilter.SelectedValuePath = "strLocName"
        cboItemSalesReportWarehouseFilter.ItemsSource = warehouseDataSource
        cboItemSalesReportWarehouseFilter.SelectedIndex = 0
        gridItemSalesReportFilter.Children.Add(cboItemSalesReportWarehouseFilter)

        Dim lblItemSalesReportFilter = New TextBlock
        lblItemSalesReportFilter.Text = "Filter:"
        lblItemSalesReportFilter.HorizontalAlignment = HorizontalAlignment.Left
        lblItemSalesReportFilter.VerticalAlignment = VerticalAlignment.Top
        lblItemSalesReportFilter.Margin = New Thickness(5, 0, 0, 0)
        Grid.SetRow(lblItemSalesReportFilter, 2)
        Grid.SetColumn(lblItemSalesReportFilter, 0)
        gridItemSalesReportFilter.Children.Add(lblItemSalesReportFilter)

        Grid.SetRow(cboItemSalesReportFilter, 2)
        Grid.SetColumn(cboItemSalesReportFilter, 1)
        cboItemSalesReportFilter.HorizontalAlignment = HorizontalAlignment.Left
        cboItemSalesReportFilter.VerticalAlignment = VerticalAlignment.Top
        cboItemSalesReportFilter.Width = 100

        ' The preset order is fixed. Index 0 ("Today") is the default and "Custom" is index 4.
        ' Attaching the handler before setting SelectedIndex makes
        ' cboItemSalesReportFilter_SelectionChanged run once while the panel is built.
        cboItemSalesReportFilter.Items.Add("Today")
        cboItemSalesReportFilter.Items.Add("Current Week")
        cboItemSalesReportFilter.Items.Add("Current Month")
        cboItemSalesReportFilter.Items.Add("Current Year")
        cboItemSalesReportFilter.Items.Add("Custom")
        AddHandler cboItemSalesReportFilter.SelectionChanged, AddressOf cboItemSalesReportFilter_SelectionChanged
        cboItemSalesReportFilter.SelectedIndex = 0

        gridItemSalesReportFilter.Children.Add(cboItemSalesReportFilter)

        Dim lblItemSalesReportFrom = New TextBlock
        Grid.SetRow(lblItemSalesReportFrom, 3)
        Grid.SetColumn(lblItemSalesReportFrom, 0)

        lblItemSalesReportFrom.Text = "From:"
        lblItemSalesReportFrom.FontSize = 12
        lblItemSalesReportFrom.HorizontalAlignment = HorizontalAlignment.Left
        lblItemSalesReportFrom.VerticalAlignment = VerticalAlignment.Top
        lblItemSalesReportFrom.Margin = New Thickness(5, 0, 0, 0)

        gridItemSalesReportFilter.Children.Add(lblItemSalesReportFrom)

        Grid.SetRow(dpItemSalesReportFrom, 3)
        Grid.SetColumn(dpItemSalesReportFrom, 1)
        dpItemSalesReportFrom.HorizontalAlignment = HorizontalAlignment.Left
        dpItemSalesReportFrom.VerticalAlignment = VerticalAlignment.Top
        dpItemSalesReportFrom.Width = 100
        ' With AllowNullInput False the user cannot clear either date editor to a null value.
        dpItemSalesReportFrom.AllowNullInput = False

        gridItemSalesReportFilter.Children.Add(dpItemSalesReportFrom)

        Dim lblItemSalesReportTo = New TextBlock
        Grid.SetRow(lblItemSalesReportTo, 3)
        Grid.SetColumn(lblItemSalesReportTo, 2)

        lblItemSalesReportTo.Text = "To:"
        lblItemSalesReportTo.FontSize = 12
        lblItemSalesReportTo.HorizontalAlignment = HorizontalAlignment.Left
        lblItemSalesReportTo.VerticalAlignment = VerticalAlignment.Top
        lblItemSalesReportTo.Margin = New Thickness(10, 0, 0, 0)

        gridItemSalesReportFilter.Children.Add(lblItemSalesReportTo)

        Grid.SetRow(dpItemSalesReportTo, 3)
        Grid.SetColumn(dpItemSalesReportTo, 3)
        dpItemSalesReportTo.HorizontalAlignment = HorizontalAlignment.Left
        dpItemSalesReportTo.VerticalAlignment = VerticalAlignment.Top
        dpItemSalesReportTo.Width = 100
        dpItemSalesReportTo.AllowNullInput = False

        gridItemSalesReportFilter.Children.Add(dpItemSalesReportTo)

        Grid.SetRow(btnItemSalesReportSaveSettings, 4)
        Grid.SetColumn(btnItemSalesReportSaveSettings, 1)
        ' The element Name given here differs from the field name, so any lookup by Name must use
        ' this string.
        btnItemSalesReportSaveSettings.Name = "btnItemSalesAndPurchaseSaveSettings"
        btnItemSalesReportSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnItemSalesReportSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnItemSalesReportSaveSettings.Content = "Save Settings"
        AddHandler btnItemSalesReportSaveSettings.Click, AddressOf btnItemSalesReportSaveSettings_Click
        gridItemSalesReportFilter.Children.Add(btnItemSalesReportSaveSettings)

        ' The export button shares row 4 with Save Settings. It spans columns 1 to 3, and its
        ' 95-pixel left margin places it to the right of Save Settings in the same row. It starts
        ' collapsed.
        Dim btnItemSalesExport = New Button
        Grid.SetRow(btnItemSalesExport, 4)
        Grid.SetColumn(btnItemSalesExport, 1)
        Grid.SetColumnSpan(btnItemSalesExport, 3)
        btnItemSalesExport.Name = "btnItemSalesExport"
        btnItemSalesExport.Margin = New Thickness(95, 0, 0, 0)
        btnItemSalesExport.HorizontalAlignment = HorizontalAlignment.Left
        btnItemSalesExport.VerticalAlignment = VerticalAlignment.Top
        btnItemSalesExport.Content = "Export List"
        btnItemSalesExport.Visibility = Visibility.Collapsed
        AddHandler btnItemSalesExport.Click, AddressOf btnItemSalesExport_Click
        gridItemSalesReportFilter.Children.Add(btnItemSalesExport)

        ' The filter grid is added first so it sits above the report grid that
        ' LoadItemSalesReportUIAfterLoadData appends to the same stack panel.
        spItemSalesReport.Children.Add(gridItemSalesReportFilter)

    End Sub

    ''' <summary>
    ''' Phase two of the item sales widget, called after LoadItemSalesReportUIBeforeLoadData. It
    ''' builds gcItemSalesReport with GenerateFilteredItemSalesReportGridControl, appends it under
    ''' the filter grid, nests stack panel in scroll viewer in group box, and re-enables the box.
    ''' </summary>
    Private Sub LoadItemSalesReportUIAfterLoadData()
        gcItemSalesReport = GenerateFilteredItemSalesReportGridControl()
        spItemSalesReport.Children.Add(gcItemSalesReport)

        svItemSalesReport.Content = spItemSalesReport

        gbItemSalesReport.Content = svItemSalesReport
        gbItemSalesReport.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Phase one of the item quantity widget, following the same pattern as the item sales version.
    ''' The filter has only two rows (warehouse, buttons) and two columns, and the header is set
    ''' only after the warehouse combo has its default selection.
    ''' </summary>
    Private Sub LoadItemQuantityUIBeforeLoadData()
        If IsNothing(gbItemQuantity) Then
            gbItemQuantity = New DevExpress.Xpf.LayoutControl.GroupBox
            flcDashboard.RegisterName(ItemQuantity_GroupBoxName_Tag, gbItemQuantity)
        End If

        gbItemQuantity.IsEnabled = False

        gbItemQuantity.Width = Convert.ToDouble((flowLayoutWidth / 2) - 25)
        gbItemQuantity.Name = ItemQuantity_GroupBoxName_Tag
        gbItemQuantity.Tag = ItemQuantity_GroupBoxName_Tag

        gbItemQuantity.MinimizeElementVisibility = Visibility.Visible

        Dim gbControlTemplate As New ControlTemplate

        gbControlTemplate = FindResource("gbGridSettingsControlTemplate")

        gbItemQuantity.Template = gbControlTemplate


        svItemQuantity.VerticalScrollBarVisibility = ScrollBarVisibility.Auto

        spItemQuantity.HorizontalAlignment = HorizontalAlignment.Left
        spItemQuantity.VerticalAlignment = VerticalAlignment.Top

        gridItemQuantityFilter.Visibility = Visibility.Collapsed

        Dim rowd1 = New RowDefinition()
        rowd1.Height = New GridLength(35)
        gridItemQuantityFilter.RowDefinitions.Add(rowd1)
        Dim rowd2 = New RowDefinition()
        rowd2.Height = New GridLength(35)
        gridItemQuantityFilter.RowDefinitions.Add(rowd2)

        Dim cold1 = New ColumnDefinition()
        cold1.Width = New GridLength(70)
        gridItemQuantityFilter.ColumnDefinitions.Add(cold1)
        Dim cold2 = New ColumnDefinition()
        ' With no width set, this column takes the default star sizing and fills the remaining
        ' width.
        gridItemQuantityFilter.ColumnDefinitions.Add(cold2)

        Dim lblItemQuantityWarehouseFilter = New TextBlock
        lblItemQuantityWarehouseFilter.Text = "Warehouse:"
        lblItemQuantityWarehouseFilter.HorizontalAlignment = HorizontalAlignment.Left
        lblItemQuantityWarehouseFilter.VerticalAlignment = VerticalAlignment.Top
        lblItemQuantityWarehouseFilter.Margin = New Thickness(5, 0, 0, 0)
        Grid.SetRow(lblItemQuantityWarehouseFilter, 0)
        Grid.SetColumn(lblItemQuantityWarehouseFilter, 0)
        gridItemQuantityFilter.Children.Add(lblItemQuantityWarehouseFilter)

        Grid.SetRow(cboItemQuantityWarehouseFilter, 0)
        Grid.SetColumn(cboItemQuantityWarehouseFilter, 1)
        cboItemQuantityWarehouseFilter.HorizontalAlignment = HorizontalAlignment.Left
        cboItemQuantityWarehouseFilter.VerticalAlignment = VerticalAlignment.Top
        cboItemQuantityWarehouseFilter.Width = 100

        Dim warehouseDataSource = From row In GetWarehouseData().AsEnumerable()
                                  Select New With {.strLocName = row.Field(Of String)("strLocName"),
                                                   .strDesc = row.Field(Of String)("strDesc")
                      }

        cboItemQuantityWarehouseFilter.DisplayMemberPath = "strLocName"
        cboItemQuantityWarehouseFilter.SelectedValuePath = "strLocName"
        cboItemQuantityWarehouseFilter.ItemsSource = warehouseDataSource
        cboItemQuantityWarehouseFilter.SelectedIndex = 0
        gridItemQuantityFilter.Children.Add(cboItemQuantityWarehouseFilter)
        ' The header is built after SelectedIndex is set to 0, so it includes whatever text the
        ' warehouse combo shows for that selection.
        gbItemQuantity.Header = String.Format("Item Quantity By Warehouse: {0}", cboItemQuantityWarehouseFilter.Text)

        Dim btnItemQuantitySaveSettings As New Button
        Grid.SetRow(btnItemQuantitySaveSettings, 1)
        Grid.SetColumn(btnItemQuantitySaveSettings, 1)
        btnItemQuantitySaveSettings.Name = "btnItemQuantitySaveSettings"
        btnItemQuantitySaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnItemQuantitySaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnItemQuantitySaveSettings.Content = "Save Settings"
        AddHandler btnItemQuantitySaveSettings.Click, AddressOf btnItemQuantitySaveSettings_Click
        gridItemQuantityFilter.Children.Add(btnItemQuantitySaveSettings)

        ' This button shares row 1 with Save Settings, and the 95-pixel left margin moves it to
        ' the right. It starts collapsed.
        Dim btnItemQuantityExport = New Button
        Grid.SetRow(btnItemQuantityExport, 1)
        Grid.SetColumn(btnItemQuantityExport, 1)
        Grid.SetColumnSpan(btnItemQuantityExport, 2)
        btnItemQuantityExport.Name = "btnItemQuantityExport"
        btnItemQuantityExport.Margin = New Thickness(95, 0, 0, 0)
        btnItemQuantityExport.HorizontalAlignment = HorizontalAlignment.Left
        btnItemQuantityExport.VerticalAlignment = VerticalAlignment.Top
        btnItemQuantityExport.Content = "Export List"
        btnItemQuantityExport.Visibility = Visibility.Collapsed
        AddHandler btnItemQuantityExport.Click, AddressOf btnItemQuantityExport_Click
        gridItemQuantityFilter.Children.Add(btnItemQuantityExport)

        spItemQuantity.Children.Add(gridItemQuantityFilter)
    End Sub

    ''' <summary>
    ''' Phase two of the item quantity widget, called after LoadItemQuantityUIBeforeLoadData. It
    ''' appends the generated grid under the warehouse filter, wraps the stack panel in the scroll
    ''' viewer inside the group box, and enables the box.
    ''' </summary>
    Private Sub LoadItemQuantityUIAfterLoadData()
        gcItemQuantity = GenerateFilteredItemQuantityGridControl()
        spItemQuantity.Children.Add(gcItemQuantity)

        svItemQuantity.Content = spItemQuantity

        gbItemQuantity.Content = svItemQuantity
        gbItemQuantity.IsEnabled = True
    End Sub

    ''' <summary>
    ''' On every resize, each GroupBox child is set to half the dashboard's ActualWidth less 25, for
    ''' example 1200 gives 575. Children of other types keep their width.
    ''' </summary>
    Private Sub flcDashboard_SizeChanged(sender As Object, e As SizeChangedEventArgs) Handles flcDashboard.SizeChanged
        For Each ctrl In flcDashboard.Children
            If TypeOf (ctrl) Is DevExpress.Xpf.LayoutControl.GroupBox Then
                ctrl.Width = ((flcDashboard.ActualWidth / 2) - 25)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The layout is saved each time the dashboard layout control unloads.
    ''' </summary>
    Private Sub flcDashboard_Unloaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles flcDashboard.Unloaded
        SaveLayout()
    End Sub

    ''' <summary>
    ''' Saves the settings of five widgets in a fixed order. An exception in any of them skips the
    ''' saves after it and is caught without any message.
    ''' </summary>
    Private Sub btnRefreshAllWidgets_Click(sender As Object, e As RoutedEventArgs)
        Try
            SaveTopSalesItemByValueSettings()
            SaveTopSalesItemByQtySettings()
            SaveTopSalesItemByMarginSettings()
            SaveItemQuantitySettings()
            SaveItemSalesReportSettings()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' ShowDialog returns False on cancel, which ends the method. The length check ends it when the
    ''' file name is empty. Otherwise the rows of tableItemQuantityView are written to the chosen
    ''' path in XLS format.
    ''' </summary>
    Private Sub btnItemQuantityExport_Click(sender As Object, e As RoutedEventArgs)
        Dim Dlg As New SaveFileDialog

        Dlg.FileName = "Inventory Item Quantity"
        Dlg.Filter = "Excel (*.xls)|*.xls;"

        Dim strFileName As String

        If Not Dlg.ShowDialog Then Exit Sub

        strFileName = Dlg.FileName
        If Len(strFileName) = 0 Then Exit Sub

        tableItemQuantityView.ExportToXls(strFileName)

    End Sub

    ''' <summary>
    ''' Same flow as the quantity export, but it uses its own default file name and writes
    ''' tableItemSalesView.
    ''' </summary>
    Private Sub btnItemSalesExport_Click(sender As Object, e As RoutedEventArgs)
        Dim Dlg As New SaveFileDialog

        Dlg.FileName = "Inventory Item Sales"
        Dlg.Filter = "Excel (*.xls)|*.xls;"

        Dim strFileName As String

        If Not Dlg.ShowDialog Then Exit Sub

        strFileName = Dlg.FileName
        If Len(strFileName) = 0 Then Exit Sub

        tableItemSalesView.ExportToXls(strFileName)
    End Sub

    ''' <summary>
    ''' Rebuilds the items combo for the category now selected. Replacing ItemsSource drops the
    ''' previous list, so the part number list always matches the current category.
    ''' </summary>
    Private Sub cboItemSalesReportItemCategory_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Dim inventoryItemDataSource = From row In GetInventoryItems(Convert.ToString(cboItemSalesReportItemCategory.SelectedValue)).AsEnumerable()
                                      Select New With {.strPartNumber = row.Field(Of String)("strPartNumber"),
                                                       .strDesc = row.Field(Of String)("strDesc")
                                         }

        cboItemSalesReportInvItems.ItemsSource = inventoryItemDataSource

        ' StrComp with vbTextCompare compares case-insensitively. The first item is selected only
        ' when the category is "<< All >>"; for any other category SelectedIndex is not set here.
        If StrComp(Convert.ToString(cboItemSalesReportItemCategory.SelectedValue), "<< All >>", vbTextCompare) = 0 Then
            cboItemSalesReportInvItems.SelectedIndex = 0
        End If
    End Sub

#End Region

End Class
End Namespace
