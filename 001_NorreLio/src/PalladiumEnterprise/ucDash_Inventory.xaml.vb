' Builds an inventory dashboard whose chart and grid widgets load their data on background
' threads. When the control loads, it opens a data-access object on the current connection string,
' records the dashboard panel's size and calls RefreshForm. RefreshForm prepares five widgets' UI,
' reads their filter controls into one ArrayList per widget, and starts one BackgroundWorker per
' widget. Each worker's DoWork calls the matching Get…Data query, and its completion handler
' stores the resulting DataTable in a field before calling the widget's AfterLoadData step. The
' item sales-and-purchase widget has no worker in this flow.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf
Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf.Editors.Validation
Imports DevExpress.Xpf.LayoutControl
Imports DevExpress.Xpf.Dialogs
Imports DevExpress.Xpf.RichEdit
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows.Markup

Namespace NorreLio.PalladiumEnterprise
	Partial Public Class ucDash_Inventory
		Inherits System.Windows.Controls.UserControl


		Private intChartIndex As Integer = 0
		''' <summary>
		''' Panel width and height are captured once, in UserControl_Loaded; nothing here updates
		''' them after a resize.
		''' </summary>
		Private flowLayoutWidth As Decimal
		Private flowLayoutHeight As Decimal
		Private lstWidgetsTagsCollection As List(Of String) = New List(Of String)()
		' DAL
		Private dal As Global.Palladium.DAL.DAL
		' GroupBox Control
		Private gbTopSalesItemByQty As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
		Private gbTopSalesItemByMargin As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
		Private gbTopSalesItemByValue As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
		Private gbItemSalesAndPurchase As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
		Private gbItemQuantity As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
		Private gbItemSalesReport As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
		' Toggle Control
		Private tgbEditSettings As New System.Windows.Controls.Primitives.ToggleButton
		' Button
		Private btnRefresh As New Button
		Private btnRemove As New Button
		'TopSalesItemByQty
		Private svTopSalesItemByQty As New ScrollViewer
		Private spTopSalesItemByQty As New StackPanel
		Private gridTopSalesItemByQtyFilter As New System.Windows.Controls.Grid
		Private seTopSalesItemByQtyViewTop As New SpinEdit
		Private cboTopSalesItemByQtyWarehouseFilter As New ComboBox
		Private dpAsAtTopSalesItemByQty As New DateEdit
		Private topSalesItemByQtyChart As New DevExpress.Xpf.Charts.ChartControl
		Private dtTopSalesItemByQty As New DataTable
		''' <summary>
		''' Holds the same text as the name of the gbTopSalesItemByQty field; each widget section
		''' below pairs its controls with a constant of this kind.
		''' </summary>
		Private Const TopSalesItemByQty_GroupBoxName_Tag As String = "gbTopSalesItemByQty"

		'Top Sales Item By Margin
		Private svTopSalesItemByMargin As New ScrollViewer
		Private spTopSalesItemByMargin As New StackPanel
		Private gridTopSalesItemByMarginFilter As New System.Windows.Controls.Grid
		Private seTopSalesItemByMarginViewTop As New SpinEdit
		Private cboMarginWarehouseFilter As New ComboBox
		Private dpFromTopSalesItemByMargin As New DateEdit
		Private dpToTopSalesItemByMargin As New DateEdit
		Private topSalesItemByMarginChart As New DevExpress.Xpf.Charts.ChartControl
		Private dtTopSalesItemByMargin As New DataTable
		Private Const TopSalesItemByMargin_GroupBoxName_Tag As String = "gbTopSalesItemByMargin"

		'Top Sales Item By Value
		Private svTopSalesItemByValue As New ScrollViewer
		Private spTopSalesItemByValue As New StackPanel
		Private gridTopSalesItemByValueFilter As New System.Windows.Controls.Grid
		Private seTopSalesItemByValueViewTop As New SpinEdit
		Private cboTopSalesItemByValueWarehouseFilter As New ComboBox
		Private dpFromTopSalesItemByValue As New DateEdit
		Private dpToTopSalesItemByValue As New DateEdit
		Private topSalesItemByValueChart As New DevExpress.Xpf.Charts.ChartControl
		Private dtTopSalesItemByValue As New DataTable
		Private Const TopSalesItemByValue_GroupBoxName_Tag As String = "gbTopSalesItemByValue"

		'Item Sales and Purchase
		Private svItemSalesAndPurchase As New ScrollViewer
		Private spItemSalesAndPurchase As New StackPanel
		Private gridItemSalesAndPurchaseFilter As New System.Windows.Controls.Grid
		Private cboItemSalesAndPurchaseFilter As New ComboBox
		Private gridItemSalesAndPurchaseFilter2 As New System.Windows.Controls.Grid
		Private dpItemSalesAndPurchaseFrom As New DateEdit
		Private dpItemSalesAndPurchaseTo As New DateEdit
		Private gridItemSalesAndPurchaseFilter3 As New System.Windows.Controls.Grid
		Private lvItems As New ListView
		Private btnItemSalesAndPurchaseSaveSettings As New Button
		Private Const ItemSalesAndPurchase_GroupBoxName_Tag As String = "gbItemSalesAndPurchase"


		'Item Quantity
		Private svItemQuantity As New ScrollViewer
		Private spItemQuantity As New StackPanel
		Private gridItemQuantityFilter As New System.Windows.Controls.Grid
		Private cboItemQuantityWarehouseFilter As New ComboBox
		Private tableItemQuantityView As New TableView
		Private gcItemQuantity As New GridControl
		Private dtItemQuantity As New DataTable
		Private Const ItemQuantity_GroupBoxName_Tag As String = "gbItemQuantity"


		'Item Sales Report
		Private svItemSalesReport As New ScrollViewer
		Private spItemSalesReport As New StackPanel
		Private gridItemSalesReportFilter As New System.Windows.Controls.Grid
		Private cboItemSalesReportFilter As New ComboBox
		Private dpItemSalesReportFrom As New DateEdit
		Private dpItemSalesReportTo As New DateEdit
		Private btnItemSalesReportSaveSettings As New Button
		Private cboItemSalesReportItemCategory As New ComboBox
		Private cboItemSalesReportInvItems As New ComboBox
		Private cboItemSalesReportWarehouseFilter As New ComboBox
		Private tableItemSalesView As New TableView
		Private gcItemSalesReport As New GridControl
		Private dtItemSalesReport As New DataTable
		Private Const ItemSalesReport_GroupBoxName_Tag As String = "gbItemSalesReport"

		Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
			' WPF can raise Loaded more than once, for example when the control is re-added to the
			' visual tree, so each such event builds a new DAL and reloads every widget.
			dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

			flowLayoutWidth = flcDashboard.ActualWidth
			flowLayoutHeight = flcDashboard.ActualHeight

			' RefreshForm runs only after the DAL is created, because the background queries use
			' it.
			RefreshForm()
		End Sub

		''' <summary>
		''' The UI preparation calls run synchronously first, so the filter controls are ready
		''' before their values are read below. The workers then run concurrently, and their
		''' completions can arrive in any order.
		''' </summary>
		Public Sub RefreshForm()
			LoadTopSalesItemByQtyUIBeforeLoadData()
			LoadTopSalesItemByMarginUIBeforeLoadData()
			LoadTopSalesItemByValueUIBeforeLoadData()
			LoadItemQuantityUIBeforeLoadData()
			LoadItemSalesReportUIBeforeLoadData()

			Dim bgTopSalesItemByQty As New BackgroundWorker
			AddHandler bgTopSalesItemByQty.DoWork, New DoWorkEventHandler(AddressOf bgTopSalesItemByQty_DoWork)
			AddHandler bgTopSalesItemByQty.RunWorkerCompleted, New RunWorkerCompletedEventHandler(AddressOf bgTopSalesItemByQty_RunWorkerCompleted)
			' Filter values are read here on the UI thread because DoWork runs on a pool thread
			' and cannot touch WPF controls. Entry order is fixed: top-count text, warehouse text,
			' as-at date.
			Dim paramTopSalesItemByQty As New ArrayList
			paramTopSalesItemByQty.Add(seTopSalesItemByQtyViewTop.Text)
			paramTopSalesItemByQty.Add(cboTopSalesItemByQtyWarehouseFilter.Text)
			' A null EditValue reaches Convert.ToDateTime in DoWork, which turns it into
			' DateTime.MinValue instead of failing.
			paramTopSalesItemByQty.Add(dpAsAtTopSalesItemByQty.EditValue)
			bgTopSalesItemByQty.RunWorkerAsync(paramTopSalesItemByQty)

			Dim bgTopSalesItemByMargin As New BackgroundWorker
			AddHandler bgTopSalesItemByMargin.DoWork, New DoWorkEventHandler(AddressOf bgTopSalesItemByMargin_DoWork)
			AddHandler bgTopSalesItemByMargin.RunWorkerCompleted, New RunWorkerCompletedEventHandler(AddressOf bgTopSalesItemByMargin_RunWorkerCompleted)
			' Four entries in order: top-count text, warehouse text, from date, to date, matching
			' the indexes read in bgTopSalesItemByMargin_DoWork.
			Dim paramTopSalesItemByMargin As New ArrayList
			paramTopSalesItemByMargin.Add(seTopSalesItemByMarginViewTop.Text)
			paramTopSalesItemByMargin.Add(cboMarginWarehouseFilter.Text)
			paramTopSalesItemByMargin.Add(dpFromTopSalesItemByMargin.EditValue)
			paramTopSalesItemByMargin.Add(dpToTopSalesItemByMargin.EditValue)
			bgTopSalesItemByMargin.RunWorkerAsync(paramTopSalesItemByMargin)

			Dim bgTopSalesItemByValue As New BackgroundWorker
			AddHandler bgTopSalesItemByValue.DoWork, New DoWorkEventHandler(AddressOf bgTopSalesItemByValue_DoWork)
			AddHandler bgTopSalesItemByValue.RunWorkerCompleted, New RunWorkerCompletedEventHandler(AddressOf bgTopSalesItemByValue_RunWorkerCompleted)
			' Same four-entry layout as the margin widget: top-count text, warehouse text, from
			' date, to date.
			Dim paramTopSalesItemByValue As New ArrayList
			paramTopSalesItemByValue.Add(seTopSalesItemByValueViewTop.Text)
			paramTopSalesItemByValue.Add(cboTopSalesItemByValueWarehouseFilter.Text)
			paramTopSalesItemByValue.Add(dpFromTopSalesItemByValue.EditValue)
			paramTopSalesItemByValue.Add(dpToTopSalesItemByValue.EditValue)
			bgTopSalesItemByValue.RunWorkerAsync(paramTopSalesItemByValue)

			Dim bgItemQty As New BackgroundWorker
			AddHandler bgItemQty.DoWork, New DoWorkEventHandler(AddressOf bgItemQty_DoWork)
			AddHandler bgItemQty.RunWorkerCompleted, New RunWorkerCompletedEventHandler(AddressOf bgItemQty_RunWorkerCompleted)
			' The item-quantity query takes a single entry, the warehouse combo's text.
			Dim paramItemQty As New ArrayList
			paramItemQty.Add(cboItemQuantityWarehouseFilter.Text)
			bgItemQty.RunWorkerAsync(paramItemQty)

			Dim bgSalesReport As New BackgroundWorker
			AddHandler bgSalesReport.DoWork, New DoWorkEventHandler(AddressOf bgSalesReport_DoWork)
			AddHandler bgSalesReport.RunWorkerCompleted, New RunWorkerCompletedEventHandler(AddressOf bgSalesReport_RunWorkerCompleted)
			' Seven entries in order: category text, category SelectedValue, item text, item
			' SelectedValue, warehouse text, from date, to date. A SelectedValue is Nothing when
			' no item is selected and is passed on as is.
			Dim paramSalesReport As New ArrayList
			paramSalesReport.Add(cboItemSalesReportItemCategory.Text)
			paramSalesReport.Add(cboItemSalesReportItemCategory.SelectedValue)
			paramSalesReport.Add(cboItemSalesReportInvItems.Text)
			paramSalesReport.Add(cboItemSalesReportInvItems.SelectedValue)
			paramSalesReport.Add(cboItemSalesReportWarehouseFilter.Text)
			paramSalesReport.Add(dpItemSalesReportFrom.EditValue)
			paramSalesReport.Add(dpItemSalesReportTo.EditValue)
			bgSalesReport.RunWorkerAsync(paramSalesReport)

			' LoadLayout runs before any worker finishes, because completion handlers are posted
			' back to the UI thread and can only run after RefreshForm returns.
			LoadLayout()
		End Sub

		''' <summary>
		''' Runs on a pool thread. Any exception here, including a failed date conversion, is caught
		''' by the BackgroundWorker and shows up as e.Error in the completion handler.
		''' </summary>
		Private Sub bgTopSalesItemByQty_DoWork(sender As Object, e As DoWorkEventArgs)
			Dim arrParams As ArrayList = CType(e.Argument, ArrayList)
			If (Not arrParams Is Nothing) And (arrParams.Count > 0) Then
				' Indexes 0 to 2 match the three entries added in RefreshForm. Only the date is
				' converted; the first two entries are passed on as they were read from the
				' controls.
				e.Result = GetTopSalesItemByQtyData(arrParams(0), arrParams(1), Convert.ToDateTime(arrParams(2)))
			Else
				e.Result = Nothing
			End If
		End Sub

		''' <summary>
		''' Runs on the UI thread, so it can update the field and the widget controls directly.
		''' </summary>
		Private Sub bgTopSalesItemByQty_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
			Dim dt As New DataTable()

			' e.Error is checked first, with short-circuit AndAlso, because reading e.Result after
			' a failed DoWork throws.
			If e.Error Is Nothing AndAlso Not e.Result Is Nothing Then
				dt = CType(e.Result, DataTable)
			Else
				' On an error or an empty result, the field is set to Nothing, so the
				' AfterLoadData step sees Nothing rather than an empty table.
				dt = Nothing
			End If

			' The new table replaces the previous one outright; rows from an earlier refresh are
			' dropped.
			dtTopSalesItemByQty = dt
			LoadTopSalesItemByQtyUIAfterLoadData()
		End Sub

		Private Sub bgTopSalesItemByMargin_DoWork(sender As Object, e As DoWorkEventArgs)
			Dim arrParams As ArrayList = CType(e.Argument, ArrayList)
			If (Not arrParams Is Nothing) And (arrParams.Count > 0) Then
				' Both dates go through Convert.ToDateTime; for example, a null from date becomes
				' DateTime.MinValue while the to date keeps its value.
				e.Result = GetTopSalesItemByMarginData(arrParams(0), arrParams(1), Convert.ToDateTime(arrParams(2)), Convert.ToDateTime(arrParams(3)))
			Else
				e.Result = Nothing
			End If
		End Sub

		''' <summary>
		''' Same outcome as the quantity widget: a failed or empty load leaves
		''' dtTopSalesItemByMargin as Nothing before the UI step.
		''' </summary>
		Private Sub bgTopSalesItemByMargin_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
			Dim dt As New DataTable()

			If e.Error Is Nothing AndAlso Not e.Result Is Nothing Then
				dt = CType(e.Result, DataTable)
			Else
				dt = Nothing
			End If

			dtTopSalesItemByMargin = dt
			LoadTopSalesItemByMarginUIAfterLoadData()
		End Sub

		Private Sub bgTopSalesItemByValue_DoWork(sender As Object, e As DoWorkEventArgs)
			Dim arrParams As ArrayList = CType(e.Argument, ArrayList)
			If (Not arrParams Is Nothing) And (arrParams.Count > 0) Then
				' Uses the same index layout as the margin query: 0 top count, 1 warehouse, 2
				' from, 3 to.
				e.Result = GetTopSalesItemByValueData(arrParams(0), arrParams(1), Convert.ToDateTime(arrParams(2)), Convert.ToDateTime(arrParams(3)))
			Else
				e.Result = Nothing
			End If
		End Sub

		''' <summary>
		''' The field is set before LoadTopSalesItemByValueUIAfterLoadData is called, because that
		''' step reads the data through the field.
		''' </summary>
		Private Sub bgTopSalesItemByValue_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
			Dim dt As New DataTable()

			If e.Error Is Nothing AndAlso Not e.Result Is Nothing Then
				dt = CType(e.Result, DataTable)
			Else
				dt = Nothing
			End If

			dtTopSalesItemByValue = dt
			LoadTopSalesItemByValueUIAfterLoadData()
		End Sub

		Private Sub bgItemQty_DoWork(sender As Object, e As DoWorkEventArgs)
			Dim arrParams As ArrayList = CType(e.Argument, ArrayList)
			If (Not arrParams Is Nothing) And (arrParams.Count > 0) Then
				' Only the warehouse text is passed; the Count check ensures that index 0 exists.
				e.Result = GetItemQuantityData(arrParams(0))
			Else
				e.Result = Nothing
			End If
		End Sub

		''' <summary>
		''' On success the grid data comes from dtItemQuantity; otherwise that field is Nothing when
		''' LoadItemQuantityUIAfterLoadData runs.
		''' </summary>
		Private Sub bgItemQty_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
			Dim dt As New DataTable()

			If e.Error Is Nothing AndAlso Not e.Result Is Nothing Then
				dt = CType(e.Result, DataTable)
			Else
				dt = Nothing
			End If

			dtItemQuantity = dt
			LoadItemQuantityUIAfterLoadData()
		End Sub


		Private Sub bgSalesReport_DoWork(sender As Object, e As DoWorkEventArgs)
			Dim arrParams As ArrayList = CType(e.Argument, ArrayList)
			If (Not arrParams Is Nothing) And (arrParams.Count > 0) Then
				' Text and SelectedValue of the category and item combos are passed side by side,
				' so the query receives both the shown text and the selected value. Only the two
				' dates, indexes 5 and 6, are converted.
				e.Result = GetItemSalesReportData(arrParams(0), arrParams(1), arrParams(2), arrParams(3), arrParams(4), Convert.ToDateTime(arrParams(5)), Convert.ToDateTime(arrParams(6)))
			Else
				e.Result = Nothing
			End If
		End Sub

		''' <summary>
		''' Completes the sales-report load in the same way as the other widgets, replacing
		''' dtItemSalesReport before the report UI is rebuilt.
		''' </summary>
		Private Sub bgSalesReport_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
			Dim dt As New DataTable()

			If e.Error Is Nothing AndAlso Not e.Result Is Nothing Then
				dt = CType(e.Result, DataTable)
			Else
				dt = Nothing
			End If

			dtItemSalesReport = dt
			LoadItemSalesReportUIAfterLoadData()
		End Sub
	End Class
End Namespace
