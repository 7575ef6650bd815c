' Builds three inventory dashboard panels: a sales-and-purchase list, an item-quantity grid with
' column totals, and an item sales report whose data is loaded in the background. The Save
' routines disable the panel's group box and remove the second child of its stack panel. They then
' copy the current filter values into an ArrayList and hand that list to a BackgroundWorker, so
' the worker never reads controls itself. The data methods turn the "<< All >>" choice into
' boolean flags for the shared dal object and lock on it, so that concurrent workers reach it one
' at a time.
#Region "Imports"
Imports Palladium.DAL
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Inventory
    Inherits UserControl

#Region "Inventory Overview"
    ''' <summary>
    ''' Returns a ListView with eight columns, bound by column name to a DataTable. Real data is
    ''' fetched only while the save-settings button is enabled. Otherwise an empty table with the
    ''' same column names is used, so the view still gets a source with zero rows.
    ''' </summary>
    Private Function GenerateFilteredItemSalesAndPurchaseListView() As ListView
        Dim dt As New DataTable
        ' The condition reads "IsEnabled is True", so the disabled case is the one that skips the
        ' data call.
        If btnItemSalesAndPurchaseSaveSettings.IsEnabled <> False Then
            dt = GetItemSalesAndPurchaseData()
        Else
            ' Each column name here must match a binding path used below; rows are reached through
            ' DataRowView, so the bindings look up these names.
            Dim col1 As New DataColumn
            col1.DataType = System.Type.GetType("System.String")
            col1.ColumnName = "ItemNumber"
            dt.Columns.Add(col1)
            Dim col2 As New DataColumn
            col2.DataType = System.Type.GetType("System.String")
            col2.ColumnName = "ItemDescription"
            dt.Columns.Add(col2)
            Dim col3 As New DataColumn
            ' The six numeric columns are typed Decimal so the "#,##0.00" StringFormat applied
            ' later formats them as numbers rather than as text.
            col3.DataType = System.Type.GetType("System.Decimal")
            col3.ColumnName = "Purchase_BuyQty"
            dt.Columns.Add(col3)
            Dim col4 As New DataColumn
            col4.DataType = System.Type.GetType("System.Decimal")
            col4.ColumnName = "Purchase_AvgUnitCost"
            dt.Columns.Add(col4)
            Dim col5 As New DataColumn
            col5.DataType = System.Type.GetType("System.Decimal")
            col5.ColumnName = "TotalPurchases"
            dt.Columns.Add(col5)
            Dim col6 As New DataColumn
            col6.DataType = System.Type.GetType("System.Decimal")
            col6.ColumnName = "Sale_Qty"
            dt.Columns.Add(col6)
            Dim col7 As New DataColumn
            col7.DataType = System.Type.GetType("System.Decimal")
            col7.ColumnName = "Sale_AvgPrice"
            dt.Columns.Add(col7)
            Dim col9 As New DataColumn
            col9.DataType = System.Type.GetType("System.Decimal")
            col9.ColumnName = "TotalSales"
            dt.Columns.Add(col9)
        End If


        'style for list view item
        Dim myItemStyle As New Style()
        ' Stretching each row's content lets the right-aligned TextBlocks in the numeric cells
        ' span the whole cell, so their figures line up at the column's right edge.
        myItemStyle.TargetType = GetType(ListViewItem)
        myItemStyle.Setters.Add(New Setter(Control.HorizontalContentAlignmentProperty,
                                         HorizontalAlignment.Stretch))

        'listview
        Dim myList As New ListView()
        ' The fixed 190 height keeps the list the same size as the quantity grid built below,
        ' which also uses a top margin of 5.
        myList.Margin = New Thickness(0, 5, 0, 0)
        myList.Height = 190
        myList.ItemContainerStyle = myItemStyle

        'gridview
        Dim myGridView As New GridView()
        myList.View = myGridView


        'columns
        Dim myGridViewColumnItemNumber As New GridViewColumn()
        myGridView.Columns.Add(myGridViewColumnItemNumber)
        With myGridViewColumnItemNumber
            .Width = 100
            .Header = "Item"
            .DisplayMemberBinding = New Binding("ItemNumber")
        End With
        Dim myGridViewColumnItemDescription As New GridViewColumn()
        myGridView.Columns.Add(myGridViewColumnItemDescription)
        With myGridViewColumnItemDescription
            .Width = 150
            .Header = "Description"
            .DisplayMemberBinding = New Binding("ItemDescription")
        End With

        'Purchase_BuyQty
        Dim factory1 As New FrameworkElementFactory(GetType(TextBlock))
        Dim view1 As New Binding()
        view1.StringFormat = "#,##0.00"
        factory1.SetBinding(TextBlock.TextProperty, view1)
        factory1.SetValue(TextBlock.TextAlignmentProperty, TextAlignment.Right)
        factory1.SetValue(TextBlock.HorizontalAlignmentProperty, HorizontalAlignment.Right)
        ' The path is set after SetBinding, but it is set on the same Binding object the factory
        ' already holds, so the cell still binds to Purchase_BuyQty.
        view1.Path = New PropertyPath("Purchase_BuyQty")
        'add to column
        Dim template1 As New DataTemplate()
        template1.VisualTree = factory1
        Dim Purchase_BuyQty As New GridViewColumn()
        myGridView.Columns.Add(Purchase_BuyQty)
        Purchase_BuyQty.CellTemplate = template1
        With Purchase_BuyQty
            .Width = 100
            .Header = "Purchase Qty"
        End With

        'Purchase_AvgUnitCost
        Dim factory2 As New FrameworkElementFactory(GetType(TextBlock))
        Dim view2 As New Binding()
        view2.StringFormat = "#,##0.00"
        factory2.SetBinding(TextBlock.TextProperty, view2)
        factory2.SetValue(TextBlock.TextAlignmentProperty, TextAlignment.Right)
        factory2.SetValue(TextBlock.HorizontalAlignmentProperty, HorizontalAlignment.Right)
        view2.Path = New PropertyPath("Purchase_AvgUnitCost")
        'add to column
        Dim template2 As New DataTemplate()
        template2.VisualTree = factory2
        Dim Purchase_AvgUnitCost As New GridViewColumn()
        myGridView.Columns.Add(Purchase_AvgUnitCost)
        Purchase_AvgUnitCost.CellTemplate = template2
        With Purchase_AvgUnitCost
            .Width = 100
            .Header = "Purchase Avg Value"
        End With

        'TotalPurchases
        Dim factory3 As New FrameworkElementFactory(GetType(TextBlock))
        Dim view3 As New Binding()
        view3.StringFormat = "#,##0.00"
        factory3.SetBinding(TextBlock.TextProperty, view3)
        factory3.SetValue(TextBlock.TextAlignmentProperty, TextAlignment.Right)
        factory3.SetValue(TextBlock.HorizontalAlignmentProperty, HorizontalAlignment.Right)
        view3.Path = New PropertyPath("TotalPurchases")
        'add to column
        Dim template3 As New DataTemplate()
        template3.VisualTree = factory3
        Dim TotalPurchases As New GridViewColumn()
        myGridView.Columns.Add(TotalPurchases)
        TotalPurchases.CellTemplate = template3
        With TotalPurchases
            .Width = 130
            .Header = "Total Purchases"
        End With

        'Sale_Qty
        Dim factory4 As New FrameworkElementFactory(GetType(TextBlock))
        Dim view4 As New Binding()
        view4.StringFormat = "#,##0.00"
        factory4.SetBinding(TextBlock.TextProperty, view4)
        factory4.SetValue(TextBlock.TextAlignmentProperty, TextAlignment.Right)
        factory4.SetValue(TextBlock.HorizontalAlignmentProperty, HorizontalAlignment.Right)
        view4.Path = New PropertyPath("Sale_Qty")
        'add to column
        Dim template4 As New DataTemplate()
        template4.VisualTree = factory4
        Dim Sale_Qty As New GridViewColumn()
        myGridView.Columns.Add(Sale_Qty)
        Sale_Qty.CellTemplate = template4
        With Sale_Qty
            .Width = 100
            .Header = "Sale Qty"
        End With

        'Sale_AvgPrice
        Dim factory5 As New FrameworkElementFactory(GetType(TextBlock))
        Dim view5 As New Binding()
        view5.StringFormat = "#,##0.00"
        factory5.SetBinding(TextBlock.TextProperty, view5)
        factory5.SetValue(TextBlock.TextAlignmentProperty, TextAlignment.Right)
        factory5.SetValue(TextBlock.HorizontalAlignmentProperty, HorizontalAlignment.Right)
        view5.Path = New PropertyPath("Sale_AvgPrice")
        'add to column
        Dim template5 As New DataTemplate()
        template5.VisualTree = factory5
        Dim Sale_AvgPrice As New GridViewColumn()
        myGridView.Columns.Add(Sale_AvgPrice)
        Sale_AvgPrice.CellTemplate = template5
        With Sale_AvgPrice
            .Width = 100
            .Header = "Sale Avg Value"
        End With


        'TotalSales
        Dim factory9 As New FrameworkElementFactory(GetType(TextBlock))
        Dim view9 As New Binding()
        view9.StringFormat = "#,##0.00"
        factory9.SetBinding(TextBlock.TextProperty, view9)
        factory9.SetValue(TextBlock.TextAlignmentProperty, TextAlignment.Right)
        factory9.SetValue(TextBlock.HorizontalAlignmentProperty, HorizontalAlignment.Right)
        view9.Path = New PropertyPath("TotalSales")
        'add to column
        Dim template9 As New DataTemplate()
        template9.VisualTree = factory9
        Dim TotalSales As New GridViewColumn()
        myGridView.Columns.Add(TotalSales)
        TotalSales.CellTemplate = template9
        With TotalSales
            .Width = 130
            .Header = "Total Sales"
        End With

        ' DefaultView lets the grid bind each row as a DataRowView, so the string paths in the
        ' bindings above resolve to table columns.
        myList.ItemsSource = dt.DefaultView
        Return myList
    End Function
#End Region

#Region "Item Quantity"

    ''' <summary>
    ''' Maps the "&lt;&lt; All &gt;&gt;" choice to a flag and still passes the raw text on. For
    ''' "&lt;&lt; All &gt;&gt;" the flag is True; for any other text it is False and the text is the
    ''' warehouse to filter by. A Nothing argument would throw on the Equals call.
    ''' </summary>
    Private Function GetItemQuantityData(warehouseFilter As String) As DataTable
        Dim dt As New DataTable
        Dim isAllWarehouseFilter As Boolean = False
        If warehouseFilter.Equals("<< All >>") Then
            isAllWarehouseFilter = True
        Else
            isAllWarehouseFilter = False
        End If
        ' Locking on dal serialises calls from the background workers that share it, so one query
        ' cannot overlap another.
        SyncLock dal
            dt = dal.GetItemQuantityData(isAllWarehouseFilter, warehouseFilter)
        End SyncLock
        Return dt
    End Function

    ''' <summary>
    ''' Must run on the UI thread, because it reads the combo box text before starting the worker.
    ''' The stack panel must hold at least two children, or RemoveAt(1) throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub SaveItemQuantitySettings()
        ' The group box stays disabled until the completion handler runs, which blocks a second
        ' save while the first is still in progress.
        gbItemQuantity.IsEnabled = False
        spItemQuantity.Children.RemoveAt(1)
        Dim bg As New BackgroundWorker
        AddHandler bg.DoWork, AddressOf bgItemQty_DoWork
        AddHandler bg.RunWorkerCompleted, AddressOf bgItemQty_RunWorkerCompleted
        ' The worker gets its argument as one ArrayList. Here it holds a single entry, the
        ' warehouse text at index 0, and the DoWork handler must read it at that position.
        Dim arrListItemQuantity As New ArrayList
        arrListItemQuantity.Add(cboItemQuantityWarehouseFilter.Text)
        bg.RunWorkerAsync(arrListItemQuantity)
        ' The header changes as soon as the worker starts, before the data has arrived.
        gbItemQuantity.Header = $"Item Quantity By Warehouse: {cboItemQuantityWarehouseFilter.Text}"
    End Sub

    ''' <summary>
    ''' Builds a read-only DevExpress grid over dtItemQuantity, which must already hold the query
    ''' result, since the grid binds to that field rather than to a parameter. It reuses the shared
    ''' tableItemQuantityView field as its view, so settings changed here carry over to the next
    ''' call.
    ''' </summary>
    Private Function GenerateFilteredItemQuantityGridControl() As DevExpress.Xpf.Grid.GridControl
        Dim myGrid As New DevExpress.Xpf.Grid.GridControl
        myGrid.Margin = New Thickness(0, 5, 0, 0)
        myGrid.Height = 190
        tableItemQuantityView.ShowTotalSummary = True
        ' AutoWidth is assigned twice in this sequence; the later True is the one that takes
        ' effect.
        tableItemQuantityView.AutoWidth = False
        tableItemQuantityView.ShowGroupPanel = False
        tableItemQuantityView.NavigationStyle = DevExpress.Xpf.Grid.GridViewNavigationStyle.Row
        tableItemQuantityView.ShowIndicator = False
        tableItemQuantityView.AutoWidth = True
        myGrid.View = tableItemQuantityView

        ' Every column sets AllowEditing to False, so the grid only displays values.
        Dim item1 As New DevExpress.Xpf.Grid.GridColumn()
        myGrid.Columns.Add(item1)
        item1.FieldName = "ItemNo"
        item1.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        item1.Header = "Item Code"

        Dim item2 As New DevExpress.Xpf.Grid.GridColumn()
        myGrid.Columns.Add(item2)
        item2.FieldName = "ItemDesc"
        item2.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        item2.Header = "Item Description"

        Dim item3 As New DevExpress.Xpf.Grid.GridColumn()
        myGrid.Columns.Add(item3)
        item3.FieldName = "ToOrder"
        item3.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        item3.Header = "To Order"
        item3.HorizontalHeaderContentAlignment = HorizontalAlignment.Right
        ' Each quantity column uses a numeric N2 mask as its display format, so a value of 1234.5
        ' appears with group separators and two decimals, for example "1,234.50" under an English
        ' culture.
        Dim te3 As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        te3.MaskUseAsDisplayFormat = True
        te3.Mask = "N2"
        te3.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        item3.EditSettings = te3

        Dim item4 As New DevExpress.Xpf.Grid.GridColumn()
        myGrid.Columns.Add(item4)
        item4.FieldName = "ReOrder"
        item4.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        item4.Header = "Reorder Qty"
        item4.HorizontalHeaderContentAlignment = HorizontalAlignment.Right
        Dim te4 As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        te4.MaskUseAsDisplayFormat = True
        te4.Mask = "N2"
        te4.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        item4.EditSettings = te4

        Dim item5 As New DevExpress.Xpf.Grid.GridColumn()
        myGrid.Columns.Add(item5)
        item5.FieldName = "OnHand"
        item5.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        item5.Header = "On Hand"
        item5.HorizontalHeaderContentAlignment = HorizontalAlignment.Right
        Dim te5 As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        te5.MaskUseAsDisplayFormat = True
        te5.Mask = "N2"
        te5.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        item5.EditSettings = te5

        Dim item6 As New DevExpress.Xpf.Grid.GridColumn()
        myGrid.Columns.Add(item6)
        item6.FieldName = "SalesOrder"
        item6.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        item6.Header = "Sales Order"
        item6.HorizontalHeaderContentAlignment = HorizontalAlignment.Right
        Dim te6 As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        te6.MaskUseAsDisplayFormat = True
        te6.Mask = "N2"
        te6.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        item6.EditSettings = te6

        Dim item7 As New DevExpress.Xpf.Grid.GridColumn()
        myGrid.Columns.Add(item7)
        item7.FieldName = "PurchaseOrder"
        item7.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        item7.Header = "Purchase Order"
        item7.HorizontalHeaderContentAlignment = HorizontalAlignment.Right
        Dim te7 As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        te7.MaskUseAsDisplayFormat = True
        te7.Mask = "N2"
        te7.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        item7.EditSettings = te7

        ' Binding the field's DefaultView means a later change of dtItemQuantity's rows shows in
        ' this grid, but replacing the field with a new table does not.
        myGrid.ItemsSource = dtItemQuantity.DefaultView
        'totals
        myGrid.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem With {.FieldName = "ToOrder",
                                                                                            .SummaryType = DevExpress.Data.SummaryItemType.Sum,
                                                                                            .DisplayFormat = "n2"})
        myGrid.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem With {.FieldName = "ReOrder",
                                                                                            .SummaryType = DevExpress.Data.SummaryItemType.Sum,
                                                                                            .DisplayFormat = "n2"})
        myGrid.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem With {.FieldName = "OnHand",
                                                                                            .SummaryType = DevExpress.Data.SummaryItemType.Sum,
                                                                                            .DisplayFormat = "n2"})
        myGrid.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem With {.FieldName = "SalesOrder",
                                                                                            .SummaryType = DevExpress.Data.SummaryItemType.Sum,
                                                                                            .DisplayFormat = "n2"})
        myGrid.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem With {.FieldName = "PurchaseOrder",
                                                                                            .SummaryType = DevExpress.Data.SummaryItemType.Sum,
                                                                                            .DisplayFormat = "n2"})

        Return myGrid
    End Function
#End Region

#Region "Item Sales Report"
    ''' <summary>
    ''' The four branches reduce to two independent tests: each flag is True exactly when its own
    ''' text is "&lt;&lt; All &gt;&gt;". For example, category "&lt;&lt; All &gt;&gt;" with item
    ''' "A100" gives category True and item False. Neither text argument may be Nothing.
    ''' </summary>
    Private Function GetItemSalesReportData(itemCategory As String,
                                           itemCategoryValue As String,
                                           invItem As String,
                                           invItemValue As String,
                                           warehouseFilter As String,
                                           fromDate As Date,
                                           toDate As Date) As DataTable
        Dim dt As New DataTable
        Dim isAllItemCategoryFilter As Boolean = False
        Dim isAllinvItemFilter As Boolean = False
        If itemCategory.Equals("<< All >>") AndAlso invItem.Equals("<< All >>") Then
            isAllItemCategoryFilter = True
            isAllinvItemFilter = True
        ElseIf itemCategory.Equals("<< All >>") AndAlso invItem.Equals("<< All >>") = False Then
            isAllItemCategoryFilter = True
            isAllinvItemFilter = False
        ElseIf itemCategory.Equals("<< All >>") = False AndAlso invItem.Equals("<< All >>") Then
            isAllItemCategoryFilter = False
            isAllinvItemFilter = True
        ElseIf itemCategory.Equals("<< All >>") = False AndAlso invItem.Equals("<< All >>") = False Then
            isAllItemCategoryFilter = False
            isAllinvItemFilter = False
        End If
        ' Only the warehouse flag is derived here; the warehouse text itself is always passed on,
        ' and it is ignored only where the dal honours the flag.
        Dim isAllwarehouseFilter As Boolean = False
        If warehouseFilter.Equals("<< All >>") = False Then
            isAllwarehouseFilter = False
        Else
            isAllwarehouseFilter = True
        End If
        SyncLock dal
            ' Arguments go in the dal method's order, so the item value comes before the category
            ' value, unlike in this method's own parameter list. Swapping them would filter on the
            ' wrong field.
            dt = dal.GetItemSalesReportData(isAllItemCategoryFilter,
                                            isAllinvItemFilter,
                                            isAllwarehouseFilter,
                                            invItemValue,
                                            itemCategoryValue,
                                            warehouseFilter,
                                            fromDate,
                                            toDate)
        End SyncLock
        Return dt
    End Function

    ''' <summary>
    ''' Collects the report filters on the UI thread and starts a worker that receives them as one
    ''' ArrayList. As with the quantity panel, the stack panel must hold at least two children, and
    ''' the group box stays disabled until the completion handler runs.
    ''' </summary>
    Private Sub SaveItemSalesReportSettings()
        gbItemSalesReport.IsEnabled = False
        spItemSalesReport.Children.RemoveAt(1)
        Dim bg As New BackgroundWorker
        AddHandler bg.DoWork, AddressOf bgSalesReport_DoWork
        AddHandler bg.RunWorkerCompleted, AddressOf bgSalesReport_RunWorkerCompleted
        ' The worker reads these seven entries by position: 0 category text, 1 category value, 2
        ' item text, 3 item value, 4 warehouse text, 5 from date, 6 to date. Adding or reordering
        ' an entry requires the same change in the DoWork handler.
        Dim arrListSalesReport As New ArrayList
        arrListSalesReport.Add(cboItemSalesReportItemCategory.Text)
        ' SelectedValue and EditValue are typed Object and can be Nothing when nothing is chosen,
        ' so the worker must cope with empty entries at indexes 1, 3, 5 and 6.
        arrListSalesReport.Add(cboItemSalesReportItemCategory.SelectedValue)
        arrListSalesReport.Add(cboItemSalesReportInvItems.Text)
        arrListSalesReport.Add(cboItemSalesReportInvItems.SelectedValue)
        arrListSalesReport.Add(cboItemSalesReportWarehouseFilter.Text)
        arrListSalesReport.Add(dpItemSalesReportFrom.EditValue)
        arrListSalesReport.Add(dpItemSalesReportTo.EditValue)
        ' Unlike the quantity panel, this routine leaves the group box header unchanged.
        bg.RunWorkerAsync(arrListSalesReport)
    End Sub
#End Region

End Class
End Namespace
