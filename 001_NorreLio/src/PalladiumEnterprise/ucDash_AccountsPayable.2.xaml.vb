' Builds the two accounts payable dashboard panels, Open Orders and Open Quotes, each in two
' phases that share the class's group box, scroll viewer, stack panel, filter grid, radio button
' and date picker fields. The "before" phase creates or reuses a DevExpress group box, registers
' its name on flcDashboard, sizes it, applies the shared settings template and fills a collapsed
' filter grid that goes into the stack panel. The "after" phase appends the generated data grid
' below that filter grid, then nests stack panel, scroll viewer and group box and enables the box.
' The before phase must run first, and only once per panel, because it appends rows, columns,
' children and event handlers rather than replacing them.
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AccountsPayable
    Inherits System.Windows.Controls.UserControl
    Implements System.ComponentModel.INotifyPropertyChanged

#Region " Member Variables "
    'Layout Control Variables

#End Region

#Region " Procedures "
    ''' <summary>
    ''' Loads the open orders ui before loading the open orders data
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadAPOpenOrdersUIBeforeLoadData()
        'Group Containers Initialization
        If IsNothing(gbAPOpenOrders) Then
            ' The box is created only while the field is Nothing, so on later calls the existing
            ' box is reused and RegisterName is skipped; WPF throws if the same name is registered
            ' twice in one name scope.
            gbAPOpenOrders = New DevExpress.Xpf.LayoutControl.GroupBox

            'Register name for the generated group box, (Use the same name as in the xaml file to easier locate the container in xaml when loading saved grid settings)
            Me.flcDashboard.RegisterName(APOpenOrders_GroupBoxName_Tag, gbAPOpenOrders)
        End If

        'Group Container Properties
        gbAPOpenOrders.IsEnabled = False

        ' String.Format with no arguments returns the literal text unchanged, so the header is
        ' simply "Open Orders".
        gbAPOpenOrders.Header = String.Format("Open Orders")

        ' Width follows the dashboard's current laid-out width less 50, so flcDashboard must
        ' already be measured and wider than 50; an ActualWidth of 1000 gives a 950 wide box,
        ' while an unmeasured dashboard (ActualWidth 0) yields a negative width that WPF rejects.
        gbAPOpenOrders.Width = flcDashboard.ActualWidth - 50
        gbAPOpenOrders.Height = 250
        ' Name and Tag both hold the same constant used for RegisterName above, so the box can be
        ' found either by name lookup or by its Tag when saved grid settings are applied.
        gbAPOpenOrders.Name = APOpenOrders_GroupBoxName_Tag
        gbAPOpenOrders.Tag = APOpenOrders_GroupBoxName_Tag

        'Set the overall group closing and opening button visibility to Visibile
        gbAPOpenOrders.MinimizeElementVisibility = Windows.Visibility.Visible

        Dim template As System.Windows.Controls.ControlTemplate = New System.Windows.Controls.ControlTemplate()

        'Start: set template for updating any grid layout changes
        template = Me.FindResource("gbGridSettingsControlTemplate")
        ' FindResource searches this control's resources and then the application's, throwing if
        ' the key is missing, and assigning the result replaces the group box's visual tree with
        ' the shared settings template.
        gbAPOpenOrders.Template = template
        'End: set template for updating any grid layout changes

        'Scroll Viewer Properties
        svAPOpenOrders.VerticalScrollBarVisibility = ScrollBarVisibility.Auto

        'Stack Panel Properties
        spAPOpenOrders.HorizontalAlignment = Windows.HorizontalAlignment.Left
        ' Top-left alignment makes the filter grid and the data grid stack from the top of the
        ' scroll viewer instead of being stretched or centred.
        spAPOpenOrders.VerticalAlignment = Windows.VerticalAlignment.Top

        'start: grid for collapsible filter
        gridAPOpenOrdersFilter.Visibility = Windows.Visibility.Collapsed
        'Start: initiliaze row/column 
        Dim row As RowDefinition
        ' The filter grid gets three rows of 30, 35 and 35 (100 tall) and four columns of 90, 110,
        ' 25 and 110 (335 wide): row 0 holds the Display choice, row 1 the date range and row 2
        ' the buttons.
        row = New RowDefinition()
        row.Height = New GridLength(30)
        gridAPOpenOrdersFilter.RowDefinitions.Add(row)

        row = New RowDefinition()
        row.Height = New GridLength(35)
        gridAPOpenOrdersFilter.RowDefinitions.Add(row)

        row = New RowDefinition()
        row.Height = New GridLength(35)
        gridAPOpenOrdersFilter.RowDefinitions.Add(row)

        Dim col As ColumnDefinition
        col = New ColumnDefinition()
        col.Width = New GridLength(90)
        gridAPOpenOrdersFilter.ColumnDefinitions.Add(col)

        col = New ColumnDefinition()
        col.Width = New GridLength(110)
        gridAPOpenOrdersFilter.ColumnDefinitions.Add(col)

        col = New ColumnDefinition()
        col.Width = New GridLength(25)
        gridAPOpenOrdersFilter.ColumnDefinitions.Add(col)

        col = New ColumnDefinition()
        col.Width = New GridLength(110)
        gridAPOpenOrdersFilter.ColumnDefinitions.Add(col)
        'End: initiliaze row/column 

        Dim txtAPOpenOrdersDisplay As New TextBlock()
        ' The label sits in row 0, column 0, the 90 wide label column shared with "Required From:"
        ' below it.
        Grid.SetRow(txtAPOpenOrdersDisplay, 0)
        Grid.SetColumn(txtAPOpenOrdersDisplay, 0)
        txtAPOpenOrdersDisplay.Text = "Display:"
        txtAPOpenOrdersDisplay.FontSize = 12
        txtAPOpenOrdersDisplay.HorizontalAlignment = Windows.HorizontalAlignment.Left
        txtAPOpenOrdersDisplay.VerticalAlignment = Windows.VerticalAlignment.Top
        txtAPOpenOrdersDisplay.Margin = New Thickness(5, 0, 0, 0)
        gridAPOpenOrdersFilter.Children.Add(txtAPOpenOrdersDisplay)

        ' Both radio buttons sit in the same cell spanning columns 1 and 2 (110 + 25 = 135 wide);
        ' the Custom button's left margin of 60 places it beside All instead of on top of it.
        Grid.SetRow(rdbOpenOrderAll, 0)
        Grid.SetColumn(rdbOpenOrderAll, 1)
        Grid.SetColumnSpan(rdbOpenOrderAll, 2)
        rdbOpenOrderAll.Margin = New Thickness(0, 3, 0, 0)
        rdbOpenOrderAll.HorizontalAlignment = Windows.HorizontalAlignment.Left
        rdbOpenOrderAll.VerticalAlignment = Windows.VerticalAlignment.Top
        rdbOpenOrderAll.Content = "All"
        rdbOpenOrderAll.FlowDirection = Windows.FlowDirection.LeftToRight
        ' Handlers are attached before IsChecked is set to True, so the assignment below raises
        ' Checked and rdbOpenOrderAll_Checked runs during setup; because both buttons end up in
        ' the same parent without a group name, checking Custom later unchecks All and raises its
        ' Unchecked handler.
        AddHandler rdbOpenOrderAll.Checked, AddressOf rdbOpenOrderAll_Checked
        AddHandler rdbOpenOrderAll.Unchecked, AddressOf rdbOpenOrderAll_Unchecked
        rdbOpenOrderAll.IsChecked = True
        gridAPOpenOrdersFilter.Children.Add(rdbOpenOrderAll)

        Grid.SetRow(rdbOpenOrderCustom, 0)
        Grid.SetColumn(rdbOpenOrderCustom, 1)
        Grid.SetColumnSpan(rdbOpenOrderCustom, 2)
        rdbOpenOrderCustom.Margin = New Thickness(60, 3, 0, 0)
        rdbOpenOrderCustom.HorizontalAlignment = Windows.HorizontalAlignment.Left
        rdbOpenOrderCustom.VerticalAlignment = Windows.VerticalAlignment.Top
        rdbOpenOrderCustom.Content = "Custom"
        rdbOpenOrderCustom.FlowDirection = Windows.FlowDirection.LeftToRight
        AddHandler rdbOpenOrderCustom.Checked, AddressOf rdbOpenOrderCustom_Checked
        AddHandler rdbOpenOrderCustom.Unchecked, AddressOf rdbOpenOrderCustom_Unchecked
        gridAPOpenOrdersFilter.Children.Add(rdbOpenOrderCustom)

        Dim txtAPOpenOrdersReqFromDate As New TextBlock()
        Grid.SetRow(txtAPOpenOrdersReqFromDate, 1)
        Grid.SetColumn(txtAPOpenOrdersReqFromDate, 0)
        txtAPOpenOrdersReqFromDate.Text = "Required From:"
        txtAPOpenOrdersReqFromDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        txtAPOpenOrdersReqFromDate.VerticalAlignment = Windows.VerticalAlignment.Top
        txtAPOpenOrdersReqFromDate.Margin = New Thickness(5, 0, 0, 0)
        gridAPOpenOrdersFilter.Children.Add(txtAPOpenOrdersReqFromDate)

        ' The from-date picker is 100 wide in the 110 wide column 1; AllowNullInput False stops
        ' the user from clearing it to an empty value.
        Grid.SetRow(dpAPOpenOrdersReqFromDate, 1)
        Grid.SetColumn(dpAPOpenOrdersReqFromDate, 1)
        dpAPOpenOrdersReqFromDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        dpAPOpenOrdersReqFromDate.VerticalAlignment = Windows.VerticalAlignment.Top
        dpAPOpenOrdersReqFromDate.Width = 100
        dpAPOpenOrdersReqFromDate.AllowNullInput = False
        gridAPOpenOrdersFilter.Children.Add(dpAPOpenOrdersReqFromDate)

        Dim txtAPOpenOrdersReqToDate As New TextBlock()
        Grid.SetRow(txtAPOpenOrdersReqToDate, 1)
        ' "To:" uses the narrow 25 wide column 2 between the two date pickers.
        Grid.SetColumn(txtAPOpenOrdersReqToDate, 2)
        txtAPOpenOrdersReqToDate.Text = "To:"
        txtAPOpenOrdersReqToDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        txtAPOpenOrdersReqToDate.VerticalAlignment = Windows.VerticalAlignment.Top
        txtAPOpenOrdersReqToDate.Margin = New Thickness(5, 0, 0, 0)
        gridAPOpenOrdersFilter.Children.Add(txtAPOpenOrdersReqToDate)

        ' The to-date picker fills column 3, its 5 left margin plus 100 width fitting inside the
        ' 110 wide column.
        Grid.SetRow(dpAPOpenOrdersReqToDate, 1)
        Grid.SetColumn(dpAPOpenOrdersReqToDate, 3)
        dpAPOpenOrdersReqToDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        dpAPOpenOrdersReqToDate.VerticalAlignment = Windows.VerticalAlignment.Top
        dpAPOpenOrdersReqToDate.Width = 100
        dpAPOpenOrdersReqToDate.Margin = New Thickness(5, 0, 0, 0)
        dpAPOpenOrdersReqToDate.AllowNullInput = False
        gridAPOpenOrdersFilter.Children.Add(dpAPOpenOrdersReqToDate)

        ' The button is a new local on each call, reached later only through its Click handler;
        ' its Name is set but never registered in a name scope here.
        Dim btnSaveSettings As New Button()
        Grid.SetRow(btnSaveSettings, 2)
        Grid.SetColumn(btnSaveSettings, 1)
        btnSaveSettings.Name = "btnAPOpenOrdersSaveSettings"
        btnSaveSettings.HorizontalAlignment = Windows.HorizontalAlignment.Left
        btnSaveSettings.VerticalAlignment = Windows.VerticalAlignment.Top
        btnSaveSettings.Content = "Save Settings"
        AddHandler btnSaveSettings.Click, AddressOf btnAPOpenOrdersSaveSettings_Click
        gridAPOpenOrdersFilter.Children.Add(btnSaveSettings)

        ' Export spans columns 1 to 3 (245 wide) with a 95 left margin so it appears to the right
        ' of Save Settings in the same row; it starts Collapsed and takes no space until something
        ' makes it visible.
        Dim btnExport As New Button()
        Grid.SetRow(btnExport, 2)
        Grid.SetColumn(btnExport, 1)
        Grid.SetColumnSpan(btnExport, 3)
        btnExport.Name = "btnAPOpenOrdersExport"
        btnExport.Margin = New Thickness(95, 0, 0, 0)
        btnExport.HorizontalAlignment = Windows.HorizontalAlignment.Left
        btnExport.VerticalAlignment = Windows.VerticalAlignment.Top
        btnExport.Content = "Export List"
        btnExport.Visibility = Windows.Visibility.Collapsed
        AddHandler btnExport.Click, AddressOf btnAPOpenOrdersExport_Click
        gridAPOpenOrdersFilter.Children.Add(btnExport)

        ' The filter grid is added first, so the data grid added in the after phase always appears
        ' beneath it in the stack panel.
        spAPOpenOrders.Children.Add(gridAPOpenOrdersFilter)
        'end: grid for collapsible filter
    End Sub

    ''' <summary>
    ''' Loads the open orders ui after loading the open orders data
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadAPOpenOrdersUIAfterLoadData()

        ' The generated grid replaces the field's reference, but every call appends another grid
        ' to the stack panel, so this phase must run once per built filter.
        gcAPOpenOrders = GenerateFilteredAPOpenOrdersGridControl()

        spAPOpenOrders.Children.Add(gcAPOpenOrders)

        ' Nesting order is stack panel inside scroll viewer inside group box; with the box fixed
        ' at 250 tall, the Auto vertical scroll bar appears only when filter grid plus data grid
        ' exceed the visible height.
        svAPOpenOrders.Content = spAPOpenOrders

        gbAPOpenOrders.Content = svAPOpenOrders

        ' Enabling comes last so the box set disabled in the before phase stays unusable until its
        ' data grid is in place.
        gbAPOpenOrders.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Loads the open quotes ui before loading the open quotes data
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadAPOpenQuotesUIBeforeLoadData()
        'Group Containers Initialization
        If IsNothing(gbAPOpenQuotes) Then
            ' The quotes panel repeats the orders construction with its own fields, names and
            ' handlers; layout changes made to one panel need the same change in the other to keep
            ' them aligned.
            gbAPOpenQuotes = New DevExpress.Xpf.LayoutControl.GroupBox

            'Register name for the generated group box, (Use the same name as in the xaml file to easier locate the container in xaml when loading saved grid settings)
            Me.flcDashboard.RegisterName(APOpenQuotes_GroupBoxName_Tag, gbAPOpenQuotes)
        End If

        'Group Container Properties
        gbAPOpenQuotes.IsEnabled = False

        gbAPOpenQuotes.Header = String.Format("Open Quotes")

        ' As with orders, the width tracks flcDashboard's current ActualWidth less 50, so a 1200
        ' wide dashboard gives a 1150 wide box.
        gbAPOpenQuotes.Width = flcDashboard.ActualWidth - 50
        gbAPOpenQuotes.Height = 250
        gbAPOpenQuotes.Name = APOpenQuotes_GroupBoxName_Tag
        gbAPOpenQuotes.Tag = APOpenQuotes_GroupBoxName_Tag

        'Set the overall group closing and opening button visibility to Visibile
        gbAPOpenQuotes.MinimizeElementVisibility = Windows.Visibility.Visible

        Dim template As System.Windows.Controls.ControlTemplate = New System.Windows.Controls.ControlTemplate()

        'Start: set template for updating any grid layout changes
        template = Me.FindResource("gbGridSettingsControlTemplate")
        ' The quotes box uses the same template resource as the orders box, so both respond to
        ' grid layout changes in the same way.
        gbAPOpenQuotes.Template = template
        'End: set template for updating any grid layout changes

        'Scroll Viewer Properties
        svAPOpenQuotes.VerticalScrollBarVisibility = ScrollBarVisibility.Auto

        'Stack Panel Properties
        spAPOpenQuotes.HorizontalAlignment = Windows.HorizontalAlignment.Left
        spAPOpenQuotes.VerticalAlignment = Windows.VerticalAlignment.Top

        'start: grid for collapsible filter
        gridAPOpenQuotesFilter.Visibility = Windows.Visibility.Collapsed
        'Start: initiliaze row/column 
        Dim row As RowDefinition
        ' Rows (30, 35, 35) and columns (90, 110, 25, 110) are appended, not replaced, matching
        ' the orders filter cell for cell.
        row = New RowDefinition()
        row.Height = New GridLength(30)
        gridAPOpenQuotesFilter.RowDefinitions.Add(row)

        row = New RowDefinition()
        row.Height = New GridLength(35)
        gridAPOpenQuotesFilter.RowDefinitions.Add(row)

        row = New RowDefinition()
        row.Height = New GridLength(35)
        gridAPOpenQuotesFilter.RowDefinitions.Add(row)

        Dim col As ColumnDefinition
        col = New ColumnDefinition()
        col.Width = New GridLength(90)
        gridAPOpenQuotesFilter.ColumnDefinitions.Add(col)

        col = New ColumnDefinition()
        col.Width = New GridLength(110)
        gridAPOpenQuotesFilter.ColumnDefinitions.Add(col)

        col = New ColumnDefinition()
        col.Width = New GridLength(25)
        gridAPOpenQuotesFilter.ColumnDefinitions.Add(col)

        col = New ColumnDefinition()
        col.Width = New GridLength(110)
        gridAPOpenQuotesFilter.ColumnDefinitions.Add(col)
        'End: initiliaze row/column 

        Dim txtAPOpenQuotesDisplay As New TextBlock()
        Grid.SetRow(txtAPOpenQuotesDisplay, 0)
        Grid.SetColumn(txtAPOpenQuotesDisplay, 0)
        txtAPOpenQuotesDisplay.Text = "Display:"
        txtAPOpenQuotesDisplay.FontSize = 12
        txtAPOpenQuotesDisplay.HorizontalAlignment = Windows.HorizontalAlignment.Left
        txtAPOpenQuotesDisplay.VerticalAlignment = Windows.VerticalAlignment.Top
        txtAPOpenQuotesDisplay.Margin = New Thickness(5, 0, 0, 0)
        gridAPOpenQuotesFilter.Children.Add(txtAPOpenQuotesDisplay)

        ' All and Custom share the cell spanning columns 1 and 2, the 60 left margin separating
        ' Custom from All.
        Grid.SetRow(rdbOpenQuotesAll, 0)
        Grid.SetColumn(rdbOpenQuotesAll, 1)
        Grid.SetColumnSpan(rdbOpenQuotesAll, 2)
        rdbOpenQuotesAll.Margin = New Thickness(0, 3, 0, 0)
        rdbOpenQuotesAll.HorizontalAlignment = Windows.HorizontalAlignment.Left
        rdbOpenQuotesAll.VerticalAlignment = Windows.VerticalAlignment.Top
        rdbOpenQuotesAll.Content = "All"
        rdbOpenQuotesAll.FlowDirection = Windows.FlowDirection.LeftToRight
        ' Attaching handlers before setting IsChecked means rdbOpenQuotesAll_Checked fires
        ' immediately during setup, and a repeated call would subscribe each handler again.
        AddHandler rdbOpenQuotesAll.Checked, AddressOf rdbOpenQuotesAll_Checked
        AddHandler rdbOpenQuotesAll.Unchecked, AddressOf rdbOpenQuotesAll_Unchecked
        rdbOpenQuotesAll.IsChecked = True
        gridAPOpenQuotesFilter.Children.Add(rdbOpenQuotesAll)

        Grid.SetRow(rdbOpenQuotesCustom, 0)
        Grid.SetColumn(rdbOpenQuotesCustom, 1)
        Grid.SetColumnSpan(rdbOpenQuotesCustom, 2)
        rdbOpenQuotesCustom.Margin = New Thickness(60, 3, 0, 0)
        rdbOpenQuotesCustom.HorizontalAlignment = Windows.HorizontalAlignment.Left
        rdbOpenQuotesCustom.VerticalAlignment = Windows.VerticalAlignment.Top
        rdbOpenQuotesCustom.Content = "Custom"
        rdbOpenQuotesCustom.FlowDirection = Windows.FlowDirection.LeftToRight
        AddHandler rdbOpenQuotesCustom.Checked, AddressOf rdbOpenQuotesCustom_Checked
        AddHandler rdbOpenQuotesCustom.Unchecked, AddressOf rdbOpenQuotesCustom_Unchecked
        gridAPOpenQuotesFilter.Children.Add(rdbOpenQuotesCustom)

        Dim txtAPOpenQuotesReqFromDate As New TextBlock()
        Grid.SetRow(txtAPOpenQuotesReqFromDate, 1)
        Grid.SetColumn(txtAPOpenQuotesReqFromDate, 0)
        txtAPOpenQuotesReqFromDate.Text = "Required From:"
        txtAPOpenQuotesReqFromDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        txtAPOpenQuotesReqFromDate.VerticalAlignment = Windows.VerticalAlignment.Top
        txtAPOpenQuotesReqFromDate.Margin = New Thickness(5, 0, 0, 0)
        gridAPOpenQuotesFilter.Children.Add(txtAPOpenQuotesReqFromDate)

        Grid.SetRow(dpAPOpenQuotesReqFromDate, 1)
        Grid.SetColumn(dpAPOpenQuotesReqFromDate, 1)
        dpAPOpenQuotesReqFromDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        dpAPOpenQuotesReqFromDate.VerticalAlignment = Windows.VerticalAlignment.Top
        dpAPOpenQuotesReqFromDate.Width = 100
        dpAPOpenQuotesReqFromDate.AllowNullInput = False
        gridAPOpenQuotesFilter.Children.Add(dpAPOpenQuotesReqFromDate)

        Dim txtAPOpenQuotesReqToDate As New TextBlock()
        Grid.SetRow(txtAPOpenQuotesReqToDate, 1)
        Grid.SetColumn(txtAPOpenQuotesReqToDate, 2)
        txtAPOpenQuotesReqToDate.Text = "To:"
        txtAPOpenQuotesReqToDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        txtAPOpenQuotesReqToDate.VerticalAlignment = Windows.VerticalAlignment.Top
        txtAPOpenQuotesReqToDate.Margin = New Thickness(5, 0, 0, 0)
        gridAPOpenQuotesFilter.Children.Add(txtAPOpenQuotesReqToDate)

        ' The to-date picker mirrors the orders layout: column 3 with a 5 left margin and width
        ' 100, nulls disallowed.
        Grid.SetRow(dpAPOpenQuotesReqToDate, 1)
        Grid.SetColumn(dpAPOpenQuotesReqToDate, 3)
        dpAPOpenQuotesReqToDate.HorizontalAlignment = Windows.HorizontalAlignment.Left
        dpAPOpenQuotesReqToDate.VerticalAlignment = Windows.VerticalAlignment.Top
        dpAPOpenQuotesReqToDate.Width = 100
        dpAPOpenQuotesReqToDate.Margin = New Thickness(5, 0, 0, 0)
        dpAPOpenQuotesReqToDate.AllowNullInput = False
        gridAPOpenQuotesFilter.Children.Add(dpAPOpenQuotesReqToDate)

        Dim btnSaveSettings As New Button()
        Grid.SetRow(btnSaveSettings, 2)
        Grid.SetColumn(btnSaveSettings, 1)
        btnSaveSettings.Name = "btnAPOpenQuotesSaveSettings"
        btnSaveSettings.HorizontalAlignment = Windows.HorizontalAlignment.Left
        btnSaveSettings.VerticalAlignment = Windows.VerticalAlignment.Top
        btnSaveSettings.Content = "Save Settings"
        AddHandler btnSaveSettings.Click, AddressOf btnAPOpenQuotesSaveSettings_Click
        gridAPOpenQuotesFilter.Children.Add(btnSaveSettings)

        ' The quotes Export button starts Collapsed as well, sitting 95 to the right of Save
        ' Settings across columns 1 to 3.
        Dim btnExport As New Button()
        Grid.SetRow(btnExport, 2)
        Grid.SetColumn(btnExport, 1)
        Grid.SetColumnSpan(btnExport, 3)
        btnExport.Name = "btnAPOpenQuotesExport"
        btnExport.Margin = New Thickness(95, 0, 0, 0)
        btnExport.HorizontalAlignment = Windows.HorizontalAlignment.Left
        btnExport.VerticalAlignment = Windows.VerticalAlignment.Top
        btnExport.Content = "Export List"
        btnExport.Visibility = Windows.Visibility.Collapsed
        AddHandler btnExport.Click, AddressOf btnAPOpenQuotesExport_Click
        gridAPOpenQuotesFilter.Children.Add(btnExport)

        ' Adding the filter grid first keeps it above the quotes data grid added in the after
        ' phase.
        spAPOpenQuotes.Children.Add(gridAPOpenQuotesFilter)
        'end: grid for collapsible filter
    End Sub

    ''' <summary>
    ''' Loads the open quotes ui after loading the open quotes data
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadAPOpenQuotesUIAfterLoadData()

        ' Each call appends another generated quotes grid to the stack panel while the field keeps
        ' only the latest one.
        gcAPOpenQuotes = GenerateFilteredAPOpenQuotesGridControl()

        spAPOpenQuotes.Children.Add(gcAPOpenQuotes)

        svAPOpenQuotes.Content = spAPOpenQuotes

        gbAPOpenQuotes.Content = svAPOpenQuotes

        ' Enabled only after the grid and containers are nested, matching the disabled state set
        ' in the before phase.
        gbAPOpenQuotes.IsEnabled = True
    End Sub
#End Region

End Class
End Namespace
