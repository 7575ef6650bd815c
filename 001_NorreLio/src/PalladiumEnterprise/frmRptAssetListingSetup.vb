' Lets the user choose which assets an asset listing report covers, either every asset or a chosen
' subset, then closes with OK or Cancel. RefreshForm fills the list view from tblAssets through
' the shared connection cn. It applies the search text, the inactive checkbox and the sort option.
' The option and checkbox handlers call it whenever a filter changes. GoodToGo enables OK only
' while items are selected or the all option is set.
Imports System.Data.SqlClient


Namespace NorreLio.PalladiumEnterprise
Public Class frmRptAssetListingSetup
    Private mDefaultsApplied As Boolean
    Private Sub frmRptAssetListingSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Defaults apply only on the first load, so a reused form keeps its earlier
        ' choices. Checking optAll also disables the list and loads it.
        If Not mDefaultsApplied Then
            mDefaultsApplied = True
            optSortNumber.Checked = True
            optAll.Checked = True
        End If

        Dim iResolX As Integer
        Dim iResolY As Integer

        Using g As Graphics = Me.CreateGraphics
            iResolX = CInt(g.DpiX)
            iResolY = CInt(g.DpiY)
        End Using

        ' Resizing runs only for DPI from 101 to 124, so 96 and 125 or more keep the designed
        ' layout.
        If iResolX > 100 And iResolX < 125 Then

            Dim mHiddenControls As New List(Of String)
            Dim frx As New FontResize
            FontResize.ChangeFontSize(Me, mHiddenControls)

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch on each call. The Finally block ends the list update,
    ''' refreshes OK and closes cn, including when a short search text exits early.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmd As New SqlCommand
            cmd.Connection = cn

            ' Clearing drops any selection, which is why GoodToGo runs again in the Finally block.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked Then
                ' With search on, a text of two characters or fewer leaves the list empty. For
                ' example, "ab" shows nothing, while "abc" runs the query.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked Then
                        cmd.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets WHERE (strAssetCode LIKE @SQSearchBy OR strAssetDesc LIKE @SQSearchBy)"
                    Else
                        cmd.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets WHERE (strAssetCode LIKE @SQSearchBy OR strAssetDesc LIKE @SQSearchBy) AND bitInactive = 0"
                    End If
                    ' The text is wrapped in wildcards and sent as a parameter, so "pum" matches
                    ' any code or description containing it.
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                If chkInactive.Checked Then
                    cmd.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets"
                Else
                    cmd.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets WHERE bitInactive = 0"
                End If
            End If

            ' ORDER BY is appended after the WHERE clause is complete, so it applies to every
            ' query branch.
            If optSortNumber.Checked Then
                cmd.CommandText &= " ORDER BY strAssetCode"
            Else
                cmd.CommandText &= " ORDER BY strAssetDesc"
            End If

            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' Column 0 becomes the item text and column 1 its single subitem.
                    lvwNames.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                End While
                dr.Close()
            End Using

        Catch ex As Exception
            ' On an error, the list keeps whatever rows were read before it.
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            GoodToGo()
            ' Errors while closing the connection are swallowed so they cannot replace the error
            ' already shown.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' In all mode, every loaded item is selected so the caller can read the selection the same
        ' way in both modes.
        If optAll.Checked Then
            For Each vItem As ListViewItem In lvwNames.Items
                vItem.Selected = True
            Next
        End If

        Dim lSelectionSize As Long = 0
        ' Only a partial selection counts toward the limit. Selecting all 3000 rows gives 0 and
        ' passes, while 2100 of 3000 is refused.
        If Not lvwNames.Items.Count = lvwNames.SelectedItems.Count Then
            lSelectionSize += lvwNames.SelectedItems.Count
        End If

        If lSelectionSize >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbNewLine & vbNewLine & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then
            Exit Sub
        End If

        ' Toggles the selection: a full selection is cleared, and anything less becomes a full
        ' selection.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each vItem As ListViewItem In lvwNames.Items
                vItem.Selected = False
            Next
        Else
            For Each vItem As ListViewItem In lvwNames.Items
                vItem.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK stays enabled in all mode even when the list is empty.
        If lvwNames.SelectedItems.Count = 0 And Not optAll.Checked Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then
            RefreshForm()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        ' In all mode the list and Select All are locked, because OK selects everything anyway.
        If optAll.Checked Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only the option that becomes checked reloads, so a switch between options runs one refresh.
    ''' </summary>
    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then
            RefreshForm()
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub
End Class
End Namespace
