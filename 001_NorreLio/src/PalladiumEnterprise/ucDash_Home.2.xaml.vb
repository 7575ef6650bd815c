' Builds and refreshes two dashboard panels, Business Performance and Payables Balances, and
' stores the result of a user performance load. Each panel is filled in two steps. A "before load"
' method creates or reuses a group box, disables it and builds its filter controls once. An "after
' load" method then adds a chart, nests the panel stack in its scroll viewer and group box, and
' enables it. Business Performance data come from a background worker whose DoWork calls seven
' series loaders, and its completion handler runs the after-load step only when the work did not
' fail. The before-load step must run first, because the after-load step uses the group box it
' creates.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_Home
    Inherits System.Windows.Controls.UserControl

#Region "Global Variables"

#Region "Sales History Global Variables"

#End Region

#End Region

#Region "UI"

    ''' <summary>
    ''' Stores the DataTable result in dtUserPerformances, or Nothing when the worker failed or
    ''' returned nothing, and then calls LoadUserPerformanceUIAfterLoadData in both cases, so that
    ''' method can receive Nothing.
    ''' </summary>
    Private Sub bgUserPerformance_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        Dim dt As DataTable = New DataTable
        ' e.Result is read only when e.Error is Nothing, because reading Result on a
        ' BackgroundWorker that failed raises an exception instead of returning a value.
        If e.Error Is Nothing AndAlso e.Result IsNot Nothing Then
            dt = CType(e.Result, DataTable)
        Else
            dt = Nothing
        End If

        dtUserPerformances = dt
        LoadUserPerformanceUIAfterLoadData()
    End Sub

    ''' <summary>
    ''' Expects an ArrayList whose item 0 goes unchanged to each loader and whose items 1 and 2 are
    ''' converted to DateTime. All seven series loaders get the same three values, in this fixed
    ''' order. Nothing is placed in e.Result, and the completion handler reads none.
    ''' </summary>
    Private Sub bgSalesHistory_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim arrgument As ArrayList = CType(e.Argument, ArrayList)
        If arrgument IsNot Nothing And arrgument.Count > 0 Then
            ' If item 1 or 2 cannot be converted to a date, or the list has fewer than three
            ' items, the exception ends DoWork and arrives in e.Error, so
            ' bgSalesHistory_RunWorkerCompleted skips the UI update.
            GetSalesHistoryIncomeSeriesData(arrgument(0), Convert.ToDateTime(arrgument(1)), Convert.ToDateTime(arrgument(2)))
            GetSalesHistoryCostOfSalesSeriesData(arrgument(0), Convert.ToDateTime(arrgument(1)), Convert.ToDateTime(arrgument(2)))
            GetSalesHistoryExpenseSeriesData(arrgument(0), Convert.ToDateTime(arrgument(1)), Convert.ToDateTime(arrgument(2)))
            GetSalesHistoryInterestSeriesData(arrgument(0), Convert.ToDateTime(arrgument(1)), Convert.ToDateTime(arrgument(2)))
            GetSalesHistoryTaxSeriesData(arrgument(0), Convert.ToDateTime(arrgument(1)), Convert.ToDateTime(arrgument(2)))
            GetSalesHistoryProfitSeriesData(arrgument(0), Convert.ToDateTime(arrgument(1)), Convert.ToDateTime(arrgument(2)))
            GetSalesHistoryInterestWithTheExpenseSeriesData(arrgument(0), Convert.ToDateTime(arrgument(1)), Convert.ToDateTime(arrgument(2)))
        End If
    End Sub

    Private Sub bgSalesHistory_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        ' On failure the handler returns before LoadSalesHistoryUIAfterLoadData, so the group box
        ' stays disabled, as LoadSalesHistoryUIBeforeLoadData left it, and gets no chart.
        If e.Error IsNot Nothing Then
            Exit Sub
        End If
        LoadSalesHistoryUIAfterLoadData()
    End Sub

#Region "Sales History"

    ''' <summary>
    ''' Only the group box is created here. The scroll viewer, stack panels, second filter grid,
    ''' combo boxes and date editors must already exist. Combo items and children are added only
    ''' while spSalesHistoryChild has no parent, so a refresh reuses them.
    ''' </summary>
    Private Sub LoadSalesHistoryUIBeforeLoadData()
        ' The group box is created and registered with flcDashboard only once. Later calls reuse
        ' it, which avoids registering the same name twice in the name scope, something
        ' RegisterName rejects.
        If IsNothing(gbSalesHistory) Then
            gbSalesHistory = New DevExpress.Xpf.LayoutControl.GroupBox
            Me.flcDashboard.RegisterName(SalesHistory_GroupBoxName_Tag, gbSalesHistory)
        End If

        ' Stays disabled until LoadSalesHistoryUIAfterLoadData enables it once the data have been
        ' loaded.
        gbSalesHistory.IsEnabled = False
        gbSalesHistory.Header = "Business Performance"
        ' Sized from the dashboard's current rendered width, for example an ActualWidth of 1250
        ' gives 1200.
        gbSalesHistory.Width = Me.flcDashboard.ActualWidth - 50
        gbSalesHistory.Name = SalesHistory_GroupBoxName_Tag
        gbSalesHistory.Tag = SalesHistory_GroupBoxName_Tag
        gbSalesHistory.MinimizeElementVisibility = Windows.Visibility.Visible

        Dim ctSettings As ControlTemplate = New ControlTemplate
        ' FindResource searches the resource tree and throws if "gbSettingsControlTemplate" is not
        ' found. The payables group box uses the same template.
        ctSettings = CType(FindResource("gbSettingsControlTemplate"), ControlTemplate)

        gbSalesHistory.Template = ctSettings

        svSalesHistory.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spSalesHistory.HorizontalAlignment = HorizontalAlignment.Left
        spSalesHistory.VerticalAlignment = VerticalAlignment.Top
        spSalesHistoryChild.HorizontalAlignment = HorizontalAlignment.Left
        spSalesHistoryChild.VerticalAlignment = VerticalAlignment.Top
        ' The filter and settings panel is collapsed again on every call, including refreshes.
        spSalesHistoryChild.Visibility = Windows.Visibility.Collapsed

        ' Parent is Nothing only until spSalesHistoryChild is added to spSalesHistory at the end
        ' of this block. The block therefore runs once, and combo items, grid rows, grid columns
        ' and event handlers are not duplicated on a refresh.
        If IsNothing(spSalesHistoryChild.Parent) Then
        'create filter grid
        Dim gridFilter As Grid = New Grid
        Dim gridFilterRow1 As RowDefinition = New RowDefinition
        With gridFilterRow1
            .Height = New GridLength(35)
        End With
        gridFilter.RowDefinitions.Add(gridFilterRow1)

        Dim gridFilterCol1 As ColumnDefinition = New ColumnDefinition
        With gridFilterCol1
            .Width = New GridLength(60)
        End With
        gridFilter.ColumnDefinitions.Add(gridFilterCol1)

        Dim gridFilterCol2 As ColumnDefinition = New ColumnDefinition
        With gridFilterCol2
            .Width = New GridLength(110)
        End With
        gridFilter.ColumnDefinitions.Add(gridFilterCol2)


        Dim tbFilter As TextBlock = New TextBlock
        Grid.SetRow(tbFilter, 0)
        Grid.SetColumn(tbFilter, 0)
        tbFilter.Text = "Filter:"
        tbFilter.FontSize = 12
        tbFilter.HorizontalAlignment = HorizontalAlignment.Left
        tbFilter.VerticalAlignment = VerticalAlignment.Top
        tbFilter.Margin = New Thickness(5, 0, 0, 0)
        gridFilter.Children.Add(tbFilter)

        Grid.SetRow(cboSalesHistoryFilter, 0)
        Grid.SetColumn(cboSalesHistoryFilter, 1)
        cboSalesHistoryFilter.HorizontalAlignment = HorizontalAlignment.Left
        cboSalesHistoryFilter.VerticalAlignment = VerticalAlignment.Top
        cboSalesHistoryFilter.Width = 100
        cboSalesHistoryFilter.Items.Add("Monthly")
        cboSalesHistoryFilter.Items.Add("Daily")
        ' The handler is attached before SelectedIndex is set to 0, so that assignment raises
        ' SelectionChanged and runs cboSalesHistoryFilter_SelectionChanged once during setup.
        AddHandler cboSalesHistoryFilter.SelectionChanged, AddressOf cboSalesHistoryFilter_SelectionChanged
        cboSalesHistoryFilter.SelectedIndex = 0
        gridFilter.Children.Add(cboSalesHistoryFilter)

        spSalesHistoryChild.Children.Add(gridFilter)

        Dim gridFilterRow2 As RowDefinition = New RowDefinition
        With gridFilterRow2
            .Height = New GridLength(35)
        End With
        ' gridSalesHistoryFilter2 is an existing field, so its rows and columns would pile up if
        ' this ran on every call. It gets two rows of 35 and columns of 60, 110, 50 and 110. Row 0
        ' holds Display, and row 1 holds From in columns 0–1 and To in columns 2–3.
        gridSalesHistoryFilter2.RowDefinitions.Add(gridFilterRow2)

        Dim gridFilterRow3 As RowDefinition = New RowDefinition
        With gridFilterRow3
            .Height = New GridLength(35)
        End With
        gridSalesHistoryFilter2.RowDefinitions.Add(gridFilterRow3)

        Dim gridFilterCol3 As ColumnDefinition = New ColumnDefinition
        With gridFilterCol3
            .Width = New GridLength(60)
        End With
        gridSalesHistoryFilter2.ColumnDefinitions.Add(gridFilterCol3)

        Dim gridFilterCol4 As ColumnDefinition = New ColumnDefinition
        With gridFilterCol4
            .Width = New GridLength(110)
        End With
        gridSalesHistoryFilter2.ColumnDefinitions.Add(gridFilterCol4)

        Dim gridFilterCol5 As ColumnDefinition = New ColumnDefinition
        With gridFilterCol5
            .Width = New GridLength(50)
        End With
        gridSalesHistoryFilter2.ColumnDefinitions.Add(gridFilterCol5)

        Dim gridFilterCol6 As ColumnDefinition = New ColumnDefinition
        With gridFilterCol6
            .Width = New GridLength(110)
        End With
        gridSalesHistoryFilter2.ColumnDefinitions.Add(gridFilterCol6)

        Dim tbFilter2 As TextBlock = New TextBlock
        Grid.SetRow(tbFilter2, 0)
        Grid.SetColumn(tbFilter2, 0)
        tbFilter2.Text = "Display:"
        tbFilter2.FontSize = 12
        tbFilter2.HorizontalAlignment = HorizontalAlignment.Left
        tbFilter2.VerticalAlignment = VerticalAlignment.Top
        tbFilter2.Margin = New Thickness(5, 0, 0, 0)
        gridSalesHistoryFilter2.Children.Add(tbFilter2)

        Grid.SetRow(cboDisplaySalesHistory, 0)
        Grid.SetColumn(cboDisplaySalesHistory, 1)
        cboDisplaySalesHistory.HorizontalAlignment = HorizontalAlignment.Left
        cboDisplaySalesHistory.VerticalAlignment = VerticalAlignment.Top
        cboDisplaySalesHistory.Width = 100
        cboDisplaySalesHistory.Items.Add("Actual")
        cboDisplaySalesHistory.Items.Add("Cumulative")
        ' No SelectionChanged handler is attached to this combo here, unlike
        ' cboSalesHistoryFilter.
        cboDisplaySalesHistory.SelectedIndex = 0
        gridSalesHistoryFilter2.Children.Add(cboDisplaySalesHistory)

        Dim tbFilter3 As TextBlock = New TextBlock
        Grid.SetRow(tbFilter3, 1)
        Grid.SetColumn(tbFilter3, 0)
        tbFilter3.Text = "From:"
        tbFilter3.FontSize = 12
        tbFilter3.HorizontalAlignment = HorizontalAlignment.Left
        tbFilter3.VerticalAlignment = VerticalAlignment.Top
        tbFilter3.Margin = New Thickness(5, 0, 0, 0)
        gridSalesHistoryFilter2.Children.Add(tbFilter3)

        Grid.SetRow(dpSalesHistoryFrom, 1)
        Grid.SetColumn(dpSalesHistoryFrom, 1)
        dpSalesHistoryFrom.HorizontalAlignment = HorizontalAlignment.Left
        dpSalesHistoryFrom.VerticalAlignment = VerticalAlignment.Top
        dpSalesHistoryFrom.Width = 100
        ' With AllowNullInput False, the DevExpress date editor does not accept an empty value.
        ' The same setting is applied to the To editor below.
        dpSalesHistoryFrom.AllowNullInput = False
        gridSalesHistoryFilter2.Children.Add(dpSalesHistoryFrom)

        Dim tbFilter4 As TextBlock = New TextBlock
        Grid.SetRow(tbFilter4, 1)
        Grid.SetColumn(tbFilter4, 2)
        tbFilter4.Text = "To:"
        tbFilter4.FontSize = 12
        tbFilter4.HorizontalAlignment = HorizontalAlignment.Left
        tbFilter4.VerticalAlignment = VerticalAlignment.Top
        tbFilter4.Margin = New Thickness(10, 0, 0, 0)
        gridSalesHistoryFilter2.Children.Add(tbFilter4)

        Grid.SetRow(dpSalesHistoryTo, 1)
        Grid.SetColumn(dpSalesHistoryTo, 3)
        dpSalesHistoryTo.HorizontalAlignment = HorizontalAlignment.Left
        dpSalesHistoryTo.VerticalAlignment = VerticalAlignment.Top
        dpSalesHistoryTo.Width = 100
        dpSalesHistoryTo.AllowNullInput = False
        gridSalesHistoryFilter2.Children.Add(dpSalesHistoryTo)

        spSalesHistoryChild.Children.Add(gridSalesHistoryFilter2)

        ' The save button is a local object, reachable afterwards only through
        ' spSalesHistoryChild's children. Its Click runs btnSalesHistorySaveSettings_Click.
        Dim btnSaveSettings As Button = New Button
        btnSaveSettings.Name = "btnSalesHistorySaveSettings"
        btnSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnSaveSettings.Content = "Save Settings"
        btnSaveSettings.Margin = New Thickness(60, 0, 0, 5)
        AddHandler btnSaveSettings.Click, AddressOf btnSalesHistorySaveSettings_Click
        spSalesHistoryChild.Children.Add(btnSaveSettings)

        ' Adding spSalesHistoryChild gives it a Parent, which makes the once-only block above skip
        ' on later calls.
        spSalesHistory.Children.Add(spSalesHistoryChild)
        End If

    End Sub

    ''' <summary>
    ''' Builds the chart with GenerateFilteredSalesHistoryChart, stores it in salesHistoryChart and
    ''' appends it to spSalesHistory after the filter panel. It then places spSalesHistory in
    ''' svSalesHistory and that in gbSalesHistory, and enables the box. It relies on
    ''' LoadSalesHistoryUIBeforeLoadData having created gbSalesHistory.
    ''' </summary>
    Private Sub LoadSalesHistoryUIAfterLoadData()
        salesHistoryChart = GenerateFilteredSalesHistoryChart()
        spSalesHistory.Children.Add(salesHistoryChart)

        ' The content chain is assigned after the chart is added, and the stack panel, scroll
        ' viewer and group box are nested in that order.
        svSalesHistory.Content = spSalesHistory
        gbSalesHistory.Content = svSalesHistory
        gbSalesHistory.IsEnabled = True
        Exit Sub
    End Sub

#End Region

#Region "Payables Balances"

    ''' <summary>
    ''' Payables counterpart of LoadSalesHistoryUIBeforeLoadData. It creates or reuses and registers
    ''' the group box, disables it, applies the shared template and builds the Category and As At
    ''' filters once.
    ''' </summary>
    Private Sub LoadPayablesUIBeforeLoadData()
        If IsNothing(gbPayablesBalances) Then
            gbPayablesBalances = New DevExpress.Xpf.LayoutControl.GroupBox
            Me.flcDashboard.RegisterName(PayablesBalances_GroupBoxName_Tag, gbPayablesBalances)
        End If

        gbPayablesBalances.IsEnabled = False
        gbPayablesBalances.Header = "Payables Balances"
        ' Half of decWidth minus 25, for example a decWidth of 1000 gives 475.
        gbPayablesBalances.Width = decWidth / 2 - 25
        gbPayablesBalances.Name = PayablesBalances_GroupBoxName_Tag
        gbPayablesBalances.Tag = PayablesBalances_GroupBoxName_Tag
        gbPayablesBalances.MinimizeElementVisibility = Windows.Visibility.Visible

        Dim ctSettings As ControlTemplate = New ControlTemplate
        ctSettings = CType(FindResource("gbSettingsControlTemplate"), ControlTemplate)

        gbPayablesBalances.Template = ctSettings

        svPayables.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        spPayables.HorizontalAlignment = HorizontalAlignment.Left
        spPayables.VerticalAlignment = VerticalAlignment.Top
        spPayablesChild.HorizontalAlignment = HorizontalAlignment.Left
        spPayablesChild.VerticalAlignment = VerticalAlignment.Top
        spPayablesChild.Visibility = Windows.Visibility.Collapsed

        ' This follows the same once-only rule: the block runs only while spPayablesChild has no
        ' parent and is not yet inside spPayables.
        If IsNothing(spPayablesChild.Parent) Then
        'create filter grid
        Dim gridFilter As Grid = New Grid
        Dim gridFilterRow1 As RowDefinition = New RowDefinition
        With gridFilterRow1
            .Height = New GridLength(35)
        End With
        gridFilter.RowDefinitions.Add(gridFilterRow1)

        Dim gridFilterCol1 As ColumnDefinition = New ColumnDefinition
        With gridFilterCol1
            .Width = New GridLength(70)
        End With
        gridFilter.ColumnDefinitions.Add(gridFilterCol1)

        Dim gridFilterCol2 As ColumnDefinition = New ColumnDefinition
        With gridFilterCol2
            .Width = New GridLength(110)
        End With
        gridFilter.ColumnDefinitions.Add(gridFilterCol2)


        Dim tbFilter As TextBlock = New TextBlock
        Grid.SetRow(tbFilter, 0)
        Grid.SetColumn(tbFilter, 0)
        tbFilter.Text = "Category:"
        tbFilter.FontSize = 12
        tbFilter.HorizontalAlignment = HorizontalAlignment.Left
        tbFilter.VerticalAlignment = VerticalAlignment.Top
        tbFilter.Margin = New Thickness(5, 0, 0, 0)
        gridFilter.Children.Add(tbFilter)

        Grid.SetRow(cboVendorCategory, 0)
        Grid.SetColumn(cboVendorCategory, 1)
        cboVendorCategory.HorizontalAlignment = HorizontalAlignment.Left
        cboVendorCategory.VerticalAlignment = VerticalAlignment.Top
        cboVendorCategory.Width = 100
        ' Projects each row of GetVendorCategoryData into an object with strVendCategory and
        ' strDesc. Both DisplayMemberPath and SelectedValuePath use strVendCategory, so the
        ' displayed text and the SelectedValue are the same code. Field(Of String) gives Nothing
        ' for a DBNull cell. SelectedIndex 0 then selects the first category.
        cboVendorCategory.ItemsSource = From row In GetVendorCategoryData.AsEnumerable Select strVendCategory = row.Field(Of String)("strVendCategory"), strDesc = row.Field(Of String)("strDesc")
        cboVendorCategory.DisplayMemberPath = "strVendCategory"
        cboVendorCategory.SelectedValuePath = "strVendCategory"
        cboVendorCategory.SelectedIndex = 0
        gridFilter.Children.Add(cboVendorCategory)

        spPayablesChild.Children.Add(gridFilter)

        Dim gridFilterRow2 As RowDefinition = New RowDefinition
        With gridFilterRow2
            .Height = New GridLength(35)
        End With
        ' gridPayablesFilter2 gets one row of 35 and columns of 70, 110, 50 and 110. Only columns
        ' 0–1 are used, for the As At label and its date editor.
        gridPayablesFilter2.RowDefinitions.Add(gridFilterRow2)

        Dim gridFilterCol3 As ColumnDefinition = New ColumnDefinition
        With gridFilterCol3
            .Width = New GridLength(70)
        End With
        gridPayablesFilter2.ColumnDefinitions.Add(gridFilterCol3)

        Dim gridFilterCol4 As ColumnDefinition = New ColumnDefinition
        With gridFilterCol4
            .Width = New GridLength(110)
        End With
        gridPayablesFilter2.ColumnDefinitions.Add(gridFilterCol4)

        Dim gridFilterCol5 As ColumnDefinition = New ColumnDefinition
        With gridFilterCol5
            .Width = New GridLength(50)
        End With
        gridPayablesFilter2.ColumnDefinitions.Add(gridFilterCol5)

        Dim gridFilterCol6 As ColumnDefinition = New ColumnDefinition
        With gridFilterCol6
            .Width = New GridLength(110)
        End With
        gridPayablesFilter2.ColumnDefinitions.Add(gridFilterCol6)

        Dim tbFilter3 As TextBlock = New TextBlock
        Grid.SetRow(tbFilter3, 0)
        Grid.SetColumn(tbFilter3, 0)
        tbFilter3.Text = "As At:"
        tbFilter3.FontSize = 12
        tbFilter3.HorizontalAlignment = HorizontalAlignment.Left
        tbFilter3.VerticalAlignment = VerticalAlignment.Top
        tbFilter3.Margin = New Thickness(5, 0, 0, 0)
        gridPayablesFilter2.Children.Add(tbFilter3)

        Grid.SetRow(dpPayableAsAt, 0)
        Grid.SetColumn(dpPayableAsAt, 1)
        dpPayableAsAt.HorizontalAlignment = HorizontalAlignment.Left
        dpPayableAsAt.VerticalAlignment = VerticalAlignment.Top
        dpPayableAsAt.Width = 100
        ' Defaults the As At date to today, only when the controls are first built. A date chosen
        ' later is not reset on a refresh.
        dpPayableAsAt.Text = Date.Today
        dpPayableAsAt.AllowNullInput = False
        gridPayablesFilter2.Children.Add(dpPayableAsAt)

        spPayablesChild.Children.Add(gridPayablesFilter2)

        ' Unlike the sales history button, this save button is the existing
        ' btnPayablesSaveSettings field. Only its properties and Click handler are set here.
        btnPayablesSaveSettings.Name = "btnPayablesSaveSettings"
        btnPayablesSaveSettings.HorizontalAlignment = HorizontalAlignment.Left
        btnPayablesSaveSettings.VerticalAlignment = VerticalAlignment.Top
        btnPayablesSaveSettings.Content = "Save Settings"
        btnPayablesSaveSettings.Margin = New Thickness(70, 0, 0, 5)
        AddHandler btnPayablesSaveSettings.Click, AddressOf btnPayablesSaveSettings_Click
        spPayablesChild.Children.Add(btnPayablesSaveSettings)

        ' Adding spPayablesChild to spPayables gives it a Parent, so later calls skip the block.
        Me.spPayables.Children.Add(spPayablesChild)
        End If

    End Sub

    ''' <summary>
    ''' Mirrors LoadSalesHistoryUIAfterLoadData. It stores the chart from
    ''' GenerateFilteredPayableChart in payablesChart, appends it to spPayables, nests spPayables in
    ''' svPayables and that in gbPayablesBalances, and enables the box. gbPayablesBalances must
    ''' already exist from LoadPayablesUIBeforeLoadData.
    ''' </summary>
    Private Sub LoadPayablesUIAfterLoadData()
        payablesChart = GenerateFilteredPayableChart()
        Me.spPayables.Children.Add(payablesChart)

        Me.svPayables.Content = Me.spPayables
        Me.gbPayablesBalances.Content = Me.svPayables
        Me.gbPayablesBalances.IsEnabled = True
        Exit Sub
    End Sub

#End Region

#End Region

End Class
End Namespace
