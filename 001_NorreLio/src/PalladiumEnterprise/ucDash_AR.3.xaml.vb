' Builds the Sales Mix, Customer Sales and New vs Old Customer Sales Comparison panels of the
' dashboard layout control, each in two stages. Each "Before" method creates or reuses the panel's
' group box, disables it, sizes it against flcDashboard and fills a collapsed settings area with
' labels, date pickers and buttons. Each "After" method then appends the generated chart and/or
' grid, puts the stack panel in its scroll viewer and enables the box again. The two stages share
' the panel fields, so the Before method must run first for the settings area to sit above the
' data. A size handler keeps the box widths in step with the layout control, and an unload handler
' calls SaveLayout.
Imports Palladium.Common
Imports System.Windows
Imports System.Windows.Controls
Imports Palladium.BusinessService
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Excel
Imports Palladium.DataAccess
Imports Palladium.Entities
Imports NorreLio.Palladium.Filters
Imports NorreLio.Palladium.Views
Imports NorreLio.Palladium.Common
Imports Palladium.BusinessService.EmailService

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AR
    Inherits System.Windows.Controls.UserControl

#Region "Accounts Receivable"



#Region "Sales Mix"
    Private Sub LoadSalesMixUIBeforeLoadData()

        'Do not re-create after the first creation since the child controls are added to the visual tree structure of the parent group box and cannot be added twice, otherwise it will throw runtime error
        'Note that for parent group box (gbSalesMix) , we must set it to new everytime we call reload data region since spSalesMix => spSalesMixChild => svSalesMix have to be re-created 
        'to ensure it is refreshed and reflects the scroll bar correctly when container window resized after changing restore and maximize or maximize and restore
        If IsNothing(gbSalesMix) Then
            gbSalesMix = New DevExpress.Xpf.LayoutControl.GroupBox()
            ' The tag name is registered in flcDashboard's name scope only on first creation;
            ' registering the same name again would throw, which is another reason this stays
            ' inside the Nothing check.
            flcDashboard.RegisterName(SalesMix_GroupBoxName_Tag, gbSalesMix)
        End If

        ' The box stays disabled until LoadSalesMixUIAfterLoadData sets IsEnabled back to True, so
        ' the settings cannot be used before the chart and grid exist.
        gbSalesMix.IsEnabled = False
        gbSalesMix.Header = String.Format("Sales Mix")
        ' Full-width box: the layout control's current width less 50, e.g. 1050 gives 1000.
        ' flcDashboard_SizeChanged applies the same formula on resize, so both places must change
        ' together.
        gbSalesMix.Width = flcDashboard.ActualWidth - 50
        gbSalesMix.Height = 400

        ' Name and Tag both carry the registered tag. flcDashboard_SizeChanged picks out the
        ' half-width comparison box by Name, so each panel's name must stay distinct.
        gbSalesMix.Name = SalesMix_GroupBoxName_Tag
        gbSalesMix.Tag = SalesMix_GroupBoxName_Tag
        gbSalesMix.MinimizeElementVisibility = Visibility.Visible

        ' Load default grid settings template
        Dim ctFilter As ControlTemplate = New ControlTemplate
        ' The resource replaces the empty template created on the line above. FindResource throws
        ' if the key cannot be found.
        ctFilter = FindResource("gbGridSettingsControlTemplate")
        gbSalesMix.Template = ctFilter

        ' The scroll viewer gets its content only in the After stage. Auto shows the vertical bar
        ' only when the 400-high box overflows.
        svSalesMix.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spSalesMix.HorizontalAlignment = HorizontalAlignment.Left
        spSalesMix.VerticalAlignment = VerticalAlignment.Top
        spSalesMixChild.HorizontalAlignment = HorizontalAlignment.Left
        spSalesMixChild.VerticalAlignment = VerticalAlignment.Top

        ' The whole settings area starts hidden: both filter grids and the button row. Nothing in
        ' this method makes it visible again.
        spSalesMixChild.Visibility = Visibility.Collapsed
        ' The first filter grid has two 35-high rows and columns of 90 and 110, with labels in
        ' column 0 and inputs in column 1.
        Dim gridSalesMixFilter0 As New Grid
        Dim filterRowSalesMix0 As New RowDefinition
        filterRowSalesMix0.Height = New GridLength(35)
        gridSalesMixFilter0.RowDefinitions.Add(filterRowSalesMix0)

        Dim filterRow0SalesMix As New RowDefinition
        filterRow0SalesMix.Height = New GridLength(35)
        gridSalesMixFilter0.RowDefinitions.Add(filterRow0SalesMix)

        Dim colDefine0SalesMix As New ColumnDefinition
        colDefine0SalesMix.Width = New GridLength(90)
        gridSalesMixFilter0.ColumnDefinitions.Add(colDefine0SalesMix)
        Dim colDefine01SalesMix As New ColumnDefinition
        colDefine01SalesMix.Width = New GridLength(110)
        gridSalesMixFilter0.ColumnDefinitions.Add(colDefine01SalesMix)


        'Item Category Label
        Dim lblItemCategorySalesMix As New TextBlock
        Grid.SetRow(lblItemCategorySalesMix, 0)
        Grid.SetColumn(lblItemCategorySalesMix, 0)
        lblItemCategorySalesMix.Text = "Item Category:"
        lblItemCategorySalesMix.FontSize = 12
        lblItemCategorySalesMix.HorizontalAlignment = HorizontalAlignment.Left
        lblItemCategorySalesMix.VerticalAlignment = VerticalAlignment.Top
        lblItemCategorySalesMix.Margin = New Thickness(5, 0, 0, 0)
        gridSalesMixFilter0.Children.Add(lblItemCategorySalesMix)

        'Item Category DATA:
        Grid.SetRow(cboSalesMixItemCategory, 0)
        ' The category combo is a field placed at row 0, column 1. Its width of 100 leaves 10 of
        ' slack inside the 110 column.
        Grid.SetColumn(cboSalesMixItemCategory, 1)
        cboSalesMixItemCategory.HorizontalAlignment = HorizontalAlignment.Left
        cboSalesMixItemCategory.VerticalAlignment = VerticalAlignment.Top
        cboSalesMixItemCategory.Width = 100

        ' Each category row is projected into an anonymous object with strCategory and strDesc.
        ' The query is deferred and runs when the combo enumerates it. The combo both shows and
        ' returns strCategory, so the selected value is the category code, never the description.
        Dim dtItemCategory As DataTable = GetItemCategoryData()
        Dim itemCategoryFilterSalesMix = From row In dtItemCategory
                                         Select strCategory = row.Field(Of String)("strCategory"),
                                            strDesc = row.Field(Of String)("strDesc")

        cboSalesMixItemCategory.DisplayMemberPath = "strCategory"
        cboSalesMixItemCategory.SelectedValuePath = "strCategory"
        cboSalesMixItemCategory.ItemsSource = itemCategoryFilterSalesMix
        ' Defaults to the first category, in whatever order GetItemCategoryData returns the rows.
        cboSalesMixItemCategory.SelectedIndex = 0

        gridSalesMixFilter0.Children.Add(cboSalesMixItemCategory)

        Dim lblFilterSalesMix0 As New TextBlock
        Grid.SetRow(lblFilterSalesMix0, 1)
        Grid.SetColumn(lblFilterSalesMix0, 0)
        lblFilterSalesMix0.Text = "Filter:"
        lblFilterSalesMix0.FontSize = 12
        lblFilterSalesMix0.HorizontalAlignment = HorizontalAlignment.Left
        lblFilterSalesMix0.VerticalAlignment = VerticalAlignment.Top
        lblFilterSalesMix0.Margin = New Thickness(5, 0, 0, 0)
        gridSalesMixFilter0.Children.Add(lblFilterSalesMix0)

        'TIME FRAME DROPDOWN:
        ' Time Frame: Current Month, Current Week, Custom
        Grid.SetRow(cboSalesMixTimeFrame, 1)
        Grid.SetColumn(cboSalesMixTimeFrame, 1)
        cboSalesMixTimeFrame.HorizontalAlignment = HorizontalAlignment.Left
        cboSalesMixTimeFrame.VerticalAlignment = VerticalAlignment.Top
        cboSalesMixTimeFrame.Width = 100
        ' The handler is attached before SelectedIndex is set. Moving the selection from none to
        ' index 0 raises SelectionChanged, so the handler already runs once here for "Current
        ' Month".
        cboSalesMixTimeFrame.Items.Add("Current Month")
        cboSalesMixTimeFrame.Items.Add("Current Week")
        cboSalesMixTimeFrame.Items.Add("Custom")
        AddHandler cboSalesMixTimeFrame.SelectionChanged, AddressOf cboSalesMixTimeFrame_SelectionChanged
        cboSalesMixTimeFrame.SelectedIndex = 0
        gridSalesMixFilter0.Children.Add(cboSalesMixTimeFrame)
        spSalesMixChild.Children.Add(gridSalesMixFilter0)

        ' gridSalesMixFilter2 is a field, not created here. This second grid holds the date range
        ' on one 35-high row, with columns of 90, 110, 40 and 110 for the From label, from picker,
        ' To label and to picker.
        Dim filterRowSalesMix2 As New RowDefinition
        filterRowSalesMix2.Height = New GridLength(35)
        gridSalesMixFilter2.RowDefinitions.Add(filterRowSalesMix2)
        Dim colDefine0SalesMix2 As New ColumnDefinition
        colDefine0SalesMix2.Width = New GridLength(90)
        gridSalesMixFilter2.ColumnDefinitions.Add(colDefine0SalesMix2)
        Dim colDefine01SalesMix2 As New ColumnDefinition
        colDefine01SalesMix2.Width = New GridLength(110)
        gridSalesMixFilter2.ColumnDefinitions.Add(colDefine01SalesMix2)

        Dim colDefine022SalesMix2 As New ColumnDefinition
        colDefine022SalesMix2.Width = New GridLength(40)
        gridSalesMixFilter2.ColumnDefinitions.Add(colDefine022SalesMix2)
        Dim colDefine02333SalesMix2 As New ColumnDefinition
        colDefine02333SalesMix2.Width = New GridLength(110)
        gridSalesMixFilter2.ColumnDefinitions.Add(colDefine02333SalesMix2)

        Dim lblFilterSalesMix2 As New TextBlock
        Grid.SetRow(lblFilterSalesMix2, 0)
        Grid.SetColumn(lblFilterSalesMix2, 0)
        lblFilterSalesMix2.Text = "From:"
        lblFilterSalesMix2.HorizontalAlignment = HorizontalAlignment.Left
        lblFilterSalesMix2.VerticalAlignment = VerticalAlignment.Top
        lblFilterSalesMix2.Margin = New Thickness(5, 0, 0, 0)
        gridSalesMixFilter2.Children.Add(lblFilterSalesMix2)
        'Sales Mix From DATE
        Grid.SetRow(dpSalesMixFromDate, 0)
        Grid.SetColumn(dpSalesMixFromDate, 1)
        dpSalesMixFromDate.HorizontalAlignment = HorizontalAlignment.Left
        dpSalesMixFromDate.VerticalAlignment = VerticalAlignment.Top
        dpSalesMixFromDate.Width = 100
        ' Turning off null input stops the user from clearing the from date, so the range always
        ' has a start.
        dpSalesMixFromDate.AllowNullInput = False
        gridSalesMixFilter2.Children.Add(dpSalesMixFromDate)

        Dim lblFilterSalesMix22 As New TextBlock
        Grid.SetRow(lblFilterSalesMix22, 0)
        Grid.SetColumn(lblFilterSalesMix22, 2)
        lblFilterSalesMix22.Text = "To:"
        lblFilterSalesMix22.HorizontalAlignment = HorizontalAlignment.Left
        lblFilterSalesMix22.VerticalAlignment = VerticalAlignment.Top
        lblFilterSalesMix22.Margin = New Thickness(10, 0, 0, 0)
        gridSalesMixFilter2.Children.Add(lblFilterSalesMix22)
        'Sales Mix TO DATE
        Grid.SetRow(dpSalesMixToDate, 0)
        Grid.SetColumn(dpSalesMixToDate, 3)
        dpSalesMixToDate.HorizontalAlignment = HorizontalAlignment.Left
        dpSalesMixToDate.VerticalAlignment = VerticalAlignment.Top
        dpSalesMixToDate.Width = 100
        dpSalesMixToDate.AllowNullInput = False
        gridSalesMixFilter2.Children.Add(dpSalesMixToDate)

        spSalesMixChild.Children.Add(gridSalesMixFilter2)


        ' The button row sits under both grids. Its left margin of 90 equals the first column
        ' width, so the buttons line up with the inputs above them.
        Dim spSalesMixButtons As New StackPanel
        spSalesMixButtons.Orientation = Orientation.Horizontal
        spSalesMixButtons.Margin = New Thickness(90, 0, 0, 5)


        Dim btnSalesMixSaveSettings As New Button
        btnSalesMixSaveSettings.Name = "btnSalesMixSaveSettings"
        btnSalesMixSaveSettings.Margin = New Thickness(0, 0, 0, 0)
        btnSalesMixSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnSalesMixSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnSalesMixSaveSettings.Content = "Save Settings"
        AddHandler btnSalesMixSaveSettings.Click, AddressOf btnSalesMixSaveSettings_Click
        spSalesMixButtons.Children.Add(btnSalesMixSaveSettings)


        Dim btnSalesMixExport As New Button
        btnSalesMixExport.Name = "btnSalesMixExport"
        btnSalesMixExport.Margin = New Thickness(7, 0, 0, 0)
        btnSalesMixExport.HorizontalAlignment = HorizontalAlignment.Left
        btnSalesMixExport.VerticalAlignment = VerticalAlignment.Top
        btnSalesMixExport.Content = "Export List"
        ' The export button starts collapsed, and nothing in this method shows it.
        btnSalesMixExport.Visibility = Visibility.Collapsed

        AddHandler btnSalesMixExport.Click, AddressOf btnSalesMixExport_Click
        spSalesMixButtons.Children.Add(btnSalesMixExport)

        ' The settings panel is added to spSalesMix first, which puts it above the chart and grid
        ' that LoadSalesMixUIAfterLoadData appends later.
        spSalesMixChild.Children.Add(spSalesMixButtons)
        spSalesMix.Children.Add(spSalesMixChild)

    End Sub

    ''' <summary>
    ''' Second stage of Sales Mix, to be called after LoadSalesMixUIBeforeLoadData. It appends the
    ''' chart and then the grid below the settings panel, so the display order is settings, chart,
    ''' grid.
    ''' </summary>
    Private Sub LoadSalesMixUIAfterLoadData()

        ' The chart is generated with Nothing as its argument and kept in salesMixChart.
        salesMixChart = GenerateFilteredSalesMixChart(Nothing)
        spSalesMix.Children.Add(salesMixChart)

        gcSalesMix = GenerateFilteredSalesMixGridControl()
        spSalesMix.Children.Add(gcSalesMix)

        ' The nesting is group box, then scroll viewer, then stack panel. The box is enabled only
        ' here, which ends the disabled period begun in the Before stage.
        svSalesMix.Content = spSalesMix
        gbSalesMix.Content = svSalesMix
        gbSalesMix.IsEnabled = True

    End Sub
#End Region

#Region "Customer Sales"
    ''' <summary>
    ''' Follows the same two-stage pattern as Sales Mix. This panel has no filter inputs, so its
    ''' collapsed settings area holds only a "No Settings" label and a hidden export button.
    ''' </summary>
    Private Sub LoadCustomerSalesUIBeforeLoadData()

        'Do not re-create after the first creation since the child controls are added to the visual tree structure of the parent group box and cannot be added twice, otherwise it will throw runtime error
        'Note that for parent group box (gbCustomerSales) , we must set it to new everytime we call reload data region since spSalesMix => spSalesMixChild => svSalesMix have to be re-created 
        'to ensure it is refreshed and reflects the scroll bar correctly when container window resized after changing restore and maximize or maximize and restore
        If IsNothing(gbCustomerSales) Then
            gbCustomerSales = New DevExpress.Xpf.LayoutControl.GroupBox
            flcDashboard.RegisterName(CustomerSales_GroupBoxName_Tag, gbCustomerSales)
        End If
        gbCustomerSales.IsEnabled = False
        gbCustomerSales.Header = String.Format("Customer Sales")
        gbCustomerSales.Width = flcDashboard.ActualWidth - 50
        ' The string "400" becomes a Double through VB's implicit conversion, giving the same 400
        ' height as Sales Mix.
        gbCustomerSales.Height = "400"

        gbCustomerSales.Name = CustomerSales_GroupBoxName_Tag
        gbCustomerSales.Tag = CustomerSales_GroupBoxName_Tag
        gbCustomerSales.MinimizeElementVisibility = Visibility.Visible

        ' Load default grid settings template
        Dim ctFilter As ControlTemplate = New ControlTemplate
        ctFilter = FindResource("gbGridSettingsControlTemplate")
        gbCustomerSales.Template = ctFilter

        svCustomerSales.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spCustomerSales.HorizontalAlignment = HorizontalAlignment.Left
        spCustomerSales.VerticalAlignment = VerticalAlignment.Top
        gridCustomerSalesFilter.Visibility = Visibility.Collapsed
        ' gridCustomerSalesFilter gets a fixed height of 35 and no row or column definitions, so
        ' everything added to it shares the single cell.
        gridCustomerSalesFilter.Height = 35

        Dim lblEmpty0 As New TextBlock
        Grid.SetRow(lblEmpty0, 0)
        Grid.SetColumn(lblEmpty0, 0)
        lblEmpty0.Text = "No Settings"
        lblEmpty0.HorizontalAlignment = HorizontalAlignment.Left
        lblEmpty0.VerticalAlignment = VerticalAlignment.Top
        lblEmpty0.Margin = New Thickness(5, 0, 0, 0)
        gridCustomerSalesFilter.Children.Add(lblEmpty0)

        ' The export button shares cell 0,0 with the label. Because it starts collapsed, only the
        ' label shows.
        Dim btnCustomerSalesExport As New Button()
        Grid.SetRow(btnCustomerSalesExport, 0)
        Grid.SetColumn(btnCustomerSalesExport, 0)
        btnCustomerSalesExport.Name = "gridCustomerSalesFilter"
        btnCustomerSalesExport.Margin = New Thickness(5, 0, 0, 0)
        btnCustomerSalesExport.HorizontalAlignment = HorizontalAlignment.Left
        btnCustomerSalesExport.VerticalAlignment = VerticalAlignment.Top
        btnCustomerSalesExport.Content = "Export List"
        btnCustomerSalesExport.Visibility = Visibility.Collapsed
        AddHandler btnCustomerSalesExport.Click, AddressOf btnCustomerSalesExport_Click
        gridCustomerSalesFilter.Children.Add(btnCustomerSalesExport)

        spCustomerSales.Children.Add(gridCustomerSalesFilter)
    End Sub

    Private Sub LoadCustomerSalesUIAfterLoadData()

        ' As with Sales Mix, the chart is generated with Nothing as its argument and added before
        ' the grid, so it sits above the grid and below the settings area.
        customerSalesChart = GenerateFilteredCustomerSalesChart(Nothing)
        spCustomerSales.Children.Add(customerSalesChart)

        gcCustomerSales = GenerateFilteredCustomerGridControl()
        spCustomerSales.Children.Add(gcCustomerSales)
        svCustomerSales.Content = spCustomerSales
        gbCustomerSales.Content = svCustomerSales
        gbCustomerSales.IsEnabled = True


    End Sub
#End Region

#Region "New vs Old Customer Sales Comparison"
    ''' <summary>
    ''' The comparison panel has no chart, only a filter grid and a data grid. It is half width, and
    ''' unlike the other two panels no Height is set here.
    ''' </summary>
    Private Sub LoadSalesComparisonUIBeforeLoadData()

        'Do not re-create after the first creation since the child controls are added to the visual tree structure of the parent group box and cannot be added twice, otherwise it will throw runtime error
        'Note that for parent group box (gbSalesComparison) , we must set it to new everytime we call reload data region since spSalesMix => spSalesComparison => svSalesComparison have to be re-created 
        'to ensure it is refreshed and reflects the scroll bar correctly when container window resized after changing restore and maximize or maximize and restore
        If IsNothing(gbSalesComparison) Then
            gbSalesComparison = New DevExpress.Xpf.LayoutControl.GroupBox
            flcDashboard.RegisterName(SalesComparison_GroupBoxName_Tag, gbSalesComparison)
        End If
        gbSalesComparison.IsEnabled = False
        gbSalesComparison.Header = String.Format("New vs Old Customer Sales Comparison")
        ' Half width is half the layout control less 25, e.g. 1050 gives 500. Two such boxes total
        ' 1000, the same as one full-width box (1050 − 50). flcDashboard_SizeChanged repeats this
        ' formula.
        gbSalesComparison.Width = flcDashboard.ActualWidth / 2 - 25

        gbSalesComparison.Name = SalesComparison_GroupBoxName_Tag
        gbSalesComparison.Tag = SalesComparison_GroupBoxName_Tag
        gbSalesComparison.MinimizeElementVisibility = Visibility.Visible

        ' Load default grid settings template
        Dim ctFilter As ControlTemplate = New ControlTemplate
        ctFilter = FindResource("gbGridSettingsControlTemplate")
        gbSalesComparison.Template = ctFilter

        svSalesComparison.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spSalesComparison.HorizontalAlignment = HorizontalAlignment.Left
        spSalesComparison.VerticalAlignment = VerticalAlignment.Top
        gridSalesComparisonFilter.Visibility = Visibility.Collapsed
        ' Three 35-high rows hold the date range, the customer-since date and the buttons. The
        ' columns are 160, 110, 25 and 110, and the wide first column fits the longer labels.
        Dim rowDef0 As New RowDefinition()
        rowDef0.Height = New GridLength(35)
        gridSalesComparisonFilter.RowDefinitions.Add(rowDef0)
        Dim rowDef01 As New RowDefinition()
        rowDef01.Height = New GridLength(35)
        gridSalesComparisonFilter.RowDefinitions.Add(rowDef01)
        Dim rowDef02 As New RowDefinition()
        rowDef02.Height = New GridLength(35)
        gridSalesComparisonFilter.RowDefinitions.Add(rowDef02)

        Dim colDef01 As New ColumnDefinition()
        colDef01.Width = New GridLength(160)
        gridSalesComparisonFilter.ColumnDefinitions.Add(colDef01)
        Dim colDef02 As New ColumnDefinition()
        colDef02.Width = New GridLength(110)
        gridSalesComparisonFilter.ColumnDefinitions.Add(colDef02)
        Dim colDef03 As New ColumnDefinition()
        colDef03.Width = New GridLength(25)
        gridSalesComparisonFilter.ColumnDefinitions.Add(colDef03)
        Dim colDef04 As New ColumnDefinition()
        colDef04.Width = New GridLength(110)
        gridSalesComparisonFilter.ColumnDefinitions.Add(colDef04)

        Dim lblSaleRangeFrom As New TextBlock
        Grid.SetRow(lblSaleRangeFrom, 0)
        Grid.SetColumn(lblSaleRangeFrom, 0)
        lblSaleRangeFrom.Text = "Sales Range From:"
        lblSaleRangeFrom.HorizontalAlignment = HorizontalAlignment.Left
        lblSaleRangeFrom.VerticalAlignment = VerticalAlignment.Top
        lblSaleRangeFrom.Margin = New Thickness(5, 0, 0, 0)
        gridSalesComparisonFilter.Children.Add(lblSaleRangeFrom)
        Grid.SetRow(dpSalesComparisonFromDate, 0)
        Grid.SetColumn(dpSalesComparisonFromDate, 1)
        dpSalesComparisonFromDate.HorizontalAlignment = HorizontalAlignment.Left
        dpSalesComparisonFromDate.VerticalAlignment = VerticalAlignment.Top
        dpSalesComparisonFromDate.Width = 100
        ' The range defaults to mSysVariables.dteCurrentYearBegan through today. Text is a string,
        ' so both dates pass through VB's implicit date-to-string conversion.
        dpSalesComparisonFromDate.Text = mSysVariables.dteCurrentYearBegan
        dpSalesComparisonFromDate.AllowNullInput = False
        gridSalesComparisonFilter.Children.Add(dpSalesComparisonFromDate)
        Dim lblTo3 As New TextBlock
        Grid.SetRow(lblTo3, 0)
        Grid.SetColumn(lblTo3, 2)
        lblTo3.Text = "To:"
        lblTo3.HorizontalAlignment = HorizontalAlignment.Left
        lblTo3.VerticalAlignment = VerticalAlignment.Top
        lblTo3.Margin = New Thickness(5, 0, 0, 0)
        gridSalesComparisonFilter.Children.Add(lblTo3)

        Grid.SetRow(dpSalesComparisonToDate, 0)
        Grid.SetColumn(dpSalesComparisonToDate, 3)
        dpSalesComparisonToDate.Width = 100
        dpSalesComparisonToDate.HorizontalAlignment = HorizontalAlignment.Left
        dpSalesComparisonToDate.VerticalAlignment = VerticalAlignment.Top
        dpSalesComparisonToDate.Text = Date.Today
        dpSalesComparisonToDate.Margin = New Thickness(5, 0, 0, 0)
        dpSalesComparisonToDate.AllowNullInput = False
        gridSalesComparisonFilter.Children.Add(dpSalesComparisonToDate)


        Dim lblCust As New TextBlock
        Grid.SetRow(lblCust, 1)
        Grid.SetColumn(lblCust, 0)
        lblCust.Text = "New Customer Created Since:"
        lblCust.HorizontalAlignment = HorizontalAlignment.Left
        lblCust.VerticalAlignment = VerticalAlignment.Top
        lblCust.Margin = New Thickness(5, 0, 0, 0)
        gridSalesComparisonFilter.Children.Add(lblCust)
        Grid.SetRow(dpCustomerSinceFromDate, 1)
        Grid.SetColumn(dpCustomerSinceFromDate, 1)
        dpCustomerSinceFromDate.HorizontalAlignment = HorizontalAlignment.Left
        dpCustomerSinceFromDate.VerticalAlignment = VerticalAlignment.Top
        dpCustomerSinceFromDate.Width = 100
        ' The new-customer cut-off defaults to today.
        dpCustomerSinceFromDate.Text = Date.Today
        dpCustomerSinceFromDate.AllowNullInput = False
        gridSalesComparisonFilter.Children.Add(dpCustomerSinceFromDate)

        Dim btnSalesComparisonSaveSettings As New Button()
        Grid.SetRow(btnSalesComparisonSaveSettings, 2)
        Grid.SetColumn(btnSalesComparisonSaveSettings, 1)
        btnSalesComparisonSaveSettings.Name = "btnSalesComparisonSaveSettings"
        btnSalesComparisonSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnSalesComparisonSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnSalesComparisonSaveSettings.Content = "Save Settings"
        AddHandler btnSalesComparisonSaveSettings.Click, AddressOf btnSalesComparisonSaveSettings_Click
        gridSalesComparisonFilter.Children.Add(btnSalesComparisonSaveSettings)

        ' Export shares row 2, column 1 with the save button but spans the remaining columns. Its
        ' left margin of 95 places it to the right of the save button rather than on top of it.
        Dim btnSalesComparisonExport As New Button()
        Grid.SetRow(btnSalesComparisonExport, 2)
        Grid.SetColumn(btnSalesComparisonExport, 1)
        Grid.SetColumnSpan(btnSalesComparisonExport, 3)
        btnSalesComparisonExport.Name = "btnSalesComparisonExport"
        btnSalesComparisonExport.Margin = New Thickness(95, 0, 0, 0)
        btnSalesComparisonExport.HorizontalAlignment = HorizontalAlignment.Left
        btnSalesComparisonExport.VerticalAlignment = VerticalAlignment.Top
        btnSalesComparisonExport.Content = "Export List"
        btnSalesComparisonExport.Visibility = Visibility.Collapsed
        AddHandler btnSalesComparisonExport.Click, AddressOf btnSalesComparisonExport_Click
        gridSalesComparisonFilter.Children.Add(btnSalesComparisonExport)
        spSalesComparison.Children.Add(gridSalesComparisonFilter)

    End Sub

    ''' <summary>
    ''' Appends only the grid, below the filter grid added in the Before stage, then nests and
    ''' enables the box the same way the other panels do.
    ''' </summary>
    Private Sub LoadSalesComparisonUIAfterLoadData()

        gcSalesComparison = GenerateFilteredSalesComparisonGridControl()
        spSalesComparison.Children.Add(gcSalesComparison)

        svSalesComparison.Content = spSalesComparison
        gbSalesComparison.Content = svSalesComparison
        gbSalesComparison.IsEnabled = True

    End Sub
#End Region

    ''' <summary>
    ''' Ties each group box's width to the layout control on resize, using the Before methods'
    ''' formulas: half less 25 for the comparison box, full less 50 for every other group box.
    ''' Children that are not group boxes are left alone. ctrl is typed Object, so Name and Width
    ''' are resolved by late binding at run time.
    ''' </summary>
    Private Sub flcDashboard_SizeChanged(sender As Object, e As System.Windows.SizeChangedEventArgs) Handles flcDashboard.SizeChanged

        For Each ctrl In flcDashboard.Children

            If TypeOf ctrl Is DevExpress.Xpf.LayoutControl.GroupBox Then

                ' The match is by Name. Any group box whose Name is not
                ' SalesComparison_GroupBoxName_Tag, including ones not built in this file, is
                ' given full width.
                If (ctrl.Name = SalesComparison_GroupBoxName_Tag) Then
                    ctrl.Width = flcDashboard.ActualWidth / 2 - 25
                Else
                    ctrl.Width = flcDashboard.ActualWidth - 50
                End If

            End If

        Next

    End Sub


    ''' <summary>
    ''' Calls SaveLayout each time the layout control raises Unloaded. WPF can raise this more than
    ''' once, for example when the control is removed from the tree and added back.
    ''' </summary>
    Private Sub flcDashboard_Unloaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles flcDashboard.Unloaded

        SaveLayout()

    End Sub


    'All Open Quotes on Date Required
    'All Dates vs specified date range
    Private Sub rdbOpenQuotesAll_Checked(sender As Object, e As RoutedEventArgs)

        ' Choosing "All" locks both required-date pickers and resets them to the start of the
        ' current year through today, so the disabled pickers always show that default range.
        dpAROpenQuotesReqFromDate.IsEnabled = False
        dpAROpenQuotesReqToDate.IsEnabled = False
        dpAROpenQuotesReqFromDate.Text = mSysVariables.dteCurrentYearBegan
        dpAROpenQuotesReqToDate.Text = Date.Today

    End Sub
    ''' <summary>
    ''' Unchecking only unlocks the pickers and leaves their dates as they are. Whichever order the
    ''' radio events arrive in, the pickers end up enabled when Custom is picked.
    ''' </summary>
    Private Sub rdbOpenQuotesAll_Unchecked(sender As Object, e As RoutedEventArgs)

        dpAROpenQuotesReqFromDate.IsEnabled = True
        dpAROpenQuotesReqToDate.IsEnabled = True
    End Sub

    ''' <summary>
    ''' "Custom" enables both pickers and starts each at today, a one-day range that the user then
    ''' widens.
    ''' </summary>
    Private Sub rdbOpenQuotesCustom_Checked(sender As Object, e As RoutedEventArgs)
        dpAROpenQuotesReqFromDate.IsEnabled = True
        dpAROpenQuotesReqToDate.IsEnabled = True
        dpAROpenQuotesReqFromDate.Text = Date.Today
        dpAROpenQuotesReqToDate.Text = Date.Today
    End Sub

#End Region


End Class
End Namespace
