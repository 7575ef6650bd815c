' A WPF user control that builds an accounts-receivable dashboard and fills each widget in the
' background. On Loaded it creates the data access object, records the dashboard size and calls
' RefreshForm. RefreshForm loads the customer-category filter and builds each widget's controls.
' It then starts one BackgroundWorker per widget, passing that widget's filter values as a
' positional ArrayList. Each DoWork handler queries off the UI thread, and each RunWorkerCompleted
' handler stores the result in that widget's DataTable field and calls the widget's
' Load...UIAfterLoadData. The workers run concurrently, so widgets fill in whatever order their
' queries finish.
Imports System.Data.SqlClient
Imports System.Windows.Threading
Imports Palladium.BusinessService
Imports Palladium.Common.Classes.DashBoardCls
Imports Palladium.Common.Classes.DashboardEventsCls
Imports DevExpress.Xpf.Editors


Namespace NorreLio.PalladiumEnterprise

    Partial Public Class ucDash_AR
        Inherits System.Windows.Controls.UserControl

        Private intChartIndex As Integer = 0

        ''' <summary>
        ''' Dashboard size, read once in UserControl_Loaded from flcDashboard and converted from
        ''' Double to Decimal.
        ''' </summary>
        Private flowLayoutWidth As Decimal
        Private flowLayoutHeight As Decimal

        Private lstWidgetsTagsCollection As New List(Of String)

        ''' <summary>
        ''' Nothing until UserControl_Loaded runs; it is built there from the current connection
        ''' string.
        ''' </summary>
        Private dal As Global.Palladium.DAL.DAL

        ' Dashboard Groupboxes for Widgets.
        Private gbSales As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
        Private gbDueBalances As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
        Private gbSalesMix As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
        Private gbCustomerSales As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
        Private gbSalesComparison As DevExpress.Xpf.LayoutControl.GroupBox = Nothing

        ' Groupboxes TAGS to be saved in the database, so we won't show them the next time user uses the dashboard.
        Private Const Sales_GroupBoxName_Tag As String = "gbSales"
        Private Const DueBalances_GroupBoxName_Tag As String = "gbDueBalances"
        Private Const SalesMix_GroupBoxName_Tag As String = "gbSalesMix"
        Private Const CustomerSales_GroupBoxName_Tag As String = "gbCustomerSales"
        Private Const SalesComparison_GroupBoxName_Tag As String = "gbSalesComparison"

        Private tgbEditSettings As New System.Windows.Controls.Primitives.ToggleButton
        Private btnRefresh As New System.Windows.Controls.Button
        Private btnRemove As New System.Windows.Controls.Button

#Region "AROpenOrders"

        Private svAROpenOrders As New System.Windows.Controls.ScrollViewer
        Private spAROpenOrders As New System.Windows.Controls.StackPanel
        Private gridAROpenOrdersFilter As New System.Windows.Controls.Grid

        ''' <summary>
        ''' Its EditValue goes through Convert.ToDateTime in bgOpenOrders_DoWork, so an empty editor
        ''' (Nothing) becomes DateTime.MinValue rather than failing.
        ''' </summary>
        Private dpAROpenOrdersReqFromDate As New DateEdit

        Private dpAROpenOrdersReqToDate As New DateEdit

        Private rdbOpenOrderAll As New System.Windows.Controls.RadioButton
        Private rdbOpenOrderCustom As New System.Windows.Controls.RadioButton
        Private tableAROpenOrdersView As New DevExpress.Xpf.Grid.TableView

        Private arOpenOrdersChart As New DevExpress.Xpf.Charts.ChartControl
        Private gcAROpenOrders As New DevExpress.Xpf.Grid.GridControl
        ''' <summary>
        ''' bgOpenOrders_RunWorkerCompleted replaces this table with each result, and sets it to
        ''' Nothing when the query fails or returns nothing.
        ''' </summary>
        Private dtAROpenOrders As New DataTable

#End Region

#Region "AROpenQuotes"

        Private svAROpenQuotes As New System.Windows.Controls.ScrollViewer
        Private spAROpenQuotes As New System.Windows.Controls.StackPanel
        Private gridAROpenQuotesFilter As New System.Windows.Controls.Grid

        Private dpAROpenQuotesReqFromDate As New DateEdit

        Private dpAROpenQuotesReqToDate As New DateEdit

        Private rdbOpenQuotesAll As New System.Windows.Controls.RadioButton
        Private rdbOpenQuotesCustom As New System.Windows.Controls.RadioButton
        Private tableAROpenQuotesView As New DevExpress.Xpf.Grid.TableView

        Private arOpenQuotesChart As New DevExpress.Xpf.Charts.ChartControl
        Private gcAROpenQuotes As New DevExpress.Xpf.Grid.GridControl
        ''' <summary>
        ''' bgOpenQuotes_RunWorkerCompleted replaces this table with each result, and sets it to
        ''' Nothing on failure or an empty result.
        ''' </summary>
        Private dtAROpenQuotes As New DataTable

#End Region

        'Sales Growth Rate
#Region "Sales(SalesGrowthRate)"

        Private svSales As New System.Windows.Controls.ScrollViewer
        Private spSales As New System.Windows.Controls.StackPanel
        Private spSalesChild As New System.Windows.Controls.StackPanel

        Private gridSalesFilter2 As New System.Windows.Controls.Grid

        ''' <summary>
        ''' RefreshForm passes only dpSalesFromDate and dpSalesToDate to the sales worker, not this
        ''' combo's selection.
        ''' </summary>
        Private cboSalesTimeFrame As New System.Windows.Controls.ComboBox
        Private dpSalesFromDate As New DateEdit
        Private dpSalesToDate As New DateEdit
        Private lvSales As New System.Windows.Controls.ListView

        Private tableSalesView As New DevExpress.Xpf.Grid.TableView

        Private salesChart As New DevExpress.Xpf.Charts.ChartControl
        Private gcSales As New DevExpress.Xpf.Grid.GridControl
        ''' <summary>
        ''' bgSales_RunWorkerCompleted sets this to the query result, or to Nothing on failure.
        ''' </summary>
        Private dtSales As New DataTable

#End Region

        'AR Due Balances
#Region "DueBalances"
        Private svDueBalances As New System.Windows.Controls.ScrollViewer
        Private spDueBalances As New System.Windows.Controls.StackPanel
        Private spDueBalancesChild As New System.Windows.Controls.StackPanel
        Private gridDueBalancesFilter2 As New System.Windows.Controls.Grid

        ''' <summary>
        ''' Its SelectedIndex, not its text, is the first argument to the due-balances worker.
        ''' </summary>
        Private cboDueBalancesTimeFrame As New System.Windows.Controls.ComboBox

        Private dpDueBalancesFrom As New DateEdit

        Private btnDueBalancesSaveSettings As New System.Windows.Controls.Button

        ''' <summary>
        ''' Both radio buttons' IsChecked values (Nullable Boolean) are passed separately, as
        ''' arguments 1 and 2.
        ''' </summary>
        Private rdbDueBalancesDocumentDate As New System.Windows.Controls.RadioButton
        Private rdbDueBalancesDueDate As New System.Windows.Controls.RadioButton

        Private dueBalanceChart As New DevExpress.Xpf.Charts.ChartControl

        ''' <summary>
        ''' This and lstDueBalanceCategory are filled from the two-element result of
        ''' GetDueBalancesData. On failure neither is reset, so the previous values stay in place.
        ''' </summary>
        Private dtDueBalance As New DataTable
        Private lstDueBalanceCategory As List(Of String)
#End Region

        'Sales Mix
#Region "Sales Mix(Sales By Category)"

        Private svSalesMix As New System.Windows.Controls.ScrollViewer
        Private spSalesMix As New System.Windows.Controls.StackPanel
        Private spSalesMixChild As New System.Windows.Controls.StackPanel

        Private gridSalesMixFilter2 As New System.Windows.Controls.Grid

        Private cboSalesMixTimeFrame As New System.Windows.Controls.ComboBox
        Private dpSalesMixFromDate As New DateEdit
        Private dpSalesMixToDate As New DateEdit
        ''' <summary>
        ''' Its Text and SelectedValue are passed as arguments 3 and 4 to the sales-mix worker,
        ''' shifting that worker's dates to positions 5 and 6.
        ''' </summary>
        Private cboSalesMixItemCategory As New System.Windows.Controls.ComboBox

        Private tableSalesMixView As New DevExpress.Xpf.Grid.TableView

        Private salesMixChart As New DevExpress.Xpf.Charts.ChartControl
        Private gcSalesMix As New DevExpress.Xpf.Grid.GridControl
        Private dtSalesMix As New DataTable

#End Region

        'Customer Sales
#Region "Customer Sales(Sales By Customer)"
        Private svCustomerSales As New System.Windows.Controls.ScrollViewer
        Private spCustomerSales As New System.Windows.Controls.StackPanel

        Private gridCustomerSalesFilter As New System.Windows.Controls.Grid

        Private tableCustomerSalesView As New DevExpress.Xpf.Grid.TableView

        Private customerSalesChart As New DevExpress.Xpf.Charts.ChartControl
        Private gcCustomerSales As New DevExpress.Xpf.Grid.GridControl
        Private customerNameForCustomerSalesChart As String
        Private dtCustomerSalesForCustomerSalesChart As New DataTable

        Private dtCustomer As New DataTable
#End Region

        'Sales comparison
#Region "Sales Comparison"

        Private svSalesComparison As New System.Windows.Controls.ScrollViewer
        Private spSalesComparison As New System.Windows.Controls.StackPanel

        Private gridSalesComparisonFilter As New System.Windows.Controls.Grid

        Private dpSalesComparisonFromDate As New DateEdit

        Private dpSalesComparisonToDate As New DateEdit

        ''' <summary>
        ''' Passed as the sixth argument to the sales-comparison worker, after the from and to
        ''' dates.
        ''' </summary>
        Private dpCustomerSinceFromDate As New DateEdit

        Private tableSalesComparisonView As New DevExpress.Xpf.Grid.TableView

        Private gcSalesComparison As New DevExpress.Xpf.Grid.GridControl
        Private dtSalesComparison As New DataTable

#End Region


        ''' <summary>
        ''' InitializeComponent creates the markup-defined elements such as flcDashboard,
        ''' cboCustomerCategory and cboCustomers, so it must run before anything reads them.
        ''' </summary>
        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' dal is created before RefreshForm starts the workers, so code reached from RefreshForm
        ''' sees a constructed dal. WPF can raise Loaded more than once for the same control; each
        ''' time this builds a new dal and refreshes everything.
        ''' </summary>
        Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
            dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

            ' ActualWidth and ActualHeight are read in Loaded because they stay zero until the
            ' control has been laid out.
            flowLayoutWidth = flcDashboard.ActualWidth
            flowLayoutHeight = flcDashboard.ActualHeight

            RefreshForm()

        End Sub

        ''' <summary>
        ''' Every call re-queries all widgets. Customer categories are loaded synchronously on the
        ''' UI thread, and the widget data asynchronously.
        ''' </summary>
        Public Sub RefreshForm()
            ' Projects each category row into an anonymous object with strCustCategory and
            ' strDesc. Field(Of String) yields Nothing for a DBNull cell.
            Dim customerCategories As Object = From row In GetCustomerCategoryData().AsEnumerable()
                                               Select New With {.strCustCategory = row.Field(Of String)("strCustCategory"),
                                                                .strDesc = row.Field(Of String)("strDesc")}
            cboCustomerCategory.ItemsSource = customerCategories
            ' Selecting the first entry means the category Text and SelectedValue read below come
            ' from that entry.
            cboCustomerCategory.SelectedIndex = 0

            ' The UI-building calls run before any argument list is assembled, so whatever state
            ' they leave in the filter controls is what the workers receive.
            LoadDueBalancesUIBeforeLoadData()
            LoadSalesUIBeforeLoadData()
            LoadAROpenOrdersUIBeforeLoadData()
            LoadAROpenQuotesUIBeforeLoadData()
            LoadSalesMixUIBeforeLoadData()
            LoadCustomerSalesUIBeforeLoadData()
            LoadSalesComparisonUIBeforeLoadData()

            ' Filter values are read here on the UI thread and handed over as a snapshot, because
            ' DoWork runs on a pool thread where WPF controls must not be touched.
            Dim bgDueBalance As New System.ComponentModel.BackgroundWorker
            AddHandler bgDueBalance.DoWork, AddressOf bgDueBalance_DoWork
            AddHandler bgDueBalance.RunWorkerCompleted, AddressOf bgDueBalance_RunWorkerCompleted
            ' Positional order matters, since bgDueBalance_DoWork reads by index: 0 time-frame
            ' index, 1 document-date checked, 2 due-date checked, 3 category text, 4 category
            ' value, 5 customer text, 6 from date.
            Dim dueBalanceArguments As New ArrayList
            dueBalanceArguments.Add(cboDueBalancesTimeFrame.SelectedIndex)
            dueBalanceArguments.Add(rdbDueBalancesDocumentDate.IsChecked)
            dueBalanceArguments.Add(rdbDueBalancesDueDate.IsChecked)
            dueBalanceArguments.Add(cboCustomerCategory.Text)
            dueBalanceArguments.Add(cboCustomerCategory.SelectedValue)
            dueBalanceArguments.Add(cboCustomers.Text)
            dueBalanceArguments.Add(dpDueBalancesFrom.EditValue)
            bgDueBalance.RunWorkerAsync(dueBalanceArguments)

            Dim bgSales As New System.ComponentModel.BackgroundWorker
            AddHandler bgSales.DoWork, AddressOf bgSales_DoWork
            AddHandler bgSales.RunWorkerCompleted, AddressOf bgSales_RunWorkerCompleted
            ' Order is 0 category text, 1 category value, 2 customer text, 3 from date, 4 to date.
            ' The open-orders and open-quotes lists below use the same shape.
            Dim salesArguments As New ArrayList
            salesArguments.Add(cboCustomerCategory.Text)
            salesArguments.Add(cboCustomerCategory.SelectedValue)
            salesArguments.Add(cboCustomers.Text)
            salesArguments.Add(dpSalesFromDate.EditValue)
            salesArguments.Add(dpSalesToDate.EditValue)
            bgSales.RunWorkerAsync(salesArguments)

            Dim bgOpenOrders As New System.ComponentModel.BackgroundWorker
            AddHandler bgOpenOrders.DoWork, AddressOf bgOpenOrders_DoWork
            AddHandler bgOpenOrders.RunWorkerCompleted, AddressOf bgOpenOrders_RunWorkerCompleted
            Dim openOrdersArguments As New ArrayList
            openOrdersArguments.Add(cboCustomerCategory.Text)
            openOrdersArguments.Add(cboCustomerCategory.SelectedValue)
            openOrdersArguments.Add(cboCustomers.Text)
            openOrdersArguments.Add(dpAROpenOrdersReqFromDate.EditValue)
            openOrdersArguments.Add(dpAROpenOrdersReqToDate.EditValue)
            bgOpenOrders.RunWorkerAsync(openOrdersArguments)

            Dim bgOpenQuotes As New System.ComponentModel.BackgroundWorker
            AddHandler bgOpenQuotes.DoWork, AddressOf bgOpenQuotes_DoWork
            AddHandler bgOpenQuotes.RunWorkerCompleted, AddressOf bgOpenQuotes_RunWorkerCompleted
            Dim openQuotesArguments As New ArrayList
            openQuotesArguments.Add(cboCustomerCategory.Text)
            openQuotesArguments.Add(cboCustomerCategory.SelectedValue)
            openQuotesArguments.Add(cboCustomers.Text)
            openQuotesArguments.Add(dpAROpenQuotesReqFromDate.EditValue)
            openQuotesArguments.Add(dpAROpenQuotesReqToDate.EditValue)
            bgOpenQuotes.RunWorkerAsync(openQuotesArguments)

            Dim bgSalesMix As New System.ComponentModel.BackgroundWorker
            AddHandler bgSalesMix.DoWork, AddressOf bgSalesMix_DoWork
            AddHandler bgSalesMix.RunWorkerCompleted, AddressOf bgSalesMix_RunWorkerCompleted
            Dim salesMixArguments As New ArrayList
            salesMixArguments.Add(cboCustomerCategory.Text)
            salesMixArguments.Add(cboCustomerCategory.SelectedValue)
            salesMixArguments.Add(cboCustomers.Text)
            salesMixArguments.Add(cboSalesMixItemCategory.Text)
            salesMixArguments.Add(cboSalesMixItemCategory.SelectedValue)
            salesMixArguments.Add(dpSalesMixFromDate.EditValue)
            salesMixArguments.Add(dpSalesMixToDate.EditValue)
            bgSalesMix.RunWorkerAsync(salesMixArguments)

            Dim bgCustomerSales As New System.ComponentModel.BackgroundWorker
            AddHandler bgCustomerSales.DoWork, AddressOf bgCustomerSales_DoWork
            AddHandler bgCustomerSales.RunWorkerCompleted, AddressOf bgCustomerSales_RunWorkerCompleted
            ' Only the three customer filters are passed here; this worker gets no dates.
            Dim customerSalesArguments As New ArrayList
            customerSalesArguments.Add(cboCustomerCategory.Text)
            customerSalesArguments.Add(cboCustomerCategory.SelectedValue)
            customerSalesArguments.Add(cboCustomers.Text)
            bgCustomerSales.RunWorkerAsync(customerSalesArguments)

            Dim bgSalesComparison As New System.ComponentModel.BackgroundWorker
            AddHandler bgSalesComparison.DoWork, AddressOf bgSalesComparison_DoWork
            AddHandler bgSalesComparison.RunWorkerCompleted, AddressOf bgSalesComparison_RunWorkerCompleted
            Dim salesComparisonArguments As New ArrayList
            salesComparisonArguments.Add(cboCustomerCategory.Text)
            salesComparisonArguments.Add(cboCustomerCategory.SelectedValue)
            salesComparisonArguments.Add(cboCustomers.Text)
            salesComparisonArguments.Add(dpSalesComparisonFromDate.EditValue)
            salesComparisonArguments.Add(dpSalesComparisonToDate.EditValue)
            salesComparisonArguments.Add(dpCustomerSinceFromDate.EditValue)
            bgSalesComparison.RunWorkerAsync(salesComparisonArguments)

            ' RunWorkerCompleted events are posted to the UI dispatcher and cannot run until
            ' RefreshForm returns, so LoadLayout always runs before any widget receives data.
            LoadLayout()
        End Sub

        ''' <summary>
        ''' Runs on a pool thread. Arguments are passed as Object and converted by late binding when
        ''' GetDueBalancesData is called, except the date, which goes through Convert.ToDateTime.
        ''' </summary>
        Private Sub bgDueBalance_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            Dim argument As ArrayList = e.Argument
            If argument IsNot Nothing And argument.Count > 0 Then
                ' The completion handler expects an ArrayList here, with a DataTable at index 0
                ' and a List(Of String) at index 1.
                e.Result = Me.GetDueBalancesData(argument(0), argument(1), argument(2), argument(3), argument(4), argument(5), Convert.ToDateTime(argument(6)))
            Else
                e.Result = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Any exception thrown in DoWork arrives here in e.Error instead of propagating. Error is
        ''' tested first because reading e.Result while Error is set throws, and AndAlso skips that
        ''' read.
        ''' </summary>
        Private Sub bgDueBalance_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
            Dim result As ArrayList = New ArrayList
            If e.Error Is Nothing AndAlso e.Result IsNot Nothing Then
                result = e.Result
                ' TryCast gives Nothing rather than throwing if an element has an unexpected type.
                dtDueBalance = TryCast(result(0), DataTable)
                lstDueBalanceCategory = TryCast(result(1), List(Of String))
            Else
                result = Nothing
            End If
            ' Called on success and on failure alike. After a failure it works with whatever
            ' dtDueBalance and lstDueBalanceCategory already held.
            Me.LoadDueBalancesUIAfterLoadData()

        End Sub

        Private Sub bgSales_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            Dim argument As ArrayList = e.Argument
            If argument IsNot Nothing And argument.Count > 0 Then
                e.Result = Me.GetSalesData(argument(0), argument(1), argument(2), Convert.ToDateTime(argument(3)), Convert.ToDateTime(argument(4)))
            Else
                e.Result = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Unlike the due-balance handler, a failure clears dtSales to Nothing, so
        ''' LoadSalesUIAfterLoadData never sees the previous table after an error.
        ''' </summary>
        Private Sub bgSales_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
            Dim result As New DataTable
            If e.Error Is Nothing AndAlso e.Result IsNot Nothing Then
                ' Implicit conversion from Object. A non-DataTable result would throw
                ' InvalidCastException here, on the UI thread.
                result = e.Result
            Else
                result = Nothing
            End If
            dtSales = result
            Me.LoadSalesUIAfterLoadData()
        End Sub

        ''' <summary>
        ''' Same shape as bgSales_DoWork: the three customer filters are followed by from and to
        ''' dates, each converted with Convert.ToDateTime, so a null date becomes DateTime.MinValue.
        ''' </summary>
        Private Sub bgOpenOrders_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            Dim argument As ArrayList = e.Argument
            If argument IsNot Nothing And argument.Count > 0 Then
                e.Result = Me.GetAROpenOrdersData(argument(0), argument(1), argument(2), Convert.ToDateTime(argument(3)), Convert.ToDateTime(argument(4)))
            Else
                e.Result = Nothing
            End If
        End Sub

        ''' <summary>
        ''' On error or a null result dtAROpenOrders becomes Nothing before the open-orders UI is
        ''' refreshed.
        ''' </summary>
        Private Sub bgOpenOrders_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
            Dim result As New DataTable
            If e.Error Is Nothing AndAlso e.Result IsNot Nothing Then
                result = e.Result
            Else
                result = Nothing
            End If
            dtAROpenOrders = result
            Me.LoadAROpenOrdersUIAfterLoadData()
        End Sub

        ''' <summary>
        ''' Mirrors bgOpenOrders_DoWork, but with the open-quotes date range and query.
        ''' </summary>
        Private Sub bgOpenQuotes_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            Dim argument As ArrayList = e.Argument
            If argument IsNot Nothing And argument.Count > 0 Then
                e.Result = Me.GetAROpenQuotesData(argument(0), argument(1), argument(2), Convert.ToDateTime(argument(3)), Convert.ToDateTime(argument(4)))
            Else
                e.Result = Nothing
            End If
        End Sub

        ''' <summary>
        ''' On error or a null result dtAROpenQuotes becomes Nothing before the open-quotes UI is
        ''' refreshed.
        ''' </summary>
        Private Sub bgOpenQuotes_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
            Dim result As New DataTable
            If e.Error Is Nothing AndAlso e.Result IsNot Nothing Then
                result = e.Result
            Else
                result = Nothing
            End If
            dtAROpenQuotes = result
            Me.LoadAROpenQuotesUIAfterLoadData()
        End Sub

        ''' <summary>
        ''' Item category text and value sit at indexes 3 and 4, so the from and to dates are read
        ''' from indexes 5 and 6.
        ''' </summary>
        Private Sub bgSalesMix_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            Dim argument As ArrayList = e.Argument
            If argument IsNot Nothing And argument.Count > 0 Then
                e.Result = Me.GetSalesMixData(argument(0), argument(1), argument(2), argument(3), argument(4), Convert.ToDateTime(argument(5)), Convert.ToDateTime(argument(6)))
            Else
                e.Result = Nothing
            End If
        End Sub
    End Class
End Namespace
