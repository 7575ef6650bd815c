' Runs the screen that records, reverses and dates fixed-asset depreciation runs. Record and
' reverse both read the GL grid's List(Of Depreciation) and collapse it by asset type and credit
' flag into journal lines. Those lines go on a frmJournalEntry that is filled while hidden and
' then shown modally. BlockoutDatesInDepreciationDate reads tblDepreciationHistory to set
' lastDepreciationDate and the picker's disabled dates, so it must run after any change to
' history. The shared connection cn, dal, assets and depreciationHistory carry state between the
' handlers, and btnClear_Click resets grids and buttons for the other handlers as well as for its
' own button.
Option Explicit On

#Region " Imports "

Imports C1.Win.C1FlexGrid
Imports DevExpress.Xpf.Editors
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

#End Region

Namespace NorreLio.PalladiumEnterprise

    Partial Public Class ucDepreciateAssets
        Inherits System.Windows.Controls.UserControl

#Region " Variable Declarations "

        ' Stores Parent Form for Error Handling
        ' Stores reference to the Data Access Layer

#End Region

#Region " Controls "

#End Region

        Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnRecord.Click
            ' Comments      : Records the information for the current depreciation run.
            ' Parameters    : Nil
            ' Return        : Nil

            Dim SQTransaction As SqlClient.SqlTransaction = Nothing

            ' Everything runs inside one Try: a failure rolls back the transaction if it was begun
            ' and shows the error, and the connection is closed afterwards in every case.
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' The GL grid's ItemsSource must be a List(Of Depreciation) holding the calculated
                ' run; if it is Nothing the loop throws and the error dialog is shown.
                Dim depreciationsToReverse As List(Of Depreciation) = DirectCast(dgCalculationGL.ItemsSource, List(Of Depreciation))
                Dim groupedData As New Dictionary(Of String, Depreciation)

                For Each deprec As Depreciation In depreciationsToReverse
                    ' The key joins the asset type and the upper-cased credit flag, e.g. an asset
                    ' type Vehicles on the debit side gives "Vehicles|FALSE", so debit and credit
                    ' lines of one type stay in separate groups.
                    Dim key As String = String.Format("{0}|{1}", deprec.AssetType, deprec.IsCredit.ToString.ToUpper)
                    Dim _deprec As New Depreciation

                    ' The first row of a group supplies its account number and description, and
                    ' later rows only add their amounts. Removing and re-adding the entry stores
                    ' the updated totals whether Depreciation is a class or a structure.
                    If groupedData.ContainsKey(key) Then
                        _deprec = groupedData(key)
                        groupedData.Remove(key)
                    Else
                        _deprec.AccNumber = deprec.AccNumber
                        _deprec.AccDescription = deprec.AccDescription
                        _deprec.AssetType = deprec.AssetType
                        _deprec.IsCredit = deprec.IsCredit
                    End If

                    ' Example: two Vehicles|FALSE rows with Debit 100 and 50 leave one entry with
                    ' Debit 150 and Credit 0.
                    _deprec.Debit += deprec.Debit
                    _deprec.Credit += deprec.Credit

                    groupedData.Add(key, _deprec)
                Next

                ' The form is created even when posting is declined, because its lngJournalID is
                ' read and it is closed after the history step.
                Dim frmJrnl As New frmJournalEntry

                ' Answering No skips only the journal: history is still saved and assets are still
                ' stamped with the run date.
                If System.Windows.MessageBox.Show("Would you like to post the Journal Now?", Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.Yes Then


                    ' The form is shown while invisible so its fields and grid can be filled
                    ' before the user sees it. It is hidden again before ShowDialog.
                    frmJrnl.Visible = False
                    frmJrnl.Show()
                    frmJrnl.txtComment.Text = "Asset Depreciation"
                    ' Truncates the entry grid to its first row, so only this run's lines follow
                    ' it.
                    frmJrnl.flxEntries.Rows.Count = 1

                    For Each groupedEntry As KeyValuePair(Of String, Depreciation) In groupedData
                        Dim entryRow As Row = frmJrnl.flxEntries.Rows.Add

                        ' Column 1 holds the ledger type, 2 and 3 the account number and
                        ' description, 4 the asset type and 5 the line narrative.
                        entryRow.Item(1) = "GL"
                        entryRow.Item(2) = groupedEntry.Value.AccNumber
                        entryRow.Item(3) = groupedEntry.Value.AccDescription
                        entryRow.Item(4) = groupedEntry.Value.AssetType
                        entryRow.Item(5) = "Asset Depreciation"
                        ' A negative total moves to the opposite column with its sign flipped:
                        ' Debit -30 and Credit 0 write 0 to column 8 and 30 to column 9, while the
                        ' normal case writes Debit to 8 and Credit to 9.
                        If groupedEntry.Value.Credit < 0 OrElse groupedEntry.Value.Debit < 0 Then
                            entryRow.Item(8) = -groupedEntry.Value.Credit
                            entryRow.Item(9) = -groupedEntry.Value.Debit
                        Else
                            entryRow.Item(8) = groupedEntry.Value.Debit
                            entryRow.Item(9) = groupedEntry.Value.Credit
                        End If


                    Next

                    ' Sorts the finished lines by column 3, the account description.
                    frmJrnl.flxEntries.Sort(SortFlags.Ascending, 3)
                    frmJrnl.dtpDate.Value = CDate(dtpDepreciateDate.EditValue)

                    frmJrnl.Hide()
                    ' ShowDialog blocks until the user closes the journal form, so lngJournalID
                    ' holds its final value when it is read below.
                    frmJrnl.ShowDialog()

                End If

                ' Saves each in-memory history row whose date and asset code pair is not already
                ' stored, so recording the same run twice adds no duplicates. These saves go
                ' through dal before the transaction begins, so its rollback does not undo them.
                Dim historyList As List(Of DepreciationHistory) = dal.DepreciationHistory_SelectAll

                For Each pair As KeyValuePair(Of String, DepreciationHistory) In depreciationHistory
                    If historyList.Find(Function(a) a.dteDepreciationDate = pair.Value.dteDepreciationDate AndAlso a.strAssetCode = pair.Value.strAssetCode) Is Nothing Then
                        dal.DepreciationHistory_Save(pair.Value)
                    End If
                Next

                ' Read before Close; when posting was declined the form was never shown, and only
                ' a positive ID leads to the journal link update.
                Dim JournalID As Long = frmJrnl.lngJournalID
                frmJrnl.Close()

                If cn.State <> ConnectionState.Open Then cn.Open()
                ' The transaction spans both asset UPDATE loops and is committed only after every
                ' asset in Me.assets has been written.
                SQTransaction = cn.BeginTransaction
                Dim sqlAssetUpdate As SqlClient.SqlCommand

                If JournalID > 0 Then
                    sqlAssetUpdate = New SqlClient.SqlCommand("UPDATE tblAssets SET lngJourID = @SQJournal WHERE strAssetCode = @SQstrAssetCode", cn, SQTransaction)
                    ' The same command is reused for each asset, with its parameters cleared and
                    ' added again on each pass.
                    For Each _assets As DepreciatableAsset In Me.assets
                        sqlAssetUpdate.Parameters.Clear()
                        sqlAssetUpdate.Parameters.AddWithValue("@SQJournal", JournalID)
                        sqlAssetUpdate.Parameters.AddWithValue("@SQstrAssetCode", _assets.strAssetCode)
                        sqlAssetUpdate.ExecuteNonQuery()
                    Next
                End If

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblAssets SET dteLastDeprecationDate = @SQdteLastDepreciationDate WHERE strAssetCode = @SQstrAssetCode", cn, SQTransaction)
                For Each _assets As DepreciatableAsset In Me.assets
                    cmd.Parameters.Clear()
                    ' The run date is sent as yyyy-MM-dd text, so any time of day held by the
                    ' picker is dropped.
                    cmd.Parameters.AddWithValue("@SQdteLastDepreciationDate", Convert.ToDateTime(dtpDepreciateDate.EditValue).ToString("yyyy-MM-dd"))
                    cmd.Parameters.AddWithValue("@SQstrAssetCode", _assets.strAssetCode)
                    cmd.ExecuteNonQuery()

                Next

                SQTransaction.Commit()
                ' After commit the grids are cleared, New is enabled and Record is turned off.
                btnNew.IsEnabled = True
                btnRecord.IsEnabled = False
                btnClear_Click(Me, Nothing)

                ' Advances the picker one day: a run on the day before the system maximum moves it
                ' to the maximum, while a run on the maximum itself clears the picker and disables
                ' New.
                If dtpDepreciateDate.DateTime.AddDays(1) > mSysVariables.dteMaximumAllowed Then
                    dtpDepreciateDate.EditValue = Nothing
                    btnNew.IsEnabled = False
                Else
                    dtpDepreciateDate.EditValue = dtpDepreciateDate.DateTime.AddDays(1)
                    btnNew.IsEnabled = True
                End If

                ' Runs last, so the history just saved is now a disabled date and
                ' lastDepreciationDate includes it.
                BlockoutDatesInDepreciationDate()
            Catch ex As Exception
                Try
                    ' Rollback sits in its own Try so that a failed rollback does not replace the
                    ' original exception shown below.
                    If SQTransaction IsNot Nothing Then SQTransaction.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, parentForm, False)
            Finally
                Try
                    ' Closes the shared connection on every outcome; the other handlers reopen it
                    ' when they need it.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End Sub

        ''' <summary>
        ''' Reads nothing from its arguments, so internal callers pass Me and Nothing.
        ''' </summary>
        Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnClear.Click
            dgCalculationMethod1.ItemsSource = Nothing
            dgCalculationMethod2.ItemsSource = Nothing
            dgCalculationMethod3.ItemsSource = Nothing
            dgCalculationMethod4.ItemsSource = Nothing
            dgCalculationMethod5.ItemsSource = Nothing
            dgCalculationGL.ItemsSource = Nothing


            ' CDate of a Nothing EditValue gives the default Date. For a date that already has a
            ' run, Reverse and printing are turned off here; the EditValueChanged handler calls
            ' this first and then turns them back on.
            If dtpDepreciateDate.DisabledDates.Contains(CDate(dtpDepreciateDate.EditValue)) Then
                btnReverse.IsEnabled = False
                mnuPrint.IsEnabled = False
                mnuPrintPreview.IsEnabled = False
            ElseIf dtpDepreciateDate.EditValue IsNot Nothing Then
                btnNew.IsEnabled = True
            End If
            ' Record is disabled on every path through this method, and the total summaries are
            ' hidden along with the emptied grids.
            btnRecord.IsEnabled = False
            dgCalculationMethod1.View.ShowTotalSummary = False
            dgCalculationMethod2.View.ShowTotalSummary = False
            dgCalculationMethod3.View.ShowTotalSummary = False
            dgCalculationMethod4.View.ShowTotalSummary = False
            dgCalculationMethod5.View.ShowTotalSummary = False

        End Sub

        Private Sub btnReverse_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnReverse.Click
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                'check if a depreciation had been run on the selected date.
                'below code is for the depreciation run reversal.

                Dim depreciationsToReverse As List(Of Depreciation) = DirectCast(dgCalculationGL.ItemsSource, List(Of Depreciation))
                ' An empty GL grid stops the reversal with a user-operation error shown by the
                ' final Catch; a Nothing ItemsSource also ends there through the Count call.
                If depreciationsToReverse.Count = 0 Then Throw New Settings.InvalidUserOperationException("No Depreciations exists for the selected date.")

                If System.Windows.MessageBox.Show("Processing the Depreciation Run Reversal will Remove these Transactions. Would you like to Continue?", Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.Yes Then

                    Dim groupedData As New Dictionary(Of String, Depreciation)

                    For Each deprec As Depreciation In depreciationsToReverse
                        Dim key As String = String.Format("{0}|{1}", deprec.AssetType, deprec.IsCredit.ToString.ToUpper)
                        Dim _deprec As New Depreciation

                        If groupedData.ContainsKey(key) Then
                            _deprec = groupedData(key)
                            groupedData.Remove(key)
                        Else
                            _deprec.AccNumber = deprec.AccNumber
                            _deprec.AccDescription = deprec.AccDescription
                            _deprec.AssetType = deprec.AssetType
                            _deprec.IsCredit = deprec.IsCredit
                        End If

                        ' Grouping matches the record handler but swaps the sides: a row with
                        ' Debit 100 adds 100 to its group's Credit, so the journal offsets the
                        ' original run. The key still uses the row's original credit flag.
                        _deprec.Debit += deprec.Credit
                        _deprec.Credit += deprec.Debit

                        groupedData.Add(key, _deprec)
                    Next

                    Dim frmJrnl As New frmJournalEntry


                    ' Declining the journal does not stop the reversal; the history rows below are
                    ' deleted either way.
                    If System.Windows.MessageBox.Show("Would you like to post the Journal Now?", Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.Yes Then

                        frmJrnl.Visible = False
                        frmJrnl.Show()
                        frmJrnl.txtComment.Text = "Delete Asset Depreciation"
                        frmJrnl.flxEntries.Rows.Count = 1

                        For Each groupedEntry As KeyValuePair(Of String, Depreciation) In groupedData
                            Dim entryRow As Row = frmJrnl.flxEntries.Rows.Add

                            entryRow.Item(1) = "GL"
                            entryRow.Item(2) = groupedEntry.Value.AccNumber
                            entryRow.Item(3) = groupedEntry.Value.AccDescription
                            entryRow.Item(4) = groupedEntry.Value.AssetType
                            entryRow.Item(5) = "Delete Asset Depreciation"
                            If groupedEntry.Value.Credit < 0 OrElse groupedEntry.Value.Debit < 0 Then
                                entryRow.Item(8) = -groupedEntry.Value.Credit
                                entryRow.Item(9) = -groupedEntry.Value.Debit
                            Else
                                entryRow.Item(8) = groupedEntry.Value.Debit
                                entryRow.Item(9) = groupedEntry.Value.Credit
                            End If


                        Next

                        frmJrnl.flxEntries.Sort(SortFlags.Ascending, 3)
                        frmJrnl.dtpDate.Value = CDate(dtpDepreciateDate.EditValue)

                        frmJrnl.Hide()
                        frmJrnl.ShowDialog()

                    End If

                    frmJrnl.Close()

                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim newAsset As New Asset

                    ' Reloads the depreciable assets and replaces the shared assets field that the
                    ' record handler later stamps with the run date.
                    assets = dal.GetDepreciatableAssets()
                    For Each _asset As DepreciatableAsset In assets

                        Dim historyFilter As New DepreciationHistory
                        Dim existingEntries As List(Of DepreciationHistory)

                        ' Searches history by the picked date and the asset code; EditValue is
                        ' converted implicitly to the date field.
                        historyFilter.dteDepreciationDate = Me.dtpDepreciateDate.EditValue
                        historyFilter.strAssetCode = _asset.strAssetCode
                        existingEntries = dal.DepreciationHistory_Search(historyFilter)

                        Dim existingEntryCount As Integer = existingEntries.Count

                        'Adding changes to Depreciation Run deletion to the History Track Table
                        If existingEntries.Count > 0 Then
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            Dim sqlCmd As SqlClient.SqlCommand

                            ' Logs the deletion with each of the five old values beside a new
                            ' value of 0 and the DeletedAssetDepreciation type. It runs outside
                            ' any transaction and before the delete, so a failed delete leaves
                            ' this tracking row in place.
                            sqlCmd = New SqlClient.SqlCommand("INSERT INTO tblDepreciationHistoryTracking (dteEditedDateTime,strUserName,strAssetCode,dteDepreciationDate,decOtherValue1_OldValue,decOtherValue1_NewValue,decOtherValue2_OldValue,decOtherValue2_NewValue,decOtherValue3_OldValue,decOtherValue3_NewValue,decOtherValue4_OldValue,decOtherValue4_NewValue,decOtherValue5_OldValue,decOtherValue5_NewValue,intType) VALUES (@dteEditedDateTime,@strUserName,@strAssetCode,@dteDepreciationDate,@decOtherValue1_OldValue,@decOtherValue1_NewValue,@decOtherValue2_OldValue,@decOtherValue2_NewValue,@decOtherValue3_OldValue,@decOtherValue3_NewValue,@decOtherValue4_OldValue,@decOtherValue4_NewValue,@decOtherValue5_OldValue,@decOtherValue5_NewValue,@intType)", cn)
                            sqlCmd.Parameters.AddWithValue("@dteEditedDateTime", DateTime.Now)
                            sqlCmd.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
                            sqlCmd.Parameters.AddWithValue("@strAssetCode", existingEntries(0).strAssetCode)
                            sqlCmd.Parameters.AddWithValue("@dteDepreciationDate", dtpDepreciateDate.EditValue)
                            sqlCmd.Parameters.AddWithValue("@decOtherValue1_OldValue", existingEntries(0).decOtherValue1)
                            sqlCmd.Parameters.AddWithValue("@decOtherValue1_NewValue", 0)
                            sqlCmd.Parameters.AddWithValue("@decOtherValue2_OldValue", existingEntries(0).decOtherValue2)
                            sqlCmd.Parameters.AddWithValue("@decOtherValue2_NewValue", 0)
                            sqlCmd.Parameters.AddWithValue("@decOtherValue3_OldValue", existingEntries(0).decOtherValue3)
                            sqlCmd.Parameters.AddWithValue("@decOtherValue3_NewValue", 0)
                            sqlCmd.Parameters.AddWithValue("@decOtherValue4_OldValue", existingEntries(0).decOtherValue4)
                            sqlCmd.Parameters.AddWithValue("@decOtherValue4_NewValue", 0)
                            sqlCmd.Parameters.AddWithValue("@decOtherValue5_OldValue", existingEntries(0).decOtherValue5)
                            sqlCmd.Parameters.AddWithValue("@decOtherValue5_NewValue", 0)
                            sqlCmd.Parameters.AddWithValue("@intType", NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepHistTrack.DeletedAssetDepreciation)
                            sqlCmd.ExecuteNonQuery()

                            ' The row's lngID must have a value; otherwise .Value throws and the
                            ' handler ends in its Catch.
                            dal.DepreciationHistory_Delete(existingEntries(0).lngID.Value)
                        End If
                    Next

                End If

                ' The grids are cleared and the date recomputed even when the reversal prompt was
                ' answered No.
                dgCalculationMethod1.ItemsSource = Nothing
                dgCalculationMethod2.ItemsSource = Nothing
                dgCalculationMethod3.ItemsSource = Nothing
                dgCalculationMethod4.ItemsSource = Nothing
                dgCalculationMethod5.ItemsSource = Nothing
                dgCalculationGL.ItemsSource = Nothing
                dgCalculationMethod1.View.ShowTotalSummary = False
                dgCalculationMethod2.View.ShowTotalSummary = False
                dgCalculationMethod3.View.ShowTotalSummary = False
                dgCalculationMethod4.View.ShowTotalSummary = False
                dgCalculationMethod5.View.ShowTotalSummary = False
                ' This must run before the date choice below because it refreshes
                ' lastDepreciationDate. If no history rows remain, MAX returns NULL and the
                ' value is reset to Date.MinValue.
                BlockoutDatesInDepreciationDate()

                ' Display View, Enable New, Disable Delete Depreciation Run Toolbar Button, Clear the Data Grids
                btnNew.IsEnabled = True
                btnReverse.IsEnabled = False
                mnuPrint.IsEnabled = False
                mnuPrintPreview.IsEnabled = False
                btnRecord.IsEnabled = False
                dtpDepreciateDate.MinValue = mSysVariables.dteEarliestAllowed   ' Set the Min Value to Earliest Allowed Date
                dtpDepreciateDate.MaxValue = mSysVariables.dteMaximumAllowed   ' The System Max - not necessarily the same as Two Days after System Session Date
                ' When the session date is on or before the last run, the picker goes to the day
                ' after the last run, or it is cleared with New disabled if the last run is
                ' exactly the system maximum. When the session date is later than the last run,
                ' the session date is used.
                If DateTime.Compare(mSysVariables.dteSessionDate, Me.lastDepreciationDate) <= 0 Then
                    If DateTime.Compare(Me.lastDepreciationDate, mSysVariables.dteMaximumAllowed) = 0 Then
                        dtpDepreciateDate.EditValue = Nothing
                        btnNew.IsEnabled = False
                    Else
                        dtpDepreciateDate.EditValue = Me.lastDepreciationDate.AddDays(1)
                        btnNew.IsEnabled = True
                    End If
                Else
                    If DateTime.Compare(Me.lastDepreciationDate, mSysVariables.dteSessionDate) = 0 Then
                        dtpDepreciateDate.EditValue = mSysVariables.dteSessionDate.AddDays(1)
                    Else
                        dtpDepreciateDate.EditValue = mSysVariables.dteSessionDate
                    End If

                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try

        End Sub

        ''' <summary>
        ''' Rebuilds the picker's disabled dates from stored history and sets lastDepreciationDate;
        ''' it opens cn when needed and leaves it open for the caller to close.
        ''' </summary>
        Private Sub BlockoutDatesInDepreciationDate()

            ' Cleared first so that dates whose history a reversal removed become selectable
            ' again.
            dtpDepreciateDate.DisabledDates.Clear()

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' MAX covers every history row, including disposed assets, while the disabled list
            ' below covers only assets whose dteDisposalDate is null. As a result,
            ' lastDepreciationDate can be a date that is not disabled.
            Dim sqlCmd As New SqlClient.SqlCommand("SELECT MAX(dteDepreciationDate) AS LastDepreciationDate from tblDepreciationHistory", cn)
            ' An empty history table gives NULL here, and lastDepreciationDate is then reset to
            ' Date.MinValue.
            Dim lastRunValue As Object = sqlCmd.ExecuteScalar
            If Not IsDBNull(lastRunValue) AndAlso lastRunValue IsNot Nothing Then lastDepreciationDate = CDate(lastRunValue) Else lastDepreciationDate = Date.MinValue

            sqlCmd = New SqlClient.SqlCommand("SELECT DISTINCT dteDepreciationDate FROM tblDepreciationHistory inner join tblAssets on tblDepreciationHistory.strAssetCode=tblAssets.strAssetCode and tblAssets.dteDisposalDate is null", cn)
            Dim sqlDR As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
            Dim depreciatiodates As New List(Of Date)

            While sqlDR.Read
                Dim depreciationdate As New Date
                ' A NULL date is added as the default Date value rather than skipped.
                If Not IsDBNull(sqlDR.GetValue(sqlDR.GetOrdinal("dteDepreciationDate"))) Then depreciationdate = sqlDR.GetDateTime(sqlDR.GetOrdinal("dteDepreciationDate"))
                depreciatiodates.Add(depreciationdate)
            End While

            ' Without MARS a SqlConnection allows only one open reader, so it is closed before any
            ' later command on cn runs.
            sqlDR.Close()
            sqlDR = Nothing

            For Each depreciationdate As Date In depreciatiodates
                dtpDepreciateDate.DisabledDates.Add(depreciationdate)
            Next

        End Sub

        ''' <summary>
        ''' Clears the grids, then either offers the stored run for a disabled date or moves the
        ''' picked date onto a valid date that has not been run yet.
        ''' </summary>
        Private Sub dtpDepreciateDate_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
            btnClear_Click(Me, Nothing)

            ' A disabled date already has a stored run, so New is turned off and Reverse and
            ' printing are turned on.
            If dtpDepreciateDate.DisabledDates.Contains(CDate(dtpDepreciateDate.EditValue)) Then
                ViewExistingDepreciation()

                btnReverse.IsEnabled = True
                mnuPrint.IsEnabled = True
                mnuPrintPreview.IsEnabled = True
                btnNew.IsEnabled = False
            Else
                btnReverse.IsEnabled = False
                mnuPrint.IsEnabled = False
                mnuPrintPreview.IsEnabled = False
                btnNew.IsEnabled = True

                If e.NewValue IsNot Nothing AndAlso e.NewValue.ToString IsNot Nothing Then
                    ' The value passes through its string form, so CDate parses it using the
                    ' current culture.
                    Dim aDate As Date = CDate(e.NewValue.ToString)

                    ' Calculation method 1 works on month ends: the 10th of a 30-day month becomes
                    ' the 30th.
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        aDate = New DateTime(aDate.Year, aDate.Month, DateTime.DaysInMonth(aDate.Year, aDate.Month))
                    End If

                    ' A date on or before the last run moves to the day after it, or to that day's
                    ' month end under method 1. If that next day is past the system maximum, the
                    ' picker is cleared and New is disabled.
                    If aDate.Date <= lastDepreciationDate Then
                        If lastDepreciationDate.AddDays(1) > mSysVariables.dteMaximumAllowed Then
                            CType(sender, DateEdit).DateTime = Date.MinValue
                            CType(sender, DateEdit).EditValue = Nothing
                            btnNew.IsEnabled = False
                        Else
                            If companyOptions.intDepreciationCalculationMethod = 1 Then
                                Dim _aDate As New DateTime(lastDepreciationDate.AddDays(1).Year, lastDepreciationDate.AddDays(1).Month, DateTime.DaysInMonth(lastDepreciationDate.AddDays(1).Year, lastDepreciationDate.AddDays(1).Month))
                                CType(sender, DateEdit).DateTime = _aDate
                                CType(sender, DateEdit).EditValue = _aDate
                            Else
                                CType(sender, DateEdit).DateTime = lastDepreciationDate.AddDays(1)
                                CType(sender, DateEdit).EditValue = lastDepreciationDate.AddDays(1)
                            End If

                            btnNew.IsEnabled = True
                        End If

                    Else


                        ' Otherwise the date is written back without its time part, and under
                        ' method 1 it has already been moved to the month end.
                        If lastDepreciationDate <> aDate.Date Then
                            CType(sender, DateEdit).DateTime = aDate.Date
                            CType(sender, DateEdit).EditValue = aDate.Date
                        Else
                            CType(sender, DateEdit).DateTime = aDate.Date.AddDays(1)
                            CType(sender, DateEdit).EditValue = aDate.Date.AddDays(1)
                        End If

                    End If


                End If

            End If

        End Sub

        Private Sub mnuPrint_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuPrint.Click
            ' The object is not kept, so only its constructor runs here; print passes False as the
            ' last argument where preview passes True.
            Dim dp As New clFormAssetDepreciation(CDate(dtpDepreciateDate.EditValue), parentForm, False)
        End Sub

        Private Sub mnuPrintPreview_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuPrintPreview.Click
            Dim dp As New clFormAssetDepreciation(CDate(dtpDepreciateDate.EditValue), parentForm, True)
        End Sub

        Private Sub tbMain_Loaded(sender As Object, e As System.Windows.RoutedEventArgs)

        End Sub
    End Class

End Namespace
