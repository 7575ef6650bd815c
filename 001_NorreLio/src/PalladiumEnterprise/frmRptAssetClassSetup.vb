' Sets up an asset-class report: it collects a date range, a sort order and a set of assets from
' tblAssets, then closes with OK or Cancel. The option buttons, the search box and the inactive
' checkbox call RefreshForm, which queries through the connection cn and refills lvwNames.
' GoodToGo runs after each refresh and selection change, and it keeps OK disabled while no row is
' selected and optAll is off. OK_Button_Click checks the dates and the selection size before it
' returns DialogResult.OK.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptAssetClassSetup
    Private mDefaultsApplied As Boolean

    Private Sub frmRptAssetClassSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The setup only runs on the first load, so the dates and options are set once.
        If Not mDefaultsApplied Then
            mDefaultsApplied = True
            ' Both pickers start on the session date and cannot go past the end of the current
            ' year.
            dtpStart.Value = Settings.mSysVariables.dteSessionDate
            dtpStart.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = Settings.mSysVariables.dteSessionDate
            dtpFinish.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
            optSortNumber.Checked = True
            ' If optAll was not already checked, this raises optAll_CheckedChanged, which disables
            ' the list and loads it through RefreshForm.
            optAll.Checked = True
            Dim iDPIx = 0, iDPIy As Integer
            Using GraphicsObject = Me.CreateGraphics()
                iDPIx = GraphicsObject.DpiX
                iDPIy = GraphicsObject.DpiY
            End Using
            ' Fonts are resized only when horizontal DPI is strictly between 100 and 125. For
            ' example, 120 qualifies, while 96 and 144 do not. The resizer gets an empty exclusion
            ' list.
            If iDPIx > 100 And iDPIx < 125 Then
                Dim blackList As New List(Of String)
                Dim f As New FontResize
                f.ChangeFontSize(Me, blackList)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lvwNames from tblAssets. The WHERE clause depends on search mode and chkInactive,
    ''' and the ORDER BY clause follows the sort option.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn
            lvwNames.BeginUpdate()
            ' The list is cleared before the early exit below, so a short search leaves it empty.
            ' Finally still runs EndUpdate and GoodToGo.
            lvwNames.Items.Clear()
            If optSearch.Checked = True Then
                ' The search needs at least three characters. With "ab", the method exits and no
                ' query runs.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked = True Then
                        cmd.CommandText = "SELECT strAssetCode, strAssetDesc " & _
                                            "FROM tblAssets " & _
                                            "WHERE (strAssetCode LIKE @SQSearchBy OR strAssetDesc LIKE @SQSearchBy)"
                    Else
                        cmd.CommandText = "SELECT strAssetCode, strAssetDesc " & _
                                            "FROM tblAssets " & _
                                            "WHERE (strAssetCode LIKE @SQSearchBy OR strAssetDesc LIKE @SQSearchBy) AND bitInactive = 0"
                    End If
                    ' Wrapping the text in % matches it anywhere in the code or description.
                    ' Passing it as a parameter keeps it out of the SQL text.
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                If chkInactive.Checked = True Then
                    cmd.CommandText = "SELECT strAssetCode, strAssetDesc " & _
                                        "FROM tblAssets"
                Else
                    cmd.CommandText = "SELECT strAssetCode, strAssetDesc " & _
                                        "FROM tblAssets " & _
                                        "WHERE bitInactive = 0"
                End If
            End If
            ' ORDER BY is appended last, so it follows whichever WHERE clause was chosen.
            If optSortNumber.Checked = True Then
                cmd.CommandText &= " ORDER BY strAssetCode"
            Else
                cmd.CommandText &= " ORDER BY strAssetDesc"
            End If
            Using rs As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While rs.Read
                    ' Column 0 becomes the item text (the code), and column 1 becomes its
                    ' description subitem.
                    lvwNames.Items.Add(CType(rs(0), String)).SubItems.Add(CType(rs(1), String))
                Loop
                rs.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                ' State is treated as a Boolean, so any state other than Closed leads to a close.
                ' Errors from closing are ignored.
                If cn.State Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Dim iSelected As Long
            Dim fAss As ListViewItem
            ' With optAll, every row is selected, so the counts below are equal.
            If optAll.Checked = True Then
                For Each fAss In lvwNames.Items
                    fAss.Selected = True
                Next fAss
            End If
            iSelected = 0
            ' iSelected stays 0 when every row is selected, so the limit applies only to partial
            ' selections.
            If lvwNames.Items.Count <> lvwNames.SelectedItems.Count Then
                iSelected += lvwNames.SelectedItems.Count
            End If
            ' For example, 2100 rows selected out of 3000 is refused, but all 3000 selected
            ' passes.
            If iSelected >= 2100 Then
                MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & _
                                "Recommend that the Select All be used.", _
                                Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        ' An empty list has nothing to toggle.
        If lvwNames.Items.Count = 0 Then Exit Sub
        Dim fOwn As ListViewItem
        ' Acts as a toggle. If every row is already selected, all are cleared. Otherwise, all are
        ' selected and the list takes focus.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each fOwn In lvwNames.Items
                fOwn.Selected = False
            Next fOwn
        Else
            For Each fOwn In lvwNames.Items
                fOwn.Selected = True
            Next fOwn
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        ' OK is allowed when at least one row is selected or when optAll is on.
        If lvwNames.SelectedItems.Count = 0 And optAll.Checked = False Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box is usable only in search mode. Leaving search mode does not refresh here,
        ' because the newly checked option's own handler does that.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then
            RefreshForm()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        ' In All mode, the list is shown read-only and refreshed. OK_Button_Click selects every
        ' row itself.
        If optAll.Checked = True Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        ' Refreshing on entry into Selected mode replaces any search-filtered list with the full
        ' list.
        If optSelected.Checked = True Then
            RefreshForm()
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        ' Toggling inactive assets changes the WHERE clause in every mode, so the list is
        ' reloaded.
        RefreshForm()
    End Sub
End Class
End Namespace
