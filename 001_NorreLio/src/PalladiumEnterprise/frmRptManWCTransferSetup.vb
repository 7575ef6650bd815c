' Lets the user pick a journal date range and a set of manufacturing jobs, then closes with an OK
' or Cancel dialog result. Every change to the dates, the search text or the mode radio buttons
' calls RefreshForm, which queries jobs joined to their work centre descriptions over the shared
' connection and refills the list view. GoodToGo enables OK only when All mode is on or at least
' one job is selected, and it runs after each refresh and selection change.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManWCTransferSetup

    Private Sub frmRptManWCTransferSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both pickers are bounded by dteLYStarted and dteCurrentYearEnds; each assignment that
        ' changes a value fires dtp_ValueChanged, so the list can reload several times during
        ' Load.
        dtpStart.MinDate = mSysVariables.dteLYStarted
        dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
        dtpStart.Value = mSysVariables.dteCurrentYearBegan

        dtpFinish.MinDate = mSysVariables.dteLYStarted
        dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
        dtpFinish.Value = mSysVariables.dteSessionDate

        ' Checking optSelected fires its CheckedChanged handler, which also reloads the list.
        optSelected.Checked = True


        Dim iDpiX As Integer
        Dim iDpiY As Integer

        Using mGraphics As Graphics = Me.CreateGraphics
            iDpiX = CInt(mGraphics.DpiX)
            iDpiY = CInt(mGraphics.DpiY)
        End Using

        ' Font resizing runs only when the horizontal DPI is strictly between 100 and 125, so 120
        ' resizes while 96 and 144 do not.
        If 100 < iDpiX And 125 > iDpiX Then
            Dim oForms As New List(Of String)
            Dim oResizer As FontResize
            oResizer = New FontResize
            oResizer.ChangeFontSize(Me, oForms)
        End If

    End Sub
    Private Sub RefreshForm()

        Try
            'Delete any existing jobs

            Dim sqCM As SqlCommand

            ' The connection is shared through mSystemVariables, opened here only if needed and
            ' closed again in Finally.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            sqCM = New SqlCommand
            sqCM.Connection = mSystemVariables.cn
            lvwJobs.BeginUpdate()
            lvwJobs.Items.Clear()

            If optSearch.Checked Then
                ' Search needs at least three characters; shorter text leaves the list cleared and
                ' exits, while Finally still runs EndUpdate, GoodToGo and the close.
                If Len(txtSearch.Text) > 2 Then
                    sqCM.CommandText = "SELECT tblManJob.strJBDocID, tblManWorkCentre.strDesc FROM tblManJob INNER JOIN " & _
                                        "tblManWorkCentre ON tblManJob.strWCCode = tblManWorkCentre.strWCCode WHERE " & _
                                        "(tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND (tblManJob.strJBDocID LIKE @SQSearchBy OR " & _
                                        "tblManWorkCentre.strDesc LIKE @SQSearchBy) ORDER BY tblManJob.strJBDocID"
                    ' The text is wrapped in wildcards so it matches anywhere in the job id or the
                    ' description, so "123" becomes "%123%".
                    sqCM.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                sqCM.CommandText = "SELECT strJBDocID, strDesc FROM tblManJob INNER JOIN tblManWorkCentre ON " & _
                                    "tblManJob.strWCCode = tblManWorkCentre.strWCCode WHERE dteJournalDate " & _
                                    "BETWEEN @SQStart AND @SQFinish ORDER BY strJBDocID"
            End If
            ' Both queries use these parameters; BETWEEN includes both end dates.
            sqCM.Parameters.AddWithValue("@SQStart", CDate(dtpStart.Value))
            sqCM.Parameters.AddWithValue("@SQFinish", CDate(dtpFinish.Value))

            Using drData As SqlDataReader = sqCM.ExecuteReader
                Do While drData.Read
                    ' Column 0, the job id, becomes the item text and column 1, the description,
                    ' becomes its sub item.
                    lvwJobs.Items.Add(CStr(drData(0))).SubItems.Add(CStr(drData(1)))
                Loop
                drData.Close()
            End Using

            Exit Sub

        Catch ex As Exception
            ' Any error is shown to the user, and the Finally block still runs.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            lvwJobs.EndUpdate()
            GoodToGo()
            Try
                ' Errors while closing are swallowed so the cleanup itself cannot throw.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Full date values are compared, and the dialog stays open when the range is reversed.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' In All mode every listed job is marked selected before closing.
        If optAll.Checked Then
            For Each lvwLoop As ListViewItem In lvwJobs.Items
                lvwLoop.Selected = True
            Next
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged

        RefreshForm()

    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        If lvwJobs.Items.Count = 0 Then Exit Sub
        ' Select All works as a toggle: when everything is already selected it clears the
        ' selection, otherwise it selects all.
        If lvwJobs.SelectedItems.Count = lvwJobs.Items.Count Then

            For Each lvwLoop As ListViewItem In lvwJobs.Items
                lvwLoop.Selected = False
            Next
        Else
            For Each lvwLoop As ListViewItem In lvwJobs.Items
                lvwLoop.Selected = True
            Next
            lvwJobs.Focus()

        End If
        GoodToGo()

    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwJobs.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        ' In Selected or Search mode, OK needs at least one selected job.
        If Not optAll.Checked Then
            If lvwJobs.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Else
            OK_Button.Enabled = True
        End If

    End Sub
    Private Sub optSearch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged

        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then RefreshForm()

    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            ' All mode disables the list and Select All so the selection cannot be narrowed, then
            ' reloads the list.
            lvwJobs.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwJobs.Enabled = True
            cmdSelectAll.Enabled = True
        End If

    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then RefreshForm()
    End Sub


    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshForm()
    End Sub
    ''' <summary>
    ''' A change to either date picker reloads the list for the new range.
    ''' </summary>
    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged, dtpFinish.ValueChanged
        RefreshForm()
    End Sub

End Class
End Namespace
