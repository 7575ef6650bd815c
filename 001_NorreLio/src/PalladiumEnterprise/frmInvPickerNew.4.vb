' Loads one page of inventory items into a picker grid, keeps a shared cache of the last loaded
' list, and works out how many pages exist. RefreshForm copies the current filter choices into
' form fields and starts RefreshFormTask on an STA worker thread. While that thread runs,
' RefreshForm prepares the grid and polls the iWorking flag. It then binds the filtered list, sets
' up paging from a first row-count estimate, and on page 1 runs GetCountTask on a second thread to
' replace that estimate. InteropHelper's shared fields carry the cached list and the filter values
' it was loaded with from one refresh to the next.
Option Explicit On
Imports System.Data.SqlClient
Imports RennoLia
Imports System.Windows.Forms
Imports Palladium.Controls
Imports System.Collections.Generic

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPickerNew
    Inherits System.Windows.Forms.Form

#Region "Variable definitions and assigning values"
    ''' <summary>
    ''' Receives any exception thrown by RefreshFormTask on the worker thread. RefreshForm clears it
    ''' before starting the thread and rethrows it on the UI thread once iWorking drops, so it feeds
    ''' the usual error dialog path.
    ''' </summary>
    Private refreshTaskError As Exception

#End Region

    ''' <summary>
    ''' Runs on the worker thread and must end by clearing iWorking, because RefreshForm waits on
    ''' that flag. On success the result is left in Filteredlists and InteropHelper.Filteredlists.
    ''' On failure the exception escapes to the thread lambda, which stores it and clears the flag.
    ''' </summary>
    Private Sub RefreshFormTask(Optional strSearch As String = "")
        Dim InvInfo As New tblInv
        Dim InvVenInfo As New tblInvVend
        Dim InvCustInfo As New tblInvCust
        ' Mode code passed to every list query: 0 means no customer or vendor filter, 1 vendor, 2
        ' customer, and 3 employee. Modes 1 and 2 apply only when a real entry is selected (index
        ' above 0). The employee check comes afterwards, so it overrides both.
        Dim intCustVend As Integer
        intCustVend = 0
        If iCustVend > 0 Then
            If blnFilterVendor = True Then
                intCustVend = 1
            ElseIf blnFilterCustomer = True Then
                intCustVend = 2
            End If
        End If

        If blnFilterEmployee = True Then
            intCustVend = 3
        End If

        ' Grid columns are defined by CustomLoadControl rather than generated from the bound data.
        ' RefreshForm makes the same call, except that it passes blnFilterEmployee where this call
        ' passes False.
        CType(_pickercontrol.thisView.OptionsBehavior, DevExpress.XtraGrid.Views.Base.ColumnViewOptionsBehavior).AutoPopulateColumns = False
        staticHolder.eh.Dock = DockStyle.Fill
        _pickercontrol.CustomLoadControl(InvInfo, mStrPriceList, blnShowItemCost, False, PL_oCurrentUser.InvShowItemCost)

        ''pick list of inventory types
        ''pick item records and list the children
        InvInfo.intType = 1
        Select Case invToFind
            Case InvTypeFind.ItemService
                InvInfo.intType = "1,4"""
            Case InvTypeFind.Item
                InvInfo.intType = 1
            Case InvTypeFind.Service
                InvInfo.intType = 4
            Case InvTypeFind.Journal
                InvInfo.intType = 5
            Case InvTypeFind.BOMItemsOnly
                InvInfo.intType = 1
            Case InvTypeFind.SNLotTracking
                InvInfo.intType = 1
            Case InvTypeFind.Buyout
                InvInfo.intType = 11
            Case InvTypeFind.NoBarcodeInvItemsOnly
                InvInfo.intType = 1
        End Select
        InvInfo.intType = strInvType

        Dim doForceReload As Object = False

        ' The newest date from tblInv is compared with the date stored with the cached list. If
        ' stored data is older, the cache is stale.
        Dim lastUpdated As Object = tblInv.GetLastDate()
        ' Decides whether the cached InteropHelper.lists can be reused. A reload is forced when
        ' nothing has been loaded yet, the table date has moved on, or the type, price list,
        ' location, vendor, category indexes, find option or employee differ from the values saved
        ' at the last load. Only the first matching branch runs.
        If InteropHelper.ListsDate Is Nothing Then
            doForceReload = True
            InteropHelper.ListsDate = lastUpdated
            InteropHelper.invType = InvInfo.intType
            InteropHelper.PriceList = mStrPriceList
            InteropHelper.invToFind = invToFind
        Else
            If InteropHelper.ListsDate < lastUpdated Then
                doForceReload = True
                InteropHelper.PriceList = mStrPriceList
                InteropHelper.ListsDate = lastUpdated
                InteropHelper.invToFind = invToFind
            ElseIf InvInfo.intType <> InteropHelper.invType Then 'type has changed since last load
                doForceReload = True
                InteropHelper.ListsDate = lastUpdated
                InteropHelper.invType = InvInfo.intType
                InteropHelper.PriceList = mStrPriceList
                InteropHelper.invToFind = invToFind
            ElseIf InteropHelper.PriceList <> mStrPriceList Then
                'price list changed
                doForceReload = True
                InteropHelper.invType = InvInfo.intType
                InteropHelper.PriceList = mStrPriceList
                InteropHelper.invToFind = invToFind
            ElseIf InteropHelper.sLocation <> strLocation Then
                doForceReload = True
                InteropHelper.invToFind = invToFind
            ElseIf InteropHelper.sVendor <> strVendor Then
                doForceReload = True
                InteropHelper.invToFind = invToFind
            ElseIf InteropHelper.sCategory <> iCatIndex.ToString Then
                doForceReload = True
                InteropHelper.invToFind = invToFind
            ElseIf InteropHelper.sSubCategory <> iSubCatIndex.ToString Then
                doForceReload = True
                InteropHelper.invToFind = invToFind
            ElseIf InteropHelper.sSubCategoryGroup <> iSubCatGroupIndex.ToString Then
                doForceReload = True
                InteropHelper.invToFind = invToFind
            ElseIf InteropHelper.invToFind <> invToFind Then
                'find option has changed
                doForceReload = True
                InteropHelper.invToFind = invToFind
            ElseIf InteropHelper.sEmployee <> strEmployee Then
                'sEmployee option has changed
                doForceReload = True
                InteropHelper.invToFind = invToFind
            End If
        End If
        ' The filter values are saved after the comparisons above, whatever the outcome. The next
        ' call therefore compares against what this call used.
        InteropHelper.sLocation = strLocation
        InteropHelper.sVendor = strVendor
        InteropHelper.sEmployee = strEmployee
        InteropHelper.sCategory = iCatIndex.ToString
        InteropHelper.sSubCategory = iSubCatIndex.ToString
        InteropHelper.sSubCategoryGroup = iSubCatGroupIndex.ToString

        Dim strCat As String = ""
        Dim strSubCat As String = ""
        Dim strSubCatGroup As String = ""
        Dim BOMOnly As Boolean = False
        Dim SNLotOnly As Boolean = False

        ' The "<<ALL ...>>" entries in the combo boxes mean no restriction, so they are sent to
        ' the queries as empty strings.
        If strCurrentCategory = "<<ALL Categories>>" Then
            strCat = ""
        Else
            strCat = strCurrentCategory
        End If
        If strCurrentSubCategory = "<<ALL Sub Categories>>" Then
            strSubCat = ""
        Else
            strSubCat = strCurrentSubCategory
        End If
        If strCurrentGroupSubCategory = "<<ALL Sub Category Groups>>" Then
            strSubCatGroup = ""
        Else
            strSubCatGroup = strCurrentGroupSubCategory
        End If

        ' The reload decision is kept on InteropHelper, and the test below reads it from there.
        InteropHelper.blCache = doForceReload

        ' Paging queries need a page number of at least 1, so zero or negative values are raised
        ' to 1.
        If iPageNum <= 0 Then iPageNum = 1
        If invToFind = InvTypeFind.BOMItemsOnly Then
            BOMOnly = True
        End If
        If invToFind = InvTypeFind.SNLotTracking Then
            SNLotOnly = True
        End If
        ' An empty type produces an empty list without querying the database. The binding and
        ' count code downstream still get a non-null list.
        If InvInfo.intType = "" Then
            InteropHelper.lists = New List(Of tblInv)
        Else
            ' Queries run only when there is no cached list or a reload was forced. Otherwise the
            ' list from an earlier refresh is reused as it is.
            If InteropHelper.lists Is Nothing Or InteropHelper.blCache Then
                If lastUpdated IsNot Nothing Then
                    InvInfo.dteLastUpdated = lastUpdated
                End If

                ' In BPTools mode the price list travels on InvInfo and the query is not tied to
                ' the user. Otherwise a user-scoped query runs, and it also takes the price list
                ' and its date when one is set.
                If MainForm.blnBPToolsMode Then
                    InteropHelper.lists = New List(Of tblInv)
                    If mStrPriceList <> "" Then
                        InvInfo.strPricelist = mStrPriceList
                    End If
                    InteropHelper.lists = InvInfo.GettblInvByType(InvInfo, Format(dteCurrentPricelist, "yyyy-MM-dd"), strLocName, _
                                                        intCustVend, pageSize, iPageNum, _
                                                        strSearch, strCat, strSubCat, strSubCatGroup, _
                                                        strVendorSelected, strEmpSelected, BOMOnly, SNLotOnly, strSortColumnName)
                Else
                    InteropHelper.lists = New List(Of tblInv)
                    If mStrPriceList = "" Then
                        InteropHelper.lists = InvInfo.GettblInvByTypeByUser(InvInfo, PL_oCurrentUser.UserName, strLocName, _
                                                            intCustVend, pageSize, iPageNum, _
                                                            strSearch, strCat, strSubCat, strSubCatGroup, _
                                                            strVendorSelected, strEmpSelected, BOMOnly, SNLotOnly, strSortColumnName)
                    Else
                        ''MOD
                        InteropHelper.lists = InvInfo.GettblInvByTypeByUserByPriceList(InvInfo, PL_oCurrentUser.UserName, mStrPriceList, Format(dteCurrentPricelist, "yyyy-MM-dd"), strLocName, _
                                                                    intCustVend, pageSize, iPageNum, strSearch, strCat, strSubCat, strSubCatGroup, _
                                                                    strVendorSelected, strEmpSelected, BOMOnly, SNLotOnly, strSortColumnName)
                    End If
                End If
            End If

            Try
                Dim strPriceListTest As String = ""
                Dim i As Integer = 0
                ' Finds the price list stamped on the first item that has one. Items with an empty
                ' strPricelist are skipped, and the loop stops at the end of the list.
                Do While strPriceListTest = "" And i < InteropHelper.lists.Count
                    strPriceListTest = InteropHelper.lists(i).strPricelist
                    i = i + 1
                Loop
                ' This catches a cached list that belongs to a different price list even when no
                ' reload was forced above. For example, if the items carry "A" while mStrPriceList
                ' is "B", the list is fetched again. An empty list leaves the test value empty, so
                ' any non-empty current price list also triggers a reload.
                If strPriceListTest <> mStrPriceList And doForceReload = False Then
                    doForceReload = True
                    If InteropHelper.lists Is Nothing Or doForceReload Then
                        If lastUpdated IsNot Nothing Then
                            InvInfo.dteLastUpdated = lastUpdated
                        End If
                        If MainForm.blnBPToolsMode Then
                            InteropHelper.lists = New List(Of tblInv)
                            If mStrPriceList <> "" Then
                                InvInfo.strPricelist = mStrPriceList
                            End If
                            InteropHelper.lists = InvInfo.GettblInvByType(InvInfo, Format(dteCurrentPricelist, "yyyy-MM-dd"), strLocName, _
                                                                intCustVend, pageSize, iPageNum, _
                                                                strSearch, strCat, strSubCat, strSubCatGroup, _
                                                                strVendorSelected, strEmpSelected, BOMOnly, SNLotOnly, strSortColumnName)
                        Else
                            InteropHelper.lists = New List(Of tblInv)
                            If mStrPriceList = "" Then
                                InteropHelper.lists = InvInfo.GettblInvByTypeByUser(InvInfo, PL_oCurrentUser.UserName, strLocName, _
                                                                    intCustVend, pageSize, iPageNum, _
                                                                    strSearch, strCat, strSubCat, strSubCatGroup, _
                                                                    strVendorSelected, strEmpSelected, BOMOnly, SNLotOnly, strSortColumnName)
                            Else
                                ''MOD
                                InteropHelper.lists = InvInfo.GettblInvByTypeByUserByPriceList(InvInfo, PL_oCurrentUser.UserName, mStrPriceList, Format(dteCurrentPricelist, "yyyy-MM-dd"), _
                                                                    IIf(IsNothing(strLocName), "All", strLocName), _
                                                                    intCustVend, pageSize, iPageNum, strSearch, strCat, strSubCat, strSubCatGroup, _
                                                                    strVendorSelected, strEmpSelected, BOMOnly, SNLotOnly, strSortColumnName)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' The exception is rethrown unchanged, so it reaches the worker thread's handler
                ' and is then rethrown by RefreshForm.
                Throw
            End Try

        End If

        ' The BOM-only and serial/lot options are applied here, on the client, to the rows already
        ' loaded. The other filters were already applied by the query.
        Filteredlists = InteropHelper.lists
        If invToFind = InvTypeFind.BOMItemsOnly Then
            Filteredlists = Filteredlists.FindAll(AddressOf FindBOM)
        ElseIf invToFind = InvTypeFind.SNLotTracking Then
            Filteredlists = Filteredlists.FindAll(AddressOf FindSNlot)
        Else
            'use default list all filters activated from searchbox
        End If
        InteropHelper.Filteredlists = Filteredlists
        ' Clearing the flag is the signal that releases RefreshForm's wait loop. It must stay the
        ' last step.
        iWorking = False
    End Sub

    ''' <summary>
    ''' Reloads the picker from page 1 with the current filter controls and shows any failure in an
    ''' error dialog. After that, on page 1, it fetches the exact row count to fix the page total.
    ''' It does nothing while the form is still loading.
    ''' </summary>
    Private Sub RefreshForm()
        If blnFormLoading Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' Lets the wait cursor paint before the UI thread is blocked by the work below.
        System.Windows.Forms.Application.DoEvents()
        ' The search text is read once here, on the UI thread, and passed to both worker threads.
        Dim strSearch As String = txtSearch.Text
        Try
            iPageNum = 1
            btnNext.Enabled = True
            btnBack.Enabled = False
            ' The picker control and its grid handlers are created only once. Adding them again on
            ' each refresh would make sort and focus events fire more than once.
            If _pickercontrol Is Nothing Then
                _pickercontrol = New WinPickerControl()
                AddHandler _pickercontrol.thisView.FocusedRowChanged, AddressOf TableView_FocusedRowChanged
                AddHandler _pickercontrol.thisView.EndSorting, AddressOf TableView_CustomSortChanged
            End If

            ' These filter fields are read by RefreshFormTask and GetCountTask. They must be set
            ' from the combo boxes before the threads start.
            iCatIndex = indCurrentCategory
            strCat = strCurrentCategory

            iSubCatIndex = indCurrentSubCategory
            strSubCat = strCurrentSubCategory

            iSubCatGroupIndex = indCurrentGroupSubCategory
            strSubCatGroup = strCurrentGroupSubCategory


            ' Set before the thread starts, so the wait loop below cannot see a false value left
            ' over from an earlier run.
            iWorking = True
            refreshTaskError = Nothing
            strCat = strCurrentCategory
            iCustVend = cboFilterCustVend.SelectedIndex
            strVendor = cboFilterCustVend.Text
            strLocation = cboLocation.Text
            strEmployee = cboFilterEmployee.Text

            ' An error on the worker thread is handed to this thread, which throws it after the
            ' wait below.
            Dim td = New System.Threading.Thread(Sub()
                                                     Try
                                                         RefreshFormTask(strSearch)
                                                     Catch ex As Exception
                                                         refreshTaskError = ex
                                                         iWorking = False
                                                     End Try
                                                 End Sub)
            ' The worker runs in a single-threaded apartment, as the calls it makes need, and not
            ' on a thread-pool thread.
            td.SetApartmentState(Threading.ApartmentState.STA)
            td.Start()

            Dim InvInfo As New tblInv
            Dim InvVenInfo As New tblInvVend
            Dim InvCustInfo As New tblInvCust
            CType(_pickercontrol.thisView.OptionsBehavior, DevExpress.XtraGrid.Views.Base.ColumnViewOptionsBehavior).AutoPopulateColumns = False
            staticHolder.eh.Dock = DockStyle.Fill
            ' Grid column setup runs on the UI thread while the worker loads data.
            _pickercontrol.CustomLoadControl(InvInfo, mStrPriceList, blnShowItemCost, blnFilterEmployee, PL_oCurrentUser.InvShowItemCost)

            ' Blocks the UI thread in 20 ms sleeps until the worker clears iWorking, whether it
            ' succeeded or failed.
            Do While iWorking
                System.Threading.Thread.Sleep(20)
            Loop
            If refreshTaskError IsNot Nothing Then Throw refreshTaskError

            ' The first row's intRecordCount gives a first estimate of the total. An empty list,
            ' or a count of 0, becomes 1, so there is always at least one page.
            If Filteredlists IsNot Nothing AndAlso Filteredlists.Count > 0 Then
                intRowCount = Filteredlists.FirstOrDefault.intRecordCount
            Else
                intRowCount = 1
            End If
            If intRowCount = 0 Then intRowCount = 1

            _pickercontrol.CustomBindControl( _
                                   InteropHelper.Filteredlists, PL_HomeCurrencySymbol, _
                                   txtSearch.Text, mStrPriceList, SalesDecimalQuantity, cn, iCustVend, 1, pageSize)

            ' Page count is the total divided by pageSize, rounded up. For example, 95 rows with
            ' pageSize 20 gives 4.75, so 5 pages. A total of 1 gives a single page.
            numPageNumber.Maximum = Math.Ceiling(intRowCount / pageSize)
            If iPageNum > numPageNumber.Maximum Then iPageNum = numPageNumber.Maximum
            numPageNumber.Value = iPageNum
            lblPage.Text = " of " & Math.Ceiling(intRowCount / pageSize).ToString
            ' Next is disabled when the current page reaches the number of rows loaded. For
            ' example, page 1 with pageSize 50 and 30 rows loaded: 50 >= 30, so Next is off.
            If (iPageNum * pageSize) >= InteropHelper.Filteredlists.Count Then
                btnNext.Enabled = False
            End If
            EnablePaging()
            Try
                ' isLoading is true while the control is swapped into the panel and the search is
                ' reapplied, then false again below. Errors raised while swapping the control are
                ' ignored.
                _pickercontrol.isLoading = True
                _pickercontrol.Dock = DockStyle.Fill
                pnlInventory.Controls.Clear()
                pnlInventory.Controls.Add(_pickercontrol)
            Catch ex As Exception

            End Try

            ' A non-empty search box is applied again as a grid filter over the newly bound rows.
            If Len(txtSearch.Text) > 0 Then
                'run the search
                _pickercontrol.grdControl_FilterChanged(txtSearch.Text)
            End If
            _pickercontrol.isLoading = False
            GoodToGo()
        Catch ex As Exception
            ' Any failure, including one rethrown from the worker, hides the OK button and shows
            ' the error.
            OK_Button.Visible = False
            ErrorDialog.Show(ex, Me)
        Finally
            ' Always runs: the form is marked not dirty, the shared connection is closed if it is
            ' open, and the cursor is restored.
            _isDirty = False
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
                Me.Cursor = Cursors.Default
            Catch
            End Try

        End Try
        System.Windows.Forms.Application.DoEvents()
        Try
            ' The exact count is fetched only for page 1. Its result replaces the estimate taken
            ' from intRecordCount, and the page maximum and label are recalculated from it.
            If iPageNum = 1 Then
                iWorkingCount = True
                Dim tc = New System.Threading.Thread(Sub() GetCountTask(strSearch))
                tc.SetApartmentState(Threading.ApartmentState.STA)
                tc.Start()

                ' Waits for GetCountTask to clear iWorkingCount. Errors in this block are ignored,
                ' so the page total from the first estimate stays in place.
                Do While iWorkingCount
                    System.Threading.Thread.Sleep(20)
                Loop
                If intRowCount = 0 Then intRowCount = 1

                numPageNumber.Maximum = Math.Ceiling(intRowCount / pageSize)
                If iPageNum > numPageNumber.Maximum Then iPageNum = numPageNumber.Maximum
                lblPage.Text = " of " & Math.Ceiling(intRowCount / pageSize).ToString
                EnablePaging()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets intRowCount to the total matching rows for the same filters that RefreshFormTask uses.
    ''' It returns its result only through that field, and clears iWorkingCount as its last step to
    ''' release RefreshForm's wait.
    ''' </summary>
    Public Function GetCountTask(Optional strSearch As String = "")
        Dim InvInfo As New tblInv
        Dim intCustVend As Integer
        intCustVend = 0
        If iCustVend > 0 Then
            If blnFilterVendor = True Then
                intCustVend = 1
            ElseIf blnFilterCustomer = True Then
                intCustVend = 2
            End If
        End If

        If blnFilterEmployee = True Then
            intCustVend = 3
        End If

        ''pick list of inventory types
        ''pick item records and list the children
        InvInfo.intType = 1
        ' The count queries take strInvType directly. An empty type gives a count of 0, which
        ' RefreshForm then raises to 1.
        InvInfo.intType = strInvType

        Dim strCat As String = ""
        Dim strSubCat As String = ""
        Dim strSubCatGroup As String = ""
        Dim BOMOnly As Boolean = False
        Dim SNLotOnly As Boolean = False
        ' Same mapping as in RefreshFormTask: the "<<ALL ...>>" entries become empty strings so
        ' the count matches the listed rows.
        If strCurrentCategory = "<<ALL Categories>>" Then
            strCat = ""
        Else
            strCat = strCurrentCategory
        End If
        If strCurrentSubCategory = "<<ALL Sub Categories>>" Then
            strSubCat = ""
        Else
            strSubCat = strCurrentSubCategory
        End If
        If strCurrentGroupSubCategory = "<<ALL Sub Category Groups>>" Then
            strSubCatGroup = ""
        Else
            strSubCatGroup = strCurrentGroupSubCategory
        End If
        If iPageNum <= 0 Then iPageNum = 1

        If invToFind = InvTypeFind.BOMItemsOnly Then
            BOMOnly = True
        End If
        If invToFind = InvTypeFind.SNLotTracking Then
            SNLotOnly = True
        End If
        If InvInfo.intType = "" Then
            intRowCount = 0
        Else
            ' The same three query variants as the list load, chosen the same way: BPTools mode
            ' first, then with or without a price list.
            If MainForm.blnBPToolsMode Then
                intRowCount = InvInfo.GettblInvByTypeCount(strInvType,
                                                           Format(dteCurrentPricelist, "yyyy-MM-dd"), strLocName,
                                            intCustVend, pageSize, iPageNum,
                                            strSearch, strCat, strSubCat, strSubCatGroup,
                                            strVendorSelected, strEmpSelected, BOMOnly, SNLotOnly, strSortColumnName, mStrPriceList)
            Else
                If mStrPriceList = "" Then
                    intRowCount = InvInfo.GettblInvByTypeByUserCount(strInvType,
                                            PL_oCurrentUser.UserName, strLocName,
                                            intCustVend, pageSize, iPageNum,
                                            strSearch, strCat, strSubCat, strSubCatGroup,
                                            strVendorSelected, strEmpSelected, BOMOnly, SNLotOnly, strSortColumnName)
                Else
                    ''mod
                    intRowCount = InvInfo.GettblInvByTypeByUserByPriceListCount(strInvType,
                                            PL_oCurrentUser.UserName, mStrPriceList, Format(dteCurrentPricelist, "yyyy-MM-dd"),
                                            strLocName, intCustVend, pageSize, iPageNum,
                                            strSearch, strCat, strSubCat, strSubCatGroup,
                                            strVendorSelected, strEmpSelected, BOMOnly, SNLotOnly, strSortColumnName)
                End If
            End If
        End If
        iWorkingCount = False
    End Function

    ''' <summary>
    ''' Handles the end of a grid sort by turning the first sort column into an "ORDER BY"-style
    ''' string for server-side sorting. For example, strPartNumber ascending becomes "strPartNumber
    ''' asc". The page is then reloaded through PageNavigation.
    ''' </summary>
    Private Function TableView_CustomSortChanged(sender As Object, e As Object)
        Try
            If _pickercontrol IsNot Nothing Then
                ' With no sort column, FirstOrDefault yields Nothing and reading .Column throws.
                ' The empty Catch below absorbs that, so nothing is reloaded.
                Dim _sortColumn As Object = _pickercontrol.thisView.SortInfo.FirstOrDefault.Column
                Dim colName As String
                Dim colOrder As String
                ' If the sort has not changed, the method returns early. This stops the reload
                ' from re-triggering itself.
                If strColumnName.Equals(_sortColumn.Name.ToString) AndAlso strColumnOrder.Equals(_sortColumn.SortOrder.ToString) Then
                    Return 0
                Else
                    If _sortColumn.SortOrder.ToString IsNot Nothing Then
                        strColumnName = String.Empty
                        strSortColumnName = String.Empty
                        strColumnName = _sortColumn.Name.ToString
                        strSortColumnName = _sortColumn.Name.ToString
                        strColumnOrder = _sortColumn.SortOrder.ToString
                        If strColumnOrder.ToLower = "ascending" Then
                            strSortColumnName &= " asc"
                        Else
                            strSortColumnName &= " desc"
                        End If
                        PageNavigation()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Moving the grid's focused row re-runs GoodToGo.
    ''' </summary>
    Private Function TableView_FocusedRowChanged(sender As Object, e As Object)
        GoodToGo()
    End Function

    ''' <summary>
    ''' Predicate for FindAll that keeps only items flagged to use a bill of materials.
    ''' </summary>
    Private Function FindBOM(ByVal bk As tblInv) As Boolean
        Return bk.bitUseBOM
    End Function

    ''' <summary>
    ''' Keeps items whose intType converts to 1 and that have both serial tracking and expiry
    ''' tracking set. VB's And evaluates all three parts, so a non-numeric intType throws during
    ''' FindAll.
    ''' </summary>
    Private Function FindSNlot(ByVal bk As tblInv) As Boolean
        Return CDbl(bk.intType) = 1 And bk.bitInvSerialType _
            And bk.bitTrackExpiryDate
    End Function

    ''' <summary>
    ''' These three predicates compare against the form-level strCat, strSubCat and strSubCatGroup
    ''' set in RefreshForm, not the local copies in RefreshFormTask. Those fields can still hold the
    ''' "&lt;&lt;ALL ...&gt;&gt;" text.
    ''' </summary>
    Private Function FindCategory(ByVal bk As tblInv) As Boolean
        Return bk.strCategory = strCat
    End Function

    Private Function FindSubCategory(ByVal bk As tblInv) As Boolean
        Return bk.strSubCategory = strSubCat
    End Function
    Private Function FindSubCategoryGroup(ByVal bk As tblInv) As Boolean
        Return bk.strSubCategoryGroup = strSubCatGroup
    End Function

    ''' <summary>
    ''' Returns True when any tblInvCust row has this item's part number, and sends a null part
    ''' number as an empty string. Any error is shown in a dialog and gives False. The shared
    ''' connection is closed afterwards, even if it was already open beforehand.
    ''' </summary>
    Private Function ShowFavourites(ByVal bk As tblInv) As Boolean
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim ComObj As SqlClient.SqlCommand = New SqlClient.SqlCommand("select count(*) as counted from tblInvCust (NOLOCK) where strPartNumber = @strPartNumber", cn)
            ComObj.Parameters.AddWithValue("@strPartNumber", If(bk.strPartNumber, ""))
            Dim lngCount As Integer = CInt(ComObj.ExecuteScalar())
            Return lngCount > 0

        Catch ex As Exception
            Call ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Delegates the check to tblInvCat.IsCatForUSer with the item's part number and the current
    ''' user's name.
    ''' </summary>
    Private Function IsCatSecure(ByVal bk As tblInv) As Boolean
        Return tblInvCat.IsCatForUSer(bk.strPartNumber, PL_oCurrentUser.UserName)
    End Function

    Private Function GetFilteredVendInv(ByVal bk As tblInvVend) As Boolean

        ' Builds the same "name - description" text shown in the customer/vendor combo box, so an
        ' item matches only when that text equals the selected strVendor exactly.
        Dim ww As String = bk.strVendName & " - " & bk.strVendDesc
        Return ww = strVendor
    End Function
    Private Function GetFilteredCustInv(ByVal bk As tblInvCust) As Boolean

        ' Customer version of the vendor match. It also compares against strVendor, which holds
        ' the combo text for either kind of filter.
        Dim ww As String = bk.strCustName & " - " & bk.strCustDesc
        Return ww = strVendor
    End Function

    ''customer - customerdesc


End Class

End Namespace
