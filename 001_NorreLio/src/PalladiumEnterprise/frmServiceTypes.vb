' Keeps the tblServiceTypes table in step with a list view: it loads the rows, adds, edits and
' deletes them, and finds a row by a typed prefix. RefreshForm fills the list, btnNew and btnEdit
' open a frmServiceType dialog and write its fields inside a transaction, and btnDelete removes
' the selected code. After an insert or update, DoSearch reselects the saved code. All database
' work goes through the shared connection mSystemVariables.cn, which each routine opens if needed
' and closes in its Finally block, so no routine relies on it staying open between calls.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmServiceTypes

    Private Sub frmServiceTypes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmServiceTypes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The status strip shows the current company name before the first load of the list.
        tslCoName.Text = PL_CurrentCompanyName
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Reloads the whole list from the database and then restores the earlier selection by its
    ''' position, not by its code. The code is read from column 0, the description from column 1,
    ''' and column 2 becomes the text "Active" or "Inactive".
    ''' </summary>
    Public Sub RefreshForm()
        Dim myLVI As ListViewItem
        Dim cmd As SqlClient.SqlCommand

        ' This holds the index of the selected row, or -1 when nothing is selected. It is captured
        ' before the list is cleared, because clearing the list drops the selection.
        Dim sITEM As Integer = -1

        If lvwStatusType.SelectedItems.Count > 0 Then
            sITEM = lvwStatusType.SelectedItems(0).Index
        End If

        Try
            'open connection
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' BeginUpdate stops the list from repainting for each added row. The Finally block
            ' always calls EndUpdate, even after an error.
            lvwStatusType.BeginUpdate()
            lvwStatusType.Items.Clear()

            'declare new SQL Command object
            cmd = New SqlClient.SqlCommand
            With cmd
                .Connection = mSystemVariables.cn
                ' When btnInactive is unchecked, only rows with bitInactive = 0 are shown. When it
                ' is checked, every row is shown, sorted by code in both cases.
                If btnInactive.Checked = False Then
                    .CommandText = "SELECT strServiceTypeCode, strServiceTypeDesc, bitInactive " &
                                    "FROM tblServiceTypes " &
                                    "WHERE bitInactive = 0 " &
                                    "ORDER BY strServiceTypeCode"
                Else
                    .CommandText = "SELECT strServiceTypeCode, strServiceTypeDesc, bitInactive " &
                                    "FROM tblServiceTypes " &
                                    "ORDER BY strServiceTypeCode"
                End If


            End With

            'execute  SQL statement
            Using myReader As SqlClient.SqlDataReader = cmd.ExecuteReader

                'loop through adding items and subitems
                While myReader.Read
                    myLVI = lvwStatusType.Items.Add(CStr(myReader.Item(0)))
                    myLVI.SubItems.Add(CStr(myReader.Item(1)))

                    ' ImageIndex 0 marks an active row and ImageIndex 1 an inactive one, matching
                    ' the status text in the third column.
                    If CBool(myReader.Item(2)) = False Then
                        myLVI.SubItems.Add("Active")
                        myLVI.ImageIndex = 0
                    Else
                        myLVI.SubItems.Add("Inactive")
                        myLVI.ImageIndex = 1
                    End If

                End While

                'close reader
                myReader.Close()
            End Using

        Catch ex As Exception
            ' On a failed load the list is left empty, so it never shows a half-filled set of
            ' rows.
            lvwStatusType.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwStatusType.EndUpdate()

            'close cn
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try

        Try
            ' The restore is clamped to the new row count. For example, if index 5 was selected
            ' and the reload returns 3 rows, index 2 is selected. Scrolling to the last row first
            ' and then to the chosen one tends to leave the chosen row near the top of the view.
            If sITEM = -1 Then Exit Sub
            If lvwStatusType.Items.Count = 0 Then Exit Sub
            If sITEM > lvwStatusType.Items.Count - 1 Then sITEM = lvwStatusType.Items.Count - 1
            lvwStatusType.Items(sITEM).Selected = True
            lvwStatusType.EnsureVisible(lvwStatusType.Items.Count - 1)
            lvwStatusType.EnsureVisible(sITEM)
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Each OK in the dialog tries one insert. On failure the transaction is rolled back, the error
    ''' is shown, and the same dialog opens again with the user's entries kept. Cancel ends the
    ''' loop, and Exit Do ends it after a successful commit. The Finally block closes the connection
    ''' on every pass, including Exit Do and Continue Do.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Dim frmST As frmServiceType
        Dim socStr As SqlClient.SqlTransaction
        Dim cmdString As String
        Dim cmd As SqlClient.SqlCommand

        frmST = New frmServiceType

        'show dialog
100:    Do Until frmST.ShowDialog(Me) <> Windows.Forms.DialogResult.OK
            'declare start of SQL Transaction
            socStr = Nothing

            Try
                'open connection
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If

                ' The transaction is begun only after the connection is open. If the open fails,
                ' socStr stays Nothing, so the rollback is skipped.
                socStr = mSystemVariables.cn.BeginTransaction

                cmdString = "INSERT INTO tblServiceTypes " &
                            "(strServiceTypeCode, strServiceTypeDesc, bitInactive) " &
                            "VALUES (@SQstrServiceTypeCode, @SQstrServiceTypeDesc, @SQbitInactive)"

                cmd = New SqlClient.SqlCommand(cmdString, mSystemVariables.cn, socStr)
                cmd.Parameters.AddWithValue("@SQstrServiceTypeCode", frmST.txtCode.Text)
                cmd.Parameters.AddWithValue("@SQstrServiceTypeDesc", frmST.txtDesc.Text)
                cmd.Parameters.AddWithValue("@SQbitInactive", frmST.chkInactive.Checked)

                'execute  SQL statement
                cmd.ExecuteNonQuery()

                socStr.Commit()
                'refresh main form
                mSystemVariables.MainForm.RefreshAllForms()

                ' The list is reloaded directly here only when PL_VPNModeOn is True.
                If PL_VPNModeOn = True Then
                    RefreshForm()
                End If

                ' This selects the new row by its code. The code text is passed in, so it takes
                ' precedence over the search box.
                DoSearch(frmST.txtCode.Text)
                Exit Do

            Catch ex As Exception
                'declare rollback
                Try
                    If Not socStr Is Nothing Then
                        socStr.Rollback()
                    End If
                Catch
                End Try

                ErrorDialog.Show(ex, Me, False)
                Continue Do
            Finally
                'close connections
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                Catch
                End Try

            End Try

        Loop

    End Sub

    ''' <summary>
    ''' Loads the selected row into a frmServiceType dialog and then runs the same save-and-retry
    ''' loop as btnNew, using an UPDATE keyed on the code that was selected.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        Dim myForm As frmServiceType
        Dim socStr As SqlClient.SqlTransaction
        Dim cmdString As String
        Dim cmd As SqlClient.SqlCommand


        If lvwStatusType.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        myForm = New frmServiceType

        Try
            'open connection
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            cmdString = "SELECT * " &
                        "FROM tblServiceTypes " &
                        "WHERE strServiceTypeCode = @SQstrServiceTypeCode"

            'declare new SQL Command
            cmd = New SqlClient.SqlCommand(cmdString, mSystemVariables.cn)
            ' The lookup uses the code text of the first selected item.
            cmd.Parameters.AddWithValue("@SQstrServiceTypeCode", lvwStatusType.SelectedItems(0).Text)


            Using myReader As SqlClient.SqlDataReader = cmd.ExecuteReader

                ' The result of Read is not tested. If the code no longer exists, reading a column
                ' raises an error, the Catch shows it, and the routine leaves before the dialog
                ' opens.
                myReader.Read()
                With myForm
                    ' SELECT * is read by ordinal, so this depends on the table's column order:
                    ' ordinals 1, 2 and 3 are taken as code, description and inactive flag.
                    .txtCode.Text = CStr(myReader.Item(1))
                    .txtDesc.Text = CStr(myReader.Item(2))
                    .chkInactive.Checked = CBool(myReader.Item(3))
                End With

                myReader.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            'close connections
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try

        'show dialog
100:    Do Until myForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK
            'declare start of SQL Transaction
            socStr = Nothing

            Try
                'open connection
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If

                socStr = mSystemVariables.cn.BeginTransaction

                ' The code itself can be changed. The row is found by the old code through
                ' @SQOldName and given the code now entered in the dialog.
                cmdString = "UPDATE tblServiceTypes " &
                            "SET strServiceTypeCode = @SQstrServiceTypeCode, " &
                                "strServiceTypeDesc = @SQstrServiceTypeDesc, " &
                                "bitInactive = @SQbitInactive " &
                            "WHERE strServiceTypeCode = @SQOldName"

                cmd = New SqlClient.SqlCommand(cmdString, mSystemVariables.cn, socStr)
                cmd.Parameters.AddWithValue("@SQstrServiceTypeCode", myForm.txtCode.Text)
                cmd.Parameters.AddWithValue("@SQstrServiceTypeDesc", myForm.txtDesc.Text)
                cmd.Parameters.AddWithValue("@SQbitInactive", myForm.chkInactive.Checked)
                ' The old code is taken from the list's current selection when the save runs, and
                ' each retry uses it again.
                cmd.Parameters.AddWithValue("@SQOldName", lvwStatusType.SelectedItems(0).Text)

                'execute  SQL statement
                cmd.ExecuteNonQuery()

                socStr.Commit()
                'refresh main form
                mSystemVariables.MainForm.RefreshAllForms()

                If PL_VPNModeOn = True Then
                    RefreshForm()
                End If

                ' This reselects the row by its possibly new code after the save.
                DoSearch(myForm.txtCode.Text)
                Exit Do

            Catch ex As Exception
                'declare rollback
                Try
                    If Not socStr Is Nothing Then
                        socStr.Rollback()
                    End If
                Catch
                End Try

                ErrorDialog.Show(ex, Me, False)
                Continue Do
            Finally
                'close connections
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                Catch
                End Try

            End Try

        Loop

    End Sub

    Private Sub lvwStatusType_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwStatusType.ItemActivate

        ' Activating a row, for example by double-clicking it, runs the edit path through the
        ' button, so both routes share one handler.
        btnEdit.PerformClick()

    End Sub

    ''' <summary>
    ''' Deletes the row whose code matches the selected item with a single statement and no
    ''' transaction. Any error is shown, and the connection is closed in the Finally block.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim cmd As SqlClient.SqlCommand

        If lvwStatusType.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Try
            'declare new SQL Command
            cmd = New SqlClient.SqlCommand("DELETE FROM tblServiceTypes " &
                                           "WHERE strServiceTypeCode = @SQstrServiceTypeCode", mSystemVariables.cn)

            'open connection
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            cmd.Parameters.AddWithValue("@SQstrServiceTypeCode", lvwStatusType.SelectedItems(0).Text)

            'execute  SQL statement
            cmd.ExecuteNonQuery()

            'refresh main form
            mSystemVariables.MainForm.RefreshAllForms()

            If PL_VPNModeOn = True Then
                RefreshForm()
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            'close connections
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try

    End Sub


    Private Sub lvwStatusType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwStatusType.KeyDown

        ' The Delete key works only while btnDelete is enabled and a row is selected. Any answer
        ' other than No goes on to the delete.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True Then
            'if delete key was pressed
            If lvwStatusType.SelectedItems.Count <> 0 Then
                'user has selected an item, ok delete it
                If MessageBox.Show("Are you sure you want to remove this item?", _
                                    Application.ProductName, MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Question) _
                                     <> Windows.Forms.DialogResult.No Then
                    btnDelete.PerformClick()
                End If
            End If
        End If

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Switching the inactive filter reloads the list and keeps the selected position as
    ''' RefreshForm allows.
    ''' </summary>
    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Selects the first row whose code, or failing that its description, starts with the search
    ''' text, ignoring case. Each row's code is tested before its description, and the search moves
    ''' on to the next row only if neither matches. A non-empty SearchText takes precedence over
    ''' txtSearch. If both are empty, nothing happens.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        Dim myLVI As ListViewItem
        Dim sText As String
        Dim X As Integer

        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

        sText = ""
        If Len(SearchText) > 0 Then
            sText = SearchText
        Else
            sText = txtSearch.Text
        End If

        Try
            For X = 0 To lvwStatusType.Items.Count - 1
                myLVI = lvwStatusType.Items(X)
                ' Mid takes the first Len(sText) characters of the item text. For example, with a
                ' search text of "ab" and a code of "ABC", Mid gives "AB", and the text comparison
                ' treats it as equal. A code shorter than the search text is returned whole, so it
                ' cannot match.
                If StrComp(sText, Mid(myLVI.Text, 1, Len(sText)), CompareMethod.Text) = 0 Then
                    myLVI.Selected = True
                    ' Scrolling to the last row and then to the matched row tends to bring the
                    ' match to the top of the view. The Exit Sub afterwards stops at the first
                    ' match.
                    lvwStatusType.EnsureVisible(lvwStatusType.Items.Count - 1)
                    myLVI.EnsureVisible()
                    Exit Sub
                End If

                ' SubItems(1) is the description column filled by RefreshForm.
                If StrComp(sText, Mid(myLVI.SubItems(1).Text, 1, Len(sText)), CompareMethod.Text) = 0 Then
                    myLVI.Selected = True
                    lvwStatusType.EnsureVisible(lvwStatusType.Items.Count - 1)
                    myLVI.EnsureVisible()
                    Exit Sub
                End If

            Next X

        Catch
        End Try


    End Sub


End Class
End Namespace
