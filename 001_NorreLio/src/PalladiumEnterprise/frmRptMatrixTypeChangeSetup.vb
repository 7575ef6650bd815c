' Collects a date range and a selection of matrix types, and closes with DialogResult.OK or
' Cancel. On load, the date pickers are bounded by the earliest and latest update dates in the
' tracking table, with the current year's bounds as the fallback when that lookup fails. The
' matrix type list is queried again whenever the search text or the inactive checkbox changes.
' Each fill and each selection change goes through GoodToGo, so OK is enabled only while something
' is selected. The shared connection cn is opened before each query and closed afterwards.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptMatrixTypeChangeSetup

#Region "Form Level"


    Private Sub frmRptMatrixTypeChangeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim DpiX As Integer

        'Set up Date Ranges
        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmdGetDates As New SqlCommand("SELECT MIN(dteUpdatedDate), MAX(dteUpdatedDate) FROM tblTradeDiscTracking", cn)
            Try
                Using rdrGetDates As SqlDataReader = cmdGetDates.ExecuteReader

                    ' MIN/MAX with no GROUP BY returns one row even when the table is empty, with
                    ' null values. Assigning those nulls to the pickers throws, so the inner Catch
                    ' is what applies the year bounds in that case.
                    If rdrGetDates.HasRows Then
                        rdrGetDates.Read()
                        ' MinDate is set before Value so the new value is not checked against an
                        ' older, narrower range.
                        dtpStart.MinDate = rdrGetDates(0)
                        dtpStart.Value = rdrGetDates(0)
                        dtpFinish.MaxDate = rdrGetDates(1)
                        dtpFinish.Value = rdrGetDates(1)
                    Else
                        dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
                        dtpStart.Value = mSysVariables.dteCurrentYearBegan
                        dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
                        dtpFinish.Value = mSysVariables.dteCurrentYearEnds
                    End If

                    rdrGetDates.Close()
                End Using
            Catch
                dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
                dtpStart.Value = mSysVariables.dteCurrentYearBegan
                dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
                dtpFinish.Value = mSysVariables.dteCurrentYearEnds
            End Try

        Catch ex As Exception
            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = mSysVariables.dteCurrentYearEnds
        Finally
            ' This runs whether or not the date lookup failed, so the list is always filled.
            ' RefreshFormMatrixTypes opens and closes cn itself.
            RefreshFormMatrixTypes()

            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If

            Catch ex As Exception
            End Try
        End Try

        Using g As Graphics = Me.CreateGraphics

            DpiX = g.DpiX
            Dim DpiY As Integer = g.DpiY

        End Using

        ' Only a DPI strictly between 100 and 125 resizes fonts. For example, 120 triggers the
        ' resize, while 96 and 144 do not.
        If DpiX > 100 And DpiX < 125 Then
            Dim dtc As New List(Of String)
            Dim frs As New FontResize
            frs.ChangeFontSize(Me, dtc)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The test is >= 2100, so 2099 selected items pass and 2100 are refused.
        If lvwMatrixTypes.SelectedItems.Count >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & _
                            "Recommend that the Search be used to filter selection.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "OTHER CONTROLS"

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshFormMatrixTypes()
    End Sub


    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        ' With an empty list there is nothing to toggle, and GoodToGo is skipped.
        If lvwMatrixTypes.Items.Count = 0 Then
            Return
        End If

        ' This acts as a toggle. With 5 of 5 items selected, it clears them all; with 3 of 5
        ' selected, it selects all 5.
        If lvwMatrixTypes.SelectedItems.Count = lvwMatrixTypes.Items.Count Then
            For Each li As ListViewItem In lvwMatrixTypes.Items
                li.Selected = False
            Next
        Else
            For Each li As ListViewItem In lvwMatrixTypes.Items
                li.Selected = True
            Next
            lvwMatrixTypes.Focus()
        End If

        GoodToGo()
    End Sub

    Private Sub lvwMatrixTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwMatrixTypes.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshFormMatrixTypes()
    End Sub

    Private Sub Grid_Doubleclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMatrixTypes.DoubleClick
        ' Double-click only acts when OK is enabled, and it still goes through the date and count
        ' checks in OK_Button_Click.
        If OK_Button.Enabled = True Then
            OK_Button_Click(sender, e)
        End If
    End Sub


#End Region '========================================================================================

#Region "Functions/Subs"

    Private Sub RefreshFormMatrixTypes()
        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' EndUpdate in Finally pairs with this call, so the list redraws even when the query
            ' fails.
            lvwMatrixTypes.BeginUpdate()
            ' Clearing drops the current selection, so every search keystroke or checkbox change
            ' leaves nothing selected.
            lvwMatrixTypes.Items.Clear()

            Dim cmdGet As New SqlClient.SqlCommand
            cmdGet.Connection = cn

            Dim strSQL As String = ""

            If chkInactive.Checked = False Then
                strSQL = "SELECT strMatrixType, strDesc FROM tblTradeDiscMatrix WHERE bitInactive = 0"
            Else
                strSQL = "SELECT strMatrixType, strDesc FROM tblTradeDiscMatrix"
            End If

            If txtSearch.Text.Length > 0 Then

                ' The inactive filter decides whether a WHERE already exists, and so whether the
                ' search clause is joined with AND or starts its own WHERE.
                If chkInactive.Checked = False Then
                    strSQL = strSQL & " AND"
                Else
                    strSQL = strSQL & " WHERE"
                End If

                ' The text goes in as a parameter and is matched as a substring of either column.
                ' Any % or _ the user types still act as LIKE wildcards.
                strSQL = strSQL & " (strMatrixType LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                cmdGet.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)

            End If

            strSQL = strSQL & " ORDER BY strMatrixType"

            cmdGet.CommandText = strSQL

            Using rdr As SqlClient.SqlDataReader = cmdGet.ExecuteReader

                Do While rdr.Read
                    ' CStr on a null column throws. The error dialog is then shown, and the rows
                    ' read so far stay in the list.
                    lvwMatrixTypes.Items.Add(CStr(rdr(0))).SubItems.Add(CStr(rdr(1)))

                Loop
                rdr.Close()
            End Using

            ' Because the refresh cleared the selection, this leaves OK disabled until the user
            ' selects again.
            GoodToGo()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally

            lvwMatrixTypes.EndUpdate()

            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If

            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub GoodToGo()

        If lvwMatrixTypes.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False

        Else
            OK_Button.Enabled = True

        End If

    End Sub

#End Region

End Class
End Namespace
