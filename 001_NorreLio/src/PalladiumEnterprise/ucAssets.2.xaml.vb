' The ucAssets user control lists fixed assets in a DevExpress grid and lets the user delete an
' asset or reverse a whole depreciation run. On load it creates the DAL from the current
' connection string and finds the hosting Windows Forms form, which every error dialog uses as its
' owner. It then fills the depreciation-date combo and calls RefreshForm. RefreshForm filters all
' assets by the search text and the inactive toggle, then copies each match into an AssetExt row
' with a center path read through the shared connection cn. Reversing a run can first build a
' grouped journal in frmJournalEntry, then writes one audit row per history record, deletes that
' record and reloads the date list.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Navigation
Imports System.Windows.Shapes
Imports System.ComponentModel
Imports System.Reflection
Imports DevExpress
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports Palladium.DAL
Imports Palladium.DataAccess.Repository
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucAssets

    ''' <summary>
    ''' Hosting Windows Forms form, found in UserControl_Loaded and passed as the owner to every
    ''' ErrorDialog.Show call; it stays Nothing when the control is not presented in an HwndSource.
    ''' </summary>
    Private parentForm As Windows.Forms.Form

    'Setting up DAL
    Private dal As Global.Palladium.DAL.DAL

    ''' <summary>
    ''' The order matters here: dal must exist before FillDepreciationRunDates and RefreshForm query
    ''' through it.
    ''' </summary>
    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded

        'Instatiate DAL class
        dal = New Global.Palladium.DAL.DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

        'Find parent form
        Dim hwndSource As System.Windows.Interop.HwndSource = TryCast(PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
        ' The window handle only exists once the control is shown in a Win32 window;
        ' FromChildHandle maps that handle back to the ElementHost holding this WPF content, and
        ' the host's Parent is taken as the form.
        If hwndSource IsNot Nothing Then
            Dim hwnd As IntPtr = hwndSource.Handle
            Dim element As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(hwnd), System.Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(element.Parent, System.Windows.Forms.Form)
        End If

        'Load Dep dates into combobox
        FillDepreciationRunDates()

        'Refresh the form
        RefreshForm(False)

    End Sub

    'Refresh the items on the form
    Private Sub RefreshForm(NonDisposed As Boolean)

        ' NonDisposed True keeps only assets that are active and have no disposal date, and is
        ' used when a depreciation date is chosen; False keeps every asset that passes the search
        ' filter. Any exception clears the grid and shows the error dialog, and Finally always
        ' tries to close cn.
        Try

            'Empty Grid
            dgItems.ItemsSource = Nothing

            'Search
            'Get all records
            Dim items As List(Of Global.Palladium.DAL.Asset) = (dal.Assets_SelectAll())
            'Search the Active Assets
            Dim ActiveAssetItems As New List(Of Asset)
            ' With btnInactive unchecked, only records with bitInactive = 0 are kept; when it is
            ' checked, inactive assets are included. Matching is a trimmed, lower-cased substring
            ' test on strAssetCode, so an empty search box matches every code.
            If btnInactive.IsChecked = False Then

                ActiveAssetItems = items.FindAll(Function(x) (x.bitInactive = 0 And (x.strAssetCode.ToLower.Contains(txtSearch.Text.Trim.ToLower) Or
                                                     x.strAssetCode.ToLower.Contains(txtSearch.Text.Trim.ToLower))))

            Else

                ActiveAssetItems = items.FindAll(Function(x) x.strAssetCode.ToLower.Contains(txtSearch.Text.Trim.ToLower) Or
                                                        x.strAssetCode.ToLower.Contains(txtSearch.Text.Trim.ToLower))
            End If

            ' Example: with NonDisposed True, an active record with dteDisposalDate Nothing is
            ' added, while one with a disposal date set is skipped; with NonDisposed False, every
            ' record from the filtered list is added.
            Dim TheAssets As New List(Of Global.Palladium.DAL.AssetExt)
            'Loop through active assets
            For Each record In ActiveAssetItems
                'Check if undisposed
                If (Not record.bitInactive And record.dteDisposalDate Is Nothing) Or NonDisposed = False Then
                    'Convert returned object to Ext Class
                    Dim SearchedAsset As New AssetExt
                    ' Copies the base Asset values into an AssetExt, which carries the extra
                    ' CenterName and AssetType values bound in the grid; the instance created on
                    ' the line above is replaced by the returned object.
                    SearchedAsset = Global.Palladium.DAL.General.CopyBasePropertiesToDerivedClass(record, SearchedAsset)

                    ' The center path is only looked up for assets with a center id. cn is opened
                    ' lazily and left open across loop iterations, and the Finally block below
                    ' closes it.
                    If Not IsNothing(SearchedAsset.uidCenterID) Then
                        'Calculate Center path
                        If cn.State <> ConnectionState.Open Then
                            cn.Open()
                        End If
                        ' The center id is passed as a parameter rather than concatenated into the
                        ' SQL text.
                        Dim sqlCenters As New SqlCommand("SELECT strLvl1, strLvl2, strLvl3, strLvl4, strLvl5 FROM tblCenters WHERE uidCenterID = @SQCenterID", cn)
                        sqlCenters.Parameters.AddWithValue("@SQCenterID", record.uidCenterID)
                        Dim CenterPath As String = ""
                        ' The path always starts with strLvl1, and each later level that is not
                        ' DBNull is appended after a backslash. For example, levels North, Sales,
                        ' NULL, NULL, NULL give "North\Sales".
                        Using rdr As SqlDataReader = sqlCenters.ExecuteReader
                            rdr.Read()
                            CenterPath = rdr(0)
                            If Not rdr.IsDBNull(1) Then
                                CenterPath += "\" & CStr(rdr(1))
                            End If
                            If Not rdr.IsDBNull(2) Then
                                CenterPath += "\" & CStr(rdr(2))
                            End If
                            If Not rdr.IsDBNull(3) Then
                                CenterPath += "\" & CStr(rdr(3))
                            End If
                            If Not rdr.IsDBNull(4) Then
                                CenterPath += "\" & CStr(rdr(4))
                            End If

                            rdr.Close()
                        End Using

                        SearchedAsset.CenterName = CenterPath

                    End If

                    ' Makes one DAL call per listed asset to turn the trimmed type code into the
                    ' description shown in the grid.
                    SearchedAsset.AssetType = dal.AssetTypes_Select(record.strAssetTypeCode.Trim).strDescription
                    TheAssets.Add(SearchedAsset)

                End If

            Next

            ' When the list is filtered for a chosen run and no asset qualifies, the reverse
            ' button is switched off again after cboDepreciationDate_SelectionChanged has switched
            ' it on.
            If NonDisposed And (TheAssets Is Nothing Or TheAssets.Count <= 0) Then
                btnDeleteAllDepreciation.IsEnabled = False
            End If

            ' The grid is bound to AssetExt rows, and mnuDelete_Click reads the selected row back
            ' as an Asset.
            dgItems.ItemsSource = TheAssets

        Catch ex As Exception

            'Empty Grid
            dgItems.ItemsSource = Nothing

            'Show Error Dialog
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)

        Finally

            ' Closing cn has its own empty Catch, so a failure while closing never raises a second
            ' error dialog.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

    'Delete
    Private Sub mnuDelete_Click(sender As Object, e As RoutedEventArgs) Handles mnuDelete.Click

        ' Only SelectedItem is deleted, even when several rows are selected. The asset is re-read
        ' by its code before the delete, and Finally always reloads both the grid and the date
        ' list so they match the database whatever the outcome.
        If dgItems.SelectedItems.Count <> 0 Then

            Try

                'Asset Type Fields here
                Dim Asset As Global.Palladium.DAL.Asset = (dal.Assets_Select(TryCast(dgItems.SelectedItem, Global.Palladium.DAL.Asset).strAssetCode, Nothing, Nothing))

                'Remove
                dal.Assets_Delete(Asset.strAssetCode)

                'Refresh other forms...
                mSystemVariables.MainForm.RefreshAllForms()

            Catch ex As Exception

                'Show Error Dialog
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)

            Finally

                'Reload items from the database just to be on the safe side
                RefreshForm(False)

                'Reload the dep dates
                FillDepreciationRunDates()

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Double-clicking a row runs the same handler as the Edit menu item.
    ''' </summary>
    Private Sub dgItems_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs) Handles dgItems.MouseDoubleClick
        mnuEdit_Click(mnuEdit, New RoutedEventArgs)
    End Sub

    Private Sub dgItems_KeyDown(sender As Object, e As KeyEventArgs) Handles dgItems.KeyDown

        ' The Delete key respects mnuDelete.IsEnabled, so it is blocked whenever the menu item is.
        ' Any dialog answer other than No counts as confirmation.
        If e.Key = Key.Delete And mnuDelete.IsEnabled Then
            If dgItems.SelectedItems.Count <> 0 Then
                If MessageBox.Show("Are you sure you want to remove this item?", Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) <> MessageBoxResult.No Then
                    mnuDelete_Click(mnuDelete, New RoutedEventArgs)
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Sums one of five value columns across all the asset's history records and adds the matching
    ''' opening accumulated depreciation. The column is picked by the first blnNBVDisplayN flag that
    ''' is True, checked in order 1 to 5. Example: blnNBVDisplay2 set, history values 100 and 150,
    ''' opening value 500 gives 750. If no flag is set it returns 0, and after an exception the
    ''' dialog is shown and the function ends without Return, which yields the Decimal default 0.
    ''' </summary>
    Private Function CalculateTotalAccumulatedDepreciation(asset As Asset) As Decimal

        Try

            Dim searchedDepreciation As New Global.Palladium.DAL.DepreciationHistory
            searchedDepreciation.strAssetCode = asset.strAssetCode

            ' A DepreciationHistory object with only strAssetCode set serves as the search
            ' criteria.
            Dim depDetails As List(Of Global.Palladium.DAL.DepreciationHistory) = dal.DepreciationHistory_Search(searchedDepreciation)

            Dim accDep As Decimal = 0

            Dim assetType As Global.Palladium.DAL.AssetType = dal.AssetTypes_Select(asset.strAssetTypeCode)

            If assetType.blnNBVDisplay1 = True Then
                For Each item In depDetails
                    accDep += item.decOtherValue1
                Next
                accDep += asset.decOpeningAccumulatedDepreciation1
            ElseIf assetType.blnNBVDisplay2 = True Then
                For Each item In depDetails
                    accDep += item.decOtherValue2
                Next
                accDep += asset.decOpeningAccumulatedDepreciation2
            ElseIf assetType.blnNBVDisplay3 = True Then
                For Each item In depDetails
                    accDep += item.decOtherValue3
                Next
                accDep += asset.decOpeningAccumulatedDepreciation3
            ElseIf assetType.blnNBVDisplay4 = True Then
                For Each item In depDetails
                    accDep += item.decOtherValue4
                Next
                accDep += asset.decOpeningAccumulatedDepreciation4
            ElseIf assetType.blnNBVDisplay5 = True Then
                For Each item In depDetails
                    accDep += item.decOtherValue5
                Next
                accDep += asset.decOpeningAccumulatedDepreciation5
            End If

            Return accDep

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Function

    ''' <summary>
    ''' Every edit of the search text reloads the grid with NonDisposed False, even while a run date
    ''' is selected.
    ''' </summary>
    Private Sub txtSearch_EditValueChanged(sender As Object, e As EditValueChangedEventArgs) Handles txtSearch.EditValueChanged
        RefreshForm(False)
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As RoutedEventArgs) Handles btnSearch.Click
        RefreshForm(False)
    End Sub

    ''' <summary>
    ''' Resetting the combo to the placeholder can raise SelectionChanged, which disables the
    ''' reverse button; the direct RefreshForm call applies the new inactive filter either way.
    ''' </summary>
    Private Sub btnInactive_Checked(sender As Object, e As RoutedEventArgs) Handles btnInactive.Checked
        cboDepreciationDate.SelectedIndex = 0
        RefreshForm(False)
    End Sub


    Private Sub btnInactive_Unchecked(sender As Object, e As RoutedEventArgs) Handles btnInactive.Unchecked
        cboDepreciationDate.SelectedIndex = 0
        RefreshForm(False)
    End Sub

    ''' <summary>
    ''' Reads the history of non-disposed assets using an empty search object, turns each date into
    ''' text and puts "--Select--" at index 0. This placeholder is why the handlers treat
    ''' SelectedIndex &lt;= 0 as "no run chosen". Setting index 0 fires SelectionChanged, which
    ''' refreshes the grid.
    ''' </summary>
    Private Sub FillDepreciationRunDates()

        Try

            Dim searchDepHist As New Global.Palladium.DAL.DepreciationHistory
            Dim AllDepreciationHistory As List(Of Global.Palladium.DAL.DepreciationHistory) = dal.NonDisposedDepreciationHistory_Search(searchDepHist)

            Dim AllDepreciationDates As New List(Of String)

            'Loop to distinct
            For Each depHist_Record In AllDepreciationHistory
                ' Dates are stored as ToShortDateString text, and btnDeleteAllDepreciation_Click
                ' parses them back with CDate, so both steps depend on the same current culture.
                If Not AllDepreciationDates.Contains(depHist_Record.dteDepreciationDate.Value) Then
                    AllDepreciationDates.Add(depHist_Record.dteDepreciationDate.Value.ToShortDateString)
                End If
            Next

            AllDepreciationDates.Insert(0, "--Select--")

            cboDepreciationDate.ItemsSource = AllDepreciationDates
            cboDepreciationDate.SelectedIndex = 0

        Catch ex As Exception

            'Show Error Dialog
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)

        End Try

    End Sub

    ''' <summary>
    ''' Index 0 (the placeholder) or -1 (nothing selected) shows the full list with the reverse
    ''' button off. Any real date turns the button on and shows only undisposed assets; the grid
    ''' filter does not depend on which date was picked.
    ''' </summary>
    Private Sub cboDepreciationDate_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cboDepreciationDate.SelectionChanged

        If cboDepreciationDate.SelectedIndex <= 0 Then
            btnDeleteAllDepreciation.IsEnabled = False
            RefreshForm(False)
        Else
            btnDeleteAllDepreciation.IsEnabled = True
            RefreshForm(True)
        End If

    End Sub

    ''' <summary>
    ''' Nothing is reversed while the combo is empty or still on the placeholder.
    ''' </summary>
    Private Sub btnDeleteAllDepreciation_Click(sender As Object, e As RoutedEventArgs) Handles btnDeleteAllDepreciation.Click

        If cboDepreciationDate.Items.Count = 0 Then
            Return
        End If

        If cboDepreciationDate.SelectedIndex <= 0 Then
            Exit Sub
        End If

        Try

            ' Answering No here aborts before any journal or deletion work.
            If MessageBox.Show("Are you sure you would like to Reverse the selected Depreciation Run?", Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.No Then
                Exit Sub
            End If

            'Get All Depreciation for the selected date
            Dim searchedDepreciation As New Global.Palladium.DAL.DepreciationHistory
            ' The selected text is turned back into a Date, and only history records of
            ' non-disposed assets on that date are returned.
            searchedDepreciation.dteDepreciationDate = CDate(cboDepreciationDate.SelectedValue)
            Dim depDetails As List(Of Global.Palladium.DAL.DepreciationHistory) = dal.NonDisposedDepreciationHistory_Search(searchedDepreciation)

            ' With no matching records the method exits early, and Finally still reloads the date
            ' list.
            If depDetails Is Nothing Or depDetails.Count <= 0 Then
                Exit Sub
            End If

            'Show the Journal Entry
            Dim JournalEntry As New frmJournalEntry()
            ' Yes builds and shows the journal. No skips the journal, but the deletion loop below
            ' still runs.
            If MessageBox.Show("Would you like to post the Journal Now?", Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes Then
                ' The form is shown while invisible, filled, then hidden and reopened with
                ' ShowDialog. The user only sees it once it is populated, and this method waits
                ' until the user closes it.
                JournalEntry.Visible = False

                JournalEntry.Show()

                'Create the temp table to house the journal entry
                Dim dt_GLEntries As New System.Data.DataTable
                ' Debit and Credit are Decimal columns, so the grouped sums below can read them
                ' with Field(Of Decimal).
                dt_GLEntries.Columns.Add("Module", Type.GetType("System.String"))
                dt_GLEntries.Columns.Add("Account", Type.GetType("System.String"))
                dt_GLEntries.Columns.Add("AccountDescription", Type.GetType("System.String"))
                dt_GLEntries.Columns.Add("AccountTypeCode", Type.GetType("System.String"))
                dt_GLEntries.Columns.Add("Comment", Type.GetType("System.String"))
                dt_GLEntries.Columns.Add("Debit", Type.GetType("System.Decimal"))
                dt_GLEntries.Columns.Add("Credit", Type.GetType("System.Decimal"))

                ' credit assets
                For Each assetDepreciation In depDetails
                    ' Each history record gives a debit line on its asset type's intDepAccNo
                    ' account. The amount comes from the first blnUpdateGLCodeN flag that is True;
                    ' for example, with blnUpdateGLCode3 set and decOtherValue3 = 120, the line is
                    ' Debit 120, Credit 0.
                    Dim dr_GLEntries As DataRow = dt_GLEntries.NewRow
                    dr_GLEntries("Module") = "GL"
                    dr_GLEntries("Comment") = "Delete Asset Depreciation"

                    Dim asset As Global.Palladium.DAL.Asset = dal.Assets_Select(assetDepreciation.strAssetCode, Nothing, Nothing)
                    Dim assetType As Global.Palladium.DAL.AssetType = dal.AssetTypes_Select(asset.strAssetTypeCode)
                    dr_GLEntries("AccountTypeCode") = assetType.strCode
                    dr_GLEntries("Account") = assetType.intDepAccNo
                    Dim account As Global.Palladium.DAL.Account = dal.Accounts_Select(assetType.intDepAccNo)
                    dr_GLEntries("AccountDescription") = account.strDesc

                    If assetType.blnUpdateGLCode1 = True Then
                        dr_GLEntries.Item("Debit") = assetDepreciation.decOtherValue1
                    ElseIf assetType.blnUpdateGLCode2 = True Then
                        dr_GLEntries.Item("Debit") = assetDepreciation.decOtherValue2
                    ElseIf assetType.blnUpdateGLCode3 = True Then
                        dr_GLEntries.Item("Debit") = assetDepreciation.decOtherValue3
                    ElseIf assetType.blnUpdateGLCode4 = True Then
                        dr_GLEntries.Item("Debit") = assetDepreciation.decOtherValue4
                    ElseIf assetType.blnUpdateGLCode5 = True Then
                        dr_GLEntries.Item("Debit") = assetDepreciation.decOtherValue5
                    End If

                    dr_GLEntries("Credit") = 0

                    dt_GLEntries.Rows.Add(dr_GLEntries)
                Next

                'debit expenses
                Dim dt_GLEntries_NewLines As System.Data.DataTable = dt_GLEntries.Clone
                ' This second pass mirrors the first and puts the same amount as a credit on
                ' intExpAccNo, so each record balances; for the example above that is Credit 120
                ' on the expense account. Clone copies only the schema, and Merge then appends
                ' these rows.
                For Each assetDepreciation In depDetails
                    Dim dr_GLEntries_NewLines As DataRow = dt_GLEntries_NewLines.NewRow
                    dr_GLEntries_NewLines("Module") = "GL"
                    dr_GLEntries_NewLines("Comment") = "Delete Asset Depreciation"

                    Dim asset As Global.Palladium.DAL.Asset = dal.Assets_Select(assetDepreciation.strAssetCode, Nothing, Nothing)
                    Dim assetType As Global.Palladium.DAL.AssetType = dal.AssetTypes_Select(asset.strAssetTypeCode)
                    dr_GLEntries_NewLines("AccountTypeCode") = assetType.strCode
                    dr_GLEntries_NewLines("Account") = assetType.intExpAccNo
                    Dim account As Global.Palladium.DAL.Account = dal.Accounts_Select(assetType.intExpAccNo)
                    dr_GLEntries_NewLines("AccountDescription") = account.strDesc

                    If assetType.blnUpdateGLCode1 = True Then
                        dr_GLEntries_NewLines.Item("Credit") = assetDepreciation.decOtherValue1
                    ElseIf assetType.blnUpdateGLCode2 = True Then
                        dr_GLEntries_NewLines.Item("Credit") = assetDepreciation.decOtherValue2
                    ElseIf assetType.blnUpdateGLCode3 = True Then
                        dr_GLEntries_NewLines.Item("Credit") = assetDepreciation.decOtherValue3
                    ElseIf assetType.blnUpdateGLCode4 = True Then
                        dr_GLEntries_NewLines.Item("Credit") = assetDepreciation.decOtherValue4
                    ElseIf assetType.blnUpdateGLCode5 = True Then
                        dr_GLEntries_NewLines.Item("Credit") = assetDepreciation.decOtherValue5
                    End If

                    dr_GLEntries_NewLines("Debit") = 0

                    dt_GLEntries_NewLines.Rows.Add(dr_GLEntries_NewLines)
                Next
                dt_GLEntries.Merge(dt_GLEntries_NewLines)

                Global.Palladium.Controls.InteropHelper.blCache = True

                'Group grid by GL Account and sum Debits and Credits
                Dim dtGrouped = From journal In dt_GLEntries.AsEnumerable()
                                Group journal By
                                    AccountTypeCode = journal.Field(Of String)("AccountTypeCode"),
                                    Account = journal.Field(Of String)("Account"),
                                    [Module] = journal.Field(Of String)("Module"),
                                    AccountDescription = journal.Field(Of String)("AccountDescription"),
                                    Comment = journal.Field(Of String)("Comment") Into journalGroup = Group
                                Select [Module], Account, AccountDescription, AccountTypeCode, Comment, Debit = journalGroup.Sum(Function(r) r.Field(Of Decimal)("Debit")), Credit = journalGroup.Sum(Function(r) r.Field(Of Decimal)("Credit"))

                ' Rows that share the same type code, account, module, description and comment
                ' collapse into one row. For example, two debits of 100 and 50 on one depreciation
                ' account become a single Debit 150 row; ToDataTable turns the grouped result back
                ' into a DataTable.
                dt_GLEntries = Global.Palladium.Controls.InteropHelper.ToDataTable(dtGrouped)

                JournalEntry.txtComment.Text = "Delete Asset Depreciation"
                ' Setting Rows.Count to 1 drops any existing entry rows and keeps only the first
                ' row, and the loop then appends one grid row per grouped line.
                JournalEntry.flxEntries.Rows.Count = 1
                For Each dr As DataRow In dt_GLEntries.Rows
                    ' Fixed column positions are used: 1 Module, 2 Account, 3 description, 4 type
                    ' code, 5 comment, 8 Debit, 9 Credit. The sort below depends on column 3
                    ' holding the description.
                    Dim row As C1.Win.C1FlexGrid.Row = JournalEntry.flxEntries.Rows.Add
                    row.Item(1) = dr("Module")
                    row.Item(5) = dr("Comment")
                    row.Item(4) = dr("AccountTypeCode")
                    row.Item(2) = dr("Account")
                    row.Item(3) = dr("AccountDescription")
                    row.Item(8) = dr("Debit")
                    row.Item(9) = dr("Credit")
                Next

                'Sort entries by account description
                JournalEntry.flxEntries.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 3)

                'Default date to today
                JournalEntry.dtpDate.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate

                ' ShowDialog blocks until the journal form closes, and the deletion loop runs
                ' afterwards whatever the user did in it.
                JournalEntry.Hide()

                'Show journal entry to save to GL
                JournalEntry.ShowDialog()

            End If

            'Reverse by deleting once cleared...
            For Each assetDepreciation In depDetails

                'Save the entry to the History
                'Setup audit trailtbl
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                ' Each record gets an audit row with its five old values and new values of 0, and
                ' is then deleted by lngID. An exception part-way stops the loop: records already
                ' handled stay deleted, the rest stay in place, and the Catch shows the error.
                Dim sqlAudi As New SqlCommand("INSERT INTO tblDepreciationHistoryTracking (dteEditedDateTime,strUserName,strAssetCode,dteDepreciationDate,decOtherValue1_OldValue,decOtherValue1_NewValue,decOtherValue2_OldValue,decOtherValue2_NewValue,decOtherValue3_OldValue,decOtherValue3_NewValue,decOtherValue4_OldValue,decOtherValue4_NewValue,decOtherValue5_OldValue,decOtherValue5_NewValue,intType) VALUES (@dteEditedDateTime,@strUserName,@strAssetCode,@dteDepreciationDate,@decOtherValue1_OldValue,@decOtherValue1_NewValue,@decOtherValue2_OldValue,@decOtherValue2_NewValue,@decOtherValue3_OldValue,@decOtherValue3_NewValue,@decOtherValue4_OldValue,@decOtherValue4_NewValue,@decOtherValue5_OldValue,@decOtherValue5_NewValue,@intType)", cn)

                ' The audit time uses the local clock, while the journal date comes from the
                ' session date.
                sqlAudi.Parameters.AddWithValue("@dteEditedDateTime", DateTime.Now)
                sqlAudi.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
                sqlAudi.Parameters.AddWithValue("@strAssetCode", assetDepreciation.strAssetCode)
                sqlAudi.Parameters.AddWithValue("@dteDepreciationDate", assetDepreciation.dteDepreciationDate)
                sqlAudi.Parameters.AddWithValue("@decOtherValue1_OldValue", assetDepreciation.decOtherValue1)
                sqlAudi.Parameters.AddWithValue("@decOtherValue1_NewValue", 0)
                sqlAudi.Parameters.AddWithValue("@decOtherValue2_OldValue", assetDepreciation.decOtherValue2)
                sqlAudi.Parameters.AddWithValue("@decOtherValue2_NewValue", 0)
                sqlAudi.Parameters.AddWithValue("@decOtherValue3_OldValue", assetDepreciation.decOtherValue3)
                sqlAudi.Parameters.AddWithValue("@decOtherValue3_NewValue", 0)
                sqlAudi.Parameters.AddWithValue("@decOtherValue4_OldValue", assetDepreciation.decOtherValue4)
                sqlAudi.Parameters.AddWithValue("@decOtherValue4_NewValue", 0)
                sqlAudi.Parameters.AddWithValue("@decOtherValue5_OldValue", assetDepreciation.decOtherValue5)
                sqlAudi.Parameters.AddWithValue("@decOtherValue5_NewValue", 0)
                ' Marks these audit rows as coming from a run deletion rather than another kind of
                ' history change.
                sqlAudi.Parameters.AddWithValue("@intType", Palladium.Common.Settings.mEntEnums.PL_DepHistTrack.Delete_Run)

                sqlAudi.ExecuteNonQuery()

                ' Deletion runs per record id, so only the history rows returned by the search for
                ' the selected date are removed.
                dal.DepreciationHistory_Delete(assetDepreciation.lngID.Value)

            Next

        Catch ex As Exception

            'Show Error Dialog
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)

        Finally

            'Reload the dep dates
            FillDepreciationRunDates()

        End Try

    End Sub

End Class
End Namespace
