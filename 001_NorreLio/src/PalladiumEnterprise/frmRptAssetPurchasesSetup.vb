' Setup dialog for an asset purchases report, where the user picks a date range, a sort order and
' which assets to include from a list read from tblAssets. Load applies defaults once. Changes to
' the options, the search text or the inactive box call RefreshForm, which rebuilds the list and
' then calls GoodToGo to decide whether OK is enabled. OK checks the dates and the size of the
' selection before closing the form with DialogResult.OK.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptAssetPurchasesSetup
    Private mDefaultsApplied As Boolean

    Private Sub frmRptAssetPurchasesSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults are applied only on the first load, so a reused form keeps its earlier
        ' choices.
        If Not mDefaultsApplied Then
            mDefaultsApplied = True
            ' Both pickers open on the session date and cannot go past the end of the current
            ' year.
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds

            dtpFinish.Value = mSysVariables.dteSessionDate
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds

            ' If this check changes optAll, optAll_CheckedChanged runs, which locks the list and
            ' loads it through RefreshForm.
            optSortNumber.Checked = True
            optAll.Checked = True
        End If

        Dim DPI As Integer
        Using osg As Graphics = Me.CreateGraphics
            Dim dpiX As Single = osg.DpiX
            Dim dpiY As Integer = CInt(osg.DpiY)
            DPI = CInt(dpiX)
        End Using
        ' Only the horizontal DPI decides this. For example, 120 DPI resizes the fonts, while 96
        ' or 144 leaves them alone.
        If DPI > 100 And DPI < 125 Then
            Dim olist As System.Collections.Generic.List(Of String) = New Collections.Generic.List(Of String)()
            Dim oFontResize As New FontResize
            oFontResize.ChangeFontSize(Me, olist)
        End If

    End Sub
    ''' <summary>
    ''' Opens the shared connection if needed, builds one query from the search, inactive and sort
    ''' options, and fills lvwNames with code and description pairs. The Finally block always
    ''' re-enables the list, updates OK and closes the connection.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cmdSQL As New SqlCommand
            cmdSQL.Connection = cn


            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked Then
                ' Searching needs at least three characters. Shorter text exits inside the Try, so
                ' Finally still runs and the list is left empty.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked Then
                        cmdSQL.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets" & " WHERE (strAssetCode LIKE @SQSearchBy OR strAssetDesc LIKE @SQSearchBy)"
                    Else
                        cmdSQL.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets" & " WHERE (strAssetCode LIKE @SQSearchBy OR strAssetDesc LIKE @SQSearchBy) AND bitInactive = 0"
                    End If

                    ' The text is passed as a parameter wrapped in wildcards, so it matches
                    ' anywhere in the code or description. For example, "pum" matches "Sump pump".
                    cmdSQL.Parameters.AddWithValue("@SQSearchBy", ("%" & Me.txtSearch.Text & "%"))
                Else
                    Exit Sub
                End If
            Else
                If chkInactive.Checked Then
                    cmdSQL.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets"
                Else
                    cmdSQL.CommandText = "SELECT strAssetCode, strAssetDesc FROM tblAssets " & "WHERE bitInactive = 0"
                End If
            End If

            ' The ORDER BY is added after any WHERE clause, because every branch above leaves the
            ' statement ready to take it.
            If optSortNumber.Checked Then
                cmdSQL.CommandText += " ORDER BY strAssetCode"
            Else
                cmdSQL.CommandText += " ORDER BY strAssetDesc"
            End If

            Using cmdReader As SqlDataReader = cmdSQL.ExecuteReader
                While cmdReader.Read
                    ' Column 0 becomes the item text and column 1 becomes its subitem. A null
                    ' value makes CStr throw, which is handled by the Catch.
                    lvwNames.Items.Add(CStr(cmdReader(0))).SubItems.Add(CStr(cmdReader(1)))
                End While
                cmdReader.Close()
            End Using
        Catch ex As Exception
            ' Rows already added stay in the list after an error.
            ErrorDialog.Show(ex, Me, False)

        Finally
            lvwNames.EndUpdate()

            GoodToGo()

            ' A failure while closing is ignored, so it cannot hide the outcome of the query.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click


        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' In All mode every row is selected, so the selection covers the whole list.
        If optAll.Checked Then
            For Each olistitem As ListViewItem In lvwNames.Items
                olistitem.Selected = True
            Next
        End If

        Dim olistCount As Long = 0
        ' A full selection counts as zero. For example, 3000 of 3000 rows selected passes, but
        ' 2100 of 3000 is blocked below.
        If lvwNames.Items.Count <> lvwNames.SelectedItems.Count Then
            olistCount += lvwNames.SelectedItems.Count
        End If

        If olistCount >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbNewLine _
                            & vbNewLine & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then
            Exit Sub
        End If

        ' Acts as a toggle: if every row is already selected, it clears them all; otherwise it
        ' selects them all.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each oListItems As ListViewItem In lvwNames.Items
                oListItems.Selected = False
            Next
        Else
            For Each oListItems As ListViewItem In lvwNames.Items
                oListItems.Selected = True
            Next
            lvwNames.Focus()
        End If

        GoodToGo()

    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK is disabled only when no row is selected and All is not chosen.
        If lvwNames.SelectedItems.Count = 0 And optAll.Checked = False Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box is only usable in search mode. The list is reloaded only when the option
        ' becomes checked, not when it is cleared.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then
            RefreshForm()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            ' All mode locks the list and the select-all button, because every row will be used.
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then
            RefreshForm()
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        ' Showing or hiding inactive assets changes the query, so the list is rebuilt.
        RefreshForm()
    End Sub

End Class
End Namespace
