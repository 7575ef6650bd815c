' Builds three dashboard panels (receivables balances, top vendors and top customers), each a
' DevExpress layout group box holding a scroll viewer, a stack panel, a hidden settings area and a
' chart. Each panel is prepared in two steps. A BeforeLoadData method creates or reuses the group
' box, disables it, styles it and builds its settings controls once. An AfterLoadData method then
' generates the chart, connects the content chain and re-enables the box, so the two must run in
' that order. All three boxes take their width from the shared decWidth field and use the same
' gbSettingsControlTemplate resource.
Imports NorreLio.PalladiumEnterprise
Imports DevExpress.Xpf.Charts
Imports System.Windows.Controls
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports System.Windows


Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Home
    Inherits System.Windows.Controls.UserControl

#Region "Declarations"

    ''' <summary>
    ''' Dashboard width that every group box halves: each box gets decWidth / 2 - 25, e.g. 1000
    ''' gives 475, so two boxes plus 50 spare units fill the width exactly; the result stays
    ''' non-negative only when decWidth is at least 50.
    ''' </summary>
    Private decWidth As Decimal

    ''' <summary>
    ''' Each constant is used as the name registered with flcDashboard, as the box's Name and as its
    ''' Tag, so all three carry the same string.
    ''' </summary>
    Private Const ReceivablesBalances_GroupBoxName_Tag As String = "gbReceivablesBalances"
    Private Const TopVendors_GroupBoxName_Tag As String = "gbTopVendors"
    Private Const TopCustomers_GroupBoxName_Tag As String = "gbTopCustomers"


    'Receivables Balances
    Private gbReceivablesBalances As DevExpress.Xpf.LayoutControl.GroupBox
    'Top Vendors
    Private gbTopVendors As DevExpress.Xpf.LayoutControl.GroupBox
    'Top Customers
    Private gbTopCustomers As DevExpress.Xpf.LayoutControl.GroupBox

    'Top Vendors    
    'Top Customers

    'Receivable Balances

#End Region

    Private Sub LoadReceivablesUIBeforeLoadData()
        ' Creation and RegisterName happen together only on the first call, because registering
        ' the same name twice in one name scope throws; later calls reuse the existing box.
        If IsNothing(gbReceivablesBalances) Then
            gbReceivablesBalances = New DevExpress.Xpf.LayoutControl.GroupBox
            flcDashboard.RegisterName(ReceivablesBalances_GroupBoxName_Tag, gbReceivablesBalances)
        End If
        ' The box stays disabled until LoadReceivablesUIAfterLoadData attaches the chart and sets
        ' IsEnabled back to True, so it takes no input while its data is loading.
        gbReceivablesBalances.IsEnabled = False
        'GroupBox Header
        gbReceivablesBalances.Header = "Receivables Balances"
        'GroupBox Size
        gbReceivablesBalances.Width = decWidth / 2 - 25
        'End GroupBox settings
        'GroupBox Name and Tag
        gbReceivablesBalances.Name = ReceivablesBalances_GroupBoxName_Tag
        gbReceivablesBalances.Tag = ReceivablesBalances_GroupBoxName_Tag
        'GroupBox Content
        'set the minimize element visibility
        gbReceivablesBalances.MinimizeElementVisibility = Windows.Visibility.Visible
        'get reference to the colalte example template in the resource section of the window
        Dim cnt As New ControlTemplate
        ' FindResource searches this control and its ancestors and throws when the key is missing,
        ' so the template must be defined in a reachable resource dictionary before any
        ' BeforeLoadData method runs.
        cnt = Me.FindResource("gbSettingsControlTemplate")
        'apply the template
        gbReceivablesBalances.Template = cnt

        ' Auto shows the vertical scroll bar only when the stack panel is taller than the space
        ' the group box gives it.
        svReceivables.VerticalScrollBarVisibility = ScrollBarVisibility.Auto

        spReceivables.HorizontalAlignment = HorizontalAlignment.Left
        spReceivables.VerticalAlignment = VerticalAlignment.Top

        spReceivablesChild.HorizontalAlignment = HorizontalAlignment.Left
        spReceivablesChild.VerticalAlignment = VerticalAlignment.Top
        ' This runs on every call, refreshes included, so the settings area starts hidden each
        ' time the panel reloads; Collapsed also frees its layout space.
        spReceivablesChild.Visibility = Windows.Visibility.Collapsed

        ' The settings controls are built only once; a refresh reuses them.
        If IsNothing(spReceivablesChild.Parent) Then
        ' The check uses Parent because spReceivablesChild only gets one at the end of this block.
        ' Adding an element that already has a logical parent throws, and attaching the click
        ' handler again would make one click run it more than once.
        Dim gridReceivableSettings1 As New Grid()

        ' One 35-unit row, with a 70-unit label column and a 110-unit column that holds the
        ' 100-wide combo box.
        Dim g1Row0 As New RowDefinition()
        g1Row0.Height = New GridLength(35)
        gridReceivableSettings1.RowDefinitions.Add(g1Row0)

        Dim g1Col0 As New ColumnDefinition()
        g1Col0.Width = New GridLength(70)
        gridReceivableSettings1.ColumnDefinitions.Add(g1Col0)

        Dim g1Col1 As New ColumnDefinition()
        g1Col1.Width = New GridLength(110)
        gridReceivableSettings1.ColumnDefinitions.Add(g1Col1)

        Dim tbCategory As New TextBlock
        Grid.SetRow(tbCategory, 0)
        Grid.SetColumn(tbCategory, 0)
        tbCategory.Text = "Category:"
        tbCategory.FontSize = 12
        tbCategory.HorizontalAlignment = HorizontalAlignment.Left
        tbCategory.VerticalAlignment = VerticalAlignment.Top
        tbCategory.Margin = New Thickness(5, 0, 0, 0)
        gridReceivableSettings1.Children.Add(tbCategory)


        Grid.SetRow(cboCustomerCategory, 0)
        Grid.SetColumn(cboCustomerCategory, 1)
        cboCustomerCategory.HorizontalAlignment = HorizontalAlignment.Left
        cboCustomerCategory.VerticalAlignment = VerticalAlignment.Top
        cboCustomerCategory.Width = 100
        ' Each row of GetCustomerCategoryData becomes an anonymous object with strCustCategory and
        ' strDesc. Both the displayed text and the selected value come from strCustCategory, so
        ' strDesc is carried but not shown, and a DBNull cell yields Nothing through Field(Of
        ' String).
        cboCustomerCategory.ItemsSource = From row In GetCustomerCategoryData().AsEnumerable() Select New With {.strCustCategory = row.Field(Of String)("strCustCategory"), .strDesc = row.Field(Of String)("strDesc")}
        cboCustomerCategory.DisplayMemberPath = "strCustCategory"
        cboCustomerCategory.SelectedValuePath = "strCustCategory"
        ' Preselects the first category in the order the data rows come back.
        cboCustomerCategory.SelectedIndex = 0
        gridReceivableSettings1.Children.Add(cboCustomerCategory)
        spReceivablesChild.Children.Add(gridReceivableSettings1)


        ' gridReceivablesFilter2 is a field, not a local, and gets its rows and columns only
        ' inside this once-only block, so refreshes never duplicate them. Four columns of 70, 110,
        ' 50 and 110 are defined, while only the first two receive children here.
        Dim g2Row0 As New RowDefinition()
        g2Row0.Height = New GridLength(35)
        gridReceivablesFilter2.RowDefinitions.Add(g2Row0)

        Dim g2Col0 As New ColumnDefinition()
        g2Col0.Width = New GridLength(70)
        gridReceivablesFilter2.ColumnDefinitions.Add(g2Col0)

        Dim g2Col1 As New ColumnDefinition()
        g2Col1.Width = New GridLength(110)
        gridReceivablesFilter2.ColumnDefinitions.Add(g2Col1)

        Dim g2Col2 As New ColumnDefinition()
        g2Col2.Width = New GridLength(50)
        gridReceivablesFilter2.ColumnDefinitions.Add(g2Col2)

        Dim g2Col3 As New ColumnDefinition()
        g2Col3.Width = New GridLength(110)
        gridReceivablesFilter2.ColumnDefinitions.Add(g2Col3)

        Dim tbAsAt As New TextBlock
        Grid.SetRow(tbAsAt, 0)
        Grid.SetColumn(tbAsAt, 0)
        tbAsAt.Text = "As At:"
        tbAsAt.FontSize = 12
        tbAsAt.HorizontalAlignment = HorizontalAlignment.Left
        tbAsAt.VerticalAlignment = VerticalAlignment.Top
        tbAsAt.Margin = New Thickness(5, 0, 0, 0)
        gridReceivablesFilter2.Children.Add(tbAsAt)

        Grid.SetRow(dpReceivableAsAt, 0)
        Grid.SetColumn(dpReceivableAsAt, 1)
        dpReceivableAsAt.HorizontalAlignment = HorizontalAlignment.Left
        dpReceivableAsAt.VerticalAlignment = VerticalAlignment.Top
        dpReceivableAsAt.Width = 100
        ' Date.Today is converted implicitly to text, so the editor starts on today's date;
        ' AllowNullInput False then stops the user from clearing it, so an As At date is always
        ' present.
        dpReceivableAsAt.Text = Date.Today
        dpReceivableAsAt.AllowNullInput = False
        gridReceivablesFilter2.Children.Add(dpReceivableAsAt)
        spReceivablesChild.Children.Add(gridReceivablesFilter2)

        btnReceivablesSaveSettings.Name = "btnReceivablesSaveSettings"
        btnReceivablesSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnReceivablesSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnReceivablesSaveSettings.Content = "Save Settings"
        ' The 70-unit left margin equals the label column width of the grids above, so the button
        ' lines up under the editors.
        btnReceivablesSaveSettings.Margin = New Thickness(70, 0, 0, 5)

        AddHandler btnReceivablesSaveSettings.Click, AddressOf btnReceivablesSaveSettings_Click
        spReceivablesChild.Children.Add(btnReceivablesSaveSettings)

        ' Adding the child panel here gives it the Parent that the check above looks for on the
        ' next call.
        spReceivables.Children.Add(spReceivablesChild)
        End If
    End Sub 'LoadReceivablesUIBeforeLoadData

    Private Sub LoadReceivablesUIAfterLoadData()
        'GroupBox Content
        receivablesChart = GenerateFilteredReceivableChart()
        ' The chart is appended after the settings panel in spReceivables, so it sits below the
        ' settings area; then the group box, scroll viewer and stack panel are chained together
        ' and the box is re-enabled.
        spReceivables.Children.Add(receivablesChart)
        'set the content of the scrollviewer
        svReceivables.Content = spReceivables
        'set the content of the group box
        gbReceivablesBalances.Content = svReceivables
        gbReceivablesBalances.IsEnabled = True
    End Sub 'LoadReceivablesUIAfterLoadData

    Private Sub LoadTopVendorsUIBeforeLoadData()
        ' Same create-once-and-register guard as the receivables box, for the same reason.
        If IsNothing(gbTopVendors) Then
            gbTopVendors = New DevExpress.Xpf.LayoutControl.GroupBox
            flcDashboard.RegisterName(TopVendors_GroupBoxName_Tag, gbTopVendors)
        End If
        gbTopVendors.IsEnabled = False

        'Spin Edit used for configuring the top N vendors to display
        seVendorsViewTop.Text = CStr(5)

        'GroupBox Header
        gbTopVendors.Header = "Top " & PL_NameVendors & "s"
        'GroupBox Size
        gbTopVendors.Width = decWidth / 2 - 25
        'End GroupBox settings
        'GroupBox Name and Tag
        gbTopVendors.Name = TopVendors_GroupBoxName_Tag
        gbTopVendors.Tag = TopVendors_GroupBoxName_Tag
        'GroupBox Content
        'set the minimize element visibility
        gbTopVendors.MinimizeElementVisibility = Windows.Visibility.Visible
        ' Unlike the receivables box, this box also shows the maximize element.
        gbTopVendors.MaximizeElementVisibility = Windows.Visibility.Visible
        'get reference to the colalte example template in the resource section of the window
        Dim cnt As New ControlTemplate
        cnt = Me.FindResource("gbSettingsControlTemplate")
        'apply the template
        gbTopVendors.Template = cnt

        svVendors.VerticalScrollBarVisibility = ScrollBarVisibility.Auto

        spTopVendors.HorizontalAlignment = HorizontalAlignment.Left
        spTopVendors.VerticalAlignment = VerticalAlignment.Top

        ' Hidden on each call like the receivables settings; the check below relies on
        ' gridTopVendorsFilter getting a parent when it is added to spTopVendors at the end of the
        ' block.
        gridTopVendorsFilter.Visibility = Windows.Visibility.Collapsed

        ' The filter controls are built only once; a refresh reuses them.
        If IsNothing(gridTopVendorsFilter.Parent) Then
        ' Three 35-unit rows hold the View Top, Display and save-button lines. The columns are 65
        ' and 120 units, and the third has no width set, so it takes the default star size and
        ' fills the remaining width for the As At date editor.
        Dim g1Row0 As New RowDefinition()
        g1Row0.Height = New GridLength(35)
        gridTopVendorsFilter.RowDefinitions.Add(g1Row0)

        Dim g1Row1 As New RowDefinition()
        g1Row1.Height = New GridLength(35)
        gridTopVendorsFilter.RowDefinitions.Add(g1Row1)

        Dim g1Row2 As New RowDefinition()
        g1Row2.Height = New GridLength(35)
        gridTopVendorsFilter.RowDefinitions.Add(g1Row2)

        Dim g1Col0 As New ColumnDefinition()
        g1Col0.Width = New GridLength(65)
        gridTopVendorsFilter.ColumnDefinitions.Add(g1Col0)

        Dim g1Col1 As New ColumnDefinition()
        g1Col1.Width = New GridLength(120)
        gridTopVendorsFilter.ColumnDefinitions.Add(g1Col1)

        Dim g1Col2 As New ColumnDefinition()
        gridTopVendorsFilter.ColumnDefinitions.Add(g1Col2)

        Dim tbViewTop As New TextBlock
        tbViewTop.Text = "View Top:"
        tbViewTop.HorizontalAlignment = HorizontalAlignment.Left
        tbViewTop.VerticalAlignment = VerticalAlignment.Top
        tbViewTop.Margin = New Thickness(5, 0, 0, 0)
        Grid.SetRow(tbViewTop, 0)
        Grid.SetColumn(tbViewTop, 0)
        gridTopVendorsFilter.Children.Add(tbViewTop)

        Grid.SetRow(seVendorsViewTop, 0)
        Grid.SetColumn(seVendorsViewTop, 1)
        seVendorsViewTop.HorizontalAlignment = HorizontalAlignment.Left
        seVendorsViewTop.VerticalAlignment = VerticalAlignment.Top
        seVendorsViewTop.Width = 50
        seVendorsViewTop.Height = 22
        ' Integer values only, limited by the editor to 1 through 20.
        seVendorsViewTop.IsFloatValue = False
        seVendorsViewTop.MinValue = 1
        seVendorsViewTop.MaxValue = 20
        gridTopVendorsFilter.Children.Add(seVendorsViewTop)

        Dim tbDisplay As New TextBlock
        tbDisplay.Text = "Display:"
        tbDisplay.HorizontalAlignment = HorizontalAlignment.Left
        tbDisplay.VerticalAlignment = VerticalAlignment.Top
        tbDisplay.Margin = New Thickness(5, 0, 0, 0)
        Grid.SetRow(tbDisplay, 1)
        Grid.SetColumn(tbDisplay, 0)
        gridTopVendorsFilter.Children.Add(tbDisplay)

        Grid.SetRow(cboDisplayVendors, 1)
        Grid.SetColumn(cboDisplayVendors, 1)
        cboDisplayVendors.HorizontalAlignment = HorizontalAlignment.Left
        cboDisplayVendors.VerticalAlignment = VerticalAlignment.Top
        cboDisplayVendors.Width = 100
        cboDisplayVendors.Items.Add("Current")
        cboDisplayVendors.Items.Add("As At")
        ' SelectedIndex is set before the SelectionChanged handler is attached, so the initial
        ' Current selection does not run cboDisplayVendors_SelectionChanged.
        cboDisplayVendors.SelectedIndex = 0
        AddHandler cboDisplayVendors.SelectionChanged, AddressOf cboDisplayVendors_SelectionChanged
        gridTopVendorsFilter.Children.Add(cboDisplayVendors)

        Grid.SetRow(dpAsAtVendors, 1)
        Grid.SetColumn(dpAsAtVendors, 2)
        dpAsAtVendors.HorizontalAlignment = HorizontalAlignment.Left
        dpAsAtVendors.VerticalAlignment = VerticalAlignment.Top
        dpAsAtVendors.Width = 100
        ' The As At editor starts collapsed in column 2 next to the combo box while Current is the
        ' selected choice, and with null input disallowed it always holds a date once shown.
        dpAsAtVendors.Visibility = Windows.Visibility.Collapsed
        dpAsAtVendors.AllowNullInput = False
        gridTopVendorsFilter.Children.Add(dpAsAtVendors)

        ' The save button is a local, not a field, so after this block it is reached only through
        ' the grid's children or its Name; its Click handler is attached once, together with the
        ' grid.
        Dim btnSaveSettings As New Button
        Grid.SetRow(btnSaveSettings, 2)
        Grid.SetColumn(btnSaveSettings, 1)
        btnSaveSettings.Name = "btnTopVendorSaveSettings"
        btnSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnSaveSettings.Content = "Save Settings"
        AddHandler btnSaveSettings.Click, AddressOf btnTopVendorSaveSettings_Click
        gridTopVendorsFilter.Children.Add(btnSaveSettings)

        spTopVendors.Children.Add(gridTopVendorsFilter)
        End If
    End Sub 'LoadTopVendorsUIBeforeLoadData

    Private Sub LoadTopVendorsUIAfterLoadData()
        'GroupBox Content
        'Top Vendors chart()
        topVendorChart = GenerateFilteredVendorsChart()
        spTopVendors.Children.Add(topVendorChart)
        'set the content of the scrollviewer
        svVendors.Content = spTopVendors
        'set the content of the group box
        gbTopVendors.Content = svVendors
        gbTopVendors.IsEnabled = True
    End Sub 'LoadTopVendorsUIAfterLoadData

    Private Sub LoadTopCustomersUIBeforeLoadData()
        ' Mirrors the vendors panel: the box is created and its name registered only once.
        If IsNothing(gbTopCustomers) Then
            gbTopCustomers = New DevExpress.Xpf.LayoutControl.GroupBox
            flcDashboard.RegisterName(TopCustomers_GroupBoxName_Tag, gbTopCustomers)
        End If
        gbTopCustomers.IsEnabled = False

        'Spin Edit used for configuring the top N customers to display
        seCustomersViewTop.Text = CStr(5)

        'GroupBox Header
        gbTopCustomers.Header = "Top " & PL_NameCustomer & "s"
        'GroupBox Size
        gbTopCustomers.Width = decWidth / 2 - 25
        'End GroupBox settings
        'GroupBox Name and Tag
        gbTopCustomers.Name = TopCustomers_GroupBoxName_Tag
        gbTopCustomers.Tag = TopCustomers_GroupBoxName_Tag
        'GroupBox Content
        'set the minimize element visibility
        gbTopCustomers.MinimizeElementVisibility = Windows.Visibility.Visible
        gbTopCustomers.MaximizeElementVisibility = Windows.Visibility.Visible
        'get reference to the colalte example template in the resource section of the window
        Dim cnt As New ControlTemplate
        cnt = Me.FindResource("gbSettingsControlTemplate")
        'apply the template
        gbTopCustomers.Template = cnt

        svCustomers.VerticalScrollBarVisibility = ScrollBarVisibility.Auto

        spTopCustomers.HorizontalAlignment = HorizontalAlignment.Left
        spTopCustomers.VerticalAlignment = VerticalAlignment.Top

        ' Hidden on each call; once gridTopCustomersFilter is added to spTopCustomers at the end
        ' of the block, its Parent stops the block from running again.
        gridTopCustomersFilter.Visibility = Windows.Visibility.Collapsed

        ' The filter controls are built only once; a refresh reuses them.
        If IsNothing(gridTopCustomersFilter.Parent) Then
        ' Same layout as the vendors filter: three 35-unit rows, columns of 65 and 120, and a
        ' star-sized third column for the date editor.
        Dim g1Row0 As New RowDefinition()
        g1Row0.Height = New GridLength(35)
        gridTopCustomersFilter.RowDefinitions.Add(g1Row0)

        Dim g1Row1 As New RowDefinition()
        g1Row1.Height = New GridLength(35)
        gridTopCustomersFilter.RowDefinitions.Add(g1Row1)

        Dim g1Row2 As New RowDefinition()
        g1Row2.Height = New GridLength(35)
        gridTopCustomersFilter.RowDefinitions.Add(g1Row2)

        Dim g1Col0 As New ColumnDefinition()
        g1Col0.Width = New GridLength(65)
        gridTopCustomersFilter.ColumnDefinitions.Add(g1Col0)

        Dim g1Col1 As New ColumnDefinition()
        g1Col1.Width = New GridLength(120)
        gridTopCustomersFilter.ColumnDefinitions.Add(g1Col1)

        Dim g1Col2 As New ColumnDefinition()
        gridTopCustomersFilter.ColumnDefinitions.Add(g1Col2)

        Dim tbViewTop As New TextBlock
        tbViewTop.Text = "View Top:"
        tbViewTop.HorizontalAlignment = HorizontalAlignment.Left
        tbViewTop.VerticalAlignment = VerticalAlignment.Top
        tbViewTop.Margin = New Thickness(5, 0, 0, 0)
        Grid.SetRow(tbViewTop, 0)
        Grid.SetColumn(tbViewTop, 0)
        gridTopCustomersFilter.Children.Add(tbViewTop)

        Grid.SetRow(seCustomersViewTop, 0)
        Grid.SetColumn(seCustomersViewTop, 1)
        seCustomersViewTop.HorizontalAlignment = HorizontalAlignment.Left
        seCustomersViewTop.VerticalAlignment = VerticalAlignment.Top
        seCustomersViewTop.Width = 50
        seCustomersViewTop.Height = 22
        ' Integer top-N count, limited to 1 through 20.
        seCustomersViewTop.IsFloatValue = False
        seCustomersViewTop.MinValue = 1
        seCustomersViewTop.MaxValue = 20
        gridTopCustomersFilter.Children.Add(seCustomersViewTop)

        Dim tbDisplay As New TextBlock
        tbDisplay.Text = "Display:"
        tbDisplay.HorizontalAlignment = HorizontalAlignment.Left
        tbDisplay.VerticalAlignment = VerticalAlignment.Top
        tbDisplay.Margin = New Thickness(5, 0, 0, 0)
        Grid.SetRow(tbDisplay, 1)
        Grid.SetColumn(tbDisplay, 0)
        gridTopCustomersFilter.Children.Add(tbDisplay)

        Grid.SetRow(cboDisplayCustomers, 1)
        Grid.SetColumn(cboDisplayCustomers, 1)
        cboDisplayCustomers.HorizontalAlignment = HorizontalAlignment.Left
        cboDisplayCustomers.VerticalAlignment = VerticalAlignment.Top
        cboDisplayCustomers.Width = 100
        cboDisplayCustomers.Items.Add("Current")
        cboDisplayCustomers.Items.Add("As At")
        ' The index is set before AddHandler, so building the grid does not fire
        ' cboDisplayCustomers_SelectionChanged.
        cboDisplayCustomers.SelectedIndex = 0
        AddHandler cboDisplayCustomers.SelectionChanged, AddressOf cboDisplayCustomers_SelectionChanged
        gridTopCustomersFilter.Children.Add(cboDisplayCustomers)

        Grid.SetRow(dpAsAtCustomers, 1)
        Grid.SetColumn(dpAsAtCustomers, 2)
        dpAsAtCustomers.HorizontalAlignment = HorizontalAlignment.Left
        dpAsAtCustomers.VerticalAlignment = VerticalAlignment.Top
        dpAsAtCustomers.Width = 100
        ' Starts collapsed to match the initial Current choice; AllowNullInput False keeps a date
        ' in it.
        dpAsAtCustomers.Visibility = Windows.Visibility.Collapsed
        dpAsAtCustomers.AllowNullInput = False
        gridTopCustomersFilter.Children.Add(dpAsAtCustomers)

        ' The button is not kept in a field, and its Click handler is wired once because this
        ' whole block runs only on the first build.
        Dim btnSaveSettings As New Button
        Grid.SetRow(btnSaveSettings, 2)
        Grid.SetColumn(btnSaveSettings, 1)
        btnSaveSettings.Name = "btnTopCustomerSaveSettings"
        btnSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnSaveSettings.Content = "Save Settings"
        AddHandler btnSaveSettings.Click, AddressOf btnTopCustomerSaveSettings_Click
        gridTopCustomersFilter.Children.Add(btnSaveSettings)

        spTopCustomers.Children.Add(gridTopCustomersFilter)
        End If
    End Sub 'LoadTopCustomersUIBeforeLoadData

    Private Sub LoadTopCustomersUIAfterLoadData()
        'GroupBox Content
        'Top Customers chart()
        topCustomerChart = GenerateFilteredCustomersChart()
        ' The chart goes after the filter grid in spTopCustomers, the group box, scroll viewer and
        ' stack panel are chained, and the box is re-enabled to end the loading state set in
        ' LoadTopCustomersUIBeforeLoadData.
        spTopCustomers.Children.Add(topCustomerChart)
        'set the content of the scrollviewer
        svCustomers.Content = spTopCustomers
        'set the content of the group box
        gbTopCustomers.Content = svCustomers
        gbTopCustomers.IsEnabled = True
    End Sub 'LoadTopCustomersUIAfterLoadData

End Class 'ucDash_Home
End Namespace
