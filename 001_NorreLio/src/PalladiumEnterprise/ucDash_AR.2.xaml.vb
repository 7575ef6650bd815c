' Builds the Sales Invoices and Due Balances panels of the dashboard, each in two phases. The
' "before" method creates or reuses the group box, disables it, applies a template and lays out a
' collapsed strip of filters and a Save Settings button inside the panel's stack panel. The
' "after" method appends the chart (and, for sales, a grid control), nests stack panel in scroll
' viewer in group box, and re-enables the box. The before method must run first, because the after
' method uses the group box it created and adds its content below the filter strip. Combo box,
' date editors, radio buttons and filter grids are class fields that these methods only position
' and configure.
Imports System.Windows
Imports System.Windows.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AR
    Inherits System.Windows.Controls.UserControl

#Region "Private Control"



#End Region

#Region "UI"
    ''' <summary>
    ''' Prepares the sales group box and its filter strip; the box stays disabled until
    ''' LoadSalesUIAfterLoadData has added the chart and grid.
    ''' </summary>
    Private Sub LoadSalesUIBeforeLoadData()
        ' The box is created and registered in flcDashboard's name scope only on the first call.
        ' WPF's RegisterName throws if the name is already registered, so later calls reuse the
        ' same instance instead of registering again.
        If IsNothing(gbSales) Then
            gbSales = New DevExpress.Xpf.LayoutControl.GroupBox
            Me.flcDashboard.RegisterName(Sales_GroupBoxName_Tag, gbSales)
        End If

        gbSales.IsEnabled = False

        gbSales.Header = String.Format("Sales Invoices")
        ' The width is taken once from the dashboard's current laid-out width, e.g. 1250 gives
        ' 1200. It needs flcDashboard to be laid out at least 50 wide, because WPF does not accept
        ' a negative Width.
        gbSales.Width = Me.flcDashboard.ActualWidth - 50
        gbSales.Height = 400

        ' Name and Tag both hold the same constant that was used for RegisterName, so the box can
        ' be found by name or by tag.
        gbSales.Name = Sales_GroupBoxName_Tag
        gbSales.Tag = Sales_GroupBoxName_Tag
        gbSales.MinimizeElementVisibility = Visibility.Visible

        Dim template As ControlTemplate = New ControlTemplate
        ' FindResource searches up to the application resources and throws if the key is missing.
        ' Sales uses the grid-settings template, while due balances uses a different one.
        template = Me.FindResource("gbGridSettingsControlTemplate")
        gbSales.Template = template

        svSales.VerticalScrollBarVisibility = ScrollBarVisibility.Auto

        spSales.HorizontalAlignment = HorizontalAlignment.Left
        spSales.VerticalAlignment = VerticalAlignment.Top

        spSalesChild.HorizontalAlignment = HorizontalAlignment.Left
        spSalesChild.VerticalAlignment = VerticalAlignment.Top

        ' The filter strip starts collapsed, and this method never makes it visible.
        spSalesChild.Visibility = Visibility.Collapsed

        '----- Combo box for timeframe

        Dim gridSales = New Grid()
        ' Define rows and columns for Grid
        Dim row As New RowDefinition()
        ' One 35-pixel row with a 50-pixel label column and a 110-pixel combo column, leaving 10
        ' pixels beside the 100-wide combo.
        row.Height = New GridLength(35)
        gridSales.RowDefinitions.Add(row)

        Dim firstColumn As New ColumnDefinition()
        firstColumn.Width = New GridLength(50)
        gridSales.ColumnDefinitions.Add(firstColumn)

        Dim secondColumn As New ColumnDefinition()
        secondColumn.Width = New GridLength(110)
        gridSales.ColumnDefinitions.Add(secondColumn)


        Dim tblFilterText As New TextBlock
        Grid.SetRow(tblFilterText, 0)
        Grid.SetColumn(tblFilterText, 0)
        tblFilterText.Text = "Filter:"
        tblFilterText.FontSize = 12
        tblFilterText.HorizontalAlignment = HorizontalAlignment.Left
        tblFilterText.VerticalAlignment = VerticalAlignment.Top
        tblFilterText.Margin = New Thickness(5, 0, 0, 0)
        gridSales.Children.Add(tblFilterText)

        Grid.SetRow(cboSalesTimeFrame, 0)
        Grid.SetColumn(cboSalesTimeFrame, 1)
        cboSalesTimeFrame.HorizontalAlignment = HorizontalAlignment.Left
        cboSalesTimeFrame.VerticalAlignment = VerticalAlignment.Top
        cboSalesTimeFrame.Width = 100
        cboSalesTimeFrame.Items.Add("Current Month")
        cboSalesTimeFrame.Items.Add("Current Week")
        cboSalesTimeFrame.Items.Add("Custom")
        ' The handler is attached before SelectedIndex is set. Setting index 0 therefore raises
        ' SelectionChanged, and cboSalesTimeFrame_SelectionChanged runs for "Current Month" during
        ' construction. Items and handler are added on each call, so this expects one call per
        ' combo.
        AddHandler cboSalesTimeFrame.SelectionChanged, AddressOf Me.cboSalesTimeFrame_SelectionChanged
        cboSalesTimeFrame.SelectedIndex = 0
        gridSales.Children.Add(cboSalesTimeFrame)

        spSalesChild.Children.Add(gridSales)
        '----- end Combo box for timeframe

        '--- FromDate and Todate
        Dim rowfromto As New RowDefinition()
        rowfromto.Height = New GridLength(35)
        ' gridSalesFilter2 is a field, and each call appends one more row and four more columns to
        ' it.
        gridSalesFilter2.RowDefinitions.Add(rowfromto)

        Dim firstColumnfromto As New ColumnDefinition()
        ' The columns are 50, 110, 40 and 110 pixels, 310 in total, holding From label, from-date,
        ' To label and to-date in that order.
        firstColumnfromto.Width = New GridLength(50)
        gridSalesFilter2.ColumnDefinitions.Add(firstColumnfromto)

        Dim secondColumnfromto As New ColumnDefinition()
        secondColumnfromto.Width = New GridLength(110)
        gridSalesFilter2.ColumnDefinitions.Add(secondColumnfromto)

        Dim thirdColumnfromto As New ColumnDefinition()
        thirdColumnfromto.Width = New GridLength(40)
        gridSalesFilter2.ColumnDefinitions.Add(thirdColumnfromto)

        Dim fourColumnfromto As New ColumnDefinition()
        fourColumnfromto.Width = New GridLength(110)
        gridSalesFilter2.ColumnDefinitions.Add(fourColumnfromto)

        Dim tblFromtext As New TextBlock
        Grid.SetRow(tblFromtext, 0)
        Grid.SetColumn(tblFromtext, 0)
        tblFromtext.Text = "From:"
        tblFromtext.HorizontalAlignment = HorizontalAlignment.Left
        tblFromtext.VerticalAlignment = VerticalAlignment.Top
        tblFromtext.Margin = New Thickness(5, 0, 0, 0)
        gridSalesFilter2.Children.Add(tblFromtext)

        Grid.SetRow(dpSalesFromDate, 0)
        Grid.SetColumn(dpSalesFromDate, 1)
        dpSalesFromDate.HorizontalAlignment = HorizontalAlignment.Left
        dpSalesFromDate.VerticalAlignment = VerticalAlignment.Top
        dpSalesFromDate.Width = 100
        ' Neither date editor accepts an empty value. Unlike the due-balance editor, their dates
        ' are not set here.
        dpSalesFromDate.AllowNullInput = False
        gridSalesFilter2.Children.Add(dpSalesFromDate)

        Dim tblTotext As New TextBlock
        Grid.SetRow(tblTotext, 0)
        Grid.SetColumn(tblTotext, 2)
        tblTotext.Text = "To:"
        tblTotext.HorizontalAlignment = HorizontalAlignment.Left
        tblTotext.VerticalAlignment = VerticalAlignment.Top
        tblTotext.Margin = New Thickness(10, 0, 0, 0)
        gridSalesFilter2.Children.Add(tblTotext)

        Grid.SetRow(dpSalesToDate, 0)
        Grid.SetColumn(dpSalesToDate, 3)
        dpSalesToDate.HorizontalAlignment = HorizontalAlignment.Left
        dpSalesToDate.VerticalAlignment = VerticalAlignment.Top
        dpSalesToDate.Width = 100
        dpSalesToDate.AllowNullInput = False
        gridSalesFilter2.Children.Add(dpSalesToDate)

        spSalesChild.Children.Add(gridSalesFilter2)

        Dim spButtonSaveSettings As New StackPanel
        spButtonSaveSettings.Orientation = Orientation.Horizontal
        ' The 50-pixel left margin matches the label column, so the buttons start under the combo
        ' and date editors.
        spButtonSaveSettings.Margin = New System.Windows.Thickness(50, 0, 0, 5)
        '------------ Create Save Settings button
        Dim btnSalesSaveSettings As New Button
        btnSalesSaveSettings.Name = "btnSalesSaveSettings"
        btnSalesSaveSettings.Margin = New System.Windows.Thickness(0, 0, 0, 0)
        btnSalesSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnSalesSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnSalesSaveSettings.Content = "Save Settings"
        AddHandler btnSalesSaveSettings.Click, AddressOf Me.btnSalesSaveSettings_Click
        spButtonSaveSettings.Children.Add(btnSalesSaveSettings)

        '--- Export
        Dim btnSalesExport As New Button
        btnSalesExport.Name = "btnSalesExport"
        btnSalesExport.Margin = New System.Windows.Thickness(7, 0, 0, 0)
        btnSalesExport.HorizontalAlignment = HorizontalAlignment.Left
        btnSalesExport.VerticalAlignment = VerticalAlignment.Top
        btnSalesExport.Content = "Export List"
        ' The export button starts collapsed and is not kept in a field. Only its handler and the
        ' visual tree refer to it.
        btnSalesExport.Visibility = Visibility.Collapsed
        AddHandler btnSalesExport.Click, AddressOf Me.btnSalesExport_Click
        spButtonSaveSettings.Children.Add(btnSalesExport)
        spSalesChild.Children.Add(spButtonSaveSettings)
        ' The child strip is added to spSales before any chart or grid, so it stays above them.
        spSales.Children.Add(spSalesChild)

    End Sub

    ''' <summary>
    ''' Must follow LoadSalesUIBeforeLoadData. The chart and then the grid go under the filter strip
    ''' in that order.
    ''' </summary>
    Private Sub LoadSalesUIAfterLoadData()

        salesChart = GenerateFilteredSalesChart(Nothing)
        spSales.Children.Add(salesChart)

        '---- Grid loading

        gcSales = GenerateFilteredSalesGridControl()
        spSales.Children.Add(gcSales)

        ' The nesting is group box, then scroll viewer, then stack panel. Inside the fixed
        ' 400-pixel box, a vertical scrollbar appears only when chart plus grid are taller than
        ' the space available.
        svSales.Content = spSales

        gbSales.Content = svSales

        ' Re-enables the box that the before method disabled.
        gbSales.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Same pattern as the sales version, with a radio-button choice of date and a single As At
    ''' date instead of a time-frame combo and a date range.
    ''' </summary>
    Private Sub LoadDueBalancesUIBeforeLoadData()
        If IsNothing(gbDueBalances) Then
            gbDueBalances = New DevExpress.Xpf.LayoutControl.GroupBox
            Me.flcDashboard.RegisterName(DueBalances_GroupBoxName_Tag, gbDueBalances)
        End If

        gbDueBalances.IsEnabled = False

        gbDueBalances.Header = "Due Balances"
        gbDueBalances.Width = Me.flcDashboard.ActualWidth - 50
        ' The string "250" is converted implicitly to the Double height 250.
        gbDueBalances.Height = "250"

        gbDueBalances.Name = DueBalances_GroupBoxName_Tag
        gbDueBalances.Tag = DueBalances_GroupBoxName_Tag
        gbDueBalances.MinimizeElementVisibility = Visibility.Visible

        Dim template As ControlTemplate = New ControlTemplate
        template = Me.FindResource("gbSettingsControlTemplate")
        gbDueBalances.Template = template

        svDueBalances.VerticalScrollBarVisibility = ScrollBarVisibility.Auto

        spDueBalances.HorizontalAlignment = HorizontalAlignment.Left
        spDueBalances.VerticalAlignment = VerticalAlignment.Top

        spDueBalancesChild.HorizontalAlignment = HorizontalAlignment.Left
        spDueBalancesChild.VerticalAlignment = VerticalAlignment.Top

        ' Collapsed at the start, just like the sales strip.
        spDueBalancesChild.Visibility = Visibility.Collapsed

        Dim gridDueBalancesFilter1 = New Grid()
        ' Define rows and columns for Grid
        Dim row As New RowDefinition()
        ' One 30-pixel row with columns of 55 and 250 pixels.
        row.Height = New GridLength(30)
        gridDueBalancesFilter1.RowDefinitions.Add(row)

        Dim firstColumn As New ColumnDefinition()
        firstColumn.Width = New GridLength(55)
        gridDueBalancesFilter1.ColumnDefinitions.Add(firstColumn)

        Dim secondColumn As New ColumnDefinition()
        secondColumn.Width = New GridLength(250)
        gridDueBalancesFilter1.ColumnDefinitions.Add(secondColumn)

        Dim tblFilterText As New TextBlock
        Grid.SetRow(tblFilterText, 0)
        Grid.SetColumn(tblFilterText, 0)
        tblFilterText.Text = "Display:"
        tblFilterText.FontSize = 12
        tblFilterText.HorizontalAlignment = HorizontalAlignment.Left
        tblFilterText.VerticalAlignment = VerticalAlignment.Top
        tblFilterText.Margin = New Thickness(5, 0, 0, 0)
        gridDueBalancesFilter1.Children.Add(tblFilterText)

        '----- Radio Button Document Date--
        Grid.SetRow(rdbDueBalancesDocumentDate, 0)
        Grid.SetColumn(rdbDueBalancesDocumentDate, 1)
        ' Only two columns exist, so WPF clamps a span of 2 from column 1 to the single 250-pixel
        ' column. Both radio buttons share that cell.
        Grid.SetColumnSpan(rdbDueBalancesDocumentDate, 2)

        rdbDueBalancesDocumentDate.Margin = New Thickness(0, 3, 0, 0)
        rdbDueBalancesDocumentDate.HorizontalAlignment = HorizontalAlignment.Left
        rdbDueBalancesDocumentDate.VerticalAlignment = VerticalAlignment.Top
        rdbDueBalancesDocumentDate.Content = "Document Date"
        rdbDueBalancesDocumentDate.FlowDirection = FlowDirection.LeftToRight
        gridDueBalancesFilter1.Children.Add(rdbDueBalancesDocumentDate)

        '----- Radio Button Due Date--
        Grid.SetRow(rdbDueBalancesDueDate, 0)
        Grid.SetColumn(rdbDueBalancesDueDate, 1)
        Grid.SetColumnSpan(rdbDueBalancesDueDate, 2)
        ' The 115-pixel left margin sets Due Date beside Document Date in the shared cell.
        ' Document Date starts at x 55 and Due Date at 55 + 115 = 170.
        rdbDueBalancesDueDate.Margin = New Thickness(115, 3, 0, 0)
        rdbDueBalancesDueDate.HorizontalAlignment = HorizontalAlignment.Left
        rdbDueBalancesDueDate.VerticalAlignment = VerticalAlignment.Top
        rdbDueBalancesDueDate.Content = "Due Date"
        rdbDueBalancesDueDate.FlowDirection = FlowDirection.LeftToRight
        ' Due Date is selected by default. Both buttons have the same parent grid and no group
        ' name is set, so WPF treats them as one mutually exclusive group.
        rdbDueBalancesDueDate.IsChecked = True
        gridDueBalancesFilter1.Children.Add(rdbDueBalancesDueDate)

        spDueBalancesChild.Children.Add(gridDueBalancesFilter1)

        '--- FromDate
        Dim rowfromto As New RowDefinition()
        rowfromto.Height = New GridLength(35)
        gridDueBalancesFilter2.RowDefinitions.Add(rowfromto)

        Dim firstColumnfromto As New ColumnDefinition()
        firstColumnfromto.Width = New GridLength(55)
        gridDueBalancesFilter2.ColumnDefinitions.Add(firstColumnfromto)

        Dim secondColumnfromto As New ColumnDefinition()
        secondColumnfromto.Width = New GridLength(110)
        gridDueBalancesFilter2.ColumnDefinitions.Add(secondColumnfromto)

        Dim thirdColumnfromto As New ColumnDefinition()
        thirdColumnfromto.Width = New GridLength(50)
        ' Four columns of 55, 110, 50 and 110 are defined, but only the first two are filled (As
        ' At label and date). The last two stay empty.
        gridDueBalancesFilter2.ColumnDefinitions.Add(thirdColumnfromto)

        Dim fourColumnfromto As New ColumnDefinition()
        fourColumnfromto.Width = New GridLength(110)
        gridDueBalancesFilter2.ColumnDefinitions.Add(fourColumnfromto)

        Dim tblAsAtText As New TextBlock
        Grid.SetRow(tblAsAtText, 0)
        Grid.SetColumn(tblAsAtText, 0)
        tblAsAtText.Text = "As At:"
        tblAsAtText.FontSize = 12
        tblAsAtText.HorizontalAlignment = HorizontalAlignment.Left
        tblAsAtText.VerticalAlignment = VerticalAlignment.Top
        tblAsAtText.Margin = New Thickness(5, 0, 0, 0)
        gridDueBalancesFilter2.Children.Add(tblAsAtText)

        Grid.SetRow(dpDueBalancesFrom, 0)
        Grid.SetColumn(dpDueBalancesFrom, 1)
        dpDueBalancesFrom.HorizontalAlignment = HorizontalAlignment.Left
        dpDueBalancesFrom.VerticalAlignment = VerticalAlignment.Top
        dpDueBalancesFrom.Width = 100
        ' Date.Today is converted implicitly to text in the current culture, so the editor starts
        ' at today's date.
        dpDueBalancesFrom.Text = Date.Today
        dpDueBalancesFrom.AllowNullInput = False
        gridDueBalancesFilter2.Children.Add(dpDueBalancesFrom)

        spDueBalancesChild.Children.Add(gridDueBalancesFilter2)

        '------------ Create Save Settings button
        btnDueBalancesSaveSettings.Name = "btnDueBalancesSaveSettings"
        btnDueBalancesSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnDueBalancesSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnDueBalancesSaveSettings.Content = "Save Settings"
        ' The 55-pixel left margin lines the button up with the 55-pixel label column above.
        btnDueBalancesSaveSettings.Margin = New System.Windows.Thickness(55, 0, 0, 5)
        AddHandler btnDueBalancesSaveSettings.Click, AddressOf Me.btnDueBalancesSaveSettings_Click
        ' Unlike the sales button, this Save Settings button is a class field. Its handler is
        ' attached again on each call.
        spDueBalancesChild.Children.Add(btnDueBalancesSaveSettings)

        spDueBalances.Children.Add(spDueBalancesChild)

    End Sub

    ''' <summary>
    ''' Must follow LoadDueBalancesUIBeforeLoadData. Only a chart is added here, below the filter
    ''' strip, with no grid control.
    ''' </summary>
    Private Sub LoadDueBalancesUIAfterLoadData()
        dueBalanceChart = GenerateFilteredDueBalancesChart()

        spDueBalances.Children.Add(dueBalanceChart)

        svDueBalances.Content = spDueBalances

        gbDueBalances.Content = svDueBalances

        ' Re-enables the box so its filters and chart accept input.
        gbDueBalances.IsEnabled = True
    End Sub

#End Region

End Class
End Namespace
