' Shows a setup dialog that collects a date range, a job scope (all jobs, chosen jobs or a text
' search) and cost categories before a manufacturing variance report. A change to the dates, the
' search text or the scope reloads the job list from tblManJob through RefreshForm. RefreshForm
' then calls GoodToGo to decide whether OK is enabled, and selection changes call GoodToGo
' directly. The connection cn is opened and closed within each refresh.
Imports NorreLio.Palladium.Common
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManVarianceSetup

    Private Sub frmRptManVarianceSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both pickers start at the session date, so the default range is one day, and neither can
        ' go past the current year's end. Setting Value raises ValueChanged, which runs a refresh.
        dtpStart.Value = Settings.mSysVariables.dteSessionDate
        dtpStart.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
        dtpFinish.Value = Settings.mSysVariables.dteSessionDate
        dtpFinish.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
        ' Checking this option disables the list and the select-all button and loads every job in
        ' the range.
        optAllJobs.Checked = True
        Dim dpi As Integer
        Using g As System.Drawing.Graphics = Me.CreateGraphics

            dpi = CInt(g.DpiX)
            Dim dpi1 As Integer = CInt(g.DpiY)

        End Using

        ' Fonts are resized only when horizontal DPI is strictly between 100 and 125. For example,
        ' 120 is resized, while 96 and 144 are left as they are.
        If (100 < dpi And 125 > dpi) Then

            Dim FontExclude As New List(Of String)
            Dim f As New FontResize()

            ' The exclusion list is empty, so no control is skipped.
            f.ChangeFontSize(Me, FontExclude)

        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal dates are accepted, so the dialog stays open only when the start is later than the
        ' finish.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dtp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFinish.ValueChanged, dtpStart.ValueChanged
        RefreshForm()
    End Sub

    Private Sub txtSearchJobs_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchJobs.TextChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAllJobs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllJobs.Click

        If lvwJobs.Items.Count = 0 Then
            Exit Sub
        End If

        ' The button works as a toggle: if every item is already selected it clears them all,
        ' otherwise it selects all and focuses the list so the highlight shows.
        If lvwJobs.SelectedItems.Count = lvwJobs.Items.Count Then
            For Each li As ListViewItem In lvwJobs.Items
                li.Selected = False
            Next
        Else
            For Each li As ListViewItem In lvwJobs.Items
                li.Selected = True
            Next
            lvwJobs.Focus()
        End If

        GoodToGo()

    End Sub

    Private Sub lvwJobs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwJobs.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub optSearchJobs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearchJobs.CheckedChanged
        txtSearchJobs.Enabled = optSearchJobs.Checked
        If optSearchJobs.Checked Then
            RefreshForm()
            txtSearchJobs.Focus()
        End If
    End Sub

    Private Sub optAllJobs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllJobs.CheckedChanged
        If optAllJobs.Checked Then
            lvwJobs.Enabled = False
            cmdSelectAllJobs.Enabled = False
            RefreshForm()
        Else
            lvwJobs.Enabled = True
            cmdSelectAllJobs.Enabled = True
        End If
    End Sub

    Private Sub optSelectedJobs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelectedJobs.CheckedChanged
        If optSelectedJobs.Checked Then
            RefreshForm()
        End If
    End Sub

    Private Sub GoodToGo()
        ' OK needs at least one cost category ticked. Unless all jobs is chosen, it also needs at
        ' least one selected job.
        If chkInventory.Checked = False And chkLabour.Checked = False And chkMachinery.Checked = False And chkRecoveryCosts.Checked = False Then
            Me.OK_Button.Enabled = False
            Exit Sub
        End If
        If lvwJobs.SelectedItems.Count = 0 And optAllJobs.Checked = False Then
            Me.OK_Button.Enabled = False
        Else
            Me.OK_Button.Enabled = True
        End If
    End Sub

    Private Sub RefreshForm()
        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Create the command.
            Dim cm As New SqlCommand

            ' Connect to the database.
            cm.Connection = cn

            ' SQuery for the selects.
            With cm
                lvwJobs.BeginUpdate()
                lvwJobs.Items.Clear()

                ' Empty search text falls through to the unfiltered query, so every job in the
                ' range is listed. One or two characters exit after the list was cleared, which
                ' leaves it empty.
                If optSearchJobs.Checked = True And txtSearchJobs.Text.Length > 0 Then
                    If Len(txtSearchJobs.Text) > 2 Then
                        .CommandText = "SELECT strJBDocID, strReference FROM tblManJob WHERE (strJBDocID LIKE @SQSearchBy OR strReference LIKE @SQSearchBy) AND (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblManJob.intType = @SQTypeCL)"
                        ' The surrounding % signs match the text anywhere in the document ID or
                        ' the reference.
                        .Parameters.AddWithValue("@SQSearchBy", "%" & txtSearchJobs.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    .CommandText = "SELECT strJBDocID, strReference FROM tblManJob WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblManJob.intType = @SQTypeCL)"
                End If
                .CommandText &= " ORDER BY strJBDocID"

                ' Set parameters
                .Parameters.AddWithValue("@SQStart", dtpStart.Value)
                .Parameters.AddWithValue("@SQEnd", dtpFinish.Value)
                ' Only jobs with the individual close type are listed.
                .Parameters.AddWithValue("@SQTypeCL", Settings.mEntEnums.PL_JobCloseType.lngIndividual)

                Using dr As SqlDataReader = .ExecuteReader()
                    Do While dr.Read = True
                        ' Column 0, the document ID, becomes the item text and column 1, the
                        ' reference, its subitem.
                        lvwJobs.Items.Add(CStr(dr.Item(0))).SubItems.Add(CStr(dr.Item(1)))
                    Loop
                    dr.Close()
                End Using

            End With

        Catch ex As Exception
            ' Errors are shown to the user, and the Finally block still runs.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' This balances BeginUpdate even after the early exit for short search text. It also
            ' re-evaluates OK, because clearing the list drops any selection.
            Me.lvwJobs.EndUpdate()
            GoodToGo()
            Try
                ' Errors while closing are ignored so they cannot mask an earlier one.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
