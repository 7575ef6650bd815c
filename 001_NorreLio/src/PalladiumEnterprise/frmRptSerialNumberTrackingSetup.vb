' Collects the filters for a serial and lot number tracking report: a date range bounded by the
' tracking data, an inventory location, and item and serial or lot number selections. Load fills
' the dates and the location list while blnLoading is set, which makes both refresh routines
' return at once, and then refreshes the item list followed by the serial list. The serial list
' depends on the item list, because items picked there narrow the serial query to those part
' numbers. GoodToGo is re-run after every change to decide whether OK can be pressed. Each query
' routine opens the shared connection cn itself and closes it in its Finally block.
#Region " Imports "

Imports System.Drawing
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common

#End Region

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptSerialNumberTrackingSetup

#Region " Internal declarations "
    ''' <summary>
    ''' When True, the two list selection handlers return without re-querying serial numbers or
    ''' re-evaluating the OK button.
    ''' </summary>
    Dim blnClosing As Boolean = False
    ''' <summary>
    ''' Set True for the whole of Load so that the control changes made there (location index,
    ''' option buttons) do not each run a query; Load clears it and then refreshes once.
    ''' </summary>
    Dim blnLoading As Boolean = False
#End Region

#Region " Form Load "

    ''' <summary>
    ''' Fills the date pickers, the location list and the default options, then runs the two
    ''' refreshes in order and finally adjusts fonts for the screen DPI.
    ''' </summary>
    Private Sub frmRptSerialNumberTrackingSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        blnLoading = True
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Set start/finish dates.
            Dim cmd As New SqlClient.SqlCommand("SELECT MIN(dteUpdatedDate), MAX(dteUpdatedDate) FROM tblSerialNumberTracking", cn)
            ' Any failure while reading the date range falls back to the current year range from
            ' settings, so the pickers always get bounds.
            Try
                Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    ' An aggregate with no GROUP BY always returns one row, so on an empty table
                    ' this branch is taken with DBNull values; CDate then throws and the Catch
                    ' below applies the year defaults.
                    If rdr.HasRows Then
                        rdr.Read()
                        ' The minimum is set before the value so the value is never below it; only
                        ' the start has a lower bound and only the finish has an upper bound.
                        dtpStart.MinDate = CDate(rdr(0))
                        dtpStart.Value = CDate(rdr(0))

                        dtpFinish.MaxDate = CDate(rdr(1))
                        dtpFinish.Value = CDate(rdr(1))
                    Else
                        'Set to this year.
                        dtpStart.MinDate = Settings.mSysVariables.dteCurrentYearBegan
                        dtpStart.Value = Settings.mSysVariables.dteCurrentYearBegan

                        'Set to the end of this year.
                        dtpFinish.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
                        dtpFinish.Value = Settings.mSysVariables.dteCurrentYearEnds
                    End If
                    rdr.Close()
                End Using
            Catch
                'Set to this year.
                dtpStart.MinDate = Settings.mSysVariables.dteCurrentYearBegan
                dtpStart.Value = Settings.mSysVariables.dteCurrentYearBegan

                'Set to the end of this year.
                dtpFinish.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
                dtpFinish.Value = Settings.mSysVariables.dteCurrentYearEnds
            End Try

            'Set location.
            cboLocation.Items.Clear()
            ' Returns each type 0 location with its number of security rows and the current user's
            ' security row, or an empty name when the user has none.
            cmd = New SqlClient.SqlCommand("SELECT tblInvLoc.strLocName, " & _
              "ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), " & _
              "ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc " & _
              "LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName " & _
              "WHERE tblInvLoc.intType = 0 ORDER BY tblInvLoc.strLocName", cn)
            cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    'Add location based on Location/User security.
                    If CType(rdr(1), Integer) = 0 Or CType(rdr(1), Integer) > 0 And (CType(rdr(2), String) <> "") Then
                        cboLocation.Items.Add(CType(rdr(0), String))
                    End If
                End While
                rdr.Close()
            End Using

            ' Unchecking the box raises its CheckedChanged handler, which selects the user's
            ' default location; otherwise it is selected here directly. FindStringExact gives -1
            ' when the default is not listed, leaving nothing selected.
            If chkLocationAll.Checked Then
                'Needed to ensure that index is reset
                chkLocationAll.Checked = False
            Else
                cboLocation.SelectedIndex = cboLocation.FindStringExact(mSystemVariables.PL_oCurrentUser.DefaultInvLocation)
            End If

            ' These raise the option handlers that disable the lists; their refresh calls do
            ' nothing while blnLoading is still set.
            optAllItems.Checked = True
            optAllSN.Checked = True

            optFilterOptItem.Checked = True

        Catch ex As Exception
            ' On failure the location list may be only partly filled, but the date pickers are
            ' still reset to the current year.
            ErrorDialog.Show(ex, Me, False)
            'Set to this year.
            dtpStart.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpStart.Value = Settings.mSysVariables.dteCurrentYearBegan

            'Set to the end of this year.
            dtpFinish.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = Settings.mSysVariables.dteCurrentYearEnds
        Finally
            ' Close errors are swallowed so they cannot mask the load result.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Must be cleared before the refreshes or they return at once; items are loaded first
        ' because the serial query reads the item selection.
        blnLoading = False
        RefreshFormItems()
        RefreshFormSerialNumbers()

        'Font resize
        'This is for resizing the font on the form for different screens / PC's
        Dim pSize, dpsIy As Integer
        ' The DPI is read from a Graphics for this form; fonts are changed only strictly between
        ' 100 and 125, so 120 qualifies but 96 and 144 do not.
        Using cGr As Graphics = Me.CreateGraphics
            pSize = CInt(cGr.DpiX)
            dpsIy = CInt(cGr.DpiY)
        End Using
        If 100 < pSize And 125 > pSize Then
            Dim local_array As New List(Of String)
            Dim oFont As New FontResize
            Call FontResize.ChangeFontSize(Me, local_array)
        End If
    End Sub

#End Region

#Region " Event Handling "

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Returns without closing so the user can correct the dates; DialogResult is only set once
        ' they are in order.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAllItems.Click
        'Make sure that we have items.
        If lvwItems.Items.Count = 0 Then Return
        ' Toggles: if every row is already selected they are all cleared, otherwise all are
        ' selected. Each change raises lvwItems.SelectedIndexChanged, which re-queries the serial
        ' list.
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            'Remove selected items.
            For Each lvi As ListViewItem In lvwItems.Items
                lvi.Selected = False
            Next
        Else
            'Select all items.
            For Each lvi As ListViewItem In lvwItems.Items
                lvi.Selected = True
            Next
            lvwItems.Focus()
        End If
        ' Re-run here so OK reflects the final selection after the toggle.
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Same toggle as for items, but serial selection changes only re-evaluate OK and run no query.
    ''' </summary>
    Private Sub cmdSelectAllSN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAllSN.Click
        'Make sure that we have serial numbers.
        If lvwSerialNumbers.Items.Count = 0 Then Return
        If lvwSerialNumbers.SelectedItems.Count = lvwSerialNumbers.Items.Count Then
            'Remove selected items.
            For Each lvi As ListViewItem In lvwSerialNumbers.Items
                lvi.Selected = False
            Next
        Else
            'Select all serial numbers.
            For Each lvi As ListViewItem In lvwSerialNumbers.Items
                lvi.Selected = True
            Next
            lvwSerialNumbers.Focus()
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Inactive items are included or excluded in the SQL, so the list must be re-queried.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Each change in the selected items re-queries serial numbers, since the serial query filters
    ''' on the selected part numbers.
    ''' </summary>
    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwItems.SelectedIndexChanged
        If blnClosing Then Exit Sub
        RefreshFormSerialNumbers()
        GoodToGo()
    End Sub

    Private Sub lvwSerialNumbers_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwSerialNumbers.SelectedIndexChanged
        If blnClosing Then Exit Sub
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The item list keeps its selection while disabled; the serial query ignores it whenever
    ''' optAllItems is checked.
    ''' </summary>
    Private Sub optAllItems_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAllItems.CheckedChanged
        If optAllItems.Checked Then
            lvwItems.Enabled = False
            cmdSelectAllItems.Enabled = False
            chkInactiveItems.Enabled = False
            RefreshFormItems()
            RefreshFormSerialNumbers()
        Else
            lvwItems.Enabled = True
            cmdSelectAllItems.Enabled = True
            chkInactiveItems.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Re-querying with All on gives the full list for the current type, items and location.
    ''' </summary>
    Private Sub optAllSN_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAllSN.CheckedChanged
        If optAllSN.Checked Then
            lvwSerialNumbers.Enabled = False
            cmdSelectAllSN.Enabled = False
            RefreshFormSerialNumbers()
        Else
            lvwSerialNumbers.Enabled = True
            cmdSelectAllSN.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Handles both filter options, so a switch fires it twice. Either way both All options end up
    ''' checked; only the order differs, items first when filtering by item and serial numbers first
    ''' otherwise.
    ''' </summary>
    Private Sub optFilterOpt_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optFilterOptItem.CheckedChanged, optFilterOptSN.CheckedChanged
        If optFilterOptItem.Checked Then
            optAllItems.Checked = True
            optAllSN.Checked = True
        Else
            optAllSN.Checked = True
            optAllItems.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Items are only re-queried when search is turned on; the text box is disabled otherwise.
    ''' </summary>
    Private Sub optSearch_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSearchItems.CheckedChanged
        txtSearchItems.Enabled = optSearchItems.Checked
        If optSearchItems.Checked Then RefreshFormItems()
    End Sub

    Private Sub optSearchSN_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSearchSN.CheckedChanged
        txtSearchSN.Enabled = optSearchSN.Checked
        If optSearchSN.Checked Then RefreshFormSerialNumbers()
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSelectedItems.CheckedChanged
        If optSelectedItems.Checked Then RefreshFormItems()
    End Sub

    Private Sub optSelectedSN_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSelectedSN.CheckedChanged
        If optSelectedSN.Checked Then RefreshFormSerialNumbers()
    End Sub

    Private Sub optType_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSerial.CheckedChanged, optLot.CheckedChanged
        Dim sType As String = "Serial"
        If optLot.Checked Then sType = "Lot"
        optFilterOptSN.Text = sType & " Numbers"
        GroupBox1.Text = "Filter " & sType & " Numbers"
        optAllSN.Text = "All " & sType & " Numbers"
        optSelectedSN.Text = "Selected " & sType & " Numbers"
        RefreshFormItems()
        RefreshFormSerialNumbers()
    End Sub

    ''' <summary>
    ''' Runs a full item query on every keystroke.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearchItems.TextChanged
        RefreshFormItems()
    End Sub

    Private Sub txtSearchSN_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearchSN.TextChanged
        RefreshFormSerialNumbers()
    End Sub

    ''' <summary>
    ''' Setting the index to -1 raises cboLocation_SelectedIndexChanged while the box is already
    ''' checked, so both lists are re-queried without a location filter.
    ''' </summary>
    Private Sub chkLocationAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkLocationAll.CheckedChanged
        If chkLocationAll.Checked Then
            cboLocation.SelectedIndex = -1
            cboLocation.Enabled = False
        Else
            ' Restores the user's default location; when it is not in the list the index is -1 and
            ' cboLocation.Text is empty.
            cboLocation.SelectedIndex = cboLocation.FindStringExact(mSystemVariables.PL_oCurrentUser.DefaultInvLocation)
            cboLocation.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Both lists depend on the location, so both are re-queried.
    ''' </summary>
    Private Sub cboLocation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLocation.SelectedIndexChanged
        RefreshFormItems()
        RefreshFormSerialNumbers()
    End Sub

#End Region

#Region " Internal Functions "

    ''' <summary>
    ''' Rebuilds the item list from one of six base queries chosen by the search option, whether
    ''' search text exists and the inactive box. Every base requires intType 1, bitOtherCmp 0, the
    ''' chosen serial or lot type and at least one tracking row through the inner join; location,
    ''' category security and sort are then appended.
    ''' </summary>
    Private Sub RefreshFormItems()
        If blnLoading Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn
            Dim strSQLSrc As String = ""
            If optSearchItems.Checked Then
                'Filtered.
                If Len(txtSearchItems.Text) > 0 Then
                    'Filtered
                    'If the user have entered any text to search on.
                    If chkInactiveItems.Checked Then
                        strSQLSrc = "SELECT DISTINCT tblInv.strPartNumber, tblInv.strDesc, tblInv.intType FROM tblInv " & _
                          "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                          "INNER JOIN tblSerialNumberTracking ON tblInv.strPartNumber = tblSerialNumberTracking.strPartNumber " & _
                          "WHERE (tblInv.strPartNumber LIKE @SQSearchBy) AND (tblInv.intType = 1) AND tblInv.bitOtherCmp = 0 " & _
                          "AND (tblInvSerialTypes.intType = @SQSerialLotType)"
                        ' The text is matched anywhere in the part number, so "AB" becomes "%AB%";
                        ' any % or _ the user types keeps its LIKE meaning.
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearchItems.Text & "%")
                    Else
                        strSQLSrc = "SELECT DISTINCT tblInv.strPartNumber, tblInv.strDesc, tblInv.intType FROM tblInv " & _
                          "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                          "INNER JOIN tblSerialNumberTracking ON tblInv.strPartNumber = tblSerialNumberTracking.strPartNumber " & _
                          "WHERE (tblInv.strPartNumber LIKE @SQSearchBy) AND (tblInv.intType = 1) AND tblInv.bitOtherCmp = 0 " & _
                          "AND (tblInv.bitInactive = 0) AND (tblInvSerialTypes.intType = @SQSerialLotType)"
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearchItems.Text & "%")
                    End If
                Else
                    'Unfiltered.
                    'If you did not enter any text.
                    If chkInactiveItems.Checked Then
                        strSQLSrc = "SELECT DISTINCT tblInv.strPartNumber, tblInv.strDesc, tblInv.intType FROM tblInv " & _
                          "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                          "INNER JOIN tblSerialNumberTracking ON tblInv.strPartNumber = tblSerialNumberTracking.strPartNumber " & _
                          "WHERE (tblInv.intType = 1) AND tblInv.bitOtherCmp = 0 AND (tblInvSerialTypes.intType = @SQSerialLotType)"
                    Else
                        strSQLSrc = "SELECT DISTINCT tblInv.strPartNumber, tblInv.strDesc, tblInv.intType FROM tblInv " & _
                          "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                          "INNER JOIN tblSerialNumberTracking ON tblInv.strPartNumber = tblSerialNumberTracking.strPartNumber " & _
                          "WHERE (tblInv.intType = 1) AND (tblInv.bitInactive = 0) AND tblInv.bitOtherCmp = 0 " & _
                          "AND (tblInvSerialTypes.intType = @SQSerialLotType)"
                    End If
                End If
            Else
                'Unfiltered.
                If chkInactiveItems.Checked Then
                    strSQLSrc = "SELECT DISTINCT tblInv.strPartNumber, tblInv.strDesc, tblInv.intType FROM tblInv " & _
                      "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                      "INNER JOIN tblSerialNumberTracking ON tblInv.strPartNumber = tblSerialNumberTracking.strPartNumber " & _
                      "WHERE (tblInv.intType = 1) AND tblInv.bitOtherCmp = 0 AND (tblInvSerialTypes.intType = @SQSerialLotType)"
                Else
                    strSQLSrc = "SELECT DISTINCT tblInv.strPartNumber, tblInv.strDesc, tblInv.intType FROM tblInv " & _
                      "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                      "INNER JOIN tblSerialNumberTracking ON tblInv.strPartNumber = tblSerialNumberTracking.strPartNumber " & _
                      "WHERE (tblInv.intType = 1) AND tblInv.bitOtherCmp = 0 AND (tblInv.bitInactive = 0) " & _
                      "AND (tblInvSerialTypes.intType = @SQSerialLotType)"
                End If
            End If

            ' The location is tested on the tracking rows, so an item is listed only if it has
            ' tracking records at that location.
            If Not chkLocationAll.Checked Then
                strSQLSrc += " AND (tblSerialNumberTracking.strLocation = @SQstrLocation)"
                cmd.Parameters.AddWithValue("@SQstrLocation", cboLocation.Text)
            End If

            'Add category Category filter based on user security.
            If Not mSystemVariables.MainForm.blnBPToolsMode Then
                ' Every base query already has a WHERE, so this is appended with AND. A category
                ' is allowed when it has no security rows or has one for the current user, the
                ' same rule as for locations.
                strSQLSrc &= IIf(strSQLSrc.Contains(" WHERE "), " AND", " WHERE") & _
                    " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat " & _
                    "LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " & _
                    "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " & _
                    "OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 " & _
                    "AND tblInvCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If

            'Sort
            If Not PL_InvSortDescription Then
                strSQLSrc += " ORDER BY tblInv.strPartNumber"
            Else
                strSQLSrc += " ORDER BY tblInv.strDesc"
            End If

            'Set command string to command object
            cmd.CommandText = strSQLSrc

            ' Added after CommandText is set; named parameters are matched by name, so their order
            ' does not matter.
            If optLot.Checked Then
                cmd.Parameters.AddWithValue("@SQSerialLotType", Settings.mEntEnums.PL_SerialLotType.Lot)
            Else
                cmd.Parameters.AddWithValue("@SQSerialLotType", Settings.mEntEnums.PL_SerialLotType.Serial)
            End If

            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    ' The part number becomes the row text and the description its first subitem.
                    lvwItems.Items.Add(CType(rdr.Item(0), String)).SubItems.Add(CType(rdr.Item(1), String))
                End While
                rdr.Close()
            End Using

            ' Clearing the list removed any selection, so the OK state is re-checked.
            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate sits in Finally to pair with BeginUpdate, so the list redraws even after
            ' an error.
            lvwItems.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list of distinct tracked numbers of the chosen type, narrowed by search text,
    ''' the selected items and the location.
    ''' </summary>
    Private Sub RefreshFormSerialNumbers()
        If blnLoading Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwSerialNumbers.BeginUpdate()
            lvwSerialNumbers.Items.Clear()

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn
            Dim strSQLSrc As String = ""
            If optSearchSN.Checked Then
                'Filtered.
                If Len(txtSearchSN.Text) > 0 Then
                    ' The trailing space lets the optional AND clauses below be appended directly.
                    strSQLSrc = "SELECT DISTINCT tblSerialNumberTracking.strSerialNumber FROM tblSerialNumberTracking " & _
                      "INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber " & _
                      "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                      "WHERE (tblInvSerialTypes.intType = @SQSerialLotType) AND (tblSerialNumberTracking.strSerialNumber LIKE @SQSearchBy) "
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearchSN.Text & "%")
                Else
                    strSQLSrc = "SELECT DISTINCT tblSerialNumberTracking.strSerialNumber FROM tblSerialNumberTracking " & _
                      "INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber " & _
                      "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                      "WHERE (tblInvSerialTypes.intType = @SQSerialLotType) "
                End If
            Else
                'Unfiltered.
                strSQLSrc = "SELECT DISTINCT tblSerialNumberTracking.strSerialNumber FROM tblSerialNumberTracking " & _
                  "INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber " & _
                  "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                  "WHERE (tblInvSerialTypes.intType = @SQSerialLotType) "
            End If

            'Check to see if we should filter against the items.
            If optSelectedItems.Checked Or optSearchItems.Checked Then
                'Make sure that there are items selected.
                If lvwItems.SelectedItems.Count > 0 And lvwItems.Items.Count <> lvwItems.SelectedItems.Count And Not optAllItems.Checked Then
                    'Filter item selections;
                    strSQLSrc += " AND ("

                    'Filter on individual items.
                    If lvwItems.Items.Count <> lvwItems.SelectedItems.Count Then
                        ' Reached only when some but not all listed items are selected and All
                        ' Items is off. Example: 5 items listed and P1 and P2 selected give
                        ' "P1,P2", which fnSplitStringAsTable splits on commas; with none or all
                        ' selected, no part number restriction applies.
                        strSQLSrc += "tblSerialNumberTracking.strPartNumber IN " & _
                          "(SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"

                        Dim lstPartNumbers As New List(Of String)
                        For Each lvwItem As ListViewItem In lvwItems.SelectedItems
                            lstPartNumbers.Add(lvwItem.Text)
                        Next

                        ' The part numbers go in one comma-joined parameter rather than one
                        ' parameter for each item.
                        cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", lstPartNumbers.ToArray))

                    End If

                End If
            End If

            'Check to see if we should filter against the locations.
            If Not chkLocationAll.Checked Then
                ' Same location rule as the item list, applied to the tracking rows.
                strSQLSrc += " AND (tblSerialNumberTracking.strLocation = @SQstrLocation)"
                cmd.Parameters.AddWithValue("@SQstrLocation", cboLocation.Text)
            End If

            ' Appended last so it follows every optional filter.
            strSQLSrc += " ORDER BY strSerialNumber"

            'Set command string to command object
            cmd.CommandText = strSQLSrc

            ' Must match the type used for the item list, or the items shown and the numbers
            ' listed would come from different types.
            If optLot.Checked Then
                cmd.Parameters.AddWithValue("@SQSerialLotType", Settings.mEntEnums.PL_SerialLotType.Lot)
            Else
                cmd.Parameters.AddWithValue("@SQSerialLotType", Settings.mEntEnums.PL_SerialLotType.Serial)
            End If

            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    ' Only the number column is selected, so each row has just its text.
                    lvwSerialNumbers.Items.Add(CType(rdr(0), String))
                End While
                rdr.Close()
            End Using
            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwSerialNumbers.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Enables OK unless a list that is in selection mode has nothing selected. Example: Selected
    ''' Items with no item highlighted disables OK even when All Serial Numbers is on.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 And Not optAllItems.Checked Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        ' Checked only after the item test passes, so either failing test alone disables OK.
        If lvwSerialNumbers.SelectedItems.Count = 0 And Not optAllSN.Checked Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        OK_Button.Enabled = True
    End Sub

#End Region

End Class
End Namespace
