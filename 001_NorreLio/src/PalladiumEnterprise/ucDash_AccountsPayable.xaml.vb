' Builds an accounts-payable dashboard control with five widgets: purchases, open orders, open
' quotes, a purchase-mix chart and a purchase comparison. Each widget is filled from the database
' on its own BackgroundWorker. RefreshForm fills the vendor-category combo and builds each
' widget's UI. It then copies the current filter values from the controls into one ArrayList per
' widget, so the worker threads never touch WPF controls. Each DoWork unpacks its list by position
' and calls a data method. Each RunWorkerCompleted stores the result in that widget's DataTable
' field and calls the matching AfterLoadData method. The five workers run at the same time, so the
' order in which widgets finish is not fixed.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Imports DevExpress.Xpf.Charts

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AccountsPayable
    Inherits System.Windows.Controls.UserControl
    Implements System.ComponentModel.INotifyPropertyChanged, System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector


#Region "Class Variables"

    Private intChartIndex As Integer = 0
    ''' <summary>
    ''' Set in UserControl_Loaded from flcDashboard's rendered size, together with flowLayoutHeight.
    ''' ActualWidth is zero until layout has run, so these values only mean something after Loaded.
    ''' </summary>
    Private flowLayoutWidth As Decimal
    Private flowLayoutHeight As Decimal
    Private lstWidgetsTagsCollection As New System.Collections.Generic.List(Of String)
    ''' <summary>
    ''' Nothing until UserControl_Loaded creates it. Loaded does this before calling RefreshForm, so
    ''' the data calls made from RefreshForm and the workers run after it exists.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL

#End Region

#Region "XAML Variables"

#Region "GroupBoxes"

    Private gbAPOpenOrders As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
    Private gbAPOpenQuotes As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
    Private gbPurchaseComparison As DevExpress.Xpf.LayoutControl.GroupBox = Nothing


#End Region

#Region "Elements Visibility Tags"

    ''' <summary>
    ''' Each tag constant is spelled exactly like the field name of the group box it belongs to.
    ''' </summary>
    Private Const APOpenOrders_GroupBoxName_Tag As String = "gbAPOpenOrders"
    Private Const APOpenQuotes_GroupBoxName_Tag As String = "gbAPOpenQuotes"
    Private Const PurchaseComparison_GroupBoxName_Tag As String = "gbPurchaseComparison"

#End Region

    Private tgbEditSettings As New Windows.Controls.Primitives.ToggleButton()

    Private btnRefresh As New Windows.Controls.Button()
    Private btnRemove As New Windows.Controls.Button()

#Region "AP Open Orders Child Elements"

    Private svAPOpenOrders As New Windows.Controls.ScrollViewer
    Private spAPOpenOrders As New Windows.Controls.StackPanel
    Private gridAPOpenOrdersFilter As New Windows.Controls.Grid
    Private dpAPOpenOrdersReqFromDate As New DevExpress.Xpf.Editors.DateEdit
    Private dpAPOpenOrdersReqToDate As New DevExpress.Xpf.Editors.DateEdit
    Private rdbOpenOrderAll As New Windows.Controls.RadioButton
    Private rdbOpenOrderCustom As New Windows.Controls.RadioButton
    Private tableAPOpenOrdersView As New DevExpress.Xpf.Grid.TableView
    Private gcAPOpenOrders As New DevExpress.Xpf.Grid.GridControl
    ''' <summary>
    ''' Replaced in bgOpenOrder_RunWorkerCompleted by the worker's result, or by Nothing if the
    ''' worker failed, so code reading this field must handle Nothing.
    ''' </summary>
    Private dtAPOpenOrders As New DataTable


#End Region


#Region "AP Open Quotes Child Elements"

    Private svAPOpenQuotes As New Windows.Controls.ScrollViewer
    Private spAPOpenQuotes As New Windows.Controls.StackPanel
    Private gridAPOpenQuotesFilter As New Windows.Controls.Grid
    Private dpAPOpenQuotesReqFromDate As New DevExpress.Xpf.Editors.DateEdit
    Private dpAPOpenQuotesReqToDate As New DevExpress.Xpf.Editors.DateEdit
    Private rdbOpenQuotesAll As New Windows.Controls.RadioButton
    Private rdbOpenQuotesCustom As New Windows.Controls.RadioButton
    Private tableAPOpenQuotesView As New DevExpress.Xpf.Grid.TableView
    Private gcAPOpenQuotes As New DevExpress.Xpf.Grid.GridControl

    ''' <summary>
    ''' Replaced by bgOpenQuotes_RunWorkerCompleted, and set to Nothing when the query throws or
    ''' returns nothing.
    ''' </summary>
    Private dtAPOpenQuotes As New DataTable

#End Region

#Region "Purchases Child Elements"

    Private svPurchases As New Windows.Controls.ScrollViewer
    Private spPurchases As New Windows.Controls.StackPanel
    Private spPurchasesChild As New Windows.Controls.StackPanel
    Private gridPurchasesFilter2 As New Windows.Controls.Grid
    Private cboPurchasesTimeFrame As New Windows.Controls.ComboBox
    Private dpPurchasesFromDate As New DevExpress.Xpf.Editors.DateEdit
    Private dpPurchasesToDate As New DevExpress.Xpf.Editors.DateEdit
    Private tableAPPurchasesView As New DevExpress.Xpf.Grid.TableView
    Private gcPurchases As New DevExpress.Xpf.Grid.GridControl

    ''' <summary>
    ''' Replaced by bgPurchase_RunWorkerCompleted, and set to Nothing on failure.
    ''' </summary>
    Private dtPurchases As New DataTable

#End Region

#Region "Purchases Mix Child Elements"

    Private svPurchasesMix As New Windows.Controls.ScrollViewer
    Private spPurchasesMix As New Windows.Controls.StackPanel
    Private spPurchasesMixChild As New Windows.Controls.StackPanel
    Private gridPurchasesMixFilter2 As New Windows.Controls.Grid
    Private cboPurchasesMixTimeFrame As New Windows.Controls.ComboBox
    Private dpPurchasesMixFromDate As New DevExpress.Xpf.Editors.DateEdit
    Private dpPurchasesMixToDate As New DevExpress.Xpf.Editors.DateEdit
    Private cboPurchasesMixItemCategory As New Windows.Controls.ComboBox
    Private purchaseMixChart As New DevExpress.Xpf.Charts.ChartControl

    ''' <summary>
    ''' Unlike the other widget tables, this one is left unchanged when the purchase-mix worker
    ''' fails, so it keeps the previous refresh's data.
    ''' </summary>
    Private dtPurchasesMix As New DataTable
    ''' <summary>
    ''' Not created here: it stays Nothing until the first successful purchase-mix load supplies the
    ''' list as the second item of the worker's result.
    ''' </summary>
    Private lstPurchaseMixItemCategory As System.Collections.Generic.List(Of String)

#End Region

#Region "Purchase Comparison Child Elements"

    Private svPurchaseComparison As Windows.Controls.ScrollViewer = New Windows.Controls.ScrollViewer
    Private spPurchaseComparison As Windows.Controls.StackPanel = New Windows.Controls.StackPanel
    Private gridPurchaseComparisonFilter As Windows.Controls.Grid = New Windows.Controls.Grid
    Private dpPurchaseComparisonFromDate As DevExpress.Xpf.Editors.DateEdit = New DevExpress.Xpf.Editors.DateEdit
    Private dpPurchaseComparisonToDate As DevExpress.Xpf.Editors.DateEdit = New DevExpress.Xpf.Editors.DateEdit
    Private dpVendorSinceFromDate As DevExpress.Xpf.Editors.DateEdit = New DevExpress.Xpf.Editors.DateEdit
    Private tablePurchaseComparisonView As New DevExpress.Xpf.Grid.TableView
    Private gcPurchaseComparison As New DevExpress.Xpf.Grid.GridControl

    ''' <summary>
    ''' Written only by bgPurchaseComparison_RunWorkerCompleted, and set to Nothing when the worker
    ''' fails.
    ''' </summary>
    Private dtPurchaseComparison As New DataTable

#End Region

#Region "Named Elements"


#End Region

#End Region

#Region "Class Methods"

    ''' <summary>
    ''' InitializeComponent creates the XAML-declared elements this class uses, such as
    ''' flcDashboard, cboVendorCategory and cboVendors.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' WPF can raise Loaded again when the control is put back into the visual tree; each time,
    ''' this handler builds a new DAL and reloads every widget.
    ''' </summary>
    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded

        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        flowLayoutWidth = flcDashboard.ActualWidth
        flowLayoutHeight = flcDashboard.ActualHeight

        ' Call Dashboard Load Data method
        RefreshForm()
    End Sub

    Public Sub RefreshForm()

        ' Show Categories in Category combobox
        cboVendorCategory.ItemsSource = From row In GetVendorCategoryData() Select New With {.strVendCategory = row.Field(Of String)("strVendCategory"), .strDesc = row.Field(Of String)("strDesc")}
        ' Selecting the first category means the category Text and SelectedValue captured below
        ' come from an actual selection.
        cboVendorCategory.SelectedIndex = 0

        ' Load Widgets UI Independent of Data
        LoadPurchasesUIBeforeLoadData()
        LoadAPOpenOrdersUIBeforeLoadData()
        LoadAPOpenQuotesUIBeforeLoadData()
        LoadPurchasesMixUIBeforeLoadData()
        LoadPurchaseComparisonUIBeforeLoadData()

        ' A new worker is created on every refresh, with handlers attached to that instance only,
        ' so repeated refreshes do not pile up duplicate handlers.
        Dim bgPurchase = New BackgroundWorker
        AddHandler bgPurchase.DoWork, AddressOf bgPurchase_DoWork
        AddHandler bgPurchase.RunWorkerCompleted, AddressOf bgPurchase_RunWorkerCompleted
        ' Position matters: 0 is category text, 1 is category value, 2 is vendor text, 3 is the
        ' from date and 4 is the to date, matching the indexes read in bgPurchase_DoWork.
        Dim argPurchase As ArrayList = New ArrayList
        argPurchase.Add(cboVendorCategory.Text)
        argPurchase.Add(cboVendorCategory.SelectedValue)
        argPurchase.Add(cboVendors.Text)
        ' If a date editor is empty, EditValue is Nothing, and Convert.ToDateTime(Nothing) in
        ' DoWork yields DateTime.MinValue instead of failing.
        argPurchase.Add(dpPurchasesFromDate.EditValue)
        argPurchase.Add(dpPurchasesToDate.EditValue)
        ' RunWorkerAsync returns at once; the query runs on a pool thread while this method goes
        ' on to start the next worker.
        bgPurchase.RunWorkerAsync(argPurchase)

        Dim bgOpenOrder = New BackgroundWorker
        AddHandler bgOpenOrder.DoWork, AddressOf bgOpenOrder_DoWork
        AddHandler bgOpenOrder.RunWorkerCompleted, AddressOf bgOpenOrder_RunWorkerCompleted
        Dim argOpenOrder As ArrayList = New ArrayList
        argOpenOrder.Add(cboVendorCategory.Text)
        argOpenOrder.Add(cboVendorCategory.SelectedValue)
        argOpenOrder.Add(cboVendors.Text)
        argOpenOrder.Add(dpAPOpenOrdersReqFromDate.EditValue)
        argOpenOrder.Add(dpAPOpenOrdersReqToDate.EditValue)
        bgOpenOrder.RunWorkerAsync(argOpenOrder)

        Dim bgOpenQuotes = New BackgroundWorker
        AddHandler bgOpenQuotes.DoWork, AddressOf bgOpenQuotes_DoWork
        AddHandler bgOpenQuotes.RunWorkerCompleted, AddressOf bgOpenQuotes_RunWorkerCompleted
        Dim argOpenQuotes As ArrayList = New ArrayList
        argOpenQuotes.Add(cboVendorCategory.Text)
        argOpenQuotes.Add(cboVendorCategory.SelectedValue)
        argOpenQuotes.Add(cboVendors.Text)
        argOpenQuotes.Add(dpAPOpenQuotesReqFromDate.EditValue)
        argOpenQuotes.Add(dpAPOpenQuotesReqToDate.EditValue)
        bgOpenQuotes.RunWorkerAsync(argOpenQuotes)

        Dim bgPurchaseMix = New BackgroundWorker
        AddHandler bgPurchaseMix.DoWork, AddressOf bgPurchaseMix_DoWork
        AddHandler bgPurchaseMix.RunWorkerCompleted, AddressOf bgPurchaseMix_RunWorkerCompleted
        Dim argPurchaseMix As ArrayList = New ArrayList
        ' The purchase-mix list has eight items, and index 0 is the timeframe combo's
        ' SelectedIndex. With no selection that is -1, which DoWork passes on unchanged through
        ' CInt.
        argPurchaseMix.Add(cboPurchasesMixTimeFrame.SelectedIndex)
        argPurchaseMix.Add(cboVendorCategory.Text)
        argPurchaseMix.Add(cboVendorCategory.SelectedValue)
        argPurchaseMix.Add(cboVendors.Text)
        argPurchaseMix.Add(cboPurchasesMixItemCategory.Text)
        argPurchaseMix.Add(cboPurchasesMixItemCategory.SelectedValue)
        argPurchaseMix.Add(dpPurchasesMixFromDate.EditValue)
        argPurchaseMix.Add(dpPurchasesMixToDate.EditValue)
        bgPurchaseMix.RunWorkerAsync(argPurchaseMix)

        Dim bgPurchaseComparison = New BackgroundWorker()
        AddHandler bgPurchaseComparison.DoWork, AddressOf bgPurchaseComparison_DoWork
        AddHandler bgPurchaseComparison.RunWorkerCompleted, AddressOf bgPurchaseComparison_RunWorkerCompleted
        Dim argPurchaseComparison As ArrayList = New ArrayList
        argPurchaseComparison.Add(cboVendorCategory.Text)
        argPurchaseComparison.Add(cboVendorCategory.SelectedValue)
        argPurchaseComparison.Add(cboVendors.Text)
        argPurchaseComparison.Add(dpPurchaseComparisonFromDate.EditValue)
        argPurchaseComparison.Add(dpPurchaseComparisonToDate.EditValue)
        ' Index 5 is the extra vendor-since date, the only sixth argument among the five workers.
        argPurchaseComparison.Add(dpVendorSinceFromDate.EditValue)
        bgPurchaseComparison.RunWorkerAsync(argPurchaseComparison)


        ' LoadLayout runs before any completion handler. Those handlers are posted back to this UI
        ' thread, which is still busy inside RefreshForm, so the layout is applied before the
        ' widgets receive their data.
        LoadLayout()
    End Sub

#Region "Background Calls"

    ''' <summary>
    ''' Runs on a pool thread. An exception thrown by GetPurchasesData is caught by the
    ''' BackgroundWorker and reported in e.Error of the completed event instead of crashing the app.
    ''' </summary>
    Private Sub bgPurchase_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim args As ArrayList = CType(e.Argument, ArrayList)
        If Not args Is Nothing And args.Count > 0 Then
            e.Result = GetPurchasesData(CStr(args(0)), CStr(args(1)), CStr(args(2)), Convert.ToDateTime(args(3)), Convert.ToDateTime(args(4)))
        Else
            e.Result = Nothing
        End If
    End Sub

    Private Sub bgPurchase_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim dtPurchase As New DataTable
        ' This runs on the UI thread that started the worker, so the widget can be updated
        ' directly. If DoWork threw, e.Result is not read and the table is Nothing.
        If e.Error Is Nothing AndAlso e.Result IsNot Nothing Then : dtPurchase = CType(e.Result, DataTable)
        Else : dtPurchase = Nothing : End If

        ' The field is overwritten even with Nothing, so a failed refresh clears the previous
        ' purchases data before the widget is redrawn.
        dtPurchases = dtPurchase
        LoadPurchasesUIAfterLoadData()
    End Sub

    ''' <summary>
    ''' Same pattern as bgPurchase_DoWork, with the open-order request dates at indexes 3 and 4.
    ''' </summary>
    Private Sub bgOpenOrder_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim args As ArrayList = CType(e.Argument, ArrayList)
        If Not args Is Nothing And args.Count > 0 Then
            e.Result = GetAPOpenOrdersData(CStr(args(0)), CStr(args(1)), CStr(args(2)), Convert.ToDateTime(args(3)), Convert.ToDateTime(args(4)))
        Else
            e.Result = Nothing
        End If
    End Sub

    Private Sub bgOpenOrder_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim dtOpenOrder As New DataTable
        If e.Error Is Nothing AndAlso e.Result IsNot Nothing Then : dtOpenOrder = CType(e.Result, DataTable)
        Else : dtOpenOrder = Nothing : End If

        ' As with purchases, a failure leaves dtAPOpenOrders as Nothing when
        ' LoadAPOpenOrdersUIAfterLoadData runs.
        dtAPOpenOrders = dtOpenOrder
        LoadAPOpenOrdersUIAfterLoadData()
    End Sub

    Private Sub bgOpenQuotes_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim args As ArrayList = CType(e.Argument, ArrayList)
        If Not args Is Nothing And args.Count > 0 Then
            e.Result = GetAPOpenQuotesData(CStr(args(0)), CStr(args(1)), CStr(args(2)), Convert.ToDateTime(args(3)), Convert.ToDateTime(args(4)))
        Else
            e.Result = Nothing
        End If
    End Sub

    Private Sub bgOpenQuotes_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim dtOpenQuotes As New DataTable
        If e.Error Is Nothing AndAlso e.Result IsNot Nothing Then : dtOpenQuotes = CType(e.Result, DataTable)
        Else : dtOpenQuotes = Nothing : End If

        ' A failure leaves dtAPOpenQuotes as Nothing for LoadAPOpenQuotesUIAfterLoadData.
        dtAPOpenQuotes = dtOpenQuotes
        LoadAPOpenQuotesUIAfterLoadData()
    End Sub

    ''' <summary>
    ''' The result is an ArrayList rather than a DataTable: item 0 is the chart table and item 1 is
    ''' the list of item categories.
    ''' </summary>
    Private Sub bgPurchaseMix_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim args As ArrayList = CType(e.Argument, ArrayList)
        If Not args Is Nothing And args.Count > 0 Then
            e.Result = GetPurchasesMixDataForChart(CInt(args(0)), CStr(args(1)), CStr(args(2)), CStr(args(3)), CStr(args(4)), CStr(args(5)), Convert.ToDateTime(args(6)), Convert.ToDateTime(args(7)))
        Else
            e.Result = Nothing
        End If
    End Sub

    Private Sub bgPurchaseMix_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)


        Dim dataFromBgWorker As New ArrayList

        If e.Error Is Nothing AndAlso e.Result IsNot Nothing Then
            dataFromBgWorker = CType(e.Result, ArrayList)

            ' The casts depend on GetPurchasesMixDataForChart putting the DataTable first and the
            ' List(Of String) second.
            dtPurchasesMix = CType(dataFromBgWorker.Item(0), DataTable)
            lstPurchaseMixItemCategory = CType(dataFromBgWorker.Item(1), System.Collections.Generic.List(Of String))

        Else
            ' Only the local list is cleared here; dtPurchasesMix and lstPurchaseMixItemCategory
            ' keep their earlier values, and the widget is still redrawn below.
            dataFromBgWorker = Nothing
        End If

        LoadPurchasesMixUIAfterLoadData()
    End Sub

    ''' <summary>
    ''' Converts three date arguments: comparison from, comparison to and vendor-since, at indexes 3
    ''' to 5.
    ''' </summary>
    Private Sub bgPurchaseComparison_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim args As ArrayList = CType(e.Argument, ArrayList)
        If Not args Is Nothing And args.Count > 0 Then
            e.Result = GetPurchaseComparisonData(CStr(args(0)), CStr(args(1)), CStr(args(2)), Convert.ToDateTime(args(3)), Convert.ToDateTime(args(4)), Convert.ToDateTime(args(5)))
        Else
            e.Result = Nothing
        End If
    End Sub

    Private Sub bgPurchaseComparison_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' This local dtPurchases hides the field of the same name, so the purchases widget's table
        ' is not touched; the result goes only to dtPurchaseComparison.
        Dim dtPurchases As New DataTable
        If e.Error Is Nothing AndAlso Not e.Result Is Nothing Then
            dtPurchases = CType(e.Result, DataTable)
        Else
            dtPurchases = Nothing
        End If

        dtPurchaseComparison = dtPurchases
        LoadPurchaseComparisonUIAfterLoadData()
    End Sub

#End Region

#End Region

#Region "Properties"

    ''' <summary>
    ''' The event exists to satisfy INotifyPropertyChanged, which WPF bindings listen to.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private _exportButtonVisibility As Visibility

#End Region

End Class
End Namespace
