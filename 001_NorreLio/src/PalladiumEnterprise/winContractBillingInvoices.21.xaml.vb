' Event handlers for the contract billing invoice window: its item grid (dgDocItems shown through
' tableView1), its toolbars and its customer statistics panel. Deleting a row by key or context
' menu keeps at least one row in the grid and then recalculates totals through CalcTotals. Enter
' or Tab in the item number column looks the typed text up through CheckItemExistOrNot, then
' applies it with Vendor or FlxAfterEdit. After that the grid is rebound to its own
' ObservableCollection and focus is moved according to ReferenceProcessDocsSales. Whether a column
' can be edited is worked out again each time focus changes, from the row's item number, the
' customer number and whether btnRecord is enabled. The statistics boxes keep a decimal in Tag
' that decides whether their drill-down buttons open the matching dialog for the customer in
' txtCustomerNumber.
Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports DevExpress.Xpf.Bars
Imports DevExpress.Xpf.Grid
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits Window

#Region "Credit Limit"

#End Region

    ''' <summary>
    ''' A terms change is ignored while blnLoadingInv is set. Otherwise it re-enables payment and
    ''' discount and clears strFinChargeService and strInstallSaleTaxCode, so neither value survives
    ''' a change of terms.
    ''' </summary>
    Private Sub cboTerms_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cboTerms.SelectionChanged
        If blnLoadingInv = True Then Exit Sub

        cboPayment.IsEnabled = True
        nudDiscount.IsEnabled = True
        strFinChargeService = ""
        strInstallSaleTaxCode = ""
    End Sub

    ''' <summary>
    ''' Delete removes the focused row only while btnRecord is enabled. A TextEdit being edited
    ''' keeps the key so it can delete text instead.
    ''' </summary>
    Private Sub dgDocItems_PreviewKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgDocItems.PreviewKeyDown
        If e.Key = Key.Delete AndAlso btnRecord.IsEnabled Then
            'Allow del in row edit mode
            If TypeOf tableView1.ActiveEditor Is DevExpress.Xpf.Editors.TextEdit Then
                Exit Sub
            End If

            ' Deleting the only visible row adds a fresh new row straight away, so the grid is
            ' never left empty. Setting e.Handled stops the grid from running its own Delete
            ' handling on top of this.
            If dgDocItems.VisibleRowCount = 1 Then
                tableView1.DeleteRow(tableView1.FocusedRowHandle)
                e.Handled = True
                tableView1.AddNewRow()
            Else
                tableView1.DeleteRow(tableView1.FocusedRowHandle)
                e.Handled = True
            End If

            ' Totals are recalculated after either branch so they match the rows that remain.
            CalcTotals(True)
        End If

        If tableView1.FocusedColumn.FieldName = "strNumbers" Then
            Select Case e.Key
                Case Key.Enter
                Case Key.Tab
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Handles Enter and Tab in the grid. The quantity and item number columns have special commit
    ''' logic here, and afterwards the item number column's lock is refreshed for every key.
    ''' </summary>
    Private Sub tableView1_PreviewKeyDown(sender As Object, e As KeyEventArgs)
        Dim objEdit As DevExpress.Xpf.Editors.TextEdit

        If e.Key = Key.Enter Or e.Key = Key.Tab Then
            ' In Description mode, leaving the quantity column moves focus one row down and calls
            ' ButtonRemove_Click. The grid is then rebound and focus is put back on that next
            ' row's quantity. The handle is read after the increment, so the row saved is the one
            ' below.
            If tableView1.FocusedColumn.FieldName = "strQty" And ReferenceProcessDocsSales = mEnums.PL_Processing.Description Then
                tableView1.FocusedRowHandle = tableView1.FocusedRowHandle + 1
                Dim rowHandleToBeSetFocusTo = tableView1.FocusedRowHandle
                ButtonRemove_Click(Nothing, Nothing)
                Dim objCollection = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
                ' Binding a temporary empty collection and then the original list makes the grid
                ' rebind to the same items. That is why focus and the focused column are set again
                ' right afterwards.
                dgDocItems.ItemsSource = New ObservableCollection(Of TestObject)()
                dgDocItems.ItemsSource = objCollection
                tableView1.FocusedRowHandle = rowHandleToBeSetFocusTo
                tableView1.FocusedColumn = dgDocItems.Columns("strQty")

                Exit Sub
            End If

            If tableView1.FocusedColumn.FieldName = "strNumbers" Then
                ' The editor's whole text is selected and taken as the search text. If no TextEdit
                ' is active, strAutoSearch stays empty and none of the lookup branches below run.
                objEdit = TryCast(tableView1.ActiveEditor, DevExpress.Xpf.Editors.TextEdit)
                strAutoSearch = String.Empty

                If objEdit IsNot Nothing Then
                    objEdit.SelectionStart = 0
                    objEdit.SelectionLength = TryCast(tableView1.ActiveEditor, DevExpress.Xpf.Editors.TextEdit).Text.Length
                    strAutoSearch = objEdit.Text
                End If

                Dim currentRow = tableView1.FocusedRowHandle

                Dim blnIsInserted As Boolean = CBool(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("blnIsInserted")))

                ' There are four cases. A non-blank search on a row not yet inserted runs the
                ' lookup. An inserted row with blank text is cleared. An inserted row with text is
                ' cleared and searched again through Vendor. A non-inserted row with blank text is
                ' left alone.
                If String.IsNullOrWhiteSpace(strAutoSearch) = False And blnIsInserted = False Then
                    ' When CheckItemExistOrNot returns False, the text goes to Vendor and focus
                    ' stays on this row's quantity. Otherwise FlxAfterEdit applies the item, a new
                    ' row is added, and the next focus depends on the processing mode.
                    If CheckItemExistOrNot(strAutoSearch) = False Then
                        Vendor(strAutoSearch)

                        Dim objCollection = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
                        dgDocItems.ItemsSource = New ObservableCollection(Of TestObject)()
                        dgDocItems.ItemsSource = objCollection
                        tableView1.FocusedRowHandle = currentRow
                        tableView1.FocusedColumn = dgDocItems.Columns("strQty")

                        dgDocItems.Columns("strQty").Focus()
                    Else
                        FlxAfterEdit(1, tableView1.FocusedRowHandle, strAutoSearch, False, False, False, False, False, False)
                        Dim objCollection1 = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
                        dgDocItems.ItemsSource = New ObservableCollection(Of TestObject)()
                        dgDocItems.ItemsSource = objCollection1
                        tableView1.AddNewRow()

                        ' Invoice and Description modes go back to the quantity of the edited row.
                        ' SaleOrder calls ButtonRemove_Click, and SaleQuote moves focus to the
                        ' item number column.
                        If ReferenceProcessDocsSales = mEnums.PL_Processing.Invoice Then
                            tableView1.FocusedRowHandle = currentRow
                            tableView1.FocusedColumn = dgDocItems.Columns("strQty")
                        End If

                        If ReferenceProcessDocsSales = mEnums.PL_Processing.SaleOrder Then
                            ButtonRemove_Click(Nothing, Nothing)
                        End If

                        If ReferenceProcessDocsSales = mEnums.PL_Processing.SaleQuote Then
                            tableView1.FocusedColumn = dgDocItems.Columns("strNumbers")
                        End If

                        If ReferenceProcessDocsSales = mEnums.PL_Processing.Description Then
                            tableView1.FocusedRowHandle = currentRow
                            tableView1.FocusedColumn = dgDocItems.Columns("strQty")
                        End If
                    End If

                ElseIf blnIsInserted = True And String.IsNullOrWhiteSpace(strAutoSearch) = True Then
                    ClearFocusedRow()
                ElseIf blnIsInserted = True And String.IsNullOrWhiteSpace(strAutoSearch) = False Then
                    ClearFocusedRow()
                    Vendor(strAutoSearch)
                End If
            End If
        End If

        'Locks strNumbers (from 2646)
        If tableView1.FocusedColumn.FieldName = "strNumbers" Then
            ' The item number column can be edited only while a customer number is entered. Unlike
            ' EnableOrDisableColumns, this check ignores btnRecord.
            If String.IsNullOrWhiteSpace(txtCustomerNumber.Text) = True Then
                tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            Else
                tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.True
            End If
        End If
        'END 2653
    End Sub

    Private Sub txtContractPrice_PreviewTextInput(ByVal sender As Object, ByVal e As TextCompositionEventArgs)

        ' The pattern matches any character outside 0-9, and a match marks the input as handled,
        ' which rejects it. For example, typing "7" gets through, while "." or "-" is blocked, so
        ' only whole digits can be typed.
        Dim objRegEx As New System.Text.RegularExpressions.Regex("[^0-9]+") 'regular expression

        e.Handled = objRegEx.IsMatch(e.Text)
    End Sub

    Private Sub tableView1_FocusedColumnChanged(sender As Object, e As FocusedColumnChangedEventArgs)
        EnableOrDisableColumns()
    End Sub

    'Handles Column locks if no Accno is entered
    Private Sub EnableOrDisableColumns()
        ' AllowEditing is a column property, so the lock set from the focused row's state applies
        ' to every row of that column until focus moves again and this runs once more.
        Select Case tableView1.FocusedColumn.FieldName
            ' Detail columns stay locked until the focused row has an item number. After that they
            ' can be edited only while btnRecord is enabled.
            Case "strLocations", "strDescription", "strUnit", "strQty", "strPrice", "strDiscount", "strTaxCodes", "strTaxs"
                If String.IsNullOrWhiteSpace(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strNumbers"))) Then
                    tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.False
                Else
                    If btnRecord.IsEnabled Then
                        tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.True
                    Else
                        tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.False
                    End If
                End If
            Case "strNumbers"
                'Locks strNumbers (from 2646)
                If String.IsNullOrWhiteSpace(txtCustomerNumber.Text) = True Then
                    tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.False
                Else
                    'END 2653
                    If btnRecord.IsEnabled Then
                        tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.True
                    Else
                        tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.False
                    End If
                End If
            Case "strAmount" 'Allows Enabling strAmount when there is Acc No
                If String.IsNullOrWhiteSpace(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strNumbers"))) Then
                    tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.False
                    dgDocItems.Columns("strTaxs").AllowEditing = DevExpress.Utils.DefaultBoolean.False
                Else
                    If btnRecord.IsEnabled Then
                        ' The amount column also needs blnARAllowProcessTotal. The tax column
                        ' follows only the item number and btnRecord, and it is set here alongside
                        ' the amount column.
                        If blnARAllowProcessTotal = True Then
                            tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.True
                        Else
                            tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.False
                        End If
                        dgDocItems.Columns("strTaxs").AllowEditing = DevExpress.Utils.DefaultBoolean.True
                    Else
                        tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.False
                        dgDocItems.Columns("strTaxs").AllowEditing = DevExpress.Utils.DefaultBoolean.False
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The find-location command is available only while the ship-to box holds non-blank text.
    ''' </summary>
    Private Sub txtShipTo_TextChanged(ByVal sender As Object, ByVal e As TextChangedEventArgs)
        If String.IsNullOrWhiteSpace(txtShipTo.Text) = False Then
            cmdFindLocation.IsEnabled = True
        Else
            cmdFindLocation.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' The context-menu delete acts on the row under the menu, taken from GridMenu.MenuInfo, not on
    ''' the focused row. It applies the same keep-one-row rule and totals recalculation as the
    ''' Delete key.
    ''' </summary>
    Private Sub deleteRowItem_ItemClick_1(sender As Object, e As ItemClickEventArgs)
        If btnRecord.IsEnabled Then
            Dim ci = TryCast(tableView1.GridMenu.MenuInfo, GridCellMenuInfo)
            If ci IsNot Nothing AndAlso ci.Row IsNot Nothing Then
                If dgDocItems.VisibleRowCount = 1 Then
                    tableView1.DeleteRow(ci.Row.RowHandle.Value)
                    tableView1.AddNewRow()
                Else
                    tableView1.DeleteRow(ci.Row.RowHandle.Value)
                End If
                CalcTotals(True)
            End If
        End If
    End Sub

    Private Sub insertRowItem_ItemClick(sender As Object, e As ItemClickEventArgs)
        If btnRecord.IsEnabled Then
            Dim ci = TryCast(tableView1.GridMenu.MenuInfo, GridCellMenuInfo)
            If ci IsNot Nothing AndAlso ci.Row IsNot Nothing Then
                Dim items = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
                ' A blank TestObject is inserted at the list index of the row under the context
                ' menu, which pushes that row down by one. Rows without a list index, such as the
                ' new-item row, get the blank row at the end of the list.
                Dim listIndex As Integer = dgDocItems.GetListIndexByRowHandle(ci.Row.RowHandle.Value)
                ' A list index below zero, or one past the list's end, falls back to Count, so the
                ' blank row is appended.
                If listIndex < 0 OrElse listIndex > items.Count Then listIndex = items.Count
                items.Insert(listIndex, New TestObject())
                dgDocItems.ItemsSource = items
            End If
        End If
    End Sub

    Private Sub frmContractBill_SizeChanged(sender As Object, e As SizeChangedEventArgs)
        ' Both toolbar trays are stretched to the window's full width whenever it is resized.
        tbtMain.Width = Me.Width
        tbtSub.Width = Me.Width
    End Sub

    Private Sub frmContractBill_StateChanged(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' One handler serves three toolbars. FindName returns Nothing when the template has no part
    ''' with that name, so each part is checked before use.
    ''' </summary>
    Private Sub tbMain_SizeChanged(sender As Object, e As SizeChangedEventArgs) Handles tbMain.SizeChanged, tbMainSub.SizeChanged, tbSub.SizeChanged
        Dim toolBar As ToolBar = TryCast(sender, ToolBar)

        Dim overflowGrid = TryCast(toolBar.Template.FindName("OverflowGrid", toolBar), FrameworkElement)
        If overflowGrid IsNot Nothing Then
            ' The overflow grid shows only while some items overflow. The main panel border then
            ' gets an 11-unit right margin, and a zero margin otherwise.
            overflowGrid.Visibility = If(toolBar.HasOverflowItems, Visibility.Visible, Visibility.Collapsed)
        End If

        Dim mainPanelBorder = TryCast(toolBar.Template.FindName("MainPanelBorder", toolBar), FrameworkElement)
        If mainPanelBorder IsNot Nothing Then
            mainPanelBorder.Margin = If(toolBar.HasOverflowItems, New Thickness(0, 0, 11.0, 0), New Thickness(0))
        End If

    End Sub

    'Enables/Disables Links
    Private Sub txtStatsAccBalance_TextChanged(ByVal sender As Object, ByVal e As TextChangedEventArgs) Handles txtStatsAccBalance.TextChanged
        ' For each statistics box, Tag holds the numeric value behind the displayed text. Empty
        ' text resets Tag to 0D and disables the button. Otherwise the button is enabled only when
        ' Tag is non-zero; for example, a Tag of 0 keeps it disabled whatever the text shows. Tag
        ' is converted implicitly to Decimal, so it must hold a number or Nothing, which converts
        ' to 0.
        If txtStatsAccBalance.Text.Length = 0 Then
            txtStatsAccBalance.Tag = 0D 'Has to be Tag
            btnStatsAccBalance.IsEnabled = False
            Exit Sub
        End If
        Dim dblTemp As Decimal = 0
        dblTemp = txtStatsAccBalance.Tag
        btnStatsAccBalance.IsEnabled = Not (dblTemp = 0)
    End Sub

    Private Sub txtStatsOpenOrders_TextChanged(ByVal sender As Object, ByVal e As TextChangedEventArgs) Handles txtStatsOpenOrders.TextChanged
        If txtStatsOpenOrders.Text.Length = 0 Then
            txtStatsOpenOrders.Tag = 0D 'Has to be Tag
            btnStatsOpenOrders.IsEnabled = False
            Exit Sub
        End If
        Dim dblTemp As Decimal = 0
        dblTemp = txtStatsOpenOrders.Tag
        btnStatsOpenOrders.IsEnabled = Not (dblTemp = 0)
    End Sub

    Private Sub txtStatsOpenQuotes_TextChanged(ByVal sender As Object, ByVal e As TextChangedEventArgs) Handles txtStatsOpenQuotes.TextChanged

        If txtStatsOpenQuotes.Text.Length = 0 Then
            txtStatsOpenQuotes.Tag = 0D 'Has to be Tag
            btnStatsOpenQuotes.IsEnabled = False
            Exit Sub
        End If
        Dim dblTemp As Decimal = 0
        dblTemp = txtStatsOpenQuotes.Tag
        btnStatsOpenQuotes.IsEnabled = Not (dblTemp = 0)
    End Sub

    Private Sub txtStatsCreditAvailable_TextChanged(ByVal sender As Object, ByVal e As TextChangedEventArgs) Handles txtStatsCreditAvailable.TextChanged

        ' Credit available is also disabled when it shows "N/A". Unlike the other boxes, its Tag
        ' is not reset here.
        If txtStatsCreditAvailable.Text.Length = 0 Or txtStatsCreditAvailable.Text = "N/A" Then
            btnStatsCreditAvailable.IsEnabled = False
            Exit Sub
        End If
        Dim dblTemp As Decimal = 0
        dblTemp = txtStatsCreditAvailable.Tag
        btnStatsCreditAvailable.IsEnabled = Not (dblTemp = 0)
    End Sub

    Private Sub btnStatsOpenQuotes_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnStatsOpenQuotes.Click
        ' Each drill-down needs a customer number. It fills a frmSalesDocInfo for that customer
        ' and shows it modally, so the invoice window waits until the dialog closes.
        If Len(txtCustomerNumber.Text) = 0 Then Exit Sub
        Dim frmSales As New frmSalesDocInfo
        frmSales.LoadQuotes(txtCustomerNumber.Text)
        frmSales.ShowDialog()
    End Sub

    Private Sub btnStatsOpenOrders_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnStatsOpenOrders.Click

        If Len(txtCustomerNumber.Text) = 0 Then Exit Sub
        Dim frmSales As New frmSalesDocInfo
        frmSales.LoadOpenOrders(txtCustomerNumber.Text)
        frmSales.ShowDialog()
    End Sub

    Private Sub btnStatsAccBalance_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnStatsAccBalance.Click
        If Len(txtCustomerNumber.Text) = 0 Then Exit Sub
        Dim frmSales As New frmSalesDocInfo
        frmSales.LoadOutstandingOverdueInvoices(txtCustomerNumber.Text)
        frmSales.ShowDialog()
    End Sub

    Private Sub btnStatsCreditAvailable_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnStatsCreditAvailable.Click
        ' This dialog has no customer-number check. It receives the credit limit formatted in the
        ' customer's currency, along with the current statistics texts and the temporary-limit
        ' flag and expiry date.
        Dim frmCredit As New frmCreditInfo
        frmCredit.LoadCreditInfo(frmCreditInfo.ModuleType.AR, txtCustomerNumber.Text, oCurrencyFormat.FormatNumberToCurrency(decCreditLimitAmount, strCustCurrencyCode), txtStatsAccBalance.Text, txtStatsOpenOrders.Text, txtStatsCreditAvailable.Text, blnTemporaryLimitSet, dteCreditLimitExpiryDate)
        frmCredit.ShowDialog()
    End Sub
    Private Sub dgDocItems_SelectionChanged(sender As Object, e As GridSelectionChangedEventArgs) Handles dgDocItems.SelectionChanged
        ' A change of selection refreshes the warehouse information label for the focused row.
        SetWarehouseDetailsInLabel(True)
    End Sub
    ''' <summary>
    ''' The label is cleared first, so stale details never remain. It then returns without a lookup
    ''' when there is no bound list, no selection (only when called from a selection change) or no
    ''' item number on the focused row. Exceptions are swallowed, which leaves the label empty.
    ''' </summary>
    Private Sub SetWarehouseDetailsInLabel(isFromSelectionChanged As Boolean)
        Try
            lblWHInfo.Content = String.Empty
            If dgDocItems.ItemsSource Is Nothing Then
                Exit Sub
            End If
            If isFromSelectionChanged = True Then
                If dgDocItems.SelectedItems.Count = 0 Then
                    Exit Sub
                End If
            End If
            If dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strNumbers")) Is Nothing Or String.IsNullOrWhiteSpace(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strNumbers"))) Then
                Exit Sub
            End If
            GetWarehouseDetails()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This does the same warehouse lookup, but only when the bound list holds exactly one item.
    ''' With any other count, the label is left as it is.
    ''' </summary>
    Private Sub SetWarehouseDetailsWhenOnlyOneRow()
        Try
            If dgDocItems.ItemsSource Is Nothing Then
                Exit Sub
            End If
            If (CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))).Count = 1 Then
                lblWHInfo.Content = String.Empty
                If dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strNumbers")) Is Nothing Or String.IsNullOrWhiteSpace(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strNumbers"))) Then
                    Exit Sub
                End If
                GetWarehouseDetails()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub tableView1_HiddenEditor(sender As Object, e As EditorEventArgs)

    End Sub
End Class
End Namespace
