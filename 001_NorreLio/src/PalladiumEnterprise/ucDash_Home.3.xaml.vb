' Builds three dashboard panels (Top Inventory, Bank Balances and User Performance) and keeps
' panel widths in step with the dashboard layout control. Each panel has two halves. The
' BeforeLoadData method creates or reuses the panel's GroupBox, disables it, applies a control
' template and builds its hidden filter grid the first time. The AfterLoadData method adds the
' generated chart or grid under the filter, wraps everything in a scroll viewer and enables the
' box again. The Before step must run first, because the After step writes into the GroupBox and
' stack panel that the Before step prepares.
Imports System.Windows.Media.Animation
Imports System.Data.SqlClient
Imports MahApps.Metro
Imports DevComponents.WpfDock
Imports System.Windows
Imports System.Windows.Controls
Imports DevComponents.WpfChart
Imports System.Windows.Threading
Imports DevExpress.Xpf.LayoutControl
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf.Charts
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Home
    Inherits System.Windows.Controls.UserControl

#Region "Top Inventory UI Code"

    ''' <summary>
    ''' Prepares the Top Inventory panel before its data is loaded. The group box stays disabled
    ''' until LoadTopInventoryUIAfterLoadData runs, so it cannot be used half-built.
    ''' </summary>
    Private Sub LoadTopInventoryUIBeforeLoadData()

        ' Creates the group box and registers it in flcDashboard's name scope only the first time.
        ' Registering the same name again on a later reload would throw, so the registration sits
        ' inside this check.
        If IsNothing(gbTopInventory) Then
            gbTopInventory = New DevExpress.Xpf.LayoutControl.GroupBox
            Me.flcDashboard.RegisterName(TopInventory_GroupBoxName_Tag, gbTopInventory)
        End If

        gbTopInventory.IsEnabled = False

        ' This runs outside the first-time guard below, so every call resets the "View Top" count
        ' to 5.
        Me.seInventoryViewTop.Text = 5
        gbTopInventory.Header = String.Format("Top Inventory")

        ' Half-width panel with room for spacing. For example, a decWidth of 1000 gives 1000 / 2 -
        ' 25 = 475.
        gbTopInventory.Width = Convert.ToDouble(decWidth / 2 - 25)
        ' Name and Tag both carry the constant, because flcDashboard_SizeChanged picks the full or
        ' half width by matching this Name.
        gbTopInventory.Name = TopInventory_GroupBoxName_Tag
        gbTopInventory.Tag = TopInventory_GroupBoxName_Tag
        gbTopInventory.MinimizeElementVisibility = Visibility.Visible
        gbTopInventory.MaximizeElementVisibility = Visibility.Visible

        Dim ctTemplate As New ControlTemplate
        ' FindResource throws if the key cannot be resolved, so the template resource must exist
        ' in scope. The new ControlTemplate created above is simply replaced.
        ctTemplate = Me.FindResource("gbSettingsControlTemplate")
        gbTopInventory.Template = ctTemplate
        Me.svInventory.VerticalScrollBarVisibility = ScrollBarVisibility.Auto

        Me.spTopInventory.HorizontalAlignment = HorizontalAlignment.Left
        Me.spTopInventory.VerticalAlignment = VerticalAlignment.Top

        ' The filter grid starts collapsed, so only the chart shows until the grid's visibility is
        ' changed.
        Me.gridTopInventoryFilter.Visibility = Windows.Visibility.Collapsed

        ' A Parent of Nothing means the filter grid has not yet been placed in spTopInventory, so
        ' this block runs only once. Running it again would add duplicate rows, columns, combo
        ' items and event handlers, and re-parenting the shared controls would fail.
        If IsNothing(Me.gridTopInventoryFilter.Parent) Then
        ' The layout is four fixed 35-pixel rows (view count, option, display mode, save button).
        ' Columns are a 65-pixel label column, a 120-pixel editor column and a third column taking
        ' the remaining width for the As At date picker.
        Dim gridRowDefInventoryFilter As New RowDefinition
        gridRowDefInventoryFilter.Height = New GridLength(35)
        Me.gridTopInventoryFilter.RowDefinitions.Add(gridRowDefInventoryFilter)

        Dim gridRowDefInventoryFilter2 As New RowDefinition
        gridRowDefInventoryFilter2.Height = New GridLength(35)
        Me.gridTopInventoryFilter.RowDefinitions.Add(gridRowDefInventoryFilter2)

        Dim gridRowDefInventoryFilter3 As New RowDefinition
        gridRowDefInventoryFilter3.Height = New GridLength(35)
        Me.gridTopInventoryFilter.RowDefinitions.Add(gridRowDefInventoryFilter3)

        Dim gridRowDefInventoryFilter4 As New RowDefinition
        gridRowDefInventoryFilter4.Height = New GridLength(35)
        Me.gridTopInventoryFilter.RowDefinitions.Add(gridRowDefInventoryFilter4)

        Dim gridColDefInventoryFilter As New ColumnDefinition
        gridColDefInventoryFilter.Width = New GridLength(65)
        Me.gridTopInventoryFilter.ColumnDefinitions.Add(gridColDefInventoryFilter)

        Dim gridColDefInventoryFilter2 As New ColumnDefinition
        gridColDefInventoryFilter2.Width = New GridLength(120)
        Me.gridTopInventoryFilter.ColumnDefinitions.Add(gridColDefInventoryFilter2)

        ' No width is set, so this column takes the default star sizing and fills the space left
        ' after 65 + 120 pixels.
        Dim gridColDefInventoryFilter3 As New ColumnDefinition
        Me.gridTopInventoryFilter.ColumnDefinitions.Add(gridColDefInventoryFilter3)

        Dim tblkInventoryViewTop As New TextBlock
        Grid.SetRow(tblkInventoryViewTop, 0)
        Grid.SetColumn(tblkInventoryViewTop, 0)
        tblkInventoryViewTop.Text = "View Top:"
        tblkInventoryViewTop.HorizontalAlignment = HorizontalAlignment.Left
        tblkInventoryViewTop.VerticalAlignment = VerticalAlignment.Top
        tblkInventoryViewTop.Margin = New Thickness(5, 0, 0, 0)
        Me.gridTopInventoryFilter.Children.Add(tblkInventoryViewTop)

        Grid.SetRow(Me.seInventoryViewTop, 0)
        Grid.SetColumn(Me.seInventoryViewTop, 1)

        Me.seInventoryViewTop.HorizontalAlignment = HorizontalAlignment.Left
        Me.seInventoryViewTop.VerticalAlignment = VerticalAlignment.Top
        Me.seInventoryViewTop.Width = 50
        Me.seInventoryViewTop.Height = 22
        ' The spin editor accepts only whole numbers from 1 to 20, so the top-N count stays in
        ' that range.
        Me.seInventoryViewTop.IsFloatValue = False
        Me.seInventoryViewTop.MinValue = 1
        Me.seInventoryViewTop.MaxValue = 20

        Me.gridTopInventoryFilter.Children.Add(Me.seInventoryViewTop)

        Dim tblkInventoryOptions As New TextBlock
        Grid.SetRow(tblkInventoryOptions, 1)
        Grid.SetColumn(tblkInventoryOptions, 0)
        tblkInventoryOptions.Text = "Option:"
        tblkInventoryOptions.HorizontalAlignment = HorizontalAlignment.Left
        tblkInventoryOptions.VerticalAlignment = VerticalAlignment.Top
        tblkInventoryOptions.Margin = New Thickness(5, 0, 0, 0)
        Me.gridTopInventoryFilter.Children.Add(tblkInventoryOptions)

        Grid.SetRow(Me.cboOptionsInventory, 1)
        Grid.SetColumn(Me.cboOptionsInventory, 1)
        Me.cboOptionsInventory.HorizontalAlignment = HorizontalAlignment.Left
        Me.cboOptionsInventory.VerticalAlignment = VerticalAlignment.Top
        Me.cboOptionsInventory.Width = 100
        Me.cboOptionsInventory.Items.Add("Value")
        Me.cboOptionsInventory.Items.Add("Quantity")
        ' "Value" is selected by default; index 0 and 1 map to the two items added just above.
        Me.cboOptionsInventory.SelectedIndex = 0

        Me.gridTopInventoryFilter.Children.Add(Me.cboOptionsInventory)

        Dim tblkDisplayInventory As New TextBlock
        Grid.SetRow(tblkDisplayInventory, 2)
        Grid.SetColumn(tblkDisplayInventory, 0)
        tblkDisplayInventory.Text = "Display:"
        tblkDisplayInventory.HorizontalAlignment = HorizontalAlignment.Left
        tblkDisplayInventory.VerticalAlignment = VerticalAlignment.Top
        tblkDisplayInventory.Margin = New Thickness(5, 0, 0, 0)
        Me.gridTopInventoryFilter.Children.Add(tblkDisplayInventory)

        Grid.SetRow(Me.cboDisplayInventory, 2)
        Grid.SetColumn(Me.cboDisplayInventory, 1)
        Me.cboDisplayInventory.HorizontalAlignment = HorizontalAlignment.Left
        Me.cboDisplayInventory.VerticalAlignment = VerticalAlignment.Top
        Me.cboDisplayInventory.Width = 100
        Me.cboDisplayInventory.Items.Add("Current")
        Me.cboDisplayInventory.Items.Add("As At")
        Me.cboDisplayInventory.SelectedIndex = 0

        ' The handler is attached inside the first-time block, so it fires once per selection
        ' change rather than once per reload.
        AddHandler Me.cboDisplayInventory.SelectionChanged, AddressOf cboDisplayInventory_SelectionChanged

        Me.gridTopInventoryFilter.Children.Add(Me.cboDisplayInventory)

        ' The date picker shares row 2 with the Display combo but sits in the third column. It
        ' starts collapsed and does not accept an empty date.
        Grid.SetRow(Me.dpAsAtInventory, 2)
        Grid.SetColumn(Me.dpAsAtInventory, 2)
        Me.dpAsAtInventory.HorizontalAlignment = HorizontalAlignment.Left
        Me.dpAsAtInventory.VerticalAlignment = VerticalAlignment.Top
        Me.dpAsAtInventory.Width = 100
        Me.dpAsAtInventory.Visibility = Windows.Visibility.Collapsed
        Me.dpAsAtInventory.AllowNullInput = False
        Me.gridTopInventoryFilter.Children.Add(Me.dpAsAtInventory)

        Dim btnSaveSettingsInventory As New Button
        Grid.SetRow(btnSaveSettingsInventory, 3)
        Grid.SetColumn(btnSaveSettingsInventory, 1)
        ' The element name is only set on the button; the click goes to
        ' btnTopInventorySaveSettings_Click through the handler below.
        btnSaveSettingsInventory.Name = "btnTopVendorSaveSettings"
        btnSaveSettingsInventory.HorizontalAlignment = HorizontalAlignment.Left
        btnSaveSettingsInventory.VerticalAlignment = VerticalAlignment.Top
        btnSaveSettingsInventory.Content = "Save Settings"

        AddHandler btnSaveSettingsInventory.Click, AddressOf btnTopInventorySaveSettings_Click
        Me.gridTopInventoryFilter.Children.Add(btnSaveSettingsInventory)

        ' Adding the grid here sets its Parent, which is what makes the check above skip this
        ' block on later calls.
        spTopInventory.Children.Add(gridTopInventoryFilter)
        End If
    End Sub

    ''' <summary>
    ''' Finishes the Top Inventory panel once data is available. The generated chart is placed below
    ''' the filter grid in spTopInventory, the stack panel goes into the scroll viewer, and the
    ''' viewer becomes the group box content. The group box must already exist from
    ''' LoadTopInventoryUIBeforeLoadData.
    ''' </summary>
    Private Sub LoadTopInventoryUIAfterLoadData()

        'Single Data Load
        Me.topInventoryChart = GenerateFilteredInventoryChart()

        spTopInventory.Children.Add(topInventoryChart)
        svInventory.Content = spTopInventory

        gbTopInventory.Content = svInventory

        ' Re-enables the box that the Before step disabled, so it is usable only once the chart is
        ' in place.
        gbTopInventory.IsEnabled = True
    End Sub

#End Region

#Region "Bank Balances UI Code"


    ''' <summary>
    ''' Prepares the Bank Balances panel in the same create-once, disable, then build-filter-once
    ''' pattern as Top Inventory, using the grid-oriented settings template.
    ''' </summary>
    Private Sub LoadBankBalancesUIBeforeLoadData()

        ' The box is registered in the name scope only on first creation, because a repeated
        ' RegisterName with the same name would throw.
        If IsNothing(gbBankBalances) Then
            gbBankBalances = New DevExpress.Xpf.LayoutControl.GroupBox
            Me.flcDashboard.RegisterName(BankBalances_GroupBoxName_Tag, gbBankBalances)
        End If

        gbBankBalances.IsEnabled = False

        gbBankBalances.Header = String.Format("Bank Balances")

        ' Same half-width rule as Top Inventory, so the two panels fit side by side. For example,
        ' a decWidth of 1200 gives 575 each.
        gbBankBalances.Width = Convert.ToDouble(decWidth / 2 - 25)
        gbBankBalances.Name = BankBalances_GroupBoxName_Tag
        gbBankBalances.Tag = BankBalances_GroupBoxName_Tag
        ' Only the minimize element is made visible here, unlike Top Inventory, which also shows
        ' the maximize element.
        gbBankBalances.MinimizeElementVisibility = Visibility.Visible

        Dim ctTemplate As New ControlTemplate
        ctTemplate = Me.FindResource("gbGridSettingsControlTemplate")
        gbBankBalances.Template = ctTemplate
        Me.svBankBalances.VerticalScrollBarVisibility = ScrollBarVisibility.Auto

        Me.spBankBalances.HorizontalAlignment = HorizontalAlignment.Left
        Me.spBankBalances.VerticalAlignment = VerticalAlignment.Top

        Me.gridBankBalancesFilter.Visibility = Windows.Visibility.Collapsed

        ' Builds the filter layout only while the grid has no parent, so reloads do not duplicate
        ' rows, items or click handlers.
        If IsNothing(Me.gridBankBalancesFilter.Parent) Then
        'first row of components
        Dim gridRowDefGridFilter As New RowDefinition
        gridRowDefGridFilter.Height = New GridLength(30)
        Me.gridBankBalancesFilter.RowDefinitions.Add(gridRowDefGridFilter)

        'Second row of components
        Dim gridRowDefGridFilter2 As New RowDefinition
        gridRowDefGridFilter2.Height = New GridLength(35)
        Me.gridBankBalancesFilter.RowDefinitions.Add(gridRowDefGridFilter2)

        'Third row of Components
        Dim gridRowDefGridFilter3 As New RowDefinition
        gridRowDefGridFilter3.Height = New GridLength(35)
        Me.gridBankBalancesFilter.RowDefinitions.Add(gridRowDefGridFilter3)


        ' A wider 130-pixel label column holds "Suppress Zero Balances:", and the second column
        ' takes the remaining width.
        Dim gridColDefLossGridFilter As New ColumnDefinition
        gridColDefLossGridFilter.Width = New GridLength(130)
        Me.gridBankBalancesFilter.ColumnDefinitions.Add(gridColDefLossGridFilter)

        Dim gridColDefGridFilter2 As New ColumnDefinition
        Me.gridBankBalancesFilter.ColumnDefinitions.Add(gridColDefGridFilter2)

        Dim tblkBankBalancesSupress As New TextBlock
        tblkBankBalancesSupress.Text = "Suppress Zero Balances:"
        tblkBankBalancesSupress.HorizontalAlignment = HorizontalAlignment.Left
        tblkBankBalancesSupress.VerticalAlignment = VerticalAlignment.Top
        ' The small negative top margin lifts the label to line up with the checkbox in the
        ' shorter first row.
        tblkBankBalancesSupress.Margin = New Thickness(5, -2, 0, 0)
        Grid.SetRow(tblkBankBalancesSupress, 0)
        Grid.SetColumn(tblkBankBalancesSupress, 0)
        Me.gridBankBalancesFilter.Children.Add(tblkBankBalancesSupress)

        Grid.SetRow(Me.chkBankBalanceSupress, 0)
        Grid.SetColumn(Me.chkBankBalanceSupress, 1)

        Me.chkBankBalanceSupress.HorizontalAlignment = HorizontalAlignment.Left
        Me.chkBankBalanceSupress.VerticalAlignment = VerticalAlignment.Top

        Me.gridBankBalancesFilter.Children.Add(Me.chkBankBalanceSupress)


        Dim tblkBankFilter As New TextBlock
        tblkBankFilter.Text = "Filter:"
        tblkBankFilter.HorizontalAlignment = HorizontalAlignment.Left
        tblkBankFilter.VerticalAlignment = VerticalAlignment.Top
        tblkBankFilter.Margin = New Thickness(5, 0, 0, 0)
        Grid.SetRow(tblkBankFilter, 1)
        Grid.SetColumn(tblkBankFilter, 0)
        Me.gridBankBalancesFilter.Children.Add(tblkBankFilter)

        Grid.SetRow(Me.cboBankBalancesFilter, 1)
        Grid.SetColumn(Me.cboBankBalancesFilter, 1)
        Me.cboBankBalancesFilter.HorizontalAlignment = HorizontalAlignment.Left
        Me.cboBankBalancesFilter.VerticalAlignment = VerticalAlignment.Top
        Me.cboBankBalancesFilter.Width = 100
        Me.cboBankBalancesFilter.Items.Add("Bank")
        Me.cboBankBalancesFilter.Items.Add("Cash")
        Me.cboBankBalancesFilter.Items.Add("Both")
        ' "Bank" is the default filter; the items are in the order Bank, Cash, Both at indexes 0
        ' to 2.
        Me.cboBankBalancesFilter.SelectedIndex = 0

        Me.gridBankBalancesFilter.Children.Add(Me.cboBankBalancesFilter)

        Dim btnSaveSettings As New Button
        Grid.SetRow(btnSaveSettings, 2)
        Grid.SetColumn(btnSaveSettings, 1)
        btnSaveSettings.Name = "btnBankBalancesSaveSettings"
        btnSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnSaveSettings.Content = "Save Settings"

        AddHandler btnSaveSettings.Click, AddressOf btnBankBalancesSaveSettings_Click

        Me.gridBankBalancesFilter.Children.Add(btnSaveSettings)

        Dim btnExport As New Button
        ' Export shares row 2, column 1 with Save Settings. The 95-pixel left margin places it to
        ' the right of that button instead of on top of it.
        Grid.SetRow(btnExport, 2)
        Grid.SetColumn(btnExport, 1)
        btnExport.Name = "btnAPOpenQuotesExport"
        btnExport.Margin = New Thickness(95, 0, 0, 0)
        btnExport.HorizontalAlignment = HorizontalAlignment.Left
        btnExport.VerticalAlignment = VerticalAlignment.Top
        btnExport.Content = "Export List"
        ' The export button is created collapsed, so it takes no space until something makes it
        ' visible.
        btnExport.Visibility = Visibility.Collapsed

        AddHandler btnExport.Click, AddressOf btnBankBalancesExport_Click
        Me.gridBankBalancesFilter.Children.Add(btnExport)

        ' Parenting the grid here is what the Parent check above relies on to skip this block on
        ' later calls.
        spBankBalances.Children.Add(gridBankBalancesFilter)
        End If

    End Sub

    ''' <summary>
    ''' Completes the Bank Balances panel by putting the generated grid control under the filter,
    ''' wrapping the stack panel in its scroll viewer and enabling the box disabled by the Before
    ''' step.
    ''' </summary>
    Private Sub LoadBankBalancesUIAfterLoadData()

        'Single Data Load
        Me.gcBankBalances = GenerateFilteredBankBalacesGridControl()


        spBankBalances.Children.Add(gcBankBalances)
        svBankBalances.Content = spBankBalances

        gbBankBalances.Content = svBankBalances

        gbBankBalances.IsEnabled = True
    End Sub

#End Region


    ''' <summary>
    ''' Prepares the full-width User Performance panel. Its filter has three parts stacked in
    ''' spUserPerformanceChild: a document-type picker, a From/To date range and a row of buttons.
    ''' </summary>
    Private Sub LoadUserPerformanceUIBeforeLoadData()

        ' The box is created and registered only once, because registering a duplicate name in
        ' flcDashboard would throw.
        If IsNothing(gbUserPerformance) Then
            gbUserPerformance = New DevExpress.Xpf.LayoutControl.GroupBox
            Me.flcDashboard.RegisterName(UserPerformance_GroupBoxName_Tag, gbUserPerformance)
        End If

        gbUserPerformance.IsEnabled = False

        gbUserPerformance.Header = String.Format("User Performance")

        ' Full width from the layout control's actual width. For example, 1200 gives 1150, the
        ' same total as two half panels of 575.
        gbUserPerformance.Width = Me.flcDashboard.ActualWidth - 50
        gbUserPerformance.Name = UserPerformance_GroupBoxName_Tag
        gbUserPerformance.Tag = UserPerformance_GroupBoxName_Tag
        gbUserPerformance.MinimizeElementVisibility = Visibility.Visible

        Dim ctTemplate As New ControlTemplate
        ctTemplate = Me.FindResource("gbGridSettingsControlTemplate")
        gbUserPerformance.Template = ctTemplate
        Me.svUserPerformance.VerticalScrollBarVisibility = ScrollBarVisibility.Auto

        Me.spUserPerformance.HorizontalAlignment = HorizontalAlignment.Left
        Me.spUserPerformance.VerticalAlignment = VerticalAlignment.Top

        Me.spUserPerformanceChild.HorizontalAlignment = HorizontalAlignment.Left
        Me.spUserPerformanceChild.VerticalAlignment = VerticalAlignment.Top
        ' The whole filter area is collapsed at first, so only the grid shows until the area is
        ' made visible.
        Me.spUserPerformanceChild.Visibility = Windows.Visibility.Collapsed

        ' spUserPerformanceChild gains a parent only at the end of this block, so the filter
        ' controls and handlers are built exactly once.
        If IsNothing(Me.spUserPerformanceChild.Parent) Then
        ' A local grid holds the document-type picker. One 35-pixel row has a 50-pixel label
        ' column and a 110-pixel editor column that matches the combo width.
        Dim gridDisplayFilter As New Grid
        Dim gridRowDef As New RowDefinition
        gridRowDef.Height = New GridLength(35)
        gridDisplayFilter.RowDefinitions.Add(gridRowDef)

        Dim gridColDef As New ColumnDefinition
        gridColDef.Width = New GridLength(50)
        gridDisplayFilter.ColumnDefinitions.Add(gridColDef)

        Dim gridColDef2 As New ColumnDefinition
        gridColDef2.Width = New GridLength(110)
        gridDisplayFilter.ColumnDefinitions.Add(gridColDef2)

        Dim tblkFilter As New TextBlock
        Grid.SetRow(tblkFilter, 0)
        Grid.SetColumn(tblkFilter, 0)
        tblkFilter.Text = "Filter:"
        tblkFilter.FontSize = 12
        tblkFilter.HorizontalAlignment = HorizontalAlignment.Left
        tblkFilter.VerticalAlignment = VerticalAlignment.Top
        tblkFilter.Margin = New Thickness(5, 0, 0, 0)
        gridDisplayFilter.Children.Add(tblkFilter)

        Grid.SetRow(Me.cboUserPerformanceDisplay, 0)
        Grid.SetColumn(Me.cboUserPerformanceDisplay, 1)
        Me.cboUserPerformanceDisplay.HorizontalAlignment = HorizontalAlignment.Left
        Me.cboUserPerformanceDisplay.VerticalAlignment = VerticalAlignment.Top
        Me.cboUserPerformanceDisplay.Width = 110

        ' Nine document types are added: five sales-side and four purchase-side.
        Me.cboUserPerformanceDisplay.Items.Add("Sales Quotes")
        Me.cboUserPerformanceDisplay.Items.Add("Sales Orders")
        Me.cboUserPerformanceDisplay.Items.Add("Credit Requests")
        Me.cboUserPerformanceDisplay.Items.Add("Sales Invoices")
        Me.cboUserPerformanceDisplay.Items.Add("Credit Notes")

        Me.cboUserPerformanceDisplay.Items.Add("Purchase Quotes")
        Me.cboUserPerformanceDisplay.Items.Add("Purchase Orders")
        Me.cboUserPerformanceDisplay.Items.Add("Purchase Invoices")
        Me.cboUserPerformanceDisplay.Items.Add("Debit Notes")

        ' Checked-combo style settings turn the editor into a multi-select list. All types are
        ' selected by default, and typing is disabled so only listed items can be chosen.
        Dim chkSettings As New DevExpress.Xpf.Editors.CheckedComboBoxStyleSettings
        Me.cboUserPerformanceDisplay.StyleSettings = chkSettings

        Me.cboUserPerformanceDisplay.SelectAllItems()
        Me.cboUserPerformanceDisplay.IsTextEditable = False

        gridDisplayFilter.Children.Add(Me.cboUserPerformanceDisplay)

        spUserPerformanceChild.Children.Add(gridDisplayFilter)

        ' The date-range grid is one 35-pixel row with columns of 50, 110, 40 and 110 pixels, for
        ' the From label, From picker, To label and To picker.
        Dim gridRowDefUserPerformanceFilter2 As New RowDefinition
        gridRowDefUserPerformanceFilter2.Height = New GridLength(35)
        Me.gridUserPerformanceFilter2.RowDefinitions.Add(gridRowDefUserPerformanceFilter2)

        Dim gridColDefUserPerformanceFilter As New ColumnDefinition
        gridColDefUserPerformanceFilter.Width = New GridLength(50)
        Me.gridUserPerformanceFilter2.ColumnDefinitions.Add(gridColDefUserPerformanceFilter)

        Dim gridColDefUserPerformanceFilter2 As New ColumnDefinition
        gridColDefUserPerformanceFilter2.Width = New GridLength(110)
        Me.gridUserPerformanceFilter2.ColumnDefinitions.Add(gridColDefUserPerformanceFilter2)

        Dim gridColDefUserPerformanceFilter3 As New ColumnDefinition
        gridColDefUserPerformanceFilter3.Width = New GridLength(40)
        Me.gridUserPerformanceFilter2.ColumnDefinitions.Add(gridColDefUserPerformanceFilter3)

        Dim gridColDefUserPerformanceFilter4 As New ColumnDefinition
        gridColDefUserPerformanceFilter4.Width = New GridLength(110)
        Me.gridUserPerformanceFilter2.ColumnDefinitions.Add(gridColDefUserPerformanceFilter4)

        Dim tblkDateFrom As New TextBlock
        Grid.SetRow(tblkDateFrom, 0)
        Grid.SetColumn(tblkDateFrom, 0)
        tblkDateFrom.Text = "From:"
        tblkDateFrom.HorizontalAlignment = HorizontalAlignment.Left
        tblkDateFrom.VerticalAlignment = VerticalAlignment.Top
        tblkDateFrom.Margin = New Thickness(5, 0, 0, 0)
        Me.gridUserPerformanceFilter2.Children.Add(tblkDateFrom)

        Grid.SetRow(Me.dpUserPerformanceFromDate, 0)
        Grid.SetColumn(Me.dpUserPerformanceFromDate, 1)
        Me.dpUserPerformanceFromDate.HorizontalAlignment = HorizontalAlignment.Left
        Me.dpUserPerformanceFromDate.VerticalAlignment = VerticalAlignment.Top
        Me.dpUserPerformanceFromDate.Width = 100
        ' From defaults to the current year's start date taken from mSysVariables. Because this is
        ' inside the first-time block, later reloads leave the user's chosen dates alone.
        Me.dpUserPerformanceFromDate.Text = mSysVariables.dteCurrentYearBegan
        Me.dpUserPerformanceFromDate.AllowNullInput = False
        Me.gridUserPerformanceFilter2.Children.Add(Me.dpUserPerformanceFromDate)

        Dim tblkDateto As New TextBlock
        Grid.SetRow(tblkDateto, 0)
        Grid.SetColumn(tblkDateto, 2)
        tblkDateto.Text = "To:"
        tblkDateto.HorizontalAlignment = HorizontalAlignment.Left
        tblkDateto.VerticalAlignment = VerticalAlignment.Top
        tblkDateto.Margin = New Thickness(10, 0, 0, 0)
        Me.gridUserPerformanceFilter2.Children.Add(tblkDateto)

        Grid.SetRow(Me.dpUserPerformanceToDate, 0)
        Grid.SetColumn(Me.dpUserPerformanceToDate, 3)
        Me.dpUserPerformanceToDate.HorizontalAlignment = HorizontalAlignment.Left
        Me.dpUserPerformanceToDate.VerticalAlignment = VerticalAlignment.Top
        Me.dpUserPerformanceToDate.Width = 100
        ' To defaults to today, giving a year-to-date range on first load; null input is not
        ' allowed on either picker.
        Me.dpUserPerformanceToDate.Text = Date.Today
        Me.dpUserPerformanceToDate.AllowNullInput = False
        Me.gridUserPerformanceFilter2.Children.Add(Me.dpUserPerformanceToDate)

        spUserPerformanceChild.Children.Add(Me.gridUserPerformanceFilter2)

        Dim stckPnlUserPerformance As New StackPanel
        stckPnlUserPerformance.Orientation = Orientation.Horizontal
        ' The 50-pixel left margin lines the buttons up with the editor column, after the 50-pixel
        ' label column used above.
        stckPnlUserPerformance.Margin = New Thickness(50, 0, 0, 5)

        Dim btnSaveSettings As New Button
        btnSaveSettings.Name = "btnUserPerformanceSaveSettings"
        btnSaveSettings.Margin = New Thickness(0, 0, 0, 0)
        btnSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnSaveSettings.Content = "Save Settings"

        AddHandler btnSaveSettings.Click, AddressOf btnUserPerformanceSaveSettings_Click
        stckPnlUserPerformance.Children.Add(btnSaveSettings)

        Dim btnExport As New Button
        btnExport.Name = "btnUserPerformanceExport"
        ' The 7-pixel gap separates Export from Save Settings. Export starts collapsed like the
        ' one in Bank Balances.
        btnExport.Margin = New Thickness(7, 0, 0, 0)
        btnExport.HorizontalAlignment = HorizontalAlignment.Left
        btnExport.VerticalAlignment = VerticalAlignment.Top
        btnExport.Content = "Export List"
        btnExport.Visibility = Windows.Visibility.Collapsed

        AddHandler btnExport.Click, AddressOf btnUserPerformanceExport_Click
        stckPnlUserPerformance.Children.Add(btnExport)

        spUserPerformanceChild.Children.Add(stckPnlUserPerformance)

        ' Parenting the child panel here marks the filter as built for the check above.
        spUserPerformance.Children.Add(spUserPerformanceChild)
        End If
    End Sub

    ''' <summary>
    ''' Completes the User Performance panel by adding the generated grid below the filter, setting
    ''' the scroll viewer content and enabling the box.
    ''' </summary>
    Private Sub LoadUserPerformanceUIAfterLoadData()

        'Single Data Load
        Me.gcUserPerformance = GenerateFilteredUserPerformanceGridControl()
        spUserPerformance.Children.Add(gcUserPerformance)
        svUserPerformance.Content = spUserPerformance

        gbUserPerformance.Content = svUserPerformance

        gbUserPerformance.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Resizes every GroupBox in the dashboard whenever the layout control's size changes. Sales
    ''' History and User Performance take the full width less 50 pixels; every other box takes half
    ''' less 25. For example, an ActualWidth of 1000 gives 950 for full-width boxes and 475 for
    ''' half-width boxes, so two halves match one full-width box.
    ''' </summary>
    Private Sub flcDashboard_SizeChanged(sender As Object, e As SizeChangedEventArgs) Handles flcDashboard.SizeChanged
        For Each _item In flcDashboard.Children
            ' Only GroupBox children are resized; any other element in the layout control keeps
            ' its width.
            If TypeOf _item Is DevExpress.Xpf.LayoutControl.GroupBox Then
                ' Matching is by Name, which is why each Before method sets Name to its GroupBox
                ' name constant.
                If _item.Name = SalesHistory_GroupBoxName_Tag _
                    Or _item.Name = UserPerformance_GroupBoxName_Tag Then
                    _item.Width = flcDashboard.ActualWidth - 50

                Else
                    _item.Width = flcDashboard.ActualWidth / 2 - 25
                End If
            End If
        Next
    End Sub

End Class
End Namespace
