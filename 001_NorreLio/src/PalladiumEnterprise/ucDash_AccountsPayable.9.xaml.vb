' Builds export-ready copies of the purchases mix widget as a read-only DevExpress grid and a 2D
' chart, and exposes an export button visibility that notifies bindings when it changes. The grid
' is bound to the table from GetPurchasesMixData. The chart's diagram is attached to the chart
' first and then passed to GetPurchasesMixDataWithDiagram before its Y axis is configured.
' PropertyChanged is raised through OnPropertyChangedMethod so that the XAML can react to
' ExportButtonVisibility.
Imports System.ComponentModel
Imports System.Windows
Imports DevExpress.Utils
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Charts

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AccountsPayable
    Inherits System.Windows.Controls.UserControl
    Implements INotifyPropertyChanged

#Region "Subs/Methods: Export Widget Data"

    ''' <summary>
    ''' Returns a new, detached grid each call, so every export gets its own control rather than the
    ''' one shown on the dashboard.
    ''' </summary>
    Private Function GenerateFilteredPurchasesMixGridControl() As DevExpress.Xpf.Grid.GridControl
        ' Declare Data table and store returned data table from GetPurchasesMixData.
        Dim dt As New DataTable
        ' The empty table created above is replaced by the returned one, and only the returned
        ' table feeds the grid.
        dt = GetPurchasesMixData()

        ' New Grid Control
        Dim newChart As New DevExpress.Xpf.Grid.GridControl() With {
            .Margin = New Thickness(0, 5, 0, 0),
            .Height = 190
            }
        ' New Table View
        Dim tblView As New DevExpress.Xpf.Grid.TableView()
        tblView.ShowTotalSummary = False
        tblView.AutoWidth = False
        tblView.ShowGroupPanel = False
        tblView.NavigationStyle = GridViewNavigationStyle.Row
        tblView.ShowIndicator = False
        ' This later assignment is the one in effect, so the columns are sized to share the grid's
        ' width.
        tblView.AutoWidth = True


        ' The view is attached before the columns are added. Every column below is read-only, so
        ' the exported grid cannot change the data.
        newChart.View = tblView

        Dim colVendorName As New DevExpress.Xpf.Grid.GridColumn()
        newChart.Columns.Add(colVendorName)
        colVendorName.FieldName = "VendorName"
        colVendorName.AllowEditing = DefaultBoolean.False
        colVendorName.Header = "Vendor Name"

        Dim colVendorCategory As New DevExpress.Xpf.Grid.GridColumn()
        newChart.Columns.Add(colVendorCategory)
        colVendorCategory.FieldName = "VendorCategory"
        colVendorCategory.AllowEditing = DefaultBoolean.False
        colVendorCategory.Header = "Vendor Category"

        Dim colDocNo As New DevExpress.Xpf.Grid.GridColumn()
        newChart.Columns.Add(colDocNo)
        ' Each FieldName must match a column name in the returned table for that column to show
        ' data; this one includes the "#" character.
        colDocNo.FieldName = "Document#"
        colDocNo.AllowEditing = DefaultBoolean.False
        colDocNo.Header = "Doc No"

        Dim colTransactionDate As New DevExpress.Xpf.Grid.GridColumn()
        newChart.Columns.Add(colTransactionDate)
        colTransactionDate.FieldName = "TransactionDate"
        colTransactionDate.AllowEditing = DefaultBoolean.False
        colTransactionDate.Header = "Transaction Date"

        Dim colOrderRequiredDate As New DevExpress.Xpf.Grid.GridColumn()
        newChart.Columns.Add(colOrderRequiredDate)
        colOrderRequiredDate.FieldName = "OrderRequiredDate"
        colOrderRequiredDate.AllowEditing = DefaultBoolean.False
        colOrderRequiredDate.Header = "Required Date"

        Dim colItemCategory As New DevExpress.Xpf.Grid.GridColumn()
        newChart.Columns.Add(colItemCategory)
        colItemCategory.FieldName = "ItemCategory"
        colItemCategory.AllowEditing = DefaultBoolean.False
        colItemCategory.Header = "Item Category"

        Dim colItemCode As New DevExpress.Xpf.Grid.GridColumn()
        newChart.Columns.Add(colItemCode)
        colItemCode.FieldName = "ItemCode"
        colItemCode.AllowEditing = DefaultBoolean.False
        colItemCode.Header = "Item Name"

        Dim colItemDescription As New DevExpress.Xpf.Grid.GridColumn()
        newChart.Columns.Add(colItemDescription)
        colItemDescription.FieldName = "ItemDescription_Line"
        colItemDescription.AllowEditing = DefaultBoolean.False
        colItemDescription.Header = "Item Desc"

        Dim colOriginalInvoiceQty As New DevExpress.Xpf.Grid.GridColumn()
        newChart.Columns.Add(colOriginalInvoiceQty)
        colOriginalInvoiceQty.FieldName = "OriginalInvoiceQty"
        colOriginalInvoiceQty.AllowEditing = DefaultBoolean.False
        colOriginalInvoiceQty.Header = "Buy Qty"
        colOriginalInvoiceQty.HorizontalHeaderContentAlignment = HorizontalAlignment.Right

        ' With MaskUseAsDisplayFormat on, the numeric "N2" mask also formats the displayed value.
        ' For example, 1234.5 shows as 1,234.50, with separators that depend on the culture.
        Dim ucDashboard_PurchasesMixGridEditQty As New DevExpress.Xpf.Editors.Settings.TextEditSettings()
        ucDashboard_PurchasesMixGridEditQty.MaskUseAsDisplayFormat = True
        ucDashboard_PurchasesMixGridEditQty.Mask = "N2"
        ucDashboard_PurchasesMixGridEditQty.MaskType = MaskType.Numeric
        colOriginalInvoiceQty.EditSettings = ucDashboard_PurchasesMixGridEditQty

        Dim colItemUnit As New DevExpress.Xpf.Grid.GridColumn()
        newChart.Columns.Add(colItemUnit)
        colItemUnit.FieldName = "ItemUnit"
        colItemUnit.AllowEditing = DefaultBoolean.False
        colItemUnit.Header = "Buy Unit"

        Dim colLineTotExcl As New DevExpress.Xpf.Grid.GridColumn()
        newChart.Columns.Add(colLineTotExcl)
        colLineTotExcl.FieldName = "LineTotExcl"
        colLineTotExcl.AllowEditing = DefaultBoolean.False
        colLineTotExcl.Header = "Line Tot Excl"
        colLineTotExcl.HorizontalHeaderContentAlignment = HorizontalAlignment.Right

        ' This uses the same two-decimal numeric formatting as the quantity column, but as a
        ' separate settings instance owned by this column.
        Dim ucDashboard_PurchasesMixGridEditLineTotal As New DevExpress.Xpf.Editors.Settings.TextEditSettings()
        ucDashboard_PurchasesMixGridEditLineTotal.MaskUseAsDisplayFormat = True
        ucDashboard_PurchasesMixGridEditLineTotal.Mask = "N2"
        ucDashboard_PurchasesMixGridEditLineTotal.MaskType = MaskType.Numeric
        colLineTotExcl.EditSettings = ucDashboard_PurchasesMixGridEditLineTotal


        ' The grid binds to the table's DefaultView, so it shows whatever sort and filter that
        ' view carries.
        newChart.ItemsSource = dt.DefaultView

        Return newChart
    End Function

    ''' <summary>
    ''' Builds a fresh chart with a visible legend and a scrollable X axis, and leaves the chart's
    ''' content to GetPurchasesMixDataWithDiagram.
    ''' </summary>
    Private Function GenerateFilteredPurchasesMixChart() As DevExpress.Xpf.Charts.ChartControl
        ' New Chart Control
        Dim newChart As New DevExpress.Xpf.Charts.ChartControl With {
            .Margin = New Thickness(0, 5, 0, 0),
            .Height = 250,
            .Legend = New Legend()
            }

        newChart.Legend.Visibility = Visibility.Visible

        ' New XY Diagram 2D
        Dim diagram_2D As New XYDiagram2D
        ' The diagram is attached to the chart before it is handed off for filling, so it is
        ' already part of this chart at that point.
        newChart.Diagram = diagram_2D

        GetPurchasesMixDataWithDiagram(diagram_2D)

        ' The Y axis is created after the diagram is filled. It formats values as numbers with two
        ' decimals, so 1500 is labelled 1,500.00.
        diagram_2D.AxisY = New AxisY2D
        diagram_2D.AxisY.NumericOptions = New NumericOptions()
        diagram_2D.AxisY.NumericOptions.Format = NumericFormat.Number
        diagram_2D.AxisY.NumericOptions.Precision = 2

        ' Axis navigation lets the user scroll along the X axis when there are more categories
        ' than fit in the 250-unit height and the given width.
        diagram_2D.EnableAxisXNavigation = True
        ' Animation is enabled before Animate is called so that the call has an effect.
        newChart.EnableAnimation = True
        newChart.Animate()

        Return newChart
    End Function

#End Region

#Region "INotify"

    ''' <summary>
    ''' This is the single point that raises PropertyChanged, and the name passed must match the
    ''' bound property name exactly for the binding to refresh.
    ''' </summary>
    Protected Sub OnPropertyChangedMethod(ByVal name As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(name))
    End Sub

    ''' <summary>
    ''' Backed by _exportButtonVisibility, and bound so that the export button can be shown or
    ''' hidden.
    ''' </summary>
    Public Property ExportButtonVisibility() As Visibility
        Get
            Return _exportButtonVisibility
        End Get
        Set(ByVal value As Visibility)
            _exportButtonVisibility = value
            ' The event is raised on every set, even when the new value equals the old one.
            OnPropertyChangedMethod("ExportButtonVisibility")
        End Set
    End Property

#End Region

End Class
End Namespace
