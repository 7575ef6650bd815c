' Builds the accounts-receivable panels of a dashboard user control and receives data for its
' sales panels from background workers. Each DoWork handler unpacks an ArrayList of arguments on
' the worker thread and returns a DataTable. Each RunWorkerCompleted handler stores that table, or
' Nothing on error or empty result, in a shared field (dtSalesMix, dtCustomer, dtSalesComparison)
' and then calls the matching UI-after-load method. The Open Orders and Open Quotes panels are
' built in two phases: the before-load method builds a disabled group box with a filter grid, and
' the after-load method appends the chart and data grid and enables it. The before-load method
' must run first, because only it creates the group box that the after-load method fills.
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.Grid
Imports Button = System.Windows.Controls.Button
Imports RadioButton = System.Windows.Controls.RadioButton
Imports HorizontalAlignment = System.Windows.HorizontalAlignment
Imports FlowDirection = System.Windows.FlowDirection

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AR
    Inherits System.Windows.Controls.UserControl

#Region "Variables"

    '*****OPEN ORDERS

    Dim gbAROpenOrders As DevExpress.Xpf.LayoutControl.GroupBox
    ''' <summary>
    ''' One value serves as the name registered on flcDashboard, the element Name and the Tag, so a
    ''' lookup by any of the three finds the same group box.
    ''' </summary>
    Private Const AROpenOrders_GroupBoxName_Tag As String = "gbAROpenOrders"

    'Controls to load data


    '*****OPEN QUOTES

    Dim gbAROpenQuotes As DevExpress.Xpf.LayoutControl.GroupBox
    Private Const AROpenQuotes_GroupBoxName_Tag As String = "gbAROpenQuotes"

    'Controls to load data


#End Region


#Region "Methods"

#Region "Sales Mix"

    ''' <summary>
    ''' Runs on the UI thread once the sales mix worker ends; a worker exception, a Nothing result
    ''' and a success all reach LoadSalesMixUIAfterLoadData, so that method must cope with
    ''' dtSalesMix being Nothing.
    ''' </summary>
    Private Sub bgSalesMix_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim dt As New DataTable
        ' AndAlso keeps e.Result from being read when e.Error is set, because
        ' RunWorkerCompletedEventArgs.Result throws in that case; a result of any type other than
        ' DataTable makes the CType throw.
        If (e.Error Is Nothing AndAlso e.Result IsNot Nothing) Then
            dt = CType(e.Result, DataTable)
        Else
            dt = Nothing
        End If
        dtSalesMix = dt
        Me.LoadSalesMixUIAfterLoadData()
    End Sub

#End Region

#Region "Customer Sales"
    ''' <summary>
    ''' Runs on the worker thread, so it must not touch UI elements; the caller has to pass a list
    ''' of at least three items, which go to GetCustomerData in order, and an exception thrown here
    ''' reaches the completed handler as e.Error.
    ''' </summary>
    Private Sub bgCustomerSales_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim args As System.Collections.ArrayList = CType(e.Argument, System.Collections.ArrayList)
        If (args IsNot Nothing And args.Count > 0) Then
            e.Result = GetCustomerData(args(0), args(1), args(2))
        Else
            e.Result = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the sales mix handler: dtCustomer becomes the loaded table, or Nothing after
    ''' an error or empty result, and LoadCustomerSalesUIAfterLoadData runs in both cases.
    ''' </summary>
    Private Sub bgCustomerSales_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim dt As New DataTable
        If (e.Error Is Nothing AndAlso e.Result IsNot Nothing) Then
            dt = CType(e.Result, DataTable)
        Else
            dt = Nothing
        End If
        dtCustomer = dt
        Me.LoadCustomerSalesUIAfterLoadData()
    End Sub
#End Region


#Region "Sales Comparison"
    ''' <summary>
    ''' Needs six items: the first three pass through unchanged, and items 3 to 5 go through
    ''' Convert.ToDateTime, so they must be DateTime values or strings that parse as dates, or the
    ''' conversion throws and the error reaches the completed handler.
    ''' </summary>
    Private Sub bgSalesComparison_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim args As System.Collections.ArrayList = CType(e.Argument, System.Collections.ArrayList)
        If (args IsNot Nothing And args.Count > 0) Then
            e.Result = GetSalesComparisonData(args(0), args(1), args(2), Convert.ToDateTime(args(3)), Convert.ToDateTime(args(4)), Convert.ToDateTime(args(5)))

        Else
            e.Result = Nothing
        End If
    End Sub

    ''' <summary>
    ''' dtSalesComparison is overwritten on every completion, so a failed reload replaces earlier
    ''' data with Nothing before LoadSalesComparisonUIAfterLoadData runs.
    ''' </summary>
    Private Sub bgSalesComparison_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim dt As New DataTable
        If (e.Error Is Nothing AndAlso e.Result IsNot Nothing) Then
            dt = CType(e.Result, DataTable)
        Else
            dt = Nothing
        End If
        dtSalesComparison = dt
        Me.LoadSalesComparisonUIAfterLoadData()
    End Sub
#End Region


#Region "Open Orders"

    ''' <summary>
    ''' First phase of the Open Orders panel: shapes the group box and its hidden filter grid before
    ''' any data exists; LoadAROpenOrdersUIAfterLoadData later adds the chart and grid below the
    ''' filters.
    ''' </summary>
    Private Sub LoadAROpenOrdersUIBeforeLoadData()

        ' The group box is created and registered only once, because WPF throws when a name
        ' already registered in the same name scope is registered again.
        If IsNothing(gbAROpenOrders) Then
            gbAROpenOrders = New DevExpress.Xpf.LayoutControl.GroupBox
            flcDashboard.RegisterName(AROpenOrders_GroupBoxName_Tag, gbAROpenOrders)
        End If


        ' Kept disabled until LoadAROpenOrdersUIAfterLoadData has added the data views, so the
        ' user cannot work with a half-built panel.
        gbAROpenOrders.IsEnabled = False
        gbAROpenOrders.Header = String.Format("Open Orders")
        ' Width follows the dashboard's laid-out width with a 50-pixel margin, for example 1250
        ' gives 1200; ActualWidth is read once here, so later resizing does not change it.
        gbAROpenOrders.Width = flcDashboard.ActualWidth - 50
        ' The string is converted implicitly by VB to the Double 400.
        gbAROpenOrders.Height = "400"
        gbAROpenOrders.Name = AROpenOrders_GroupBoxName_Tag
        gbAROpenOrders.Tag = AROpenOrders_GroupBoxName_Tag
        gbAROpenOrders.MinimizeElementVisibility = Windows.Visibility.Visible

        Dim gbAROpenOrderstemplate As ControlTemplate = New ControlTemplate
        ' FindResource searches the element tree and then application resources and throws if the
        ' key is absent; the Open Quotes panel uses the same template.
        gbAROpenOrderstemplate = FindResource("gbGridSettingsControlTemplate")
        gbAROpenOrders.Template = gbAROpenOrderstemplate

        'Content Space
        svAROpenOrders.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spAROpenOrders.HorizontalAlignment = HorizontalAlignment.Left
        spAROpenOrders.VerticalAlignment = VerticalAlignment.Top


        'Filter Space
        gridAROpenOrdersFilter.Visibility = Visibility.Collapsed

        ' Three rows: row 0 holds the Display label and radio buttons, row 1 the date range, row 2
        ' the buttons; the four columns below are label, from date, "To:" and to date.
        Dim row1 As New RowDefinition
        row1.Height = New GridLength(30)
        gridAROpenOrdersFilter.RowDefinitions.Add(row1)
        Dim row2 As New RowDefinition
        row2.Height = New GridLength(35)
        gridAROpenOrdersFilter.RowDefinitions.Add(row2)
        Dim row3 As New RowDefinition
        row3.Height = New GridLength(35)
        gridAROpenOrdersFilter.RowDefinitions.Add(row3)

        Dim column1 As New ColumnDefinition
        column1.Width = New GridLength(90)
        gridAROpenOrdersFilter.ColumnDefinitions.Add(column1)
        Dim column2 As New ColumnDefinition
        column2.Width = New GridLength(110)
        gridAROpenOrdersFilter.ColumnDefinitions.Add(column2)
        Dim column3 As New ColumnDefinition
        column3.Width = New GridLength(25)
        gridAROpenOrdersFilter.ColumnDefinitions.Add(column3)
        Dim column4 As New ColumnDefinition
        column4.Width = New GridLength(110)
        gridAROpenOrdersFilter.ColumnDefinitions.Add(column4)


        Dim txbDisplay As New TextBlock
        Grid.SetRow(txbDisplay, 0)
        Grid.SetColumn(txbDisplay, 0)

        txbDisplay.Text = "Display:"
        txbDisplay.FontSize = 12
        txbDisplay.HorizontalAlignment = HorizontalAlignment.Left
        txbDisplay.VerticalAlignment = VerticalAlignment.Top
        txbDisplay.Margin = New Thickness(5, 0, 0, 0)
        gridAROpenOrdersFilter.Children.Add(txbDisplay)

        ' All and Custom share column 1 spanning two columns (110 + 25 = 135 pixels), and Custom's
        ' left margin of 60 places it beside All rather than on top of it.
        Grid.SetRow(rdbOpenOrderAll, 0)
        Grid.SetColumn(rdbOpenOrderAll, 1)
        Grid.SetColumnSpan(rdbOpenOrderAll, 2)
        rdbOpenOrderAll.Margin = New Thickness(0, 3, 0, 0)
        rdbOpenOrderAll.HorizontalAlignment = HorizontalAlignment.Left
        rdbOpenOrderAll.VerticalAlignment = VerticalAlignment.Top
        rdbOpenOrderAll.Content = "All"
        rdbOpenOrderAll.FlowDirection = FlowDirection.LeftToRight
        ' The handlers are attached before IsChecked is set to True, so rdbOpenOrderAll_Checked
        ' already runs during this setup.
        AddHandler rdbOpenOrderAll.Checked, AddressOf rdbOpenOrderAll_Checked
        AddHandler rdbOpenOrderAll.Unchecked, AddressOf rdbOpenOrderAll_Unchecked
        rdbOpenOrderAll.IsChecked = True
        gridAROpenOrdersFilter.Children.Add(rdbOpenOrderAll)


        ' With no GroupName set, WPF groups radio buttons by their parent, so because both sit in
        ' the same grid, checking Custom unchecks All.
        Grid.SetRow(rdbOpenOrderCustom, 0)
        Grid.SetColumn(rdbOpenOrderCustom, 1)
        Grid.SetColumnSpan(rdbOpenOrderCustom, 2)
        rdbOpenOrderCustom.Margin = New Thickness(60, 3, 0, 0)
        rdbOpenOrderCustom.HorizontalAlignment = HorizontalAlignment.Left
        rdbOpenOrderCustom.VerticalAlignment = VerticalAlignment.Top
        rdbOpenOrderCustom.Content = "Custom"
        rdbOpenOrderCustom.FlowDirection = FlowDirection.LeftToRight
        AddHandler rdbOpenOrderCustom.Checked, AddressOf rdbOpenOrderCustom_Checked
        AddHandler rdbOpenOrderCustom.Unchecked, AddressOf rdbOpenOrderCustom_Unchecked
        gridAROpenOrdersFilter.Children.Add(rdbOpenOrderCustom)

        Dim txbReqFromDate As New TextBlock
        Grid.SetRow(txbReqFromDate, 1)
        Grid.SetColumn(txbReqFromDate, 0)
        txbReqFromDate.Text = "Required From:"
        txbReqFromDate.HorizontalAlignment = HorizontalAlignment.Left
        txbReqFromDate.VerticalAlignment = VerticalAlignment.Top
        txbReqFromDate.Margin = New Thickness(5, 0, 0, 0)
        gridAROpenOrdersFilter.Children.Add(txbReqFromDate)

        Grid.SetRow(dpAROpenOrdersReqFromDate, 1)
        Grid.SetColumn(dpAROpenOrdersReqFromDate, 1)
        dpAROpenOrdersReqFromDate.HorizontalAlignment = HorizontalAlignment.Left
        dpAROpenOrdersReqFromDate.VerticalAlignment = VerticalAlignment.Top
        dpAROpenOrdersReqFromDate.Width = 100
        ' Null input is turned off, so the user cannot clear the date.
        dpAROpenOrdersReqFromDate.AllowNullInput = False
        gridAROpenOrdersFilter.Children.Add(dpAROpenOrdersReqFromDate)

        Dim txbReqToDate As New TextBlock
        Grid.SetRow(txbReqToDate, 1)
        Grid.SetColumn(txbReqToDate, 2)
        txbReqToDate.Text = "To:"
        txbReqToDate.HorizontalAlignment = HorizontalAlignment.Left
        txbReqToDate.VerticalAlignment = VerticalAlignment.Top
        txbReqToDate.Margin = New Thickness(5, 0, 0, 0)
        gridAROpenOrdersFilter.Children.Add(txbReqToDate)

        Grid.SetRow(dpAROpenOrdersReqToDate, 1)
        Grid.SetColumn(dpAROpenOrdersReqToDate, 3)
        dpAROpenOrdersReqToDate.HorizontalAlignment = HorizontalAlignment.Left
        dpAROpenOrdersReqToDate.VerticalAlignment = VerticalAlignment.Top
        dpAROpenOrdersReqToDate.Width = 100
        dpAROpenOrdersReqToDate.Margin = New Thickness(5, 0, 0, 0)
        dpAROpenOrdersReqToDate.AllowNullInput = False
        gridAROpenOrdersFilter.Children.Add(dpAROpenOrdersReqToDate)

        ' Save sits in column 1 of the last row; the export button spans columns 1 to 3 with a
        ' 95-pixel left margin, so it appears to the right of Save.
        Dim btnSave As New Button
        Grid.SetRow(btnSave, 2)
        Grid.SetColumn(btnSave, 1)
        btnSave.Name = "btnAROpenOrdersSaveSettings"
        btnSave.HorizontalAlignment = HorizontalAlignment.Left
        btnSave.VerticalAlignment = VerticalAlignment.Top
        btnSave.Content = "Save Settings"
        AddHandler btnSave.Click, AddressOf btnAROpenOrdersSaveSettings_Click
        gridAROpenOrdersFilter.Children.Add(btnSave)


        Dim btnExport As New Button
        Grid.SetRow(btnExport, 2)
        Grid.SetColumn(btnExport, 1)
        Grid.SetColumnSpan(btnExport, 3)
        btnExport.Name = "btnAPOpenOrdersExport"
        btnExport.Margin = New Thickness(95, 0, 0, 0)
        btnExport.HorizontalAlignment = HorizontalAlignment.Left
        btnExport.VerticalAlignment = VerticalAlignment.Top
        btnExport.Content = "Export List"
        ' The export button starts collapsed, so it takes no space until some other code makes it
        ' visible.
        btnExport.Visibility = Windows.Visibility.Collapsed
        AddHandler btnExport.Click, AddressOf btnAROpenOrdersExport_Click
        gridAROpenOrdersFilter.Children.Add(btnExport)


        ' The filter grid is the first child of the stack panel, so the chart and data grid added
        ' after loading stack below it.
        spAROpenOrders.Children.Add(gridAROpenOrdersFilter)

    End Sub

    ''' <summary>
    ''' Second phase, run after the data is loaded: it needs gbAROpenOrders from
    ''' LoadAROpenOrdersUIBeforeLoadData, or it throws on a Nothing reference.
    ''' </summary>
    Private Sub LoadAROpenOrdersUIAfterLoadData()

        ' The chart is built with a Nothing argument and appended after the filter grid, and the
        ' data grid follows it, so the panel reads filters, chart, grid from top to bottom.
        arOpenOrdersChart = GenerateFilteredAROpenOrdersChart(Nothing)
        spAROpenOrders.Children.Add(arOpenOrdersChart)


        gcAROpenOrders = GenerateFilteredAROpenOrdersGridControl()
        spAROpenOrders.Children.Add(gcAROpenOrders)

        ' The stack panel goes inside the scroll viewer, set to auto vertical scrolling, which
        ' becomes the group box content; this lets the content scroll within the fixed 400-pixel
        ' height.
        svAROpenOrders.Content = spAROpenOrders
        gbAROpenOrders.Content = svAROpenOrders
        ' Re-enabled only now that the chart and grid are in place.
        gbAROpenOrders.IsEnabled = True
    End Sub



#End Region


#Region "Open Quotes"

    ''' <summary>
    ''' First phase of the Open Quotes panel, built the same way as Open Orders: a disabled group
    ''' box with a collapsed filter grid, filled later by LoadAROpenQuotesUIAfterLoadData.
    ''' </summary>
    Private Sub LoadAROpenQuotesUIBeforeLoadData()

        ' A single creation and name registration, for the same reason as the Open Orders group
        ' box.
        If IsNothing(gbAROpenQuotes) Then
            gbAROpenQuotes = New DevExpress.Xpf.LayoutControl.GroupBox
            flcDashboard.RegisterName(AROpenQuotes_GroupBoxName_Tag, gbAROpenQuotes)
        End If


        gbAROpenQuotes.IsEnabled = False
        gbAROpenQuotes.Header = String.Format("Open Quotes")
        ' Width is the dashboard width minus 50 at the time of the call, for example 1050 gives
        ' 1000.
        gbAROpenQuotes.Width = flcDashboard.ActualWidth - 50
        gbAROpenQuotes.Height = "400"
        gbAROpenQuotes.Name = AROpenQuotes_GroupBoxName_Tag
        gbAROpenQuotes.Tag = AROpenQuotes_GroupBoxName_Tag
        gbAROpenQuotes.MinimizeElementVisibility = Windows.Visibility.Visible

        Dim gbAROpenQuotestemplate As ControlTemplate = New ControlTemplate
        gbAROpenQuotestemplate = FindResource("gbGridSettingsControlTemplate")
        gbAROpenQuotes.Template = gbAROpenQuotestemplate

        'Content Space
        svAROpenQuotes.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spAROpenQuotes.HorizontalAlignment = HorizontalAlignment.Left
        spAROpenQuotes.VerticalAlignment = VerticalAlignment.Top


        'Filter Space
        gridAROpenQuotesFilter.Visibility = Visibility.Collapsed

        ' Same grid as the Open Orders filter: rows of 30, 35 and 35 pixels, and columns of 90,
        ' 110, 25 and 110.
        Dim row1 As New RowDefinition
        row1.Height = New GridLength(30)
        gridAROpenQuotesFilter.RowDefinitions.Add(row1)
        Dim row2 As New RowDefinition
        row2.Height = New GridLength(35)
        gridAROpenQuotesFilter.RowDefinitions.Add(row2)
        Dim row3 As New RowDefinition
        row3.Height = New GridLength(35)
        gridAROpenQuotesFilter.RowDefinitions.Add(row3)

        Dim column1 As New ColumnDefinition
        column1.Width = New GridLength(90)
        gridAROpenQuotesFilter.ColumnDefinitions.Add(column1)
        Dim column2 As New ColumnDefinition
        column2.Width = New GridLength(110)
        gridAROpenQuotesFilter.ColumnDefinitions.Add(column2)
        Dim column3 As New ColumnDefinition
        column3.Width = New GridLength(25)
        gridAROpenQuotesFilter.ColumnDefinitions.Add(column3)
        Dim column4 As New ColumnDefinition
        column4.Width = New GridLength(110)
        gridAROpenQuotesFilter.ColumnDefinitions.Add(column4)


        Dim txbDisplay As New TextBlock
        Grid.SetRow(txbDisplay, 0)
        Grid.SetColumn(txbDisplay, 0)

        txbDisplay.Text = "Display:"
        txbDisplay.FontSize = 12
        txbDisplay.HorizontalAlignment = HorizontalAlignment.Left
        txbDisplay.VerticalAlignment = VerticalAlignment.Top
        txbDisplay.Margin = New Thickness(5, 0, 0, 0)
        gridAROpenQuotesFilter.Children.Add(txbDisplay)

        ' The All and Custom radio buttons share column 1 spanning two columns; Custom's 60-pixel
        ' margin keeps them side by side, and their common parent makes them exclusive.
        Grid.SetRow(rdbOpenQuotesAll, 0)
        Grid.SetColumn(rdbOpenQuotesAll, 1)
        Grid.SetColumnSpan(rdbOpenQuotesAll, 2)
        rdbOpenQuotesAll.Margin = New Thickness(0, 3, 0, 0)
        rdbOpenQuotesAll.HorizontalAlignment = HorizontalAlignment.Left
        rdbOpenQuotesAll.VerticalAlignment = VerticalAlignment.Top
        rdbOpenQuotesAll.Content = "All"
        rdbOpenQuotesAll.FlowDirection = FlowDirection.LeftToRight
        ' The Checked handler is attached before All is checked, so it fires during setup.
        AddHandler rdbOpenQuotesAll.Checked, AddressOf rdbOpenQuotesAll_Checked
        AddHandler rdbOpenQuotesAll.Unchecked, AddressOf rdbOpenQuotesAll_Unchecked
        rdbOpenQuotesAll.IsChecked = True
        gridAROpenQuotesFilter.Children.Add(rdbOpenQuotesAll)


        Grid.SetRow(rdbOpenQuotesCustom, 0)
        Grid.SetColumn(rdbOpenQuotesCustom, 1)
        Grid.SetColumnSpan(rdbOpenQuotesCustom, 2)
        rdbOpenQuotesCustom.Margin = New Thickness(60, 3, 0, 0)
        rdbOpenQuotesCustom.HorizontalAlignment = HorizontalAlignment.Left
        rdbOpenQuotesCustom.VerticalAlignment = VerticalAlignment.Top
        rdbOpenQuotesCustom.Content = "Custom"
        rdbOpenQuotesCustom.FlowDirection = FlowDirection.LeftToRight
        AddHandler rdbOpenQuotesCustom.Checked, AddressOf rdbOpenQuotesCustom_Checked
        AddHandler rdbOpenQuotesCustom.Unchecked, AddressOf rdbOpenQuotesCustom_Unchecked
        gridAROpenQuotesFilter.Children.Add(rdbOpenQuotesCustom)

        Dim txbReqFromDate As New TextBlock
        Grid.SetRow(txbReqFromDate, 1)
        Grid.SetColumn(txbReqFromDate, 0)
        txbReqFromDate.Text = "Required From:"
        txbReqFromDate.HorizontalAlignment = HorizontalAlignment.Left
        txbReqFromDate.VerticalAlignment = VerticalAlignment.Top
        txbReqFromDate.Margin = New Thickness(5, 0, 0, 0)
        gridAROpenQuotesFilter.Children.Add(txbReqFromDate)

        ' Both quote date editors are 100 pixels wide and reject null input.
        Grid.SetRow(dpAROpenQuotesReqFromDate, 1)
        Grid.SetColumn(dpAROpenQuotesReqFromDate, 1)
        dpAROpenQuotesReqFromDate.HorizontalAlignment = HorizontalAlignment.Left
        dpAROpenQuotesReqFromDate.VerticalAlignment = VerticalAlignment.Top
        dpAROpenQuotesReqFromDate.Width = 100
        dpAROpenQuotesReqFromDate.AllowNullInput = False
        gridAROpenQuotesFilter.Children.Add(dpAROpenQuotesReqFromDate)

        Dim txbReqToDate As New TextBlock
        Grid.SetRow(txbReqToDate, 1)
        Grid.SetColumn(txbReqToDate, 2)
        txbReqToDate.Text = "To:"
        txbReqToDate.HorizontalAlignment = HorizontalAlignment.Left
        txbReqToDate.VerticalAlignment = VerticalAlignment.Top
        txbReqToDate.Margin = New Thickness(5, 0, 0, 0)
        gridAROpenQuotesFilter.Children.Add(txbReqToDate)

        Grid.SetRow(dpAROpenQuotesReqToDate, 1)
        Grid.SetColumn(dpAROpenQuotesReqToDate, 3)
        dpAROpenQuotesReqToDate.HorizontalAlignment = HorizontalAlignment.Left
        dpAROpenQuotesReqToDate.VerticalAlignment = VerticalAlignment.Top
        dpAROpenQuotesReqToDate.Width = 100
        dpAROpenQuotesReqToDate.Margin = New Thickness(5, 0, 0, 0)
        dpAROpenQuotesReqToDate.AllowNullInput = False
        gridAROpenQuotesFilter.Children.Add(dpAROpenQuotesReqToDate)

        ' Save is in row 2, column 1; the collapsed export button that follows is offset 95 pixels
        ' within columns 1 to 3.
        Dim btnSave As New Button
        Grid.SetRow(btnSave, 2)
        Grid.SetColumn(btnSave, 1)
        btnSave.Name = "btnAPOpenQuotesSaveSettings"
        btnSave.HorizontalAlignment = HorizontalAlignment.Left
        btnSave.VerticalAlignment = VerticalAlignment.Top
        btnSave.Content = "Save Settings"
        AddHandler btnSave.Click, AddressOf btnAROpenQuotesSaveSettings_Click
        gridAROpenQuotesFilter.Children.Add(btnSave)


        Dim btnExport As New Button
        Grid.SetRow(btnExport, 2)
        Grid.SetColumn(btnExport, 1)
        Grid.SetColumnSpan(btnExport, 3)
        btnExport.Name = "btnAROpenQuotesExport"
        btnExport.Margin = New Thickness(95, 0, 0, 0)
        btnExport.HorizontalAlignment = HorizontalAlignment.Left
        btnExport.VerticalAlignment = VerticalAlignment.Top
        btnExport.Content = "Export List"
        btnExport.Visibility = Windows.Visibility.Collapsed
        AddHandler btnExport.Click, AddressOf btnAROpenQuotesExport_Click
        gridAROpenQuotesFilter.Children.Add(btnExport)


        ' Added first, so the filters sit above the quote chart and grid.
        spAROpenQuotes.Children.Add(gridAROpenQuotesFilter)

    End Sub

    ''' <summary>
    ''' Depends on LoadAROpenQuotesUIBeforeLoadData having created gbAROpenQuotes; it appends the
    ''' chart (built with a Nothing argument) and then the grid.
    ''' </summary>
    Private Sub LoadAROpenQuotesUIAfterLoadData()

        arOpenQuotesChart = GenerateFilteredAROpenQuotesChart(Nothing)
        spAROpenQuotes.Children.Add(arOpenQuotesChart)

        gcAROpenQuotes = GenerateFilteredAROpenQuotesGridControl()
        spAROpenQuotes.Children.Add(gcAROpenQuotes)

        ' The scroll viewer wraps the stack panel and becomes the group box content, so the
        ' content can scroll within the 400-pixel height.
        svAROpenQuotes.Content = spAROpenQuotes
        gbAROpenQuotes.Content = svAROpenQuotes
        ' Enabling the group box last ends the disabled state set during the before-load phase.
        gbAROpenQuotes.IsEnabled = True
    End Sub

#End Region

#End Region

End Class
End Namespace
