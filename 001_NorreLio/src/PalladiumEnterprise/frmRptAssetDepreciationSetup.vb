' Lets the user pick a date range and a set of assets, then closes the dialog with DialogResult OK
' or Cancel. RefreshForm fills the list view from tblAssets through the connection cn, and it runs
' again after each search-text, option or checkbox change. GoodToGo runs after each refill or
' selection change, so OK is enabled only when items are selected or optAll is on. OK_Button_Click
' checks the date order and the selection size before it accepts.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Obberen.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptAssetDepreciationSetup

    Private Sub frmRptAssetDepreciationSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The defaults are set only while optSortNumber is unchecked. optSortNumber is set before
        ' optAll because checking optAll fires optAll_CheckedChanged, and its RefreshForm then
        ' sorts by code.
        If Not optSortNumber.Checked Then
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds

            dtpFinish.Value = mSysVariables.dteSessionDate
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds

            'Most Initial Display Setup Code

            optSortNumber.Checked = True
            optAll.Checked = True
        End If

        ' Set the initial screen display to match the computers main display.
        Dim DPIX As Integer
        Dim DPIY As Integer
        ' Reads the screen DPI from a graphics object for this form, which is disposed straight
        ' away.
        Using graphics As Graphics = Me.CreateGraphics()
            DPIX = CInt(graphics.DpiX)
            DPIY = CInt(graphics.DpiY)
        End Using

        ' This changes the display according to the display in the computer.
        If 100 < DPIX And 125 > DPIX Then

            Dim objFonts As New List(Of String)
            Dim objFR As New FontResize

            objFR.ChangeFontSize(Me, objFonts)
        End If

    End Sub

    Private Sub RefreshForm()
        Try
            ' cn is opened only if needed and is closed again in Finally, so each refresh holds it
            ' for the read alone.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim objCommand As New SqlClient.SqlCommand

            objCommand.Connection = cn

            lvwNames.BeginUpdate()
            ' The list is cleared before the search-length check, so a search term of two
            ' characters or fewer leaves the list empty.
            lvwNames.Items.Clear()

            If optSearch.Checked Then
                ' Search needs at least three characters. With fewer, Exit Sub still runs Finally,
                ' which ends the update, re-evaluates OK and closes cn.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked = True Then
                        objCommand.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets WHERE (strAssetCode LIKE @SQSearchBy OR strAssetDesc LIKE @SQSearchBy)"
                    Else
                        objCommand.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets WHERE (strAssetCode LIKE @SQSearchBy OR strAssetDesc LIKE @SQSearchBy) AND bitInactive = 0"
                    End If
                    ' The text is wrapped in % and passed as a parameter, so "pump" matches any
                    ' code or description that contains it.
                    objCommand.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                If chkInactive.Checked = True Then
                    objCommand.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets"
                Else
                    objCommand.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets WHERE bitInactive = 0"
                End If
            End If

            ' The sort clause is appended after whichever WHERE variant was chosen, so it must
            ' stay at the end of the string.
            If optSortNumber.Checked = True Then
                objCommand.CommandText += " ORDER BY strAssetCode"
            Else
                objCommand.CommandText += " ORDER BY strAssetDesc"
            End If

            Using objDataReader As SqlClient.SqlDataReader = objCommand.ExecuteReader
                While objDataReader.Read
                    ' Column 0, the code, becomes the item text, and column 1, the description,
                    ' becomes its first subitem.
                    lvwNames.Items.Add(CStr(objDataReader(0))).SubItems.Add(CStr(objDataReader(1)))
                End While

                objDataReader.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            GoodToGo()

            Try
                ' Errors from closing are swallowed so they cannot replace the outcome already
                ' reached above.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' With optAll, every listed item is selected here, so the selection covers the whole list.
        If optAll.Checked Then
            For Each objListViewItem As ListViewItem In lvwNames.Items
                objListViewItem.Selected = True
            Next
        End If

        Dim lngSelectedNameCount As Long = 0
        ' Only a partial selection is counted. With 3000 items all selected, the count stays 0 and
        ' passes. With 2500 of 3000 selected, the count is 2500 and is refused below.
        If lvwNames.Items.Count <> lvwNames.SelectedItems.Count Then
            lngSelectedNameCount = lngSelectedNameCount + lvwNames.SelectedItems.Count
        End If

        If lngSelectedNameCount >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf &
                            "Recommend that the Select All be used.",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        ' Each keystroke requeries the database once the text is longer than two characters.
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click
        ' This toggles the selection. If everything is selected it deselects all; otherwise it
        ' selects all and focuses the list so the highlight shows.
        If lvwNames.Items.Count = 0 Then Exit Sub

        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each objListViewItem As ListViewItem In lvwNames.Items
                objListViewItem.Selected = False
            Next
        Else
            For Each objListViewItem As ListViewItem In lvwNames.Items
                objListViewItem.Selected = True
            Next
            lvwNames.Focus()
        End If

        GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK stays enabled under optAll even with nothing selected, because OK_Button_Click
        ' selects every item itself.
        If lvwNames.SelectedItems.Count = 0 And Not optAll.Checked Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(sender As Object, e As EventArgs) Handles optSearch.CheckedChanged
        ' Only turning search on triggers a refresh here.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then RefreshForm()
    End Sub

    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            ' optAll locks the list and the select-all button, then reloads the list so OK selects
            ' the current full set.
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(sender As Object, e As EventArgs) Handles optSelected.CheckedChanged
        ' CheckedChanged fires for both states, so the list is reloaded only when this option
        ' becomes checked.
        If optSelected.Checked Then RefreshForm()
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactive.CheckedChanged
        ' Toggling this checkbox requeries, which adds or drops rows where bitInactive is set.
        RefreshForm()
    End Sub
End Class
End Namespace
