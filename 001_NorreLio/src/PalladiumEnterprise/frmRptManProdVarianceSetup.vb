' Dialog for choosing a date range and a set of closed manufacturing jobs: all of them, ones
' picked from a list, or ones matched by search text. Changes to the dates, the option buttons and
' the search box all lead to RefreshForm, which queries tblManJob on the shared connection cn and
' refills the list. GoodToGo then enables OK only when the all-jobs option is on or at least one
' row is selected. OK closes with DialogResult OK only when the start date is not after the finish
' date.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManProdVarianceSetup

    Private Sub frmRptManProdVarianceSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both pickers start on the session date and cannot go past the end of the current year.
        dtpStart.Value = mSysVariables.dteSessionDate
        dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
        dtpFinish.Value = mSysVariables.dteSessionDate
        dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds

        ' If the option was not already checked, this raises its CheckedChanged handler, which
        ' disables the list and runs the first query.
        optAllJobs.Checked = True

        Dim dpiX As Integer
        Dim dpiY As Integer
        ' Dpi
        Using TestGraphics As Graphics = Me.CreateGraphics()
            dpiX = CInt(TestGraphics.DpiX)
            dpiY = CInt(TestGraphics.DpiY)
        End Using
        ' Fonts are resized only when the horizontal DPI is strictly between 100 and 125, so 120
        ' DPI triggers it but 96 or 144 do not.
        If dpiX > 100 And dpiX < 125 Then
            Dim FormList As New List(Of String)
            Dim FServer As New FontResize
            FontResize.ChangeFontSize(Me, FormList)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Equal dates pass, which gives a single-day range.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFinish.ValueChanged, dtpStart.ValueChanged

        RefreshForm()

    End Sub

    Private Sub txtSearchJobs_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchJobs.TextChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAllJobs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllJobs.Click

        If lvwJobs.Items.Count = 0 Then
            Exit Sub
        End If

        ' Acts as a toggle: when every row is already selected, it clears them all; otherwise it
        ' selects them all.
        If lvwJobs.SelectedItems.Count = lvwJobs.Items.Count Then
            For Each _Item As ListViewItem In lvwJobs.Items
                _Item.Selected = False
            Next
        Else
            For Each _Item As ListViewItem In lvwJobs.Items
                _Item.Selected = True
            Next
            lvwJobs.Focus()
        End If

        GoodToGo()

    End Sub

    Private Sub lvwJobs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwJobs.SelectedIndexChanged

        GoodToGo()

    End Sub

    Private Sub optSearchJobs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSearchJobs.CheckedChanged

        ' The search box can be typed in only while search mode is chosen.
        txtSearchJobs.Enabled = optSearchJobs.Checked
        If optSearchJobs.Checked = True Then
            RefreshForm()
            txtSearchJobs.Focus()
        End If

    End Sub

    Private Sub optAllJobs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAllJobs.CheckedChanged

        ' In all-jobs mode the list and the select-all button are disabled, and GoodToGo ignores
        ' the selection.
        If optAllJobs.Checked Then
            lvwJobs.Enabled = False
            cmdSelectAllJobs.Enabled = False
            RefreshForm()
        Else
            lvwJobs.Enabled = True
            cmdSelectAllJobs.Enabled = True
        End If

    End Sub

    Private Sub optSelectedJobs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSelectedJobs.CheckedChanged

        If optSelectedJobs.Checked Then
            RefreshForm()
        End If

    End Sub

    Private Sub GoodToGo()

        If lvwJobs.SelectedItems.Count = 0 And optAllJobs.Checked = False Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If

    End Sub

    Private Sub RefreshForm()

        Try

            If Not cn.State = ConnectionState.Open Then cn.Open()

            Dim _SQCommand As New SqlCommand

            _SQCommand.Connection = cn

            lvwJobs.BeginUpdate()

            lvwJobs.Items.Clear()

            ' Search mode with an empty box falls to the unfiltered query. With one or two
            ' characters the list has already been cleared, so it stays empty, and the Finally
            ' block still runs.
            If optSearchJobs.Checked = True And txtSearchJobs.Text.Length > 0 Then
                If Len(txtSearchJobs.Text) > 2 Then
                    _SQCommand.CommandText = "SELECT strJBDocID, strReference FROM tblManJob WHERE (strJBDocID LIKE @SQSearchBy OR strReference LIKE @SQSearchBy) AND (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblManJob.intType = @SQTypeCL)"
                    ' The text is wrapped in wildcards on both sides, so "12" matches any ID or
                    ' reference containing it. Any % or _ typed by the user also act as wildcards.
                    _SQCommand.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearchJobs.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                _SQCommand.CommandText = "SELECT strJBDocID, strReference FROM tblManJob WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblManJob.intType = @SQTypeCL)"
            End If

            _SQCommand.CommandText += " ORDER BY strJBDocID"
            ' BETWEEN includes both endpoints.
            _SQCommand.Parameters.AddWithValue("@SQStart", dtpStart.Value)
            _SQCommand.Parameters.AddWithValue("@SQEnd", dtpFinish.Value)
            ' Only jobs whose type is the closed value are listed.
            _SQCommand.Parameters.AddWithValue("@SQTypeCL", mEntEnums.PL_JobCloseType.Closed)

            Using _SQDataReader As SqlDataReader = _SQCommand.ExecuteReader
                Do While _SQDataReader.Read()
                    ' Column 0 becomes the item text and column 1 its first subitem. A null value
                    ' fails CStr and is reported by the Catch block.
                    lvwJobs.Items.Add(CStr(_SQDataReader(0))).SubItems.Add(CStr(_SQDataReader(1)))
                Loop
                _SQDataReader.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' The list is unfrozen, the OK state is rechecked and the connection is closed on
            ' every path. Any error during the close is swallowed.
            lvwJobs.EndUpdate()
            GoodToGo()
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub

End Class
End Namespace
