' Builds a warehouse dashboard with two widgets, open pick tickets and closed pick tickets. Each
' widget is a DevExpress group box that holds a filter panel and a read-only data grid. On the
' first Loaded, RefreshForm builds each box's filter controls, starts one BackgroundWorker per
' widget to query the shared DAL with that box's From/To dates, and restores the saved layout.
' Each worker's completion handler adds a fresh grid under the filter and re-enables its box.
' Every refresh path reloads through a Save…Settings method, so each box's panel keeps the filter
' at child 0 and the grid at child 1. lstWidgetsTagsCollection mirrors which boxes sit on
' flcDashboard and drives the add-widgets list selection.
#Region " Imports "

Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.LayoutControl
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings
Imports NorreLio.Palladium.Common.Settings
Imports System.IO

#End Region

Namespace NorreLio.PalladiumEnterprise

Partial Public Class ucDash_Warehouse
    Inherits System.Windows.Controls.UserControl

#Region " Variables & Consts "

    Private intChartIndex As Integer = 0
    ''' <summary>
    ''' Width and height of flcDashboard as measured when UserControl_Loaded runs.
    ''' </summary>
    Private flowLayoutWidth As Decimal
    Private flowLayoutHeight As Decimal
    ''' <summary>
    ''' Tags of the widget boxes currently placed on flcDashboard. The remove, save-widgets,
    ''' default-layout and layout-load paths keep it in step with flcDashboard.Children.
    ''' SetSelectedItemsInWidgetListBox turns it into the list box selection, so a tag present here
    ''' shows as selected there.
    ''' </summary>
    Private lstWidgetsTagsCollection As New List(Of String)
    ''' <summary>
    ''' Data access object created in UserControl_Loaded from the current connection string. Both
    ''' background workers share this one instance and take turns on it with SyncLock.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL

    'Open Pick Tickets
    Private gbOpenPickTickets As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
    ''' <summary>
    ''' Each constant serves four roles: the box's Name, its Tag, its registered name in
    ''' flcDashboard's scope, and the string that handlers compare widget tags against. Changing one
    ''' value therefore changes all four uses at once.
    ''' </summary>
    Private Const ClosedPickTickets_GroupBoxName_Tag As String = "gbClosedPickTickets"
    Private Const OpenPickTickets_GroupBoxName_Tag As String = "gbOpenPickTickets"
    ''' <summary>
    ''' Holds the toggle whose Checked or Unchecked event fired last; both handlers reassign it from
    ''' sender on every call.
    ''' </summary>
    Private tgbEditSettings As New System.Windows.Controls.Primitives.ToggleButton
    ''' <summary>
    ''' Set in EditElement_Checked for the open widget's toggle and used by
    ''' btnOpenPickTicketsSaveSettings_Click to reset it. The Save Settings button lives in the
    ''' filter grid, which only EditElement_Checked makes visible, so this field is set before that
    ''' button can be clicked.
    ''' </summary>
    Private tgbOpenPickTicketsEditSettings As System.Windows.Controls.Primitives.ToggleButton
    Private tgbClosedPickTicketsEditSettings As System.Windows.Controls.Primitives.ToggleButton
    Private btnRefresh As New System.Windows.Controls.Button
    Private btnRemove As New System.Windows.Controls.Button
    Private svOpenPickTickets As New System.Windows.Controls.ScrollViewer
    Private spOpenPickTickets As New StackPanel
    Private gridOpenPickTicketsFilter As New Grid
    Private dpOpenPickTicketsJournalFromDate As New DateEdit
    Private dpOpenPickTicketsJournalToDate As New DateEdit
    ''' <summary>
    ''' One view instance is reused as the View of every grid built for this widget, so the export
    ''' handlers always reach the grid currently shown.
    ''' </summary>
    Private tableOpenPickTicketsView As New TableView
    ''' <summary>
    ''' Replaced by a newly built GridControl each time the open-ticket data finishes loading.
    ''' </summary>
    Private gcOpenPickTickets As New GridControl
    ''' <summary>
    ''' Latest open-ticket query result; the grid built after each load binds to its DefaultView.
    ''' </summary>
    Private dtOpenPickTickets As New DataTable

    'Closed Pick Tickets
    Private gbClosedPickTickets As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
    Private svClosedPickTickets As New System.Windows.Controls.ScrollViewer
    Private spClosedPickTickets As New StackPanel
    ''' <summary>
    ''' Holds the time-frame grid, the From/To grid and the button row. Collapsing it hides the
    ''' whole closed-ticket filter, the counterpart of gridOpenPickTicketsFilter.
    ''' </summary>
    Private spClosedPickTicketsChild As New StackPanel
    Private gridClosedPickTicketsFilter2 As New Grid
    ''' <summary>
    ''' Offers Current Month, Current Week and Custom. Its SelectionChanged handler writes the
    ''' closed widget's From/To dates and enables the date editors only for Custom.
    ''' </summary>
    Private cboClosedPickTicketsTimeFrame As New ComboBox
    Private dpClosedPickTicketsJournalFromDate As New DateEdit
    Private dpClosedPickTicketsJournalToDate As New DateEdit
    Private tableClosedPickTicketsView As New TableView
    Private gcClosedPickTickets As New GridControl
    ''' <summary>
    ''' Latest closed-ticket query result, replaced on each completed load and bound through its
    ''' DefaultView.
    ''' </summary>
    Private dtClosedPickTickets As New DataTable

#End Region

#Region " UserControl_Loaded "

    Private Sub UserControl_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        ' Runs on every Loaded, before the guard below, so the workers always use a DAL bound to
        ' the connection string current at that moment.
        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        'Check current flowlayout size
        flowLayoutWidth = flcDashboard.ActualWidth
        flowLayoutHeight = flcDashboard.ActualHeight

        ' RefreshForm runs after layout has given the control a size, because the boxes take their
        ' width from flcDashboard.ActualWidth. The widgets are built only on the first Loaded;
        ' their controls already sit in their panels when Loaded fires again.
        If IsNothing(gbOpenPickTickets) Then
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Builds both widgets' filter UI, starts both data loads in parallel, then restores the
    ''' layout. The Before methods must run first because they give the date editors their initial
    ''' values: today for open tickets, and the Current Month range (through the combo box) for
    ''' closed ones. The workers read EditValue right after. LoadLayout runs while the queries are
    ''' still in flight, so a box can appear on the dashboard disabled until its worker completes.
    ''' </summary>
    Public Sub RefreshForm()

        '*********************************************************************************************************************************************
        'Open Pick Tickets
        '*********************************************************************************************************************************************

        LoadOpenPickTicketsUIBeforeLoadData()

        '*********************************************************************************************************************************************
        'Closed Pick Tickets
        '*********************************************************************************************************************************************

        LoadClosedPickTicketsUIBeforeLoadData()

        'Fill in the data grid with the open pick ticket data
        Dim bgOpenPickTicket As New System.ComponentModel.BackgroundWorker
        ' DoWork runs on a pool thread and only queries data. RunWorkerCompleted is raised back on
        ' the UI thread that started the worker, and that is where the grid is built.
        AddHandler bgOpenPickTicket.DoWork, AddressOf bgOpenPickTicket_DoWork
        AddHandler bgOpenPickTicket.RunWorkerCompleted, AddressOf bgOpenPickTicket_RunWorkerCompleted

        ' The worker receives a two-item list, From then To, read from the editors here on the UI
        ' thread. DoWork converts each item with Convert.ToDateTime.
        Dim arrParametersOpenPickTicket As New ArrayList
        arrParametersOpenPickTicket.Add(dpOpenPickTicketsJournalFromDate.EditValue)
        arrParametersOpenPickTicket.Add(dpOpenPickTicketsJournalToDate.EditValue)

        ' Returns at once; the open box stays disabled until bgOpenPickTicket_RunWorkerCompleted
        ' rebuilds its grid and enables it.
        bgOpenPickTicket.RunWorkerAsync(arrParametersOpenPickTicket)

        'Fill in the data grid with the closed pick ticket data
        Dim bgClosePickTicket As New System.ComponentModel.BackgroundWorker
        AddHandler bgClosePickTicket.DoWork, AddressOf bgClosePickTicket_DoWork
        AddHandler bgClosePickTicket.RunWorkerCompleted, AddressOf bgClosePickTicket_RunWorkerCompleted

        ' Same pattern as the open tickets. The closed From/To dates were filled by the combo
        ' box's SelectionChanged handler when its index was set to 0 during
        ' LoadClosedPickTicketsUIBeforeLoadData.
        Dim arrParametersClosePickTicket As New ArrayList
        arrParametersClosePickTicket.Add(dpClosedPickTicketsJournalFromDate.EditValue)
        arrParametersClosePickTicket.Add(dpClosedPickTicketsJournalToDate.EditValue)

        bgClosePickTicket.RunWorkerAsync(arrParametersClosePickTicket)

        ' Places the already-built boxes on flcDashboard, either from the saved layout or in the
        ' default arrangement. It does not wait for either worker.
        LoadLayout()

    End Sub

    ''' <summary>
    ''' Worker body shared by RefreshForm and SaveOpenPickTicketsSettings. Item 0 is the From date
    ''' and item 1 the To date, and the DataTable from GetOpenPickTicketsData becomes e.Result. An
    ''' exception thrown here is not caught in this method and reaches the completed handler as
    ''' e.Error.
    ''' </summary>
    Private Sub bgOpenPickTicket_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim ctlArgument As System.Collections.ArrayList
        ctlArgument = CType(e.Argument, System.Collections.ArrayList)

        If Not ctlArgument Is Nothing And ctlArgument.Count > 0 Then
            e.Result = GetOpenPickTicketsData(Convert.ToDateTime(ctlArgument(0)), Convert.ToDateTime(ctlArgument(1)))
        Else
            e.Result = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. If the query threw or returned Nothing, dtOpenPickTickets is left as
    ''' Nothing; in every case the grid is then rebuilt from that field.
    ''' </summary>
    Private Sub bgOpenPickTicket_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim _dtOpenPickTickets As New DataTable
        If e.Error Is Nothing AndAlso Not e.Result Is Nothing Then
            _dtOpenPickTickets = CType(e.Result, DataTable)
        Else
            _dtOpenPickTickets = Nothing
        End If

        dtOpenPickTickets = _dtOpenPickTickets

        LoadOpenPickTicketsUIAfterLoadData()
    End Sub

    ''' <summary>
    ''' Closed-ticket counterpart of bgOpenPickTicket_DoWork, taking the same two-item From/To
    ''' argument.
    ''' </summary>
    Private Sub bgClosePickTicket_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim ctlArgument As System.Collections.ArrayList
        ctlArgument = CType(e.Argument, System.Collections.ArrayList)

        If Not ctlArgument Is Nothing And ctlArgument.Count > 0 Then
            e.Result = GetClosedPickTicketsData(Convert.ToDateTime(ctlArgument(0)), Convert.ToDateTime(ctlArgument(1)))
        Else
            e.Result = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Stores the closed-ticket result, or Nothing after an error or a Nothing result, then
    ''' rebuilds that widget's grid from the field.
    ''' </summary>
    Private Sub bgClosePickTicket_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim _dtClosedPickTickets As New DataTable
        If e.Error Is Nothing AndAlso Not e.Result Is Nothing Then
            _dtClosedPickTickets = CType(e.Result, DataTable)
        Else
            _dtClosedPickTickets = Nothing
        End If

        dtClosedPickTickets = _dtClosedPickTickets

        LoadClosedPickTicketsUIAfterLoadData()
    End Sub

#End Region

#Region " Load/Save Data "

#Region " Open Pick Tickets "
    ''' <summary>
    ''' Prepares the open widget's box and filter grid before any data arrives. The box is created
    ''' and registered only once, so later calls keep the same instance. The method leaves the box
    ''' disabled; bgOpenPickTicket_RunWorkerCompleted enables it again. On return, the filter grid
    ''' is child 0 of spOpenPickTickets, and the grid removal at index 1 in
    ''' SaveOpenPickTicketsSettings relies on that position.
    ''' </summary>
    Private Sub LoadOpenPickTicketsUIBeforeLoadData()

        'Do this here so that the dates don't have to be re-entered each time
        If IsNothing(gbOpenPickTickets) Then
            gbOpenPickTickets = New DevExpress.Xpf.LayoutControl.GroupBox
            ' Registers the box under its tag in flcDashboard's name scope, so name lookups there
            ' resolve to this instance.
            flcDashboard.RegisterName(OpenPickTickets_GroupBoxName_Tag, gbOpenPickTickets)
        End If

        ' The box stays disabled while its data loads. btnRefreshAllWidgets_Click checks this same
        ' flag to skip a widget that is still loading.
        gbOpenPickTickets.IsEnabled = False

        gbOpenPickTickets.Header = String.Format("Open Pick Tickets")
        ' Leaves a 50-unit margin: with flcDashboard 1000 wide, the box gets 950.
        ' flcDashboard_SizeChanged later reapplies the same rule.
        gbOpenPickTickets.Width = flcDashboard.ActualWidth - 50
        ' VB's implicit conversion turns the string into 250. That is room for the 190-high grid
        ' and its 5-unit top margin plus the box header.
        gbOpenPickTickets.Height = "250"
        gbOpenPickTickets.Name = OpenPickTickets_GroupBoxName_Tag
        gbOpenPickTickets.Tag = OpenPickTickets_GroupBoxName_Tag
        ' Shows the group box's minimize element, so the user can fold the widget down to its
        ' header.
        gbOpenPickTickets.MinimizeElementVisibility = Windows.Visibility.Visible

        Dim controlTemplate As New System.Windows.Controls.ControlTemplate
        ' Both boxes use the shared gbGridSettingsControlTemplate resource. FindResource throws if
        ' that key is not found in the resource scope.
        controlTemplate = CType(Me.FindResource("gbGridSettingsControlTemplate"), System.Windows.Controls.ControlTemplate)
        gbOpenPickTickets.Template = controlTemplate

        svOpenPickTickets.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spOpenPickTickets.HorizontalAlignment = HorizontalAlignment.Left
        spOpenPickTickets.VerticalAlignment = VerticalAlignment.Top

        'Create the grid for the open pick ticket report
        gridOpenPickTicketsFilter.Visibility = Visibility.Collapsed

        'Grid Defenition
        Dim gridRow1Definition As New RowDefinition
        ' Two 35-high rows: row 0 holds the From/To editors and row 1 the buttons. The columns are
        ' 50, 110, 50 and 110 wide, for label, editor, label, editor.
        gridRow1Definition.Height = New GridLength(35)
        gridOpenPickTicketsFilter.RowDefinitions.Add(gridRow1Definition)
        Dim gridRow2Definition As New RowDefinition
        gridRow2Definition.Height = New GridLength(35)
        gridOpenPickTicketsFilter.RowDefinitions.Add(gridRow2Definition)

        Dim gridColumn1Definition As New ColumnDefinition
        gridColumn1Definition.Width = New GridLength(50)
        gridOpenPickTicketsFilter.ColumnDefinitions.Add(gridColumn1Definition)
        Dim gridColumn2Definition As New ColumnDefinition
        gridColumn2Definition.Width = New GridLength(110)
        gridOpenPickTicketsFilter.ColumnDefinitions.Add(gridColumn2Definition)
        Dim gridColumn3Definition As New ColumnDefinition
        gridColumn3Definition.Width = New GridLength(50)
        gridOpenPickTicketsFilter.ColumnDefinitions.Add(gridColumn3Definition)
        Dim gridColumn4Definition As New ColumnDefinition
        gridColumn4Definition.Width = New GridLength(110)
        gridOpenPickTicketsFilter.ColumnDefinitions.Add(gridColumn4Definition)

        'From:
        Dim txtBlockFrom As New TextBlock
        Grid.SetRow(txtBlockFrom, 0)
        Grid.SetColumn(txtBlockFrom, 0)
        txtBlockFrom.Text = "From:"
        txtBlockFrom.HorizontalAlignment = HorizontalAlignment.Left
        txtBlockFrom.VerticalAlignment = VerticalAlignment.Top
        txtBlockFrom.Margin = New Windows.Thickness(5, 0, 0, 0)
        gridOpenPickTicketsFilter.Children.Add(txtBlockFrom)

        'Journal From Date
        Grid.SetRow(dpOpenPickTicketsJournalFromDate, 0)
        Grid.SetColumn(dpOpenPickTicketsJournalFromDate, 1)
        dpOpenPickTicketsJournalFromDate.HorizontalAlignment = HorizontalAlignment.Left
        dpOpenPickTicketsJournalFromDate.VerticalAlignment = VerticalAlignment.Top
        dpOpenPickTicketsJournalFromDate.Width = 100
        ' Today's date is assigned through Text so the editor already has an EditValue when
        ' RefreshForm reads it. AllowNullInput False keeps the editor from being cleared to null.
        dpOpenPickTicketsJournalFromDate.Text = Date.Today
        dpOpenPickTicketsJournalFromDate.AllowNullInput = False
        gridOpenPickTicketsFilter.Children.Add(dpOpenPickTicketsJournalFromDate)

        'To:
        Dim txtBlockTo As New TextBlock
        Grid.SetRow(txtBlockTo, 0)
        Grid.SetColumn(txtBlockTo, 2)
        txtBlockTo.Text = "To:"
        txtBlockTo.HorizontalAlignment = HorizontalAlignment.Left
        txtBlockTo.VerticalAlignment = VerticalAlignment.Top
        txtBlockTo.Margin = New Windows.Thickness(10, 0, 0, 0)
        gridOpenPickTicketsFilter.Children.Add(txtBlockTo)

        'Journal To Date
        Grid.SetRow(dpOpenPickTicketsJournalToDate, 0)
        Grid.SetColumn(dpOpenPickTicketsJournalToDate, 3)
        dpOpenPickTicketsJournalToDate.HorizontalAlignment = HorizontalAlignment.Left
        dpOpenPickTicketsJournalToDate.VerticalAlignment = VerticalAlignment.Top
        dpOpenPickTicketsJournalToDate.Width = 100
        dpOpenPickTicketsJournalToDate.Text = Date.Today
        dpOpenPickTicketsJournalToDate.AllowNullInput = False
        gridOpenPickTicketsFilter.Children.Add(dpOpenPickTicketsJournalToDate)

        'Save Filter
        Dim btnOpenPickTicketsSaveSettings As New Button
        ' Save Settings reloads the grid with the dates above and then closes the filter.
        Grid.SetRow(btnOpenPickTicketsSaveSettings, 1)
        Grid.SetColumn(btnOpenPickTicketsSaveSettings, 1)
        btnOpenPickTicketsSaveSettings.Name = "btnOpenPickTicketsSaveSettings"
        btnOpenPickTicketsSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnOpenPickTicketsSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnOpenPickTicketsSaveSettings.Content = "Save Settings"
        AddHandler btnOpenPickTicketsSaveSettings.Click, AddressOf btnOpenPickTicketsSaveSettings_Click
        gridOpenPickTicketsFilter.Children.Add(btnOpenPickTicketsSaveSettings)

        'Export List
        Dim btnOpenPickTicketsExport As New Button
        ' Shares row 1, column 1 with Save Settings but spans three columns. A 95-unit left margin
        ' pushes it right, so the two buttons sit side by side. It starts collapsed.
        Grid.SetRow(btnOpenPickTicketsExport, 1)
        Grid.SetColumn(btnOpenPickTicketsExport, 1)
        Grid.SetColumnSpan(btnOpenPickTicketsExport, 3)
        btnOpenPickTicketsExport.Name = "btnOpenPickTicketsExport"
        btnOpenPickTicketsExport.Margin = New Windows.Thickness(95, 0, 0, 0)
        btnOpenPickTicketsExport.HorizontalAlignment = HorizontalAlignment.Left
        btnOpenPickTicketsExport.VerticalAlignment = VerticalAlignment.Top
        btnOpenPickTicketsExport.Content = "Export List"
        btnOpenPickTicketsExport.Visibility = Windows.Visibility.Collapsed
        AddHandler btnOpenPickTicketsExport.Click, AddressOf btnOpenPickTicketsExport_Click
        gridOpenPickTicketsFilter.Children.Add(btnOpenPickTicketsExport)

        ' The filter grid becomes child 0 of the panel; the data grid added after each load
        ' becomes child 1.
        spOpenPickTickets.Children.Add(gridOpenPickTicketsFilter)

    End Sub

    ''' <summary>
    ''' Builds a new grid from dtOpenPickTickets, appends it after the filter, re-nests the panel,
    ''' scroll viewer and box, and re-enables the box. Each call adds one grid, so the previous grid
    ''' must already be gone. SaveOpenPickTicketsSettings removes it before reloading, and on the
    ''' first load the panel holds only the filter.
    ''' </summary>
    Private Sub LoadOpenPickTicketsUIAfterLoadData()

        gcOpenPickTickets = GenerateFilteredOpenPickTicketsGridControl()
        spOpenPickTickets.Children.Add(gcOpenPickTickets)
        ' On the first load, these two assignments put the panel inside the scroll viewer and the
        ' viewer inside the box.
        svOpenPickTickets.Content = spOpenPickTickets
        gbOpenPickTickets.Content = svOpenPickTickets

        gbOpenPickTickets.IsEnabled = True

    End Sub
#End Region

#Region " Closed Pick Tickets "

    ''' <summary>
    ''' Closed-ticket counterpart of LoadOpenPickTicketsUIBeforeLoadData. Its filter is the
    ''' collapsed stack panel spClosedPickTicketsChild, which holds a time-frame grid, a From/To
    ''' grid and a button row. That panel becomes child 0 of spClosedPickTickets, and the data grid
    ''' becomes child 1.
    ''' </summary>
    Private Sub LoadClosedPickTicketsUIBeforeLoadData()

        'Do this here so that the dates don't have to be re-entered each time
        If IsNothing(gbClosedPickTickets) Then
            gbClosedPickTickets = New DevExpress.Xpf.LayoutControl.GroupBox
            flcDashboard.RegisterName(ClosedPickTickets_GroupBoxName_Tag, gbClosedPickTickets)
        End If

        gbClosedPickTickets.IsEnabled = False
        gbClosedPickTickets.Header = String.Format("Closed Pick Tickets")
        gbClosedPickTickets.Width = flcDashboard.ActualWidth - 50
        gbClosedPickTickets.Height = "250"
        gbClosedPickTickets.Name = ClosedPickTickets_GroupBoxName_Tag
        gbClosedPickTickets.Tag = ClosedPickTickets_GroupBoxName_Tag
        gbClosedPickTickets.MinimizeElementVisibility = Windows.Visibility.Visible

        Dim controlTemplate As New System.Windows.Controls.ControlTemplate
        controlTemplate = CType(Me.FindResource("gbGridSettingsControlTemplate"), System.Windows.Controls.ControlTemplate)
        gbClosedPickTickets.Template = controlTemplate

        svClosedPickTickets.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spClosedPickTickets.HorizontalAlignment = HorizontalAlignment.Left
        spClosedPickTickets.VerticalAlignment = VerticalAlignment.Top
        spClosedPickTicketsChild.HorizontalAlignment = HorizontalAlignment.Left
        spClosedPickTicketsChild.VerticalAlignment = VerticalAlignment.Top

        'Time Frame
        spClosedPickTicketsChild.Visibility = Windows.Visibility.Collapsed

        ' One 35-high row, with a 50-wide label column and a 110-wide combo box column.
        Dim gridClosedPickTickets1Filter As New Grid
        Dim gridClosedPickTicketsRow1Definition As New RowDefinition
        gridClosedPickTicketsRow1Definition.Height = New GridLength(35)
        gridClosedPickTickets1Filter.RowDefinitions.Add(gridClosedPickTicketsRow1Definition)
        Dim gridClosedPickTicketsColumn1Definition As New ColumnDefinition
        gridClosedPickTicketsColumn1Definition.Width = New GridLength(50)
        gridClosedPickTickets1Filter.ColumnDefinitions.Add(gridClosedPickTicketsColumn1Definition)
        Dim gridClosedPickTicketsColumn2Definition As New ColumnDefinition
        gridClosedPickTicketsColumn2Definition.Width = New GridLength(110)
        gridClosedPickTickets1Filter.ColumnDefinitions.Add(gridClosedPickTicketsColumn2Definition)

        'Filter:
        Dim FilterLabel As New TextBlock
        Grid.SetRow(FilterLabel, 0)
        Grid.SetColumn(FilterLabel, 0)
        FilterLabel.Text = "Filter:"
        FilterLabel.FontSize = 12
        FilterLabel.HorizontalAlignment = HorizontalAlignment.Left
        FilterLabel.VerticalAlignment = VerticalAlignment.Top
        FilterLabel.Margin = New Windows.Thickness(5, 0, 0, 0)
        gridClosedPickTickets1Filter.Children.Add(FilterLabel)

        Grid.SetRow(cboClosedPickTicketsTimeFrame, 0)
        Grid.SetColumn(cboClosedPickTicketsTimeFrame, 1)
        cboClosedPickTicketsTimeFrame.HorizontalAlignment = HorizontalAlignment.Left
        cboClosedPickTicketsTimeFrame.VerticalAlignment = VerticalAlignment.Top
        cboClosedPickTicketsTimeFrame.Width = 100
        cboClosedPickTicketsTimeFrame.Items.Add("Current Month")
        cboClosedPickTicketsTimeFrame.Items.Add("Current Week")
        cboClosedPickTicketsTimeFrame.Items.Add("Custom")
        ' The handler is attached before SelectedIndex is set to 0, so that assignment fires it
        ' and fills the From/To editors with the Current Month range. RefreshForm reads those
        ' values right after this method returns.
        AddHandler cboClosedPickTicketsTimeFrame.SelectionChanged, AddressOf cboClosedPickTicketsTimeFrame_SelectionChanged
        cboClosedPickTicketsTimeFrame.SelectedIndex = 0
        gridClosedPickTickets1Filter.Children.Add(cboClosedPickTicketsTimeFrame)
        spClosedPickTicketsChild.Children.Add(gridClosedPickTickets1Filter)

        'From/To Filters
        Dim gridClosedPickTicketsRow2Definition As New RowDefinition
        ' Same 35-high row as the open-ticket filter, but the columns are 50, 110, 40 and 110
        ' wide, with the To label in the narrower third column.
        gridClosedPickTicketsRow2Definition.Height = New GridLength(35)
        gridClosedPickTicketsFilter2.RowDefinitions.Add(gridClosedPickTicketsRow2Definition)

        Dim gridClosedPickTicketsColumn3Definition As New ColumnDefinition
        gridClosedPickTicketsColumn3Definition.Width = New GridLength(50)
        gridClosedPickTicketsFilter2.ColumnDefinitions.Add(gridClosedPickTicketsColumn3Definition)
        Dim gridClosedPickTicketsColumn4Definition As New ColumnDefinition
        gridClosedPickTicketsColumn4Definition.Width = New GridLength(110)
        gridClosedPickTicketsFilter2.ColumnDefinitions.Add(gridClosedPickTicketsColumn4Definition)
        Dim gridClosedPickTicketsColumn5Definition As New ColumnDefinition
        gridClosedPickTicketsColumn5Definition.Width = New GridLength(40)
        gridClosedPickTicketsFilter2.ColumnDefinitions.Add(gridClosedPickTicketsColumn5Definition)
        Dim gridClosedPickTicketsColumn6Definition As New ColumnDefinition
        gridClosedPickTicketsColumn6Definition.Width = New GridLength(110)
        gridClosedPickTicketsFilter2.ColumnDefinitions.Add(gridClosedPickTicketsColumn6Definition)

        'From:
        Dim txtBlockFrom As New TextBlock
        Grid.SetRow(txtBlockFrom, 0)
        Grid.SetColumn(txtBlockFrom, 0)
        txtBlockFrom.Text = "From:"
        txtBlockFrom.HorizontalAlignment = HorizontalAlignment.Left
        txtBlockFrom.VerticalAlignment = VerticalAlignment.Top
        txtBlockFrom.Margin = New Windows.Thickness(5, 0, 0, 0)
        gridClosedPickTicketsFilter2.Children.Add(txtBlockFrom)

        'Journal From Date
        Grid.SetRow(dpClosedPickTicketsJournalFromDate, 0)
        Grid.SetColumn(dpClosedPickTicketsJournalFromDate, 1)
        dpClosedPickTicketsJournalFromDate.HorizontalAlignment = HorizontalAlignment.Left
        dpClosedPickTicketsJournalFromDate.VerticalAlignment = VerticalAlignment.Top
        dpClosedPickTicketsJournalFromDate.Width = 100
        ' No initial date is set here, because the time-frame handler has already written one.
        ' Under Current Month and Current Week, both editors stay disabled.
        dpClosedPickTicketsJournalFromDate.AllowNullInput = False
        gridClosedPickTicketsFilter2.Children.Add(dpClosedPickTicketsJournalFromDate)

        'To:
        Dim txtBlockTo As New TextBlock
        Grid.SetRow(txtBlockTo, 0)
        Grid.SetColumn(txtBlockTo, 2)
        txtBlockTo.Text = "To:"
        txtBlockTo.HorizontalAlignment = HorizontalAlignment.Left
        txtBlockTo.VerticalAlignment = VerticalAlignment.Top
        txtBlockTo.Margin = New Windows.Thickness(10, 0, 0, 0)
        gridClosedPickTicketsFilter2.Children.Add(txtBlockTo)

        'Journal To Date
        Grid.SetRow(dpClosedPickTicketsJournalToDate, 0)
        Grid.SetColumn(dpClosedPickTicketsJournalToDate, 3)
        dpClosedPickTicketsJournalToDate.HorizontalAlignment = HorizontalAlignment.Left
        dpClosedPickTicketsJournalToDate.VerticalAlignment = VerticalAlignment.Top
        dpClosedPickTicketsJournalToDate.Width = 100
        dpClosedPickTicketsJournalToDate.AllowNullInput = False
        gridClosedPickTicketsFilter2.Children.Add(dpClosedPickTicketsJournalToDate)

        spClosedPickTicketsChild.Children.Add(gridClosedPickTicketsFilter2)

        'Save Filter
        Dim spButtons As New StackPanel
        spButtons.Orientation = Orientation.Horizontal
        ' The 50-unit left margin matches the label column width, so the buttons line up under the
        ' editors.
        spButtons.Margin = New Windows.Thickness(50, 0, 0, 5)
        Dim btnClosedPickTicketsSaveSettings As New Button
        btnClosedPickTicketsSaveSettings.Name = "btnClosedPickTicketsSaveSettings"
        btnClosedPickTicketsSaveSettings.Margin = New Windows.Thickness(0, 0, 0, 0)
        btnClosedPickTicketsSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnClosedPickTicketsSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnClosedPickTicketsSaveSettings.Content = "Save Settings"
        AddHandler btnClosedPickTicketsSaveSettings.Click, AddressOf btnClosedPickTicketsSaveSettings_Click
        spButtons.Children.Add(btnClosedPickTicketsSaveSettings)

        'Export List
        Dim btnClosedPickTicketsExport As New Button
        btnClosedPickTicketsExport.Name = "btnClosedPickTicketsExport"
        btnClosedPickTicketsExport.Margin = New Windows.Thickness(7, 0, 0, 0)
        btnClosedPickTicketsExport.HorizontalAlignment = HorizontalAlignment.Left
        btnClosedPickTicketsExport.VerticalAlignment = VerticalAlignment.Top
        btnClosedPickTicketsExport.Content = "Export List"
        ' Starts collapsed, as the open widget's Export List button does.
        btnClosedPickTicketsExport.Visibility = Windows.Visibility.Collapsed
        AddHandler btnClosedPickTicketsExport.Click, AddressOf btnClosedPickTicketsExport_Click
        spButtons.Children.Add(btnClosedPickTicketsExport)

        spClosedPickTicketsChild.Children.Add(spButtons)

        spClosedPickTickets.Children.Add(spClosedPickTicketsChild)

    End Sub

    ''' <summary>
    ''' Same rebuild as LoadOpenPickTicketsUIAfterLoadData: the new grid goes in as child 1 after
    ''' the filter panel, and then the box is enabled.
    ''' </summary>
    Private Sub LoadClosedPickTicketsUIAfterLoadData()

        gcClosedPickTickets = GenerateFilteredClosedPickTicketsGridControl()
        spClosedPickTickets.Children.Add(gcClosedPickTickets)
        svClosedPickTickets.Content = spClosedPickTickets
        gbClosedPickTickets.Content = svClosedPickTickets

        gbClosedPickTickets.IsEnabled = True

    End Sub

#End Region

#End Region

#Region " End Of Layout - Redraw Charts "

    ''' <summary>
    ''' Resizes the widgets to the width of the layout whenever its size changes.
    ''' </summary>
    Private Sub flcDashboard_SizeChanged(ByVal sender As Object, ByVal e As System.Windows.SizeChangedEventArgs) Handles flcDashboard.SizeChanged

        ' Only GroupBox children are resized; for example, a width of 800 gives each box 750. A
        ' box that is not on flcDashboard at that moment keeps its old width.
        For Each objElement In flcDashboard.Children

            If TypeOf (objElement) Is DevExpress.Xpf.LayoutControl.GroupBox Then
                CType(objElement, Object).Width = flcDashboard.ActualWidth - 50
            End If

        Next

    End Sub

    Private Sub flcDashboard_Unloaded(sender As Object, e As Windows.RoutedEventArgs) Handles flcDashboard.Unloaded
        'When Screen Changes, we save the layout.
        SaveLayout()
    End Sub

#End Region

#Region " Eventhandlers "
    ''' <summary>
    ''' Refresh All reloads both widgets, including one that is not currently on the dashboard. Each
    ''' reload uses that box's current filter dates. A widget that is still loading is skipped.
    ''' </summary>
    Private Sub btnRefreshAllWidgets_Click(sender As Object, e As Windows.RoutedEventArgs)
        ' Exceptions are caught and ignored here. An exception in the open-ticket reload therefore
        ' also skips the closed-ticket reload.
        Try

            'Open Pick Tickets
            If gbOpenPickTickets.IsEnabled Then SaveOpenPickTicketsSettings()

            'Closed Pick Tickets
            If gbClosedPickTickets.IsEnabled Then SaveClosedPickTicketsSettings()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Exports what tableOpenPickTicketsView currently shows to an .xls file the user picks, using
    ''' default export options. Cancelling the dialog exports nothing.
    ''' </summary>
    Private Sub btnOpenPickTicketsExport_Click(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        Dim ofd As New Microsoft.Win32.SaveFileDialog
        ofd.FileName = "Open Pick Tickets"
        ofd.Filter = "Excel (*.xls)|*.xls;"

        Dim strResult As String
        If ofd.ShowDialog = True Then
            strResult = ofd.FileName
            ' Len returns an Integer that VB treats as True when it is non-zero, so the export
            ' runs only for a non-empty file name.
            If Len(strResult) Then
                tableOpenPickTicketsView.ExportToXls(strResult)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closed-ticket counterpart of btnOpenPickTicketsExport_Click, writing through
    ''' tableClosedPickTicketsView.
    ''' </summary>
    Private Sub btnClosedPickTicketsExport_Click(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        Dim ofd As New Microsoft.Win32.SaveFileDialog
        ofd.FileName = "Closed Pick Tickets"
        ofd.Filter = "Excel (*.xls)|*.xls;"

        Dim strResult As String
        If ofd.ShowDialog = True Then
            strResult = ofd.FileName
            If Len(strResult) Then
                tableClosedPickTicketsView.ExportToXls(strResult)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared Checked handler for each widget's Settings toggle. The toggle's Tag names the widget
    ''' and is compared without regard to case. Opening a collapsed filter also reloads that
    ''' widget's data with its current dates. The toggle is stored per widget so the widget's Save
    ''' Settings button can uncheck it later. The caption changes even if the tag matches neither
    ''' widget.
    ''' </summary>
    Private Sub EditElement_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        tgbEditSettings = DirectCast(sender, System.Windows.Controls.Primitives.ToggleButton)

        Dim tag As String = tgbEditSettings.Tag.ToString

        If StrComp(tag, OpenPickTickets_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            tgbOpenPickTicketsEditSettings = tgbEditSettings
            If gridOpenPickTicketsFilter.Visibility = Windows.Visibility.Collapsed Then
                gridOpenPickTicketsFilter.Visibility = Windows.Visibility.Visible
                ' The reload runs before the user has changed anything. It disables the box until
                ' the new data arrives.
                SaveOpenPickTicketsSettings()
            End If
        ElseIf StrComp(tag, ClosedPickTickets_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            tgbClosedPickTicketsEditSettings = tgbEditSettings
            If spClosedPickTicketsChild.Visibility = Windows.Visibility.Collapsed Then
                spClosedPickTicketsChild.Visibility = Windows.Visibility.Visible
                SaveClosedPickTicketsSettings()
            End If
        End If

        tgbEditSettings.Content = "Close Settings"
        tgbEditSettings.ToolTip = "Close Widget Settings"

    End Sub

    ''' <summary>
    ''' Reverse of EditElement_Checked: collapsing a visible filter reloads the data with whatever
    ''' dates the user left in it. When Save Settings has already collapsed the filter, the Visible
    ''' test fails and no second reload starts.
    ''' </summary>
    Private Sub EditElement_Unchecked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        tgbEditSettings = DirectCast(sender, System.Windows.Controls.Primitives.ToggleButton)
        Dim tag As String = tgbEditSettings.Tag.ToString

        If StrComp(tag, OpenPickTickets_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If gridOpenPickTicketsFilter.Visibility = Windows.Visibility.Visible Then
                gridOpenPickTicketsFilter.Visibility = Windows.Visibility.Collapsed
                SaveOpenPickTicketsSettings()
            End If
        ElseIf StrComp(tag, ClosedPickTickets_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
            If spClosedPickTicketsChild.Visibility = Windows.Visibility.Visible Then
                spClosedPickTicketsChild.Visibility = Windows.Visibility.Collapsed
                SaveClosedPickTicketsSettings()
            End If
        End If

        tgbEditSettings.Content = "Settings"
        tgbEditSettings.ToolTip = "Edit Widget Settings"
    End Sub

    ''' <summary>
    ''' Per-widget Refresh. The clicked button's DataContext is a ButtonInfo whose Tag names the
    ''' widget, and the reload goes through the matching Save…Settings method with the filter's
    ''' current dates. A DataContext of another type makes CType throw.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim _buttonInfo As ButtonInfo = CType(CType(sender, Button).DataContext, ButtonInfo)
        If Not _buttonInfo Is Nothing Then

            Dim tag As String = _buttonInfo.Tag.ToString
            If StrComp(tag, OpenPickTickets_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                'Open Pick Tickets
                SaveOpenPickTicketsSettings()
            ElseIf StrComp(tag, ClosedPickTickets_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                'Closed Pick Tickets
                SaveClosedPickTicketsSettings()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Takes the widget box off flcDashboard and drops its tag. It then rebuilds the list box
    ''' selection from the remaining tags, so the removed widget shows as unselected. The box object
    ''' and its grid stay in their fields, so re-adding the widget through btnSaveWidgets_Click
    ''' places the same instance again.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim _buttonInfo As ButtonInfo = CType(CType(sender, Button).DataContext, ButtonInfo)
        If Not _buttonInfo Is Nothing Then
            Dim tag As String = _buttonInfo.Tag.ToString

            If StrComp(tag, OpenPickTickets_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                'Open Pick Tickets
                flcDashboard.Children.Remove(gbOpenPickTickets)
                lstWidgetsTagsCollection.Remove(OpenPickTickets_GroupBoxName_Tag)
            ElseIf StrComp(tag, ClosedPickTickets_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                'Closed Pick Tickets
                flcDashboard.Children.Remove(gbClosedPickTickets)
                lstWidgetsTagsCollection.Remove(ClosedPickTickets_GroupBoxName_Tag)
            End If

            lstBoxAddWidgets.SelectedItems.Clear()
            SetSelectedItemsInWidgetListBox()
        End If
    End Sub

    ''' <summary>
    ''' Applies the add-widgets list. The dashboard and the tag list are cleared and then refilled
    ''' from the selected items in SelectedItems order, so an unselected widget disappears. Items
    ''' whose tag matches neither constant are ignored. The comparison here is case-sensitive,
    ''' unlike the StrComp tests in the button handlers.
    ''' </summary>
    Private Sub btnSaveWidgets_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        flcDashboard.Children.Clear()
        lstWidgetsTagsCollection.Clear()
        For Each item As ListBoxEditItem In lstBoxAddWidgets.SelectedItems
            Dim tag As String = item.Tag.ToString
            If tag = OpenPickTickets_GroupBoxName_Tag Then
                'Open Pick Tickets
                flcDashboard.Children.Add(gbOpenPickTickets)
                lstWidgetsTagsCollection.Add(OpenPickTickets_GroupBoxName_Tag)
            ElseIf tag = ClosedPickTickets_GroupBoxName_Tag Then
                'Closed Pick Tickets
                flcDashboard.Children.Add(gbClosedPickTickets)
                lstWidgetsTagsCollection.Add(ClosedPickTickets_GroupBoxName_Tag)
            End If
        Next
        expAddWidgets.IsExpanded = False
    End Sub

    ''' <summary>
    ''' Discards unsaved picks in the list by restoring the selection from lstWidgetsTagsCollection,
    ''' then collapses the expander.
    ''' </summary>
    Private Sub btnCancelWidgets_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        lstBoxAddWidgets.SelectedItems.Clear()
        SetSelectedItemsInWidgetListBox()
        expAddWidgets.IsExpanded = False
    End Sub

    ''' <summary>
    ''' Per-widget Export, with the widget chosen by the ButtonInfo tag. Unlike the filter's Export
    ''' List buttons, it passes XlsExportOptions with TextExportMode.Text. A tag that matches
    ''' neither widget shows no dialog.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim _buttonInfo As ButtonInfo = CType(CType(sender, Button).DataContext, ButtonInfo)
        If Not _buttonInfo Is Nothing Then
            Dim tag As String = _buttonInfo.Tag.ToString
            Dim ofd As New Microsoft.Win32.SaveFileDialog
            ofd.Filter = "Excel (*.xls)|*.xls;"

            Dim strResult As String
            If StrComp(tag, OpenPickTickets_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                ofd.FileName = "Open Pick Tickets"
                If ofd.ShowDialog = True Then
                    strResult = ofd.FileName
                    If Len(strResult) Then
                        tableOpenPickTicketsView.ExportToXls(strResult, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
                    End If
                End If
            ElseIf StrComp(tag, ClosedPickTickets_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                ofd.FileName = "Closed Pick Tickets"
                If ofd.ShowDialog = True Then
                    strResult = ofd.FileName
                    If Len(strResult) Then
                        tableClosedPickTicketsView.ExportToXls(strResult, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads with the dates in the filter, then closes the filter and resets this widget's
    ''' toggle.
    ''' </summary>
    Private Sub btnOpenPickTicketsSaveSettings_Click(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        SaveOpenPickTicketsSettings()
        gridOpenPickTicketsFilter.Visibility = Windows.Visibility.Collapsed
        tgbOpenPickTicketsEditSettings.Content = "Settings"
        ' The filter is collapsed before the toggle is unchecked. The Unchecked handler then finds
        ' it already collapsed and does not start a second reload. The toggle is this widget's
        ' own Settings button.
        tgbOpenPickTicketsEditSettings.IsChecked = False
    End Sub

    ''' <summary>
    ''' Same sequence as the open widget: reload first, then collapse the filter. The Unchecked
    ''' handler raised by IsChecked = False then finds the filter collapsed and starts no second
    ''' reload.
    ''' </summary>
    Private Sub btnClosedPickTicketsSaveSettings_Click(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        SaveClosedPickTicketsSettings()
        spClosedPickTicketsChild.Visibility = Windows.Visibility.Collapsed
        tgbClosedPickTicketsEditSettings.Content = "Settings"
        tgbClosedPickTicketsEditSettings.IsChecked = False
    End Sub

    ''' <summary>
    ''' Derives the closed widget's From/To dates from the chosen time frame, and each case sets To
    ''' to today. With today on day 17 of a month, Current Month gives day 1 to day 17. Current Week
    ''' gives day 10 to day 17, because AddDays(-7) steps back seven days. Custom starts at
    ''' mSysVariables.dteCurrentYearBegan and enables both editors. The dates are only written to
    ''' the editors; the grid reloads when the user saves, refreshes or toggles the filter.
    ''' </summary>
    Private Sub cboClosedPickTicketsTimeFrame_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        Select Case cboClosedPickTicketsTimeFrame.SelectedIndex
            Case 0
                dpClosedPickTicketsJournalFromDate.Text = New DateTime(Date.Today.Year, Date.Today.Month, 1)
                dpClosedPickTicketsJournalToDate.Text = Date.Today
            Case 1
                dpClosedPickTicketsJournalFromDate.Text = Date.Today.AddDays(-7)
                dpClosedPickTicketsJournalToDate.Text = Date.Today
            Case 2
                dpClosedPickTicketsJournalFromDate.Text = mSysVariables.dteCurrentYearBegan
                dpClosedPickTicketsJournalToDate.Text = Date.Today
                dpClosedPickTicketsJournalFromDate.IsEnabled = True
                dpClosedPickTicketsJournalToDate.IsEnabled = True
        End Select

        'Only a custom time frame lets the dates be edited
        If cboClosedPickTicketsTimeFrame.SelectedIndex <> 2 Then
            dpClosedPickTicketsJournalFromDate.IsEnabled = False
            dpClosedPickTicketsJournalToDate.IsEnabled = False
        End If
    End Sub
#End Region

#Region " Save and Load Layout "
    ''' <summary>
    ''' Serializes flcDashboard's arrangement into a memory stream with the layout control's
    ''' WriteToXML. The stream goes to clGlobalSet under the key "Warehouse", the same key
    ''' LoadLayout reads. The writer is closed before the save so all its output is flushed into the
    ''' stream.
    ''' </summary>
    Public Sub SaveLayout()
        'This will save the layout as XML.
        Dim xmlStream As New MemoryStream()
        Dim xmlWriter As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(xmlStream)
        flcDashboard.WriteToXML(xmlWriter)
        xmlWriter.Close()

        Dim clBase64 As New clGlobalSet(clGlobalSet.PalladiumApplication.Enterprise)
        clBase64.SaveDashbordLayout("Warehouse", xmlStream)
    End Sub

    ''' <summary>
    ''' Restores the saved arrangement or falls back to the default one. A stored stream that is
    ''' empty, or whose XML has no node named Element, counts as having no layout. The first reader
    ''' consumes the stream while checking, so the layout is fetched a second time for ReadFromXML.
    ''' After a restore, each GroupBox's tag is copied into lstWidgetsTagsCollection and the list
    ''' box selection is synced. Any exception clears the dashboard and tag list and draws the
    ''' default layout.
    ''' </summary>
    Public Sub LoadLayout()
        Try
            Dim clBase64 As New clGlobalSet(clGlobalSet.PalladiumApplication.Enterprise)
            Dim mmLayoutFile As MemoryStream = clBase64.LoadDashboardLayout("Warehouse")

            Dim xmlReader As System.Xml.XmlReader = System.Xml.XmlReader.Create(mmLayoutFile)

            If mmLayoutFile.Length <> 0 Then
                Dim blnHasData As Boolean = False

                ' Stops at the first node named Element. Reaching the end of the XML without
                ' finding one leaves blnHasData False.
                While (xmlReader.Read())
                    If xmlReader.Name = "Element" Then
                        blnHasData = True
                        Exit While
                    End If
                End While

                If blnHasData = False Then
                    DrawNewDashboard()
                Else
                    Dim xmlLayoutReader As System.Xml.XmlReader = System.Xml.XmlReader.Create(clBase64.LoadDashboardLayout("Warehouse"))
                    flcDashboard.ReadFromXML(xmlLayoutReader)

                    ' Restored children are matched by type. Their Tag holds the constant the box
                    ' was built with, so the tag list stays comparable with the handlers' tag
                    ' tests.
                    For index = 0 To flcDashboard.Children.Count - 1
                        Dim gb As DevExpress.Xpf.LayoutControl.GroupBox = TryCast(flcDashboard.Children(index), DevExpress.Xpf.LayoutControl.GroupBox)
                        If Not gb Is Nothing Then
                            lstWidgetsTagsCollection.Add(gb.Tag)
                        End If
                    Next

                    SetSelectedItemsInWidgetListBox()
                End If
            Else
                DrawNewDashboard()
            End If

            xmlReader.Close()
        Catch ex As Exception
            flcDashboard.Children.Clear()
            lstWidgetsTagsCollection.Clear()
            DrawNewDashboard()
        End Try
    End Sub

    ''' <summary>
    ''' Default arrangement: open tickets at index 0 and closed tickets at index 1, with both tags
    ''' recorded and selected in the list box. Inserting at 0 and then 1 puts the two boxes ahead of
    ''' any children already present.
    ''' </summary>
    Private Sub DrawNewDashboard()
        flcDashboard.Children.Insert(0, gbOpenPickTickets)
        lstWidgetsTagsCollection.Add(OpenPickTickets_GroupBoxName_Tag)
        flcDashboard.Children.Insert(1, gbClosedPickTickets)
        lstWidgetsTagsCollection.Add(ClosedPickTickets_GroupBoxName_Tag)
        SetSelectedItemsInWidgetListBox()
    End Sub

    ''' <summary>
    ''' Adds to the list box selection each item whose Tag is in lstWidgetsTagsCollection. It never
    ''' deselects anything, so callers that need an exact mirror clear SelectedItems first, as
    ''' btnRemove_Click and btnCancelWidgets_Click do.
    ''' </summary>
    Private Sub SetSelectedItemsInWidgetListBox()
        For Each item As ListBoxEditItem In lstBoxAddWidgets.Items
            If lstWidgetsTagsCollection.Contains(item.Tag.ToString) Then
                lstBoxAddWidgets.SelectedItems.Add(item)
            End If
        Next
    End Sub

#End Region

#Region " Open Pick Tickets "

    ''' <summary>
    ''' Runs on a worker thread. RefreshForm starts the open and closed workers together, and the
    ''' lock on the shared dal keeps them from calling into it at the same time; the second query
    ''' waits for the first.
    ''' </summary>
    Private Function GetOpenPickTicketsData(openPickTicketJournalFromDate As DateTime, openPickTicketJournalToDate As DateTime) As DataTable
        Dim dtOpenPickTickets As New DataTable

        SyncLock dal

            dtOpenPickTickets = dal.GetOpenPickTicketsData(openPickTicketJournalFromDate, openPickTicketJournalToDate)

        End SyncLock

        Return dtOpenPickTickets
    End Function


    ''' <summary>
    ''' Reload path used by every refresh trigger. It disables the box, removes the data grid at
    ''' child index 1 of spOpenPickTickets, and starts a worker with the editors' current dates. It
    ''' expects a grid at index 1, which is there once a previous load has completed. The completed
    ''' handler appends the replacement grid at that same position.
    ''' </summary>
    Private Sub SaveOpenPickTicketsSettings()

        gbOpenPickTickets.IsEnabled = False

        'remove the grid
        spOpenPickTickets.Children.RemoveAt(1)

        'Fill in the data grid with the pick ticket data
        Dim bgOpenPickTicket As New System.ComponentModel.BackgroundWorker
        AddHandler bgOpenPickTicket.DoWork, AddressOf bgOpenPickTicket_DoWork
        AddHandler bgOpenPickTicket.RunWorkerCompleted, AddressOf bgOpenPickTicket_RunWorkerCompleted

        Dim arrParametersOpenPickTicket As New ArrayList
        arrParametersOpenPickTicket.Add(dpOpenPickTicketsJournalFromDate.EditValue)
        arrParametersOpenPickTicket.Add(dpOpenPickTicketsJournalToDate.EditValue)

        bgOpenPickTicket.RunWorkerAsync(arrParametersOpenPickTicket)

    End Sub

    ''' <summary>
    ''' Builds a fresh read-only GridControl bound to dtOpenPickTickets.DefaultView, with the shared
    ''' tableOpenPickTicketsView attached. Row navigation plus the hidden group panel, indicator and
    ''' total summary keep the widget a plain list. Each column's FieldName is the DataTable column
    ''' it displays.
    ''' </summary>
    Private Function GenerateFilteredOpenPickTicketsGridControl() As GridControl

        Dim gridControl As New GridControl
        gridControl.Margin = New Windows.Thickness(0, 5, 0, 0)
        gridControl.Height = 190

        'Set up the pick ticket data view
        tableOpenPickTicketsView.ShowTotalSummary = False
        tableOpenPickTicketsView.AutoWidth = False
        tableOpenPickTicketsView.ShowGroupPanel = False
        tableOpenPickTicketsView.NavigationStyle = GridViewNavigationStyle.Row
        tableOpenPickTicketsView.ShowIndicator = False
        ' The later AutoWidth = True is the value in effect, so the columns are sized to fill the
        ' grid's width.
        tableOpenPickTicketsView.AutoWidth = True
        gridControl.View = tableOpenPickTicketsView

        'Define the grid control columns
        Dim gccOpenPickTicketOrdDocId As New DevExpress.Xpf.Grid.GridColumn
        gridControl.Columns.Add(gccOpenPickTicketOrdDocId)
        gccOpenPickTicketOrdDocId.FieldName = "strOrdDocID"
        gccOpenPickTicketOrdDocId.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccOpenPickTicketOrdDocId.Header = "Order No"

        Dim gccOpenPickTicketJournalDate As New DevExpress.Xpf.Grid.GridColumn
        gridControl.Columns.Add(gccOpenPickTicketJournalDate)
        gccOpenPickTicketJournalDate.FieldName = "dteJournalDate"
        gccOpenPickTicketJournalDate.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccOpenPickTicketJournalDate.Header = "Journal Date"

        Dim gccOpenPickTicketRequiredDate As New DevExpress.Xpf.Grid.GridColumn
        gridControl.Columns.Add(gccOpenPickTicketRequiredDate)
        gccOpenPickTicketRequiredDate.FieldName = "dteRequired"
        gccOpenPickTicketRequiredDate.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccOpenPickTicketRequiredDate.Header = "Required Date"

        Dim gccOpenPickTicketUserName As New GridColumn
        gridControl.Columns.Add(gccOpenPickTicketUserName)
        gccOpenPickTicketUserName.FieldName = "strUserName"
        gccOpenPickTicketUserName.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccOpenPickTicketUserName.Header = "User Name"

        Dim gccOpenPickTicketCustName As New DevExpress.Xpf.Grid.GridColumn
        gridControl.Columns.Add(gccOpenPickTicketCustName)
        gccOpenPickTicketCustName.FieldName = "strCustName"
        gccOpenPickTicketCustName.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccOpenPickTicketCustName.Header = "Cust Name"

        Dim gccOpenPickTicketLocation As New DevExpress.Xpf.Grid.GridColumn
        gridControl.Columns.Add(gccOpenPickTicketLocation)
        gccOpenPickTicketLocation.FieldName = "Location"
        gccOpenPickTicketLocation.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccOpenPickTicketLocation.Header = "Location"

        Dim gccOpenPickTicketDepartment As New DevExpress.Xpf.Grid.GridColumn
        gridControl.Columns.Add(gccOpenPickTicketDepartment)
        gccOpenPickTicketDepartment.FieldName = "Department"
        gccOpenPickTicketDepartment.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccOpenPickTicketDepartment.Header = "Department"

        Dim gccOpenPickTicketTotalItems As New GridColumn
        gridControl.Columns.Add(gccOpenPickTicketTotalItems)
        gccOpenPickTicketTotalItems.FieldName = "TotalItems"
        gccOpenPickTicketTotalItems.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccOpenPickTicketTotalItems.Header = "Total Items"
        gccOpenPickTicketTotalItems.HorizontalHeaderContentAlignment = HorizontalAlignment.Right
        ' The N2 numeric mask is also used for display: a value of 12 shows as 12.00, with
        ' separators that follow the current culture.
        Dim txtTotalItemsEditorSettings As TextEditSettings = New TextEditSettings()
        txtTotalItemsEditorSettings.MaskUseAsDisplayFormat = True
        txtTotalItemsEditorSettings.Mask = "N2"
        txtTotalItemsEditorSettings.MaskType = MaskType.Numeric
        gccOpenPickTicketTotalItems.EditSettings = txtTotalItemsEditorSettings

        Dim gccOpenPickTicketItemsRemain As New GridColumn
        gridControl.Columns.Add(gccOpenPickTicketItemsRemain)
        gccOpenPickTicketItemsRemain.FieldName = "ItemsRemain"
        gccOpenPickTicketItemsRemain.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccOpenPickTicketItemsRemain.Header = "Items Remain"
        gccOpenPickTicketItemsRemain.HorizontalHeaderContentAlignment = HorizontalAlignment.Right
        Dim txtItemsRemainEditorSettings As TextEditSettings = New TextEditSettings()
        txtItemsRemainEditorSettings.MaskUseAsDisplayFormat = True
        txtItemsRemainEditorSettings.Mask = "N2"
        txtItemsRemainEditorSettings.MaskType = MaskType.Numeric
        gccOpenPickTicketItemsRemain.EditSettings = txtItemsRemainEditorSettings

        Dim gccOpenPickTicketPickStatus As New DevExpress.Xpf.Grid.GridColumn
        gridControl.Columns.Add(gccOpenPickTicketPickStatus)
        gccOpenPickTicketPickStatus.FieldName = "PickStatus"
        gccOpenPickTicketPickStatus.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccOpenPickTicketPickStatus.Header = "Pick Status"

        ' The binding goes through DefaultView of the table held at this moment, so a later query
        ' result is shown only when a new grid is built from the replaced field.
        gridControl.ItemsSource = dtOpenPickTickets.DefaultView

        'Return the grid control
        Return gridControl

    End Function

#End Region

#Region " Closed Pick Tickets "

    ''' <summary>
    ''' Worker-thread query for closed tickets, kept from running at the same time as the
    ''' open-ticket query by the same lock on dal.
    ''' </summary>
    Private Function GetClosedPickTicketsData(closedPickTicketJournalFromDate As DateTime, closedPickTicketJournalToDate As DateTime) As DataTable
        Dim dtClosedPickTickets As New DataTable

        SyncLock dal

            dtClosedPickTickets = dal.GetClosedPickTicketsData(closedPickTicketJournalFromDate, closedPickTicketJournalToDate)

        End SyncLock

        Return dtClosedPickTickets
    End Function

    ''' <summary>
    ''' Closed-ticket reload, working like SaveOpenPickTicketsSettings: the grid at index 1 of
    ''' spClosedPickTickets is removed, and the filter panel at index 0 stays.
    ''' </summary>
    Private Sub SaveClosedPickTicketsSettings()

        gbClosedPickTickets.IsEnabled = False

        'remove the grid
        spClosedPickTickets.Children.RemoveAt(1)

        'Fill in the data grid with the pick ticket data
        Dim bgClosePickTicket As New System.ComponentModel.BackgroundWorker
        AddHandler bgClosePickTicket.DoWork, AddressOf bgClosePickTicket_DoWork
        AddHandler bgClosePickTicket.RunWorkerCompleted, AddressOf bgClosePickTicket_RunWorkerCompleted

        Dim arrParametersClosePickTicket As New ArrayList
        arrParametersClosePickTicket.Add(dpClosedPickTicketsJournalFromDate.EditValue)
        arrParametersClosePickTicket.Add(dpClosedPickTicketsJournalToDate.EditValue)

        bgClosePickTicket.RunWorkerAsync(arrParametersClosePickTicket)
    End Sub

    ''' <summary>
    ''' Same column set and formatting as the open-ticket grid, bound to
    ''' dtClosedPickTickets.DefaultView and using the shared tableClosedPickTicketsView.
    ''' </summary>
    Private Function GenerateFilteredClosedPickTicketsGridControl() As GridControl
        Dim gridControl As New GridControl
        gridControl.Margin = New Windows.Thickness(0, 5, 0, 0)
        gridControl.Height = 190

        'Set up the pick ticket data view
        tableClosedPickTicketsView.ShowTotalSummary = False
        tableClosedPickTicketsView.AutoWidth = False
        tableClosedPickTicketsView.ShowGroupPanel = False
        tableClosedPickTicketsView.NavigationStyle = GridViewNavigationStyle.Row
        tableClosedPickTicketsView.ShowIndicator = False
        tableClosedPickTicketsView.AutoWidth = True
        gridControl.View = tableClosedPickTicketsView

        'Define the grid control columns
        Dim gccOpenClosedTicketOrdDocId As New DevExpress.Xpf.Grid.GridColumn
        gridControl.Columns.Add(gccOpenClosedTicketOrdDocId)
        gccOpenClosedTicketOrdDocId.FieldName = "strOrdDocID"
        gccOpenClosedTicketOrdDocId.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccOpenClosedTicketOrdDocId.Header = "Order No"

        Dim gccOpenClosedTicketJournalDate As New DevExpress.Xpf.Grid.GridColumn
        gridControl.Columns.Add(gccOpenClosedTicketJournalDate)
        gccOpenClosedTicketJournalDate.FieldName = "dteJournalDate"
        gccOpenClosedTicketJournalDate.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccOpenClosedTicketJournalDate.Header = "Journal Date"

        Dim gccClosedPickTicketRequiredDate As New DevExpress.Xpf.Grid.GridColumn
        gridControl.Columns.Add(gccClosedPickTicketRequiredDate)
        gccClosedPickTicketRequiredDate.FieldName = "dteRequired"
        gccClosedPickTicketRequiredDate.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccClosedPickTicketRequiredDate.Header = "Required Date"

        Dim gccClosedPickTicketUserName As New GridColumn
        gridControl.Columns.Add(gccClosedPickTicketUserName)
        gccClosedPickTicketUserName.FieldName = "strUserName"
        gccClosedPickTicketUserName.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccClosedPickTicketUserName.Header = "User Name"

        Dim gccClosedPickTicketCustName As New DevExpress.Xpf.Grid.GridColumn
        gridControl.Columns.Add(gccClosedPickTicketCustName)
        gccClosedPickTicketCustName.FieldName = "strCustName"
        gccClosedPickTicketCustName.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccClosedPickTicketCustName.Header = "Cust Name"

        Dim gccClosedPickTicketLocation As New DevExpress.Xpf.Grid.GridColumn
        gridControl.Columns.Add(gccClosedPickTicketLocation)
        gccClosedPickTicketLocation.FieldName = "Location"
        gccClosedPickTicketLocation.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccClosedPickTicketLocation.Header = "Location"

        Dim gccClosedPickTicketDepartment As New DevExpress.Xpf.Grid.GridColumn
        gridControl.Columns.Add(gccClosedPickTicketDepartment)
        gccClosedPickTicketDepartment.FieldName = "Department"
        gccClosedPickTicketDepartment.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccClosedPickTicketDepartment.Header = "Department"

        Dim gccClosedPickTicketTotalItems As New GridColumn
        gridControl.Columns.Add(gccClosedPickTicketTotalItems)
        gccClosedPickTicketTotalItems.FieldName = "TotalItems"
        gccClosedPickTicketTotalItems.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccClosedPickTicketTotalItems.Header = "Total Items"
        gccClosedPickTicketTotalItems.HorizontalHeaderContentAlignment = HorizontalAlignment.Right
        ' Same N2 display as the open-ticket grid: a value of 3.5 shows as 3.50.
        Dim txtTotalItemsEditorSettings As TextEditSettings = New TextEditSettings()
        txtTotalItemsEditorSettings.MaskUseAsDisplayFormat = True
        txtTotalItemsEditorSettings.Mask = "N2"
        txtTotalItemsEditorSettings.MaskType = MaskType.Numeric
        gccClosedPickTicketTotalItems.EditSettings = txtTotalItemsEditorSettings

        Dim gccClosedPickTicketItemsRemain As New GridColumn
        gridControl.Columns.Add(gccClosedPickTicketItemsRemain)
        gccClosedPickTicketItemsRemain.FieldName = "ItemsRemain"
        gccClosedPickTicketItemsRemain.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccClosedPickTicketItemsRemain.Header = "Items Remain"
        gccClosedPickTicketItemsRemain.HorizontalHeaderContentAlignment = HorizontalAlignment.Right
        Dim txtClosedItemsRemainEditorSettings As TextEditSettings = New TextEditSettings()
        txtClosedItemsRemainEditorSettings.MaskUseAsDisplayFormat = True
        txtClosedItemsRemainEditorSettings.Mask = "N2"
        txtClosedItemsRemainEditorSettings.MaskType = MaskType.Numeric
        gccClosedPickTicketItemsRemain.EditSettings = txtClosedItemsRemainEditorSettings

        Dim gccClosedPickTicketPickStatus As New DevExpress.Xpf.Grid.GridColumn
        gridControl.Columns.Add(gccClosedPickTicketPickStatus)
        gccClosedPickTicketPickStatus.FieldName = "PickStatus"
        gccClosedPickTicketPickStatus.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gccClosedPickTicketPickStatus.Header = "Pick Status"

        ' Binds to whatever dtClosedPickTickets holds when bgClosePickTicket_RunWorkerCompleted
        ' calls this method.
        gridControl.ItemsSource = dtClosedPickTickets.DefaultView

        'Return the grid control
        Return gridControl
    End Function

#End Region

End Class

End Namespace
