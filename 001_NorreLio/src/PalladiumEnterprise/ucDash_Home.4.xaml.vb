' Runs a dashboard user control that hosts widget group boxes inside the layout control
' flcDashboard, with a settings panel, refresh, remove and export for each widget. Most handlers
' read a Tag string from the sender and match it case-insensitively against the per-widget tag
' fields, then act on that widget's panel, chart, group box or save routine. Widget membership
' lives in two places, flcDashboard.Children and lstWidgetsTagsCollection, and the add and remove
' handlers change both together. The shared field tgbEditSettings remembers the last settings
' toggle button used, so the per-widget save buttons can reset it. The layout is written to XML
' and stored under "Home" when the layout control unloads.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Management
Imports RennoLia.DALC
Imports RennoLia.BO
Imports PalLib.ListFunLib
Imports PalLib.ProjFunLib
Imports PalLib.ThreadFunLib
Imports C1.C1Excel

Imports PalLib.TaskFunLib
Imports NorreLio.Palladium.Entities
Imports RennoLia

Imports DevExpress.Xpf.Core

Imports DevExpress
Imports NorreLio.Palladium.Common.Settings
Imports DevExpress.XtraCharts
Imports DevExpress.Xpf.Charts
Imports DevExpress.ClipboardSource.SpreadsheetML
Imports System.Security.AccessControl
Imports CrystalDecisions.CrystalReports.Engine
Imports NorreLio.Palladium.Common
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Effects
Imports DevExpress.Xpf.Editors
Imports System.Windows.Controls.Primitives
Imports DevExpress.Xpf.LayoutControl
Imports System.Xml

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Home
    Inherits UserControl

    ''' <summary>
    ''' Saving on Unloaded persists the widget arrangement whenever the layout control leaves the
    ''' visual tree, so there is no separate save step for the user.
    ''' </summary>
    Private Sub flcDashboard_Unloaded(sender As Object, e As RoutedEventArgs) Handles flcDashboard.Unloaded
        SaveLayout()
    End Sub

    ''' <summary>
    ''' Calls all eight per-widget save routines in a fixed order. No panel visibility or toggle
    ''' state changes here, unlike the per-widget save buttons.
    ''' </summary>
    Private Sub btnRefreshAllWidgets_Click(sender As Object, e As RoutedEventArgs)
        SaveVendorSettings()
        SaveCustomerSettings()
        SaveInventorySettings()
        SaveReceivableSettings()
        SavePayableSettings()
        SaveBankBalancesSettings()
        SaveSalesHistorySettings()
        SaveUserPerformanceSettings()
    End Sub

    ''' <summary>
    ''' Each per-widget save button follows the same three steps: call the widget's save routine,
    ''' collapse its settings panel, then reset the shared toggle button.
    ''' </summary>
    Private Sub btnUserPerformanceSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveUserPerformanceSettings()
        spUserPerformanceChild.Visibility = Visibility.Collapsed
        ' tgbEditSettings is whichever toggle button was last checked or unchecked. If the user
        ' toggled a different widget's button since, this resets that other button.
        tgbEditSettings.Content = "Settings"
        ' If the button was checked, clearing IsChecked raises Unchecked, so EditElement_Unchecked
        ' runs with this button as sender. Because the panel was already collapsed above, that
        ' handler's Visible check fails and the save routine is not called a second time. It only
        ' rewrites the button's content and tooltip.
        tgbEditSettings.IsChecked = False
    End Sub

    ''' <summary>
    ''' Exports the user performance grid through a save dialog using the grid's default XLS export
    ''' options. btnExport_Click exports the same table as display text.
    ''' </summary>
    Private Sub btnUserPerformanceExport_Click(sender As Object, e As RoutedEventArgs)
        Dim lRes As Boolean?
        Dim fileName As String
        Dim dialog As New Microsoft.Win32.SaveFileDialog()
        ' The preset FileName is the name suggested in the dialog, and the filter limits the
        ' choice to .xls files.
        dialog.FileName = "A User Performance"
        dialog.Filter = "Excel (*.xls)|*.xls;"
        lRes = dialog.ShowDialog()
        ' A cancelled dialog returns False, so nothing is written.
        If Not lRes Then
            Return
        End If
        fileName = (dialog.FileName)
        ' Guards against an empty path even after the dialog reports success.
        If Len(fileName) = 0 Then
            Return
        End If
        Me.tableUserPerformanceView.ExportToXls(fileName)
    End Sub

    ''' <summary>
    ''' Same dialog-then-export flow as the user performance export, applied to the bank balances
    ''' grid with default options.
    ''' </summary>
    Private Sub btnBankBalancesExport_Click(sender As Object, e As RoutedEventArgs)
        Dim lRes As Boolean?
        Dim fileName As String
        Dim dialog As New Microsoft.Win32.SaveFileDialog()
        dialog.FileName = "Bank Balances"
        dialog.Filter = "Excel (*.xls)|*.xls;"
        lRes = dialog.ShowDialog()
        If Not lRes Then
            Return
        End If
        fileName = (dialog.FileName)
        If Len(fileName) = 0 Then
            Return
        End If
        Me.tableBankBalancesView.ExportToXls(fileName)
    End Sub

    ''' <summary>
    ''' Index 0 hides the as-at date picker. Index 1 shows it, preset to today. Any other index,
    ''' including -1 when nothing is selected, leaves the picker as it was.
    ''' </summary>
    Private Sub cboDisplayInventory_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Select Case cboDisplayInventory.SelectedIndex
            Case 0
                dpAsAtInventory.Visibility = Visibility.Collapsed
            Case 1
                ' Today's Date is assigned to the Text property as a string, converted with the
                ' current culture's date format.
                dpAsAtInventory.Text = DateTime.Today
                dpAsAtInventory.Visibility = Visibility.Visible
        End Select
    End Sub

    ''' <summary>
    ''' Same index-to-visibility rule as the inventory selector, applied to the customers as-at date
    ''' picker.
    ''' </summary>
    Private Sub cboDisplayCustomers_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Select Case cboDisplayCustomers.SelectedIndex
            Case 0
                dpAsAtCustomers.Visibility = Visibility.Collapsed
            Case 1
                dpAsAtCustomers.Text = DateTime.Today
                dpAsAtCustomers.Visibility = Visibility.Visible
        End Select
    End Sub

    ''' <summary>
    ''' Same index-to-visibility rule again, for the vendors as-at date picker.
    ''' </summary>
    Private Sub cboDisplayVendors_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Select Case cboDisplayVendors.SelectedIndex
            Case 0
                dpAsAtVendors.Visibility = Visibility.Collapsed
            Case 1
                dpAsAtVendors.Text = DateTime.Today
                dpAsAtVendors.Visibility = Visibility.Visible
        End Select
    End Sub

    ''' <summary>
    ''' Index 1 reveals a from/to date range, with both ends preset to today. Index 0 has no action
    ''' of its own and falls through to the collapse check below.
    ''' </summary>
    Private Sub cboSalesHistoryFilter_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Select Case cboSalesHistoryFilter.SelectedIndex
            Case 0
            Case 1
                dpSalesHistoryFrom.Text = DateTime.Today
                dpSalesHistoryTo.Text = DateTime.Today
                gridSalesHistoryFilter2.Visibility = Visibility.Visible
        End Select
        ' Handled outside the Select Case so that every index other than 1, including -1, hides
        ' the range grid.
        If cboSalesHistoryFilter.SelectedIndex <> 1 Then
            gridSalesHistoryFilter2.Visibility = Visibility.Collapsed
        End If
    End Sub

    ''' <summary>
    ''' Sales history variant of the save, collapse and reset-toggle sequence.
    ''' </summary>
    Private Sub btnSalesHistorySaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveSalesHistorySettings()
        spSalesHistoryChild.Visibility = Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

    ''' <summary>
    ''' Bank balances variant. Here the panel being collapsed is a filter grid rather than a child
    ''' stack panel.
    ''' </summary>
    Private Sub btnBankBalancesSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveBankBalancesSettings()
        gridBankBalancesFilter.Visibility = Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

    ''' <summary>
    ''' Payables variant of the save, collapse and reset-toggle sequence.
    ''' </summary>
    Private Sub btnPayablesSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SavePayableSettings()
        spPayablesChild.Visibility = Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

    ''' <summary>
    ''' Receivables variant of the save, collapse and reset-toggle sequence.
    ''' </summary>
    Private Sub btnReceivablesSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveReceivableSettings()
        spReceivablesChild.Visibility = Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

    ''' <summary>
    ''' Top inventory variant, collapsing its filter grid.
    ''' </summary>
    Private Sub btnTopInventorySaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveInventorySettings()
        gridTopInventoryFilter.Visibility = Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

    ''' <summary>
    ''' Top customers variant, collapsing its filter grid.
    ''' </summary>
    Private Sub btnTopCustomerSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveCustomerSettings()
        gridTopCustomersFilter.Visibility = Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

    ''' <summary>
    ''' Top vendors variant, collapsing its filter grid.
    ''' </summary>
    Private Sub btnTopVendorSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveVendorSettings()
        gridTopVendorsFilter.Visibility = Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

    ''' <summary>
    ''' Opens the settings panel of the widget whose tag is on the checked toggle button. The
    ''' comparisons run in sequence, and the first match jumps to gSet, so later tags are never
    ''' tested.
    ''' </summary>
    Private Sub EditElement_Checked(sender As Object, e As RoutedEventArgs)
        ' Storing the sender in the shared field is what lets the per-widget save buttons reset
        ' this exact button later.
        tgbEditSettings = CType(sender, ToggleButton)
        ' Each toggle button must carry a Tag. A Nothing Tag raises an exception on ToString.
        Dim Name_Tag As String = tgbEditSettings.Tag.ToString()
        ' StrComp with CompareMethod.Text returns 0 for strings that are equal ignoring case, so a
        ' Tag differing only in letter case still matches. Nonzero results skip to the next
        ' widget's test.
        Select Case StrComp(Name_Tag, TopVendors_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If gridTopVendorsFilter.Visibility = Windows.Visibility.Collapsed Then
                    gridTopVendorsFilter.Visibility = Windows.Visibility.Visible
                    ' The save routine runs only when the panel was actually collapsed.
                    ' Re-checking a button whose panel is already open neither reopens it nor
                    ' saves again.
                    SaveVendorSettings()
                End If
                GoTo gSet
        End Select
        Select Case StrComp(Name_Tag, TopCustomers_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If gridTopCustomersFilter.Visibility = Windows.Visibility.Collapsed Then
                    gridTopCustomersFilter.Visibility = Windows.Visibility.Visible
                    SaveCustomerSettings()
                End If
                GoTo gSet
        End Select
        Select Case StrComp(Name_Tag, TopInventory_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If gridTopInventoryFilter.Visibility = Windows.Visibility.Collapsed Then
                    gridTopInventoryFilter.Visibility = Windows.Visibility.Visible
                    SaveInventorySettings()
                End If
                GoTo gSet
        End Select
        Select Case StrComp(Name_Tag, ReceivablesBalances_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If spReceivablesChild.Visibility = Windows.Visibility.Collapsed Then
                    spReceivablesChild.Visibility = Windows.Visibility.Visible
                    SaveReceivableSettings()
                End If
                GoTo gSet
        End Select
        Select Case StrComp(Name_Tag, PayablesBalances_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If spPayablesChild.Visibility = Windows.Visibility.Collapsed Then
                    spPayablesChild.Visibility = Windows.Visibility.Visible
                    SavePayableSettings()
                End If
                GoTo gSet
        End Select
        Select Case StrComp(Name_Tag, BankBalances_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If gridBankBalancesFilter.Visibility = Windows.Visibility.Collapsed Then
                    gridBankBalancesFilter.Visibility = Windows.Visibility.Visible
                    SaveBankBalancesSettings()
                End If
                GoTo gSet
        End Select
        Select Case StrComp(Name_Tag, SalesHistory_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If spSalesHistoryChild.Visibility = Windows.Visibility.Collapsed Then
                    spSalesHistoryChild.Visibility = Windows.Visibility.Visible
                    SaveSalesHistorySettings()
                End If
                GoTo gSet
        End Select
        Select Case StrComp(Name_Tag, UserPerformance_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If spUserPerformanceChild.Visibility = Windows.Visibility.Collapsed Then
                    spUserPerformanceChild.Visibility = Windows.Visibility.Visible
                    SaveUserPerformanceSettings()
                End If
                GoTo gSet
        End Select
' Reached after any match, and also by falling through when no tag matched. In both cases the
' button's caption switches to the close state.
gSet:
        tgbEditSettings.Content = "Close Settings"
        tgbEditSettings.ToolTip = "Close Widget Settings"
    End Sub

    ''' <summary>
    ''' Mirror of EditElement_Checked: the matching widget's panel is collapsed and its settings
    ''' saved, but only when the panel is currently visible.
    ''' </summary>
    Private Sub EditElement_Unchecked(sender As Object, e As RoutedEventArgs)
        tgbEditSettings = CType(sender, ToggleButton)
        Dim Name_Tag As String = tgbEditSettings.Tag.ToString()
        Select Case StrComp(Name_Tag, TopVendors_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                ' This Visible check is what stops a second save when a save button has already
                ' collapsed the panel before unchecking this button.
                If gridTopVendorsFilter.Visibility = Windows.Visibility.Visible Then
                    gridTopVendorsFilter.Visibility = Windows.Visibility.Collapsed
                    SaveVendorSettings()
                End If
                GoTo gSet
        End Select
        Select Case StrComp(Name_Tag, TopCustomers_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If gridTopCustomersFilter.Visibility = Windows.Visibility.Visible Then
                    gridTopCustomersFilter.Visibility = Windows.Visibility.Collapsed
                    SaveCustomerSettings()
                End If
                GoTo gSet
        End Select
        Select Case StrComp(Name_Tag, TopInventory_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If gridTopInventoryFilter.Visibility = Windows.Visibility.Visible Then
                    gridTopInventoryFilter.Visibility = Windows.Visibility.Collapsed
                    SaveInventorySettings()
                End If
                GoTo gSet
        End Select
        Select Case StrComp(Name_Tag, ReceivablesBalances_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If spReceivablesChild.Visibility = Windows.Visibility.Visible Then
                    spReceivablesChild.Visibility = Windows.Visibility.Collapsed
                    SaveReceivableSettings()
                End If
                GoTo gSet
        End Select
        Select Case StrComp(Name_Tag, PayablesBalances_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If spPayablesChild.Visibility = Windows.Visibility.Visible Then
                    spPayablesChild.Visibility = Windows.Visibility.Collapsed
                    SavePayableSettings()
                End If
                GoTo gSet
        End Select
        Select Case StrComp(Name_Tag, BankBalances_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If gridBankBalancesFilter.Visibility = Windows.Visibility.Visible Then
                    gridBankBalancesFilter.Visibility = Windows.Visibility.Collapsed
                    SaveBankBalancesSettings()
                End If
                GoTo gSet
        End Select
        Select Case StrComp(Name_Tag, SalesHistory_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If spSalesHistoryChild.Visibility = Windows.Visibility.Visible Then
                    spSalesHistoryChild.Visibility = Windows.Visibility.Collapsed
                    SaveSalesHistorySettings()
                End If
                GoTo gSet
        End Select
        Select Case StrComp(Name_Tag, UserPerformance_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If spUserPerformanceChild.Visibility = Windows.Visibility.Visible Then
                    spUserPerformanceChild.Visibility = Windows.Visibility.Collapsed
                    SaveUserPerformanceSettings()
                End If
                GoTo gSet
        End Select
' Like gSet in the checked handler, this label is reached even when no tag matched, so the caption
' is always restored.
gSet:
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.ToolTip = "Edit Widget Settings"
    End Sub

    ''' <summary>
    ''' Only the top vendors, customers and inventory charts react. Other tags pass through every
    ''' comparison and do nothing.
    ''' </summary>
    Private Sub MaximizeElement_Click(sender As Object, e As RoutedEventArgs)
        Dim grpBtn = CType(sender, GroupBoxButton)
        If grpBtn Is Nothing Then
            Exit Sub
        End If
        Dim Name_Tag As String = CType(sender, GroupBoxButton).Tag.ToString()
        Select Case StrComp(Name_Tag, TopVendors_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                ' When the button reports CustomNormal, the local Height is cleared so the chart's
                ' height comes from its style or layout again. ClearValue is given
                ' Button.HeightProperty, which is the inherited FrameworkElement height property
                ' shared by the chart.
                If CType(sender, GroupBoxButton).Kind = GroupBoxButtonKind.CustomNormal Then
                    topVendorChart.ClearValue(Button.HeightProperty)
                ElseIf CType(sender, GroupBoxButton).Kind = GroupBoxButtonKind.CustomMaximized Then
                    ' When the button reports CustomMaximized, the chart is pinned to 190 units.
                    ' The inventory chart below uses 300.
                    topVendorChart.Height = 190
                End If
                Exit Sub
        End Select
        Select Case StrComp(Name_Tag, TopCustomers_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If CType(sender, GroupBoxButton).Kind = GroupBoxButtonKind.CustomNormal Then
                    topCustomerChart.ClearValue(Button.HeightProperty)
                ElseIf CType(sender, GroupBoxButton).Kind = GroupBoxButtonKind.CustomMaximized Then
                    topCustomerChart.Height = 190
                End If
                Exit Sub
        End Select
        Select Case StrComp(Name_Tag, TopInventory_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                If CType(sender, GroupBoxButton).Kind = GroupBoxButtonKind.CustomNormal Then
                    topInventoryChart.ClearValue(Button.HeightProperty)
                ElseIf CType(sender, GroupBoxButton).Kind = GroupBoxButtonKind.CustomMaximized Then
                    topInventoryChart.Height = 300
                End If
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Refresh buttons carry their widget tag on a ButtonInfo data context rather than on the
    ''' button itself. A Nothing DataContext exits early.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As RoutedEventArgs)
        Dim btnBtn As ButtonInfo = CType(CType(sender, Button).DataContext, ButtonInfo)
        If btnBtn Is Nothing Then
            Exit Sub
        End If
        ' Each matching tag calls only that widget's save routine and exits immediately. An
        ' unmatched tag does nothing.
        Dim Name_Tag As String = btnBtn.Tag.ToString()
        Select Case StrComp(Name_Tag, TopVendors_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                SaveVendorSettings()
                Exit Sub
        End Select
        Select Case StrComp(Name_Tag, TopCustomers_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                SaveCustomerSettings()
                Exit Sub
        End Select
        Select Case StrComp(Name_Tag, TopInventory_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                SaveInventorySettings()
                Exit Sub
        End Select
        Select Case StrComp(Name_Tag, ReceivablesBalances_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                SaveReceivableSettings()
                Exit Sub
        End Select
        Select Case StrComp(Name_Tag, PayablesBalances_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                SavePayableSettings()
                Exit Sub
        End Select
        Select Case StrComp(Name_Tag, BankBalances_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                SaveBankBalancesSettings()
                Exit Sub
        End Select
        Select Case StrComp(Name_Tag, SalesHistory_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                SaveSalesHistorySettings()
                Exit Sub
        End Select
        Select Case StrComp(Name_Tag, UserPerformance_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                SaveUserPerformanceSettings()
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Removes one widget from both the layout control and the tag list, keeping the two in step.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As RoutedEventArgs)
        Dim btnBtn As ButtonInfo = CType(CType(sender, Button).DataContext, ButtonInfo)
        If btnBtn Is Nothing Then
            Exit Sub
        End If
        Dim Name_Tag As String = btnBtn.Tag.ToString()
        Select Case StrComp(Name_Tag, TopVendors_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                ' Remove on a child that is not present is a no-op for a UIElementCollection, so
                ' removing an already-removed widget does not fail.
                flcDashboard.Children.Remove(Me.gbTopVendors)
                lstWidgetsTagsCollection.Remove(TopVendors_GroupBoxName_Tag)
                GoTo clr
        End Select
        Select Case StrComp(Name_Tag, TopCustomers_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                flcDashboard.Children.Remove(Me.gbTopCustomers)
                lstWidgetsTagsCollection.Remove(TopCustomers_GroupBoxName_Tag)
                GoTo clr
        End Select
        Select Case StrComp(Name_Tag, TopInventory_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                flcDashboard.Children.Remove(Me.gbTopInventory)
                lstWidgetsTagsCollection.Remove(TopInventory_GroupBoxName_Tag)
                GoTo clr
        End Select
        Select Case StrComp(Name_Tag, ReceivablesBalances_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                flcDashboard.Children.Remove(Me.gbReceivablesBalances)
                lstWidgetsTagsCollection.Remove(ReceivablesBalances_GroupBoxName_Tag)
                GoTo clr
        End Select
        Select Case StrComp(Name_Tag, PayablesBalances_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                flcDashboard.Children.Remove(Me.gbPayablesBalances)
                lstWidgetsTagsCollection.Remove(PayablesBalances_GroupBoxName_Tag)
                GoTo clr
        End Select
        Select Case StrComp(Name_Tag, BankBalances_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                flcDashboard.Children.Remove(Me.gbBankBalances)
                lstWidgetsTagsCollection.Remove(BankBalances_GroupBoxName_Tag)
                GoTo clr
        End Select
        Select Case StrComp(Name_Tag, SalesHistory_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                flcDashboard.Children.Remove(Me.gbSalesHistory)
                lstWidgetsTagsCollection.Remove(SalesHistory_GroupBoxName_Tag)
                GoTo clr
        End Select
        Select Case StrComp(Name_Tag, UserPerformance_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                flcDashboard.Children.Remove(Me.gbUserPerformance)
                lstWidgetsTagsCollection.Remove(UserPerformance_GroupBoxName_Tag)
                GoTo clr
        End Select
' Reached after a match and also when no tag matched. The list box selection is cleared first, so
' SetSelectedItemsInWidgetListBox starts from an empty selection.
clr:
        lstBoxAddWidgets.SelectedItems.Clear()
        SetSelectedItemsInWidgetListBox()
    End Sub

    ''' <summary>
    ''' Rebuilds the dashboard from scratch out of the list box selection, rather than adding to the
    ''' current widgets.
    ''' </summary>
    Private Sub btnSaveWidgets_Click(sender As Object, e As RoutedEventArgs)
        ' Both collections are emptied together so the tag list cannot keep entries for widgets
        ' that are no longer shown. With an empty selection the dashboard ends up blank.
        flcDashboard.Children.Clear()
        lstWidgetsTagsCollection.Clear()
        ' Widgets are added in the order of SelectedItems, which fixes their order in
        ' flcDashboard. Items whose tag matches no case are skipped.
        For Each item In lstBoxAddWidgets.SelectedItems
            Dim Name_Tag As String = CType(item, ListBoxEditItem).Tag.ToString()
            ' Unlike the StrComp-based handlers, this Select Case uses plain string equality, so
            ' case sensitivity depends on the project's Option Compare setting.
            Select Case Name_Tag
                Case SalesHistory_GroupBoxName_Tag
                    flcDashboard.Children.Add(Me.gbSalesHistory)
                    lstWidgetsTagsCollection.Add(SalesHistory_GroupBoxName_Tag)
                Case PayablesBalances_GroupBoxName_Tag
                    flcDashboard.Children.Add(Me.gbPayablesBalances)
                    lstWidgetsTagsCollection.Add(PayablesBalances_GroupBoxName_Tag)
                Case ReceivablesBalances_GroupBoxName_Tag
                    flcDashboard.Children.Add(Me.gbReceivablesBalances)
                    lstWidgetsTagsCollection.Add(ReceivablesBalances_GroupBoxName_Tag)
                Case TopVendors_GroupBoxName_Tag
                    flcDashboard.Children.Add(Me.gbTopVendors)
                    lstWidgetsTagsCollection.Add(TopVendors_GroupBoxName_Tag)
                Case TopCustomers_GroupBoxName_Tag
                    flcDashboard.Children.Add(Me.gbTopCustomers)
                    lstWidgetsTagsCollection.Add(TopCustomers_GroupBoxName_Tag)
                Case TopInventory_GroupBoxName_Tag
                    flcDashboard.Children.Add(Me.gbTopInventory)
                    lstWidgetsTagsCollection.Add(TopInventory_GroupBoxName_Tag)
                Case BankBalances_GroupBoxName_Tag
                    flcDashboard.Children.Add(Me.gbBankBalances)
                    lstWidgetsTagsCollection.Add(BankBalances_GroupBoxName_Tag)
                Case UserPerformance_GroupBoxName_Tag
                    flcDashboard.Children.Add(Me.gbUserPerformance)
                    lstWidgetsTagsCollection.Add(UserPerformance_GroupBoxName_Tag)
            End Select
        Next
        ' The add-widgets expander closes only after the rebuild finishes.
        expAddWidgets.IsExpanded = False
    End Sub

    ''' <summary>
    ''' Discards pending list box changes by clearing the selection and letting
    ''' SetSelectedItemsInWidgetListBox set it again, then closes the expander without touching the
    ''' dashboard.
    ''' </summary>
    Private Sub btnCancelWidgets_Click(sender As Object, e As RoutedEventArgs)
        lstBoxAddWidgets.SelectedItems.Clear()
        SetSelectedItemsInWidgetListBox()
        expAddWidgets.IsExpanded = False
    End Sub

    ''' <summary>
    ''' Export for widgets whose header button supplies a ButtonInfo tag. Only bank balances and
    ''' user performance are handled, and any other tag returns without showing the dialog.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As RoutedEventArgs)
        Dim btnBtn As ButtonInfo = CType(CType(sender, Button).DataContext, ButtonInfo)
        If btnBtn Is Nothing Then
            Exit Sub
        End If
        Dim Name_Tag As String = btnBtn.Tag.ToString()
        Dim lRes As Boolean?
        Dim fileName As String
        Dim dialog As New Microsoft.Win32.SaveFileDialog()
        ' The filter is set once up front. Only the suggested file name differs between the two
        ' cases.
        dialog.Filter = "Excel (*.xls)|*.xls;"
        Select Case StrComp(Name_Tag, BankBalances_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                dialog.FileName = "Bank Balances"
                lRes = dialog.ShowDialog()
                If Not lRes Then
                    Return
                End If
                fileName = (dialog.FileName)
                If Len(fileName) = 0 Then
                    Return
                End If
                ' TextExportMode.Text writes each cell as its formatted display text instead of
                ' its underlying typed value. This differs from the default options used by the
                ' dedicated export buttons.
                tableBankBalancesView.ExportToXls(fileName, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
                Exit Sub
        End Select
        ' Reached only when the tag did not match bank balances, because that branch always exits
        ' or returns.
        Select Case StrComp(Name_Tag, UserPerformance_GroupBoxName_Tag, CompareMethod.Text)
            Case 0
                dialog.FileName = "A User Performance"
                lRes = dialog.ShowDialog()
                If Not lRes Then
                    Return
                End If
                fileName = (dialog.FileName)
                If Len(fileName) = 0 Then
                    Return
                End If
                tableUserPerformanceView.ExportToXls(fileName, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Serializes the layout control's arrangement to XML in memory and hands the stream to the
    ''' dashboard settings store under the key "Home".
    ''' </summary>
    Public Sub SaveLayout()
        Dim memoryStream As New MemoryStream()
        ' XmlWriter.Create over a stream leaves CloseOutput at its default of False, so closing
        ' the writer later does not close memoryStream.
        Dim writer As XmlWriter = XmlWriter.Create(memoryStream)
        flcDashboard.WriteToXML(writer)
        ' Closing flushes buffered XML into memoryStream. Without it, the stream passed on could
        ' hold a partial document.
        writer.Close()
        Dim gSettings As New clGlobalSet(clGlobalSet.PalladiumApplication.Dashboard)
        ' The stream is passed as-is, with its position at the end of the written XML.
        gSettings.SaveDashbordLayout("Home", memoryStream)
    End Sub

End Class
End Namespace
