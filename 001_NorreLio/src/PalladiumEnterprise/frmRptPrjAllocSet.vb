' Builds a report-settings dialog where the user picks a date range plus project, buyer and stage
' filters, then returns OK or Cancel to whoever showed it. Each filter has an all/selected/search
' radio trio, a list view and a select-all button. Changing a radio, a search box or the inactive
' checkbox refills that list from SQL Server through the shared connection cn, which is opened per
' query and closed again. Every refill and selection change ends in GoodToGo, which enables OK
' only when each filter not set to "all" has at least one selected row.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjAllocSet

    Private Sub frmRptPrjAllocSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' No project option checked means the form is showing for the first time; a reshown
        ' instance keeps its earlier dates and choices.
        If optAll.Checked = False And optSelected.Checked = False And optSearch.Checked = False Then
            ' First time loaded
            dtpStart.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
            dtpStart.MaxDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
            dtpFinish.MaxDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            ' Checking optAll raises optAll_CheckedChanged, which disables the project list and
            ' loads it with every project.
            optAll.Checked = True
        End If

        ' Swaps the "#Buyer#" placeholder for the configured buyer term; once replaced, a later
        ' load finds nothing to swap.
        GroupBox3.Text = GroupBox3.Text.Replace("#Buyer#", mSystemVariables.PL_NameBuyer)
        optAllBuyers.Text = optAllBuyers.Text.Replace("#Buyer#", mSystemVariables.PL_NameBuyer)
        optSelectedBuyers.Text = optSelectedBuyers.Text.Replace("#Buyer#", mSystemVariables.PL_NameBuyer)

        ' Defaulting to all buyers fires optAllBuyers_CheckedChanged, which loads the buyer list.
        If optAllBuyers.Checked = False And optSelectedBuyers.Checked = False And optSearchBuyers.Checked = False Then
            optAllBuyers.Checked = True
        End If


        ' Defaulting to all stages likewise loads the stage list through
        ' optAllStages_CheckedChanged.
        If optAllStages.Checked = False And optSelectedStages.Checked = False And optSearchStages.Checked = False Then
            optAllStages.Checked = True
        End If


        Dim xScaling As Integer
        Using g As Graphics = Me.CreateGraphics()
            xScaling = CInt(g.DpiX)
            Dim yScaling As Integer = CInt(g.DpiY)
        End Using

        ' Only a horizontal DPI strictly between 100 and 125 resizes fonts, e.g. 120 (125%
        ' scaling) does, while 96 and 144 do not; FontResize is given an empty list.
        If xScaling > 100 And xScaling < 125 Then

            Dim list As New List(Of String)

            Dim FontResize As New FontResize
            FontResize.ChangeFontSize(Me, list)
        End If

    End Sub

    ''' <summary>
    ''' Fills lvwNames with project number as the item text and project name as its subitem,
    ''' according to the current project option and chkInactive.
    ''' </summary>
    Private Sub RefreshFormNames()

        Try

            ' cn is shared with the other refresh methods, so it is opened only if needed and
            ' always closed in Finally.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlClient.SqlCommand

            cmd.Connection = cn

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked Then

                ' Search needs at least three characters; shorter text leaves the list cleared,
                ' and Exit Sub still runs Finally, so GoodToGo sees no selection.
                If Len(txtSearch.Text) > 2 Then

                    ' With chkInactive ticked every project matches; otherwise only rows with
                    ' intStatus below 20 are listed.
                    If chkInactive.Checked = True Then

                        cmd.CommandText = "SELECT strProjNumber, strProjName " & _
                                               "FROM tblProjects " & _
                                               "WHERE ((strProjNumber LIKE @SQSearchBy) OR (strProjName LIKE @SQSearchBy)) " & _
                                               "ORDER BY strProjNumber"

                    Else

                        cmd.CommandText = "SELECT strProjNumber, strProjName " & _
                                          "FROM tblProjects " & _
                                          "WHERE ((strProjNumber LIKE @SQSearchBy) OR (strProjName LIKE @SQSearchBy)) AND (intStatus < 20) " & _
                                          "ORDER BY strProjNumber"

                    End If

                    ' The text is sent as a parameter wrapped in %, so "ab1" matches anywhere in
                    ' number or name; % or _ typed by the user still act as LIKE wildcards.
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")

                Else

                    Exit Sub

                End If

            Else

                If chkInactive.Checked = True Then

                    cmd.CommandText = "SELECT strProjNumber, strProjName " & _
                                        "FROM tblProjects " & _
                                        "ORDER BY strProjNumber"

                Else


                    cmd.CommandText = "SELECT strProjNumber, strProjName " & _
                          "FROM tblProjects " & _
                          "WHERE intStatus < 20 " & _
                          "ORDER BY strProjNumber"

                End If


            End If

            ' A NULL in either column makes CStr throw, which the Catch reports, leaving the rows
            ' read so far in the list.
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader

                While dr.Read
                    lvwNames.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                End While

                dr.Close()

            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Finally runs on every path, including the short-search exit, so the list redraw
            ' resumes and OK is re-evaluated after the old selection was cleared.
            lvwNames.EndUpdate()
            lvwBuyers.EndUpdate()
            GoodToGo()
            ' A failure while closing is swallowed so it cannot replace the error already shown.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Fills lvwBuyers with buyer names taken from both tblInvoiceDocP and tblOrderDocP.
    ''' </summary>
    Private Sub RefreshFormBuyers()

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlClient.SqlCommand

            cmd.Connection = cn

            lvwBuyers.BeginUpdate()
            lvwBuyers.Items.Clear()

            If optSearchBuyers.Checked Then

                If Len(txtSearchBuyers.Text) > 2 Then

                    ' Names are uppercased in each table and the outer DISTINCT merges the two
                    ' sources, so "Acme" in invoices and "ACME" in orders give one row ACME. NULL
                    ' names fail LIKE, so this branch needs no IS NOT NULL.
                    cmd.CommandText = "SELECT DISTINCT z.strBuyerName " & _
                                      "FROM (" & _
                                      "SELECT DISTINCT UPPER(strBuyerName)  as strBuyerName " & _
                                      "FROM tblInvoiceDocP " & _
                                      "UNION ALL " & _
                                      "SELECT DISTINCT UPPER(strBuyerName) as strBuyerName " & _
                                      "FROM tblOrderDocP)z " & _
                                      "WHERE z.strBuyerName LIKE @SQSearchBy " & _
                                      "ORDER BY z.strBuyerName"

                    ' Same three-character minimum and %-wrapping as the project search.
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearchBuyers.Text & "%")

                Else

                    Exit Sub

                End If

            Else

                ' Without a search term, every non-NULL buyer name from both tables is listed.
                cmd.CommandText = "SELECT DISTINCT z.strBuyerName " & _
                        "FROM (" & _
                        "SELECT DISTINCT UPPER(strBuyerName)  as strBuyerName " & _
                        "FROM tblInvoiceDocP " & _
                        "UNION ALL " & _
                        "SELECT DISTINCT UPPER(strBuyerName) as strBuyerName " & _
                        "FROM tblOrderDocP)z " & _
                        "WHERE z.strBuyerName IS NOT NULL  " & _
                        "ORDER BY z.strBuyerName"

            End If

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader

                While dr.Read
                    lvwBuyers.Items.Add(CStr(dr(0)))
                End While

                dr.Close()

            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            lvwBuyers.EndUpdate()
            GoodToGo()
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Fills lvwStages with distinct uppercased stage names from tblProjectsStages; search needs at
    ''' least three characters, as for projects and buyers.
    ''' </summary>
    Private Sub RefreshFormStages()

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlClient.SqlCommand

            cmd.Connection = cn

            lvwStages.BeginUpdate()
            lvwStages.Items.Clear()

            If optSearchStages.Checked Then

                If Len(txtSearchStages.Text) > 2 Then

                    cmd.CommandText = "SELECT DISTINCT UPPER(strStage) " & _
                                      "FROM tblProjectsStages " & _
                                      "WHERE strStage LIKE @SQSearchBy " & _
                                      "ORDER BY UPPER(strStage)"

                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearchStages.Text & "%")

                Else

                    Exit Sub

                End If

            Else

                ' NULL stages are excluded so CStr in the read loop does not fail on them.
                cmd.CommandText = "SELECT DISTINCT UPPER(strStage) " & _
                        "FROM tblProjectsStages " & _
                        "WHERE strStage IS NOT NULL " & _
                        "ORDER BY UPPER(strStage)"

            End If

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader

                While dr.Read
                    lvwStages.Items.Add(CStr(dr(0)))
                End While

                dr.Close()

            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            lvwStages.EndUpdate()
            GoodToGo()
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Equal dates are accepted; a start later than finish keeps the dialog open with a
        ' warning.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each keystroke re-queries, and anything under three characters just clears the list.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshFormNames()
    End Sub


    ''' <summary>
    ''' Toggles selection: if every row is selected all are deselected, otherwise all are selected,
    ''' e.g. 3 of 5 selected becomes 5 of 5.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        Dim li As ListViewItem

        ' With an empty list 0 = 0 would count as "all selected", so it exits first.
        If lvwNames.Items.Count = 0 Then Exit Sub

        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then


            For Each li In lvwNames.Items

                li.Selected = False

            Next li


        Else

            For Each li In lvwNames.Items
                li.Selected = True
            Next li
            lvwNames.Focus()

        End If
        ' Each item change also raises SelectedIndexChanged; this final call settles OK on the
        ' finished selection.
        GoodToGo()

    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Checks run in order (projects, then buyers, then stages), and once one fails OK stays
    ''' disabled. Selected and search modes both need a selection, so a search with no row picked
    ''' blocks OK.
    ''' </summary>
    Private Sub GoodToGo()

        If Not optAll.Checked Then
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False

            Else
                OK_Button.Enabled = True
            End If

        Else

            OK_Button.Enabled = True

        End If

        If OK_Button.Enabled = True Then

            If Not optAllBuyers.Checked Then

                If lvwBuyers.SelectedItems.Count = 0 Then OK_Button.Enabled = False

            End If

        End If

        If OK_Button.Enabled = True Then

            If Not optAllStages.Checked Then

                If lvwStages.SelectedItems.Count = 0 Then OK_Button.Enabled = False

            End If

        End If

    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged

        ' The search box is usable only while search mode is on.
        txtSearch.Enabled = optSearch.Checked

        ' Entering search mode re-queries with the current text, which clears the list if it is
        ' under three characters.
        If optSearch.Checked Then RefreshFormNames()

    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged

        ' In "all" mode the list is still loaded but disabled, so its selection cannot be changed.
        If optAll.Checked Then

            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshFormNames()

        Else

            ' Reached when the radio is unchecked because selected or search mode was chosen; that
            ' option's own handler refreshes the list.
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True

        End If

    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        ' Reloading clears any previous selection, so OK stays disabled until a project is picked.
        If optSelected.Checked Then RefreshFormNames()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        ' Re-queries in the current mode, which also drops the current project selection.
        RefreshFormNames()
    End Sub

    ''' <summary>
    ''' Same toggle as cmdSelectAll_Click, applied to buyers.
    ''' </summary>
    Private Sub cmdSelectAllBuyers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllBuyers.Click

        Dim li As ListViewItem

        If lvwBuyers.Items.Count = 0 Then Exit Sub

        If lvwBuyers.SelectedItems.Count = lvwBuyers.Items.Count Then


            For Each li In lvwBuyers.Items

                li.Selected = False

            Next li


        Else

            For Each li In lvwBuyers.Items
                li.Selected = True
            Next li
            lvwBuyers.Focus()

        End If
        GoodToGo()

    End Sub

    Private Sub optAllBuyers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllBuyers.CheckedChanged
        ' Mirrors optAll_CheckedChanged for buyers: the list is loaded but locked while all buyers
        ' are used.
        If optAllBuyers.Checked Then

            lvwBuyers.Enabled = False
            cmdSelectAllBuyers.Enabled = False
            RefreshFormBuyers()

        Else

            lvwBuyers.Enabled = True
            cmdSelectAllBuyers.Enabled = True

        End If
    End Sub

    Private Sub optSelectedBuyers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelectedBuyers.CheckedChanged
        If optSelectedBuyers.Checked Then
            RefreshFormBuyers()
        End If
    End Sub

    Private Sub optSearchBuyers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearchBuyers.CheckedChanged
        ' Entering buyer search re-queries with the current text; short text clears the list.
        txtSearchBuyers.Enabled = optSearchBuyers.Checked
        If optSearchBuyers.Checked Then RefreshFormBuyers()
    End Sub

    Private Sub txtSearchBuyers_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchBuyers.TextChanged
        RefreshFormBuyers()
    End Sub

    Private Sub lvwBuyers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwBuyers.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Same toggle as cmdSelectAll_Click, applied to stages.
    ''' </summary>
    Private Sub cmdSelectAllStages_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelectAllStages.Click

        Dim li As ListViewItem

        If lvwStages.Items.Count = 0 Then Exit Sub

        If lvwStages.SelectedItems.Count = lvwStages.Items.Count Then


            For Each li In lvwStages.Items

                li.Selected = False

            Next li


        Else

            For Each li In lvwStages.Items
                li.Selected = True
            Next li
            lvwStages.Focus()

        End If
        GoodToGo()

    End Sub

    Private Sub optAllStages_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optAllStages.CheckedChanged
        ' Mirrors optAll_CheckedChanged for stages: the list is loaded but locked while all stages
        ' are used.
        If optAllStages.Checked Then

            lvwStages.Enabled = False
            cmdSelectAllStages.Enabled = False
            RefreshFormStages()

        Else

            lvwStages.Enabled = True
            cmdSelectAllStages.Enabled = True

        End If
    End Sub

    Private Sub optSelectedStages_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optSelectedStages.CheckedChanged
        If optSelectedStages.Checked Then
            RefreshFormStages()
        End If
    End Sub

    Private Sub optSearchStages_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optSearchStages.CheckedChanged
        ' Entering stage search re-queries with the current text; short text clears the list.
        txtSearchStages.Enabled = optSearchStages.Checked
        If optSearchStages.Checked Then RefreshFormStages()
    End Sub

    Private Sub txtSearchStages_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSearchStages.TextChanged
        ' Each keystroke re-queries stages; under three characters leaves the list empty.
        RefreshFormStages()
    End Sub

    Private Sub lvwStages_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lvwStages.SelectedIndexChanged
        GoodToGo()
    End Sub
End Class
End Namespace
