' Builds a read-only item sales grid over dtItemSalesReport, with two-decimal masks, a currency
' symbol on the money columns and summed totals in the footer. It also supplies the lookup tables
' for the item, warehouse and category filters, each with a "<< All >>" row placed first so that
' row is the default choice. The remaining helpers re-select widget list entries from saved tags
' and enable the save button only while items are selected.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.LayoutControl
Imports Palladium.Common
Imports Palladium.DAL
Imports Palladium.DataAccess

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Inventory

    Inherits UserControl
    Private Function GenerateFilteredItemSalesReportGridControl() As GridControl

        ' The grid is created fresh on each call, but tableItemSalesView is a field, so its
        ' settings below are applied to the same view object every time.
        Dim gcItemSalesReport As New GridControl With {.Margin = New Thickness(0, 5, 0, 0), .Height = 190}
        tableItemSalesView.ShowTotalSummary = True
        tableItemSalesView.AutoWidth = False
        tableItemSalesView.ShowGroupPanel = False
        tableItemSalesView.NavigationStyle = GridViewNavigationStyle.Row
        tableItemSalesView.ShowIndicator = False
        tableItemSalesView.AutoWidth = True
        gcItemSalesReport.View = tableItemSalesView

        Dim gcColItemNumber As New GridColumn
        gcItemSalesReport.Columns.Add(gcColItemNumber)
        gcColItemNumber.FieldName = "ItemNumber"
        gcColItemNumber.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcColItemNumber.Header = "Item Code"

        Dim gcColItemDesc As New GridColumn
        gcItemSalesReport.Columns.Add(gcColItemDesc)
        gcColItemDesc.FieldName = "ItemDescription"
        gcColItemDesc.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcColItemDesc.Header = "Item Description"

        Dim gcQty As New GridColumn
        gcItemSalesReport.Columns.Add(gcQty)
        gcQty.FieldName = "Sale_Qty"
        gcQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcQty.Header = "Sale Qty"
        gcQty.HorizontalHeaderContentAlignment = HorizontalAlignment.Right

        ' Sale_Qty gets its own mask, while the three money columns below have their display text
        ' replaced by the CustomColumnDisplayText handler.
        Dim editSettingsTextEdit As New DevExpress.Xpf.Editors.Settings.TextEditSettings()
        editSettingsTextEdit.MaskUseAsDisplayFormat = True
        editSettingsTextEdit.Mask = "N2"
        editSettingsTextEdit.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        gcQty.EditSettings = editSettingsTextEdit

        Dim gcValue As New GridColumn
        gcItemSalesReport.Columns.Add(gcValue)
        gcValue.FieldName = "Value"
        gcValue.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcValue.Header = "Sale Value"
        gcValue.HorizontalHeaderContentAlignment = HorizontalAlignment.Right

        Dim editSettingsValue As New DevExpress.Xpf.Editors.Settings.TextEditSettings()
        editSettingsValue.MaskUseAsDisplayFormat = True
        editSettingsValue.Mask = "N2"
        editSettingsValue.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        gcValue.EditSettings = editSettingsValue

        Dim gcRevenue As New GridColumn
        gcItemSalesReport.Columns.Add(gcRevenue)
        gcRevenue.FieldName = "Revenue"
        gcRevenue.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcRevenue.Header = "Revenue"
        gcRevenue.HorizontalHeaderContentAlignment = HorizontalAlignment.Right

        Dim editSettingsRevenue As New DevExpress.Xpf.Editors.Settings.TextEditSettings()
        editSettingsRevenue.MaskUseAsDisplayFormat = True
        editSettingsRevenue.Mask = "N2"
        editSettingsRevenue.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        gcRevenue.EditSettings = editSettingsRevenue

        Dim gcPROFIT As New GridColumn
        gcItemSalesReport.Columns.Add(gcPROFIT)
        gcPROFIT.FieldName = "PROFIT"
        gcPROFIT.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcPROFIT.Header = "Profit"
        gcPROFIT.HorizontalHeaderContentAlignment = HorizontalAlignment.Right

        Dim editSettingsProfit As New DevExpress.Xpf.Editors.Settings.TextEditSettings()
        editSettingsProfit.MaskUseAsDisplayFormat = True
        editSettingsProfit.Mask = "N2"
        editSettingsProfit.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        gcPROFIT.EditSettings = editSettingsProfit

        ' For Value, Revenue and PROFIT the handler overrides the N2 mask text. With a home
        ' currency symbol of "$", a cell holding 1234.5 displays as "$ 1,234.50".
        AddHandler gcItemSalesReport.CustomColumnDisplayText, AddressOf gcItemSalesReport_CustomColumnDisplayText
        ' Binding to DefaultView means rows later added to or removed from dtItemSalesReport show
        ' up in the grid without rebinding.
        gcItemSalesReport.ItemsSource = dtItemSalesReport.DefaultView

        ' Sale_Qty totals use plain "n2", so 12.5 + 3 shows as "15.50". The three money totals use
        ' the currency prefix and grouped format, matching their cell text.
        gcItemSalesReport.TotalSummary.Add(New GridSummaryItem With {.FieldName = "Sale_Qty", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = "n2"})
        gcItemSalesReport.TotalSummary.Add(New GridSummaryItem With {.FieldName = "Value", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        gcItemSalesReport.TotalSummary.Add(New GridSummaryItem With {.FieldName = "Revenue", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        gcItemSalesReport.TotalSummary.Add(New GridSummaryItem With {.FieldName = "PROFIT", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

        Return (gcItemSalesReport)

    End Function

    Private Sub gcItemSalesReport_CustomColumnDisplayText(sender As Object, e As DevExpress.Xpf.Grid.CustomColumnDisplayTextEventArgs)
        ' Equals here is case-sensitive, so the field names must match the column FieldName values
        ' exactly, for example "PROFIT" in upper case.
        If e.Column.FieldName.Equals("PROFIT") = True Or e.Column.FieldName.Equals("Revenue") = True Or e.Column.FieldName.Equals("Value") = True Then
            e.DisplayText = (PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", e.Value))
        End If
    End Sub

    ''' <summary>
    ''' Turns the BP tools mode and the inventory sort setting into two flags and passes them, with
    ''' the current user's name, to the data layer query.
    ''' </summary>
    Private Function GetItemsData() As DataTable
        Dim dtItems As New DataTable
        Dim blnBpToolInventory As Boolean = False
        If MainForm.blnBPToolsMode = False Then
            blnBpToolInventory = False
        Else
            blnBpToolInventory = True
        End If
        Dim SortDescription As Boolean = False
        If PL_InvSortDescription = False Then
            SortDescription = False
        Else
            SortDescription = True
        End If
        dtItems = dal.GetItemsData(blnBpToolInventory, SortDescription, PL_oCurrentUser.UserName)
        Return (dtItems)
    End Function

    Private Function GetWarehouseData() As DataTable
        Dim dt As New DataTable
        dt = dal.GetWarehouseData()
        ' The sentinel row fills only the first two columns, so the returned table needs at least
        ' two columns that accept strings, or the assignment throws.
        Dim drwarehouse As DataRow = dt.NewRow
        drwarehouse(0) = "<< All >>"
        drwarehouse(1) = "<< All >>"
        dt.Rows.InsertAt(drwarehouse, 0)
        Return (dt)
    End Function

    Private Function GetItemCategoryData() As DataTable
        Dim dt As New DataTable
        dt = dal.GetItemCategoryData()
        Dim drItemCategory As DataRow = dt.NewRow
        drItemCategory(0) = "<< All >>"
        drItemCategory(1) = "<< All >>"
        dt.Rows.InsertAt(drItemCategory, 0)
        Return (dt)
    End Function

    ''' <summary>
    ''' A null itemCategory throws on Equals. The "&lt;&lt; All &gt;&gt;" sentinel sets the flag to
    ''' True and is still passed through as the category value.
    ''' </summary>
    Private Function GetInventoryItems(itemCategory As String) As DataTable
        Dim itemdt As New DataTable
        Dim getItemCategory As Boolean = False
        If itemCategory.Equals("<< All >>") = True Then
            getItemCategory = True
        Else
            getItemCategory = False
        End If

        itemdt = dal.GetInventoryItems(getItemCategory, itemCategory)
        ' As with the warehouse and category lists, "<< All >>" is inserted at index 0 so it is
        ' the first entry the filter shows.
        Dim drItem As DataRow = itemdt.NewRow
        drItem(0) = "<< All >>"
        drItem(1) = "<< All >>"
        itemdt.Rows.InsertAt(drItem, 0)

        Return itemdt
    End Function
    ''' <summary>
    ''' Adds each list box entry whose Tag text appears in lstWidgetsTagsCollection to the
    ''' selection. Entries already selected stay selected, and an entry with a null Tag throws.
    ''' </summary>
    Private Sub SetSelectedItemsInWidgetListBox()
        For Each lbei As ListBoxEditItem In lstBoxAddWidgets.Items
            Dim lbei_Tag As String = lbei.Tag.ToString()
            If (lstWidgetsTagsCollection.Contains(lbei_Tag)) Then
                lstBoxAddWidgets.SelectedItems.Add(lbei)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The save button is enabled only while at least one entry in lvItems is selected. Zero
    ''' selections disable it.
    ''' </summary>
    Private Sub Validation()
        If lvItems.SelectedItems.Count = 0 Then
            btnItemSalesAndPurchaseSaveSettings.IsEnabled = False
        Else
            btnItemSalesAndPurchaseSaveSettings.IsEnabled = True
        End If
    End Sub

End Class
End Namespace
