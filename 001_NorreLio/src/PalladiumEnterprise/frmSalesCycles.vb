' Maintains the list of sales cycles stored in tblCycles, along with their customer rows in
' tblCyclesC and item rows in tblCyclesI, and lets the user add, edit, delete, search and run
' them. RefreshForm reloads the list view from the database and restores the earlier selection by
' position. The new and edit handlers collect data through a frmSalesCycle dialog and write every
' row of a cycle inside one transaction. Each database operation shares the connection cn, opening
' it when it is not open and closing it in a Finally block. After a save, MainForm.RefreshAllForms
' runs, RefreshForm runs only in VPN mode, and DoSearch reselects the saved cycle.
Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesCycles

    Private Sub frmSalesCycle_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        BackToHome(Me)
    End Sub

    ''' <summary>
    ''' Shows the current company name from the shared settings, then fills the list.
    ''' </summary>
    Private Sub frmSalesCycle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds lvwCycles from every tblCycles row, sorted by name. Column 0 holds the cycle name,
    ''' column 1 the reference, and column 2 the last processed date, or " --- " when that date is
    ''' null. Any load error clears the list and is shown to the user.
    ''' </summary>
    Sub RefreshForm()
        'Remeber the original selected item after we do a Refresh, so we can pick it up again
        Dim j As Integer = -1
        If lvwCycles.SelectedItems.Count > 0 Then
            j = lvwCycles.SelectedItems(0).Index
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate is paired with EndUpdate in the Finally block, so painting resumes even
            ' when the query throws.
            lvwCycles.BeginUpdate()
            lvwCycles.Items.Clear()
            Dim sqlComm As SqlClient.SqlCommand
            sqlComm = New SqlClient.SqlCommand("SELECT * FROM tblCycles ORDER BY strCycName", cn)
            Using oRD As SqlClient.SqlDataReader = sqlComm.ExecuteReader
                Do While oRD.Read
                    Dim lvItem As ListViewItem = lvwCycles.Items.Add(CStr(oRD.Item(0)), 0)
                    lvItem.SubItems.Add(CStr(oRD.Item(1)))
                    If oRD.IsDBNull(2) = False Then
                        lvItem.SubItems.Add(Format(CDate(oRD.Item(2)), "GENERAL DATE"))
                    Else
                        lvItem.SubItems.Add(" --- ")
                    End If
                Loop
                oRD.Close()
            End Using
        Catch ex As Exception
            lvwCycles.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwCycles.EndUpdate()
            Try
                ' ConnectionState.Closed is zero, so any nonzero state counts as true here and the
                ' connection is closed; errors raised while closing are ignored.
                If cn.State Then cn.Close()
            Catch : End Try
        End Try

        'Return the selected item for the list view after the Refresh
        Try
            ' The selection is restored by position, not by name. For example, if item 7 was
            ' selected and only 5 rows remain after the refresh, index 4 is selected. Any error
            ' while restoring is swallowed.
            If j = -1 Then Exit Try                 'No selection, exit
            If lvwCycles.Items.Count = 0 Then Exit Try   'No items, exit
            If j > (lvwCycles.Items.Count - 1) Then    'Make sure we don't select a non-existant item if a lot of items have been deleted
                j = lvwCycles.Items.Count - 1
            End If

            lvwCycles.Items(j).Selected = True               'Select the correct item again
            lvwCycles.EnsureVisible(lvwCycles.Items.Count - 1)   'A trick to get the scroll bars back to the start
            lvwCycles.EnsureVisible(j)                           'Scroll down to the selected item

        Catch
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The dialog object is kept across retries. On a failed save the code jumps back to label
        ' 100 and shows the same dialog again, so the user's entries are still there to correct or
        ' cancel.
        Dim fcyc As New frmSalesCycle
100:
        If fcyc.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim sqlTrans As SqlClient.SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' The header, customer and item inserts share one transaction, so a failure in any
                ' of them leaves none of the new cycle in the database.
                sqlTrans = cn.BeginTransaction
                Dim sqlComm As SqlClient.SqlCommand
                sqlComm = New SqlClient.SqlCommand("INSERT INTO tblCycles VALUES (@SQstrCycName,@SQstrReference,@SQdteLastProcDate)", cn, sqlTrans)
                sqlComm.Parameters.AddWithValue("@SQstrCycName", fcyc.txtCycName.Text)
                sqlComm.Parameters.AddWithValue("@SQstrReference", fcyc.txtReference.Text)
                ' A new cycle has never been processed, so its last processed date starts as null
                ' and RefreshForm shows it as " --- ".
                sqlComm.Parameters.AddWithValue("@SQdteLastProcDate", System.DBNull.Value)
                sqlComm.ExecuteNonQuery()

                ' One tblCyclesC row is written for each customer in the dialog's list, keyed by
                ' the cycle name typed in the dialog.
                For Each oItem As ListViewItem In fcyc.lvwCustomers.Items
                    sqlComm = New SqlClient.SqlCommand("INSERT INTO tblCyclesC VALUES (@SQstrCycName,@SQstrCustName)", cn, sqlTrans)
                    sqlComm.Parameters.AddWithValue("@SQstrCycName", fcyc.txtCycName.Text)
                    sqlComm.Parameters.AddWithValue("@SQstrCustName", oItem.Text)
                    sqlComm.ExecuteNonQuery()
                Next

                With fcyc.flxSales
                    ' Grid row 0 is skipped, and a row is saved only when its column 1 part number
                    ' is non-empty. CStr of an empty cell gives an empty string, so blank rows are
                    ' left out.
                    For I As Integer = 1 To .Rows.Count - 1
                        If Len(CStr(.Item(I, 1))) > 0 Then 'Prevent a Null Reference exception
                            Dim oRow As C1.Win.C1FlexGrid.Row = .Rows(I)
                            sqlComm = New SqlClient.SqlCommand("INSERT INTO tblCyclesI VALUES (@SQstrCycName,@SQstrPartNumber,@SQstrDesc,@SQdecQty,@SQdecPrice)", cn, sqlTrans)
                            sqlComm.Parameters.AddWithValue("@SQstrCycName", fcyc.txtCycName.Text)
                            sqlComm.Parameters.AddWithValue("@SQstrPartNumber", CStr(oRow(1)))
                            sqlComm.Parameters.AddWithValue("@SQstrDesc", CStr(oRow(2)))
                            ' Quantity and price in columns 3 and 4 are converted with CDec; a
                            ' cell that cannot be converted throws, which rolls back the whole
                            ' save.
                            sqlComm.Parameters.AddWithValue("@SQdecQty", CDec(oRow(3)))
                            sqlComm.Parameters.AddWithValue("@SQdecPrice", CDec(oRow(4)))
                            sqlComm.ExecuteNonQuery()
                        End If
                    Next
                End With

                sqlTrans.Commit()

                MainForm.RefreshAllForms()

                'Refresh the list only if VPN is turned on
                If NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()

                ' DoSearch matches by prefix, so this selects the first row whose name or
                ' reference starts with the saved name.
                DoSearch(fcyc.txtCycName.Text)   'Select the Item we just added
                Exit Sub
            Catch ex As Exception
                Try
                    ' Rollback errors are ignored so that the exception shown to the user is the
                    ' one that broke the save.
                    If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me, False)
                ' Leaving the Catch with GoTo still runs the Finally block, so the connection is
                ' closed before the dialog reopens. The loop ends only on a successful save or
                ' when the dialog is closed without OK.
                GoTo 100
            Finally
                Try
                    If cn.State Then cn.Close()
                Catch : End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected cycle into a frmSalesCycle dialog in three reads: the header, the
    ''' customers with their descriptions, and the items. On OK it replaces the stored cycle in one
    ''' transaction. A load error is shown and the dialog is never opened.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If lvwCycles.SelectedItems.Count = 0 Then Exit Sub  'Nothing Selected

        Dim fcyc As New frmSalesCycle
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim sqlComm As SqlClient.SqlCommand
            ' The selected row's text is the cycle name, which is the key for the header and both
            ' child tables.
            sqlComm = New SqlClient.SqlCommand("SELECT * FROM tblCycles WHERE strCycName = @SQCycName", cn)
            sqlComm.Parameters.AddWithValue("@SQCycName", lvwCycles.SelectedItems(0).Text)
            Using oRD As SqlClient.SqlDataReader = sqlComm.ExecuteReader
                oRD.Read()
                With fcyc
                    .txtCycName.Text = oRD.Item(0)
                    .txtReference.Text = oRD.Item(1)
                End With
                oRD.Close()
            End Using

            Dim sqlCommCust As SqlClient.SqlCommand
            ' The subquery looks up each customer's description in tblCustomers to fill the second
            ' column of the dialog's customer list.
            sqlCommCust = New SqlClient.SqlCommand("SELECT strCustName, (SELECT strCustDesc FROM tblCustomers WHERE strCustName = MASTERTABLE.strCustName) FROM tblCyclesC AS MASTERTABLE WHERE strCycName = @SQCycName ORDER BY strCustName", cn)
            sqlCommCust.Parameters.AddWithValue("@SQCycName", lvwCycles.SelectedItems(0).Text)
            Using oRD As SqlClient.SqlDataReader = sqlCommCust.ExecuteReader
                Do Until oRD.Read = False
                    fcyc.lvwCustomers.Items.Add(CStr(oRD.Item(0))).SubItems.Add(CStr(oRD.Item(1)))
                Loop
                oRD.Close()
            End Using

            'IMPORTANT! We need to release the row in case the user was editing it before they hit OK
            fcyc.flxSales.Rows.Count = 1

            Dim sqlCommItem As SqlClient.SqlCommand
            sqlCommItem = New SqlClient.SqlCommand("SELECT * FROM tblCyclesI WHERE strCycName = @SQCycName ORDER BY strPartNumber", cn)
            sqlCommItem.Parameters.AddWithValue("@SQCycName", lvwCycles.SelectedItems(0).Text)
            Using oRD As SqlClient.SqlDataReader = sqlCommItem.ExecuteReader
                Do While oRD.Read
                    ' Each stored item is appended after row 0 with part number, description,
                    ' quantity and price in columns 1 to 4, the same layout the save loops read
                    ' back.
                    With fcyc.flxSales.Rows.Add()
                        .Item(1) = CStr(oRD.Item(1))
                        .Item(2) = CStr(oRD.Item(2))
                        .Item(3) = CDec(oRD.Item(3))
                        .Item(4) = CDec(oRD.Item(4))
                    End With
                Loop
                oRD.Close()
            End Using

            fcyc.ValidateGridAddNewIfNeeded()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State Then cn.Close()
            Catch : End Try
        End Try

100:
        ' Uses the same retry pattern as btnNew_Click: a failed save shows the error and reopens
        ' the dialog with the edited values still in place.
        If fcyc.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim sqlTrans As SqlClient.SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                sqlTrans = cn.BeginTransaction
                'Do our delete of child records all in one swoop
                Dim sqlComm As SqlClient.SqlCommand
                ' Starts as null, so if the header row is no longer found at save time, the
                ' reinserted row gets a null date.
                Dim oLastProcDate As Object = System.DBNull.Value
                sqlComm = New SqlClient.SqlCommand("SELECT * FROM tblCycles WHERE strCycName = @SQCycName", cn, sqlTrans)
                sqlComm.Parameters.AddWithValue("@SQCycName", lvwCycles.SelectedItems(0).Text)
                Using oRD As SqlClient.SqlDataReader = sqlComm.ExecuteReader
                    If oRD.Read Then oLastProcDate = oRD.Item(2)
                    oRD.Close()
                End Using

                ' The header is deleted by the name selected in the list, not the name in the
                ' dialog. Renaming a cycle therefore works: the old row is removed and a new one
                ' is inserted under the new name.
                sqlComm = New SqlClient.SqlCommand("DELETE FROM tblCycles WHERE strCycName = @SQCycName", cn, sqlTrans)
                sqlComm.Parameters.AddWithValue("@SQCycName", lvwCycles.SelectedItems(0).Text)
                sqlComm.ExecuteNonQuery()

                ' Saving an edit writes back the last processed date read above, so the cycle keeps
                ' its history.
                sqlComm = New SqlClient.SqlCommand("INSERT INTO tblCycles VALUES (@SQstrCycName,@SQstrReference,@SQdteLastProcDate)", cn, sqlTrans)
                sqlComm.Parameters.AddWithValue("@SQstrCycName", fcyc.txtCycName.Text)
                sqlComm.Parameters.AddWithValue("@SQstrReference", fcyc.txtReference.Text)
                sqlComm.Parameters.AddWithValue("@SQdteLastProcDate", oLastProcDate)
                sqlComm.ExecuteNonQuery()

                For Each oItem As ListViewItem In fcyc.lvwCustomers.Items
                    sqlComm = New SqlClient.SqlCommand("INSERT INTO tblCyclesC VALUES (@SQstrCycName,@SQstrCustName)", cn, sqlTrans)
                    sqlComm.Parameters.AddWithValue("@SQstrCycName", fcyc.txtCycName.Text)
                    sqlComm.Parameters.AddWithValue("@SQstrCustName", oItem.Text)
                    sqlComm.ExecuteNonQuery()
                Next

                With fcyc.flxSales
                    For I As Integer = 1 To .Rows.Count - 1

                        If Len(CStr(.Item(I, 1))) > 0 Then 'Prevent a Null Reference exception
                            Dim oRow As C1.Win.C1FlexGrid.Row = .Rows(I)

                            sqlComm = New SqlClient.SqlCommand("INSERT INTO tblCyclesI VALUES (@SQstrCycName,@SQstrPartNumber,@SQstrDesc,@SQdecQty,@SQdecPrice)", cn, sqlTrans)
                            sqlComm.Parameters.AddWithValue("@SQstrCycName", fcyc.txtCycName.Text)
                            sqlComm.Parameters.AddWithValue("@SQstrPartNumber", CStr(oRow(1)))
                            sqlComm.Parameters.AddWithValue("@SQstrDesc", CStr(oRow(2)))
                            sqlComm.Parameters.AddWithValue("@SQdecQty", CDec(oRow(3)))
                            sqlComm.Parameters.AddWithValue("@SQdecPrice", CDec(oRow(4)))
                            sqlComm.ExecuteNonQuery()

                        End If

                    Next
                End With

                ' Nothing written since BeginTransaction is kept unless this commit is reached.
                sqlTrans.Commit()

                MainForm.RefreshAllForms()

                'Refresh the list only if VPN is turned on
                If NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()

                DoSearch(fcyc.txtCycName.Text)   'Select the Item we just added
                Exit Sub
            Catch ex As Exception
                Try
                    If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me, False)
                GoTo 100
            Finally
                Try
                    If cn.State Then cn.Close()
                Catch : End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Activating a row goes through btnEdit.PerformClick, so the same edit handler runs as for the
    ''' button.
    ''' </summary>
    Private Sub lvwCycles_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwCycles.ItemActivate
        btnEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Deletes the selected cycle's tblCycles row by name without asking; a confirmation is asked
    ''' only in the Delete key handler.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwCycles.SelectedItems.Count = 0 Then Exit Sub  'Nothing Selected
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim sqlComm As SqlClient.SqlCommand
            sqlComm = New SqlClient.SqlCommand("DELETE FROM tblCycles WHERE strCycName = @SQCycName", cn)
            sqlComm.Parameters.AddWithValue("@SQCycName", lvwCycles.SelectedItems(0).Text)
            sqlComm.ExecuteNonQuery()

            MainForm.RefreshAllForms()

            'Refresh the list only if VPN is turned on
            If NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub lvwCycles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwCycles.KeyDown
        ' The Delete key removes the selected cycle only while the Delete button is enabled, and
        ' any answer other than No counts as yes.
        If e.KeyCode = Keys.Delete Then
            If btnDelete.Enabled Then
                If lvwCycles.SelectedItems.Count > 0 Then
                    If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
                        btnDelete.PerformClick()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()  'Search.
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()  'Search.
    End Sub

    ''' <summary>
    ''' Selects the first row whose name, or else whose reference, starts with the search text,
    ''' ignoring case. An explicit SearchText takes priority over txtSearch, and nothing happens
    ''' when both are empty. For example, "ab" matches "Abbey". Because Mid returns the whole text
    ''' when it is shorter, "abc" does not match a row named "ab".
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        If Len(txtSearch.Text) = 0 Then
            If Len(SearchText) = 0 Then Exit Sub
        End If

        Dim strSearch As String = ""
        If Len(SearchText) > 0 Then
            strSearch = SearchText
        Else
            strSearch = txtSearch.Text
        End If

        Try
            Dim lvItm As ListViewItem
            For I As Integer = 0 To lvwCycles.Items.Count - 1
                lvItm = lvwCycles.Items.Item(I)     'Check each row.
                If StrComp(strSearch, Mid(lvItm.Text, 1, Len(strSearch)), vbTextCompare) = 0 Then
                    lvItm.Selected = True
                    lvwCycles.EnsureVisible(lvwCycles.Items.Count - 1)   'A trick to get the scroll bars back to the start
                    lvItm.EnsureVisible()                   'Scroll to this item.
                    Exit Sub    'We found what we are looking for, exit.
                ElseIf StrComp(strSearch, Mid(lvItm.SubItems(1).Text, 1, Len(strSearch)), vbTextCompare) = 0 Then
                    lvItm.Selected = True
                    lvwCycles.EnsureVisible(lvwCycles.Items.Count - 1)   'A trick to get the scroll bars back to the start
                    lvItm.EnsureVisible()                   'Scroll to this item.
                    Exit Sub    'We found what we are looking for, exit.
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Opens the run form for the selected cycle, passing its name and reference. The form is shown
    ''' modelessly, so this list stays usable.
    ''' </summary>
    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        If lvwCycles.SelectedItems.Count = 0 Then Exit Sub  'Nothing Selected
        Dim sFrm As New frmSalesCycleRun(lvwCycles.SelectedItems(0).Text, lvwCycles.SelectedItems(0).SubItems(1).Text)
        sFrm.Show()
    End Sub

End Class
End Namespace
