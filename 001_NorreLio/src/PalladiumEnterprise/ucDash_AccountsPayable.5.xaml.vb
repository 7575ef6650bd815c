' Builds and feeds the accounts payable dashboard's open-orders and open-quotes panels.
' GenerateFilteredAPOpenOrdersGridControl creates a new DevExpress grid on each call, attaches the
' shared tableAPOpenOrdersView, and adds fixed columns bound to dtAPOpenOrders.DefaultView with
' summed footers. The grid's CustomColumnDisplayText handler prefixes the home currency symbol on
' the three value columns. SaveAPOpenQuotesSettings disables the quotes group box, removes a child
' from the quotes stack panel, and starts a BackgroundWorker with the current filter values.
' GetAPOpenQuotesData turns the filter texts into "all" flags and queries dal while holding a lock
' on it.
Imports System.ComponentModel
Imports System.Windows
Imports DevExpress.Xpf
Imports DevExpress.Xpf.Grid
Imports Palladium.Controls
Imports Palladium.ViewModels
Imports DevExpress.Xpf.Grid.LookUp
Imports Palladium.Entities
Imports DevExpress.Xpf.Editors

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AccountsPayable
    Inherits System.Windows.Controls.UserControl
    Implements INotifyPropertyChanged


    Private Function GenerateFilteredAPOpenOrdersGridControl() As GridControl
        ' A new grid is created on every call, but the view, the data table and the currency
        ' symbol come from fields, so each grid shares their current state.
        Dim gcAPOpenOrders As New GridControl With {.Margin = New Thickness(0, 5, 0, 0), .Height = 190}

        '-Configure Table View--------------------------------------------------
        tableAPOpenOrdersView.ShowTotalSummary = True
        ' AutoWidth is assigned again before the view is attached, and that later value is the one
        ' in effect.
        tableAPOpenOrdersView.AutoWidth = False
        tableAPOpenOrdersView.ShowGroupPanel = False

        ' Row navigation moves focus by whole rows, not by single cells.
        tableAPOpenOrdersView.NavigationStyle = GridViewNavigationStyle.Row

        tableAPOpenOrdersView.ShowIndicator = False

        'Add the view to the grid
        tableAPOpenOrdersView.AutoWidth = True
        ' tableAPOpenOrdersView is a field, so the settings above stay on it between calls.
        gcAPOpenOrders.View = tableAPOpenOrdersView


        '-Configure Grid Columns------------------------------------------------
        'Vendor No
        Dim gcVendorNo As New GridColumn
        ' Each column is added first and configured afterwards. Its FieldName must match a column
        ' name in dtAPOpenOrders, or the cells stay empty.
        gcAPOpenOrders.Columns.Add(gcVendorNo)
        gcVendorNo.FieldName = "VendorNumber"
        gcVendorNo.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        gcVendorNo.Header = "Vendor Number"

        'Vendor Name
        Dim gcVendorName As New GridColumn
        gcAPOpenOrders.Columns.Add(gcVendorName)
        gcVendorName.FieldName = "VendorName"
        gcVendorName.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        gcVendorName.Header = "Vendor Name"

        'Vendor Category
        Dim gcVendorCategory As New GridColumn
        gcAPOpenOrders.Columns.Add(gcVendorCategory)
        gcVendorCategory.FieldName = "VendorCategory"
        gcVendorCategory.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        gcVendorCategory.Header = "Vendor Category"

        'Purchase Order No
        Dim gcOrderNo As New GridColumn
        gcAPOpenOrders.Columns.Add(gcOrderNo)
        gcOrderNo.FieldName = "OrderID"
        gcOrderNo.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        gcOrderNo.Header = "Order No"

        'Order Date
        Dim gcJournalDate As New GridColumn
        gcAPOpenOrders.Columns.Add(gcJournalDate)
        gcJournalDate.FieldName = "JournalDate"
        gcJournalDate.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        gcJournalDate.Header = "Journal Date"

        'Required Date
        Dim gcRequiredDate As New GridColumn
        gcAPOpenOrders.Columns.Add(gcRequiredDate)
        gcRequiredDate.FieldName = "RequiredDate"
        gcRequiredDate.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        gcRequiredDate.Header = "Required Date"

        'Item No
        Dim gcItemNo As New GridColumn
        gcAPOpenOrders.Columns.Add(gcItemNo)
        gcItemNo.FieldName = "ItemNo"
        gcItemNo.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        gcItemNo.Header = "Item No"

        'Item Desc
        Dim gcItemDesc As New GridColumn
        gcAPOpenOrders.Columns.Add(gcItemDesc)
        gcItemDesc.FieldName = "ItemDesc"
        gcItemDesc.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        gcItemDesc.Header = "Item Description"

        'Buyer Unit
        Dim gcBuyerUnit As New GridColumn
        gcAPOpenOrders.Columns.Add(gcBuyerUnit)
        gcBuyerUnit.FieldName = "BuyUnit"
        gcBuyerUnit.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        gcBuyerUnit.Header = "Buy Unit"

        'Buyer Qty
        Dim gcBuyerQty As New GridColumn
        gcAPOpenOrders.Columns.Add(gcBuyerQty)
        gcBuyerQty.FieldName = "BuyQty"
        gcBuyerQty.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        gcBuyerQty.Header = "Buy Qty"
        ' The numeric columns from here on align their headers right so the headers line up with
        ' right-aligned figures.
        gcBuyerQty.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

        'Edit format
        Dim EditSetting_Qty As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        ' MaskUseAsDisplayFormat makes the N2 numeric mask apply while viewing as well as editing.
        ' For example, 1234.5 shows as 1,234.50 with two decimals and culture group separators.
        EditSetting_Qty.MaskUseAsDisplayFormat = True
        EditSetting_Qty.Mask = "N2"
        EditSetting_Qty.MaskType = Editors.MaskType.Numeric
        ' Each column gets its own TextEditSettings instance rather than sharing one.
        gcBuyerQty.EditSettings = EditSetting_Qty

        'Buy Value
        Dim gcBuyerValue As New GridColumn
        gcAPOpenOrders.Columns.Add(gcBuyerValue)
        gcBuyerValue.FieldName = "BuyValue"
        gcBuyerValue.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        gcBuyerValue.Header = "Buy Value"
        gcBuyerValue.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

        'Edit format
        Dim EditSetting_Val As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        EditSetting_Val.MaskUseAsDisplayFormat = True
        EditSetting_Val.Mask = "N2"
        EditSetting_Val.MaskType = Editors.MaskType.Numeric
        ' For BuyValue, ValueRemaining and LineValue, the CustomColumnDisplayText handler replaces
        ' the text this mask would display.
        gcBuyerValue.EditSettings = EditSetting_Val

        'Remaining Quantity
        Dim gcRemainQty As New GridColumn
        gcAPOpenOrders.Columns.Add(gcRemainQty)
        gcRemainQty.FieldName = "QtyRemaining"
        gcRemainQty.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        gcRemainQty.Header = "Remain Qty"
        gcRemainQty.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

        'Edit format
        Dim EditSetting_RemQty As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        EditSetting_RemQty.MaskUseAsDisplayFormat = True
        EditSetting_RemQty.Mask = "N2"
        EditSetting_RemQty.MaskType = Editors.MaskType.Numeric
        gcRemainQty.EditSettings = EditSetting_RemQty

        'Remaining Value
        Dim gcRemainVal As New GridColumn
        gcAPOpenOrders.Columns.Add(gcRemainVal)
        gcRemainVal.FieldName = "ValueRemaining"
        gcRemainVal.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        gcRemainVal.Header = "Remain Value"
        gcRemainVal.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

        'Edit format
        Dim EditSetting_RemVal As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        EditSetting_RemVal.MaskUseAsDisplayFormat = True
        EditSetting_RemVal.Mask = "N2"
        EditSetting_RemVal.MaskType = Editors.MaskType.Numeric
        gcRemainVal.EditSettings = EditSetting_RemVal

        'Line Value
        Dim gcLineValue As New GridColumn
        gcAPOpenOrders.Columns.Add(gcLineValue)
        gcLineValue.FieldName = "LineValue"
        gcLineValue.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        gcLineValue.Header = "Line Value (Before Tax)"
        gcLineValue.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

        'Edit format
        Dim EditSetting_LineVal As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        EditSetting_LineVal.MaskUseAsDisplayFormat = True
        EditSetting_LineVal.Mask = "N2"
        EditSetting_LineVal.MaskType = Editors.MaskType.Numeric
        gcLineValue.EditSettings = EditSetting_LineVal

        ' The handler runs for every cell that is drawn. It only changes the three currency
        ' columns, so the quantity columns keep their mask format.
        AddHandler gcAPOpenOrders.CustomColumnDisplayText, AddressOf gcAPOpenOrders_CustomColumnDisplayText

        ' Binding to the DataView means the grid follows rows added to or removed from
        ' dtAPOpenOrders without rebinding.
        gcAPOpenOrders.ItemsSource = dtAPOpenOrders.DefaultView


        '-Create the summary by type (generate footer:-----------------------------
        ' Get summary for Buy Qty
        gcAPOpenOrders.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem() With {.FieldName = "BuyQty", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = "n2"})

        ' The currency symbol is read once, when the grid is built. A later change to
        ' PL_HomeCurrencySymbol only appears in grids built after that change.
        gcAPOpenOrders.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem() With {.FieldName = "BuyValue",
                                                                                                 .SummaryType = DevExpress.Data.SummaryItemType.Sum,
                                                                                                 .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

        ' Get summary for Remaining Qty
        gcAPOpenOrders.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem() With {.FieldName = "QtyRemaining", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = "n2"})

        ' Quantity footers use plain n2, while value footers add the symbol. With symbol S and a
        ' sum of 9876.5, the footer reads "S 9,876.50".
        gcAPOpenOrders.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem() With {.FieldName = "ValueRemaining",
                                                                                                 .SummaryType = DevExpress.Data.SummaryItemType.Sum,
                                                                                                 .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

        gcAPOpenOrders.TotalSummary.Add(New DevExpress.Xpf.Grid.GridSummaryItem() With {.FieldName = "LineValue",
                                                                                                 .SummaryType = DevExpress.Data.SummaryItemType.Sum,
                                                                                                 .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

        ' The caller must place the returned grid in the visual tree, because it is not attached
        ' to any parent here.
        Return gcAPOpenOrders
    End Function

    ''' <summary>
    ''' Any column whose FieldName is not one of the three value columns keeps the grid's default
    ''' display text.
    ''' </summary>
    Private Sub gcAPOpenOrders_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.Xpf.Grid.CustomColumnDisplayTextEventArgs)
        ' Or evaluates all three comparisons. The match is ordinal and case-sensitive, so field
        ' names must match exactly.
        If e.Column.FieldName.Equals("BuyValue") Or e.Column.FieldName.Equals("ValueRemaining") Or e.Column.FieldName.Equals("LineValue") Then
            ' Example: 1234.5 becomes "<symbol> 1,234.50". An empty cell value formats to an empty
            ' string, leaving only the symbol and a space.
            e.DisplayText = mSystemVariables.PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", e.Value)
        End If
    End Sub

    ''' <summary>
    ''' vendorCategory and vendor are display texts and must not be Nothing, because .Equals is
    ''' called on them directly.
    ''' </summary>
    Private Function GetAPOpenQuotesData(vendorCategory As String, vendorCategorySelectedValue As String, vendor As String, openQuotesReqFromDate As DateTime, openQuotesReqToDate As DateTime) As DataTable
        Dim datatableResult As New DataTable
        ' The four branches below reduce to two independent tests. isVendorCategoryAll is True
        ' exactly when vendorCategory equals "<< All >>", and isVendorCodeAll is True exactly when
        ' vendor equals "<< All >>". The match is exact and case-sensitive.
        Dim isVendorCategoryAll As Boolean = False
        Dim isVendorCodeAll As Boolean = False

        'Check if had select all or not of these filters
        If vendorCategory.Equals("<< All >>") AndAlso vendor.Equals("<< All >>") Then
            'Vendor Category = All, Vendor Code = All
            isVendorCategoryAll = True
            ' Example: category "<< All >>" with vendor "V01" sets isVendorCategoryAll to True and
            ' isVendorCodeAll to False.
            isVendorCodeAll = True
        ElseIf vendorCategory.Equals("<< All >>") AndAlso vendor.Equals("<< All >>") = False Then
            'Vendor Category = All, Vendor Code = Selected Value
            isVendorCategoryAll = True
            isVendorCodeAll = False
        ElseIf vendorCategory.Equals("<< All >>") = False AndAlso vendor.Equals("<< All >>") Then
            'Vendor Category = Selected Value, Vendor Code = All
            isVendorCategoryAll = False
            isVendorCodeAll = True
        ElseIf vendorCategory.Equals("<< All >>") = False AndAlso vendor.Equals("<< All >>") = False Then
            'Vendor Category = Selected Value, Vendor Code = Selected Value
            isVendorCategoryAll = False
            ' The branches cover every combination, so both flags are always set by one of them.
            isVendorCodeAll = False
        End If

        ' The lock on dal serializes this query with any other thread that locks the same object,
        ' such as background workers.
        SyncLock dal
            ' The argument order here is vendor text before the category's selected value, which
            ' differs from this method's own parameter order.
            datatableResult = dal.GetAPOpenQuotesData(isVendorCategoryAll, isVendorCodeAll, vendor, vendorCategorySelectedValue, openQuotesReqFromDate, openQuotesReqToDate)
        End SyncLock

        Return datatableResult
    End Function

    Private Sub SaveAPOpenQuotesSettings()
        ' The filter controls are disabled before the worker starts, so the user cannot change
        ' them while the query runs.
        gbAPOpenQuotes.IsEnabled = False

        ' RemoveAt(1) removes the stack panel's second child. The panel must hold at least two
        ' children, or this throws ArgumentOutOfRangeException.
        spAPOpenQuotes.Children.RemoveAt(1)

        ' A new worker is created per call, so overlapping calls would run overlapping workers.
        Dim bgworker As New BackgroundWorker
        AddHandler bgworker.DoWork, AddressOf bgOpenQuotes_DoWork
        AddHandler bgworker.RunWorkerCompleted, AddressOf bgOpenQuotes_RunWorkerCompleted

        ' The filter values are read here on the UI thread, because WPF controls must not be
        ' touched from the worker thread. The worker receives this list as e.Argument in the order
        ' category text, category value, vendor text, from date, to date.
        Dim parameter As New ArrayList
        parameter.Add(cboVendorCategory.Text)
        parameter.Add(cboVendorCategory.SelectedValue)
        parameter.Add(cboVendors.Text)
        ' EditValue is Nothing when no date is selected.
        parameter.Add(dpAPOpenQuotesReqFromDate.EditValue)
        parameter.Add(dpAPOpenQuotesReqToDate.EditValue)

        ' RunWorkerAsync returns immediately. The RunWorkerCompleted handler runs later on the
        ' thread that started the worker.
        bgworker.RunWorkerAsync(parameter)
    End Sub

End Class
End Namespace
