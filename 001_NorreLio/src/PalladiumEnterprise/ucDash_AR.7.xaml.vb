' Builds the accounts-receivable open-quotes area of the dashboard: a read-only grid bound to
' dtAROpenQuotes, whose focused row drives a one-bar chart. Selecting a row raises
' CurrentItemChanged, which builds a new chart from that row and swaps it into the second child
' slot of spAROpenQuotes. The money columns show the home currency symbol both in cells and in the
' grid's total summaries. Sales data is fetched by turning "<< All >>" selections into two flags
' for dal, and each dal call runs inside a lock on dal. SaveSalesSettings puts the current filter
' values in an ArrayList and hands it to a BackgroundWorker.
Imports System.Windows
Imports System.Windows.Controls
Imports System.ComponentModel
Imports Palladium.DAL
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.Core
Imports DevExpress.Utils

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AR

    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Each call builds a new GridControl but assigns it the same tableAROpenQuotesView field as
    ''' its view.
    ''' </summary>
    Private Function GenerateFilteredAROpenQuotesGridControl() As GridControl
        ' The height of 190 matches the chart built in GenerateFilteredAROpenQuotesChart, which
        ' sits beside this grid in spAROpenQuotes.
        Dim filteredAROpenQuotesGridControl As New GridControl() With {.Margin = New Thickness(0, 5, 0, 0), .Height = 190}
        tableAROpenQuotesView.ShowTotalSummary = True
        tableAROpenQuotesView.AutoWidth = False
        tableAROpenQuotesView.ShowGroupPanel = False
        tableAROpenQuotesView.NavigationStyle = GridViewNavigationStyle.Row
        tableAROpenQuotesView.ShowIndicator = False
        tableAROpenQuotesView.AutoWidth = True
        filteredAROpenQuotesGridControl.View = tableAROpenQuotesView

        ' Each FieldName must match a column name in dtAROpenQuotes, or the column stays empty.
        ' Every column is read-only.
        Dim gcCustNo As New GridColumn()
        filteredAROpenQuotesGridControl.Columns.Add(gcCustNo)
        gcCustNo.FieldName = "CustomerNumber"
        gcCustNo.AllowEditing = DefaultBoolean.False
        gcCustNo.Header = "Customer Number"

        Dim gcCustName As New GridColumn()
        filteredAROpenQuotesGridControl.Columns.Add(gcCustName)
        gcCustName.FieldName = "CustomerName"
        gcCustName.AllowEditing = DefaultBoolean.False
        gcCustName.Header = "Customer Name"

        Dim gcCustCat As New GridColumn()
        filteredAROpenQuotesGridControl.Columns.Add(gcCustCat)
        gcCustCat.FieldName = "CustomerCategory"
        gcCustCat.AllowEditing = DefaultBoolean.False
        gcCustCat.Header = "Customer Category"

        Dim gcDocNo As New GridColumn()
        filteredAROpenQuotesGridControl.Columns.Add(gcDocNo)
        gcDocNo.FieldName = "DocNo"
        gcDocNo.AllowEditing = DefaultBoolean.False
        gcDocNo.Header = "Doc No"

        Dim gcTransDate As New GridColumn()
        filteredAROpenQuotesGridControl.Columns.Add(gcTransDate)
        gcTransDate.FieldName = "TransDate"
        gcTransDate.AllowEditing = DefaultBoolean.False
        gcTransDate.Header = "Trans Date"

        Dim gcReqDate As New GridColumn()
        filteredAROpenQuotesGridControl.Columns.Add(gcReqDate)
        gcReqDate.FieldName = "RequiredDate"
        gcReqDate.AllowEditing = DefaultBoolean.False
        gcReqDate.Header = "Required Date"

        Dim gcCurrency As New GridColumn()
        filteredAROpenQuotesGridControl.Columns.Add(gcCurrency)
        gcCurrency.FieldName = "Currency"
        gcCurrency.AllowEditing = DefaultBoolean.False
        gcCurrency.Header = "Currency"

        Dim gcTotalExcl As New GridColumn()
        filteredAROpenQuotesGridControl.Columns.Add(gcTotalExcl)
        gcTotalExcl.FieldName = "Total_Excl"
        gcTotalExcl.AllowEditing = DefaultBoolean.False
        gcTotalExcl.Header = "Total Excl"
        gcTotalExcl.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        ' The N2 numeric mask shows two decimals with group separators, so 1234.5 displays as
        ' 1,234.50. The CustomColumnDisplayText handler attached below also sets the text for this
        ' field.
        Dim set1 As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        set1.MaskUseAsDisplayFormat = True
        set1.Mask = "N2"
        set1.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        gcTotalExcl.EditSettings = set1

        Dim gcVAT As New GridColumn()
        filteredAROpenQuotesGridControl.Columns.Add(gcVAT)
        gcVAT.FieldName = "VAT"
        gcVAT.AllowEditing = DefaultBoolean.False
        gcVAT.Header = "VAT"
        gcVAT.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim set2 As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        set2.MaskUseAsDisplayFormat = True
        set2.Mask = "N2"
        set2.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        gcVAT.EditSettings = set2

        Dim gcTotal As New GridColumn()
        filteredAROpenQuotesGridControl.Columns.Add(gcTotal)
        gcTotal.FieldName = "Total"
        gcTotal.AllowEditing = DefaultBoolean.False
        gcTotal.Header = "Total"
        gcTotal.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right
        Dim set3 As New DevExpress.Xpf.Editors.Settings.TextEditSettings
        set3.MaskUseAsDisplayFormat = True
        set3.Mask = "N2"
        set3.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        gcTotal.EditSettings = set3

        ' Moving focus to another row rebuilds the chart through this handler.
        AddHandler filteredAROpenQuotesGridControl.CurrentItemChanged, AddressOf gcAROpenQuotes_CurrentItemChanged

        AddHandler filteredAROpenQuotesGridControl.CustomColumnDisplayText, AddressOf gcAROpenQuotes_CustomColumnDisplayText

        ' Binding to DefaultView means any sort or filter set on that view also applies to the
        ' grid rows.
        filteredAROpenQuotesGridControl.ItemsSource = dtAROpenQuotes.DefaultView

        filteredAROpenQuotesGridControl.View.FocusedRowHandle = 0

        ' Each summary adds up its column and puts the currency symbol in front. If
        ' PL_HomeCurrencySymbol is "$", a sum of 1500 shows as "$ 1,500.00".
        filteredAROpenQuotesGridControl.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "Total_Excl", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        filteredAROpenQuotesGridControl.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "VAT", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        filteredAROpenQuotesGridControl.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "Total", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

        Return filteredAROpenQuotesGridControl
    End Function

    ''' <summary>
    ''' Only the three money fields are changed; every other column keeps its default text. If
    ''' e.Value is Nothing, String.Format gives an empty string, so the cell shows only the symbol
    ''' and a space.
    ''' </summary>
    Private Sub gcAROpenQuotes_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs)
        If e.Column.FieldName.Equals("Total") Or e.Column.FieldName.Equals("VAT") Or e.Column.FieldName.Equals("Total_Excl") Then
            'Format cells using a custom function.
            e.DisplayText = PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", e.Value)
        End If
    End Sub

    ''' <summary>
    ''' If nothing is focused, the current chart stays as it is. The focused row is cast to
    ''' DataRowView, so the grid must be bound to a DataView, as set in
    ''' GenerateFilteredAROpenQuotesGridControl.
    ''' </summary>
    Private Sub gcAROpenQuotes_CurrentItemChanged(sender As Object, e As CurrentItemChangedEventArgs)
        Dim filteredAROpenQuotesGridControl As GridControl = CType(sender, GridControl)

        If filteredAROpenQuotesGridControl.GetFocusedRow IsNot Nothing Then

            Dim draggedRow As DataRowView = filteredAROpenQuotesGridControl.GetFocusedRow

            Dim filteredAROpenQuotesChart As New DevExpress.Xpf.Charts.ChartControl()

            filteredAROpenQuotesChart = GenerateFilteredAROpenQuotesChart(draggedRow)

            ' Removing and then inserting at index 1 replaces the chart in place. spAROpenQuotes
            ' must already hold at least two children, or RemoveAt throws.
            spAROpenQuotes.Children.RemoveAt(1)
            spAROpenQuotes.Children.Insert(1, filteredAROpenQuotesChart)

        End If

    End Sub

    ''' <summary>
    ''' With no row passed, the chart has an unnamed series and one point with an empty argument and
    ''' value 0. With a row passed, its CustomerNumber, RequiredDate and Total_Excl must be
    ''' convertible to String and Decimal; a DBNull value makes the conversion throw.
    ''' </summary>
    Private Function GenerateFilteredAROpenQuotesChart(Optional dataRowView As DataRowView = Nothing) As DevExpress.Xpf.Charts.ChartControl

        Dim currentCustomerNumber As String = String.Empty
        Dim currentRequiredDate As String = String.Empty
        Dim currentTotalExcl As Decimal = 0.00

        If dataRowView IsNot Nothing Then
            currentCustomerNumber = dataRowView.Row("CustomerNumber")
            currentRequiredDate = dataRowView.Row("RequiredDate")
            currentTotalExcl = dataRowView.Row("Total_Excl")
        End If

        ' The legend sits outside the plot on the right, centred vertically, and shows the
        ' customer number as the series name.
        Dim filteredAROpenQuotesChartControl As New ChartControl() With {.Margin = New Thickness(0, 5, 0, 0), .Legend = New Legend() With {.Visibility = Visibility.Visible, .VerticalPosition = DevExpress.Xpf.Charts.VerticalPosition.Center, .HorizontalPosition = DevExpress.Xpf.Charts.HorizontalPosition.RightOutside}, .Height = 190}

        Dim currentDiagram As New XYDiagram2D()
        filteredAROpenQuotesChartControl.Diagram = currentDiagram
        ' The Y axis shows two decimals, matching the grid's N2 format.
        currentDiagram.AxisY = New AxisY2D
        currentDiagram.AxisY.NumericOptions = New NumericOptions()
        currentDiagram.AxisY.NumericOptions.Format = NumericFormat.Number
        currentDiagram.AxisY.NumericOptions.Precision = 2
        Dim aSeries1 = New BarSideBySideSeries2D()
        aSeries1.ValueScaleType = DevExpress.Xpf.Charts.ScaleType.Numerical
        currentDiagram.Series.Add(aSeries1)
        aSeries1.ShowInLegend = True
        aSeries1.DisplayName = currentCustomerNumber
        aSeries1.DataSource = dataRowView
        ' The bar uses the RequiredDate text as its argument and Total_Excl as its height. A row
        ' with Total_Excl 1234.5 gives one bar at 1234.5, labelled with that date.
        aSeries1.Points.Add(New SeriesPoint(currentRequiredDate, System.Convert.ToDouble(currentTotalExcl)))
        aSeries1.PointOptions = New PointOptions()
        aSeries1.PointOptions.ValueNumericOptions = New NumericOptions()
        aSeries1.PointOptions.ValueNumericOptions.Format = NumericFormat.Number
        aSeries1.PointOptions.ValueNumericOptions.Precision = 2
        ' In the crosshair pattern, {V} is the point value, so the label reads, for example, "$
        ' 1,234.50".
        aSeries1.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"
        filteredAROpenQuotesChartControl.EnableAnimation = True
        filteredAROpenQuotesChartControl.Animate()

        Return filteredAROpenQuotesChartControl

    End Function

    ''' <summary>
    ''' The four branches cover every combination of the two "&lt;&lt; All &gt;&gt;" tests, so both
    ''' flags are always set. For example, category "&lt;&lt; All &gt;&gt;" with customer "X" gives
    ''' allCategories True and allCustomers False. The category text is only tested; it is the
    ''' selected value that goes to dal. A Nothing category or customer throws at the first Equals.
    ''' </summary>
    Private Function GetSalesData(customerCategory As String, customerCategorySelectedValue As String, customer As String, salesFromDate As Date, salesToDate As Date) As DataTable

        Dim dt As DataTable = New DataTable()

        Dim allCategories As Boolean = False
        Dim allCustomers As Boolean = False

        If customerCategory.Equals("<< All >>") AndAlso customer.Equals("<< All >>") Then
            allCategories = True
            allCustomers = True
        ElseIf customerCategory.Equals("<< All >>") AndAlso Not customer.Equals("<< All >>") Then
            allCategories = True
            allCustomers = False
        ElseIf Not customerCategory.Equals("<< All >>") AndAlso customer.Equals("<< All >>") Then
            allCategories = False
            allCustomers = True
        ElseIf Not customerCategory.Equals("<< All >>") AndAlso Not customer.Equals("<< All >>") Then
            allCategories = False
            allCustomers = False
        End If

        ' Holding the lock on dal makes this call wait for any other block that locks dal.
        SyncLock dal

            dt = dal.GetSalesData(allCategories, allCustomers, customer, customerCategorySelectedValue, salesFromDate, salesToDate)

        End SyncLock

        Return dt

    End Function

    ''' <summary>
    ''' The group box is disabled so the filters cannot change while the load runs. RemoveRange(1,
    ''' 2) drops the two children after the first one, so spSales must hold at least three.
    ''' </summary>
    Private Sub SaveSalesSettings()
        Me.gbSales.IsEnabled = False
        Me.spSales.Children.RemoveRange(1, 2)

        Dim bg As New BackgroundWorker
        AddHandler bg.DoWork, AddressOf bgSales_DoWork
        AddHandler bg.RunWorkerCompleted, AddressOf bgSales_RunWorkerCompleted

        ' The values are added in the same order as the parameters of GetSalesData: category text,
        ' category value, customer text, from date, to date. Any code that reads this list by
        ' index depends on that order.
        Dim ar As New ArrayList
        ar.Add(Me.cboCustomerCategory.Text)
        ar.Add(Me.cboCustomerCategory.SelectedValue)
        ar.Add(Me.cboCustomers.Text)
        ar.Add(Me.dpSalesFromDate.EditValue)
        ar.Add(Me.dpSalesToDate.EditValue)

        ' RunWorkerAsync passes the list to DoWork as its argument. The handler attached above
        ' runs when the work finishes.
        bg.RunWorkerAsync(ar)
    End Sub

End Class
End Namespace
