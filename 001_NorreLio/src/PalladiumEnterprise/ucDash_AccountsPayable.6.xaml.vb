' Builds the accounts payable dashboard's open-quotes grid and loads purchase data for the
' purchases panel. GenerateFilteredAPOpenQuotesGridControl creates a new read-only grid. It binds
' the grid to the default view of dtAPOpenQuotes through the shared tableAPOpenQuotesView, and
' gcAPOpenQuotes_CustomColumnDisplayText prefixes money cells with PL_HomeCurrencySymbol.
' SavePurchasesSettings reads the purchase filters on the UI thread and passes them to a
' BackgroundWorker. GetPurchasesData turns the "<< All >>" choices into two flags and queries dal
' while holding a lock on it.
#Region "Option Statements"

Option Explicit On

#End Region

#Region "Imports"

Imports NorreLio.PalladiumEnterprise.PalBusinessService
Imports NorreLio.PalladiumEnterprise.RennoLia
Imports DevExpress.Utils.Menu
Imports DevExpress.Xpf.Grid
Imports DevExpress.Data
Imports DevExpress.XtraCharts
Imports DevExpress.Xpf.Grid.LookUp
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf.Editors
Imports PalAppLib
Imports System.Windows.Markup
Imports DevExpress.Xpf.Charts

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AccountsPayable
    Inherits System.Windows.Controls.UserControl

#Region "Class Variables"

    ' Purchases

    ' Controls

#End Region

#Region "Private Functions/Subs"

    ''' <summary>
    ''' Each call makes a new GridControl, but every call reuses the same tableAPOpenQuotesView
    ''' field as its view. Columns are added in the order they should appear, and every column has
    ''' editing turned off.
    ''' </summary>
    Private Function GenerateFilteredAPOpenQuotesGridControl() As GridControl

#Region "Generation of Grid"

        ' Variables
        Dim gridControlUnitPricesFiltered As GridControl

        ' Set the GridControl
        gridControlUnitPricesFiltered = New GridControl() With {.Margin = New System.Windows.Thickness(0.0, 5.0, 0.0, 0.0),
                                                              .Height = 190}
        ' The total summary row is needed for the five sums added below. Row navigation selects
        ' whole rows rather than single cells.
        tableAPOpenQuotesView.ShowTotalSummary = True
        tableAPOpenQuotesView.AutoWidth = False
        tableAPOpenQuotesView.ShowGroupPanel = False
        tableAPOpenQuotesView.NavigationStyle = GridViewNavigationStyle.Row
        tableAPOpenQuotesView.ShowIndicator = False
        tableAPOpenQuotesView.AutoWidth = True
        gridControlUnitPricesFiltered.View = tableAPOpenQuotesView

        ' Column Vendor Number.
        Dim columnvendornumber As New GridColumn
        ' Each column is added to the grid first and set up afterwards. Its FieldName must match a
        ' column name in dtAPOpenQuotes, or the cells stay empty.
        gridControlUnitPricesFiltered.Columns.Add(columnvendornumber)
        columnvendornumber.FieldName = "VendorNumber"
        columnvendornumber.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        columnvendornumber.Header = "Vendor Number"

        ' Column Vendor Name.
        Dim columnVendorName As New GridColumn
        gridControlUnitPricesFiltered.Columns.Add(columnVendorName)
        columnVendorName.FieldName = "VendorName"
        columnVendorName.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        columnVendorName.Header = "Vendor Name"

        ' Column Vendor Category.
        Dim columnVendorCategory As New GridColumn
        gridControlUnitPricesFiltered.Columns.Add(columnVendorCategory)
        columnVendorCategory.FieldName = "VendorCategory"
        columnVendorCategory.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        columnVendorCategory.Header = "Vendor Category"

        ' Column Doc ID.
        Dim columnDocId As New GridColumn
        gridControlUnitPricesFiltered.Columns.Add(columnDocId)
        columnDocId.FieldName = "DocID"
        columnDocId.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        columnDocId.Header = "Doc No"

        ' Column Journal Date.
        Dim columnJournalDate As New GridColumn
        gridControlUnitPricesFiltered.Columns.Add(columnJournalDate)
        columnJournalDate.FieldName = "JournalDate"
        columnJournalDate.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        columnJournalDate.Header = "Journal Date"

        ' Column Required Date.
        Dim columnRequiredDate As New GridColumn
        gridControlUnitPricesFiltered.Columns.Add(columnRequiredDate)
        columnRequiredDate.FieldName = "RequiredDate"
        columnRequiredDate.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        columnRequiredDate.Header = "Required Date"

        ' Column Item Name
        Dim columnItemname As New GridColumn
        gridControlUnitPricesFiltered.Columns.Add(columnItemname)
        columnItemname.FieldName = "ItemName"
        columnItemname.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        columnItemname.Header = "Item Name"

        ' Column Item Description
        Dim columnItemDescription As New GridColumn
        gridControlUnitPricesFiltered.Columns.Add(columnItemDescription)
        columnItemDescription.FieldName = "ItemDesc"
        columnItemDescription.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        columnItemDescription.Header = "Item Description"

        ' Column Buy Unit
        Dim columnItemUnit As New GridColumn
        gridControlUnitPricesFiltered.Columns.Add(columnItemUnit)
        columnItemUnit.FieldName = "BuyUnit"
        columnItemUnit.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        columnItemUnit.Header = "Buy Unit"

        ' Column Qty Field
        Dim columnBuyQty As New GridColumn
        gridControlUnitPricesFiltered.Columns.Add(columnBuyQty)
        columnBuyQty.FieldName = "BuyQty"
        columnBuyQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        columnBuyQty.Header = "Buy Qty"
        ' Numeric columns right-align their headers so the headers line up with the right-aligned
        ' numbers below them.
        columnBuyQty.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

        ' Show the column as a number with two decimals.
        Dim textEdit1 As New TextEditSettings()
        ' With MaskUseAsDisplayFormat on, the N2 mask also formats shown values and not just
        ' edited ones, so 1234.5 displays as 1,234.50 under a culture that uses comma grouping.
        ' Each numeric column gets its own TextEditSettings instance.
        textEdit1.MaskUseAsDisplayFormat = True
        textEdit1.Mask = "N2"
        textEdit1.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        columnBuyQty.EditSettings = textEdit1

        ' Column Value Field
        Dim columnBuyValue As New GridColumn
        gridControlUnitPricesFiltered.Columns.Add(columnBuyValue)
        columnBuyValue.FieldName = "BuyValue"
        columnBuyValue.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        columnBuyValue.Header = "Buy Value"
        columnBuyValue.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

        ' Show the column as a number with two decimals.
        Dim textEdit2 As New TextEditSettings()
        textEdit2.MaskUseAsDisplayFormat = True
        textEdit2.Mask = "N2"
        textEdit2.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        columnBuyValue.EditSettings = textEdit2


        ' Column Qty Field
        Dim columnQtyRemaining As New GridColumn
        gridControlUnitPricesFiltered.Columns.Add(columnQtyRemaining)
        columnQtyRemaining.FieldName = "QtyRemaining"
        columnQtyRemaining.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        columnQtyRemaining.Header = "Remain Qty"
        columnQtyRemaining.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

        ' Show the column as a number with two decimals.
        Dim textEdit3 As New TextEditSettings()
        textEdit3.MaskUseAsDisplayFormat = True
        textEdit3.Mask = "N2"
        textEdit3.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        columnQtyRemaining.EditSettings = textEdit3


        ' Column Value Field
        Dim columnValueRemaining As New GridColumn
        gridControlUnitPricesFiltered.Columns.Add(columnValueRemaining)
        columnValueRemaining.FieldName = "ValueRemaining"
        columnValueRemaining.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        columnValueRemaining.Header = "Remain Value"
        columnValueRemaining.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

        ' Show the column as a number with two decimals.
        Dim textEdit4 As New TextEditSettings()
        textEdit4.MaskUseAsDisplayFormat = True
        textEdit4.Mask = "N2"
        textEdit4.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        columnValueRemaining.EditSettings = textEdit4


        ' Column Value Field
        Dim columnLineValue As New GridColumn
        gridControlUnitPricesFiltered.Columns.Add(columnLineValue)
        columnLineValue.FieldName = "LineValue"
        columnLineValue.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        columnLineValue.Header = "Line Value (Before Tax)"
        columnLineValue.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

        ' Show the column as a number with two decimals.
        Dim textEdit5 As New TextEditSettings()
        textEdit5.MaskUseAsDisplayFormat = True
        textEdit5.Mask = "N2"
        textEdit5.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
        columnLineValue.EditSettings = textEdit5

        ' Format the columns properly
        AddHandler gridControlUnitPricesFiltered.CustomColumnDisplayText, AddressOf gcAPOpenQuotes_CustomColumnDisplayText

        ' Set the data source
        gridControlUnitPricesFiltered.ItemsSource = dtAPOpenQuotes.DefaultView

        ' Add summary to the grid
        gridControlUnitPricesFiltered.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "BuyQty", .SummaryType = SummaryItemType.Sum, .DisplayFormat = "n2"})
        ' The money sums put the home currency symbol and a space before a grouped two-decimal
        ' number, so a BuyValue total of 1234.5 shows as the symbol, a space, then 1,234.50. The
        ' quantity sums use plain n2 with no symbol.
        gridControlUnitPricesFiltered.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "BuyValue", .SummaryType = SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        gridControlUnitPricesFiltered.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "QtyRemaining", .SummaryType = SummaryItemType.Sum, .DisplayFormat = "n2"})
        gridControlUnitPricesFiltered.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "ValueRemaining", .SummaryType = SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        gridControlUnitPricesFiltered.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "LineValue", .SummaryType = SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

        'Return the gridcontrol
        Return gridControlUnitPricesFiltered

#End Region

    End Function

    ''' <summary>
    ''' Runs for every displayed cell. Only BuyValue, ValueRemaining and LineValue are rewritten,
    ''' and the new text replaces what the N2 mask produced. For example, a LineValue of 1500
    ''' becomes the symbol, a space, then 1,500.00. BuyQty and QtyRemaining keep their mask text.
    ''' </summary>
    Private Sub gcAPOpenQuotes_CustomColumnDisplayText(sender As Object, e As DevExpress.Xpf.Grid.CustomColumnDisplayTextEventArgs)

        ' Determine if the column is one of the the money fields.
        If e.Column.FieldName.Equals("BuyValue") Or e.Column.FieldName.Equals("ValueRemaining") Or e.Column.FieldName.Equals("LineValue") Then

            ' Force the money columns to always show 2 decimal places.
            e.DisplayText = PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", e.Value)

        End If

    End Sub

    ''' <summary>
    ''' Filters purchases by vendor category, vendor and a date range. The display texts
    ''' vendorCategory and vendor are only compared with "&lt;&lt; All &gt;&gt;". The category's
    ''' selected value and the vendor text are what reach the query. A Nothing text makes the Equals
    ''' calls throw.
    ''' </summary>
    Private Function GetPurchasesData(vendorCategory As String, vendorCategorySelectedValue As String, vendor As String, purchaseFromDate As DateTime, purchaseToDate As DateTime) As DataTable

        ' Variables
        Dim dt As New DataTable
        ' Each flag is True only when its combo text is exactly "<< All >>". The comparison is
        ' ordinal and case-sensitive.
        Dim bAllVendorCategory As Boolean
        Dim bAllVendor As Boolean

        ' Start by assuming not All
        bAllVendorCategory = False
        ' Both flags start False, but the four branches below cover every combination, so each
        ' flag is always set explicitly.
        bAllVendor = False

        ' Determine if we need the All options
        If vendorCategory.Equals("<< All >>") AndAlso vendor.Equals("<< All >>") Then

            ' For example, category "<< All >>" with a named vendor takes the second branch and
            ' gives True, False. Both set to "<< All >>" gives True, True.
            bAllVendorCategory = True
            bAllVendor = True

        ElseIf vendorCategory.Equals("<< All >>") AndAlso Not vendor.Equals("<< All >>") Then

            bAllVendorCategory = True
            bAllVendor = False

        ElseIf Not vendorCategory.Equals("<< All >>") AndAlso vendor.Equals("<< All >>") Then

            bAllVendorCategory = False
            bAllVendor = True

        ElseIf Not vendorCategory.Equals("<< All >>") AndAlso Not vendor.Equals("<< All >>") Then

            bAllVendorCategory = False
            bAllVendor = False

        End If

        ' dal is locked because this runs on background worker threads and the same object may be
        ' in use elsewhere. The lock makes each query run alone on dal. The dal call takes vendor
        ' before the category value, which is the reverse of this function's parameter order.
        SyncLock dal

            ' Get the data but filter on from and to dates
            dt = dal.GetPurchasesData(bAllVendorCategory, bAllVendor, vendor, vendorCategorySelectedValue, purchaseFromDate, purchaseToDate)

        End SyncLock

        ' Return results
        Return dt

    End Function

    ''' <summary>
    ''' Starts an asynchronous reload of the purchases panel. The UI is updated first, then a new
    ''' BackgroundWorker is created for this one run, and the handlers are wired before the run
    ''' starts.
    ''' </summary>
    Private Sub SavePurchasesSettings()

        ' Variables
        Dim bw As System.ComponentModel.BackgroundWorker

        ' Disabling the purchases group box stops the filters from being changed while the worker
        ' is still using the values captured below.
        gbPurchases.IsEnabled = False
        ' Removes the child at index 1 of spPurchases, so the panel must already hold at least two
        ' children. With fewer, RemoveAt throws ArgumentOutOfRangeException.
        spPurchases.Children.RemoveAt(1)

        ' A fresh worker per call means each reload has its own handlers and argument list. No
        ' worker is reused.
        bw = New System.ComponentModel.BackgroundWorker
        AddHandler bw.DoWork, AddressOf bgPurchase_DoWork
        AddHandler bw.RunWorkerCompleted, AddressOf bgPurchase_RunWorkerCompleted

        ' The filter values are read here on the UI thread, because the worker thread cannot touch
        ' WPF controls. Their order is category text, category selected value, vendor text, from
        ' date, to date. This matches GetPurchasesData's parameters, so the DoWork handler must
        ' unpack them by these positions.
        Dim stuff As New ArrayList
        stuff.Add(cboVendorCategory.Text)
        stuff.Add(cboVendorCategory.SelectedValue)
        stuff.Add(cboVendors.Text)
        ' EditValue is an Object and can be Nothing when no date is chosen. It is stored as it is,
        ' so any conversion to DateTime happens wherever the list is unpacked.
        stuff.Add(dpPurchasesFromDate.EditValue)
        stuff.Add(dpPurchasesToDate.EditValue)
        ' RunWorkerAsync returns at once. DoWork then receives this list as its argument, and
        ' RunWorkerCompleted is raised back on the UI thread when the work ends.
        bw.RunWorkerAsync(stuff)

    End Sub

#End Region

End Class
End Namespace
