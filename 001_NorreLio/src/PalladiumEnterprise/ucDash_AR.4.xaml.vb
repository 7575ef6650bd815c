' Code-behind for the accounts-receivable dashboard, handling the date-range radio buttons, Excel
' exports of the grid views, per-widget settings panels, refresh and remove buttons, the widget
' picker and the customer combo. Seven widgets are dispatched by matching a control's Tag against
' a *_GroupBoxName_Tag constant, and each constant maps to one group box, one filter panel and one
' Save routine. The widgets shown in flcDashboard and the tags in lstWidgetsTagsCollection are
' kept in step, because every add, remove or clear touches both. After a removal or a cancel, the
' picker selection is cleared and rebuilt through SetSelectedItemsInWidgetListBox.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AR
    Inherits System.Windows.Controls.UserControl

#Region "Dashboard Settings"

#Region "Get Set public variables"

    'Group Box

#End Region
#End Region

    ''' <summary>
    ''' Leaving the custom quote range only locks the quote date pickers, and their text is left as
    ''' it was.
    ''' </summary>
    Private Sub rdbOpenQuotesCustom_Unchecked(sender As Object, e As RoutedEventArgs)
        dpAROpenQuotesReqFromDate.IsEnabled = False
        dpAROpenQuotesReqToDate.IsEnabled = False
    End Sub

    ''' <summary>
    ''' Choosing "All" locks the order pickers and fills them with the current year's start through
    ''' today, so the pickers still show what "All" covers.
    ''' </summary>
    Private Sub rdbOpenOrderAll_Checked(sender As Object, e As RoutedEventArgs)
        dpAROpenOrdersReqFromDate.IsEnabled = False
        dpAROpenOrdersReqToDate.IsEnabled = False
        ' Text is given a Date here, which relies on implicit conversion to the picker's string
        ' form.
        dpAROpenOrdersReqFromDate.Text = Settings.mSysVariables.dteCurrentYearBegan
        dpAROpenOrdersReqToDate.Text = Date.Today
    End Sub

    ''' <summary>
    ''' Unlocks the pickers when "All" is left, so whichever radio handler runs last decides their
    ''' final enabled state.
    ''' </summary>
    Private Sub rdbOpenOrderAll_Unchecked(sender As Object, e As RoutedEventArgs)
        dpAROpenOrdersReqFromDate.IsEnabled = True
        dpAROpenOrdersReqToDate.IsEnabled = True
    End Sub

    ''' <summary>
    ''' A custom range starts as a one-day span, with both pickers set to today and unlocked for
    ''' editing.
    ''' </summary>
    Private Sub rdbOpenOrderCustom_Checked(sender As Object, e As RoutedEventArgs)
        dpAROpenOrdersReqFromDate.IsEnabled = True
        dpAROpenOrdersReqToDate.IsEnabled = True
        dpAROpenOrdersReqFromDate.Text = Date.Today
        dpAROpenOrdersReqToDate.Text = Date.Today
    End Sub

    ''' <summary>
    ''' Locks the pickers when the custom option is left but keeps the dates the user typed.
    ''' </summary>
    Private Sub rdbOpenOrderCustom_Unchecked(sender As Object, e As RoutedEventArgs)
        dpAROpenOrdersReqFromDate.IsEnabled = False
        dpAROpenOrdersReqToDate.IsEnabled = False
    End Sub

    ''' <summary>
    ''' The six export handlers share one pattern: a suggested file name, an .xls filter, then
    ''' ExportToXls on a single table view.
    ''' </summary>
    Private Sub btnSalesComparisonExport_Click(sender As Object, e As RoutedEventArgs)
        Dim slfdReport As New Microsoft.Win32.SaveFileDialog()
        slfdReport.FileName = "New vs Old Customer Sales Comparison"
        slfdReport.Filter = "Excel (*.xls)|*.xls;"

        Dim sFileName As String
        ' ShowDialog returns Nullable(Of Boolean), so the export proceeds unless the result is
        ' explicitly False. OK gives True, (True = False) is False, and Not makes it True, so the
        ' export runs. Cancel gives False and the export is skipped.
        If Not (slfdReport.ShowDialog = False).GetValueOrDefault() Then
            sFileName = slfdReport.FileName
            ' Len returns a length and VB treats any nonzero value as True, so an empty file name
            ' skips the export.
            If Len(sFileName) Then
                tableSalesComparisonView.ExportToXls(sFileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exports the open-orders view through the same dialog and empty-name checks as above.
    ''' </summary>
    Private Sub btnAROpenOrdersExport_Click(sender As Object, e As RoutedEventArgs)
        Dim slfdReport As New Microsoft.Win32.SaveFileDialog()
        slfdReport.FileName = "Account Receivable Open Orders"
        slfdReport.Filter = "Excel (*.xls)|*.xls;"

        Dim sFileName As String
        If Not (slfdReport.ShowDialog = False).GetValueOrDefault() Then
            sFileName = slfdReport.FileName
            If Len(sFileName) Then
                tableAROpenOrdersView.ExportToXls(sFileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exports the open-quotes view through the same dialog and empty-name checks.
    ''' </summary>
    Private Sub btnAROpenQuotesExport_Click(sender As Object, e As RoutedEventArgs)
        Dim slfdReport As New Microsoft.Win32.SaveFileDialog()
        slfdReport.FileName = "Account Receivable Open Quotes"
        slfdReport.Filter = "Excel (*.xls)|*.xls;"

        Dim sFileName As String
        If Not (slfdReport.ShowDialog = False).GetValueOrDefault() Then
            sFileName = slfdReport.FileName
            If Len(sFileName) Then
                tableAROpenQuotesView.ExportToXls(sFileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exports the sales view, with the same checks.
    ''' </summary>
    Private Sub btnSalesExport_Click(sender As Object, e As RoutedEventArgs)
        Dim slfdReport As New Microsoft.Win32.SaveFileDialog()
        slfdReport.FileName = "Account Receivable Sales"
        slfdReport.Filter = "Excel (*.xls)|*.xls;"

        Dim sFileName As String
        If Not (slfdReport.ShowDialog = False).GetValueOrDefault() Then
            sFileName = slfdReport.FileName
            If Len(sFileName) Then
                tableSalesView.ExportToXls(sFileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exports the sales-mix view, with the same checks.
    ''' </summary>
    Private Sub btnSalesMixExport_Click(sender As Object, e As RoutedEventArgs)
        Dim slfdReport As New Microsoft.Win32.SaveFileDialog()
        slfdReport.FileName = "Account Receivable Sales Mix"
        slfdReport.Filter = "Excel (*.xls)|*.xls;"

        Dim sFileName As String
        If Not (slfdReport.ShowDialog = False).GetValueOrDefault() Then
            sFileName = slfdReport.FileName
            If Len(sFileName) Then
                tableSalesMixView.ExportToXls(sFileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exports the customer-sales view, with the same checks.
    ''' </summary>
    Private Sub btnCustomerSalesExport_Click(sender As Object, e As RoutedEventArgs)
        Dim slfdReport As New Microsoft.Win32.SaveFileDialog()
        slfdReport.FileName = "Account Receivable Customer Sales"
        slfdReport.Filter = "Excel (*.xls)|*.xls;"

        Dim sFileName As String
        If Not (slfdReport.ShowDialog = False).GetValueOrDefault() Then
            sFileName = slfdReport.FileName
            If Len(sFileName) Then
                tableCustomerSalesView.ExportToXls(sFileName)
            End If
        End If
    End Sub

#Region "Checked and Unchecked Event of Toggle ButtonTool for user to edit the widget settings"

    ''' <summary>
    ''' Opens a widget's settings. The toggle's Tag selects one of seven widgets, compared
    ''' case-insensitively via CompareMethod.Text, and that widget's filter panel is shown.
    ''' </summary>
    Private Sub EditElement_Checked(sender As Object, e As RoutedEventArgs)
        ' Kept in a shared field that is overwritten on every toggle, so it always refers to the
        ' button toggled last.
        tgbEditSettings = DirectCast(sender, ToggleButton)

        ' The toggle must carry a Tag, because ToString is called on it directly.
        Dim strTag As String = tgbEditSettings.Tag.ToString
        If StrComp(strTag, AROpenOrders_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            ' The Save routine runs only when the panel was actually collapsed, so a Checked event
            ' on an already open panel does not save again.
            If gridAROpenOrdersFilter.Visibility = Visibility.Collapsed Then
                gridAROpenOrdersFilter.Visibility = Visibility.Visible
                SaveAROpenOrdersSettings()
            End If
        ElseIf StrComp(strTag, AROpenQuotes_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridAROpenQuotesFilter.Visibility = Visibility.Collapsed Then
                gridAROpenQuotesFilter.Visibility = Visibility.Visible
                SaveAROpenQuotesSettings()
            End If
        ElseIf StrComp(strTag, Sales_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If spSalesChild.Visibility = Visibility.Collapsed Then
                spSalesChild.Visibility = Visibility.Visible
                SaveSalesSettings()
            End If
        ElseIf StrComp(strTag, DueBalances_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If spDueBalancesChild.Visibility = Visibility.Collapsed Then
                spDueBalancesChild.Visibility = Visibility.Visible
                SaveDueBalancesSettings()
            End If
        ElseIf StrComp(strTag, SalesMix_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If spSalesMixChild.Visibility = Visibility.Collapsed Then
                spSalesMixChild.Visibility = Visibility.Visible
                SaveSalesMixSettings()
            End If
        ElseIf StrComp(strTag, CustomerSales_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridCustomerSalesFilter.Visibility = Visibility.Collapsed Then
                gridCustomerSalesFilter.Visibility = Visibility.Visible
                SaveCustomerSalesSettings()
            End If
        ElseIf StrComp(strTag, SalesComparison_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridSalesComparisonFilter.Visibility = Visibility.Collapsed Then
                gridSalesComparisonFilter.Visibility = Visibility.Visible
                SaveSalesComparisonSettings()
            End If
        End If

        ' Change Edit button property
        tgbEditSettings.Content = "Close Settings"
        ' Runs for every tag, including one matching no widget, so the caption changes even when
        ' no panel moves.
        tgbEditSettings.ToolTip = "Close Widget Settings"
    End Sub

    ''' <summary>
    ''' Mirrors EditElement_Checked by hiding the panel and calling the same Save routine, but only
    ''' when the panel was visible.
    ''' </summary>
    Private Sub EditElement_Unchecked(sender As Object, e As RoutedEventArgs)
        tgbEditSettings = DirectCast(sender, ToggleButton)

        Dim strTag As String = tgbEditSettings.Tag.ToString
        If StrComp(strTag, AROpenOrders_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridAROpenOrdersFilter.Visibility = Visibility.Visible Then
                gridAROpenOrdersFilter.Visibility = Visibility.Collapsed
                SaveAROpenOrdersSettings()
            End If
        ElseIf StrComp(strTag, AROpenQuotes_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridAROpenQuotesFilter.Visibility = Visibility.Visible Then
                gridAROpenQuotesFilter.Visibility = Visibility.Collapsed
                SaveAROpenQuotesSettings()
            End If
        ElseIf StrComp(strTag, Sales_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If spSalesChild.Visibility = Visibility.Visible Then
                spSalesChild.Visibility = Visibility.Collapsed
                SaveSalesSettings()
            End If
        ElseIf StrComp(strTag, DueBalances_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If spDueBalancesChild.Visibility = Visibility.Visible Then
                spDueBalancesChild.Visibility = Visibility.Collapsed
                SaveDueBalancesSettings()
            End If
        ElseIf StrComp(strTag, SalesMix_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If spSalesMixChild.Visibility = Visibility.Visible Then
                spSalesMixChild.Visibility = Visibility.Collapsed
                SaveSalesMixSettings()
            End If
        ElseIf StrComp(strTag, CustomerSales_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridCustomerSalesFilter.Visibility = Visibility.Visible Then
                gridCustomerSalesFilter.Visibility = Visibility.Collapsed
                SaveCustomerSalesSettings()
            End If
        ElseIf StrComp(strTag, SalesComparison_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridSalesComparisonFilter.Visibility = Visibility.Visible Then
                gridSalesComparisonFilter.Visibility = Visibility.Collapsed
                SaveSalesComparisonSettings()
            End If
        End If

        ' Restores the caption and tooltip shown before the panel opened.
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.ToolTip = "Edit Widget Settings"
    End Sub

#End Region

#Region "Save and Refresh Data of Widget"
    ''' <summary>
    ''' Refresh buttons sit inside a DevExpress button template, so the widget is identified through
    ''' the ButtonInfo carried as the sender's DataContext.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As RoutedEventArgs)
        ' DirectCast throws if the sender is not a Button or if the DataContext is a
        ' non-ButtonInfo object. Only a Nothing DataContext reaches the guard below.
        Dim buttonInfo As DevExpress.Xpf.Editors.ButtonInfo = DirectCast(DirectCast(sender, System.Windows.Controls.Button).DataContext, DevExpress.Xpf.Editors.ButtonInfo)
        If buttonInfo Is Nothing Then Return

        ' A refresh runs only the matching Save routine, the same one called when a settings panel
        ' opens or closes. A tag matching no widget does nothing.
        Dim strTag As String = buttonInfo.Tag.ToString
        If StrComp(strTag, AROpenOrders_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            SaveAROpenOrdersSettings()
        ElseIf StrComp(strTag, AROpenQuotes_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            SaveAROpenQuotesSettings()
        ElseIf StrComp(strTag, Sales_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            SaveSalesSettings()
        ElseIf StrComp(strTag, DueBalances_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            SaveDueBalancesSettings()
        ElseIf StrComp(strTag, SalesMix_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            SaveSalesMixSettings()
        ElseIf StrComp(strTag, CustomerSales_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            SaveCustomerSalesSettings()
        ElseIf StrComp(strTag, SalesComparison_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            SaveSalesComparisonSettings()
        End If
    End Sub
#End Region

#Region "Remove"
    ''' <summary>
    ''' Removes one widget by taking its group box out of flcDashboard and its tag out of
    ''' lstWidgetsTagsCollection, so the two stay in step.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As RoutedEventArgs)
        Dim buttonInfo As DevExpress.Xpf.Editors.ButtonInfo = DirectCast(DirectCast(sender, System.Windows.Controls.Button).DataContext, DevExpress.Xpf.Editors.ButtonInfo)
        If buttonInfo Is Nothing Then Return

        Dim strTag As String = buttonInfo.Tag.ToString
        If StrComp(strTag, AROpenOrders_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            flcDashboard.Children.Remove(gbAROpenOrders)
            lstWidgetsTagsCollection.Remove(AROpenOrders_GroupBoxName_Tag)

        ElseIf StrComp(strTag, AROpenQuotes_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            flcDashboard.Children.Remove(gbAROpenQuotes)
            lstWidgetsTagsCollection.Remove(AROpenQuotes_GroupBoxName_Tag)

        ElseIf StrComp(strTag, Sales_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            flcDashboard.Children.Remove(gbSales)
            lstWidgetsTagsCollection.Remove(Sales_GroupBoxName_Tag)

        ElseIf StrComp(strTag, DueBalances_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            flcDashboard.Children.Remove(gbDueBalances)
            lstWidgetsTagsCollection.Remove(DueBalances_GroupBoxName_Tag)

        ElseIf StrComp(strTag, SalesMix_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            flcDashboard.Children.Remove(gbSalesMix)
            lstWidgetsTagsCollection.Remove(SalesMix_GroupBoxName_Tag)

        ElseIf StrComp(strTag, CustomerSales_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            flcDashboard.Children.Remove(gbCustomerSales)
            lstWidgetsTagsCollection.Remove(CustomerSales_GroupBoxName_Tag)

        ElseIf StrComp(strTag, SalesComparison_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            flcDashboard.Children.Remove(gbSalesComparison)
            lstWidgetsTagsCollection.Remove(SalesComparison_GroupBoxName_Tag)

        End If
        ' The tag list is updated before this point, so the cleared picker selection is rebuilt by
        ' SetSelectedItemsInWidgetListBox after the removal.
        lstBoxAddWidgets.SelectedItems.Clear()
        SetSelectedItemsInWidgetListBox()

    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds the dashboard from scratch. Both the panel children and the tag list are emptied,
    ''' then each selected picker item re-adds its group box and tag in the order SelectedItems
    ''' yields them. For example, selecting only Sales and DueBalances leaves exactly those two
    ''' widgets, and any others are dropped.
    ''' </summary>
    Private Sub btnSaveWidgets_Click(sender As Object, e As RoutedEventArgs)
        flcDashboard.Children.Clear()
        lstWidgetsTagsCollection.Clear()

        For Each item As DevExpress.Xpf.Editors.ListBoxEditItem In lstBoxAddWidgets.SelectedItems
            ' Select Case compares strings by the file's Option Compare setting, unlike the
            ' StrComp text comparisons used elsewhere. An item whose Tag matches no case is
            ' skipped.
            Select Case item.Tag.ToString
                Case AROpenOrders_GroupBoxName_Tag
                    flcDashboard.Children.Add(gbAROpenOrders)
                    lstWidgetsTagsCollection.Add(AROpenOrders_GroupBoxName_Tag)

                Case AROpenQuotes_GroupBoxName_Tag
                    flcDashboard.Children.Add(gbAROpenQuotes)
                    lstWidgetsTagsCollection.Add(AROpenQuotes_GroupBoxName_Tag)

                Case Sales_GroupBoxName_Tag
                    flcDashboard.Children.Add(gbSales)
                    lstWidgetsTagsCollection.Add(Sales_GroupBoxName_Tag)

                Case DueBalances_GroupBoxName_Tag
                    flcDashboard.Children.Add(gbDueBalances)
                    lstWidgetsTagsCollection.Add(DueBalances_GroupBoxName_Tag)

                Case SalesMix_GroupBoxName_Tag
                    flcDashboard.Children.Add(gbSalesMix)
                    lstWidgetsTagsCollection.Add(SalesMix_GroupBoxName_Tag)

                Case CustomerSales_GroupBoxName_Tag
                    flcDashboard.Children.Add(gbCustomerSales)
                    lstWidgetsTagsCollection.Add(CustomerSales_GroupBoxName_Tag)

                Case SalesComparison_GroupBoxName_Tag
                    flcDashboard.Children.Add(gbSalesComparison)
                    lstWidgetsTagsCollection.Add(SalesComparison_GroupBoxName_Tag)
            End Select
        Next

        ' Collapsing the expander closes the picker once the new layout has been applied.
        expAddWidgets.IsExpanded = False
    End Sub

    ''' <summary>
    ''' Discards unsaved picker choices by clearing the selection and rebuilding it through
    ''' SetSelectedItemsInWidgetListBox. The dashboard itself is not touched.
    ''' </summary>
    Private Sub btnCancelWidgets_Click(sender As Object, e As RoutedEventArgs)
        lstBoxAddWidgets.SelectedItems.Clear()
        SetSelectedItemsInWidgetListBox()
        expAddWidgets.IsExpanded = False
    End Sub

    Private Sub cboCustomerCategory_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ' Convert.ToString turns a Nothing SelectedValue into an empty string, so GetCustomersData
        ' receives "" when no category is selected.
        Dim dtSource = GetCustomersData(Convert.ToString(cboCustomerCategory.SelectedValue)).AsEnumerable()
        ' Projects each row into an anonymous item with a combined display text. For example,
        ' "C100" and "Retail" give "C100 (Retail)", and a DBNull description reads as Nothing,
        ' which VB string + treats as "", giving "C100 ()". The query is deferred and runs when
        ' the combo enumerates it.
        cboCustomers.ItemsSource = From row In dtSource Select strCustName = row.Field(Of String)("strCustName"), strCustDesc = row.Field(Of String)("strCustDesc"), strCustNameCustDesc = row.Field(Of String)("strCustName") + " (" + row.Field(Of String)("strCustDesc") + ")"
        ' Every category change selects the first customer, the "<< All >>" row.
        cboCustomers.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Runs all seven Save routines one after another, including for widgets that are not currently
    ''' on the dashboard.
    ''' </summary>
    Private Sub btnRefreshAllWidgets_Click(sender As Object, e As RoutedEventArgs)
        SaveAROpenOrdersSettings()
        SaveAROpenQuotesSettings()
        SaveSalesSettings()
        SaveSalesMixSettings()
        SaveDueBalancesSettings()
        SaveCustomerSalesSettings()
        SaveSalesComparisonSettings()
    End Sub

End Class
End Namespace
