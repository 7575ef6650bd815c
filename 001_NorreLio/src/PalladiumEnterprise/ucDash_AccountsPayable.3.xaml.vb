' Builds and runs the "New vs Old Vendor Purchases Comparison" widget, and handles the shared
' dashboard events for every widget. The widget is built in two steps:
' LoadPurchaseComparisonUIBeforeLoadData creates a disabled group box with its filter grid, and
' LoadPurchaseComparisonUIAfterLoadData adds the data grid and enables the box, so the first must
' run before the second. Other handlers find their target widget by matching a tag string against
' the *_GroupBoxName_Tag constants, then show or hide its filter panel, save its settings, or
' remove it. lstWidgetsTagsCollection is kept in step with the group boxes placed in
' flcDashboard.Children.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports Microsoft.Win32
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AccountsPayable
    Inherits UserControl

    ''' <summary>
    ''' Creates the group box only when the field is still Nothing, and registers it in the
    ''' dashboard's name scope under the tag, so later calls reuse the same instance. The filter
    ''' grid's rows, columns and child controls are built on each call.
    ''' </summary>
    Private Sub LoadPurchaseComparisonUIBeforeLoadData()
        If IsNothing(gbPurchaseComparison) Then
            gbPurchaseComparison = New DevExpress.Xpf.LayoutControl.GroupBox
            Me.flcDashboard.RegisterName(PurchaseComparison_GroupBoxName_Tag, gbPurchaseComparison)
        End If
        ' Stays disabled while data loads; LoadPurchaseComparisonUIAfterLoadData turns it back on.
        gbPurchaseComparison.IsEnabled = False
        gbPurchaseComparison.Header = String.Format("New vs Old Vendor Purchases Comparison")
        ' Takes half the dashboard width minus 25; at an ActualWidth of 1000 that gives 475.
        ' flcDashboard_SizeChanged uses the same formula, so change both together.
        gbPurchaseComparison.Width = Me.flcDashboard.ActualWidth / 2 - 25
        ' Name and Tag both hold the tag constant. SizeChanged finds this box by Name, and the
        ' settings, refresh and remove handlers match on the tag.
        gbPurchaseComparison.Name = PurchaseComparison_GroupBoxName_Tag
        gbPurchaseComparison.Tag = PurchaseComparison_GroupBoxName_Tag
        gbPurchaseComparison.MinimizeElementVisibility = Visibility.Visible
        Dim grpSettingsControlTemplate As New ControlTemplate
        ' The template comes from the resource key "gbGridSettingsControlTemplate". FindResource
        ' throws if that key cannot be resolved. The template created on the line above is
        ' replaced at once.
        grpSettingsControlTemplate = Me.FindResource("gbGridSettingsControlTemplate")
        gbPurchaseComparison.Template = grpSettingsControlTemplate
        Me.svPurchaseComparison.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        Me.spPurchaseComparison.HorizontalAlignment = HorizontalAlignment.Left
        Me.spPurchaseComparison.VerticalAlignment = VerticalAlignment.Top
        ' The filter panel starts hidden, and EditElement_Checked shows it when the settings
        ' toggle for this widget is checked.
        Me.gridPurchaseComparisonFilter.Visibility = Visibility.Collapsed

        ' Three fixed 35 px rows: row 0 holds the purchase date range, row 1 the vendor-since date
        ' and row 2 the buttons.
        Dim gridRow03 As New RowDefinition
        gridRow03.Height = New GridLength(35)
        Me.gridPurchaseComparisonFilter.RowDefinitions.Add(gridRow03)
        Dim gridRow04 As New RowDefinition
        gridRow04.Height = New GridLength(35)
        Me.gridPurchaseComparisonFilter.RowDefinitions.Add(gridRow04)
        Dim gridRow05 As New RowDefinition
        gridRow05.Height = New GridLength(35)
        Me.gridPurchaseComparisonFilter.RowDefinitions.Add(gridRow05)
        ' Four columns of 150, 110, 25 and 110 px hold, in order, a label, the from picker, the
        ' "To:" label and the to picker.
        Dim gridColumn01 As New ColumnDefinition
        gridColumn01.Width = New GridLength(150)
        Me.gridPurchaseComparisonFilter.ColumnDefinitions.Add(gridColumn01)
        Dim gridColumn02 As New ColumnDefinition
        gridColumn02.Width = New GridLength(110)
        Me.gridPurchaseComparisonFilter.ColumnDefinitions.Add(gridColumn02)
        Dim gridColumn03 As New ColumnDefinition
        gridColumn03.Width = New GridLength(25)
        Me.gridPurchaseComparisonFilter.ColumnDefinitions.Add(gridColumn03)
        Dim gridColumn04 As New ColumnDefinition
        gridColumn04.Width = New GridLength(110)
        Me.gridPurchaseComparisonFilter.ColumnDefinitions.Add(gridColumn04)

        Dim tbPurchaseComparisonFromDate As New TextBlock
        Grid.SetRow(tbPurchaseComparisonFromDate, 0)
        Grid.SetColumn(tbPurchaseComparisonFromDate, 0)
        tbPurchaseComparisonFromDate.Text = "Purchases Range From:"
        tbPurchaseComparisonFromDate.HorizontalAlignment = HorizontalAlignment.Left
        tbPurchaseComparisonFromDate.VerticalAlignment = VerticalAlignment.Top
        tbPurchaseComparisonFromDate.Margin = New Thickness(5, 0, 0, 0)
        Me.gridPurchaseComparisonFilter.Children.Add(tbPurchaseComparisonFromDate)

        ' dpPurchaseComparisonFromDate objects
        Grid.SetRow(dpPurchaseComparisonFromDate, 0)
        ' The date pickers are fields rather than locals created here, so other members of the
        ' class can still read their values after they are placed in the grid.
        Grid.SetColumn(dpPurchaseComparisonFromDate, 1)
        dpPurchaseComparisonFromDate.HorizontalAlignment = HorizontalAlignment.Left
        dpPurchaseComparisonFromDate.VerticalAlignment = VerticalAlignment.Top
        dpPurchaseComparisonFromDate.Width = 100
        ' The from date defaults to the start of the current year held in mSysVariables.
        ' AllowNullInput False keeps the user from clearing it, so the range always has a start.
        dpPurchaseComparisonFromDate.Text = mSysVariables.dteCurrentYearBegan
        dpPurchaseComparisonFromDate.AllowNullInput = False
        Me.gridPurchaseComparisonFilter.Children.Add(dpPurchaseComparisonFromDate)

        Dim tbPurchaseComparisonToDate As New TextBlock
        Grid.SetRow(tbPurchaseComparisonToDate, 0)
        Grid.SetColumn(tbPurchaseComparisonToDate, 2)
        tbPurchaseComparisonToDate.Text = "To:"
        tbPurchaseComparisonToDate.HorizontalAlignment = HorizontalAlignment.Left
        tbPurchaseComparisonToDate.VerticalAlignment = VerticalAlignment.Top
        tbPurchaseComparisonToDate.Margin = New Thickness(5, 0, 0, 0)
        Me.gridPurchaseComparisonFilter.Children.Add(tbPurchaseComparisonToDate)

        Grid.SetRow(dpPurchaseComparisonToDate, 0)
        Grid.SetColumn(dpPurchaseComparisonToDate, 3)
        dpPurchaseComparisonToDate.HorizontalAlignment = HorizontalAlignment.Left
        dpPurchaseComparisonToDate.VerticalAlignment = VerticalAlignment.Top
        dpPurchaseComparisonToDate.Width = 100
        ' The to date defaults to today, so the default range runs from the start of the year to
        ' today.
        dpPurchaseComparisonToDate.Text = Date.Today
        dpPurchaseComparisonToDate.Margin = New Thickness(5, 0, 0, 0)
        dpPurchaseComparisonToDate.AllowNullInput = False
        Me.gridPurchaseComparisonFilter.Children.Add(dpPurchaseComparisonToDate)

        Dim tbVendorSinceFromDate As New TextBlock
        Grid.SetRow(tbVendorSinceFromDate, 1)
        Grid.SetColumn(tbVendorSinceFromDate, 0)
        tbVendorSinceFromDate.Text = "New Vendor Created Since:"
        tbVendorSinceFromDate.HorizontalAlignment = HorizontalAlignment.Left
        tbVendorSinceFromDate.VerticalAlignment = VerticalAlignment.Top
        tbVendorSinceFromDate.Margin = New Thickness(5, 0, 0, 0)
        Me.gridPurchaseComparisonFilter.Children.Add(tbVendorSinceFromDate)

        Grid.SetRow(dpVendorSinceFromDate, 1)
        Grid.SetColumn(dpVendorSinceFromDate, 1)
        dpVendorSinceFromDate.HorizontalAlignment = HorizontalAlignment.Left
        dpVendorSinceFromDate.VerticalAlignment = VerticalAlignment.Top
        dpVendorSinceFromDate.Width = 100
        ' The new-vendor cutoff defaults to today and cannot be cleared.
        dpVendorSinceFromDate.Text = Date.Today
        dpVendorSinceFromDate.AllowNullInput = False
        Me.gridPurchaseComparisonFilter.Children.Add(dpVendorSinceFromDate)

        ' The Save Settings button sits in row 2, column 1, and its click is wired to
        ' btnPurchaseComparisonSaveSettings_Click.
        Dim btnSaveSettings As New Button
        Grid.SetRow(btnSaveSettings, 2)
        Grid.SetColumn(btnSaveSettings, 1)
        btnSaveSettings.Name = "btnPurchaseComparisonSaveSettings"
        btnSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnSaveSettings.Content = "Save Settings"
        AddHandler btnSaveSettings.Click, AddressOf btnPurchaseComparisonSaveSettings_Click
        Me.gridPurchaseComparisonFilter.Children.Add(btnSaveSettings)

        Dim btnExportBudgetList As New Button
        Grid.SetRow(btnExportBudgetList, 2)
        ' The export button shares the save button's cell. It spans columns 1 to 3, and its 95 px
        ' left margin pushes it beside the save button instead of on top of it.
        Grid.SetColumn(btnExportBudgetList, 1)
        Grid.SetColumnSpan(btnExportBudgetList, 3)
        btnExportBudgetList.Name = "btnPurchaseComparisonExport"
        btnExportBudgetList.Margin = New Thickness(95, 0, 0, 0)
        btnExportBudgetList.HorizontalAlignment = HorizontalAlignment.Left
        btnExportBudgetList.VerticalAlignment = VerticalAlignment.Top
        btnExportBudgetList.Content = "Export List"
        ' Starts collapsed, so it stays hidden until something sets its Visibility.
        btnExportBudgetList.Visibility = Visibility.Collapsed
        AddHandler btnExportBudgetList.Click, AddressOf btnPurchaseComparisonExport_Click
        Me.gridPurchaseComparisonFilter.Children.Add(btnExportBudgetList)

        ' The filter grid goes into the stack panel first, so it sits above the data grid that
        ' LoadPurchaseComparisonUIAfterLoadData appends later.
        Me.spPurchaseComparison.Children.Add(gridPurchaseComparisonFilter)
    End Sub

    ''' <summary>
    ''' Second step of the widget: appends the generated grid control under the filter grid, nests
    ''' the panels, then re-enables the box that the first step disabled.
    ''' </summary>
    Private Sub LoadPurchaseComparisonUIAfterLoadData()
        gcPurchaseComparison = GenerateFilteredPurchaseComparisonGridControl()
        Me.spPurchaseComparison.Children.Add(gcPurchaseComparison)

        ' Sets up the nesting: stack panel inside the scroll viewer, and the scroll viewer as the
        ' group box content, so a tall filter plus grid scrolls vertically.
        Me.svPurchaseComparison.Content = Me.spPurchaseComparison
        gbPurchaseComparison.Content = Me.svPurchaseComparison
        gbPurchaseComparison.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Resizes every group box on the dashboard. The comparison box gets half the width minus 25
    ''' and all others get the full width minus 50; at a width of 1200 that gives 575 and 1150. Name
    ''' and Width are reached late-bound through Object.
    ''' </summary>
    Private Sub flcDashboard_SizeChanged(sender As Object, e As SizeChangedEventArgs) Handles flcDashboard.SizeChanged
        For Each xChildObj As Object In Me.flcDashboard.Children
            If TypeOf (xChildObj) Is DevExpress.Xpf.LayoutControl.GroupBox Then
                If xChildObj.Name = PurchaseComparison_GroupBoxName_Tag Then
                    xChildObj.Width = Me.flcDashboard.ActualWidth / 2 - 25
                Else
                    xChildObj.Width = Me.flcDashboard.ActualWidth - 50
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Saves the dashboard layout whenever the layout control unloads.
    ''' </summary>
    Private Sub flcDashboard_Unloaded(sender As Object, e As RoutedEventArgs) Handles flcDashboard.Unloaded
        SaveLayout()
    End Sub

    Private Sub btnPurchaseComparisonExport_Click(sender As Object, e As RoutedEventArgs)
        ' Suggests a default file name and limits the choice to .xls files.
        Dim saveFileDialog As New SaveFileDialog()
        saveFileDialog.FileName = "New vs Old Vendor Purchases Comparison"
        saveFileDialog.Filter = "Excel (*.xls)|*.xls;"
        ' ShowDialog returns a nullable Boolean. A Nothing result makes the whole condition
        ' Nothing, which If treats as false, so the export runs only when the dialog returns True.
        If Not saveFileDialog.ShowDialog() = False Then
            Dim fileSaved As String = saveFileDialog.FileName
            ' A non-zero length converts to True, so an empty file name skips the export. The
            ' grid's table view writes the file in XLS format.
            If Len(fileSaved) Then tablePurchaseComparisonView.ExportToXls(fileSaved)
        End If
    End Sub

    ''' <summary>
    ''' "All" locks both open-order pickers and resets them to the start of the current year through
    ''' today, whatever the user had typed.
    ''' </summary>
    Private Sub rdbOpenOrderAll_Checked(sender As Object, e As RoutedEventArgs)
        Me.dpAPOpenOrdersReqFromDate.IsEnabled = False
        Me.dpAPOpenOrdersReqToDate.IsEnabled = False
        Me.dpAPOpenOrdersReqFromDate.Text = mSysVariables.dteCurrentYearBegan
        Me.dpAPOpenOrdersReqToDate.Text = Date.Today
    End Sub

    ''' <summary>
    ''' Leaving "All" unlocks the pickers but keeps their current dates.
    ''' </summary>
    Private Sub rdbOpenOrderAll_Unchecked(sender As Object, e As RoutedEventArgs)
        Me.dpAPOpenOrdersReqFromDate.IsEnabled = True
        Me.dpAPOpenOrdersReqToDate.IsEnabled = True
    End Sub

    ''' <summary>
    ''' "Custom" unlocks the pickers and sets both to today, so a custom range starts as a single
    ''' day.
    ''' </summary>
    Private Sub rdbOpenOrderCustom_Checked(sender As Object, e As RoutedEventArgs)
        Me.dpAPOpenOrdersReqFromDate.IsEnabled = True
        Me.dpAPOpenOrdersReqToDate.IsEnabled = True
        Me.dpAPOpenOrdersReqFromDate.Text = Date.Today
        Me.dpAPOpenOrdersReqToDate.Text = Date.Today
    End Sub

    ''' <summary>
    ''' Leaving "Custom" locks the pickers again without changing their dates.
    ''' </summary>
    Private Sub rdbOpenOrderCustom_Unchecked(sender As Object, e As RoutedEventArgs)
        Me.dpAPOpenOrdersReqFromDate.IsEnabled = False
        Me.dpAPOpenOrdersReqToDate.IsEnabled = False
    End Sub

    ''' <summary>
    ''' Same rules as the open-order handlers, applied to the open-quotes pickers.
    ''' </summary>
    Private Sub rdbOpenQuotesAll_Checked(sender As Object, e As RoutedEventArgs)
        Me.dpAPOpenQuotesReqFromDate.IsEnabled = False
        Me.dpAPOpenQuotesReqToDate.IsEnabled = False
        Me.dpAPOpenQuotesReqFromDate.Text = mSysVariables.dteCurrentYearBegan
        Me.dpAPOpenQuotesReqToDate.Text = Date.Today
    End Sub

    Private Sub rdbOpenQuotesAll_Unchecked(sender As Object, e As RoutedEventArgs)
        Me.dpAPOpenQuotesReqFromDate.IsEnabled = True
        Me.dpAPOpenQuotesReqToDate.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Custom open-quotes range starts as today to today and can be edited.
    ''' </summary>
    Private Sub rdbOpenQuotesCustom_Checked(sender As Object, e As RoutedEventArgs)
        Me.dpAPOpenQuotesReqFromDate.IsEnabled = True
        Me.dpAPOpenQuotesReqToDate.IsEnabled = True
        Me.dpAPOpenQuotesReqFromDate.Text = Date.Today
        Me.dpAPOpenQuotesReqToDate.Text = Date.Today
    End Sub

    Private Sub rdbOpenQuotesCustom_Unchecked(sender As Object, e As RoutedEventArgs)
        Me.dpAPOpenQuotesReqFromDate.IsEnabled = False
        Me.dpAPOpenQuotesReqToDate.IsEnabled = False
    End Sub

    ''' <summary>
    ''' The sender is stored in the shared tgbEditSettings field, and its Tag is matched
    ''' case-insensitively (CompareMethod.Text) against each widget tag. The panel is shown and
    ''' settings saved only when the panel was collapsed, so a repeated Checked event does not save
    ''' twice. With an unknown tag, only the caption changes.
    ''' </summary>
    Private Sub EditElement_Checked(sender As Object, e As RoutedEventArgs)
        tgbEditSettings = sender
        Dim strbtnEditSettingsTag As String = tgbEditSettings.Tag.ToString
        If StrComp(strbtnEditSettingsTag, APOpenOrders_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridAPOpenOrdersFilter.Visibility = Visibility.Collapsed Then
                gridAPOpenOrdersFilter.Visibility = Visibility.Visible
                SaveAPOpenOrdersSettings()
            End If
        ElseIf StrComp(strbtnEditSettingsTag, APOpenQuotes_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridAPOpenQuotesFilter.Visibility = Visibility.Collapsed Then
                gridAPOpenQuotesFilter.Visibility = Visibility.Visible
                SaveAPOpenQuotesSettings()
            End If
        ElseIf StrComp(strbtnEditSettingsTag, Purchases_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If spPurchasesChild.Visibility = Visibility.Collapsed Then
                Me.spPurchasesChild.Visibility = Visibility.Visible
                SavePurchasesSettings()
            End If
        ElseIf StrComp(strbtnEditSettingsTag, PurchasesMix_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If spPurchasesMixChild.Visibility = Visibility.Collapsed Then
                Me.spPurchasesMixChild.Visibility = Visibility.Visible
                SavePurchasesMixSettings()
            End If
        ElseIf StrComp(strbtnEditSettingsTag, PurchaseComparison_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            ' For this widget the panel shown is the filter grid built in
            ' LoadPurchaseComparisonUIBeforeLoadData.
            If gridPurchaseComparisonFilter.Visibility = Visibility.Collapsed Then
                gridPurchaseComparisonFilter.Visibility = Visibility.Visible
                SavePurchaseComparisonSettings()
            End If
        End If
        ' The caption switches whether or not a tag matched, so the toggle's text follows its
        ' checked state.
        tgbEditSettings.Content = "Close Settings"
        tgbEditSettings.ToolTip = "Close Widget Settings"
    End Sub

    ''' <summary>
    ''' Mirrors EditElement_Checked: it hides the matching panel and saves only if that panel was
    ''' visible, then restores the "Settings" caption.
    ''' </summary>
    Private Sub EditElement_Unchecked(sender As Object, e As RoutedEventArgs)
        tgbEditSettings = sender
        Dim strbtnEditSettingsTag As String = tgbEditSettings.Tag.ToString
        If StrComp(strbtnEditSettingsTag, APOpenOrders_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridAPOpenOrdersFilter.Visibility = Visibility.Visible Then
                gridAPOpenOrdersFilter.Visibility = Visibility.Collapsed
                SaveAPOpenOrdersSettings()
            End If
        ElseIf StrComp(strbtnEditSettingsTag, APOpenQuotes_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridAPOpenQuotesFilter.Visibility = Visibility.Visible Then
                gridAPOpenQuotesFilter.Visibility = Visibility.Collapsed
                SaveAPOpenQuotesSettings()
            End If
        ElseIf StrComp(strbtnEditSettingsTag, Purchases_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If spPurchasesChild.Visibility = Visibility.Visible Then
                Me.spPurchasesChild.Visibility = Visibility.Collapsed
                SavePurchasesSettings()
            End If
        ElseIf StrComp(strbtnEditSettingsTag, PurchasesMix_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If spPurchasesMixChild.Visibility = Visibility.Visible Then
                Me.spPurchasesMixChild.Visibility = Visibility.Collapsed
                SavePurchasesMixSettings()
            End If
        ElseIf StrComp(strbtnEditSettingsTag, PurchaseComparison_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridPurchaseComparisonFilter.Visibility = Visibility.Visible Then
                gridPurchaseComparisonFilter.Visibility = Visibility.Collapsed
                SavePurchaseComparisonSettings()
            End If
        End If
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.ToolTip = "Edit Widget Settings"
    End Sub

    ''' <summary>
    ''' Refresh goes through the same Save*Settings method as the settings toggle for the tagged
    ''' widget. The tag comes from the ButtonInfo in the button's DataContext, and a Nothing
    ''' DataContext does nothing. CType throws if the sender is not a Button.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As RoutedEventArgs)
        Dim btnClicked As ButtonInfo = CType(sender, Windows.Controls.Button).DataContext
        If Not btnClicked Is Nothing Then
            Dim strbtnTag As String = btnClicked.Tag.ToString
            If StrComp(strbtnTag, APOpenOrders_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                SaveAPOpenOrdersSettings()
            ElseIf StrComp(strbtnTag, APOpenQuotes_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                SaveAPOpenQuotesSettings()
            ElseIf StrComp(strbtnTag, Purchases_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                SavePurchasesSettings()
            ElseIf StrComp(strbtnTag, PurchasesMix_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                SavePurchasesMixSettings()
            ElseIf StrComp(strbtnTag, PurchaseComparison_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                SavePurchaseComparisonSettings()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the tagged widget's group box from the dashboard and its tag from
    ''' lstWidgetsTagsCollection, keeping the two in step. An unknown tag removes nothing but still
    ''' refreshes the list box.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As RoutedEventArgs)
        Dim btnClicked As ButtonInfo = CType(sender, Windows.Controls.Button).DataContext
        If Not btnClicked Is Nothing Then
            Dim strbtnTag As String = btnClicked.Tag.ToString
            If StrComp(strbtnTag, APOpenOrders_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                Me.flcDashboard.Children.Remove(gbAPOpenOrders)
                lstWidgetsTagsCollection.Remove(APOpenOrders_GroupBoxName_Tag)
            ElseIf StrComp(strbtnTag, APOpenQuotes_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                Me.flcDashboard.Children.Remove(gbAPOpenQuotes)
                lstWidgetsTagsCollection.Remove(APOpenQuotes_GroupBoxName_Tag)
            ElseIf StrComp(strbtnTag, Purchases_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                Me.flcDashboard.Children.Remove(gbPurchases)
                lstWidgetsTagsCollection.Remove(Purchases_GroupBoxName_Tag)
            ElseIf StrComp(strbtnTag, PurchasesMix_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                Me.flcDashboard.Children.Remove(gbPurchasesMix)
                lstWidgetsTagsCollection.Remove(PurchasesMix_GroupBoxName_Tag)
            ElseIf StrComp(strbtnTag, PurchaseComparison_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                Me.flcDashboard.Children.Remove(gbPurchaseComparison)
                lstWidgetsTagsCollection.Remove(PurchaseComparison_GroupBoxName_Tag)
            End If
            ' The selection is cleared before SetSelectedItemsInWidgetListBox runs, so that call
            ' starts from an empty selection.
            Me.lstBoxAddWidgets.SelectedItems.Clear()
            SetSelectedItemsInWidgetListBox()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the dashboard from scratch: children and tags are cleared, then each selected list
    ''' item adds its group box and tag in SelectedItems order. Items whose tag matches no widget
    ''' are skipped. A widget that is not selected drops off the dashboard.
    ''' </summary>
    Private Sub btnSaveWidgets_Click(sender As Object, e As RoutedEventArgs)
        Me.flcDashboard.Children.Clear()
        lstWidgetsTagsCollection.Clear()
        For Each xItem As ListBoxEditItem In Me.lstBoxAddWidgets.SelectedItems
            Select Case xItem.Tag.ToString()
                Case APOpenOrders_GroupBoxName_Tag
                    Me.flcDashboard.Children.Add(gbAPOpenOrders)
                    lstWidgetsTagsCollection.Add(APOpenOrders_GroupBoxName_Tag)
                Case APOpenQuotes_GroupBoxName_Tag
                    Me.flcDashboard.Children.Add(gbAPOpenQuotes)
                    lstWidgetsTagsCollection.Add(APOpenQuotes_GroupBoxName_Tag)
                Case Purchases_GroupBoxName_Tag
                    Me.flcDashboard.Children.Add(gbPurchases)
                    lstWidgetsTagsCollection.Add(Purchases_GroupBoxName_Tag)
                Case PurchasesMix_GroupBoxName_Tag
                    Me.flcDashboard.Children.Add(gbPurchasesMix)
                    lstWidgetsTagsCollection.Add(PurchasesMix_GroupBoxName_Tag)
                Case PurchaseComparison_GroupBoxName_Tag
                    Me.flcDashboard.Children.Add(gbPurchaseComparison)
                    lstWidgetsTagsCollection.Add(PurchaseComparison_GroupBoxName_Tag)
            End Select
        Next
        ' Collapses the widget picker after the new selection has been applied.
        Me.expAddWidgets.IsExpanded = False
    End Sub

    ''' <summary>
    ''' Discards any pending picker changes by clearing the selection and reapplying it through
    ''' SetSelectedItemsInWidgetListBox, leaving the dashboard itself untouched.
    ''' </summary>
    Private Sub btnCancelWidgets_Click(sender As Object, e As RoutedEventArgs)
        Me.lstBoxAddWidgets.SelectedItems.Clear()
        SetSelectedItemsInWidgetListBox()
        Me.expAddWidgets.IsExpanded = False
    End Sub
End Class
End Namespace
