' Lets the user pick a date range and a set of assets from tblAssets, then returns OK or Cancel as
' a dialog result. Load applies default dates and options once, and checking optAll fills the
' list. RefreshForm rebuilds lvwNames from the shared connection cn whenever the search text,
' search mode, list mode or inactive filter changes. GoodToGo runs after each rebuild or selection
' change to decide whether OK is enabled, and OK_Button_Click validates the dates and the
' selection size before closing.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptAssetDisposalsSetup
    ''' <summary>
    ''' Set on the first Load and never cleared, so the default block runs at most once per form
    ''' instance.
    ''' </summary>
    Private mDefaultsApplied As Boolean

    Private Sub frmRptAssetDisposalsSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This block runs only on the first load, so the defaults are applied once and not over
        ' a prior choice.
        If Not mDefaultsApplied Then
            mDefaultsApplied = True

            ' Both pickers start at the session date and cannot go past the current year end, but
            ' start can still be later than finish; OK_Button_Click checks that.
            dtpStart.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
            dtpStart.MaxDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds

            dtpFinish.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
            dtpFinish.MaxDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds

            optSortNumber.Checked = True

            ' When the value changes, this raises optAll_CheckedChanged, which disables the list
            ' and calls RefreshForm, so the list is filled during Load.
            optAll.Checked = True   'Load the controls first with all data options and not save/load settings.

        End If

        ' *** Font Resize Code ***
        Dim PDI As Integer
        Using g As Graphics = Me.CreateGraphics
            PDI = g.DpiX
            Dim DPI As Integer = g.DpiY
        End Using

        ' Only a horizontal DPI strictly between 100 and 125 resizes fonts, for example 120; the
        ' usual 96 and 144 do not.
        If 100 < PDI And 125 > PDI Then
            ' specify any controls to skip 
            Dim skipControls As New List(Of String)()
            Dim Fonter As New FontResize
            FontResize.ChangeFontSize(Me, skipControls)
        End If
    End Sub

    ''' <summary>
    ''' Each run clears lvwNames and refills it with code and description pairs. The rows are
    ''' filtered by search text and the inactive flag, then ordered by code or description.
    ''' </summary>
    Private Sub RefreshForm()

        Dim sSql As SqlCommand

        Try
            ' cn is opened here if needed and closed again in Finally, so it is never left open
            ' between refreshes.
            If cn.State <> ConnectionState.Open Then cn.Open()

            sSql = New SqlCommand
            sSql.Connection = cn


            'Build upon the lvwNames control.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked Then
                ' Under three characters, Exit Sub still runs Finally: the list stays empty,
                ' EndUpdate and GoodToGo run, and cn is closed.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked = True Then
                        sSql.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets " & _
                                        "WHERE (strAssetCode LIKE @SQSearchBy OR strAssetDesc LIKE @SQSearchBy)"
                    Else
                        sSql.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets " & _
                                        "WHERE (strAssetCode LIKE @SQSearchBy OR strAssetDesc LIKE @SQSearchBy) AND bitInactive = 0"
                    End If
                    ' The text is passed as a parameter with wildcards on both sides, so "pum"
                    ' matches any code or description containing it.
                    sSql.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                If chkInactive.Checked = True Then
                    sSql.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets"
                Else
                    sSql.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets WHERE bitInactive = 0"
                End If
            End If

            'SortBy

            If optSortNumber.Checked = True Then
                ' ORDER BY is appended to whichever query was chosen above, so every branch must
                ' end in a table name or a WHERE condition.
                sSql.CommandText &= " ORDER BY strAssetCode"
            Else
                sSql.CommandText &= " ORDER BY strAssetDesc"
            End If

            Using rdr As SqlDataReader = sSql.ExecuteReader

                Do While rdr.Read
                    ' Column 0 (code) becomes the item text and column 1 (description) its first
                    ' subitem.
                    lvwNames.Items.Add(rdr.Item(0)).SubItems.Add(rdr.Item(1))
                Loop 'rdr.Read

                rdr.Close()

            End Using


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            ' Clearing the list drops all selections, so the OK state is re-evaluated after every
            ' rebuild.
            Me.GoodToGo()


            Try
                ' Errors while closing are swallowed so they cannot replace the error already
                ' shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' With optAll, every listed item is marked selected before the count below.
        If optAll.Checked = True Then
            For Each liTemp As ListViewItem In lvwNames.Items
                liTemp.Selected = True
            Next
        End If

        Dim selectionCount As Long = 0

        ' Only partial selections are counted: with 3000 items, selecting all gives 0 and passes,
        ' while selecting 2500 gives 2500 and is refused.
        If lvwNames.Items.Count <> lvwNames.SelectedItems.Count Then
            selectionCount += lvwNames.SelectedItems.Count
        End If

        If selectionCount >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf &
                          "Recommend that the Select All be used.",
                          Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Setting DialogResult before Close hands OK back to the ShowDialog caller.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        ' An empty list returns here, before GoodToGo runs.
        If lvwNames.Items.Count = 0 Then Exit Sub

        ' Acts as a toggle: if every item is selected they are all cleared, otherwise all are
        ' selected.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each liTmp As ListViewItem In lvwNames.Items
                liTmp.Selected = False
            Next
        Else
            For Each liTmp As ListViewItem In lvwNames.Items
                liTmp.Selected = True
            Next
            lvwNames.Focus()
        End If

        Me.GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        Me.GoodToGo()
    End Sub

    'Check to make sure OK_Button is only enabled under the right conditions...

    Private Sub GoodToGo()
        ' OK is disabled only when nothing is selected and optAll is off; with optAll it stays
        ' enabled even for an empty list.
        If lvwNames.SelectedItems.Count = 0 And optAll.Checked = False Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        'If this button is checked, then make sure that the search textbox 
        'is enabled and refresh the contents of the lvwNames listview control.
        'If not True, then disable the search textbox.


        'Now check the status of optSearch and make sure the txtSearch
        '       control is enabled/disabled accordingly...
        If optSearch.Checked = True Then
            txtSearch.Enabled = True
            ' With fewer than three characters in the box, this leaves the list empty until more
            ' text is typed.
            RefreshForm()
        Else
            txtSearch.Enabled = False
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The list is re-enabled by optAll_CheckedChanged when optAll turns off, so this handler only
    ''' refreshes the contents.
    ''' </summary>
    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked = True Then
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' When checked, the queries above include rows with bitInactive set.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub
End Class
End Namespace
