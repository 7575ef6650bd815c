' Builds and fills a home dashboard of widgets: receivables and payables charts, a sales history
' chart, user performance and bank balance grids, and top vendor, customer and inventory charts.
' On load it creates a data-access object from the current connection string and calls
' RefreshForm. RefreshForm first prepares every widget's controls, then starts one
' BackgroundWorker per widget, copying that widget's filter values into an ArrayList. Each DoWork
' handler unpacks its list by position and calls a data method off the UI thread; each
' RunWorkerCompleted handler stores the result in the widget's field and calls the widget's
' after-load method. The workers run side by side, so results arrive in no fixed order, and the
' layout is loaded before any of them finishes.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Windows.Controls.Primitives
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Printing
Imports DevExpress.Xpo
Imports Palladium.BusinessService
Imports Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Controls
Imports Palladium.DAL
Imports Palladium.Entities
Imports Palladium.Views
Imports Palladium.ViewModels
Imports DevExpress.Xpf.LayoutControl

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Home
    Inherits System.Windows.Controls.UserControl

    'constants

    'variables
    Dim intChartIndex As Integer = 0
    ''' <summary>
    ''' Holds the dashboard layout control's ActualHeight as measured when the control was loaded;
    ''' it is not updated on later resizes.
    ''' </summary>
    Dim decHeight As Decimal
    Dim lstWidgetsTagsCollection As New List(Of String)
    ''' <summary>
    ''' Created in UserControl_Loaded rather than here, so it is Nothing until the control has
    ''' loaded once.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Widget group boxes start as Nothing and are only set where a widget is built, so code using
    ''' them must allow for Nothing.
    ''' </summary>
    Private gbSalesHistory As DevExpress.xpf.LayoutControl.GroupBox = Nothing
    Private gbPayablesBalances As DevExpress.xpf.LayoutControl.GroupBox = Nothing
    Private gbTopInventory As DevExpress.xpf.LayoutControl.GroupBox = Nothing
    Private gbBankBalances As DevExpress.xpf.LayoutControl.GroupBox = Nothing
    Private gbUserPerformance As DevExpress.xpf.LayoutControl.GroupBox = Nothing

    ''' <summary>
    ''' The controls below are created once with the user control and kept in fields, so repeated
    ''' calls to RefreshForm reuse the same instances and keep the filter values the user last
    ''' chose.
    ''' </summary>
    Private tgbEditSettings As New ToggleButton
    Private btnRefresh As New System.Windows.Controls.Button
    Private btnRemove As New System.Windows.Controls.Button

    Private svVendors As New System.Windows.Controls.ScrollViewer
    Private spTopVendors As New System.Windows.Controls.StackPanel
    Private gridTopVendorsFilter As New System.Windows.Controls.Grid
    Private seVendorsViewTop As New DevExpress.Xpf.Editors.SpinEdit
    Private cboDisplayVendors As New System.Windows.Controls.ComboBox
    Private dpAsAtVendors As New DevExpress.Xpf.Editors.DateEdit
    Private topVendorChart As New DevExpress.Xpf.Charts.ChartControl
    ''' <summary>
    ''' Result of the top vendors worker, replaced on every refresh; it is set to Nothing when that
    ''' worker fails or returns no result.
    ''' </summary>
    Private dtVendors As New DataTable

    Private svCustomers As New System.Windows.Controls.ScrollViewer
    Private spTopCustomers As New System.Windows.Controls.StackPanel
    Private gridTopCustomersFilter As New System.Windows.Controls.Grid
    Private seCustomersViewTop As New DevExpress.Xpf.Editors.SpinEdit
    Private cboDisplayCustomers As New System.Windows.Controls.ComboBox
    Private dpAsAtCustomers As New DevExpress.Xpf.Editors.DateEdit
    Private topCustomerChart As New DevExpress.Xpf.Charts.ChartControl
    Private dtCustomers As New DataTable

    Private svInventory As New System.Windows.Controls.ScrollViewer
    Private spTopInventory As New System.Windows.Controls.StackPanel
    Private gridTopInventoryFilter As New System.Windows.Controls.Grid
    Private seInventoryViewTop As New DevExpress.Xpf.Editors.SpinEdit
    Private cboDisplayInventory As New System.Windows.Controls.ComboBox
    Private dpAsAtInventory As New DevExpress.Xpf.Editors.DateEdit
    Private cboOptionsInventory As New System.Windows.Controls.ComboBox
    Private topInventoryChart As New DevExpress.Xpf.Charts.ChartControl
    Private dtInventorys As New DataTable

    Private svReceivables As New System.Windows.Controls.ScrollViewer
    Private spReceivables As New System.Windows.Controls.StackPanel
    Private spReceivablesChild As New System.Windows.Controls.StackPanel
    Private gridReceivablesFilter2 As New System.Windows.Controls.Grid
    Private dpReceivableAsAt As New DevExpress.Xpf.Editors.DateEdit
    Private btnReceivablesSaveSettings As New System.Windows.Controls.Button
    Private cboCustomerCategory As New System.Windows.Controls.ComboBox
    Private receivablesChart As New DevExpress.Xpf.Charts.ChartControl
    Private dtReceivables As New DataTable
    ''' <summary>
    ''' Customer category names returned with the receivables data (second item of that worker's
    ''' result list), kept apart from the chart table.
    ''' </summary>
    Private lstReceivableCustCategory As New List(Of String)
    Private loadingDecoratorReceivables As New DevExpress.Xpf.Core.LoadingDecorator

    Private svPayables As New System.Windows.Controls.ScrollViewer
    Private spPayables As New System.Windows.Controls.StackPanel
    Private spPayablesChild As New System.Windows.Controls.StackPanel
    Private gridPayablesFilter2 As New System.Windows.Controls.Grid
    Private dpPayableAsAt As New DevExpress.Xpf.Editors.DateEdit
    Private btnPayablesSaveSettings As New System.Windows.Controls.Button
    Private cboVendorCategory As New System.Windows.Controls.ComboBox
    Private payablesChart As New DevExpress.Xpf.Charts.ChartControl
    Private dtPayables As New DataTable
    ''' <summary>
    ''' Vendor category names returned with the payables data; they are only replaced when the
    ''' payables worker succeeds.
    ''' </summary>
    Private lstPayableVendCategory As New List(Of String)

    Private svBankBalances As New System.Windows.Controls.ScrollViewer
    Private spBankBalances As New System.Windows.Controls.StackPanel
    Private gridBankBalancesFilter As New System.Windows.Controls.Grid
    Private cboBankBalancesFilter As New System.Windows.Controls.ComboBox
    Private chkBankBalanceSupress As New System.Windows.Controls.CheckBox
    Private tableBankBalancesView As New DevExpress.Xpf.Grid.TableView
    Private gcBankBalances As New DevExpress.Xpf.Grid.GridControl
    ''' <summary>
    ''' Bank balances table; it is set to Nothing on a failed load, and the grid's after-load method
    ''' then receives Nothing.
    ''' </summary>
    Private dtBankBalances As New DataTable

    Private svSalesHistory As New System.Windows.Controls.ScrollViewer
    Private spSalesHistory As New System.Windows.Controls.StackPanel
    Private spSalesHistoryChild As New System.Windows.Controls.StackPanel
    Private gridSalesHistoryFilter2 As New System.Windows.Controls.Grid
    Private gridSalesHistoryFilter As New System.Windows.Controls.Grid
    Private cboSalesHistoryFilter As New System.Windows.Controls.ComboBox
    Private dpSalesHistoryFrom As New DevExpress.Xpf.Editors.DateEdit
    Private dpSalesHistoryTo As New DevExpress.Xpf.Editors.DateEdit
    Private cboDisplaySalesHistory As New System.Windows.Controls.ComboBox
    Private salesHistoryChart As New DevExpress.Xpf.Charts.ChartControl
    ''' <summary>
    ''' Sales history keeps one table per series and per grouping, a monthly and a daily one for
    ''' each of income, cost of sales, expense, interest, tax, profit and interest-with-expense.
    ''' </summary>
    Private dtSalesHistoryIncomeSeriesByMonthly As New DataTable
    Private dtSalesHistoryIncomeSeriesByDaily As New DataTable
    Private dtSalesHistoryCostOfSalesSeriesByMonthly As New DataTable
    Private dtSalesHistoryCostOfSalesSeriesByDaily As New DataTable
    Private dtSalesHistoryExpenseSeriesByMonthly As New DataTable
    Private dtSalesHistoryExpenseSeriesByDaily As New DataTable
    Private dtSalesHistoryInterestSeriesByMonthly As New DataTable
    Private dtSalesHistoryInterestSeriesByDaily As New DataTable
    Private dtSalesHistoryTaxSeriesByMonthly As New DataTable
    Private dtSalesHistoryTaxSeriesByDaily As New DataTable
    Private dtSalesHistoryProfitSeriesByMonthly As New DataTable
    Private dtSalesHistoryProfitSeriesByDaily As New DataTable
    Private dtSalesHistoryInterestWithTheExpenseSeriesByMonthly As New DataTable
    Private dtSalesHistoryInterestWithTheExpenseSeriesByDaily As New DataTable

    Private svUserPerformance As New System.Windows.Controls.ScrollViewer
    Private spUserPerformance As New System.Windows.Controls.StackPanel
    Private spUserPerformanceChild As New System.Windows.Controls.StackPanel
    Private gridUserPerformanceFilter2 As New System.Windows.Controls.Grid
    Private cboUserPerformanceDisplay As New DevExpress.Xpf.Editors.ComboBoxEdit
    Private dpUserPerformanceFromDate As New DevExpress.Xpf.Editors.DateEdit
    Private dpUserPerformanceToDate As New DevExpress.Xpf.Editors.DateEdit
    Private tableUserPerformanceView As New DevExpress.Xpf.Grid.TableView
    Private gcUserPerformance As New DevExpress.Xpf.Grid.GridControl
    Private dtUserPerformances As New DataTable



    ''' <summary>
    ''' The widgets are not filled here; data loading starts from the Loaded event.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' WPF can raise Loaded more than once, for example when the control is put back into the
    ''' visual tree, so each load builds a new data-access object and runs a full refresh.
    ''' </summary>
    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        ' The DAL is built before RefreshForm so it exists before any worker starts.
        dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        decWidth = flcDashboard.ActualWidth
        decHeight = flcDashboard.ActualHeight

        ' Runs after the size capture so that whatever RefreshForm triggers sees the measured
        ' width and height.
        RefreshForm()

    End Sub


    ''' <summary>
    ''' The before-load methods all run first, and only then are the filter controls read into
    ''' argument lists. Control values must be read here on the UI thread, because the DoWork
    ''' handlers run on pool threads and get only these copied values.
    ''' </summary>
    Public Sub RefreshForm()


        'Receivables
        LoadReceivablesUIBeforeLoadData()

        'Payables
        LoadPayablesUIBeforeLoadData()

        'SalesHistoroy
        LoadSalesHistoryUIBeforeLoadData()

        'UserPerformance...
        LoadUserPerformanceUIBeforeLoadData()

        'TopVendors
        LoadTopVendorsUIBeforeLoadData()

        'TopCustomers
        LoadTopCustomersUIBeforeLoadData()

        'TopInventory
        LoadTopInventoryUIBeforeLoadData()

        'BankBalances
        LoadBankBalancesUIBeforeLoadData()

        'Receivables
        Dim bgReceivables As New System.ComponentModel.BackgroundWorker
        ' Each refresh creates fresh workers and attaches handlers to them, so calling RefreshForm
        ' again starts a second, independent set of loads. A set still running from an earlier
        ' call keeps running, and whichever completes last decides what a widget shows.
        AddHandler bgReceivables.DoWork, AddressOf bgReceivables_DoWork
        AddHandler bgReceivables.RunWorkerCompleted, AddressOf bgReceivables_RunWorkerCompleted

        ' The positions in this list are fixed: 0 is the category text, 1 its selected value, 2
        ' the as-at date, 3 the current user name. bgReceivables_DoWork reads them in that order,
        ' so the two must change together.
        Dim argsReceivables As New ArrayList
        argsReceivables.Add(cboCustomerCategory.Text)
        ' Convert.ToString turns a missing selection (Nothing) into an empty string instead of
        ' leaving Nothing in the list.
        argsReceivables.Add(Convert.ToString(cboCustomerCategory.SelectedValue))
        ' Convert.ToDateTime(Nothing) gives DateTime.MinValue, so an empty date editor is sent as
        ' the earliest possible date rather than failing.
        argsReceivables.Add(Convert.ToDateTime(dpReceivableAsAt.EditValue))
        argsReceivables.Add(mSystemVariables.PL_oCurrentUser.UserName)
        ' RunWorkerAsync returns at once; the data arrives later through
        ' bgReceivables_RunWorkerCompleted on the UI thread.
        bgReceivables.RunWorkerAsync(argsReceivables)

        'Payables
        Dim bgPayables As New System.ComponentModel.BackgroundWorker
        AddHandler bgPayables.DoWork, AddressOf bgPayables_DoWork
        AddHandler bgPayables.RunWorkerCompleted, AddressOf bgPayables_RunWorkerCompleted

        Dim argsPayables As New ArrayList
        argsPayables.Add(cboVendorCategory.Text)
        argsPayables.Add(Convert.ToString(cboVendorCategory.SelectedValue))
        argsPayables.Add(Convert.ToDateTime(dpPayableAsAt.EditValue))
        argsPayables.Add(mSystemVariables.PL_oCurrentUser.UserName)
        bgPayables.RunWorkerAsync(argsPayables)

        'SalesHistory
        Dim bgSalesHistory As New System.ComponentModel.BackgroundWorker
        AddHandler bgSalesHistory.DoWork, AddressOf bgSalesHistory_DoWork
        AddHandler bgSalesHistory.RunWorkerCompleted, AddressOf bgSalesHistory_RunWorkerCompleted

        Dim argsSalesHistory As New ArrayList
        ' Sales history sends the raw EditValue of both date editors without conversion, so empty
        ' editors are passed on as Nothing.
        argsSalesHistory.Add(cboSalesHistoryFilter.SelectedIndex)
        argsSalesHistory.Add(dpSalesHistoryFrom.EditValue)
        argsSalesHistory.Add(dpSalesHistoryTo.EditValue)
        bgSalesHistory.RunWorkerAsync(argsSalesHistory)

        'UserPerformance
        Dim bgUserPerformance As New System.ComponentModel.BackgroundWorker
        AddHandler bgUserPerformance.DoWork, AddressOf bgUserPerformance_DoWork
        AddHandler bgUserPerformance.RunWorkerCompleted, AddressOf bgUserPerformance_RunWorkerCompleted

        Dim argsUserPerformance As New ArrayList
        ' The order is from-date then to-date, which bgUserPerformance_DoWork reads as items 0 and
        ' 1.
        argsUserPerformance.Add(dpUserPerformanceFromDate.EditValue)
        argsUserPerformance.Add(dpUserPerformanceToDate.EditValue)
        bgUserPerformance.RunWorkerAsync(argsUserPerformance)

        'TopVendors
        Dim bgTopVendors As New System.ComponentModel.BackgroundWorker
        AddHandler bgTopVendors.DoWork, AddressOf bgTopVendors_DoWork
        AddHandler bgTopVendors.RunWorkerCompleted, AddressOf bgTopVendors_RunWorkerCompleted

        Dim argsTopVendors As New ArrayList
        ' The spin editor's Text is sent as a string; the worker passes it on unconverted as the
        ' top-N count, and SelectedIndex is -1 when nothing is chosen.
        argsTopVendors.Add(seVendorsViewTop.Text)
        argsTopVendors.Add(cboDisplayVendors.SelectedIndex)
        argsTopVendors.Add(dpAsAtVendors.EditValue)
        bgTopVendors.RunWorkerAsync(argsTopVendors)

        'TopCustomers
        Dim bgTopCustomers As New System.ComponentModel.BackgroundWorker
        AddHandler bgTopCustomers.DoWork, AddressOf bgTopCustomers_DoWork
        AddHandler bgTopCustomers.RunWorkerCompleted, AddressOf bgTopCustomers_RunWorkerCompleted

        Dim argsTopCustomers As New ArrayList
        argsTopCustomers.Add(seCustomersViewTop.Text)
        argsTopCustomers.Add(cboDisplayCustomers.SelectedIndex)
        argsTopCustomers.Add(dpAsAtCustomers.EditValue)
        bgTopCustomers.RunWorkerAsync(argsTopCustomers)

        'TopInventorys
        Dim bgTopInventorys As New System.ComponentModel.BackgroundWorker
        AddHandler bgTopInventorys.DoWork, AddressOf bgTopInventorys_DoWork
        AddHandler bgTopInventorys.RunWorkerCompleted, AddressOf bgTopInventorys_RunWorkerCompleted

        Dim argsTopInventorys As New ArrayList
        argsTopInventorys.Add(seInventoryViewTop.Text)
        argsTopInventorys.Add(cboDisplayInventory.SelectedIndex)
        ' Inventory carries an extra option index, so its date moves to position 3, unlike the
        ' vendor and customer lists where it is at 2.
        argsTopInventorys.Add(cboOptionsInventory.SelectedIndex)
        argsTopInventorys.Add(dpAsAtInventory.EditValue)
        bgTopInventorys.RunWorkerAsync(argsTopInventorys)

        'Bankbalance
        Dim bgBankBalances As New System.ComponentModel.BackgroundWorker
        AddHandler bgBankBalances.DoWork, AddressOf bgBankBalances_DoWork
        AddHandler bgBankBalances.RunWorkerCompleted, AddressOf bgBankBalances_RunWorkerCompleted

        Dim argsBankBalances As New ArrayList
        argsBankBalances.Add(cboBankBalancesFilter.SelectedIndex)
        ' IsChecked is a nullable Boolean; an indeterminate box is boxed as Nothing, and CBool in
        ' the worker turns that into False.
        argsBankBalances.Add(chkBankBalanceSupress.IsChecked)
        bgBankBalances.RunWorkerAsync(argsBankBalances)

        ' Called right after starting the workers, so the layout loads while all data is still
        ' pending.
        LoadLayout()


    End Sub


    Private Sub bgTopVendors_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim args As ArrayList = DirectCast(e.Argument, ArrayList)
        ' An empty argument list makes the worker return Nothing, which the completed handler
        ' treats the same as a failed load.
        If Not args Is Nothing And args.Count > 0 Then
            ' Item 0 becomes the top-N text, item 1 the display choice index and item 2 the as-at
            ' date, matching the order built in RefreshForm.
            e.Result = GetVendorsData(CStr(args.Item(0)), CInt(args.Item(1)), Convert.ToDateTime(args.Item(2)))
        Else
            e.Result = Nothing
        End If
    End Sub


    ''' <summary>
    ''' A failed DoWork is treated like a Nothing result; e.Result is not read then, as reading it
    ''' would rethrow the exception on the UI thread.
    ''' </summary>
    Private Sub bgTopVendors_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim result As New DataTable
        ' AndAlso makes sure e.Result is read only when there was no error.
        If e.Error Is Nothing AndAlso Not (e.Result Is Nothing) Then
            result = CType(e.Result, System.Data.DataTable)
        Else
            result = Nothing
        End If
        ' Unlike receivables and payables, the field is overwritten even on failure and the
        ' after-load method still runs, so the widget is rebuilt with Nothing.
        dtVendors = result
        LoadTopVendorsUIAfterLoadData()

    End Sub


    Private Sub bgReceivables_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim args As ArrayList = DirectCast(e.Argument, ArrayList)
        ' The four items are unpacked in the order RefreshForm adds them; a non-date third item
        ' makes Convert.ToDateTime throw, and that error reaches the completed handler through
        ' e.Error.
        If Not args Is Nothing And args.Count > 0 Then
            e.Result = GetReceivableData(CStr(args.Item(0)), CStr(args.Item(1)), Convert.ToDateTime(args.Item(2)), CStr(args.Item(3)))
        Else
            e.Result = Nothing
        End If
    End Sub


    ''' <summary>
    ''' The worker's result is an ArrayList whose item 0 is the chart DataTable and item 1 the
    ''' category list. On error or a Nothing result the whole block is skipped, so the previous
    ''' table and categories stay and the chart is not redrawn.
    ''' </summary>
    Private Sub bgReceivables_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim result As New ArrayList
        If e.Error Is Nothing AndAlso Not (e.Result Is Nothing) Then
            result = CType(e.Result, ArrayList)
            Dim dt As System.Data.DataTable = CType(result.Item(0), System.Data.DataTable)
            Dim filter1 As List(Of String) = CType(result.Item(1), List(Of String))
            dtReceivables = dt
            ' Both fields are replaced before LoadReceivablesUIAfterLoadData runs, so that method
            ' sees the table and category list from the same load.
            lstReceivableCustCategory = filter1
            'Receivables
            LoadReceivablesUIAfterLoadData()
        End If
    End Sub

    ''' <summary>
    ''' Payables mirrors receivables: category text, selected value, as-at date and user name are
    ''' read from positions 0 to 3.
    ''' </summary>
    Private Sub bgPayables_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim args As ArrayList = DirectCast(e.Argument, ArrayList)
        If Not args Is Nothing And args.Count > 0 Then
            e.Result = GetPayableData(CStr(args.Item(0)), CStr(args.Item(1)), Convert.ToDateTime(args.Item(2)), CStr(args.Item(3)))
        Else
            e.Result = Nothing
        End If
    End Sub


    ''' <summary>
    ''' As with receivables, a failed or empty result leaves the old payables data and categories in
    ''' place and skips the after-load method.
    ''' </summary>
    Private Sub bgPayables_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim result As New ArrayList
        If e.Error Is Nothing AndAlso Not (e.Result Is Nothing) Then
            result = CType(e.Result, ArrayList)
            Dim dt As System.Data.DataTable = CType(result.Item(0), System.Data.DataTable)
            Dim filter1 As List(Of String) = CType(result.Item(1), List(Of String))
            dtPayables = dt
            lstPayableVendCategory = filter1
            ' Runs only after both payables fields are updated from the same result.
            LoadPayablesUIAfterLoadData()
        End If
    End Sub

    ''' <summary>
    ''' Same argument layout as top vendors: top-N text, display index, as-at date.
    ''' </summary>
    Private Sub bgTopCustomers_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim args As ArrayList = DirectCast(e.Argument, ArrayList)
        If Not args Is Nothing And args.Count > 0 Then
            e.Result = GetCustomersData(CStr(args.Item(0)), CInt(args.Item(1)), Convert.ToDateTime(args.Item(2)))
        Else
            e.Result = Nothing
        End If
    End Sub


    ''' <summary>
    ''' A failed or empty load sets dtCustomers to Nothing and still calls the after-load method,
    ''' which therefore has to handle a Nothing table.
    ''' </summary>
    Private Sub bgTopCustomers_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim result As New DataTable
        If e.Error Is Nothing AndAlso Not (e.Result Is Nothing) Then
            result = CType(e.Result, System.Data.DataTable)
        Else
            result = Nothing
        End If
        dtCustomers = result
        LoadTopCustomersUIAfterLoadData()

    End Sub


    ''' <summary>
    ''' The inventory worker reads four arguments: top-N text, display index, option index and as-at
    ''' date.
    ''' </summary>
    Private Sub bgTopInventorys_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim args As ArrayList = DirectCast(e.Argument, ArrayList)
        If Not args Is Nothing And args.Count > 0 Then
            ' CInt on the two indexes keeps -1 for an empty selection, so the data method receives
            ' -1 rather than an error.
            e.Result = GetInventoryData(CStr(args.Item(0)), CInt(args.Item(1)), CInt(args.Item(2)), Convert.ToDateTime(args.Item(3)))
        Else
            e.Result = Nothing
        End If
    End Sub


    Private Sub bgTopInventorys_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim result As New DataTable
        If e.Error Is Nothing AndAlso Not (e.Result Is Nothing) Then
            result = CType(e.Result, System.Data.DataTable)
        Else
            result = Nothing
        End If
        dtInventorys = result
        LoadTopInventoryUIAfterLoadData()


    End Sub

    ''' <summary>
    ''' Item 0 is the filter's selected index and item 1 the suppress flag, as built in RefreshForm.
    ''' </summary>
    Private Sub bgBankBalances_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim args As ArrayList = DirectCast(e.Argument, ArrayList)
        If Not args Is Nothing And args.Count > 0 Then
            ' CInt(-1) passes a missing filter selection through unchanged.
            e.Result = GetBankBalancesData(CInt(args.Item(0)), CBool(args.Item(1)))
        Else
            e.Result = Nothing
        End If
    End Sub


    ''' <summary>
    ''' A failed or empty load clears dtBankBalances to Nothing before the grid's after-load method
    ''' runs.
    ''' </summary>
    Private Sub bgBankBalances_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim result As New DataTable
        If e.Error Is Nothing AndAlso Not (e.Result Is Nothing) Then
            result = CType(e.Result, System.Data.DataTable)
        Else
            result = Nothing
        End If
        dtBankBalances = result
        LoadBankBalancesUIAfterLoadData()

    End Sub


    ''' <summary>
    ''' Two dates are read; an empty date editor arrives as Nothing and becomes DateTime.MinValue
    ''' through Convert.ToDateTime.
    ''' </summary>
    Private Sub bgUserPerformance_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim args As ArrayList = DirectCast(e.Argument, ArrayList)
        If Not args Is Nothing And args.Count > 0 Then
            ' The returned value goes to e.Result and reaches
            ' bgUserPerformance_RunWorkerCompleted, which RefreshForm attached to this worker.
            e.Result = GetUserPerformanceData(Convert.ToDateTime(args.Item(0)), Convert.ToDateTime(args.Item(1)))
        Else
            e.Result = Nothing
        End If

    End Sub

End Class
End Namespace
