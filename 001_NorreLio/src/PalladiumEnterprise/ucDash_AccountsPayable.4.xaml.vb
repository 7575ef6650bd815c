' Code-behind for a WPF accounts-payable dashboard built on a DevExpress flow layout
' (flcDashboard) that holds five widget group boxes. Choosing a vendor category refills the vendor
' combo. Export buttons write a widget's grid to an .xls file. Each widget's save-settings button,
' or the refresh-all button, re-applies that widget's filters and closes its settings panel. The
' layout is saved to and restored from XML through clGlobalSet under the key "AccountsPayable",
' and lstWidgetsTagsCollection records which widgets are on the dashboard so the add-widgets list
' box can show them as selected. Data helpers prepend a "<< All >>" row to lookup tables and turn
' that choice into fetch-all flags for dal.
Imports System.ComponentModel
Imports DevExpress.Xpf.Layout
Imports System.Windows
Imports DevExpress.Xpf.LayoutControl
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraPrinting
Imports DevExpress.Utils
Imports DevExpress.Xpf.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraCharts
Imports System.IO
Imports System.Xml
Imports System.Data
Imports DevExpress.XtraEditors.Controls
Imports System.Linq
Imports System.Windows.Controls
Imports NorreLio.Palladium.Entity
Imports NorreLio.Palladium.Controls
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common
Imports DevExpress.ClipboardSource.SpreadsheetML
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.DataAccess.Repository

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDash_AccountsPayable
    Inherits System.Windows.Controls.UserControl
    Implements INotifyPropertyChanged


#Region " Declaration "

#End Region

#Region " Combobox Selection changed "

    ''' <summary>
    ''' Cascades the vendor-category choice into the vendor combo, rebuilding the vendor list on
    ''' every category change.
    ''' </summary>
    Private Sub cboVendorCategory_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ' Convert.ToString turns a Nothing SelectedValue into an empty string, so with no category
        ' selected the vendor query runs for an empty category instead of fetching all.
        Dim vendorData = GetVendorsData(Convert.ToString(cboVendorCategory.SelectedValue))
        ' Projects each row into an anonymous item with a combined display text, e.g. name "V100"
        ' and description "Bolts" give "V100 (Bolts)"; for the inserted "<< All >>" row the
        ' description is null, so the combined text is "<< All >> ()".
        cboVendors.ItemsSource = From row In vendorData
                     Select strVendName = row.Field(Of String)("strVendName"),
                         strVendDesc = row.Field(Of String)("strVendDesc"),
                         strVendNameVendDesc = row.Field(Of String)("strVendName") + " (" + row.Field(Of String)("strVendDesc") + ")"


        'Set First Row as Selected Value in Vendor Lookup Edit on change of Vendor Category
        ' Index 0 is the "<< All >>" row inserted by GetVendorsData. The vendor selection is
        ' reset for every category.
        cboVendors.SelectedIndex = 0
    End Sub


#End Region

#Region " Save Settings "

    ''' <summary>
    ''' Refreshes every widget by re-running each widget's settings-save routine in turn, so each
    ''' one uses whatever is currently in its filter controls.
    ''' </summary>
    Private Sub btnRefreshAllWidgets_Click(sender As Object, e As RoutedEventArgs)
        SaveAPOpenOrdersSettings()
        SaveAPOpenQuotesSettings()
        SavePurchasesSettings()
        SavePurchasesMixSettings()
        SavePurchaseComparisonSettings()
    End Sub

    Private Sub btnExport_Click(sender As Object, e As RoutedEventArgs)
        ' The sender must be a Button whose DataContext is the group box header's ButtonInfo;
        ' DirectCast passes Nothing through, and the check below then skips the export.
        Dim info As DevExpress.Xpf.Editors.ButtonInfo = DirectCast(CType(sender, System.Windows.Controls.Button).DataContext, DevExpress.Xpf.Editors.ButtonInfo)
        If info IsNot Nothing Then

            'Code to Export Datatable to Excel File
            Dim gbIdentifier As String = info.Tag.ToString()

            Dim strExportExcelFilePath As String
            Dim objSfd As New Microsoft.Win32.SaveFileDialog()
            objSfd.Filter = "Excel (*.xls)|*.xls;"

            ' The button's Tag selects the grid, compared case-insensitively; there is no branch
            ' for the PurchasesMix tag, so an unmatched tag exports nothing.
            If StrComp(gbIdentifier, APOpenOrders_GroupBoxName_Tag, CompareMethod.Text) = 0 Then   'Open Order Updates
                objSfd.FileName = "Account Payable Open Orders"
                If objSfd.ShowDialog() = True Then
                    strExportExcelFilePath = objSfd.FileName
                    ' Len returns the name's length, and any non-zero value counts as True.
                    If Len(strExportExcelFilePath) Then 'Make sure that a File name has been selected 
                        ' TextExportMode.Text writes each cell's displayed text, so formatted
                        ' values appear in the file as they do on screen.
                        tableAPOpenOrdersView.ExportToXls(strExportExcelFilePath, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
                    End If
                End If
            ElseIf StrComp(gbIdentifier, APOpenQuotes_GroupBoxName_Tag, CompareMethod.Text) = 0 Then   'Open Quotes
                objSfd.FileName = "Account Payable Open Quotes"
                If objSfd.ShowDialog() = True Then
                    strExportExcelFilePath = objSfd.FileName
                    If Len(strExportExcelFilePath) Then 'Make sure that a File name has been selected 
                        tableAPOpenQuotesView.ExportToXls(strExportExcelFilePath, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
                    End If
                End If
            ElseIf StrComp(gbIdentifier, Purchases_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                objSfd.FileName = "Account Payable Purchases"
                If objSfd.ShowDialog() = True Then
                    strExportExcelFilePath = objSfd.FileName
                    If Len(strExportExcelFilePath) Then 'Make sure that a File name has been selected 
                        tableAPPurchasesView.ExportToXls(strExportExcelFilePath, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
                    End If
                End If
            ElseIf StrComp(gbIdentifier, PurchaseComparison_GroupBoxName_Tag, CompareMethod.Text) = 0 Then   'Purchase Analysis
                objSfd.FileName = "New vs Old Vendor Purchases Comparison"
                If objSfd.ShowDialog() = True Then
                    strExportExcelFilePath = objSfd.FileName
                    If Len(strExportExcelFilePath) Then 'Make sure that a File name has been selected 
                        tablePurchaseComparisonView.ExportToXls(strExportExcelFilePath, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Saving also hides this widget's filter panel and resets tgbEditSettings, the toggle shared
    ''' by all widgets, to its unchecked "Settings" state.
    ''' </summary>
    Private Sub btnPurchaseComparisonSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SavePurchaseComparisonSettings()
        gridPurchaseComparisonFilter.Visibility = Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

    ''' <summary>
    ''' Per-widget export handler that calls ExportToXls without options, so the grid's default
    ''' export settings apply, unlike the Text-mode export in btnExport_Click.
    ''' </summary>
    Private Sub btnAPOpenOrdersExport_Click(sender As Object, e As RoutedEventArgs)
        'Code to Export Datatable to Excel File        
        Dim strExportExcelFilePath As String

        Dim objSfd As New Microsoft.Win32.SaveFileDialog()
        objSfd.FileName = "Account Payable Open Orders"
        objSfd.Filter = "Excel (*.xls)|*.xls;"

        If objSfd.ShowDialog() = True Then
            strExportExcelFilePath = objSfd.FileName
            If Len(strExportExcelFilePath) Then 'Make sure that a File name has been selected 
                tableAPOpenOrdersView.ExportToXls(strExportExcelFilePath)
            End If
        End If
    End Sub

    Private Sub btnAPOpenQuotesExport_Click(sender As Object, e As RoutedEventArgs)
        'Code to Export Datatable to Excel File        
        Dim strExportExcelFilePath As String

        Dim objSfd As New Microsoft.Win32.SaveFileDialog()
        objSfd.FileName = "Account Payable Open Quotes"
        objSfd.Filter = "Excel (*.xls)|*.xls;"

        If objSfd.ShowDialog() = True Then
            strExportExcelFilePath = objSfd.FileName
            If Len(strExportExcelFilePath) Then 'Make sure that a File name has been selected 
                tableAPOpenQuotesView.ExportToXls(strExportExcelFilePath)
            End If
        End If
    End Sub

    Private Sub btnPurchasesExport_Click(sender As Object, e As RoutedEventArgs)
        'Code to Export Datatable to Excel File        
        Dim strExportExcelFilePath As String

        Dim objSfd As New Microsoft.Win32.SaveFileDialog()
        objSfd.FileName = "Account Payable Purchases"
        objSfd.Filter = "Excel (*.xls)|*.xls;"

        If objSfd.ShowDialog() = True Then
            strExportExcelFilePath = objSfd.FileName
            If Len(strExportExcelFilePath) Then 'Make sure that a File name has been selected 
                tableAPPurchasesView.ExportToXls(strExportExcelFilePath)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same save-then-close sequence as the other widgets: the filters are applied, then the Open
    ''' Orders filter grid is collapsed and the shared toggle is reset.
    ''' </summary>
    Private Sub btnAPOpenOrdersSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveAPOpenOrdersSettings()
        gridAPOpenOrdersFilter.Visibility = Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

    Private Sub btnAPOpenQuotesSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SaveAPOpenQuotesSettings()
        gridAPOpenQuotesFilter.Visibility = Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

    Private Sub btnPurchasesSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SavePurchasesSettings()
        spPurchasesChild.Visibility = Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

    ''' <summary>
    ''' Index 0 covers the first of the current month to today, index 1 the last seven days, and
    ''' index 2 the span from mSysVariables.dteCurrentYearBegan to today. Only index 2 unlocks the
    ''' date pickers for manual editing.
    ''' </summary>
    Private Sub cboPurchasesTimeFrame_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Select Case cboPurchasesTimeFrame.SelectedIndex
            Case 0
                dpPurchasesFromDate.Text = New DateTime(DateTime.Today.Year, DateTime.Today.Month, 1)
                dpPurchasesToDate.Text = DateTime.Today
            Case 1
                dpPurchasesFromDate.Text = DateTime.Today.AddDays(-7)
                dpPurchasesToDate.Text = DateTime.Today
            Case 2
                dpPurchasesFromDate.Text = mSysVariables.dteCurrentYearBegan
                dpPurchasesToDate.Text = DateTime.Today
                dpPurchasesFromDate.IsEnabled = True
                dpPurchasesToDate.IsEnabled = True
        End Select

        ' Any index other than 2 locks the pickers, including -1 when nothing is selected; in that
        ' case the dates keep their previous values but cannot be edited.
        If cboPurchasesTimeFrame.SelectedIndex <> 2 Then
            dpPurchasesFromDate.IsEnabled = False
            dpPurchasesToDate.IsEnabled = False
        End If
    End Sub

    Private Sub btnPurchasesMixSaveSettings_Click(sender As Object, e As RoutedEventArgs)
        SavePurchasesMixSettings()
        spPurchasesMixChild.Visibility = Visibility.Collapsed
        tgbEditSettings.Content = "Settings"
        tgbEditSettings.IsChecked = False
    End Sub

    ''' <summary>
    ''' Same time-frame rules as the Purchases widget, applied to the Purchases Mix date pickers.
    ''' </summary>
    Private Sub cboPurchasesMixTimeFrame_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Select Case cboPurchasesMixTimeFrame.SelectedIndex
            Case 0
                dpPurchasesMixFromDate.Text = New DateTime(DateTime.Today.Year, DateTime.Today.Month, 1)
                dpPurchasesMixToDate.Text = DateTime.Today
            Case 1
                dpPurchasesMixFromDate.Text = DateTime.Today.AddDays(-7)
                dpPurchasesMixToDate.Text = DateTime.Today
            Case 2
                dpPurchasesMixFromDate.Text = mSysVariables.dteCurrentYearBegan
                dpPurchasesMixToDate.Text = DateTime.Today
                dpPurchasesMixFromDate.IsEnabled = True
                dpPurchasesMixToDate.IsEnabled = True
        End Select

        If cboPurchasesMixTimeFrame.SelectedIndex <> 2 Then
            dpPurchasesMixFromDate.IsEnabled = False
            dpPurchasesMixToDate.IsEnabled = False
        End If
    End Sub

#End Region

#Region " Save/Load Layout "

    ''' <summary>
    ''' Serializes the current widget arrangement to XML in memory and stores it under the key
    ''' "AccountsPayable".
    ''' </summary>
    Public Sub SaveLayout()
        Dim stream As MemoryStream = New MemoryStream()
        Dim writer As XmlWriter = XmlWriter.Create(stream)
        flcDashboard.WriteToXML(writer)
        ' Closing the writer flushes its buffered XML into the stream; without it the saved layout
        ' could be truncated.
        writer.Close()
        Dim sett As New Palladium.Common.Settings.clGlobalSet(Palladium.Common.Settings.clGlobalSet.PalladiumApplication.Enterprise)
        sett.SaveDashbordLayout("AccountsPayable", stream)
    End Sub

    ''' <summary>
    ''' Restores the saved layout when it contains at least one "Element" node and otherwise draws
    ''' the default five widgets. Any exception discards partial state and falls back to the
    ''' default.
    ''' </summary>
    Public Sub LoadLayout()
        Try
            Dim sett As New Palladium.Common.Settings.clGlobalSet(Palladium.Common.Settings.clGlobalSet.PalladiumApplication.Enterprise)
            Dim stream As MemoryStream = sett.LoadDashboardLayout("AccountsPayable")
            Dim reader As XmlReader = XmlReader.Create(stream)
            ' An empty stored layout means nothing was saved, so the default dashboard is drawn.
            If stream.Length <> 0 Then
                Dim hasElement As Boolean = False
                Do While reader.Read
                    If reader.Name = "Element" Then
                        hasElement = True
                        Exit Do
                    End If
                Loop
                If hasElement = False Then
                    DrawNewDashboard()
                Else
                    ' A fresh stream is loaded because the probe loop above has already consumed
                    ' the first reader.
                    Dim reader1 As XmlReader = XmlReader.Create(sett.LoadDashboardLayout("AccountsPayable"))
                    flcDashboard.ReadFromXML(reader1)
                    ' Rebuilds the tag list from the group boxes actually present after loading,
                    ' so the widget list box reflects the restored layout.
                    For i As Integer = 0 To flcDashboard.Children.Count - 1
                        Dim gb = TryCast(flcDashboard.Children(i), DevExpress.Xpf.LayoutControl.GroupBox)
                        If gb IsNot Nothing Then
                            lstWidgetsTagsCollection.Add(CStr(gb.Tag))
                        End If
                    Next
                    SetSelectedItemsInWidgetListBox()
                End If
            Else
                DrawNewDashboard()
            End If
            reader.Close()
        Catch ex As Exception
            ' Clearing first keeps DrawNewDashboard from adding a second copy of each widget or
            ' tag after a partial load.
            flcDashboard.Children.Clear()
            lstWidgetsTagsCollection.Clear()
            DrawNewDashboard()

        End Try
    End Sub

    ''' <summary>
    ''' Places the five widgets at positions 0 to 4 in a fixed order and records each tag, keeping
    ''' lstWidgetsTagsCollection in step with the layout's children.
    ''' </summary>
    Private Sub DrawNewDashboard()
        flcDashboard.Children.Insert(0, gbAPOpenOrders)
        lstWidgetsTagsCollection.Add(APOpenOrders_GroupBoxName_Tag)
        flcDashboard.Children.Insert(1, gbAPOpenQuotes)
        lstWidgetsTagsCollection.Add(APOpenQuotes_GroupBoxName_Tag)
        flcDashboard.Children.Insert(2, gbPurchases)
        lstWidgetsTagsCollection.Add(Purchases_GroupBoxName_Tag)
        flcDashboard.Children.Insert(3, gbPurchasesMix)
        lstWidgetsTagsCollection.Add(PurchasesMix_GroupBoxName_Tag)
        flcDashboard.Children.Insert(4, gbPurchaseComparison)
        lstWidgetsTagsCollection.Add(PurchaseComparison_GroupBoxName_Tag)

        SetSelectedItemsInWidgetListBox()
    End Sub

    ''' <summary>
    ''' Matches list box items to dashboard widgets by their Tag strings; every item needs a
    ''' non-null Tag, or ToString throws. Items are only ever added to the selection here, never
    ''' removed.
    ''' </summary>
    Private Sub SetSelectedItemsInWidgetListBox()
        For Each lboxItems As DevExpress.Xpf.Editors.ListBoxEditItem In lstBoxAddWidgets.Items
            If lstWidgetsTagsCollection.Contains(lboxItems.Tag.ToString()) Then
                lstBoxAddWidgets.SelectedItems.Add(lboxItems)
            End If
        Next
    End Sub

#End Region

#Region " Data Retrieval "

    ''' <summary>
    ''' Puts "&lt;&lt; All &gt;&gt;" at index 0 in both of the first two columns, so the category
    ''' combo lists it first whichever column it displays or uses as value. The table must have at
    ''' least two columns.
    ''' </summary>
    Private Function GetVendorCategoryData() As DataTable
        Dim dt As New DataTable
        dt = dal.GetVendorCategoryData()

        Dim row As DataRow
        row = dt.NewRow()
        row(0) = "<< All >>"
        row(1) = "<< All >>"
        dt.Rows.InsertAt(row, 0)
        Return dt
    End Function

    ''' <summary>
    ''' The "&lt;&lt; All &gt;&gt;" test ignores case; for any other text the vendors are filtered
    ''' by that category.
    ''' </summary>
    Private Function GetVendorsData(vendorCategory As String) As DataTable
        Dim dt As New DataTable
        Dim isFetchAll As Boolean = False

        If StrComp(vendorCategory, "<< All >>", CompareMethod.Text) = 0 Then
            isFetchAll = True
        Else
            isFetchAll = False
        End If

        dt = dal.GetVendorsData(isFetchAll, vendorCategory)

        Dim row As DataRow
        row = dt.NewRow()
        ' Only the first column is filled; the other columns of the inserted row stay null.
        row(0) = "<< All >>"
        dt.Rows.InsertAt(row, 0)
        Return dt
    End Function

    ''' <summary>
    ''' The four branches reduce to each flag being True exactly when its argument equals "&lt;&lt;
    ''' All &gt;&gt;". Equals here is case-sensitive, unlike the StrComp test in GetVendorsData, and
    ''' a Nothing argument throws. Category text drives the flag, while vendorCategorySelectedValue
    ''' is passed on as the filter key.
    ''' </summary>
    Private Function GetAPOpenOrdersData(vendorCategory As String, vendorCategorySelectedValue As String, vendor As String, openOrderReqFromDate As DateTime, openOrderReqToDate As DateTime) As DataTable
        Dim dt As New DataTable
        Dim isVendorCategoryFetchAll As Boolean = False
        Dim isVendorFetchAll As Boolean = False

        If vendorCategory.Equals("<< All >>") AndAlso vendor.Equals("<< All >>") Then
            isVendorCategoryFetchAll = True
            isVendorFetchAll = True
        ElseIf vendorCategory.Equals("<< All >>") AndAlso Not (vendor.Equals("<< All >>")) Then
            isVendorCategoryFetchAll = True
            isVendorFetchAll = False
        ElseIf Not (vendorCategory.Equals("<< All >>")) AndAlso vendor.Equals("<< All >>") Then
            isVendorCategoryFetchAll = False
            isVendorFetchAll = True
        ElseIf Not (vendorCategory.Equals("<< All >>")) AndAlso Not (vendor.Equals("<< All >>")) Then
            isVendorCategoryFetchAll = False
            isVendorFetchAll = False
        End If

        ' Serialises this query with any other code that locks the same dal instance.
        SyncLock dal
            dt = dal.GetAPOpenOrdersData(isVendorCategoryFetchAll, isVendorFetchAll, vendor, vendorCategorySelectedValue, openOrderReqFromDate, openOrderReqToDate)
        End SyncLock

        Return dt
    End Function

    ''' <summary>
    ''' Starts an asynchronous reload of the Open Orders widget, with the group box disabled until
    ''' the worker finishes.
    ''' </summary>
    Private Sub SaveAPOpenOrdersSettings()
        gbAPOpenOrders.IsEnabled = False

        ' Assumes the summary panel sits at index 1 of spAPOpenOrders; fewer than two children
        ' makes RemoveAt throw.
        spAPOpenOrders.Children.RemoveAt(1) 'Remove summary stackpanel

        Dim bgOpenOrder As New BackgroundWorker
        AddHandler bgOpenOrder.DoWork, AddressOf bgOpenOrder_DoWork
        AddHandler bgOpenOrder.RunWorkerCompleted, AddressOf bgOpenOrder_RunWorkerCompleted
        ' The filter values are read here on the UI thread and passed by position: category text,
        ' category value, vendor text, from date, to date. Whatever reads this list must use the
        ' same order.
        Dim lstOpenOrders As New ArrayList
        lstOpenOrders.Add(cboVendorCategory.Text)
        lstOpenOrders.Add(cboVendorCategory.SelectedValue)
        lstOpenOrders.Add(cboVendors.Text)
        lstOpenOrders.Add(dpAPOpenOrdersReqFromDate.EditValue)
        lstOpenOrders.Add(dpAPOpenOrdersReqToDate.EditValue)
        bgOpenOrder.RunWorkerAsync(lstOpenOrders)
    End Sub


#End Region

End Class
End Namespace
