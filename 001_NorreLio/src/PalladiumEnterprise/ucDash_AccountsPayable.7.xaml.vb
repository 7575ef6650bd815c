' Feeds the purchase-comparison panel of the accounts-payable dashboard.
' SavePurchaseComparisonSettings reads the vendor category, vendor and three dates from the UI,
' clears the panel's earlier output and passes those values to a BackgroundWorker.
' GetPurchaseComparisonData turns the "<< All >>" selections into two flags and queries the shared
' dal object under a lock. GenerateFilteredPurchasesGridControl wraps the dtPurchases table in a
' new read-only grid that reuses the tableAPPurchasesView field.
' gcPurchases_CustomColumnDisplayText adds the home currency symbol to that grid's money cells.
Imports System.ComponentModel
Imports DevExpress.Charts.Model
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpf.Bars
Imports System.Data
Imports DevExpress.Xpf.Grid
Imports System.Windows.Controls.Primitives
Imports NorreLio.PalladiumEnterprise.Entities
Imports Palladium.DAL
Imports DevExpress.Docs.Model
Imports DevExpress.Xpf.Grid.LookUp
Imports System.Drawing
Imports System.Drawing.Printing

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AccountsPayable
    Inherits System.Windows.Controls.UserControl
    Implements INotifyPropertyChanged

#Region "Plain Language Variables"

#End Region

#Region "GroupBoxes"

#Region "Purchase Comparison"

    ''' <summary>
    ''' Creates a new GridControl on every call, but its view is the single tableAPPurchasesView
    ''' field. The grid shows whatever dtPurchases holds at call time, so that table must be filled
    ''' before this runs. The local name says sales returns, but every column here is a purchase
    ''' field.
    ''' </summary>
    Private Function GenerateFilteredPurchasesGridControl() As GridControl

        Dim gcSalesReturn As New GridControl
        gcSalesReturn.Margin = New System.Windows.Thickness(0, 5, 0, 0)
        gcSalesReturn.Height = 190

        ' Changes to the shared view apply to any grid that uses it. AutoWidth is set twice, and
        ' the later True is the one that takes effect.
        tableAPPurchasesView.ShowTotalSummary = True
        tableAPPurchasesView.AutoWidth = False

        tableAPPurchasesView.ShowGroupPanel = False
        ' Row navigation selects whole rows rather than single cells, which suits a grid where no
        ' column can be edited.
        tableAPPurchasesView.NavigationStyle = GridViewNavigationStyle.Row
        tableAPPurchasesView.ShowIndicator = False
        tableAPPurchasesView.AutoWidth = True
        ' The view is assigned before the columns are added, so each column is added to a grid
        ' that already has its table view.
        gcSalesReturn.View = tableAPPurchasesView

        ' Each column is added to the grid first and configured afterwards. FieldName must match a
        ' column name in dtPurchases exactly, including the "#" in "Document#", or that column
        ' stays blank.
        Dim VendorNumber As New GridColumn
        gcSalesReturn.Columns.Add(VendorNumber)
        VendorNumber.FieldName = "VendorNumber"
        VendorNumber.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        VendorNumber.Header = "Vendor Number"

        Dim Vendor As New GridColumn
        gcSalesReturn.Columns.Add(Vendor)
        Vendor.FieldName = "VendorName"
        Vendor.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        Vendor.Header = "Vendor Name"

        Dim VendorCat As New GridColumn
        gcSalesReturn.Columns.Add(VendorCat)
        VendorCat.FieldName = "VendorCategory"
        VendorCat.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        VendorCat.Header = "Vendor Category"

        Dim DocumentNo As New GridColumn
        gcSalesReturn.Columns.Add(DocumentNo)
        DocumentNo.FieldName = "Document#"
        DocumentNo.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        DocumentNo.Header = "Doc No"

        Dim TransDate As New GridColumn
        gcSalesReturn.Columns.Add(TransDate)
        TransDate.FieldName = "TransactionDate"
        TransDate.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        TransDate.Header = "Transaction Date"

        Dim OrderRequiredDate As New GridColumn
        gcSalesReturn.Columns.Add(OrderRequiredDate)
        OrderRequiredDate.FieldName = "OrderRequiredDate"
        OrderRequiredDate.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        OrderRequiredDate.Header = "Required Date"

        Dim ItemCode As New GridColumn
        gcSalesReturn.Columns.Add(ItemCode)
        ItemCode.FieldName = "ItemCode"
        ItemCode.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        ' The header says "Item Name", but the bound field is ItemCode.
        ItemCode.Header = "Item Name"

        Dim ItemDescription As New GridColumn
        gcSalesReturn.Columns.Add(ItemDescription)
        ItemDescription.FieldName = "ItemDescription_Line"
        ItemDescription.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        ItemDescription.Header = "Item Desc"

        Dim ItemUnit As New GridColumn
        gcSalesReturn.Columns.Add(ItemUnit)
        ItemUnit.FieldName = "ItemUnit"
        ItemUnit.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        ItemUnit.Header = "Buy Unit"

        ' The numeric columns from here on use a TextEditSettings mask of "N2" as their display
        ' format, so they show two decimals with group separators. Buy Qty keeps only this mask.
        ' The six money columns are also overridden by gcPurchases_CustomColumnDisplayText.
        Dim OriginalInvoiceQty As New GridColumn
        gcSalesReturn.Columns.Add(OriginalInvoiceQty)
        OriginalInvoiceQty.FieldName = "OriginalInvoiceQty"
        OriginalInvoiceQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        OriginalInvoiceQty.Header = "Buy Qty"
        OriginalInvoiceQty.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim Item_OriginalInvoiceQty_QtyFmt As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        Item_OriginalInvoiceQty_QtyFmt.MaskUseAsDisplayFormat = True
        Item_OriginalInvoiceQty_QtyFmt.Mask = "N2"
        Item_OriginalInvoiceQty_QtyFmt.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        OriginalInvoiceQty.EditSettings = Item_OriginalInvoiceQty_QtyFmt

        Dim DefaultItemCost As New GridColumn
        gcSalesReturn.Columns.Add(DefaultItemCost)
        DefaultItemCost.FieldName = "DefaultItemCost"
        DefaultItemCost.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        DefaultItemCost.Header = "Default Item Cost"
        DefaultItemCost.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim Item_DefaultItemCost_CostFmt As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        Item_DefaultItemCost_CostFmt.MaskUseAsDisplayFormat = True
        Item_DefaultItemCost_CostFmt.Mask = "N2"
        Item_DefaultItemCost_CostFmt.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        DefaultItemCost.EditSettings = Item_DefaultItemCost_CostFmt

        Dim StandardCost As New GridColumn
        gcSalesReturn.Columns.Add(StandardCost)
        StandardCost.FieldName = "StandardCost"
        StandardCost.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        StandardCost.Header = "Standard Cost"
        StandardCost.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim Item_StandardCost_CostFmt As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        Item_StandardCost_CostFmt.MaskUseAsDisplayFormat = True
        Item_StandardCost_CostFmt.Mask = "N2"
        Item_StandardCost_CostFmt.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        StandardCost.EditSettings = Item_StandardCost_CostFmt

        Dim Price As New GridColumn
        gcSalesReturn.Columns.Add(Price)
        Price.FieldName = "Price"
        Price.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        Price.Header = "Price"
        Price.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim Item_UnitPrice_CostFmt As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        Item_UnitPrice_CostFmt.MaskUseAsDisplayFormat = True
        Item_UnitPrice_CostFmt.Mask = "N2"
        Item_UnitPrice_CostFmt.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        Price.EditSettings = Item_UnitPrice_CostFmt

        Dim LineTotExcl As New GridColumn
        gcSalesReturn.Columns.Add(LineTotExcl)
        LineTotExcl.FieldName = "LineTotExcl"
        LineTotExcl.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        LineTotExcl.Header = "Line Tot Excl"
        LineTotExcl.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim Item_LineTotExcl_CostFmt As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        Item_LineTotExcl_CostFmt.MaskUseAsDisplayFormat = True
        Item_LineTotExcl_CostFmt.Mask = "N2"
        Item_LineTotExcl_CostFmt.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        LineTotExcl.EditSettings = Item_LineTotExcl_CostFmt

        Dim LineTotTax As New GridColumn
        gcSalesReturn.Columns.Add(LineTotTax)
        LineTotTax.FieldName = "LineTotTax"
        LineTotTax.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        LineTotTax.Header = "Line Tot Tax"
        LineTotTax.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim Item_LineTotTax_CostFmt As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        Item_LineTotTax_CostFmt.MaskUseAsDisplayFormat = True
        Item_LineTotTax_CostFmt.Mask = "N2"
        Item_LineTotTax_CostFmt.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        LineTotTax.EditSettings = Item_LineTotTax_CostFmt

        Dim LineTotIncl As New GridColumn
        gcSalesReturn.Columns.Add(LineTotIncl)
        LineTotIncl.FieldName = "LineTotIncl"
        LineTotIncl.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        LineTotIncl.Header = "Line Tot Incl"
        LineTotIncl.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim Item_LineTotIncl_CostFmt As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        Item_LineTotIncl_CostFmt.MaskUseAsDisplayFormat = True
        Item_LineTotIncl_CostFmt.Mask = "N2"
        Item_LineTotIncl_CostFmt.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        LineTotIncl.EditSettings = Item_LineTotIncl_CostFmt

        ' The handler is attached per grid instance. Calling this method again builds another grid
        ' with its own handler, and both grids still share the same view.
        AddHandler gcSalesReturn.CustomColumnDisplayText, AddressOf gcPurchases_CustomColumnDisplayText

        ' Binds to the DefaultView of dtPurchases rather than to a copy. Sorting or filtering on
        ' that DataView is shared with anything else bound to it.
        gcSalesReturn.ItemsSource = dtPurchases.DefaultView

        ' Quantity totals use plain "n2" formatting with no currency symbol. For example,
        ' quantities 2.5 and 3 show a total of "5.50".
        gcSalesReturn.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem() With {.FieldName = "OriginalInvoiceQty", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = "n2"})
        ' Money totals use the same "#,##0.00" pattern and PL_HomeCurrencySymbol prefix as the
        ' cell text, so footers match the cells. For prices 1200 and 34.5, the footer shows the
        ' symbol, a space, then "1,234.50".
        gcSalesReturn.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem() With {.FieldName = "Price", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        gcSalesReturn.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem() With {.FieldName = "LineTotExcl", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        gcSalesReturn.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem() With {.FieldName = "LineTotTax", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        gcSalesReturn.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem() With {.FieldName = "LineTotIncl", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        gcSalesReturn.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem() With {.FieldName = "DefaultItemCost", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        gcSalesReturn.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem() With {.FieldName = "StandardCost", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

        Return gcSalesReturn
    End Function

    ''' <summary>
    ''' Overrides the shown text only. Sorting, summaries and the underlying value still use the raw
    ''' number.
    ''' </summary>
    Private Sub gcPurchases_CustomColumnDisplayText(ByVal sender As Object, ByVal e As CustomColumnDisplayTextEventArgs)

        ' Lists exactly the six money columns that have currency totals. Buy Qty and the text
        ' columns fall through and keep their default or mask display. A new money column must be
        ' added both here and to TotalSummary to get matching formatting.
        If e.Column.FieldName.Equals("DefaultItemCost") Or e.Column.FieldName.Equals("StandardCost") Or e.Column.FieldName.Equals("Price") Or e.Column.FieldName.Equals("LineTotExcl") Or e.Column.FieldName.Equals("LineTotTax") Or e.Column.FieldName.Equals("LineTotIncl") Then
            ' Example: a Price value of 1234.5 is shown as the currency symbol, a space and
            ' "1,234.50".
            e.DisplayText = PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", e.Value)
        End If

    End Sub

    ''' <summary>
    ''' vendorCategory and vendor are the display texts of the combo boxes and are compared against
    ''' the "&lt;&lt; All &gt;&gt;" entry, so a null text would throw on .Equals.
    ''' vendorCategorySelectedValue and vendor are passed on unchanged, even when the matching flag
    ''' says "all".
    ''' </summary>
    Private Function GetPurchaseComparisonData(ByVal vendorCategory As String, ByVal vendorCategorySelectedValue As String, ByVal vendor As String, ByVal purchaseComparisonFromDate As Date, ByVal purchaseComparisonToDate As Date, ByVal vendorSinceFromDate As Date) As DataTable

        Dim tempDataTable As New DataTable

        Dim allVendorCategories As Boolean = False
        Dim allVendor As Boolean = False

        ' The four branches cover every combination of the two "<< All >>" checks, so both flags
        ' are always set explicitly. For example, category "<< All >>" with one specific vendor
        ' gives allVendorCategories = True and allVendor = False.
        If vendorCategory.Equals("<< All >>") AndAlso Not vendor.Equals("<< All >>") Then

            allVendorCategories = True
            allVendor = False

        ElseIf Not vendorCategory.Equals("<< All >>") AndAlso vendor.Equals("<< All >>") Then

            allVendorCategories = False
            allVendor = True

        ElseIf Not vendorCategory.Equals("<< All >>") AndAlso Not vendor.Equals("<< All >>") Then

            allVendorCategories = False
            allVendor = False

        ElseIf vendorCategory.Equals("<< All >>") AndAlso vendor.Equals("<< All >>") Then

            allVendorCategories = True
            allVendor = True

        End If

        ' dal is one shared object and this method runs on a BackgroundWorker thread. The lock
        ' stops two comparison queries, or any other code locking dal, from using it at the same
        ' time.
        SyncLock dal
            ' Date.Today is taken on each call as the last argument, so the result depends on the
            ' current date as well as the chosen range.
            tempDataTable = dal.GetPurchaseComparisonData(allVendorCategories, allVendor, vendor, vendorCategorySelectedValue, purchaseComparisonFromDate, purchaseComparisonToDate, vendorSinceFromDate, Date.Today)
        End SyncLock

        Return tempDataTable

    End Function

    ''' <summary>
    ''' Disables the group box before the work starts. Nothing in this method enables it again.
    ''' </summary>
    Private Sub SavePurchaseComparisonSettings()

        gbPurchaseComparison.IsEnabled = False

        ' Removes the two children at indexes 1 and 2 and keeps child 0. The stack panel therefore
        ' needs at least three children when this runs.
        spPurchaseComparison.Children.RemoveRange(1, 2)

        Dim bgw As New BackgroundWorker
        AddHandler bgw.DoWork, AddressOf bgPurchaseComparison_DoWork
        AddHandler bgw.RunWorkerCompleted, AddressOf bgPurchaseComparison_RunWorkerCompleted

        ' The control values are read here, on the UI thread, because a BackgroundWorker's DoWork
        ' thread cannot touch WPF controls. The list order is fixed: category text, category
        ' value, vendor text, from date, to date, vendor-since date. Anything reading the list
        ' must index it in that order.
        Dim availableParameters As New ArrayList
        availableParameters.Add(cboVendorCategory.Text)
        availableParameters.Add(cboVendorCategory.SelectedValue)
        availableParameters.Add(cboVendors.Text)
        availableParameters.Add(dpPurchaseComparisonFromDate.EditValue)
        availableParameters.Add(dpPurchaseComparisonToDate.EditValue)
        availableParameters.Add(dpVendorSinceFromDate.EditValue)

        ' The work starts only after both handlers are attached, so completion cannot be missed. A
        ' new worker is created on each call, so repeated calls can run queries at the same time,
        ' and the dal lock serialises them.
        bgw.RunWorkerAsync(availableParameters)


    End Sub


#End Region

#End Region

End Class
End Namespace
