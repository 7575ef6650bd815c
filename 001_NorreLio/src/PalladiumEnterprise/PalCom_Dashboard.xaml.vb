' Builds the two accounts-payable dashboard panels, purchase invoices and purchases mix, in two
' phases each. The BeforeLoadData method creates or reuses a DevExpress group box registered by
' name on flcDashboard and disables it. It then applies a resource template and assembles a hidden
' filter panel of combo boxes, from/to date editors and buttons inside the section's stack panel.
' The AfterLoadData method appends the generated grid or chart below that filter panel, nests the
' stack panel in its scroll viewer, sets that as the group box content and enables the box. The
' AfterLoadData step relies on the group box that the BeforeLoadData step creates, so each pair
' must run in that order.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.LayoutControl

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AccountsPayable
    Inherits System.Windows.Controls.UserControl
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Created on first use by the matching BeforeLoadData method and kept for the life of the
    ''' control, so later loads reset the same instance instead of registering a new one.
    ''' </summary>
    Private gbPurchases As DevExpress.Xpf.LayoutControl.GroupBox 'Purchases Filters
    Private gbPurchasesMix As DevExpress.Xpf.LayoutControl.GroupBox 'Purchases Mix Filters
    ''' <summary>
    ''' One string serves as the group box Name, its Tag and the key registered in flcDashboard's
    ''' name scope, so the three stay in step; changing it changes how the box is found by name.
    ''' </summary>
    Private Const Purchases_GroupBoxName_Tag As String = "gbPurchases" 'used as both the group box name & tag
    Private Const PurchasesMix_GroupBoxName_Tag As String = "gbPurchasesMix" 'used as both the group box name & tag

    'Purchases

    'Purchases Mix

    Private Sub LoadPurchasesUIBeforeLoadData()
        'Purchasess
        If IsNothing(Me.gbPurchases) Then
            ' Only the first call creates and registers the box; RegisterName rejects a name
            ' already in the scope, so the IsNothing guard keeps repeat calls from registering it
            ' twice.
            Me.gbPurchases = New DevExpress.Xpf.LayoutControl.GroupBox
            flcDashboard.RegisterName(Purchases_GroupBoxName_Tag, Me.gbPurchases)
        End If
        ' Stays disabled while the filters are built and until LoadPurchasesUIAfterLoadData fills
        ' in the grid and re-enables it.
        gbPurchases.IsEnabled = False
        gbPurchases.Header = String.Format("Purchase Invoices")
        ' Width is taken once from the dashboard's current rendered width, less 50 units, e.g.
        ' 1000 gives 950; it is a plain assignment, so later resizes of flcDashboard do not change
        ' it, while the height is fixed at 250.
        gbPurchases.Width = flcDashboard.ActualWidth - 50
        gbPurchases.Height = 250
        gbPurchases.Name = Purchases_GroupBoxName_Tag
        gbPurchases.Tag = Purchases_GroupBoxName_Tag

        gbPurchases.MinimizeElementVisibility = Visibility.Visible

        ' Set Control Template for Buttons 
        Dim myButtonTemplate As ControlTemplate = New ControlTemplate()
        ' The empty ControlTemplate made above is discarded at once; FindResource searches this
        ' control's resources and its ancestors and throws if the key is absent. This section uses
        ' the grid-settings template, the mix section a different one.
        myButtonTemplate = CType(Me.FindResource("gbGridSettingsControlTemplate"), ControlTemplate)
        gbPurchases.Template = myButtonTemplate

        'parent panel
        svPurchases.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spPurchases.HorizontalAlignment = Windows.HorizontalAlignment.Left
        spPurchases.VerticalAlignment = Windows.VerticalAlignment.Top

        'child panel
        spPurchasesChild.HorizontalAlignment = Windows.HorizontalAlignment.Left
        spPurchasesChild.VerticalAlignment = Windows.VerticalAlignment.Top
        ' Hidden rather than Collapsed, so the filter panel keeps its layout space while invisible
        ' and the grid added later sits below that reserved area.
        spPurchasesChild.Visibility = Visibility.Hidden
        'Create Grid for Purchases Time Range Filter

        Dim gridPurchasesFilter1 As New Grid()

        ' First filter row: one 35-unit row with a 50-unit label column and a 110-unit column
        ' holding the 100-wide time-frame combo box, leaving 10 units of spacing.
        Dim row1 As New RowDefinition()
        row1.Height = New GridLength(35)
        gridPurchasesFilter1.RowDefinitions.Add(row1)

        Dim col0 As New ColumnDefinition()
        col0.Width = New GridLength(50)
        gridPurchasesFilter1.ColumnDefinitions.Add(col0)

        Dim col1 As New ColumnDefinition()
        col1.Width = New GridLength(110)
        gridPurchasesFilter1.ColumnDefinitions.Add(col1)

        'Label
        Dim lblPurchasesFilter As New TextBlock()
        Grid.SetRow(lblPurchasesFilter, 0)
        Grid.SetColumn(lblPurchasesFilter, 0)
        lblPurchasesFilter.Text = "Filter:"
        lblPurchasesFilter.FontSize = 12
        lblPurchasesFilter.HorizontalAlignment = Windows.HorizontalAlignment.Left
        lblPurchasesFilter.VerticalAlignment = Windows.VerticalAlignment.Top
        lblPurchasesFilter.Margin = New Thickness(5, 0, 0, 0)
        gridPurchasesFilter1.Children.Add(lblPurchasesFilter)

        'Filter Combobox
        Grid.SetRow(cboPurchasesTimeFrame, 0)
        Grid.SetColumn(cboPurchasesTimeFrame, 1)
        cboPurchasesTimeFrame.HorizontalAlignment = Windows.HorizontalAlignment.Left
        cboPurchasesTimeFrame.VerticalAlignment = Windows.VerticalAlignment.Top
        cboPurchasesTimeFrame.Width = 100
        cboPurchasesTimeFrame.Items.Add("Current Month")
        cboPurchasesTimeFrame.Items.Add("Current Week")
        cboPurchasesTimeFrame.Items.Add("Custom")
        ' The handler is attached before SelectedIndex is set, so selecting "Current Month" at
        ' index 0 raises SelectionChanged and runs the handler once during setup.
        AddHandler cboPurchasesTimeFrame.SelectionChanged, AddressOf cboPurchasesTimeFrame_SelectionChanged
        cboPurchasesTimeFrame.SelectedIndex = 0
        gridPurchasesFilter1.Children.Add(cboPurchasesTimeFrame)

        spPurchasesChild.Children.Add(gridPurchasesFilter1)

        '2nd row date range filter
        Dim row2 As New RowDefinition()
        ' gridPurchasesFilter2 is a field, not a local, so rows and columns are appended to the
        ' existing grid; its four columns are 50 (From label), 110 (from date), 40 (To label) and
        ' 110 (to date), 310 units in all.
        row2.Height = New GridLength(35)
        gridPurchasesFilter2.RowDefinitions.Add(row2)

        Dim col0_2 As New ColumnDefinition()
        col0_2.Width = New GridLength(50)
        gridPurchasesFilter2.ColumnDefinitions.Add(col0_2)

        Dim col1_2 As New ColumnDefinition()
        col1_2.Width = New GridLength(110)
        gridPurchasesFilter2.ColumnDefinitions.Add(col1_2)

        Dim col2 As New ColumnDefinition()
        col2.Width = New GridLength(40)
        gridPurchasesFilter2.ColumnDefinitions.Add(col2)

        Dim col3 As New ColumnDefinition()
        col3.Width = New GridLength(110)
        gridPurchasesFilter2.ColumnDefinitions.Add(col3)

        'Labels
        Dim lblPurchasesFromDate As New TextBlock()
        Grid.SetRow(lblPurchasesFromDate, 0)
        Grid.SetColumn(lblPurchasesFromDate, 0)
        lblPurchasesFromDate.Text = "From:"
        lblPurchasesFromDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        lblPurchasesFromDate.VerticalAlignment = Windows.VerticalAlignment.Top
        lblPurchasesFromDate.Margin = New Thickness(5, 0, 0, 0)
        gridPurchasesFilter2.Children.Add(lblPurchasesFromDate)

        Grid.SetRow(dpPurchasesFromDate, 0)
        Grid.SetColumn(dpPurchasesFromDate, 1)
        dpPurchasesFromDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        dpPurchasesFromDate.VerticalAlignment = Windows.VerticalAlignment.Top
        dpPurchasesFromDate.Width = 100
        ' With null input disallowed, the date editors cannot be cleared to an empty value, so the
        ' range always has both ends.
        dpPurchasesFromDate.AllowNullInput = False
        gridPurchasesFilter2.Children.Add(dpPurchasesFromDate)

        Dim lblPurchasesToDate As New TextBlock()
        Grid.SetRow(lblPurchasesToDate, 0)
        Grid.SetColumn(lblPurchasesToDate, 2)
        lblPurchasesToDate.Text = "To:"
        lblPurchasesToDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        lblPurchasesToDate.VerticalAlignment = Windows.VerticalAlignment.Top
        lblPurchasesToDate.Margin = New Thickness(10, 0, 0, 0)
        gridPurchasesFilter2.Children.Add(lblPurchasesToDate)

        'Date Range Filter
        Grid.SetRow(dpPurchasesToDate, 0)
        Grid.SetColumn(dpPurchasesToDate, 3)
        dpPurchasesToDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        dpPurchasesToDate.VerticalAlignment = Windows.VerticalAlignment.Top
        dpPurchasesToDate.Width = 100
        dpPurchasesToDate.AllowNullInput = False
        gridPurchasesFilter2.Children.Add(dpPurchasesToDate)

        spPurchasesChild.Children.Add(gridPurchasesFilter2)

        'Create StackPanel for filer save and export buttons
        Dim spPurchasesButtons As New StackPanel
        spPurchasesButtons.Orientation = Orientation.Horizontal
        ' The 50-unit left margin matches the label column width above, lining the buttons up
        ' under the combo box and the from-date editor.
        spPurchasesButtons.Margin = New Thickness(50, 0, 0, 5)

        'Save Settings
        Dim btnPurchasesSaveSettings As New Button
        btnPurchasesSaveSettings.Name = "btnPurchasesSaveSettings"
        btnPurchasesSaveSettings.Margin = New Thickness(0, 0, 0, 0)
        btnPurchasesSaveSettings.HorizontalAlignment = Windows.HorizontalAlignment.Left
        btnPurchasesSaveSettings.VerticalAlignment = Windows.VerticalAlignment.Top
        btnPurchasesSaveSettings.Content = "Save Settings"
        AddHandler btnPurchasesSaveSettings.Click, AddressOf btnPurchasesSaveSettings_Click
        spPurchasesButtons.Children.Add(btnPurchasesSaveSettings)

        'Export List
        Dim btnPurchasesExport As New Button
        btnPurchasesExport.Name = "btnPurchasesExport"
        btnPurchasesExport.Margin = New Thickness(7, 0, 0, 0)
        btnPurchasesExport.HorizontalAlignment = Windows.HorizontalAlignment.Left
        btnPurchasesExport.VerticalAlignment = Windows.VerticalAlignment.Top
        btnPurchasesExport.Content = "Export List"
        ' Export is created and wired but starts hidden; Hidden keeps its space in the horizontal
        ' button row.
        btnPurchasesExport.Visibility = Visibility.Hidden
        AddHandler btnPurchasesExport.Click, AddressOf btnPurchasesExport_Click
        spPurchasesButtons.Children.Add(btnPurchasesExport)

        spPurchasesChild.Children.Add(spPurchasesButtons)

        ' spPurchasesChild goes into spPurchases first, so the grid added by
        ' LoadPurchasesUIAfterLoadData stacks beneath the filters.
        spPurchases.Children.Add(spPurchasesChild)
    End Sub

    Private Sub LoadPurchasesUIAfterLoadData()
        ' Requires LoadPurchasesUIBeforeLoadData to have run, since that method creates
        ' gbPurchases and fills spPurchases with the filter panel this grid follows.
        gcPurchases = GenerateFilteredPurchasesGridControl()
        spPurchases.Children.Add(gcPurchases)
        ' Nesting is group box, then scroll viewer, then stack panel (filters then grid); the
        ' viewer's automatic vertical scroll bar appears when the stack outgrows the box's fixed
        ' 250-unit height.
        svPurchases.Content = spPurchases

        gbPurchases.Content = svPurchases
        gbPurchases.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Mirrors LoadPurchasesUIBeforeLoadData for the mix chart, adding an item-category row above
    ''' the time-frame row and widening the label column to 90 units.
    ''' </summary>
    Private Sub LoadPurchasesMixUIBeforeLoadData()
        'Purchaess
        If IsNothing(Me.gbPurchasesMix) Then
            Me.gbPurchasesMix = New DevExpress.Xpf.LayoutControl.GroupBox
            flcDashboard.RegisterName(PurchasesMix_GroupBoxName_Tag, Me.gbPurchasesMix)
        End If
        gbPurchasesMix.IsEnabled = False
        gbPurchasesMix.Header = String.Format("Purchases Mix")
        gbPurchasesMix.Width = flcDashboard.ActualWidth - 50
        gbPurchasesMix.Height = 250
        gbPurchasesMix.Name = PurchasesMix_GroupBoxName_Tag
        gbPurchasesMix.Tag = PurchasesMix_GroupBoxName_Tag

        gbPurchasesMix.MinimizeElementVisibility = Visibility.Visible

        ' Set Control Template for Buttons 
        Dim myButtonTemplate As ControlTemplate = New ControlTemplate()
        ' Uses the plain settings template rather than the grid-settings one applied to the
        ' purchases box.
        myButtonTemplate = CType(Me.FindResource("gbSettingsControlTemplate"), ControlTemplate)
        gbPurchasesMix.Template = myButtonTemplate

        'parent panel
        svPurchasesMix.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spPurchasesMix.HorizontalAlignment = Windows.HorizontalAlignment.Left
        spPurchasesMix.VerticalAlignment = Windows.VerticalAlignment.Top

        'child panel
        spPurchasesMixChild.HorizontalAlignment = Windows.HorizontalAlignment.Left
        spPurchasesMixChild.VerticalAlignment = Windows.VerticalAlignment.Top
        spPurchasesMixChild.Visibility = Visibility.Hidden
        'Create Grid for Purchases Mix Item Category Filter

        Dim gridPurchasesMixFilter1 As New Grid()

        ' Two 35-unit rows: row 0 holds the item category picker, row 1 the time frame; the
        ' 90-unit label column fits the longer "Item Category:" text.
        Dim row1 As New RowDefinition()
        row1.Height = New GridLength(35)
        gridPurchasesMixFilter1.RowDefinitions.Add(row1)

        Dim row2 As New RowDefinition()
        row2.Height = New GridLength(35)
        gridPurchasesMixFilter1.RowDefinitions.Add(row2)

        Dim col0 As New ColumnDefinition()
        col0.Width = New GridLength(90)
        gridPurchasesMixFilter1.ColumnDefinitions.Add(col0)

        Dim col1 As New ColumnDefinition()
        col1.Width = New GridLength(110)
        gridPurchasesMixFilter1.ColumnDefinitions.Add(col1)

        'Label
        Dim lblPurchasesMixItemCategory As New TextBlock()
        Grid.SetRow(lblPurchasesMixItemCategory, 0)
        Grid.SetColumn(lblPurchasesMixItemCategory, 0)
        lblPurchasesMixItemCategory.Text = "Item Category:"
        lblPurchasesMixItemCategory.FontSize = 12
        lblPurchasesMixItemCategory.HorizontalAlignment = Windows.HorizontalAlignment.Left
        lblPurchasesMixItemCategory.VerticalAlignment = Windows.VerticalAlignment.Top
        lblPurchasesMixItemCategory.Margin = New Thickness(5, 0, 0, 0)
        gridPurchasesMixFilter1.Children.Add(lblPurchasesMixItemCategory)

        'Purchases Mix Item Category
        Grid.SetRow(cboPurchasesMixItemCategory, 0)
        Grid.SetColumn(cboPurchasesMixItemCategory, 1)
        cboPurchasesMixItemCategory.HorizontalAlignment = Windows.HorizontalAlignment.Left
        cboPurchasesMixItemCategory.VerticalAlignment = Windows.VerticalAlignment.Top
        cboPurchasesMixItemCategory.Width = 100
        ' Projects each row of the category table into a pair of strCategory and strDesc; the
        ' query is deferred and is enumerated when the combo box reads ItemsSource. strDesc is
        ' carried along but neither displayed nor used as the value.
        Dim item_categories = From row In GetItemCategoryData().AsEnumerable Select strCategory = row.Field(Of String)("strCategory"), strDesc = row.Field(Of String)("strDesc")
        cboPurchasesMixItemCategory.DisplayMemberPath = "strCategory"
        ' Display and value both use strCategory, so SelectedValue is the category string itself
        ' rather than the projected row.
        cboPurchasesMixItemCategory.SelectedValuePath = "strCategory"
        cboPurchasesMixItemCategory.ItemsSource = item_categories
        ' Selects the first category returned, in the data table's row order.
        cboPurchasesMixItemCategory.SelectedIndex = 0
        gridPurchasesMixFilter1.Children.Add(cboPurchasesMixItemCategory)

        'Purchase Mix Label
        Dim lblPurchasesMixFilter As New TextBlock()
        Grid.SetRow(lblPurchasesMixFilter, 1)
        Grid.SetColumn(lblPurchasesMixFilter, 0)
        lblPurchasesMixFilter.Text = "Filter:"
        lblPurchasesMixFilter.FontSize = 12
        lblPurchasesMixFilter.HorizontalAlignment = Windows.HorizontalAlignment.Left
        lblPurchasesMixFilter.VerticalAlignment = Windows.VerticalAlignment.Top
        lblPurchasesMixFilter.Margin = New Thickness(5, 0, 0, 0)
        gridPurchasesMixFilter1.Children.Add(lblPurchasesMixFilter)

        'Purchases Mix Filter Combobox
        Grid.SetRow(cboPurchasesMixTimeFrame, 1)
        Grid.SetColumn(cboPurchasesMixTimeFrame, 1)
        cboPurchasesMixTimeFrame.HorizontalAlignment = Windows.HorizontalAlignment.Left
        cboPurchasesMixTimeFrame.VerticalAlignment = Windows.VerticalAlignment.Top
        cboPurchasesMixTimeFrame.Width = 100
        cboPurchasesMixTimeFrame.Items.Add("Current Month")
        cboPurchasesMixTimeFrame.Items.Add("Current Week")
        cboPurchasesMixTimeFrame.Items.Add("Custom")
        ' As with the purchases combo box, attaching the handler before setting SelectedIndex
        ' makes it run for the initial "Current Month" selection.
        AddHandler cboPurchasesMixTimeFrame.SelectionChanged, AddressOf cboPurchasesMixTimeFrame_SelectionChanged
        cboPurchasesMixTimeFrame.SelectedIndex = 0
        gridPurchasesMixFilter1.Children.Add(cboPurchasesMixTimeFrame)
        spPurchasesMixChild.Children.Add(gridPurchasesMixFilter1)

        '2nd row date range filter
        Dim row3 As New RowDefinition()
        ' Another field grid reused across calls; its columns mirror the purchases date row except
        ' that the first is 90 units, matching the category label column above.
        row3.Height = New GridLength(35)
        gridPurchasesMixFilter2.RowDefinitions.Add(row3)

        Dim col0_2 As New ColumnDefinition()
        col0_2.Width = New GridLength(90)
        gridPurchasesMixFilter2.ColumnDefinitions.Add(col0_2)

        Dim col1_2 As New ColumnDefinition()
        col1_2.Width = New GridLength(110)
        gridPurchasesMixFilter2.ColumnDefinitions.Add(col1_2)

        Dim col2 As New ColumnDefinition()
        col2.Width = New GridLength(40)
        gridPurchasesMixFilter2.ColumnDefinitions.Add(col2)

        Dim col3 As New ColumnDefinition()
        col3.Width = New GridLength(110)
        gridPurchasesMixFilter2.ColumnDefinitions.Add(col3)

        'Labels
        Dim lblPurchasesMixFromDate As New TextBlock()
        Grid.SetRow(lblPurchasesMixFromDate, 0)
        Grid.SetColumn(lblPurchasesMixFromDate, 0)
        lblPurchasesMixFromDate.Text = "From:"
        lblPurchasesMixFromDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        lblPurchasesMixFromDate.VerticalAlignment = Windows.VerticalAlignment.Top
        lblPurchasesMixFromDate.Margin = New Thickness(5, 0, 0, 0)
        gridPurchasesMixFilter2.Children.Add(lblPurchasesMixFromDate)

        'Date Range Filter
        Grid.SetRow(dpPurchasesMixFromDate, 0)
        Grid.SetColumn(dpPurchasesMixFromDate, 1)
        dpPurchasesMixFromDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        dpPurchasesMixFromDate.VerticalAlignment = Windows.VerticalAlignment.Top
        dpPurchasesMixFromDate.Width = 100
        dpPurchasesMixFromDate.AllowNullInput = False
        gridPurchasesMixFilter2.Children.Add(dpPurchasesMixFromDate)

        Dim lblPurchasesMixToDate As New TextBlock()
        Grid.SetRow(lblPurchasesMixToDate, 0)
        Grid.SetColumn(lblPurchasesMixToDate, 2)
        lblPurchasesMixToDate.Text = "To:"
        lblPurchasesMixToDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        lblPurchasesMixToDate.VerticalAlignment = Windows.VerticalAlignment.Top
        lblPurchasesMixToDate.Margin = New Thickness(10, 0, 0, 0)
        gridPurchasesMixFilter2.Children.Add(lblPurchasesMixToDate)

        'Date Range Filter
        Grid.SetRow(dpPurchasesMixToDate, 0)
        Grid.SetColumn(dpPurchasesMixToDate, 3)
        dpPurchasesMixToDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        dpPurchasesMixToDate.VerticalAlignment = Windows.VerticalAlignment.Top
        dpPurchasesMixToDate.Width = 100
        dpPurchasesMixToDate.AllowNullInput = False
        gridPurchasesMixFilter2.Children.Add(dpPurchasesMixToDate)

        spPurchasesMixChild.Children.Add(gridPurchasesMixFilter2)

        'Purchases Mix Save Setting
        Dim btnPurchasesMixSaveSettings As New Button
        btnPurchasesMixSaveSettings.Name = "btnPurchasesMixSaveSettings"
        ' A 90-unit left margin aligns the button with the editor column; unlike the purchases
        ' section it sits directly in the child panel, with no export button.
        btnPurchasesMixSaveSettings.Margin = New Thickness(90, 0, 0, 5)
        btnPurchasesMixSaveSettings.HorizontalAlignment = Windows.HorizontalAlignment.Left
        btnPurchasesMixSaveSettings.VerticalAlignment = Windows.VerticalAlignment.Top
        btnPurchasesMixSaveSettings.Content = "Save Settings"
        AddHandler btnPurchasesMixSaveSettings.Click, AddressOf btnPurchasesMixSaveSettings_Click
        spPurchasesMixChild.Children.Add(btnPurchasesMixSaveSettings)

        spPurchasesMix.Children.Add(spPurchasesMixChild)
    End Sub

    Private Sub LoadPurchasesMixUIAfterLoadData()
        ' Same sequence as LoadPurchasesUIAfterLoadData with the generated chart in place of the
        ' grid; gbPurchasesMix must already exist from LoadPurchasesMixUIBeforeLoadData.
        purchaseMixChart = GenerateFilteredPurchasesMixChart()
        spPurchasesMix.Children.Add(purchaseMixChart)
        svPurchasesMix.Content = spPurchasesMix

        gbPurchasesMix.Content = svPurchasesMix
        gbPurchasesMix.IsEnabled = True
    End Sub

End Class
End Namespace
