' Setup dialog for a serial/lot out-of-sequence report, where the user picks a journal date range
' and the manufacturing jobs to report on. Changing the dates, the search text or the selected
' radio option calls RefreshForm, which clears the job list and reloads it from tblManJob.
' GoodToGo runs after every reload and every selection change, so OK is enabled only when some
' jobs are selected or All Jobs is chosen. The caller reads DialogResult and the selected list
' items after the form closes.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManSerialLotOutOfSeqSetup

#Region " Windows Form Designer generated code "

    Private Sub frmRptManSerialLotOutOfSeqSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Defaults are applied only when neither optSelected nor optSearch is checked yet. Each
        ' date change fires dtpDates_ValueChanged, and checking optSelected fires its handler, so
        ' each of these steps reloads the job list.
        If optSelected.Checked = False And optSearch.Checked = False Then
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = mSysVariables.dteSessionDate
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            optSelected.Checked = True
        End If

        'Find screen DPI used, if between 100 and 125 then resize.
        Dim iDPI As Integer
        Using gfx As Graphics = Me.CreateGraphics()
            iDPI = gfx.DpiX
        End Using
        ' Both bounds are exclusive: 120 DPI triggers the resize, while 96 or 125 does not.
        If (100 < iDPI And 125 > iDPI) Then

            Dim pControls As New List(Of String)

            Dim cFont As New FontResize
            ' An empty control list is passed to ChangeFontSize.
            FontResize.ChangeFontSize(Me, pControls)
        End If
    End Sub
#End Region

#Region " Form Command Button Events "
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal start and finish dates pass this check and give a one-day range.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            ' The report reads the selected jobs, and a date change reloads the list with none
            ' selected, so with All Jobs every listed job is selected here.
            If optAll.Checked = True Then
                For Each Lstitem As ListViewItem In lvwJobs.Items
                    Lstitem.Selected = True
                Next
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub chkInactive_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshForm()
    End Sub


    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        'Toggle item selections on and off within list view
        If lvwJobs.Items.Count = 0 Then Exit Sub
        ' This is a toggle: when every job is already selected, all are cleared. Otherwise all are
        ' selected, for example 3 of 5 becomes 5 of 5.
        If lvwJobs.SelectedItems.Count = lvwJobs.Items.Count Then
            Dim Lstitem As ListViewItem
            For Each Lstitem In lvwJobs.Items
                Lstitem.Selected = False
            Next
        Else
            Dim Lstitem As ListViewItem
            For Each Lstitem In lvwJobs.Items
                Lstitem.Selected = True
            Next
            lvwJobs.Focus()
        End If
        GoodToGo()
    End Sub

#End Region

#Region " Listview Events "
    Private Sub lvwJobs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwJobs.SelectedIndexChanged
        GoodToGo()
    End Sub

#End Region

#Region " Radio Button Events "
    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then RefreshForm()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            ' This runs before cmdSelectAll is disabled, because PerformClick does nothing on a
            ' disabled button.
            If lvwJobs.SelectedItems.Count <> lvwJobs.Items.Count Then cmdSelectAll.PerformClick()
            lvwJobs.Enabled = False
            cmdSelectAll.Enabled = False
        Else
            lvwJobs.Enabled = True
            cmdSelectAll.Enabled = True
        End If

    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then RefreshForm()
    End Sub
#End Region

#Region " Textbox Events "
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub dtpDates_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged, dtpFinish.ValueChanged
        RefreshForm()
    End Sub

#End Region

#Region " Form Support Routines "
    Private Sub GoodToGo()
        ' With All Jobs checked, OK stays enabled even when the list is empty.
        If lvwJobs.SelectedItems.Count = 0 And optAll.Checked = False Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If

    End Sub
    Private Sub RefreshForm()

        Try

            ' The connection is opened here only if needed, and the Finally block closes it
            ' whatever the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdView As New SqlClient.SqlCommand

            cmdView.Connection = cn

            lvwJobs.BeginUpdate()

            ' The list is cleared before the search-length check, so a short search leaves the
            ' list empty rather than showing the previous results.
            lvwJobs.Items.Clear()

            If optSearch.Checked And txtSearch.Text.Length > 0 Then
                ' At least three characters are needed. "AB" exits with an empty list, and the
                ' Finally block still runs. "ABC" becomes the pattern "%ABC%", which matches
                ' either the job ID or the reference.
                If Len(txtSearch.Text) > 2 Then
                    cmdView.CommandText = "SELECT strJBDocID, strReference FROM tblManJob WHERE (strJBDocID LIKE @SQSearchBy OR strReference LIKE @SQSearchBy) AND (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    cmdView.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                cmdView.CommandText = "SELECT strJBDocID, strReference FROM tblManJob WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
            End If

            cmdView.CommandText += " ORDER BY strJBDocID"
            ' Both query branches share the date parameters, so they are added after the command
            ' text is complete.
            cmdView.Parameters.AddWithValue("@SQStart", dtpStart.Value)
            cmdView.Parameters.AddWithValue("@SQEnd", dtpFinish.Value)

            Using rReadLocs As SqlClient.SqlDataReader = cmdView.ExecuteReader

                Do While rReadLocs.Read

                    ' Column 0 (strJBDocID) becomes the item text and column 1 (strReference)
                    ' becomes its first subitem. A database null in either column would make CStr
                    ' throw, and the Catch block would report it.
                    lvwJobs.Items.Add(CStr(rReadLocs.Item(0))).SubItems.Add(CStr(rReadLocs.Item(1)))

                Loop

                rReadLocs.Close()

            End Using

        Catch myError As Exception

            ' Errors are shown to the user and not rethrown, so the list keeps whatever rows were
            ' loaded before the failure.
            mSystemVariables.ErrorDialog.Show(myError, Me, False)

        Finally

            lvwJobs.EndUpdate()

            ' OK is re-evaluated here because reloading the list removes any selection.
            GoodToGo()
            Try
                ' Failures while closing the connection are swallowed so that they cannot replace
                ' an earlier error.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try

    End Sub
#End Region


End Class
End Namespace
