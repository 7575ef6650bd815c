' Shows the inventory items for one bin at one location in a grid, so the user can tick which
' items the bin allows and set a maximum quantity for each. The constructor receives the bin, the
' location and two lists of InvBinExt. When the window loads it fills the category and account-set
' filters and then calls RefreshItems. RefreshItems loads the DataTable once, overlays the entries
' from listInvBinExt onto it, and filters its DefaultView. When PL_BinAllow is False, ticking an
' item runs a check against listInvBinExtAll, so the item stays allowed in only one bin at the
' location; the user is asked before it is moved. OK and Cancel only set DialogResult, and the
' table and both lists are public fields, so their state is still reachable after the window
' closes.
Imports System.Windows
Imports System.Windows.Controls
Imports Palladium.Controls.PalComponents
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Public Class winAssignItemsToBin

#Region "Class Constructors and Declarations"

    ''' <summary>
    ''' Window_Loaded and every RefreshItems call create a new instance from the current connection
    ''' string.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL
    Dim blnActiveflg As Boolean = False
    ''' <summary>
    ''' The constructor sets this and strLocationName. Together they are the key for the DAL item
    ''' query and the tblInvLocBin lookup, and the bin check compares them with the entries in
    ''' listInvBinExtAll.
    ''' </summary>
    Dim strBinCode As String
    Dim strLocationName As String
    ''' <summary>
    ''' This table is the grid's source. It is loaded from the DAL only while it is Nothing or
    ''' empty, so later refreshes keep the user's edits and only change the filter.
    ''' </summary>
    Public dtInvBinExt As New DataTable
    ''' <summary>
    ''' Holds item entries for this bin that were supplied by the caller. RefreshItems copies them
    ''' onto dtInvBinExt, matching rows by strPartNumber.
    ''' </summary>
    Public listInvBinExt As New List(Of InvBinExt)
    ''' <summary>
    ''' Holds entries for items across the bins at this location. The single-bin check searches it
    ''' and also sets bitAllowed on its entries.
    ''' </summary>
    Public listInvBinExtAll As New List(Of InvBinExt)
    ''' <summary>
    ''' When True, Window_Loaded keeps the loaded decMaximumQty and bitAllowed values instead of
    ''' resetting them.
    ''' </summary>
    Public blnAdjMode As Boolean = False
    ''' <summary>
    ''' RefreshItems returns at once until Window_Loaded sets this, so any refresh requested while
    ''' the combos are still being filled does nothing.
    ''' </summary>
    Public blnisLoaded As Boolean = False
    Enum AssignItemGridCols
        Code
        Description
        MaxQty
        BitAllowed
        BitDefault
        OnHand
        Alloc
        Avail
    End Enum

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Both lists are reference types, so the bin check changes the same objects the caller passed
    ''' in. blnEditMode is stored as blnAdjMode.
    ''' </summary>
    Sub New(strBinCode As String, strLocationName As String, listInvBinExt As List(Of InvBinExt), listInvBinExtAll As List(Of InvBinExt), Optional blnEditMode As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.strBinCode = strBinCode
        Me.strLocationName = strLocationName
        Me.listInvBinExt = listInvBinExt
        Me.listInvBinExtAll = listInvBinExtAll
        Me.Title = "Assign Items to Bin: " + strBinCode
        blnAdjMode = blnEditMode
    End Sub

#End Region

#Region "Class Events"

    ''' <summary>
    ''' The order matters: the combos are filled and set to "--All--" first, then blnisLoaded opens
    ''' the RefreshItems guard, and only after that are the default values applied to the loaded
    ''' rows.
    ''' </summary>
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        ' Create Data Access Layer Instance
        dal = New Global.Palladium.DAL.DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

        Try
            ' Load all Combobox items
            LoadItemCategory()
            LoadAccountSet()

            ' Select the first item in the dropdowns by default
            cmbCategory.SelectedIndex = 0
            cmbAccSet.SelectedIndex = 0

            blnisLoaded = True

            ' Refresh items
            RefreshItems()

            ' If ItemList is empty and Multiple Bins is Active
            If (listInvBinExt Is Nothing OrElse listInvBinExt.Count = 0) And mSystemVariables.PL_BinAllow Then
                If Not dtInvBinExt Is Nothing And dtInvBinExt.Rows.Count > 0 Then
                    For i As Integer = 0 To dtInvBinExt.Rows.Count - 1
                        If blnAdjMode = False Then
                            dtInvBinExt.Rows(i)("decMaximumQty") = 0
                            dtInvBinExt.Rows(i)("bitAllowed") = 1
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            ' Errors go to the shared ErrorDialog with a new blank Forms.Form as its owner. They
            ' are not rethrown, so the window stays open.
            Dim dlgErr As New System.Windows.Forms.Form
            mSystemVariables.ErrorDialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, dlgErr, False)
        End Try

    End Sub

    Private Sub Window_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)

    End Sub

    ''' <summary>
    ''' Nothing is validated here, because every edit is already stored in dtInvBinExt and the
    ''' lists.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As RoutedEventArgs) Handles btnOk.Click
        Try
            DialogResult = True
            Me.Close()
        Catch ex As Exception
            Dim frrErr As New System.Windows.Forms.Form
            mSystemVariables.ErrorDialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, frrErr, False)
        End Try

    End Sub

    ''' <summary>
    ''' Cancel does not undo changes already made to dtInvBinExt or listInvBinExtAll; only
    ''' DialogResult tells the two outcomes apart.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
        DialogResult = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each change of text filters again. The table is not reloaded, because it already has rows.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As TextChangedEventArgs)
        ' Refresh items
        RefreshItems()
    End Sub

    ''' <summary>
    ''' Only rows whose IsAllowEditing is True are changed. The same index i is used for the table
    ''' row and for the grid row. Each row ticked this way goes through CheckAllowBin, which may
    ''' show a prompt for that row. Unticking does nothing more, because CheckAllowBin acts only on
    ''' ticked cells.
    ''' </summary>
    Private Sub chkSelectAll_Checked(sender As Object, e As RoutedEventArgs)

        If Not dtInvBinExt Is Nothing And dtInvBinExt.Rows.Count > 0 Then
            For i As Integer = 0 To dtInvBinExt.Rows.Count - 1
                If CType(dtInvBinExt.Rows(i)("IsAllowEditing"), Boolean) = True Then
                    dtInvBinExt.Rows(i)("bitAllowed") = chkSelectAll.IsChecked
                    dgItems.SetCellValue(i, "bitAllowed", chkSelectAll.IsChecked)
                    CheckAllowBin(i)
                End If
            Next
        End If


    End Sub

    Private Sub cmbCategory_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        RefreshItems()
    End Sub

    Private Sub cmbAccSet_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        RefreshItems()
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As RoutedEventArgs)
        RefreshItems()
    End Sub

    ''' <summary>
    ''' Works in three stages: load the table once, overlay the entries from listInvBinExt, then
    ''' build a RowFilter from the search text and the two combos and bind the grid.
    ''' </summary>
    Public Sub RefreshItems()
        Try
            If blnisLoaded = False Then
                Return
            End If

            ' Create Data Access Layer Instance
            dal = New Global.Palladium.DAL.DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

            ' Sorting the DefaultView by strPartNumber and copying it with ToTable makes the
            ' table's own row order the sorted order.
            If dtInvBinExt Is Nothing OrElse dtInvBinExt.Rows.Count = 0 Then
                ' Get Items for Selected Location and Bins 
                dtInvBinExt = dal.GetItemsForInvLocationBin(strBinCode, strLocationName)

                dtInvBinExt.DefaultView.Sort = "strPartNumber ASC"
                dtInvBinExt = dtInvBinExt.DefaultView.ToTable
            End If

            ' Changes to listInvBinExt from Add Item Window
            If Not dtInvBinExt Is Nothing And dtInvBinExt.Rows.Count > 0 AndAlso (Not listInvBinExt Is Nothing AndAlso listInvBinExt.Count > 0) Then
                ' These two counts choose the baseline: every row is first set to the state held
                ' by most of the list, and then only the list entries that need it are copied
                ' over.
                Dim checkAll = listInvBinExt.Where(Function(x) x.bitAllowed = True).Count
                Dim uncheckAll = listInvBinExt.Where(Function(x) x.bitAllowed = False).Count

                ' Case where every list entry is allowed. Every row becomes allowed with maximum
                ' 0, and then only the entries with a quantity above 0 are written back. For
                ' example, 4 allowed entries of which one has decMaximumQty 5 give all rows True
                ' and 0, except that one row, which gets 5.
                If checkAll = listInvBinExt.Count Then
                    Array.ForEach(dtInvBinExt.AsEnumerable.ToArray(), Sub(dr)
                                                                          dr("bitAllowed") = True
                                                                          dr("decMaximumQty") = 0D
                                                                      End Sub)
                    For Each row In listInvBinExt.Where(Function(x) x.decMaximumQty > 0).ToList
                        Dim i = row
                        ' First throws if the part number is not in the table. The outer Catch
                        ' then shows the error, and the rest of the overlay and filtering is
                        ' skipped.
                        Dim dtRow = dtInvBinExt.AsEnumerable.Where(Function(dr) dr("strPartNumber") = i.strPartNumber).First
                        ' Written as the decimal value itself, so fractional quantities are kept.
                        dtRow("decMaximumQty") = i.decMaximumQty
                        dtRow("bitAllowed") = i.bitAllowed
                    Next
                ElseIf uncheckAll = listInvBinExt.Count Then
                    Array.ForEach(dtInvBinExt.AsEnumerable.ToArray(), Sub(dr)
                                                                          dr("bitAllowed") = False
                                                                          dr("decMaximumQty") = 0D
                                                                      End Sub)
                    For Each row In listInvBinExt.Where(Function(x) x.decMaximumQty > 0).ToList
                        Dim i = row
                        Dim dtRow = dtInvBinExt.AsEnumerable.Where(Function(dr) dr("strPartNumber") = i.strPartNumber).First
                        dtRow("decMaximumQty") = i.decMaximumQty
                        dtRow("bitAllowed") = i.bitAllowed
                    Next
                Else
                    ' Case where the list is mixed; a tie counts as allowed. For example, 3
                    ' allowed and 2 disallowed entries give a baseline of True. Every entry with a
                    ' quantity is copied, and then the 2 disallowed entries are copied, so every
                    ' entry that differs from the baseline ends up in the table.
                    If checkAll >= uncheckAll Then
                        Array.ForEach(dtInvBinExt.AsEnumerable.ToArray(), Sub(dr)
                                                                              dr("bitAllowed") = True
                                                                              dr("decMaximumQty") = 0D
                                                                          End Sub)
                        ' Once the Item is checked checked with Max Qty > 0, need to refresh the Qty and default bin by setting the bitAllowed.
                        For Each row In listInvBinExt.Where(Function(x) x.decMaximumQty > 0).ToList
                            Dim i = row
                            Dim dtRow = dtInvBinExt.AsEnumerable.Where(Function(dr) dr("strPartNumber") = i.strPartNumber).First
                            dtRow("decMaximumQty") = i.decMaximumQty
                            dtRow("bitAllowed") = i.bitAllowed
                        Next
                        For Each row In listInvBinExt.Where(Function(x) x.bitAllowed = False).ToList
                            Dim i = row
                            Dim dtRow = dtInvBinExt.AsEnumerable.Where(Function(dr) dr("strPartNumber") = i.strPartNumber).First
                            dtRow("decMaximumQty") = i.decMaximumQty
                            dtRow("bitAllowed") = i.bitAllowed
                        Next
                    Else
                        Array.ForEach(dtInvBinExt.AsEnumerable.ToArray(), Sub(dr)
                                                                              dr("bitAllowed") = False
                                                                              dr("decMaximumQty") = 0D
                                                                          End Sub)
                        ' Once the Item is checked checked with Max Qty > 0, need to refresh the Qty and default bin by setting the bitAllowed.
                        For Each row In listInvBinExt.Where(Function(x) x.decMaximumQty > 0).ToList
                            Dim i = row
                            Dim dtRow = dtInvBinExt.AsEnumerable.Where(Function(dr) dr("strPartNumber") = i.strPartNumber).First
                            dtRow("decMaximumQty") = i.decMaximumQty
                            dtRow("bitAllowed") = i.bitAllowed
                        Next
                        For Each row In listInvBinExt.Where(Function(x) x.bitAllowed = True).ToList
                            Dim i = row
                            Dim dtRow = dtInvBinExt.AsEnumerable.Where(Function(dr) dr("strPartNumber") = i.strPartNumber).First
                            dtRow("decMaximumQty") = i.decMaximumQty
                            dtRow("bitAllowed") = i.bitAllowed
                        Next
                    End If
                End If
            End If

            ' Filter the Items by Search String, Category, and Account Set
            If Not dtInvBinExt Is Nothing Then
                Dim strSearch As String = String.Empty
                Dim strCategory As String = String.Empty
                Dim strAccountSet As String = String.Empty

                ' The search text must appear in either the part number or the description. Empty
                ' text gives LIKE '%%', which leaves no search restriction.
                strSearch = "(strPartNumber LIKE '%" + EscapeFilterValue(txtSearch.Text.Trim) + "%' OR strDesc LIKE '%" + EscapeFilterValue(txtSearch.Text.Trim) + "%') "

                ' Index 0 is "--All--", so no category clause is added for it.
                If cmbCategory.SelectedIndex > 0 Then
                    strCategory = " AND strCategory LIKE '%" + EscapeFilterValue(cmbCategory.SelectedItem.Trim) + "%'"
                End If

                If cmbAccSet.SelectedIndex > 0 Then
                    strAccountSet = " AND strAcctSet LIKE '%" + EscapeFilterValue(cmbAccSet.SelectedItem.Trim) + "%'"
                End If

                ' RowFilter only hides rows in DefaultView. Hidden rows stay in dtInvBinExt with
                ' their edits.
                dtInvBinExt.DefaultView.RowFilter = strSearch + strCategory + strAccountSet
            End If
            ' Bind DataTable to the Grid
            dgItems.ItemsSource = dtInvBinExt

        Catch ex As Exception
            Dim frmErr As New System.Windows.Forms.Form
            mSystemVariables.ErrorDialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, frmErr, False)
        End Try

    End Sub

    ''' <summary>
    ''' Makes user text safe to put inside a quoted LIKE pattern. A single quote is doubled, and [,
    ''' ], * and % are wrapped in brackets so they match literally. For example, 50% becomes 50[%]
    ''' and O'Neil becomes O''Neil. A Nothing input is returned unchanged.
    ''' </summary>
    Private Function EscapeFilterValue(value As String) As String
        If value Is Nothing Then Return value
        Dim sb As New System.Text.StringBuilder
        For Each ch As Char In value
            Select Case ch
                Case "'"c
                    sb.Append("''")
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(ch).Append("]")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' "--All--" is added first so that index 0 means no filter. If the DAL returns Nothing, that
    ''' entry is the only one. Window_Loaded calls this once.
    ''' </summary>
    Private Sub LoadItemCategory()
        ' Add Generic --All-- option to Combobox
        cmbCategory.Items.Add("--All--")

        Dim dtTable As DataTable = dal.GetItemCategoryData()
        Dim i As Integer

        ' Make sure the Categories is not nothing
        If Not dtTable Is Nothing Then
            For i = 0 To dtTable.Rows.Count - 1
                cmbCategory.Items.Add(dtTable.Rows(i)("strCategory").ToString)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Works the same way as LoadItemCategory, using the strAcctSet column.
    ''' </summary>
    Private Sub LoadAccountSet()
        ' Add Generic --All-- option to Combobox
        cmbAccSet.Items.Add("--All--")

        Dim dtTable As DataTable = dal.GetItemAccountSets()
        Dim i As Integer

        ' Make sure the Account Set is not nothing
        If Not dtTable Is Nothing Then
            For i = 0 To dtTable.Rows.Count - 1
                cmbAccSet.Items.Add(dtTable.Rows(i)("strAcctSet").ToString)
            Next
        End If

    End Sub


    ''' <summary>
    ''' Runs only for the bitAllowed column, only when PL_BinAllow is False, and only when the new
    ''' value is True. It looks up lngID for this location and bin in tblInvLocBin. When lngID is
    ''' not 0, the searches below skip entries for this bin code; when it is 0, they cover every bin
    ''' at the location. An entry in another bin with IsAllowEditing False blocks the tick. An entry
    ''' in another bin that is already allowed leads to a prompt; Yes moves the item to this bin.
    ''' </summary>
    Private Sub tableView1_CellValueChanging(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs) Handles tableView1.CellValueChanging
        If e.Column.FieldName = "bitAllowed" Then

            If PL_BinAllow = False Then
                If CBool(e.Value) Then
                    Dim index As Integer = -1

                    If (cn.State <> ConnectionState.Open) Then
                        cn.Open()
                    End If
                    Try
                        Dim lngID As Integer = 0
                        ' This only warns; the check goes on afterwards.
                        If CBool(dgItems.GetCellValue(e.RowHandle, "bitInactive")) Then
                            MessageBox.Show("This Location is Inactive for Inventory Item (" & dgItems.GetCellValue(e.RowHandle, "strPartNumber") & ").", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)

                        End If
                        Dim comm As SqlClient.SqlCommand = New SqlClient.SqlCommand("select lngID from tblInvLocBin where strLocName=@strLocName and strBinCode = @strBinCode", cn)
                        comm.Parameters.AddWithValue("@strLocName", strLocationName)
                        comm.Parameters.AddWithValue("@strBinCode", strBinCode)
                        Using dtreader As SqlClient.SqlDataReader = comm.ExecuteReader
                            If dtreader.HasRows = True Then
                                dtreader.Read()
                                lngID = CStr(dtreader(0))
                            End If
                            dtreader.Close()
                        End Using


                        ' If listInvBinExtAll is empty, no check is made and the tick stays.
                        If Not listInvBinExtAll Is Nothing And listInvBinExtAll.Count > 0 Then

                            If lngID <> 0 Then
                                index = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgItems.GetCellValue(e.RowHandle, "strPartNumber") And x.strLocName = strLocationName And x.strBinCode <> strBinCode And Not x.IsAllowEditing)
                            Else
                                index = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgItems.GetCellValue(e.RowHandle, "strPartNumber") And x.strLocName = strLocationName And Not x.IsAllowEditing)
                            End If

                            If index > -1 Then
                                ' The tick is reverted in three steps: False is written to the
                                ' underlying row, ItemsSource is set to "" and then to the table
                                ' again so the grid rebinds, and finally the cell is set to False.
                                CType(dgItems.GetRow(e.RowHandle), DataRowView).Row.Item("bitAllowed") = False
                                dgItems.ItemsSource = ""
                                dgItems.ItemsSource = dtInvBinExt
                                dgItems.SetCellValue(e.RowHandle, "bitAllowed", False)

                                MessageBox.Show("Multiple Bins per Item is Inactive – You can only change the Default Bin where there is no Inventory On Hand.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
                                Return
                            End If

                            If Not listInvBinExtAll Is Nothing And listInvBinExtAll.Count > 0 Then
                                If lngID <> 0 Then
                                    ' The search looks for an entry for the same part at this
                                    ' location that is already allowed, excluding this bin's entry
                                    ' when lngID is not 0.
                                    index = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgItems.GetCellValue(e.RowHandle, "strPartNumber") And x.strLocName = strLocationName And x.strBinCode <> strBinCode And x.bitAllowed = True)
                                Else
                                    index = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgItems.GetCellValue(e.RowHandle, "strPartNumber") And x.strLocName = strLocationName And x.bitAllowed = True)
                                End If

                                If index > -1 Then
                                    Dim answer As MessageBoxResult = MessageBox.Show("Multiple Bins per Item is Inactive – You can only change the Default Bin where there is no Inventory On Hand. Are you sure you want to delete from there and add here?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question)

                                    If answer <> MessageBoxResult.Yes Then
                                        CType(dgItems.GetRow(e.RowHandle), DataRowView).Row.Item("bitAllowed") = False
                                        dgItems.ItemsSource = ""
                                        dgItems.ItemsSource = dtInvBinExt
                                        dgItems.SetCellValue(e.RowHandle, "bitAllowed", False)
                                        Return
                                    Else
                                        If Not listInvBinExtAll Is Nothing And listInvBinExtAll.Count > 0 Then
                                            If lngID <> 0 Then
                                                ' After Yes, the same search is repeated, and the
                                                ' entry it finds is cleared so the item is no longer
                                                ' allowed there.
                                                index = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgItems.GetCellValue(e.RowHandle, "strPartNumber") And x.strLocName = strLocationName And x.strBinCode <> strBinCode And x.bitAllowed = True)
                                            Else
                                                index = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgItems.GetCellValue(e.RowHandle, "strPartNumber") And x.strLocName = strLocationName And x.bitAllowed = True)
                                            End If
                                            If index > -1 Then
                                                listInvBinExtAll(index).bitAllowed = False
                                            End If
                                        End If

                                        If Not listInvBinExtAll Is Nothing And listInvBinExtAll.Count > 0 Then
                                            If lngID <> 0 Then
                                                ' Only when lngID is not 0 is this bin's own entry
                                                ' in listInvBinExtAll found and marked allowed.
                                                index = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgItems.GetCellValue(e.RowHandle, "strPartNumber") And x.strLocName = strLocationName And x.strBinCode = strBinCode)
                                                If index > -1 Then
                                                    listInvBinExtAll(index).bitAllowed = True
                                                End If
                                            End If

                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Finally
                        ' Finally closes cn on every path out of the Try, including each Return.
                        cn.Close()
                    End Try
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Does the same single-bin check as tableView1_CellValueChanging, but for a row index whose
    ''' value is already set. chkSelectAll_Checked uses it. It reads the tick from the grid cell and
    ''' reverts it through dtInvBinExt.Rows(row).
    ''' </summary>
    Public Sub CheckAllowBin(row As Integer)


        If PL_BinAllow = False Then
            ' Rows that are not ticked are left as they are.
            If CBool(dgItems.GetCellValue(row, "bitAllowed")) Then
                Dim index As Integer = -1

                If (cn.State <> ConnectionState.Open) Then
                    cn.Open()
                End If
                Dim lngID As Integer = 0
                If CBool(dgItems.GetCellValue(row, "bitInactive")) Then
                    MessageBox.Show("This Location is Inactive for Inventory Item (" & dgItems.GetCellValue(row, "strPartNumber") & ").", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)

                End If
                Dim comm As SqlClient.SqlCommand = New SqlClient.SqlCommand("select lngID from tblInvLocBin where strLocName=@strLocName and strBinCode = @strBinCode", cn)
                comm.Parameters.AddWithValue("@strLocName", strLocationName)
                comm.Parameters.AddWithValue("@strBinCode", strBinCode)
                Using dtreader As SqlClient.SqlDataReader = comm.ExecuteReader
                    If dtreader.HasRows = True Then
                        dtreader.Read()
                        lngID = CStr(dtreader(0))
                    End If
                    dtreader.Close()
                End Using

                If Not listInvBinExtAll Is Nothing And listInvBinExtAll.Count > 0 Then

                    If lngID <> 0 Then
                        index = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgItems.GetCellValue(row, "strPartNumber") And x.strLocName = strLocationName And x.strBinCode <> strBinCode And Not x.IsAllowEditing)
                    Else
                        index = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgItems.GetCellValue(row, "strPartNumber") And x.strLocName = strLocationName And Not x.IsAllowEditing)
                    End If
                    ' Blocked case: revert, rebind the grid, warn, then close cn before returning,
                    ' because this method has no Finally.
                    If index > -1 Then
                        dtInvBinExt.Rows(row).Item("bitAllowed") = False
                        dgItems.ItemsSource = ""
                        dgItems.ItemsSource = dtInvBinExt
                        dgItems.SetCellValue(row, "bitAllowed", False)

                        MessageBox.Show("Multiple Bins per Item is Inactive – You can only change the Default Bin where there is no Inventory On Hand.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
                        cn.Close()
                        Return
                    End If

                    If Not listInvBinExtAll Is Nothing And listInvBinExtAll.Count > 0 Then
                        If lngID <> 0 Then
                            index = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgItems.GetCellValue(row, "strPartNumber") And x.strLocName = strLocationName And x.strBinCode <> strBinCode And x.bitAllowed = True)
                        Else
                            index = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgItems.GetCellValue(row, "strPartNumber") And x.strLocName = strLocationName And x.bitAllowed = True)
                        End If

                        If index > -1 Then
                            Dim answer As MessageBoxResult = MessageBox.Show("Multiple Bins per Item is Inactive – You can only change the Default Bin where there is no Inventory On Hand. Are you sure you want to delete from there and add here?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question)

                            ' When the answer is No, the row is reverted the same way and cn is
                            ' closed before returning.
                            If answer <> MessageBoxResult.Yes Then
                                dtInvBinExt.Rows(row).Item("bitAllowed") = False
                                dgItems.ItemsSource = ""
                                dgItems.ItemsSource = dtInvBinExt
                                dgItems.SetCellValue(row, "bitAllowed", False)
                                cn.Close()
                                Return
                            Else
                                If Not listInvBinExtAll Is Nothing And listInvBinExtAll.Count > 0 Then
                                    If lngID <> 0 Then
                                        index = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgItems.GetCellValue(row, "strPartNumber") And x.strLocName = strLocationName And x.strBinCode <> strBinCode And x.bitAllowed = True)
                                    Else
                                        index = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgItems.GetCellValue(row, "strPartNumber") And x.strLocName = strLocationName And x.bitAllowed = True)
                                    End If
                                    If index > -1 Then
                                        listInvBinExtAll(index).bitAllowed = False
                                    End If

                                End If
                                If Not listInvBinExtAll Is Nothing And listInvBinExtAll.Count > 0 Then
                                    If lngID <> 0 Then
                                        index = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgItems.GetCellValue(row, "strPartNumber") And x.strLocName = strLocationName And x.strBinCode = strBinCode)
                                        If index > -1 Then
                                            listInvBinExtAll(index).bitAllowed = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Closes cn on the normal way out after all the checks.
                cn.Close()
            End If

        End If
    End Sub


#End Region

End Class
End Namespace
