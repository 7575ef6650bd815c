' Builds the accounts-payable dashboard's old-versus-new vendor purchase comparison grid and
' prepares data and chart series for the purchases-mix stacked bar chart. SavePurchasesMixSettings
' copies the current filter values into an ArrayList and starts a BackgroundWorker.
' GetPurchasesMixDataForChart takes the same values in the same order and returns a table plus a
' list of item categories. GetPurchasesMixDataWithDiagram reads the shared fields dtPurchasesMix
' and lstPurchaseMixItemCategory and adds one stacked series per category to a diagram. The "<<
' All >>" row added by GetItemCategoryData is the value every filter check compares combo text
' against.
Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf.Grid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AccountsPayable
    Inherits System.Windows.Controls.UserControl
    Implements System.ComponentModel.INotifyPropertyChanged, System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

#Region "Purchase Comparison Old vs New"

    ''' <summary>
    ''' Each call builds a new read-only grid, but it always reuses the one
    ''' tablePurchaseComparisonView field as its view. dtPurchaseComparison must have ItemCategory,
    ''' OldVendor and NewVendor columns, because the grid columns bind to those names.
    ''' </summary>
    Private Function GenerateFilteredPurchaseComparisonGridControl() As GridControl
        Dim gcPurchaseComparison As New GridControl With {.Margin = New System.Windows.Thickness(0, 5, 0, 0), .Height = 190}


        tablePurchaseComparisonView.ShowTotalSummary = True
        tablePurchaseComparisonView.AutoWidth = False
        tablePurchaseComparisonView.ShowGroupPanel = False
        ' Row navigation moves focus a whole row at a time, which suits columns that are all
        ' read-only.
        tablePurchaseComparisonView.NavigationStyle = GridViewNavigationStyle.Row
        tablePurchaseComparisonView.ShowIndicator = False
        ' AutoWidth is assigned twice, and this later True is the value that takes effect, so the
        ' columns stretch to fill the grid width.
        tablePurchaseComparisonView.AutoWidth = True
        gcPurchaseComparison.View = tablePurchaseComparisonView

        Dim gcItemCategory As New GridColumn
        gcPurchaseComparison.Columns.Add(gcItemCategory)
        gcItemCategory.FieldName = "ItemCategory"
        gcItemCategory.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcItemCategory.Header = "Item Category"

        Dim gcOldVendor As New GridColumn
        gcPurchaseComparison.Columns.Add(gcOldVendor)
        gcOldVendor.FieldName = "OldVendor"
        gcOldVendor.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcOldVendor.Header = "Old Vendor(Net Purchases Value)"
        gcOldVendor.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

        ' An N2 numeric mask used as the display format shows 1234.5 as 1,234.50, though the
        ' CustomColumnDisplayText handler attached below replaces this column's cell text.
        Dim oldVendorTextEditSetting As New TextEditSettings
        oldVendorTextEditSetting.MaskUseAsDisplayFormat = True
        oldVendorTextEditSetting.Mask = "N2"
        oldVendorTextEditSetting.MaskType = MaskType.Numeric
        CType(gcOldVendor, ColumnBase).EditSettings = oldVendorTextEditSetting

        Dim gcNewVendor As New GridColumn
        gcPurchaseComparison.Columns.Add(gcNewVendor)
        gcNewVendor.FieldName = "NewVendor"
        gcNewVendor.AllowEditing = DevExpress.Utils.DefaultBoolean.False
        gcNewVendor.Header = "New Vendor(Net Purchases Value)"
        gcNewVendor.HorizontalHeaderContentAlignment = System.Windows.HorizontalAlignment.Right

        Dim newVendorTextEditSetting As New TextEditSettings
        newVendorTextEditSetting.MaskUseAsDisplayFormat = True
        newVendorTextEditSetting.Mask = "N2"
        newVendorTextEditSetting.MaskType = MaskType.Numeric
        CType(gcNewVendor, ColumnBase).EditSettings = newVendorTextEditSetting


        ' The handler adds the home currency symbol to both vendor value columns, which the mask
        ' alone cannot do.
        AddHandler gcPurchaseComparison.CustomColumnDisplayText, AddressOf gcPurchaseComparison_CustomColumnDisplayText

        ' The grid is bound to the table's DefaultView rather than a copy, so later changes to
        ' dtPurchaseComparison's rows show up in the grid.
        gcPurchaseComparison.ItemsSource = dtPurchaseComparison.DefaultView


        ' Footer totals use the same pattern as the cells: OldVendor values 100 and 250.5 show as
        ' PL_HomeCurrencySymbol followed by " 350.50".
        gcPurchaseComparison.TotalSummary.Add(New GridSummaryItem With {.FieldName = "OldVendor", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
        gcPurchaseComparison.TotalSummary.Add(New GridSummaryItem With {.FieldName = "NewVendor", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})


        Return gcPurchaseComparison
    End Function

    ''' <summary>
    ''' Rewrites only the two vendor value columns and leaves ItemCategory text untouched. A value
    ''' of 1234.5 becomes the symbol, a space, then "1,234.50".
    ''' </summary>
    Private Sub gcPurchaseComparison_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs)
        If e.Column.FieldName.Equals("OldVendor") Or e.Column.FieldName.Equals("NewVendor") Then
            e.DisplayText = PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", e.Value)
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Returns the item-category lookup from dal with an extra first row whose first two columns
    ''' both hold "&lt;&lt; All &gt;&gt;". The table needs at least two columns that accept a
    ''' string.
    ''' </summary>
    Private Function GetItemCategoryData() As DataTable
        Dim dtItemCategory As New DataTable
        dtItemCategory = dal.GetItemCategoryData()
        Dim drCategory As DataRow = dtItemCategory.NewRow
        drCategory(0) = ("<< All >>")
        drCategory(1) = ("<< All >>")
        ' Inserting at index 0 makes "<< All >>" the first entry, and the purchases-mix code tests
        ' combo text against that exact string.
        dtItemCategory.Rows.InsertAt(drCategory, 0)
        Return dtItemCategory
    End Function

    ''' <summary>
    ''' Queries purchases-mix data using values read straight from the filter controls, so it must
    ''' run on the UI thread.
    ''' </summary>
    Private Function GetPurchasesMixData() As DataTable
        Dim dtData As New DataTable
        Dim culture As New Globalization.CultureInfo("en-GB")

        ' The shared connection is opened only when it is not already open, and it is left open
        ' afterward.
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If

        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = cn

        Dim blVendorCategoryAll As Boolean = False
        Dim blVendorAll As Boolean = False
        Dim blItemCategoryAll As Boolean = False

        ' The four branches come down to three separate flags. Each flag is True when its combo
        ' shows "<< All >>". For example, vendor category All, one chosen vendor and item category
        ' All give (True, False, True).
        If cboVendorCategory.Text.Equals("<< All >>") AndAlso cboVendors.Text.Equals("<< All >>") Then
            If cboPurchasesMixItemCategory.Text.Equals("<< All >>") Then
                blItemCategoryAll = True
            Else
                blItemCategoryAll = False
            End If
            blVendorCategoryAll = True
            blVendorAll = True
        ElseIf cboVendorCategory.Text.Equals("<< All >>") AndAlso Not cboVendors.Text.Equals("<< All >>") Then
            If cboPurchasesMixItemCategory.Text.Equals("<< All >>") Then
                blItemCategoryAll = True
            Else
                blItemCategoryAll = False
            End If
            blVendorCategoryAll = True
            blVendorAll = False
        ElseIf Not cboVendorCategory.Text.Equals("<< All >>") AndAlso cboVendors.Text.Equals("<< All >>") Then
            If cboPurchasesMixItemCategory.Text.Equals("<< All >>") Then
                blItemCategoryAll = True
            Else
                blItemCategoryAll = False
            End If
            blVendorCategoryAll = False
            blVendorAll = True
        ElseIf Not cboVendorCategory.Text.Equals("<< All >>") AndAlso Not cboVendors.Text.Equals("<< All >>") Then
            If cboPurchasesMixItemCategory.Text.Equals("<< All >>") Then
                blItemCategoryAll = True
            Else
                blItemCategoryAll = False
            End If
            blVendorCategoryAll = False
            blVendorAll = False
        End If

        ' The vendor is passed by its displayed text, while both categories are passed by
        ' SelectedValue. The date range comes from dpPurchasesFromDate and dpPurchasesToDate.
        dtData = dal.GetPurchasesMixData(blVendorCategoryAll, blVendorAll, blItemCategoryAll, Convert.ToString(cboPurchasesMixItemCategory.SelectedValue), Convert.ToString(cboVendors.Text), Convert.ToString(cboVendorCategory.SelectedValue), Convert.ToDateTime(dpPurchasesFromDate.EditValue), Convert.ToDateTime(dpPurchasesToDate.EditValue))

        Return dtData
    End Function

    ''' <summary>
    ''' Adds one stacked bar series per entry of lstPurchaseMixItemCategory to the diagram. Every
    ''' series shares the "CategoryGroup" stack, so the categories pile up in a single bar per
    ''' argument. Each point's value is a running total, not the period's amount.
    ''' </summary>
    Private Sub GetPurchasesMixDataWithDiagram(ByRef Diagram As XYDiagram2D)
        Dim culture As New Globalization.CultureInfo("en-GB")

        ' Index 0 plots by month from YearPart and MonthPart. Indexes 1 and 2 share one path that
        ' plots by transaction date.
        Select Case cboPurchasesMixTimeFrame.SelectedIndex
            Case Is = 0
                'Monthly
                Dim stkBarSeries As New BarSideBySideStackedSeries2D

                For i As Integer = 0 To lstPurchaseMixItemCategory.Count - 1
                    stkBarSeries = New BarSideBySideStackedSeries2D
                    stkBarSeries.DisplayName = lstPurchaseMixItemCategory(i)
                    stkBarSeries.ValueScaleType = DevExpress.Xpf.Charts.ScaleType.Numerical
                    stkBarSeries.StackedGroup = "CategoryGroup"
                    stkBarSeries.PointOptions = New DevExpress.Xpf.Charts.PointOptions
                    stkBarSeries.PointOptions.ValueNumericOptions = New DevExpress.Xpf.Charts.NumericOptions
                    stkBarSeries.PointOptions.ValueNumericOptions.Format = DevExpress.Xpf.Charts.NumericFormat.Number
                    stkBarSeries.PointOptions.ValueNumericOptions.Precision = 2
                    stkBarSeries.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"

                    Dim sgmTotal As Decimal = 0
                    For j As Integer = 0 To dtPurchasesMix.Rows.Count - 1
                        ' StrComp with CompareMethod.Text matches categories without regard to
                        ' case.
                        If StrComp(dtPurchasesMix.Rows(j).Item("ItemCategory"), lstPurchaseMixItemCategory(i), CompareMethod.Text) = 0 Then
                            ' sgmTotal keeps growing across this category's rows. Monthly rows of
                            ' 100 and 50 give points of 100 and 150.
                            sgmTotal += CDec(dtPurchasesMix.Rows(j).Item("LineTotExcl"))
                            ' Day 1 is only a placeholder for building a date. The argument is the
                            ' full month name in the current thread culture, so it shows neither
                            ' the year nor the day.
                            Dim transDate As String = New Date(CInt(dtPurchasesMix.Rows(j).Item("YearPart")), CInt(dtPurchasesMix.Rows(j).Item("MonthPart")), 1).ToString("MMMM")
                            stkBarSeries.Points.Add(New SeriesPoint(transDate, sgmTotal))
                        End If
                    Next
                    Diagram.Series.Add(stkBarSeries)
                Next
            Case Is = 1, 2
                Dim stkBarSeries As New BarSideBySideStackedSeries2D

                For i As Integer = 0 To lstPurchaseMixItemCategory.Count - 1
                    stkBarSeries = New BarSideBySideStackedSeries2D
                    stkBarSeries.DisplayName = lstPurchaseMixItemCategory(i)
                    stkBarSeries.ValueScaleType = DevExpress.Xpf.Charts.ScaleType.Numerical
                    stkBarSeries.StackedGroup = "CategoryGroup"
                    stkBarSeries.PointOptions = New DevExpress.Xpf.Charts.PointOptions
                    stkBarSeries.PointOptions.ValueNumericOptions = New DevExpress.Xpf.Charts.NumericOptions
                    stkBarSeries.PointOptions.ValueNumericOptions.Format = DevExpress.Xpf.Charts.NumericFormat.Number
                    stkBarSeries.PointOptions.ValueNumericOptions.Precision = 2
                    stkBarSeries.CrosshairLabelPattern = PL_HomeCurrencySymbol & " " & "{V:#,##0.00}"

                    ' Doubling any single quote keeps a category name such as O'Brien valid inside
                    ' the DataTable.Select filter string. CopyToDataTable throws when no row
                    ' matches, so every listed category needs at least one row in dtPurchasesMix.
                    Dim dtTmp As DataTable = dtPurchasesMix.Select("ItemCategory = '" & lstPurchaseMixItemCategory(i).Replace("'", "''") & "'", "", DataViewRowState.CurrentRows).CopyToDataTable

                    Dim sgmTotal As Decimal = 0
                    For j As Integer = 0 To dtTmp.Rows.Count - 1
                        ' Sums the second column by position, not by name, so the column order of
                        ' dtPurchasesMix decides which amount is totalled.
                        sgmTotal += CDec(dtTmp.Rows(j).Item(1))
                        ' Writes the running total back into the matching row's RunningTotal
                        ' column. dtPurchasesMix must therefore have that column, as the table
                        ' built by GetPurchasesMixDataForChart for time frames 1 and 2 does.
                        Dim drSelectedRow() As DataRow = dtPurchasesMix.Select("TransactionDate = '" & dtTmp.Rows(j).Item("TransactionDate") & "' AND ItemCategory = " & "'" & lstPurchaseMixItemCategory(i).Replace("'", "''") & "'", "", DataViewRowState.CurrentRows)
                        If drSelectedRow.Length > 0 Then drSelectedRow(0).Item("RunningTotal") = sgmTotal
                        ' Dates are read and formatted with en-GB, so the short-date argument
                        ' takes the form dd/MM/yyyy.
                        Dim transDate As String = Convert.ToDateTime(dtTmp.Rows(j).Item("TransactionDate"), culture).ToString("d", culture)
                        stkBarSeries.Points.Add(New SeriesPoint(transDate, sgmTotal))
                    Next
                    Diagram.Series.Add(stkBarSeries)
                Next
        End Select


    End Sub

    ''' <summary>
    ''' Reads no controls and works only from its arguments. Their order matches the list built in
    ''' SavePurchasesMixSettings. It returns an ArrayList whose item 0 is a DataTable and item 1 is
    ''' a List(Of String) of item categories.
    ''' </summary>
    Private Function GetPurchasesMixDataForChart(purchaseMixTimeFrame As Integer, vendorCategory As String, vendorCategorySelectedValue As String, vendor As String, purchaseMixItemCategory As String, purchaseMixItemCategoryValue As String, purchaseMixFromDate As DateTime, purchaseMixToDate As DateTime) As ArrayList
        Dim culture As New Globalization.CultureInfo("en-GB")

        Dim dt As New DataTable
        Dim arrList As New ArrayList

        Select Case purchaseMixTimeFrame
            Case Is = 0
                Dim blVendorCategoryAll As Boolean = False
                Dim blVendorAll As Boolean = False
                Dim blItemCategoryAll As Boolean = False

                If vendorCategory.Equals("<< All >>") AndAlso vendor.Equals("<< All >>") Then
                    If purchaseMixItemCategory.Equals("<< All >>") Then
                        blItemCategoryAll = True
                    Else
                        blItemCategoryAll = False
                    End If
                    blVendorCategoryAll = True
                    blVendorAll = True
                ElseIf vendorCategory.Equals("<< All >>") AndAlso Not vendor.Equals("<< All >>") Then
                    If purchaseMixItemCategory.Equals("<< All >>") Then
                        blItemCategoryAll = True
                    Else
                        blItemCategoryAll = False
                    End If
                    blVendorCategoryAll = True
                    blVendorAll = False
                ElseIf Not vendorCategory.Equals("<< All >>") AndAlso vendor.Equals("<< All >>") Then
                    If purchaseMixItemCategory.Equals("<< All >>") Then
                        blItemCategoryAll = True
                    Else
                        blItemCategoryAll = False
                    End If
                    blVendorCategoryAll = False
                    blVendorAll = True
                ElseIf Not vendorCategory.Equals("<< All >>") AndAlso Not vendor.Equals("<< All >>") Then
                    If purchaseMixItemCategory.Equals("<< All >>") Then
                        blItemCategoryAll = True
                    Else
                        blItemCategoryAll = False
                    End If
                    blVendorCategoryAll = False
                    blVendorAll = False
                End If

                ' The lock on dal makes callers that hold the same lock take turns using it.
                SyncLock dal
                    dt = dal.GetPurchasesMixData(blVendorCategoryAll, blVendorAll, blItemCategoryAll, purchaseMixItemCategoryValue, vendor, vendorCategorySelectedValue, purchaseMixFromDate, purchaseMixToDate)
                End SyncLock

                Dim lstItemCategory As New List(Of String)

                ' For the monthly time frame, the category list collects the distinct ItemCategory
                ' values of dtPurchasesMix, in the order they first appear, and not the values in
                ' the freshly fetched dt.
                For j As Integer = 0 To dtPurchasesMix.Rows.Count - 1
                    If Not lstItemCategory.Contains(dtPurchasesMix.Rows(j).Item("ItemCategory")) Then
                        lstItemCategory.Add(dtPurchasesMix.Rows(j).Item("ItemCategory"))
                    End If
                Next

                arrList.Add(dt)
                arrList.Add(lstItemCategory)

            Case Is = 1, 2
                Dim blVendorCategoryAll As Boolean = False
                Dim blVendorAll As Boolean = False
                Dim blItemCategoryAll As Boolean = False

                If vendorCategory.Equals("<< All >>") AndAlso vendor.Equals("<< All >>") Then
                    If purchaseMixItemCategory.Equals("<< All >>") Then
                        blItemCategoryAll = True
                    Else
                        blItemCategoryAll = False
                    End If
                    blVendorCategoryAll = True
                    blVendorAll = True
                ElseIf vendorCategory.Equals("<< All >>") AndAlso Not vendor.Equals("<< All >>") Then
                    If purchaseMixItemCategory.Equals("<< All >>") Then
                        blItemCategoryAll = True
                    Else
                        blItemCategoryAll = False
                    End If
                    blVendorCategoryAll = True
                    blVendorAll = False
                ElseIf Not vendorCategory.Equals("<< All >>") AndAlso vendor.Equals("<< All >>") Then
                    If purchaseMixItemCategory.Equals("<< All >>") Then
                        blItemCategoryAll = True
                    Else
                        blItemCategoryAll = False
                    End If
                    blVendorCategoryAll = False
                    blVendorAll = True
                ElseIf Not vendorCategory.Equals("<< All >>") AndAlso Not vendor.Equals("<< All >>") Then
                    If purchaseMixItemCategory.Equals("<< All >>") Then
                        blItemCategoryAll = True
                    Else
                        blItemCategoryAll = False
                    End If
                    blVendorCategoryAll = False
                    blVendorAll = False
                End If

                SyncLock dal
                    dt = dal.GetPurchaseMixDataCurrentWeekOrCustom(blVendorCategoryAll, blVendorAll, blItemCategoryAll, purchaseMixItemCategoryValue, vendor, vendorCategorySelectedValue, purchaseMixFromDate, purchaseMixToDate)
                End SyncLock
                Dim lstItemCategory As New List(Of String)

                ' ToTable with distinct set to True gives one row per category, so lstItemCategory
                ' holds no duplicates.
                Dim dtTmp As DataTable = dt.DefaultView.ToTable(True, "ItemCategory")
                For j As Integer = 0 To dtTmp.Rows.Count - 1
                    lstItemCategory.Add(Convert.ToString(dtTmp.Rows(j).Item("ItemCategory")))
                Next
                ' Clone copies only the schema. The added RunningTotal column starts at zero and
                ' is filled in later by GetPurchasesMixDataWithDiagram.
                Dim dtRunningTotal As DataTable = dt.Clone
                dtRunningTotal.Columns.Add(New DataColumn("RunningTotal", GetType(Decimal)))

                Dim lstTransactionDate As New List(Of String)
                Dim dtTransactionDate As DataTable = dt.DefaultView.ToTable(True, "TransactionDate")

                For j As Integer = 0 To dtTransactionDate.Rows.Count - 1
                    lstTransactionDate.Add(dtTransactionDate.Rows(j).Item("TransactionDate"))
                Next

                ' Builds a dense grid of every date paired with every category, in date-major
                ' order. Dates D1 and D2, categories A and B, and data only for (D1, A) give four
                ' rows: (D1, A, amount), (D1, B, 0), (D2, A, 0) and (D2, B, 0). Every series
                ' therefore gets a point on every date.
                For j As Integer = 0 To lstTransactionDate.Count - 1
                    For i As Integer = 0 To lstItemCategory.Count - 1
                        Dim drSelectedRow() As DataRow = dt.Select("TransactionDate = '" & lstTransactionDate(j) & "' AND ItemCategory = '" & lstItemCategory(i).Replace("'", "''") & "'", "", DataViewRowState.CurrentRows)
                        Dim drTmp As DataRow = dtRunningTotal.NewRow

                        ' Only the first matching row is copied. Any further rows for the same
                        ' date and category are not carried into the result.
                        If drSelectedRow.Length > 0 Then
                            drTmp.Item("ItemCategory") = drSelectedRow(0).Item("ItemCategory")
                            drTmp.Item("LineTotExcl") = drSelectedRow(0).Item("LineTotExcl")
                            drTmp.Item("MonthPart") = drSelectedRow(0).Item("MonthPart")
                            drTmp.Item("YearPart") = drSelectedRow(0).Item("YearPart")
                            drTmp.Item("TransactionDate") = drSelectedRow(0).Item("TransactionDate")
                            drTmp.Item("RunningTotal") = 0D
                        Else
                            drTmp.Item("ItemCategory") = lstItemCategory(i)
                            drTmp.Item("LineTotExcl") = 0D
                            drTmp.Item("MonthPart") = Convert.ToDateTime(lstTransactionDate(j), culture).Month
                            drTmp.Item("YearPart") = Convert.ToDateTime(lstTransactionDate(j), culture).Year
                            drTmp.Item("TransactionDate") = lstTransactionDate(j)
                            drTmp.Item("RunningTotal") = 0D
                        End If
                        dtRunningTotal.Rows.Add(drTmp)
                    Next
                Next

                arrList.Add(dtRunningTotal)
                arrList.Add(lstItemCategory)
        End Select

        Return arrList
    End Function

    ''' <summary>
    ''' Disables the purchases-mix group box and removes the panel child at index 1. That call
    ''' throws if the panel has fewer than two children. Then it starts a background load of the
    ''' chart data.
    ''' </summary>
    Private Sub SavePurchasesMixSettings()

        gbPurchasesMix.IsEnabled = False
        spPurchasesMix.Children.RemoveAt(1)

        Dim bgPurchaseMixChart As New System.ComponentModel.BackgroundWorker
        AddHandler bgPurchaseMixChart.DoWork, AddressOf bgPurchaseMix_DoWork
        AddHandler bgPurchaseMixChart.RunWorkerCompleted, AddressOf bgPurchaseMix_RunWorkerCompleted

        ' The control values are read here on the UI thread, because the worker thread cannot
        ' touch controls. The order is time frame, vendor category text, vendor category value,
        ' vendor text, item category text, item category value, from date and to date.
        Dim arrList As New ArrayList
        arrList.Add(cboPurchasesMixTimeFrame.SelectedIndex)
        arrList.Add(cboVendorCategory.Text)
        arrList.Add(cboVendorCategory.SelectedValue)
        arrList.Add(cboVendors.Text)
        arrList.Add(cboPurchasesMixItemCategory.Text)
        arrList.Add(cboPurchasesMixItemCategory.SelectedValue)
        arrList.Add(dpPurchasesMixFromDate.EditValue)
        arrList.Add(dpPurchasesMixToDate.EditValue)
        ' The ArrayList reaches the DoWork handler as its argument.
        bgPurchaseMixChart.RunWorkerAsync(arrList)


    End Sub

End Class
End Namespace
