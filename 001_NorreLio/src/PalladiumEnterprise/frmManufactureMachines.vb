' Lists the manufacturing machines stored in tblManMachinery and lets the user add, edit and
' delete them through a separate frmManufactureMachine dialog. Every database step opens the
' shared connection cn only if it is not already open and closes it again in a Finally block,
' ignoring any error from the close. After each successful write the main form refreshes all open
' forms, and this form reloads its own list directly when VPN mode is on. Searching selects rows
' already in the list rather than querying the database, so RefreshForm must fill the list before
' DoSearch can find anything.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmManufactureMachines
    ''' <summary>
    ''' Empty until a machine has been inserted through btnNew, then holds the code just added so
    ''' other code in the assembly can read it; each New click resets it first.
    ''' </summary>
    Friend PickedCodeAdded As String = ""
    ''' <summary>
    ''' Shows the current company name and fills the list once when the form opens.
    ''' </summary>
    Private Sub frmManufactureMachines_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        RefreshForm()
    End Sub

    Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click
        BackToHome(Me)
    End Sub

    Private Sub btnNew_Click(sender As System.Object, e As System.EventArgs) Handles btnNew.Click
        PickedCodeAdded = ""
        Dim NewForm As New frmManufactureMachine()
        ' The loop only repeats when the insert fails: Continue Do shows the same dialog instance
        ' again with the user's entries still in it, while a successful insert reaches Exit Do and
        ' Cancel ends the loop.
        Do While NewForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK

100:
            Try

                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' VALUES has no column list, so the nine parameters must stay in the same order as
                ' the table's columns.
                Dim cmd As New SqlCommand("INSERT INTO tblManMachinery VALUES (@SQMachCode,@SQDesc,@SQVariableHourly,@SQFixedSetup,@SQFixedBreakdown,@SQInactive,@SQGLNumber,@SQDept,@SQCenterID)", cn)
                cmd.Parameters.AddWithValue("@SQMachCode", NewForm.txtCode.Text)
                cmd.Parameters.AddWithValue("@SQDesc", NewForm.txtDesc.Text)
                ' Math.Round on a Decimal rounds a midpoint to the even digit, so 12.345 is stored
                ' as 12.34 and 12.355 as 12.36.
                cmd.Parameters.AddWithValue("@SQVariableHourly", Math.Round(NewForm.nudVariableHourly.Value, 2))
                cmd.Parameters.AddWithValue("@SQFixedSetup", Math.Round(NewForm.nudFixedSetup.Value, 2))
                cmd.Parameters.AddWithValue("@SQFixedBreakdown", Math.Round(NewForm.nudFixedBreakdown.Value, 2))
                cmd.Parameters.AddWithValue("@SQInactive", NewForm.chkInactive.Checked)
                cmd.Parameters.AddWithValue("@SQGLNumber", mSysFunctions.GetAccountNumber(NewForm.txtAcct.Text))
                ' Department is always written as NULL from this form.
                cmd.Parameters.AddWithValue("@SQDept", DBNull.Value)


                ' The chosen center's ID travels in the text box's Tag; an empty text box means no
                ' center and stores NULL.
                If NewForm.txtProfitCenter.Text.Length = 0 Then
                    cmd.Parameters.AddWithValue("@SQCenterID", DBNull.Value)
                Else
                    cmd.Parameters.AddWithValue("@SQCenterID", NewForm.txtProfitCenter.Tag)
                End If
                cmd.ExecuteNonQuery()


            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Continue Do
            Finally
                Try
                    ' Zero is ConnectionState.Closed, so any other state closes the connection.
                    If cn.State <> 0 Then
                        cn.Close()
                    End If
                Catch ex As Exception

                End Try
            End Try

            mSystemVariables.MainForm.RefreshAllForms()

            If mSysVariables.PL_VPNModeOn = True Then
                RefreshForm()
            End If

            ' Selects the new row by its code so the user can see where it landed.
            DoSearch(NewForm.txtCode.Text)

            PickedCodeAdded = NewForm.txtCode.Text

            Exit Do

        Loop

    End Sub

    Private Sub btnEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnEdit.Click

        ' With nothing selected there is no code to load, so the click does nothing.
        If lvwMachinery.SelectedItems.Count = 0 Then
            Exit Sub
        End If


        Dim EditForm As New frmManufactureMachine()


        'LOAD UP FORM
        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' The LEFT JOIN keeps machines that have no profit center; for them every tblCenters
            ' column comes back NULL. The subquery returns the account description, or an empty
            ' string when no account matches.
            Dim cmd As New SqlCommand("SELECT tblManMachinery.strMachCode, tblManMachinery.strDesc, tblManMachinery.decVariableHourly, tblManMachinery.decFixedSetup, tblManMachinery.decFixedBreakdown, tblManMachinery.bitInactive, tblManMachinery.intGLNumber, " & _
                                      "ISNULL((SELECT tblAccounts.strDesc FROM tblAccounts WHERE tblAccounts.intGLNumber = tblManMachinery.intGLNumber),'')," & _
                                      " tblManMachinery.intDept, tblManMachinery.uidCenterID, tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5 " & _
                                      "FROM tblManMachinery LEFT JOIN tblCenters ON tblManMachinery.uidCenterID = tblCenters.uidCenterID " & _
                                      "WHERE tblManMachinery.strMachCode = @SQMachCode", cn)
            cmd.Parameters.AddWithValue("@SQMachCode", lvwMachinery.SelectedItems(0).Text)

            Using rdr As SqlDataReader = cmd.ExecuteReader()
                rdr.Read()

                With EditForm

                    .txtCode.Text = rdr(0)
                    .txtDesc.Text = rdr(1)
                    .nudVariableHourly.Value = rdr(2)
                    .nudFixedSetup.Value = rdr(3)
                    .nudFixedBreakdown.Value = rdr(4)
                    .chkInactive.Checked = rdr(5)
                    .txtAcct.Text = rdr(6)
                    .txtAcctDesc.Text = rdr(7)
                    .txtProfitCenter.Text = ""
                    .txtProfitCenter.Tag = ""
                    ' The profit-center picker is only enabled once an account is present.
                    If Len(.txtAcct.Text) > 0 Then .cmdProfitCenter.Enabled = True

                    ' Builds a path such as North\Plant2 from levels "North", "Plant2", NULL,
                    ' NULL, NULL; the first level is always used and deeper levels are appended
                    ' with a backslash only when they are not NULL.
                    Dim StrngCenterHist As String = ""
                    If rdr.IsDBNull(9) Then
                        .txtProfitCenter.Text = ""
                        .txtProfitCenter.Tag = ""
                    Else
                        .txtProfitCenter.Tag = rdr(9)
                        StrngCenterHist = rdr(10)
                        For xxx As Integer = 11 To 14
                            If Not rdr.IsDBNull(xxx) Then
                                StrngCenterHist = StrngCenterHist & "\" & CStr(rdr(xxx))
                            End If
                        Next
                        .txtProfitCenter.Text = StrngCenterHist
                    End If
                End With
                rdr.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' If the record cannot be loaded, the dialog is never shown.
            Exit Sub
        Finally
            Try
                If cn.State <> 0 Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try

100:
        ' The UPDATE's Catch jumps back to this line. Any exception in that Try block, including
        ' one from the refresh or search calls, therefore reopens the dialog with the user's edits
        ' kept.
        If EditForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then


            'UPDATE DATABASE

            Try

                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' The row is matched on its old code and strMachCode is overwritten, so this
                ' statement also renames a machine.
                Dim cmd As New SqlCommand("UPDATE tblManMachinery SET strMachCode = @SQMachCode,strDesc = @SQDesc,decVariableHourly = @SQVariableHourly,decFixedSetup = @SQFixedSetup,decFixedBreakdown = @SQFixedBreakdown, bitInactive = @SQInactive, intGLNumber = @SQGLNumber, intDept = @SQDept, uidCenterID = @SQCenterID WHERE strMachCode = @SQOldMachCode", cn)
                cmd.Parameters.AddWithValue("@SQMachCode", EditForm.txtCode.Text)
                cmd.Parameters.AddWithValue("@SQDesc", EditForm.txtDesc.Text)
                cmd.Parameters.AddWithValue("@SQVariableHourly", Math.Round(EditForm.nudVariableHourly.Value, 2))
                cmd.Parameters.AddWithValue("@SQFixedSetup", Math.Round(EditForm.nudFixedSetup.Value, 2))
                cmd.Parameters.AddWithValue("@SQFixedBreakdown", Math.Round(EditForm.nudFixedBreakdown.Value, 2))
                cmd.Parameters.AddWithValue("@SQInactive", EditForm.chkInactive.Checked)
                cmd.Parameters.AddWithValue("@SQGLNumber", mSysFunctions.GetAccountNumber(EditForm.txtAcct.Text))
                cmd.Parameters.AddWithValue("@SQDept", DBNull.Value)

                If EditForm.txtProfitCenter.Text.Length = 0 Then
                    cmd.Parameters.AddWithValue("@SQCenterID", DBNull.Value)
                Else
                    cmd.Parameters.AddWithValue("@SQCenterID", EditForm.txtProfitCenter.Tag)
                End If

                ' The old code is taken from the list row that was selected when the edit began.
                cmd.Parameters.AddWithValue("@SQOldMachCode", Me.lvwMachinery.SelectedItems(0).Text)
                cmd.ExecuteNonQuery()

                mSystemVariables.MainForm.RefreshAllForms()
                If mSysVariables.PL_VPNModeOn = True Then
                    RefreshForm()
                End If
                ' Reselects the row by its possibly new code after the list is reloaded.
                DoSearch(EditForm.txtCode.Text)

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                GoTo 100
            Finally
                Try
                    If cn.State <> 0 Then
                        cn.Close()
                    End If
                Catch ex As Exception

                End Try
            End Try

        End If


    End Sub

    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        If lvwMachinery.SelectedItems.Count = 0 Then Exit Sub

        ' Answering No leaves the record untouched.
        If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        'REMOVE ENTRY
        Try


            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmd As New SqlCommand("DELETE FROM tblManMachinery WHERE strMachCode = @SQMachCode", cn)
            cmd.Parameters.AddWithValue("@SQMachCode", Me.lvwMachinery.SelectedItems(0).Text)
            cmd.ExecuteNonQuery()


            mSystemVariables.MainForm.RefreshAllForms()
            If mSysVariables.PL_VPNModeOn = True Then
                RefreshForm()
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> 0 Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try

    End Sub

    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    ''' <summary>
    ''' Searches on every keystroke, so the selection follows the user's typing.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' The button's Checked state decides in RefreshForm whether inactive machines are listed.
    ''' </summary>
    Private Sub btnInactive_Click(sender As System.Object, e As System.EventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Double-clicking or pressing Enter on a row behaves like the Edit button.
    ''' </summary>
    Private Sub lvwMachinery_ItemActivate(sender As System.Object, e As System.EventArgs) Handles lvwMachinery.ItemActivate
        Me.btnEdit.PerformClick()
    End Sub

    Private Sub lvwMachinery_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles lvwMachinery.KeyDown
        ' The Delete key is honoured only while the Delete button is enabled, and it still goes
        ' through the confirmation prompt.
        If e.KeyCode = Keys.Delete And Me.btnDelete.Enabled = True Then
            If lvwMachinery.SelectedItems.Count = 0 Then Exit Sub

            Me.btnDelete.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Reloads the whole list from the database and then reselects a row by its old position, not
    ''' by its code.
    ''' </summary>
    Public Sub RefreshForm()
        Dim CurrentlySelectedIndex As Integer = -1

        If lvwMachinery.SelectedItems.Count > 0 Then CurrentlySelectedIndex = lvwMachinery.SelectedItems(0).Index

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' BeginUpdate and the EndUpdate in Finally stop the list from repainting for every row
            ' added.
            lvwMachinery.BeginUpdate()
            lvwMachinery.Items.Clear()

            Dim cmd As New SqlCommand
            ' The command runs on mSystemVariables.cn, while the open and close checks in this
            ' method test cn.
            cmd.Connection = mSystemVariables.cn
            ' While the button is unchecked only active machines are read; both queries sort by
            ' code.
            If Me.btnInactive.Checked = False Then
                cmd.CommandText = "SELECT * FROM tblManMachinery WHERE bitInactive = 0 ORDER BY strMachCode"
            Else
                cmd.CommandText = "SELECT * FROM tblManMachinery ORDER BY strMachCode"

            End If
            Using rdr As SqlDataReader = cmd.ExecuteReader()

                While rdr.Read()

                    ' SELECT * is read by position: code, description, then the three rates
                    ' formatted with thousands separators and two decimals.
                    With lvwMachinery.Items.Add(CStr(rdr(0)))
                        .SubItems.Add(CStr(rdr(1)))                             'Description
                        .SubItems.Add(Format(CDec(rdr(2)), "#,##0.00"))         'Vari Hourly
                        .SubItems.Add(Format(CDec(rdr(3)), "#,##0.00"))         'Setup
                        .SubItems.Add(Format(CDec(rdr(4)), "#,##0.00"))         'Breakdown

                        ' Image 0 marks an active machine and image 1 an inactive one.
                        If CBool(rdr(5)) = False Then
                            .ImageIndex = 0
                        Else
                            .ImageIndex = 1

                        End If

                    End With
                End While

                rdr.Close()

            End Using

        Catch ex As Exception
            ' On a read error the list is emptied rather than left half filled.
            lvwMachinery.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwMachinery.EndUpdate()
            Try
                If cn.State <> 0 Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try


        Try

            If CurrentlySelectedIndex = -1 Then Return

            If lvwMachinery.Items.Count = 0 Then Return

            ' If the list has shrunk, the remembered index is clamped to the last row: index 9
            ' with 8 rows now loaded selects index 7.
            If CurrentlySelectedIndex > lvwMachinery.Items.Count - 1 Then CurrentlySelectedIndex = lvwMachinery.Items.Count - 1

            lvwMachinery.Items(CurrentlySelectedIndex).Selected = True
            ' Scrolling to the last row first, then to the selected one, brings the selected row
            ' into view.
            lvwMachinery.EnsureVisible(lvwMachinery.Items.Count - 1)
            lvwMachinery.EnsureVisible(CurrentlySelectedIndex)

        Catch

        End Try

    End Sub
    ''' <summary>
    ''' Selects the first row in list order whose code or description starts with the search text,
    ''' ignoring case. A text passed in takes precedence over the search box, and if both are empty
    ''' nothing happens.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

        Dim SearchCriteria As String = ""
        If Len(SearchText) > 0 Then
            SearchCriteria = SearchText
        Else
            SearchCriteria = txtSearch.Text
        End If

        Try
            Dim ItemFound As ListViewItem

            For XX As Integer = 0 To lvwMachinery.Items.Count - 1
                ItemFound = lvwMachinery.Items(XX)
                ' Mid returns at most the whole string, so "drill" matches a code "DRILL01" but
                ' "drillx" does not match "DRILL".
                If StrComp(SearchCriteria, Mid(ItemFound.Text, 1, Len(SearchCriteria)), CompareMethod.Text) = 0 Then
                    ItemFound.Selected = True
                    lvwMachinery.EnsureVisible(lvwMachinery.Items.Count - 1)
                    ItemFound.EnsureVisible()
                    Exit Sub
                End If
                ' SubItems(1) is the description column, checked only when the code does not
                ' match.
                If StrComp(SearchCriteria, Mid(ItemFound.SubItems(1).Text, 1, Len(SearchCriteria)), CompareMethod.Text) = 0 Then
                    ItemFound.Selected = True
                    lvwMachinery.EnsureVisible(lvwMachinery.Items.Count - 1)
                    ItemFound.EnsureVisible()
                    Exit Sub
                End If
            Next

        Catch
            'NO ERROR IS OK
        End Try


    End Sub

End Class
End Namespace
