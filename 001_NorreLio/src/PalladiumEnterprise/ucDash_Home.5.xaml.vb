' Builds the home dashboard. It either restores a saved widget layout or lays out a default set of
' group boxes, and it builds the pie, bar and stacked-bar charts shown inside those widgets.
' LoadLayout and DrawNewDashboard both record each placed widget's tag in lstWidgetsTagsCollection
' and then call SetSelectedItemsInWidgetListBox. Each Save…Settings method disables its widget and
' removes the widget's second panel child. It then reads the widget's option controls on the UI
' thread and passes them in an ArrayList to a new BackgroundWorker. The Get…Data functions map the
' chosen option indexes to a dal query and lock dal around each call. The chart builders read the
' shared tables dtVendors, dtCustomers, dtInventorys and dtReceivables, so those tables must be
' filled before a chart is built.
Imports DevExpress.DXperience.Demos
Imports DevExpress.Xpf.Bars
Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.LayoutControl
Imports DevExpress.Xpf.NavBar
Imports DevExpress.Xpf.WizardControl
Imports DevExpress.Xpf.WindowsUI
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors.Repository
Imports Palladium.DAL
Imports System.ComponentModel
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Linq
Imports System.Xml

Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup

Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Home
    Inherits System.Windows.Controls.UserControl

    'Must have to access any DB function

#Region "LAYOUT CONTROLS"

#Region "WIDGETS"

#End Region

#Region "TOP VENDORS"
    'Setting Windows
#End Region

#Region "TOP CUSTOMERS"
    'Setting Windows
#End Region

#Region "TOP INVENTORY"
    'Setting Windows
#End Region

#Region "RECEIVABLES BALANCES"
#End Region

#End Region

#Region "CONSTANTS"
    ''' <summary>
    ''' Tag values that DrawNewDashboard adds to lstWidgetsTagsCollection next to the matching group
    ''' box. Each value is the same text as the group box's name.
    ''' </summary>
    Private Const SalesHistory_GroupBoxName_Tag As String = "gbSalesHistory"
    Private Const PayablesBalances_GroupBoxName_Tag As String = "gbPayablesBalances"
    Private Const TopInventory_GroupBoxName_Tag As String = "gbTopInventory"
    Private Const BankBalances_GroupBoxName_Tag As String = "gbBankBalances"
    Private Const UserPerformance_GroupBoxName_Tag As String = "gbUserPerformance"
#End Region

#Region "LAYOUT METHODS"
    Public Sub LoadLayout()
        ' Any exception is shown to the user. A failure can still leave the dashboard partly built.
        Try
            ' One settings object serves both reads of the "Home" layout below.
            Dim gSet As clGlobalSet = New clGlobalSet(clGlobalSet.PalladiumApplication.DashBoard)


            ' The layout is fetched a second time further down because the scan loop consumes this
            ' stream's reader. ReadFromXML needs a fresh stream that starts at the beginning.
            Dim memStream As MemoryStream = gSet.LoadDashboardLayout("Home")

            Dim reader As XmlReader = XmlReader.Create(memStream)


            ' A zero-length stream means nothing has been saved, so the default widget set is
            ' drawn instead.
            If memStream.Length <> 0 Then
                'Check for Layout lost
                Dim bFlag As Boolean = False
                ' The scan stops at the first node named "Element". A layout that parses but holds
                ' no such node counts as lost and is redrawn from defaults.
                While reader.Read()  'check for the element
                    If (reader.Name = "Element") Then
                        bFlag = True
                        Exit While
                    End If
                End While
                If bFlag = False Then
                    'Layout is lost so redraw
                    DrawNewDashboard()
                Else
                    'Read Layout saved
                    Dim reader2 As XmlReader = XmlReader.Create(gSet.LoadDashboardLayout("Home"))
                    ' Restores the saved arrangement of flcDashboard's children from the second,
                    ' unread stream.
                    flcDashboard.ReadFromXML(reader2)

                    'Now populate List
                    For i As Integer = 0 To flcDashboard.Children.Count - 1
                        ' Only GroupBox children contribute a tag, and other child types are
                        ' skipped. Tags are appended in the control's child order.
                        Dim oItem As Object = flcDashboard.Children(i)
                        If TypeOf oItem Is DevExpress.Xpf.LayoutControl.GroupBox Then
                            lstWidgetsTagsCollection.Add(DirectCast(oItem, DevExpress.Xpf.LayoutControl.GroupBox).Tag)
                        End If

                    Next
                    'Set selected for widgets textbox
                    SetSelectedItemsInWidgetListBox()
                End If

            Else
                ' Handles the case where no layout has been saved yet, as opposed to the
                ' lost-layout case above.
                DrawNewDashboard()
            End If

            ' Only the first reader is closed, and only when nothing above has thrown.
            reader.Close()


        Catch ex As Exception
            ' The exception text is appended under a fixed headline so the user sees the cause.
            System.Windows.MessageBox.Show("The dashboard layout could not be loaded." & Environment.NewLine & ex.Message, "Dashboard", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub


    ''' <summary>
    ''' Inserts the eight widgets at indexes 0 to 7, one after another. Any children already in
    ''' flcDashboard are pushed after them, and the widgets keep this order. Each insert is paired
    ''' with appending its tag, so the tag list follows the same order. The list is appended to and
    ''' never cleared here.
    ''' </summary>
    Private Sub DrawNewDashboard()
        ''Redraw screen and add sales history
        flcDashboard.Children.Insert(0, gbSalesHistory)
        lstWidgetsTagsCollection.Add(SalesHistory_GroupBoxName_Tag)
        'Add Payables Balances
        flcDashboard.Children.Insert(1, gbPayablesBalances)
        lstWidgetsTagsCollection.Add(PayablesBalances_GroupBoxName_Tag)


        flcDashboard.Children.Insert(2, gbReceivablesBalances)
        lstWidgetsTagsCollection.Add(ReceivablesBalances_GroupBoxName_Tag)


        flcDashboard.Children.Insert(3, gbTopVendors)
        lstWidgetsTagsCollection.Add(TopVendors_GroupBoxName_Tag)

        flcDashboard.Children.Insert(4, gbTopCustomers)
        lstWidgetsTagsCollection.Add(TopCustomers_GroupBoxName_Tag)

        flcDashboard.Children.Insert(5, gbTopInventory)
        lstWidgetsTagsCollection.Add(TopInventory_GroupBoxName_Tag)

        flcDashboard.Children.Insert(6, gbBankBalances)
        lstWidgetsTagsCollection.Add(BankBalances_GroupBoxName_Tag)

        flcDashboard.Children.Insert(7, gbUserPerformance)
        lstWidgetsTagsCollection.Add(UserPerformance_GroupBoxName_Tag)

        'Set selected for widgets textbox
        SetSelectedItemsInWidgetListBox()
    End Sub

#End Region

#Region "TOP VENDORS METHODS"
    ''' <summary>
    ''' viewTop arrives as text and goes through CInt, which throws if the text is not numeric.
    ''' Index 0 selects current figures and 1 selects as-at figures. Any other index returns a new
    ''' DataTable with no columns or rows.
    ''' </summary>
    Private Function GetVendorsData(viewTop As String, displayVendorIndex As Integer, asDate As Date) As DataTable
        Dim dt As DataTable = New DataTable()
        If displayVendorIndex = 0 Then
            'Current
            SyncLock dal
                ' Locking on dal means that only one call through dal runs at a time across every
                ' lock in this file, whatever thread calls it.
                dt = dal.GetTopVendorsDataByCurrent(CInt(viewTop))
            End SyncLock
        ElseIf displayVendorIndex = 1 Then
            'As at date
            SyncLock dal
                ' The as-at query also receives the start of the current year from the system
                ' variables, alongside the chosen date.
                dt = dal.GetTopVendorsDataByAsAt(CInt(viewTop), asDate, mSysVariables.dteCurrentYearBegan)
            End SyncLock
        End If
        Return dt
    End Function

    ''' <summary>
    ''' The group box stays disabled while the refresh runs. RemoveAt(1) drops the panel's second
    ''' child and throws ArgumentOutOfRangeException if the panel has fewer than two children.
    ''' </summary>
    Private Sub SaveVendorSettings()
        gbTopVendors.IsEnabled = False
        spTopVendors.Children.RemoveAt(1)

        Dim bgTopVendors As BackgroundWorker = New BackgroundWorker()
        AddHandler bgTopVendors.DoWork, AddressOf bgTopVendors_DoWork
        AddHandler bgTopVendors.RunWorkerCompleted, AddressOf bgTopVendors_RunWorkerCompleted

        ' The order is view-top text, display index, then date. The DoWork handler has to unpack
        ' the list in exactly this order.
        Dim arrArgs As ArrayList = New ArrayList()
        arrArgs.Add(seVendorsViewTop.Text)
        arrArgs.Add(cboDisplayVendors.SelectedIndex)
        arrArgs.Add(dpAsAtVendors.EditValue)
        ' The control values are copied into the list before the worker starts, so the worker
        ' thread never reads the controls itself.
        bgTopVendors.RunWorkerAsync(arrArgs)
    End Sub

    ''' <summary>
    ''' Builds a full pie with no hole, bound to dtVendors. Each row's strVendDesc becomes a slice
    ''' label and its Purchases value sets the slice size.
    ''' </summary>
    Private Function GenerateFilteredVendorsChart() As ChartControl
        Dim chart As ChartControl = New ChartControl() With {.Margin = New Thickness(0, 5, 0, 0), .Legend = New Legend()}
        chart.Legend.Visibility = System.Windows.Visibility.Visible
        chart.ToolTipEnabled = True
        chart.ToolTipOptions = New ToolTipOptions()
        chart.Height = 190

        Dim diagram As SimpleDiagram2D = New SimpleDiagram2D()
        chart.Diagram = diagram

        Dim series As PieSeries2D = New PieSeries2D()
        series.ValueScaleType = ScaleType.Numerical
        series.HoleRadiusPercent = 0
        diagram.Series.Add(series)
        series.DataSource = dtVendors
        series.ArgumentDataMember = "strVendDesc"
        series.ValueDataMember = "Purchases"
        series.Model = New GlassPie2DModel()

        series.PointOptions = New PointOptions()
        series.PointOptions.ValueNumericOptions = New NumericOptions()
        series.PointOptions.ValueNumericOptions.Format = NumericFormat.Number
        series.PointOptions.ValueNumericOptions.Precision = 2
        ' With ValueAsPercent off, the labels show the amounts themselves and not each slice's
        ' share of the total.
        PieSeries.SetPercentOptions(series.PointOptions, New PercentOptions() With {.ValueAsPercent = False})

        series.LegendPointOptions = New PointOptions()
        ' The legend shows only the vendor name. The tooltip puts the home currency symbol before
        ' the value, so 12345.6 shows as the symbol followed by "12,345.60".
        series.LegendPointOptions.Pattern = "{A}"
        series.ToolTipPointPattern = mSystemVariables.PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"

        series.Label = New SeriesLabel()
        series.Label.RenderMode = LabelRenderMode.Rectangle

        chart.EnableAnimation = True
        chart.Animate()
        Return chart
    End Function
#End Region

#Region "TOP CUSTOMERS METHODS"
    Private Function GetCustomersData(viewTop As String, displayCustomerIndex As Integer, asDate As Date) As DataTable
        Dim dt As DataTable = New DataTable()
        If displayCustomerIndex = 0 Then
            'Current
            SyncLock dal
                dt = dal.GetTopCustomersDataByCurrent(CInt(viewTop))
            End SyncLock
        ElseIf displayCustomerIndex = 1 Then
            'As at date
            SyncLock dal
                dt = dal.GetTopCustomersDataByAsAt(CInt(viewTop), asDate, mSysVariables.dteCurrentYearBegan)
            End SyncLock
        End If
        Return dt
    End Function

    Private Sub SaveCustomerSettings()
        gbTopCustomers.IsEnabled = False
        spTopCustomers.Children.RemoveAt(1)

        Dim bgTopCustomers As BackgroundWorker = New BackgroundWorker()
        AddHandler bgTopCustomers.DoWork, AddressOf bgTopCustomers_DoWork
        AddHandler bgTopCustomers.RunWorkerCompleted, AddressOf bgTopCustomers_RunWorkerCompleted

        Dim arrArgs As ArrayList = New ArrayList()
        arrArgs.Add(seCustomersViewTop.Text)
        arrArgs.Add(cboDisplayCustomers.SelectedIndex)
        arrArgs.Add(dpAsAtCustomers.EditValue)
        bgTopCustomers.RunWorkerAsync(arrArgs)
    End Sub

    ''' <summary>
    ''' Matches the vendor chart except that it binds dtCustomers, using strCustDesc for labels and
    ''' Sales for values.
    ''' </summary>
    Private Function GenerateFilteredCustomersChart() As ChartControl
        Dim chart As ChartControl = New ChartControl() With {.Margin = New Thickness(0, 5, 0, 0), .Legend = New Legend()}
        chart.Legend.Visibility = System.Windows.Visibility.Visible
        chart.ToolTipEnabled = True
        chart.ToolTipOptions = New ToolTipOptions()
        chart.Height = 190

        Dim diagram As SimpleDiagram2D = New SimpleDiagram2D()
        chart.Diagram = diagram

        Dim series As PieSeries2D = New PieSeries2D()
        series.ValueScaleType = ScaleType.Numerical
        series.HoleRadiusPercent = 0
        diagram.Series.Add(series)
        series.DataSource = dtCustomers
        series.ArgumentDataMember = "strCustDesc"
        series.ValueDataMember = "Sales"
        series.Model = New GlassPie2DModel()

        series.PointOptions = New PointOptions()
        series.PointOptions.ValueNumericOptions = New NumericOptions()
        series.PointOptions.ValueNumericOptions.Format = NumericFormat.Number
        series.PointOptions.ValueNumericOptions.Precision = 2
        PieSeries.SetPercentOptions(series.PointOptions, New PercentOptions() With {.ValueAsPercent = False})

        series.LegendPointOptions = New PointOptions()
        series.LegendPointOptions.Pattern = "{A}"
        series.ToolTipPointPattern = mSystemVariables.PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"

        series.Label = New SeriesLabel()
        series.Label.RenderMode = LabelRenderMode.Rectangle

        chart.EnableAnimation = True
        chart.Animate()
        Return chart
    End Function
#End Region

#Region "TOP INVENTORY METHODS"
    ''' <summary>
    ''' optionInventoryIndex picks value (0) or quantity (1), and displayInventoryIndex picks
    ''' current (0) or as-at (1). That gives four queries. Any other combination returns an empty
    ''' DataTable, and CInt throws on non-numeric viewTop.
    ''' </summary>
    Private Function GetInventoryData(viewTop As String, displayInventoryIndex As Integer, optionInventoryIndex As Integer, asDate As Date) As DataTable
        Dim dt As DataTable = New DataTable()
        If optionInventoryIndex = 0 Then
            'By value
            If displayInventoryIndex = 0 Then
                SyncLock dal
                    dt = dal.GetTopInventoryDataByVauleAndCurrent(CInt(viewTop))
                End SyncLock
            ElseIf displayInventoryIndex = 1 Then
                SyncLock dal
                    dt = dal.GetTopInventoryDataByVauleAndAsAt(CInt(viewTop), asDate)
                End SyncLock
            End If
        ElseIf optionInventoryIndex = 1 Then
            'By quantity
            If displayInventoryIndex = 0 Then
                SyncLock dal
                    dt = dal.GetTopInventoryDataByQtyAndCurrent(CInt(viewTop))
                End SyncLock
            ElseIf displayInventoryIndex = 1 Then
                SyncLock dal
                    dt = dal.GetTopInventoryDataByQtyAndAsAt(CInt(viewTop), asDate)
                End SyncLock
            End If
        End If
        Return dt
    End Function

    ''' <summary>
    ''' Unlike the other two widgets, this one sends four arguments. The option index comes third,
    ''' before the date.
    ''' </summary>
    Private Sub SaveInventorySettings()
        gbTopInventory.IsEnabled = False
        spTopInventory.Children.RemoveAt(1)

        Dim bgTopInventorys As BackgroundWorker = New BackgroundWorker()
        AddHandler bgTopInventorys.DoWork, AddressOf bgTopInventorys_DoWork
        AddHandler bgTopInventorys.RunWorkerCompleted, AddressOf bgTopInventorys_RunWorkerCompleted

        Dim arrArgs As ArrayList = New ArrayList()
        arrArgs.Add(seInventoryViewTop.Text)
        arrArgs.Add(cboDisplayInventory.SelectedIndex)
        arrArgs.Add(cboOptionsInventory.SelectedIndex)
        arrArgs.Add(dpAsAtInventory.EditValue)
        bgTopInventorys.RunWorkerAsync(arrArgs)
    End Sub

    ''' <summary>
    ''' Creates one bar series per row, each holding a single point. Every inventory item therefore
    ''' gets its own legend entry and colour. Rows come from dtInventorys, using its strDesc and
    ''' Sales columns.
    ''' </summary>
    Private Function GenerateFilteredInventoryChart() As ChartControl
        Dim chart As ChartControl = New ChartControl()
        chart.Margin = New Thickness(0, 5, 0, 0)
        chart.Height = 300

        Dim diagram As XYDiagram2D = New XYDiagram2D()
        chart.Diagram = diagram

        For i As Integer = 0 To dtInventorys.Rows.Count - 1
            Dim series As BarSideBySideSeries2D = New BarSideBySideSeries2D()
            series.DisplayName = CStr(dtInventorys.Rows(i)("strDesc"))
            series.ValueScaleType = ScaleType.Numerical
            series.ShowInLegend = True
            series.PointOptions = New PointOptions()
            series.PointOptions.ValueNumericOptions = New NumericOptions()
            series.PointOptions.ValueNumericOptions.Format = NumericFormat.Number
            series.PointOptions.ValueNumericOptions.Precision = 2
            ' Reads the option combo box at build time rather than using the value passed to the
            ' worker. The value option (0) adds the currency symbol, while the quantity option (1)
            ' shows a plain number.
            If cboOptionsInventory.SelectedIndex = 0 Then
                series.CrosshairLabelPattern = mSystemVariables.PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"
            ElseIf cboOptionsInventory.SelectedIndex = 1 Then
                series.CrosshairLabelPattern = "{V:#,##0.00}"
            End If

            Dim strDesc As String = CStr(dtInventorys.Rows(i)("strDesc"))
            ' CDec throws if a Sales cell holds DBNull, so every row needs a value here.
            Dim dValue As Decimal = CDec(dtInventorys.Rows(i)("Sales"))
            series.Points.Add(New SeriesPoint(strDesc, Convert.ToDouble(dValue)))
            diagram.Series.Add(series)
        Next

        diagram.AxisY = New AxisY2D()
        diagram.AxisY.NumericOptions = New NumericOptions()
        diagram.AxisY.NumericOptions.Format = NumericFormat.Number
        diagram.AxisY.NumericOptions.Precision = 2
        diagram.EnableAxisXNavigation = True
        diagram.AxisX = New AxisX2D()
        diagram.AxisX.Label = New AxisLabel()

        chart.EnableAnimation = True
        chart.Animate()
        Return chart
    End Function
#End Region

#Region "RECEIVABLES BALANCES METHODS"
    ''' <summary>
    ''' Adds one stacked series per category, and all of them share the "CategoryGroup" stack. Each
    ''' period therefore shows one bar made of every category's receivables stacked together.
    ''' </summary>
    Private Sub GetReceivableDataAndAssignToChartDiagram(ByRef diagram As XYDiagram2D, lstCategory As List(Of String))
        Dim series As BarSideBySideStackedSeries2D = New BarSideBySideStackedSeries2D()
        For i As Integer = 0 To lstCategory.Count - 1
            series = New BarSideBySideStackedSeries2D()
            series.DisplayName = lstCategory(i)
            series.ValueScaleType = ScaleType.Numerical
            series.StackedGroup = "CategoryGroup"
            series.PointOptions = New PointOptions()
            series.PointOptions.ValueNumericOptions = New NumericOptions()
            series.PointOptions.ValueNumericOptions.Format = NumericFormat.Number
            series.PointOptions.ValueNumericOptions.Precision = 2
            series.CrosshairLabelPattern = mSystemVariables.PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"
            series.ArgumentScaleType = ScaleType.Qualitative

            ' Apostrophes in the category name are doubled so the filter expression stays valid.
            ' CopyToDataTable throws InvalidOperationException when no row matches, so every
            ' listed category must appear in dtReceivables.
            Dim dtCategory As DataTable = dtReceivables.Select("Category = '" & lstCategory(i).Replace("'", "''") & "'", "", DataViewRowState.CurrentRows).CopyToDataTable()
            Dim dReceivables As Decimal = 0
            For j As Integer = 0 To dtCategory.Rows.Count - 1
                ' A DBNull receivable is plotted as 0, so the period keeps its place on the axis.
                If Not DBNull.Value.Equals(dtCategory.Rows(j)("Receivables")) Then
                    dReceivables = CDec(dtCategory.Rows(j)("Receivables"))
                Else
                    dReceivables = 0
                End If
                dtCategory.Select("Year = '" & dtCategory.Rows(j)("Year") & "' AND Month = " & "'" & dtCategory.Rows(j)("Month") & "' AND Category = " & "'" & lstCategory(i).Replace("'", "''") & "'", "", DataViewRowState.CurrentRows)
                Dim strPeriod As String = String.Empty
                strPeriod = CStr(dtCategory.Rows(j)("Period"))
                ' The Period text is the X argument. The argument scale is Qualitative, so periods
                ' are laid out as the series first meets them rather than sorted as dates.
                series.Points.Add(New SeriesPoint(strPeriod, Convert.ToDouble(dReceivables)))
            Next
            diagram.Series.Add(series)
        Next

        ' The Y axis uses number format with two decimals to match the crosshair labels, and the X
        ' axis can be scrolled.
        diagram.AxisY = New AxisY2D()
        diagram.AxisY.NumericOptions = New NumericOptions()
        diagram.AxisY.NumericOptions.Format = NumericFormat.Number
        diagram.AxisY.NumericOptions.Precision = 2
        diagram.EnableAxisXNavigation = True
    End Sub
#End Region

End Class
End Namespace
