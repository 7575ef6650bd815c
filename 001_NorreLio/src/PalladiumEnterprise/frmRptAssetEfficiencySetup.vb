' Collects options for an asset efficiency report: a date range, whether to filter by assets,
' asset types or cost types, the sort order, whether inactive rows are included, and either all
' entries or a picked set from the list. Nearly every option change calls RefreshForm, which
' reloads lvwNames from the database using the shared connection in mSystemVariables. RefreshForm
' then calls GoodToGo to enable or disable OK. The connection is opened and closed within each
' refresh. OK_Button_Click checks the dates and the selection size before closing the dialog with
' an OK result.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptAssetEfficiencySetup


    Private Sub frmRptAssetEfficiencySetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' optSortNumber is still unchecked only before any defaults have been set, so this block
        ' runs once per fresh form. Setting the three radios below raises their CheckedChanged
        ' handlers, and those handlers perform the first list load.
        If optSortNumber.Checked = False Then
            dtpStart.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
            ' Both pickers start at the session date and cannot be moved past the end of the
            ' current year.
            dtpStart.MaxDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
            dtpFinish.MaxDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds

            optSortNumber.Checked = True
            optAll.Checked = True
            optFilterByAsset.Checked = True
        End If

        'Fixed font change starts
        Dim DPI As Integer
        Using g As Graphics = Me.CreateGraphics()
            DPI = g.DpiX()
            Dim DPIY As Integer = g.DpiY()
        End Using

        ' Resizing runs only for a horizontal DPI strictly between 100 and 125. For example, 120
        ' qualifies, while 96 and 144 do not.
        If DPI > 100 And DPI < 125 Then
            Dim dontChangeFont As New List(Of String)
            Dim oFontResize As New FontResize()
            ' The list passed here is empty, so no control names are given to ChangeFontSize.
            Call FontResize.ChangeFontSize(Me, dontChangeFont)
        End If
        'End font change starts
    End Sub

    Private Sub RefreshForm()
        Try
            ' The connection is shared, so it is opened only if it is not already open. The
            ' Finally block closes it again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim command As New SqlCommand()
            command.Connection = mSystemVariables.cn

            ' Exactly one of the three filter branches builds the query. If no filter radio is
            ' checked, no query runs and only the Finally block executes.
            If optFilterByAsset.Checked Then
                lvwNames.BeginUpdate()
                ' The list is cleared before the search-length check. Typing one or two characters
                ' therefore leaves the list empty rather than showing stale rows.
                lvwNames.Items.Clear()

                If optSearch.Checked Then
                    ' A search needs at least three characters. "ab" exits with an empty list,
                    ' while "abc" searches with the pattern "%abc%". Exit Sub still runs the
                    ' Finally block, so the update ends and OK is re-evaluated.
                    If Len(txtSearch.Text) > 2 Then
                        If chkInactive.Checked Then
                            ' With chkInactive checked, the bitInactive filter is left out, so
                            ' inactive rows are included.
                            command.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets WHERE (strAssetCode LIKE @SQSearchBy OR strAssetDesc LIKE @SQSearchBy)"
                        Else
                            command.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets WHERE (strAssetCode LIKE @SQSearchBy OR strAssetDesc LIKE @SQSearchBy) AND bitInactive = 0"
                        End If
                        ' The search text is passed as a parameter rather than concatenated into
                        ' the SQL. The same pattern is matched against both code and description.
                        command.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If

                ElseIf chkInactive.Checked Then
                    command.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets"

                Else : command.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets WHERE bitInactive = 0"
                End If

                ' The sort clause is appended last, after any WHERE clause, so it applies to every
                ' variant of the query.
                If optSortNumber.Checked Then
                    command.CommandText = command.CommandText & " ORDER BY strAssetCode"
                Else : command.CommandText = command.CommandText & " ORDER BY strAssetDesc"
                End If

                Using reader As SqlDataReader = command.ExecuteReader
                    While reader.Read
                        ' Column 0, the code, becomes the item text, and column 1, the
                        ' description, becomes its first subitem. A NULL in either column fails
                        ' the String conversion and is reported through the Catch block.
                        lvwNames.Items.Add(CType(reader(0), String)).SubItems.Add(CType(reader(1), String))
                    End While
                    reader.Close()
                End Using

            ElseIf optFilterByAssetType.Checked Then
                ' This branch mirrors the asset branch but reads tblAssetTypes, using strCode and
                ' strDescription.
                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()

                If optSearch.Checked Then
                    If Len(txtSearch.Text) > 2 Then
                        If chkInactive.Checked Then
                            command.CommandText = "SELECT strCode, strDescription FROM tblAssetTypes WHERE (strCode LIKE @SQSearchBy OR strDescription LIKE @SQSearchBy)"
                        Else
                            command.CommandText = "SELECT strCode, strDescription FROM tblAssetTypes WHERE (strCode LIKE @SQSearchBy OR strDescription LIKE @SQSearchBy) AND bitInactive = 0"
                        End If
                        command.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If

                ElseIf chkInactive.Checked Then
                    command.CommandText = "SELECT strCode, strDescription FROM tblAssetTypes"
                Else
                    command.CommandText = "SELECT strCode, strDescription FROM tblAssetTypes WHERE bitInactive = 0"
                End If

                If optSortNumber.Checked Then
                    command.CommandText = command.CommandText & " ORDER BY strCode"
                Else
                    command.CommandText = command.CommandText & " ORDER BY strDescription"
                End If

                Using reader As SqlDataReader = command.ExecuteReader
                    While reader.Read
                        lvwNames.Items.Add(CType(reader(0), String)).SubItems.Add(CType(reader(1), String))
                    End While
                    reader.Close()
                End Using

            ElseIf optFilterByCostType.Checked Then
                ' This branch mirrors the asset branch but reads tblCostTypes.
                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()

                If optSearch.Checked Then
                    If Len(txtSearch.Text) > 2 Then
                        If chkInactive.Checked Then
                            command.CommandText = "SELECT strCode, strDescription FROM tblCostTypes WHERE (strCode LIKE @SQSearchBy OR strDescription LIKE @SQSearchBy)"
                        Else
                            command.CommandText = "SELECT strCode, strDescription FROM tblCostTypes WHERE (strCode LIKE @SQSearchBy OR strDescription LIKE @SQSearchBy) AND bitInactive = 0"
                        End If
                        command.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If

                ElseIf chkInactive.Checked Then
                    command.CommandText = "SELECT strCode, strDescription FROM tblCostTypes"
                Else
                    command.CommandText = "SELECT strCode, strDescription FROM tblCostTypes WHERE bitInactive = 0"
                End If

                If optSortNumber.Checked Then
                    command.CommandText = command.CommandText & " ORDER BY strCode"
                Else
                    command.CommandText = command.CommandText & " ORDER BY strDescription"
                End If

                Using reader As SqlDataReader = command.ExecuteReader
                    While reader.Read
                        lvwNames.Items.Add(CType(reader(0), String)).SubItems.Add(CType(reader(1), String))
                    End While
                    reader.Close()
                End Using

            End If

        Catch ex As Exception
            ' Errors are shown to the user rather than rethrown. The Finally block still restores
            ' the list and the OK state.
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()

            Call GoodToGo()
            Try
                ' A state of 0 is Closed. Any error while closing is swallowed, so it cannot mask
                ' the refresh result.
                If mSystemVariables.cn.State <> 0 Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A start date equal to the finish date is accepted. Only a start date strictly later than
        ' the finish date is rejected.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' In All mode, every item is selected so the selection reflects the whole list.
        If optAll.Checked Then
            Dim item As ListViewItem
            For Each item In lvwNames.Items
                item.Selected = True
            Next
        End If

        Dim LongTeller As Long = 0
        ' The count stays 0 when every item is selected, so the limit applies only to a partial
        ' selection. With 3000 items, selecting 2500 is rejected, but selecting all 3000 passes.
        If lvwNames.Items.Count <> lvwNames.SelectedItems.Count Then
            LongTeller = LongTeller + lvwNames.SelectedItems.Count
        End If
        If LongTeller >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Call RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click
        ' With an empty list there is nothing to toggle.
        If lvwNames.Items.Count = 0 Then Exit Sub

        ' The button toggles. When everything is already selected it clears the selection;
        ' otherwise it selects every item.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            Dim item As ListViewItem
            For Each item In lvwNames.Items
                item.Selected = False
            Next
        Else
            Dim item2 As ListViewItem
            For Each item2 In lvwNames.Items
                item2.Selected = True
            Next
            lvwNames.Focus()
        End If

        Call GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        Call GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK is disabled in two cases: Selected mode with nothing picked, or All mode with an
        ' empty list. For example, All mode with 0 rows disables OK, while All mode with 5 rows
        ' enables it.
        If lvwNames.SelectedItems.Count = 0 And optAll.Checked = False Then
            OK_Button.Enabled = False
        ElseIf lvwNames.Items.Count = 0 And optAll.Checked Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box is usable only in search mode. The list is reloaded only when search mode
        ' is switched on.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then Call RefreshForm()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            ' In All mode, manual picking is locked by disabling the list and the toggle button.
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            Call RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then
            Call RefreshForm()
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        Call RefreshForm()
    End Sub

    Private Sub optFilterBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFilterByAssetType.CheckedChanged, optFilterByAsset.CheckedChanged, optFilterByCostType.CheckedChanged
        ' This handler is shared by the three filter radios, so a single switch can run it more
        ' than once. Each run reads the current checked state to set the captions.
        If optFilterByAsset.Checked Then
            GroupBox3.Text = "Filter Assets"
            optAll.Text = "All Assets"
            optSelected.Text = "Selected Assets"
            optSortNumber.Text = "Asset Code"
            optSortName.Text = "Asset Desciption"


        ElseIf optFilterByAssetType.Checked Then
            GroupBox3.Text = "Filter Asset Type"
            optAll.Text = "All Asset Type"
            optSelected.Text = "Selected Asset Type"
            optSortNumber.Text = "Asset Type Code"
            optSortName.Text = "Asset Type Desciption"

        ElseIf optFilterByCostType.Checked Then
            GroupBox3.Text = "Filter Cost Type"
            optAll.Text = "All Cost Type"
            optSelected.Text = "Selected Cost Type"
            optSortNumber.Text = "Cost Type Code"
            optSortName.Text = "Cost Type Desciption"

        End If

        ' Clearing the search text raises TextChanged whenever it was not already empty, which
        ' triggers its own refresh before the explicit refresh below.
        txtSearch.Text = ""
        RefreshForm()
    End Sub

    Private Sub optSort_CheckedChanged(sender As Object, e As EventArgs) Handles optSortNumber.CheckedChanged, optSortName.CheckedChanged
        ' Any change of sort radio reloads the list, so the ORDER BY clause follows the new
        ' choice.
        RefreshForm()
    End Sub
End Class
End Namespace
