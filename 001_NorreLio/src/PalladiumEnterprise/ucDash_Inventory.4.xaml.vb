' Handles the user actions on the inventory dashboard: opening and closing each widget's settings
' panel, sizing charts, refreshing, removing and re-adding widgets, date-range presets, Excel
' export, and saving or restoring the layout. Each handler reads the widget's identity from the
' sender's Tag string and branches on the *_GroupBoxName_Tag constants, handing the work to that
' widget's Save...Settings routine. The field tgbEditSettings holds the settings toggle that
' changed most recently, and the widgets' Save buttons reset that same toggle. The shown handlers
' change flcDashboard.Children and lstWidgetsTagsCollection together, and
' SetSelectedItemsInWidgetListBox copies the tag list back into the Add Widgets picker. LoadLayout
' rebuilds the control and the list from the stored XML, and falls back to DrawNewDashboard when
' nothing usable is stored.
Imports C1.C1Excel
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports System.IO
Imports NorreLio.PalBL
Imports System.Xml
Imports System.Linq
Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.Bars
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.Win32


Namespace NorreLio.PalladiumEnterprise

Partial Public Class ucDash_Inventory
    Inherits System.Windows.Controls.UserControl

#Region "WIDGETS MANDATORY EVENTS"

    ''' <summary>
    ''' Opens the filter grid of the widget named by the toggle's Tag. The grid is shown and its
    ''' settings routine run only when the grid was collapsed, so a repeated Checked event on an
    ''' open grid does not save twice. The button is relabelled even when the Tag matches no widget.
    ''' </summary>
    Private Sub EditElement_Checked(sender As Object, e As RoutedEventArgs)
        ' Storing the sender here is what lets the widgets' Save buttons later collapse the grid
        ' and uncheck this same toggle. If no toggle has been checked yet, those buttons have no
        ' toggle to reset.
        tgbEditSettings = sender

        Dim sWidgetName As String = tgbEditSettings.Tag.ToString

        ' StrComp with CompareMethod.Text returns 0 for a case-insensitive match, so a Tag that
        ' differs from the constant only in letter case still selects this branch.
        If StrComp(sWidgetName, TopSalesItemByQty_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridTopSalesItemByQtyFilter.Visibility = Windows.Visibility.Collapsed Then
                gridTopSalesItemByQtyFilter.Visibility = Windows.Visibility.Visible
                SaveTopSalesItemByQtySettings()
            End If

        ElseIf StrComp(sWidgetName, TopSalesItemByMargin_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridTopSalesItemByMarginFilter.Visibility = Windows.Visibility.Collapsed Then
                gridTopSalesItemByMarginFilter.Visibility = Windows.Visibility.Visible
                SaveTopSalesItemByMarginSettings()
            End If

        ElseIf StrComp(sWidgetName, TopSalesItemByValue_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridTopSalesItemByValueFilter.Visibility = Windows.Visibility.Collapsed Then
                gridTopSalesItemByValueFilter.Visibility = Windows.Visibility.Visible
                SaveTopSalesItemByValueSettings()
            End If

        ElseIf StrComp(sWidgetName, ItemSalesAndPurchase_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridItemSalesAndPurchaseFilter.Visibility = Windows.Visibility.Collapsed Then
                gridItemSalesAndPurchaseFilter.Visibility = Windows.Visibility.Visible
                SaveItemSalesAndPurchaseSettings()
            End If

        ElseIf StrComp(sWidgetName, ItemQuantity_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridItemQuantityFilter.Visibility = Windows.Visibility.Collapsed Then
                gridItemQuantityFilter.Visibility = Windows.Visibility.Visible
                SaveItemQuantitySettings()
            End If

        ElseIf StrComp(sWidgetName, ItemSalesReport_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridItemSalesReportFilter.Visibility = Windows.Visibility.Collapsed Then
                gridItemSalesReportFilter.Visibility = Windows.Visibility.Visible
                SaveItemSalesReportSettings()
            End If
        End If

        ' Runs after the branch whatever the Tag, so the label always reflects the checked state.
        tgbEditSettings.Content = "Close Settings"
        tgbEditSettings.ToolTip = "Close Widget Settings"
    End Sub

    ''' <summary>
    ''' Mirrors EditElement_Checked: the grid is collapsed and its settings saved only when the grid
    ''' was visible. When a Save button has already collapsed the grid before unchecking the toggle,
    ''' this handler finds it collapsed and skips a second save.
    ''' </summary>
    Private Sub EditElement_Unchecked(sender As Object, e As RoutedEventArgs)
        tgbEditSettings = sender
        Dim sWidgetName As String = tgbEditSettings.Tag.ToString

        If StrComp(sWidgetName, TopSalesItemByQty_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridTopSalesItemByQtyFilter.Visibility = Windows.Visibility.Visible Then
                gridTopSalesItemByQtyFilter.Visibility = Windows.Visibility.Collapsed
                SaveTopSalesItemByQtySettings()
            End If

        ElseIf StrComp(sWidgetName, TopSalesItemByMargin_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridTopSalesItemByMarginFilter.Visibility = Windows.Visibility.Visible Then
                gridTopSalesItemByMarginFilter.Visibility = Windows.Visibility.Collapsed
                SaveTopSalesItemByMarginSettings()
            End If

        ElseIf StrComp(sWidgetName, TopSalesItemByValue_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridTopSalesItemByValueFilter.Visibility = Windows.Visibility.Visible Then
                gridTopSalesItemByValueFilter.Visibility = Windows.Visibility.Collapsed
                SaveTopSalesItemByValueSettings()
            End If

        ElseIf StrComp(sWidgetName, ItemSalesAndPurchase_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridItemSalesAndPurchaseFilter.Visibility = Windows.Visibility.Visible Then
                gridItemSalesAndPurchaseFilter.Visibility = Windows.Visibility.Collapsed
                SaveItemSalesAndPurchaseSettings()
            End If

        ElseIf StrComp(sWidgetName, ItemQuantity_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridItemQuantityFilter.Visibility = Windows.Visibility.Visible Then
                gridItemQuantityFilter.Visibility = Windows.Visibility.Collapsed
                SaveItemQuantitySettings()
            End If

        ElseIf StrComp(sWidgetName, ItemSalesReport_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridItemSalesReportFilter.Visibility = Windows.Visibility.Visible Then
                gridItemSalesReportFilter.Visibility = Windows.Visibility.Collapsed
                SaveItemSalesReportSettings()
            End If

        End If

        ' Restores the idle label for every Tag, matched or not.
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.ToolTip = "Edit Widget Settings"

    End Sub

    ''' <summary>
    ''' Only the three top-sales charts respond. A Pin-kind button clears the chart's local Height
    ''' so the chart takes its size from the layout again. A Close-kind button pins the chart to 190
    ''' units. Any other button kind, and any other widget, is left unchanged.
    ''' </summary>
    Private Sub MaximizeElement_Click(sender As Object, e As RoutedEventArgs)
        Dim sndBtn As DevExpress.Xpf.LayoutControl.GroupBoxButton
        sndBtn = sender
        ' Exits when there is no sender button to read a Tag from.
        If sndBtn Is Nothing Then
            Exit Sub
        End If

        Dim sWidgetName As String = sndBtn.Tag.ToString
        If StrComp(sWidgetName, TopSalesItemByQty_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            ' ClearValue removes the locally set value rather than assigning a new one, so
            ' whatever non-local Height applies takes over again.
            If sndBtn.Kind = DevExpress.Xpf.LayoutControl.GroupBoxButtonKind.Pin Then
                ' pin is not checked, element is maximized
                topSalesItemByQtyChart.ClearValue(HeightProperty)
            Else
                If sndBtn.Kind = DevExpress.Xpf.LayoutControl.GroupBoxButtonKind.Close Then
                    ' checked, element is small
                    topSalesItemByQtyChart.Height = 190
                End If
            End If

        ElseIf StrComp(sWidgetName, TopSalesItemByMargin_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If sndBtn.Kind = DevExpress.Xpf.LayoutControl.GroupBoxButtonKind.Pin Then
                ' pin is not checked, element is maximized
                topSalesItemByMarginChart.ClearValue(HeightProperty)
            Else
                If sndBtn.Kind = DevExpress.Xpf.LayoutControl.GroupBoxButtonKind.Close Then
                    ' checked, element is small
                    topSalesItemByMarginChart.Height = 190
                End If
            End If

        ElseIf StrComp(sWidgetName, TopSalesItemByValue_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If sndBtn.Kind = DevExpress.Xpf.LayoutControl.GroupBoxButtonKind.Pin Then
                ' pin is not checked, element is maximized
                topSalesItemByValueChart.ClearValue(HeightProperty)
            Else
                If sndBtn.Kind = DevExpress.Xpf.LayoutControl.GroupBoxButtonKind.Close Then
                    ' checked, element is small
                    topSalesItemByValueChart.Height = 190
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' The DataContext of the clicked Button is the ButtonInfo that carries the widget Tag.
    ''' Refreshing reuses the widget's Save...Settings routine, and this handler does no other
    ''' reload.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As RoutedEventArgs)
        Dim sndBtn As DevExpress.Xpf.Editors.ButtonInfo
        sndBtn = CType(sender, System.Windows.Controls.Button).DataContext
        If sndBtn Is Nothing Then
            Exit Sub
        End If

        Dim sWidgetName As String = sndBtn.Tag.ToString
        If StrComp(sWidgetName, TopSalesItemByQty_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            SaveTopSalesItemByQtySettings()
        ElseIf StrComp(sWidgetName, TopSalesItemByMargin_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            SaveTopSalesItemByMarginSettings()
        ElseIf StrComp(sWidgetName, TopSalesItemByValue_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            SaveTopSalesItemByValueSettings()
        ElseIf StrComp(sWidgetName, ItemSalesAndPurchase_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            SaveItemSalesAndPurchaseSettings()
        ElseIf StrComp(sWidgetName, ItemQuantity_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            SaveItemQuantitySettings()
        ElseIf StrComp(sWidgetName, ItemSalesReport_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            SaveItemSalesReportSettings()
        End If

    End Sub

    ''' <summary>
    ''' Removes the widget's group box from the layout and its tag from lstWidgetsTagsCollection in
    ''' the same branch, so the two stay in step. The picker is then rebuilt from that list.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As RoutedEventArgs)
        Dim sndBtn As DevExpress.Xpf.Editors.ButtonInfo
        sndBtn = CType(sender, System.Windows.Controls.Button).DataContext
        If sndBtn Is Nothing Then
            Exit Sub
        End If

        Dim sWidgetName As String = sndBtn.Tag.ToString
        If StrComp(sWidgetName, TopSalesItemByQty_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            ' remove top items by qty widget and from widget list in Add Widgets box
            flcDashboard.Children.Remove(gbTopSalesItemByQty)
            lstWidgetsTagsCollection.Remove(TopSalesItemByQty_GroupBoxName_Tag)
        ElseIf StrComp(sWidgetName, TopSalesItemByMargin_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            ' remove top items by margin widget and from widget list in Add Widgets box
            flcDashboard.Children.Remove(gbTopSalesItemByMargin)
            lstWidgetsTagsCollection.Remove(TopSalesItemByMargin_GroupBoxName_Tag)
        ElseIf StrComp(sWidgetName, TopSalesItemByValue_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            ' remove top items by value widget and from widget list in Add Widgets box
            flcDashboard.Children.Remove(gbTopSalesItemByValue)
            lstWidgetsTagsCollection.Remove(TopSalesItemByValue_GroupBoxName_Tag)
        ElseIf StrComp(sWidgetName, ItemSalesAndPurchase_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            ' remove item sales and purchase widget and from widget list in Add Widgets box
            flcDashboard.Children.Remove(gbItemSalesAndPurchase)
            lstWidgetsTagsCollection.Remove(ItemSalesAndPurchase_GroupBoxName_Tag)
        ElseIf StrComp(sWidgetName, ItemQuantity_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            ' remove item quantity widget and from widget list in Add Widgets box
            flcDashboard.Children.Remove(gbItemQuantity)
            lstWidgetsTagsCollection.Remove(ItemQuantity_GroupBoxName_Tag)
        ElseIf StrComp(sWidgetName, ItemSalesReport_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            ' remove item sales report widget and from widget list in Add Widgets box
            flcDashboard.Children.Remove(gbItemSalesReport)
            lstWidgetsTagsCollection.Remove(ItemSalesReport_GroupBoxName_Tag)
        End If

        ' update list of selected widgets in Add Widgets box
        lstBoxAddWidgets.SelectedItems.Clear()
        SetSelectedItemsInWidgetListBox()
    End Sub

#End Region

#Region "ITEM SALES REPORT WIDGET EVENTS"

    ''' <summary>
    ''' Maps the preset to a From/To range ending today. For example, if today is 15 March, "This
    ''' week" gives 8 March to 15 March (seven days back, not the calendar week) and "This month"
    ''' gives 1 March to 15 March. "Current Year" and "Personalized" both start at
    ''' dteCurrentYearBegan, but only "Personalized" enables the pickers for editing.
    ''' </summary>
    Private Sub cboItemSalesReportFilter_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Select Case cboItemSalesReportFilter.SelectedIndex
            Case 0 'Today
                ' Dates are assigned to Text, so they are turned into strings in the current
                ' culture's short format.
                dpItemSalesReportFrom.Text = Date.Today
                dpItemSalesReportTo.Text = Date.Today
            Case 1 'This week
                dpItemSalesReportFrom.Text = Date.Today.AddDays(-7)
                dpItemSalesReportTo.Text = Date.Today
            Case 2 'This month
                dpItemSalesReportFrom.Text = New Date(Date.Today.Year, Date.Today.Month, 1)
                dpItemSalesReportTo.Text = Date.Today
            Case 3 'Current Year
                dpItemSalesReportFrom.Text = Settings.mSysVariables.dteCurrentYearBegan
                dpItemSalesReportTo.Text = Date.Today
            Case 4 'Personalized
                dpItemSalesReportFrom.Text = Settings.mSysVariables.dteCurrentYearBegan
                dpItemSalesReportTo.Text = Date.Today
                dpItemSalesReportFrom.IsEnabled = True
                dpItemSalesReportTo.IsEnabled = True
        End Select
        ' This check sits outside the Select so that every index other than 4 locks the pickers,
        ' including -1 when nothing is selected. In that case the dates keep their previous
        ' values.
        If cboItemSalesReportFilter.SelectedIndex <> 4 Then
            dpItemSalesReportFrom.IsEnabled = False
            dpItemSalesReportTo.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Saves the settings, then collapses the grid before unchecking the toggle. With the grid
    ''' already collapsed, the Unchecked handler that follows skips its own save, so the settings
    ''' are saved once.
    ''' </summary>
    Private Sub btnItemSalesReportSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveItemSalesReportSettings()
        gridItemSalesReportFilter.Visibility = Windows.Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

    ''' <summary>
    ''' Follows the same save, collapse, then uncheck order as the other Save buttons, for the item
    ''' quantity widget.
    ''' </summary>
    Private Sub btnItemQuantitySaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveItemQuantitySettings()
        gridItemQuantityFilter.Visibility = Windows.Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub
#End Region

#Region "ITEM SALES AND PURCHASE WIDGET EVENTS"

    ''' <summary>
    ''' Any change in the chosen items re-runs Validation.
    ''' </summary>
    Private Sub lvItems_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Validation()
    End Sub

    ''' <summary>
    ''' Acts as a toggle. If every row is already selected, the selection is cleared; otherwise each
    ''' row is added. For example, with 5 rows and 5 selected the selection is cleared, and with 3
    ''' of 5 selected all 5 end up selected. Validation runs after either branch.
    ''' </summary>
    Private Sub btnItemSalesAndPurchaseSelectAllSettings_Click(sender As Object, e As RoutedEventArgs)

        ' With no rows there is nothing to toggle, and Validation is not run.
        If lvItems.Items.Count = 0 Then Return

        If lvItems.SelectedItems.Count = lvItems.Items.Count Then
            lvItems.SelectedItems.Clear()
        Else
            ' Rows are enumerated as DataRowView, so the list is expected to be bound to a
            ' DataView.
            For Each item As DataRowView In lvItems.Items
                lvItems.SelectedItems.Add(item)
            Next

            lvItems.Focus()
        End If

        Validation()
    End Sub

    ''' <summary>
    ''' Same preset mapping as the item sales report filter, applied to the sales and purchase date
    ''' pickers. Only index 4 leaves them editable.
    ''' </summary>
    Private Sub cboItemSalesAndPurchaseFilter_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Select Case cboItemSalesAndPurchaseFilter.SelectedIndex
            Case 0 'Today
                dpItemSalesAndPurchaseFrom.Text = Date.Today
                dpItemSalesAndPurchaseTo.Text = Date.Today
            Case 1 'This week
                dpItemSalesAndPurchaseFrom.Text = Date.Today.AddDays(-7)
                dpItemSalesAndPurchaseTo.Text = Date.Today
            Case 2 'This month
                dpItemSalesAndPurchaseFrom.Text = New Date(Date.Today.Year, Date.Today.Month, 1)
                dpItemSalesAndPurchaseTo.Text = Date.Today
            Case 3 'Current Year
                dpItemSalesAndPurchaseFrom.Text = Settings.mSysVariables.dteCurrentYearBegan
                dpItemSalesAndPurchaseTo.Text = Date.Today
            Case 4 'Personalized
                dpItemSalesAndPurchaseFrom.Text = Settings.mSysVariables.dteCurrentYearBegan
                dpItemSalesAndPurchaseTo.Text = Date.Today
                dpItemSalesAndPurchaseFrom.IsEnabled = True
                dpItemSalesAndPurchaseTo.IsEnabled = True
        End Select
        If cboItemSalesAndPurchaseFilter.SelectedIndex <> 4 Then
            dpItemSalesAndPurchaseFrom.IsEnabled = False
            dpItemSalesAndPurchaseTo.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same save, collapse, then uncheck order as the other widgets, so only one save happens.
    ''' </summary>
    Private Sub btnItemSalesAndPurchaseSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveItemSalesAndPurchaseSettings()
        gridItemSalesAndPurchaseFilter.Visibility = Windows.Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub
#End Region

#Region "TOP SALES ITEM BY QTY WIDGET EVENTS"

    ''' <summary>
    ''' Same save, collapse, then uncheck order, for the top sales by quantity widget.
    ''' </summary>
    Private Sub btnTopSalesItemByQtySaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveTopSalesItemByQtySettings()
        gridTopSalesItemByQtyFilter.Visibility = Windows.Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

#End Region

#Region "TOP SALES ITEM BY MARGIN WIDGET EVENTS"

    ''' <summary>
    ''' Same save, collapse, then uncheck order, for the top sales by margin widget.
    ''' </summary>
    Private Sub btnTopSalesItemByMarginSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveTopSalesItemByMarginSettings()
        gridTopSalesItemByMarginFilter.Visibility = Windows.Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

#End Region

#Region "TOP SALES ITEM BY VALUE WIDGET EVENTS"

    ''' <summary>
    ''' Same save, collapse, then uncheck order, for the top sales by value widget.
    ''' </summary>
    Private Sub btnTopSalesItemByValueSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveTopSalesItemByValueSettings()
        gridTopSalesItemByValueFilter.Visibility = Windows.Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

#End Region

#Region "MANDATORY DASHBOARD PROCEDURES"

    ''' <summary>
    ''' Rebuilds the dashboard from the picker's current selection. The layout control and the tag
    ''' list are cleared together, then refilled in the order of the selected items, so the two stay
    ''' aligned. This handler does not persist the layout; SaveLayout does that.
    ''' </summary>
    Private Sub btnSaveWidgets_Click(sender As Object, e As RoutedEventArgs)
        ' draw new dashboard
        flcDashboard.Children.Clear()
        ' Clearing the list here keeps it from holding tags of widgets that are no longer on the
        ' dashboard.
        lstWidgetsTagsCollection.Clear()

        For Each itm As DevExpress.Xpf.Editors.ListBoxEditItem In lstBoxAddWidgets.SelectedItems
            Dim sWidgetName As String = itm.Tag.ToString

            ' Select Case compares strings using the project's Option Compare setting, not the
            ' CompareMethod.Text used by the other handlers. Tags that match no case are skipped.
            Select Case sWidgetName
                Case TopSalesItemByQty_GroupBoxName_Tag
                    flcDashboard.Children.Add(gbTopSalesItemByQty)
                    lstWidgetsTagsCollection.Add(TopSalesItemByQty_GroupBoxName_Tag)
                Case TopSalesItemByMargin_GroupBoxName_Tag
                    flcDashboard.Children.Add(gbTopSalesItemByMargin)
                    lstWidgetsTagsCollection.Add(TopSalesItemByMargin_GroupBoxName_Tag)
                Case TopSalesItemByValue_GroupBoxName_Tag
                    flcDashboard.Children.Add(gbTopSalesItemByValue)
                    lstWidgetsTagsCollection.Add(TopSalesItemByValue_GroupBoxName_Tag)
                Case ItemSalesAndPurchase_GroupBoxName_Tag
                    flcDashboard.Children.Add(gbItemSalesAndPurchase)
                    lstWidgetsTagsCollection.Add(ItemSalesAndPurchase_GroupBoxName_Tag)
                Case ItemQuantity_GroupBoxName_Tag
                    flcDashboard.Children.Add(gbItemQuantity)
                    lstWidgetsTagsCollection.Add(ItemQuantity_GroupBoxName_Tag)
                Case ItemSalesReport_GroupBoxName_Tag
                    flcDashboard.Children.Add(gbItemSalesReport)
                    lstWidgetsTagsCollection.Add(ItemSalesReport_GroupBoxName_Tag)
            End Select
        Next

        ' collapse Add Widgets expander
        expAddWidgets.IsExpanded = False
    End Sub

    ''' <summary>
    ''' Throws away the selection made in the picker and re-selects from lstWidgetsTagsCollection,
    ''' so the picker again matches the widgets on the dashboard.
    ''' </summary>
    Private Sub btnCancelWidgets_Click(sender As Object, e As RoutedEventArgs)
        lstBoxAddWidgets.SelectedItems.Clear()
        SetSelectedItemsInWidgetListBox()
        ' collapse Add Widgets expander
        expAddWidgets.IsExpanded = False
    End Sub

    ''' <summary>
    ''' Only the item quantity and item sales report widgets export. For any other Tag the dialog is
    ''' created but never shown.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As RoutedEventArgs)
        Dim sndBtn As DevExpress.Xpf.Editors.ButtonInfo
        sndBtn = CType(sender, System.Windows.Controls.Button).DataContext
        If sndBtn Is Nothing Then
            Exit Sub
        End If

        Dim sWidgetName As String = sndBtn.Tag.ToString
        Dim xlsFile As New SaveFileDialog
        ' Only .xls is offered, which matches the XlsExportOptions passed to the grid views below.
        xlsFile.Filter = "Excel (*.xls)|*.xls;"

        If StrComp(sWidgetName, ItemQuantity_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            xlsFile.FileName = "Inventory Item Quantity"
            ' Cancelling the dialog ends the handler without writing a file.
            If xlsFile.ShowDialog <> True Then Exit Sub
            Dim sPathXLS As String
            sPathXLS = xlsFile.FileName
            If Len(sPathXLS) <> 0 Then
                ' TextExportMode.Text writes cells as their displayed text rather than as typed
                ' values.
                tableItemQuantityView.ExportToXls(sPathXLS, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
            End If
        ElseIf StrComp(sWidgetName, ItemSalesReport_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            xlsFile.FileName = "Inventory Item Sales"
            If xlsFile.ShowDialog <> True Then Exit Sub
            Dim sPathXLS As String
            sPathXLS = xlsFile.FileName
            ' Skips the export when the dialog returns an empty path.
            If Len(sPathXLS) <> 0 Then
                tableItemSalesView.ExportToXls(sPathXLS, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
            End If
        End If
    End Sub

    ' LAYOUT CONTROL FUNCTIONS
    Public Sub SaveLayout()

        ' Writes the layout control to XML in memory and hands the stream to the enterprise
        ' settings under the "Inventory" key. LoadLayout reads the same key back.
        Dim memStreamLayout As New MemoryStream
        Dim xmlWriterLayout As XmlWriter = XmlWriter.Create(memStreamLayout)
        flcDashboard.WriteToXML(xmlWriterLayout)
        ' Closing the writer flushes the buffered XML into the stream; without this the stored
        ' layout could be incomplete. The writer was created without CloseOutput, so the memory
        ' stream stays open for the save call.
        xmlWriterLayout.Close()

        Dim gSettings As New Settings.clGlobalSet(Settings.clGlobalSet.PalladiumApplication.palEnterprise)
        gSettings.SaveDashbordLayout("Inventory", memStreamLayout)
    End Sub

    Public Sub LoadLayout()
        ' Any failure while loading, including an unreadable stored layout, clears whatever was
        ' added and draws the default dashboard.
        Try
            ' Restores the layout stored under "Inventory". If nothing is stored, or the stored
            ' XML has no node named "Element", the default dashboard is drawn instead.
            Dim gSettings As New Settings.clGlobalSet(Settings.clGlobalSet.PalladiumApplication.palEnterprise)
            Dim memStreamLayout As MemoryStream = gSettings.LoadDashboardLayout("Inventory")

            Dim xmlReaderLayout As XmlReader = XmlReader.Create(memStreamLayout)
            ' A zero-length stream means no layout has been saved yet.
            If memStreamLayout.Length <> 0 Then
                Dim bFoundElement As Boolean = False
                ' Stops at the first node named "Element", start or end tag alike. This only tests
                ' for presence and does not validate the XML.
                While xmlReaderLayout.Read
                    If xmlReaderLayout.Name = "Element" Then
                        bFoundElement = True
                        Exit While

                    End If
                End While

                If Not bFoundElement Then
                    DrawNewDashboard()
                Else
                    ' The layout is fetched a second time because the first reader has already
                    ' advanced through the original stream.
                    Dim xmlReaderLoaded As XmlReader = XmlReader.Create(gSettings.LoadDashboardLayout("Inventory"))
                    flcDashboard.ReadFromXML(xmlReaderLoaded)

                    ' Rebuilds the tag list from the Tags of the restored group boxes; children
                    ' that are not GroupBoxes add nothing. The list is not cleared first, so this
                    ' step expects it to be empty on entry.
                    For idx As Integer = 0 To flcDashboard.Children.Count - 1
                        Dim groupBox As DevExpress.Xpf.LayoutControl.GroupBox = TryCast(flcDashboard.Children(idx), DevExpress.Xpf.LayoutControl.GroupBox)
                        If groupBox IsNot Nothing Then
                            lstWidgetsTagsCollection.Add(groupBox.Tag)
                        End If
                    Next

                    ' Copies the restored tags into the Add Widgets picker so its selection
                    ' matches the dashboard that was loaded.
                    SetSelectedItemsInWidgetListBox()
                End If

            Else
                DrawNewDashboard()
            End If
            xmlReaderLayout.Close()

        Catch e As Exception
            flcDashboard.Children.Clear()
            lstWidgetsTagsCollection.Clear()
            DrawNewDashboard()
        End Try
    End Sub
#End Region

End Class
End Namespace
