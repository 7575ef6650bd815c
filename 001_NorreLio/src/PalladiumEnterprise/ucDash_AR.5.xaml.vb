' Handles events for the Accounts Receivable dashboard: exporting a widget's grid to an Excel
' file, saving a widget's settings and closing its settings panel, and filling date ranges from a
' time-frame choice. It also saves the dashboard layout as XML and restores it. When no stored
' layout holds an Element node, or loading fails, it falls back to a fixed default set of seven
' group boxes. Both load paths fill lstWidgetsTagsCollection, and that list decides which items
' are selected in lstBoxAddWidgets. The data helpers add an "<< All >>" row to lookup tables, turn
' that marker into flags for dal queries, and pass the open-orders settings to a BackgroundWorker.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml

Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
    Partial Public Class ucDash_AR
        Inherits System.Windows.Controls.UserControl

        ''' <summary>
        ''' The sender must be a Button whose DataContext is the DevExpress ButtonInfo. The
        ''' ButtonInfo's Tag names the widget, and that name picks both the suggested file name and
        ''' which table view is exported.
        ''' </summary>
        Private Sub btnExport_Click(sender As Object, e As System.Windows.RoutedEventArgs)
            Dim btn As DevExpress.Xpf.Editors.ButtonInfo = CType(CType(sender, System.Windows.Controls.Button).DataContext, DevExpress.Xpf.Editors.ButtonInfo)
            If btn Is Nothing Then Return

            ' Each branch below compares the tag to a widget constant without regard to case. A
            ' tag that matches none of the six, including the due-balances tag, does nothing.
            Dim tag As String = btn.Tag.ToString()
            Dim ss As New Microsoft.Win32.SaveFileDialog
            ss.Filter = "Excel (*.xls)|*.xls;"
            Dim Filename As String
            If StrComp(tag, AROpenOrders_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                ss.FileName = "Account Receivable Open Orders"
                ' ShowDialog returns a nullable Boolean. Only True makes the condition true: False
                ' and Nothing both fail, so a cancelled dialog exports nothing.
                If Not ss.ShowDialog = False Then
                    Filename = ss.FileName
                    ' Len returns an Integer that is read as a Boolean, so only a non-empty file
                    ' name exports. TextExportMode.Text writes cell values as their displayed
                    ' text.
                    If Len(Filename) Then tableAROpenOrdersView.ExportToXls(Filename, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
                End If
            ElseIf StrComp(tag, AROpenQuotes_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                ss.FileName = "Account Receivable Open Quotes"
                If Not ss.ShowDialog = False Then
                    Filename = ss.FileName
                    If Len(Filename) Then tableAROpenQuotesView.ExportToXls(Filename, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
                End If
            ElseIf StrComp(tag, Sales_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                ss.FileName = "Account Receivable Sales"
                If Not ss.ShowDialog = False Then
                    Filename = ss.FileName
                    If Len(Filename) Then tableSalesView.ExportToXls(Filename, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
                End If
            ElseIf StrComp(tag, SalesMix_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                ss.FileName = "Account Receivable Sales Mix"
                If Not ss.ShowDialog = False Then
                    Filename = ss.FileName
                    If Len(Filename) Then tableSalesMixView.ExportToXls(Filename, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
                End If
            ElseIf StrComp(tag, CustomerSales_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                ss.FileName = "Account Receivable Customer Sales"
                If Not ss.ShowDialog = False Then
                    Filename = ss.FileName
                    If Len(Filename) Then tableCustomerSalesView.ExportToXls(Filename, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
                End If
            ElseIf StrComp(tag, SalesComparison_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                ss.FileName = "New vs Old Customer Sales Comparison"
                If Not ss.ShowDialog = False Then
                    Filename = ss.FileName
                    If Len(Filename) Then tableSalesComparisonView.ExportToXls(Filename, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))
                End If
            End If
        End Sub

        ''' <summary>
        ''' The settings are saved first, while the filter panel's controls still hold the user's
        ''' choices. Only then is the panel hidden and the Settings toggle reset to unchecked.
        ''' </summary>
        Private Sub btnSalesComparisonSaveSettings_Click(sender As Object, e As System.Windows.RoutedEventArgs)
            SaveSalesComparisonSettings()

            gridSalesComparisonFilter.Visibility = System.Windows.Visibility.Collapsed
            tgbEditSettings.Content = "Settings"
            tgbEditSettings.IsChecked = False
        End Sub

        Private Sub btnAROpenOrdersSaveSettings_Click(sender As Object, e As System.Windows.RoutedEventArgs)
            SaveAROpenOrdersSettings()

            gridAROpenOrdersFilter.Visibility = System.Windows.Visibility.Collapsed
            tgbEditSettings.Content = "Settings"
            tgbEditSettings.IsChecked = False
        End Sub

        Private Sub btnAROpenQuotesSaveSettings_Click(sender As Object, e As System.Windows.RoutedEventArgs)
            SaveAROpenQuotesSettings()

            gridAROpenQuotesFilter.Visibility = System.Windows.Visibility.Collapsed
            tgbEditSettings.Content = "Settings"
            tgbEditSettings.IsChecked = False

        End Sub

        Private Sub btnSalesSaveSettings_Click(sender As Object, e As System.Windows.RoutedEventArgs)
            SaveSalesSettings()

            spSalesChild.Visibility = System.Windows.Visibility.Collapsed
            tgbEditSettings.Content = "Settings"
            tgbEditSettings.IsChecked = False
        End Sub

        ''' <summary>
        ''' Each index sets the From and To pickers. Index 0 starts on the first of the current
        ''' month, so on the 15th the range is the 1st to the 15th. Index 1 goes back seven days, so
        ''' on the 15th it starts on the 8th. Index 2 starts at mSysVariables.dteCurrentYearBegan.
        ''' The Date values are turned into text when they are assigned to Text.
        ''' </summary>
        Private Sub cboSalesTimeFrame_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
            Select Case cboSalesTimeFrame.SelectedIndex
                Case 0
                    dpSalesFromDate.Text = New Date(Today.Year, Today.Month, 1)
                    dpSalesToDate.Text = Date.Today
                Case 1
                    dpSalesFromDate.Text = Date.Today.AddDays(-7)
                    dpSalesToDate.Text = Date.Today
                Case 2
                    dpSalesFromDate.Text = mSysVariables.dteCurrentYearBegan
                    dpSalesToDate.Text = Date.Today
                    dpSalesFromDate.IsEnabled = True
                    dpSalesToDate.IsEnabled = True
            End Select
            ' Only index 2 lets the user edit the dates. Any other index locks the pickers. That
            ' includes -1, when nothing is selected, which leaves the dates unchanged.
            If cboSalesTimeFrame.SelectedIndex <> 2 Then
                dpSalesFromDate.IsEnabled = False
                dpSalesToDate.IsEnabled = False
            End If
        End Sub

        Private Sub btnDueBalancesSaveSettings_Click(sender As Object, e As System.Windows.RoutedEventArgs)
            SaveDueBalancesSettings()

            spDueBalancesChild.Visibility = System.Windows.Visibility.Collapsed
            tgbEditSettings.Content = "Settings"
            tgbEditSettings.IsChecked = False
        End Sub

        Private Sub btnSalesMixSaveSettings_Click(sender As Object, e As System.Windows.RoutedEventArgs)
            SaveSalesMixSettings()

            spSalesMixChild.Visibility = System.Windows.Visibility.Collapsed
            tgbEditSettings.Content = "Settings"
            tgbEditSettings.IsChecked = False
        End Sub

        ''' <summary>
        ''' This works the same way as the Sales time frame: index 0 covers the month so far, index
        ''' 1 the last seven days, and index 2 runs from mSysVariables.dteCurrentYearBegan and
        ''' unlocks the pickers.
        ''' </summary>
        Private Sub cboSalesMixTimeFrame_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
            Select Case cboSalesMixTimeFrame.SelectedIndex
                Case 0
                    dpSalesMixFromDate.Text = New Date(Today.Year, Today.Month, 1)
                    dpSalesMixToDate.Text = Date.Today
                Case 1
                    dpSalesMixFromDate.Text = Date.Today.AddDays(-7)
                    dpSalesMixToDate.Text = Date.Today
                Case 2
                    dpSalesMixFromDate.Text = mSysVariables.dteCurrentYearBegan
                    dpSalesMixToDate.Text = Date.Today
                    dpSalesMixFromDate.IsEnabled = True
                    dpSalesMixToDate.IsEnabled = True
            End Select
            If cboSalesMixTimeFrame.SelectedIndex <> 2 Then
                dpSalesMixFromDate.IsEnabled = False
                dpSalesMixToDate.IsEnabled = False
            End If
        End Sub

        ''' <summary>
        ''' The layout control writes its arrangement as XML into an in-memory stream, which is then
        ''' handed to clGlobalSet under the key "AccountsReceivable". LoadLayout reads from the same
        ''' key.
        ''' </summary>
        Public Sub SaveLayout()
            Dim ms As New MemoryStream
            Dim xWriter As XmlWriter = XmlWriter.Create(ms)
            flcDashboard.WriteToXML(xWriter)
            ' Closing the writer flushes the buffered XML into ms before ms is passed on. With
            ' default XmlWriter settings, the MemoryStream itself stays open.
            xWriter.Close()
            Dim gs As New clGlobalSet(clGlobalSet.PalladiumApplication.Enterprise)
            gs.SaveDashbordLayout("AccountsReceivable", ms)
        End Sub

        Public Sub LoadLayout()
            ' Any exception while loading is caught, whatever was added before the failure is
            ' cleared, and the default dashboard is drawn.
            Try
                Dim g As New clGlobalSet(clGlobalSet.PalladiumApplication.Enterprise)
                Dim ms As MemoryStream = g.LoadDashboardLayout("AccountsReceivable")

                Dim xReader As XmlReader = XmlReader.Create(ms)


                ' Length is a Long that is read as a Boolean, so an empty stored layout skips
                ' straight to the default dashboard.
                If ms.Length Then
                    Dim elEfound As Boolean = False
                    ' Scans nodes until the first one named "Element". A layout that parses but
                    ' holds no such node is treated like a first run.
                    While xReader.Read
                        If xReader.Name = "Element" Then
                            elEfound = True
                            Exit While
                        End If
                    End While

                    If elEfound = False Then
                        'first time loading widgets by default appear on screen.
                        'save widgets tags in our lstWidgetsTagsCollection collection
                        DrawNewDashboard()
                    Else
                        ' The layout is fetched again because xReader has already moved forward
                        ' through ms during the scan. Reading from that stream would start after
                        ' the Element node.
                        Dim layoutReader As XmlReader = XmlReader.Create(g.LoadDashboardLayout("AccountsReceivable"))
                        flcDashboard.ReadFromXML(layoutReader)

                        ' Rebuilds the tag list from the restored children. Only GroupBox children
                        ' count, so any other element in the layout adds no tag.
                        For CtrIdx As Integer = 0 To flcDashboard.Children.Count - 1
                            Dim x As DevExpress.Xpf.LayoutControl.GroupBox = TryCast(flcDashboard.Children(CtrIdx), DevExpress.Xpf.LayoutControl.GroupBox)
                            If x IsNot Nothing Then
                                lstWidgetsTagsCollection.Add(x.Tag)
                            End If
                        Next
                        SetSelectedItemsInWidgetListBox()
                    End If
                Else
                    'first time loading widgets by default appear on screen.
                    'save widgets tags in our lstWidgetsTagsCollection collection
                    DrawNewDashboard()
                End If

                xReader.Close()
            Catch ex As Exception
                ' The children and tags added before the failure are removed first, so the default
                ' boxes and tags are not mixed with the ones from a partly read layout.
                flcDashboard.Children.Clear()
                lstWidgetsTagsCollection.Clear()
                DrawNewDashboard()
            End Try
        End Sub

        ''' <summary>
        ''' Places the seven group boxes at positions 0 to 6 in a fixed order and records each tag
        ''' in the same order. The tags must match the Tag strings of the list box items for
        ''' SetSelectedItemsInWidgetListBox to select them.
        ''' </summary>
        Private Sub DrawNewDashboard()
            flcDashboard.Children.Insert(0, gbDueBalances)
            lstWidgetsTagsCollection.Add(DueBalances_GroupBoxName_Tag)

            flcDashboard.Children.Insert(1, gbAROpenOrders)
            lstWidgetsTagsCollection.Add(AROpenOrders_GroupBoxName_Tag)

            flcDashboard.Children.Insert(2, gbAROpenQuotes)
            lstWidgetsTagsCollection.Add(AROpenQuotes_GroupBoxName_Tag)

            flcDashboard.Children.Insert(3, gbSales)
            lstWidgetsTagsCollection.Add(Sales_GroupBoxName_Tag)

            flcDashboard.Children.Insert(4, gbSalesMix)
            lstWidgetsTagsCollection.Add(SalesMix_GroupBoxName_Tag)

            flcDashboard.Children.Insert(5, gbCustomerSales)
            lstWidgetsTagsCollection.Add(CustomerSales_GroupBoxName_Tag)

            flcDashboard.Children.Insert(6, gbSalesComparison)
            lstWidgetsTagsCollection.Add(SalesComparison_GroupBoxName_Tag)

            'select Widgets in ListBox (appear left side) as per lstWidgetsTagsCollection
            SetSelectedItemsInWidgetListBox()
        End Sub

        ''' <summary>
        ''' Adds each list item whose Tag is in lstWidgetsTagsCollection to the selection. It never
        ''' clears SelectedItems, so items that are already selected stay selected.
        ''' </summary>
        Private Sub SetSelectedItemsInWidgetListBox()
            'select Widgets in ListBox (appear left side) as per lstWidgetsTagsCollection
            For Each lbei As DevExpress.Xpf.Editors.ListBoxEditItem In lstBoxAddWidgets.Items
                If lstWidgetsTagsCollection.Contains(lbei.Tag.ToString) Then
                    lstBoxAddWidgets.SelectedItems.Add(lbei)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Adds a row at index 0 with "&lt;&lt; All &gt;&gt;" in the first two columns. This puts
        ''' the all-categories choice at the top of a bound list. The table from dal must have at
        ''' least two columns.
        ''' </summary>
        Private Function GetCustomerCategoryData() As DataTable
            Dim data As New DataTable
            data = dal.GetCustomerCategoryData
            Dim Row As DataRow
            Row = data.NewRow
            Row(0) = "<< All >>"
            Row(1) = "<< All >>"
            data.Rows.InsertAt(Row, 0)
            Return data
        End Function

        ''' <summary>
        ''' The "&lt;&lt; All &gt;&gt;" check ignores case. When it matches, dal receives
        ''' isAllCategory = True along with the marker text as the category. The added top row fills
        ''' only column 0.
        ''' </summary>
        Private Function GetCustomersData(customerCategory As String) As DataTable
            Dim data As New DataTable
            Dim isAllCategory As Boolean = False
            If StrComp(customerCategory, "<< All >>", CompareMethod.Text) = 0 Then
                isAllCategory = True
            Else
                isAllCategory = False
            End If

            data = dal.GetCustomersData(isAllCategory, customerCategory)
            Dim Row As DataRow
            Row = data.NewRow
            Row(0) = "<< All >>"
            data.Rows.InsertAt(Row, 0)
            Return data
        End Function

        Private Function GetAROpenOrdersData(customerCategory As String, customerCategorySelectedValue As String,
                                        customer As String, openOrderReqFromDate As Date, openOrderReqToDate As Date) As DataTable
            Dim data As New DataTable
            Dim isAllCategory As Boolean = False
            Dim isAllCustomers As Boolean = False

            ' Taken together, the four branches set isAllCategory when the category text equals
            ' "<< All >>" and isAllCustomers when the customer text does. Unlike GetCustomersData,
            ' Equals here is case-sensitive, so "<< all >>" counts as a real name.
            If customerCategory.Equals("<< All >>") AndAlso customer.Equals("<< All >>") Then
                'all categories all customers
                isAllCategory = True
                isAllCustomers = True
            ElseIf customerCategory.Equals("<< All >>") AndAlso Not customer.Equals("<< All >>") Then
                'all categories same customers
                isAllCategory = True
                isAllCustomers = False
            ElseIf Not customerCategory.Equals("<< All >>") AndAlso customer.Equals("<< All >>") Then
                'same category all customers
                isAllCategory = False
                isAllCustomers = True
            ElseIf Not customerCategory.Equals("<< All >>") AndAlso Not customer.Equals("<< All >>") Then
                'same category same customers
                isAllCategory = False
                isAllCustomers = False
            End If

            ' Locking on dal lets only one thread at a time run this query among code that also
            ' locks on dal. Note that the customer text comes before the category's selected value
            ' in the argument list.
            SyncLock dal
                data = dal.GetAROpenOrdersData(isAllCategory, isAllCustomers, customer, customerCategorySelectedValue, openOrderReqFromDate, openOrderReqToDate)
            End SyncLock
            Return data
        End Function

        Private Sub SaveAROpenOrdersSettings()
            ' The group box is disabled while the query runs. RemoveRange(1, 2) removes the two
            ' children after the first one, so spAROpenOrders must hold at least three children or
            ' the call throws.
            gbAROpenOrders.IsEnabled = False
            spAROpenOrders.Children.RemoveRange(1, 2)

            ' Each save creates a new worker with its own handlers attached, so several saves can
            ' have workers running at once.
            Dim bg As New BackgroundWorker
            AddHandler bg.DoWork, AddressOf bgOpenOrders_DoWork
            AddHandler bg.RunWorkerCompleted, AddressOf bgOpenOrders_RunWorkerCompleted

            ' The settings are read here on the UI thread, because WPF controls cannot be read
            ' from the worker thread. The list's order is a contract: category text, category
            ' selected value, customer text, from date, to date. Code that unpacks it must use
            ' these positions.
            Dim coll As New ArrayList
            coll.Add(cboCustomerCategory.Text)
            coll.Add(cboCustomerCategory.SelectedValue)
            coll.Add(cboCustomers.Text)
            coll.Add(dpAROpenOrdersReqFromDate.EditValue)
            coll.Add(dpAROpenOrdersReqToDate.EditValue)

            bg.RunWorkerAsync(coll)
        End Sub
    End Class
End Namespace
