' Lets the user choose which assets a report covers, with options for summary or detail, sort
' order, and all, searched or hand-picked assets. Each option change or search keystroke calls
' RefreshForm. RefreshForm reloads the list view from tblAssets over the shared connection cn,
' then calls GoodToGo to decide whether OK is enabled. OK_Button_Click checks the size of the
' selection before closing the dialog with OK.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptAssetsSetup
    Private Sub frmRptAssetsSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oListContainer As List(Of String)

        ' Defaults apply only when neither report style is chosen, so a form shown again with
        ' options already set keeps them.
        If optSummary.Checked = False And optDetail.Checked = False Then
            optSummary.Checked = True
            optSortNumber.Checked = True
            optAll.Checked = True
        End If

        Dim screenXDPI As Integer
        Using oGraphics As Graphics = Me.CreateGraphics()
            screenXDPI = oGraphics.DpiX
            Dim screenYDPI As Integer = oGraphics.DpiY
        End Using

        ' Only a horizontal DPI strictly between 100 and 125 triggers the resize, so 120 DPI does,
        ' while 96 or 144 leave the fonts unchanged.
        If screenXDPI > 100 And screenXDPI < 125 Then
            'resize fonts to 120% font size
            'create list that will be used to hold onto the font resize (Optional)
            oListContainer = New List(Of String)

            Dim resizeController As New FontResize
            resizeController.ChangeFontSize(Me, oListContainer)
        End If
    End Sub
    Private Sub RefreshForm()

        ' The list is cleared before any query runs, so a failure or a too-short search leaves it
        ' empty. The Finally block always ends the update, re-evaluates the OK button and closes
        ' cn.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim oSQLCommand As New SqlCommand
            oSQLCommand.Connection = cn
            lvwNames.BeginUpdate()
            Me.lvwNames.Items.Clear()

            If Me.optSearch.Checked = True Then
                ' Search needs at least three characters. With two or fewer, the Exit Sub still
                ' runs the Finally block.
                If Len(Me.txtSearch.Text) > 2 Then
                    If Me.chkInactive.Checked = True Then
                        oSQLCommand.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets WHERE (strAssetCode LIKE @SQSearchBy OR strAssetDesc LIKE @SQSearchBy)"
                    Else
                        oSQLCommand.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets WHERE (strAssetCode LIKE @SQSearchBy OR strAssetDesc LIKE @SQSearchBy) AND bitInactive = 0"
                    End If
                    ' The text is wrapped in wildcards and passed as a parameter, so "pump"
                    ' matches any code or description that contains it.
                    oSQLCommand.Parameters.AddWithValue("@SQSearchBy", "%" & Me.txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                If Me.chkInactive.Checked = True Then
                    oSQLCommand.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets"
                Else
                    oSQLCommand.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets WHERE bitInactive = 0"
                End If
            End If

            ' The ORDER BY is appended after any WHERE clause, so it fits all four query forms
            ' built above.
            If Me.optSortNumber.Checked = True Then
                oSQLCommand.CommandText += " ORDER BY strAssetCode"
            Else
                oSQLCommand.CommandText += " ORDER BY strAssetDesc"
            End If

            Using sqlDataReader As SqlDataReader = oSQLCommand.ExecuteReader
                Do While sqlDataReader.Read
                    Me.lvwNames.Items.Add(CStr(sqlDataReader(0))).SubItems.Add(CStr(sqlDataReader(1)))
                Loop
                sqlDataReader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Me.optAll.Checked = True Then
            For Each liItem As ListViewItem In Me.lvwNames.Items
                liItem.Selected = True
            Next
        End If
        ' lngTotal stays zero when every item is selected, so selecting all never reaches the
        ' limit. With 2500 of 3000 items picked, the total is 2500 and the dialog stays open.
        Dim lngTotal As Long = 0
        If lvwNames.Items.Count <> lvwNames.SelectedItems.Count Then
            lngTotal += lvwNames.SelectedItems.Count
        End If
        If lngTotal >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbNewLine & vbNewLine & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then
            Exit Sub
        End If
        ' Acts as a toggle: when everything is already selected it clears the selection, otherwise
        ' it selects all items and focuses the list.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each liItem As ListViewItem In lvwNames.Items
                liItem.Selected = False
            Next
        Else
            For Each liItem As ListViewItem In lvwNames.Items
                liItem.Selected = True
            Next

            Me.lvwNames.Focus()
        End If
        GoodToGo()
    End Sub
    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        ' OK is allowed when at least one item is selected or the All option is on, since
        ' OK_Button_Click selects every item itself in that case.
        If Me.lvwNames.SelectedItems.Count = 0 And Me.optAll.Checked = False Then
            Me.OK_Button.Enabled = False
        Else
            Me.OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(sender As Object, e As EventArgs) Handles optSearch.CheckedChanged
        ' The search box is usable only while the search option is on. Leaving search does not
        ' reload here; the handler of the newly checked option does that.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then
            RefreshForm()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            ' With All chosen the list cannot be changed, but the reload still shows which assets
            ' will be included.
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub
    Private Sub optSelected_CheckedChanged(sender As Object, e As EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked = True Then
            RefreshForm()
        End If
    End Sub
    Private Sub chkInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactive.CheckedChanged
        ' The inactive setting changes the WHERE clause in every mode, so the list is always
        ' reloaded.
        RefreshForm()
    End Sub

End Class
End Namespace
