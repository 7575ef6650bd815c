' Shows a pick-list dialog of projects from tblProjects and hands the chosen project's number and
' name back to the caller through Friend fields and DialogResult. RefreshForm runs the query for
' the checked status filter and fills two lists with identical rows: lvwProjects, which the user
' sees and selects from, and lvwProjectsCopy, which keeps the full loaded set. DoSearch rebuilds
' lvwProjects from lvwProjectsCopy on each search, so a filtered-out row can return without
' another database trip. The caller must set blnProjAllowPostInactive before the form loads,
' because Load reads it only once.
Imports NorreLio.Palladium

Namespace NorreLio.PalladiumEnterprise
Public Class frmProjectsPicker
    ''' <summary>
    ''' Results for the caller, read after the dialog closes. OK with no selection resets both to
    ''' empty, while the Cancel button leaves them holding whatever they held before.
    ''' </summary>
    Friend strProjectNumberPicked As String = ""
    Friend strProjectNamePicked As String = ""

    ''' <summary>
    ''' Load reads this flag. When False, the All and Inactive buttons are hidden, so only projects
    ''' with intStatus below 20 can be listed.
    ''' </summary>
    Friend blnProjAllowPostInactive As Boolean = True

    Private Sub frmAcctPicker_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ColumnHeader6.Text = mSystemVariables.PL_NameCustomer

        If blnProjAllowPostInactive = False Then
            Me.btnAll.Visible = False
            Me.btnInactive.Visible = False
        End If

        ' Active is the default filter, so RefreshForm's first query uses the intStatus < 20
        ' branch.
        Me.btnActive.Checked = True

        RefreshForm()

        ' Selecting the text box inside the search control lets typing start filtering at once
        ' through txtSearch_TextChanged.
        Me.txtSearch.TextBox.Select()
    End Sub

    ''' <summary>
    ''' The three filter buttons act as one radio group. Each handler unchecks the other two and
    ''' reloads, so RefreshForm sees exactly one checked button.
    ''' </summary>
    Private Sub btnAll_Click(sender As Object, e As EventArgs) Handles btnAll.Click
        btnActive.Checked = False
        btnInactive.Checked = False

        RefreshForm()
    End Sub

    Private Sub btnActive_Click(sender As Object, e As EventArgs) Handles btnActive.Click
        btnAll.Checked = False
        btnInactive.Checked = False

        RefreshForm()
    End Sub

    Private Sub btnInactive_Click(sender As Object, e As EventArgs) Handles btnInactive.Click
        btnAll.Checked = False
        btnActive.Checked = False

        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        ' Remember the selected row's position so it can be restored after the reload. A value of
        ' -1 means nothing was selected.
        Dim intSelectIndx As Integer = -1
        If lvwProjects.SelectedItems.Count > 0 Then
            intSelectIndx = lvwProjects.SelectedItems(0).Index
        End If

        Try

            ' The shared connection is opened only if needed. The Finally block closes it again,
            ' whether the load succeeds or fails.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Drawing is suspended on both lists during the reload. The matching EndUpdate calls
            ' sit in Finally, so they run even when the query throws.
            lvwProjects.BeginUpdate()
            lvwProjects.Items.Clear()

            lvwProjectsCopy.BeginUpdate()
            lvwProjectsCopy.Items.Clear()

            Dim cmdGetAccts As New SqlClient.SqlCommand

            cmdGetAccts.Connection = cn
            ' Falls back to Active if no filter is checked, so one of the three queries below
            ' always runs.
            If btnAll.Checked = False And btnActive.Checked = False And btnInactive.Checked = False Then
                btnActive.Checked = True
            End If
            ' Status splits at 20. A project with intStatus 19 appears under Active, and one with
            ' 20 appears under Inactive. All applies no WHERE clause. Every branch orders rows by
            ' project number.
            If btnAll.Checked Then
                cmdGetAccts.CommandText = "SELECT strProjNumber, strProjName,strCustName,(SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblProjects.strCustName), intStatus FROM tblProjects ORDER BY strProjNumber"
            ElseIf btnActive.Checked Then
                cmdGetAccts.CommandText = "SELECT strProjNumber, strProjName,strCustName,(SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblProjects.strCustName), intStatus FROM tblProjects WHERE intStatus < 20 ORDER BY strProjNumber"
            Else
                cmdGetAccts.CommandText = "SELECT strProjNumber, strProjName,strCustName,(SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblProjects.strCustName), intStatus FROM tblProjects WHERE intStatus >= 20 ORDER BY strProjNumber"
            End If

            Using rsProjs As SqlClient.SqlDataReader = cmdGetAccts.ExecuteReader
                Dim itmAdd As ListViewItem
                Dim itmAddCopy As ListViewItem

                Do While rsProjs.Read
                    ' Column 0 is the project number, and every row gets image index 0.
                    itmAdd = lvwProjects.Items.Add(rsProjs(0), 0)
                    itmAdd.SubItems.Add(rsProjs(1))
                    itmAdd.SubItems.Add(rsProjs(2) & " " & rsProjs(3))
                    ' The integer status is converted to the status enum to choose its display
                    ' text. Values that match none of the listed members show as UNKNOWN.
                    Dim intStat As Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus = rsProjs(4)
                    Select Case intStat
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.BID_SUBMITTED
                            itmAdd.SubItems.Add("Bid Submitted")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.ACCEPTED
                            itmAdd.SubItems.Add("Accepted")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.IN_PROGRESS
                            itmAdd.SubItems.Add("In Progress")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.DELAYED
                            itmAdd.SubItems.Add("Delayed")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.WAITING
                            itmAdd.SubItems.Add("Waiting")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.RETAINAGE
                            itmAdd.SubItems.Add("Retainage")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.CLOSED
                            itmAdd.SubItems.Add("Closed")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.COMPLETED
                            itmAdd.SubItems.Add("Completed")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.NOT_ACCEPTED
                            itmAdd.SubItems.Add("Not Accepted")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.TERMINATED
                            itmAdd.SubItems.Add("Terminated")
                        Case Else
                            itmAdd.SubItems.Add("UNKNOWN")
                    End Select
                    ' The copy row must keep the same column order (number, name, customer,
                    ' status), because DoSearch reads SubItems 1 to 3 from it to rebuild the
                    ' visible list.
                    itmAddCopy = lvwProjectsCopy.Items.Add(rsProjs(0), 0)
                    itmAddCopy.SubItems.Add(rsProjs(1))
                    itmAddCopy.SubItems.Add(rsProjs(2) & " " & rsProjs(3))
                    Select Case intStat
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.BID_SUBMITTED
                            itmAddCopy.SubItems.Add("Bid Submitted")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.ACCEPTED
                            itmAddCopy.SubItems.Add("Accepted")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.IN_PROGRESS
                            itmAddCopy.SubItems.Add("In Progress")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.DELAYED
                            itmAddCopy.SubItems.Add("Delayed")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.WAITING
                            itmAddCopy.SubItems.Add("Waiting")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.RETAINAGE
                            itmAddCopy.SubItems.Add("Retainage")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.CLOSED
                            itmAddCopy.SubItems.Add("Closed")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.COMPLETED
                            itmAddCopy.SubItems.Add("Completed")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.NOT_ACCEPTED
                            itmAddCopy.SubItems.Add("Not Accepted")
                        Case Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_ProjectStatus.TERMINATED
                            itmAddCopy.SubItems.Add("Terminated")
                        Case Else
                            itmAddCopy.SubItems.Add("UNKNOWN")
                    End Select
                    ' Carries the image over, so rows that DoSearch rebuilds from the copy show
                    ' the same icon.
                    itmAddCopy.ImageIndex = itmAdd.ImageIndex

                Loop
                rsProjs.Close()
            End Using

            Try
                If intSelectIndx > -1 Then
                    If lvwProjects.Items.Count > 0 Then
                        ' Clamps the old position to the new row count. For example, if row 7 was
                        ' selected and the reload returns 5 rows, row 4 is selected.
                        If intSelectIndx > (lvwProjects.Items.Count - 1) Then
                            intSelectIndx = lvwProjects.Items.Count - 1
                        End If
                        lvwProjects.Items(intSelectIndx).Selected = True
                        ' Scrolls to the end of the list first, then back to the restored row. Any
                        ' failure while restoring the selection is ignored, and the loaded rows
                        ' stay.
                        lvwProjects.EnsureVisible(lvwProjects.Items.Count - 1)
                        lvwProjects.EnsureVisible(intSelectIndx)
                    End If
                End If
            Catch
            End Try


        Catch ex As Exception
            ' On any load error, both lists are emptied so the visible list and its copy stay in
            ' step, and then the error is reported.
            lvwProjects.Items.Clear()
            lvwProjectsCopy.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwProjects.EndUpdate()
            lvwProjectsCopy.EndUpdate()
            Try
                ' Close errors are ignored, so a failed close does not replace an earlier error or
                ' interrupt the dialog.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        ' Reapply any search text still in the box to the newly loaded rows.
        If Len(txtSearch.Text) > 0 Then
            ' DoSearch rebuilds lvwProjects and selects its first match, which replaces the
            ' selection restored above.
            DoSearch()
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' OK is normally enabled only while a row is selected. This branch still handles an empty
        ' selection by clearing both results and returning Cancel.
        If lvwProjects.SelectedItems.Count > 0 Then
            strProjectNumberPicked = lvwProjects.SelectedItems(0).Text
            ' SubItems(1) is the project name column filled by RefreshForm.
            strProjectNamePicked = lvwProjects.SelectedItems(0).SubItems(1).Text
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Me.Close()
        Else
            strProjectNumberPicked = ""
            strProjectNamePicked = ""
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' Double-click or Enter on a row goes through the OK handler, but only while OK is enabled,
    ''' that is, while a row is selected.
    ''' </summary>
    Private Sub lvwProjects_ItemActivate(sender As Object, e As EventArgs) Handles lvwProjects.ItemActivate
        If Me.OK_Button.Enabled Then
            Me.OK_Button.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Keeps OK enabled only while a row is selected. Clearing the list in DoSearch or RefreshForm
    ''' drops the selection, which disables OK until a row is selected again.
    ''' </summary>
    Private Sub lvwProjects_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwProjects.SelectedIndexChanged
        If lvwProjects.SelectedItems.Count > 0 Then

            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If
    End Sub


    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    ''' <summary>
    ''' The list is filtered again on every keystroke, always from the full copy rather than the
    ''' current visible rows.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Rebuilds the visible list from lvwProjectsCopy. A row is kept when the search text occurs,
    ''' ignoring case, in any of its four columns, and empty text keeps every row. For example,
    ''' "acme" keeps a row whose customer column reads "ACME Corp". A non-empty SearchText argument
    ''' takes the place of the search box text.
    ''' </summary>
    Private Sub DoSearch(Optional SearchText As String = "")

        Dim blnDisplay As Boolean = False

        Dim strFindMe As String = ""

        If Len(SearchText) > 0 Then
            strFindMe = SearchText
        Else

            strFindMe = txtSearch.Text


        End If

        Dim lvwSearch As ListView = Nothing
        lvwSearch = Me.lvwProjectsCopy

        lvwProjects.BeginUpdate()
        lvwProjects.Items.Clear()

        Try

            For intRow As Integer = 0 To (lvwSearch.Items.Count - 1)
                blnDisplay = False
                Dim itmProcess As ListViewItem = lvwSearch.Items(intRow)

                If Len(strFindMe) = 0 Then
                    blnDisplay = True
                Else
                    ' InStr returns the 1-based position of the match, or 0 when there is none.
                    ' CompareMethod.Text makes the comparison ignore case.
                    If InStr(itmProcess.Text, strFindMe, CompareMethod.Text) > 0 Then
                        blnDisplay = True
                    End If
                    If InStr(itmProcess.SubItems(1).Text, strFindMe, CompareMethod.Text) > 0 Then
                        blnDisplay = True
                    End If
                    If InStr(itmProcess.SubItems(2).Text, strFindMe, CompareMethod.Text) > 0 Then
                        blnDisplay = True
                    End If

                    If InStr(itmProcess.SubItems(3).Text, strFindMe, CompareMethod.Text) > 0 Then
                        blnDisplay = True
                    End If

                End If


                If blnDisplay = True Then

                    Dim itmNew As ListViewItem

                    ' The new row is built from the copy's text, with the image index set
                    ' afterwards. This keeps the visible row identical to the stored one.
                    itmNew = lvwProjects.Items.Add(itmProcess.Text)
                    itmNew.SubItems.Add(itmProcess.SubItems(1).Text)
                    itmNew.SubItems.Add(itmProcess.SubItems(2).Text)
                    itmNew.SubItems.Add(itmProcess.SubItems(3).Text)
                    itmNew.ImageIndex = itmProcess.ImageIndex

                End If
            Next


        Catch ex As System.Exception

        Finally
            ' Errors during filtering are ignored, and the rows added so far stay. Selecting the
            ' first remaining row re-enables OK through SelectedIndexChanged, so Enter can accept
            ' the top match at once.
            If lvwProjects.Items.Count > 0 Then
                lvwProjects.Items(0).Selected = True
            End If

            lvwProjects.EndUpdate()

        End Try
    End Sub
End Class
End Namespace
