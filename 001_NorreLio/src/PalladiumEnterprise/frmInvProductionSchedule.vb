' Shows production jobs or work orders on a calendar schedule, filtered by a job-status combo and
' a work-centre combo. LoadTheForm fills the combos and sets the calendar range while blnFormLoad
' blocks the combo change handlers. It then calls RefreshForm, which rebuilds
' tblProductionSchedule in DsProductionScheduleCalendar1 from SQL and redraws C1Schedule1. The
' schedule's own context menu, appointment creation and appointment editor are all cancelled and
' replaced by opening frmInvProductionJob or frmInvWorkOrders. Every database step opens the
' shared mSystemVariables.cn only if needed and closes it again in a Finally block.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvProductionSchedule

    Dim _contextMenu As New ContextMenu
    Dim _contactMenu2 As New ContextMenu
    ''' <summary>
    ''' True only while LoadTheForm sets combo indexes, so the SelectedIndexChanged handlers skip
    ''' RefreshForm until loading is done.
    ''' </summary>
    Dim blnFormLoad As Boolean = False
    ''' <summary>
    ''' First day of the session month, set in LoadTheForm; it is both the calendar's first date and
    ''' the lower bound on dteStartDate in RefreshForm.
    ''' </summary>
    Dim dteStartDate As Date

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        AddHandler C1Schedule1.BeforeContextMenuShow, AddressOf C1Schedule1_BeforeContextMenuShow

    End Sub

    Private Sub C1Schedule1_BeforeContextMenuShow(ByVal sender As Object, ByVal e As C1.Win.C1Schedule.BeforeContextMenuShowEventArgs)
        ' Always cancels the schedule's built-in context menu.
        e.Cancel = True
    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub


    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim frmProductionJob As New frmInvProductionJob(Nothing)
        frmProductionJob.Show(Me)
    End Sub
    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click
        btnNew.PerformClick()
    End Sub

    Private Sub mnuNewJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Converts the pointer position at the time of the click into a schedule date, which seeds
        ' the new job.
        Dim dteMousePosition As Date = Me.C1Schedule1.GetDateTimeAtPoint(MousePosition)
        Dim frmProductionJob As New frmInvProductionJob(dteMousePosition)
        frmProductionJob.Show(Me)
        ' When the index actually changes, the change handler switches the view back to all
        ' production jobs and refreshes it.
        Me.cboJobFilter.SelectedIndex = 0
    End Sub


    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        ' The picker gets the session date as both date arguments; its PickedDocNumber is loaded
        ' only on OK.
        Dim frmDocPicker As New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.ProductionSchedule, Settings.mSysVariables.dteSessionDate, Settings.mSysVariables.dteSessionDate, True, False, False)
        If frmDocPicker.ShowDialog(Me) = DialogResult.OK Then
            Dim frmProductionJob As New frmInvProductionJob(Nothing)
            frmProductionJob.Show(Me)
            frmProductionJob.LoadDocument(frmDocPicker.strPickedDocNumber)
            Me.cboJobFilter.SelectedIndex = 0
        End If

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        btnOpen.PerformClick()
    End Sub

    Private Sub mnuNavHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavHome.Click
        btnHome.PerformClick()
    End Sub

    Private Sub C1Schedule1_BeforeAppointmentCreate(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles C1Schedule1.BeforeAppointmentCreate

        ' Cancels the schedule's own appointment creation and opens a new job form at the date
        ' under the pointer instead.
        e.Cancel = True

        Dim dteMousePosition As Date = Me.C1Schedule1.GetDateTimeAtPoint(MousePosition)

        Dim frmProductionJob As New frmInvProductionJob(dteMousePosition)
        frmProductionJob.Show(Me)

    End Sub

    Private Sub frmInvProductionSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadTheForm()

    End Sub
    Public Sub LoadTheForm()
        Try

            blnFormLoad = True

            Me.cboJobFilter.SelectedIndex = 0

            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' Keeps the year and month of the session date but uses day 1, so a session date on
            ' day 17 starts the calendar on day 1 of that month.
            dteStartDate = New Date(Settings.mSysVariables.dteSessionDate.Year, Settings.mSysVariables.dteSessionDate.Month, 1).ToString

            Me.C1Schedule1.CalendarInfo.FirstDate = dteStartDate.ToString
            ' The calendar runs one year past the current year end.
            Me.C1Schedule1.CalendarInfo.LastDate = Settings.mSysVariables.dteCurrentYearEnds.AddYears(1)

            ' Index 0 means all work centres and index 1 means none in both combos. Rows from the
            ' query follow in the same order, so an index in one combo matches the same work
            ' centre in the other.
            Me.cboWorkCentre.Items.Add("All Work Centres")
            Me.cboWorkCentre.Items.Add("No Work Centres")
            Me.cboWorkCentreSelected.Items.Add("All Work Centres")
            Me.cboWorkCentreSelected.Items.Add("No Work Centres")

            Dim cmd As New SqlClient.SqlCommand("SELECT strInvWCCode, strDesc FROM tblInvWorkCentre WHERE bitInactive = 0 ORDER BY strInvWCCode", mSystemVariables.cn)

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read = True
                    ' Descriptions are what the user sees; a null description is shown as an empty
                    ' entry so the indexes stay aligned.
                    Me.cboWorkCentre.Items.Add(If(dr.IsDBNull(1), "", CStr(dr(1))))
                    ' The hidden combo holds the work-centre code that RefreshForm reads through
                    ' its Text.
                    Me.cboWorkCentreSelected.Items.Add(CStr(dr(0)))

                End While
                dr.Close()
            End Using

            ' Runs cboWorkCentre_SelectedIndexChanged, which syncs cboWorkCentreSelected, but
            ' skips the refresh because blnFormLoad is still True.
            Me.cboWorkCentre.SelectedIndex = 0

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
            ' The Finally block still runs, but the Return skips RefreshForm for a form that is
            ' closing.
            Return
        Finally
            blnFormLoad = False
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try
        End Try

        ' The single refresh after loading, run after the Finally has closed the connection and
        ' cleared blnFormLoad.
        RefreshForm()


    End Sub

    Public Sub RefreshForm()

        Try
            ' Clears earlier rows so repeated refreshes don't add duplicates.
            Me.DsProductionScheduleCalendar1.tblProductionSchedule.Clear()

            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Dim cmd As New SqlClient.SqlCommand
            Dim strSql As String = ""
            cmd.Connection = mSystemVariables.cn

            ' Filter indexes 0 to 2 list uncleared production jobs (all, not completed,
            ' completed). Index 3 and above list work orders, matching the split in
            ' C1Schedule1_BeforeAppointmentShow.
            If Me.cboJobFilter.SelectedIndex < 3 Then
                strSql = "SELECT strProdNumber, strPartNumber, decReqQty, dteStartDate AS dteStart, dteDueDate AS dteEnd FROM tblProductionSchedule WHERE bitCleared = 0"

                If Me.cboJobFilter.SelectedIndex = 1 Then
                    strSql += " AND blnCompleted = 0"
                ElseIf Me.cboJobFilter.SelectedIndex = 2 Then
                    strSql += " AND blnCompleted = 1"
                End If
                ' Index 1 matches jobs with a null or empty work centre; an index above 1 matches
                ' the code held in cboWorkCentreSelected.
                If Me.cboWorkCentre.SelectedIndex = 1 Then
                    strSql += " AND ISNULL(strInvWCCode,'') = ''"
                ElseIf Me.cboWorkCentre.SelectedIndex > 1 Then
                    strSql += " AND strInvWCCode = @SQWCCode"
                    cmd.Parameters.AddWithValue("@SQWCCode", Me.cboWorkCentreSelected.Text)
                End If
            Else
                ' With ISNULL turning null into an empty string, the pattern "%%" matches every
                ' work centre, including none.
                Dim strWCPass As String = "%%"

                ' The document ID is selected twice and the job count stands in the quantity slot,
                ' so the five columns line up with the production-job layout read below. A work
                ' order with 3 matching jobs gives "3" in column 2.
                strSql = "SELECT strInvWODocID, strInvWODocID, " & _
                         "ISNULL((SELECT COUNT(tblProductionSchedule.strProdNumber) FROM tblProductionSchedule WHERE tblProductionSchedule.strInvWODocID = tblInvWorkOrder.strInvWODocID AND ISNULL(tblProductionSchedule.strInvWCCode,'') LIKE @SQWCCode),0) AS intJobCount, " & _
                         "dteStartDate AS dteStart, dteDueDate AS dteEnd FROM tblInvWorkOrder WHERE strInvWODocID IN (SELECT strInvWODocID FROM tblProductionSchedule WHERE ISNULL(strInvWCCode,'') LIKE @SQWCCode)"

                ' Only option 4 limits the list to uncleared work orders; the work-centre choice
                ' is handled the same way in both branches.
                If Me.cboJobFilter.SelectedIndex = 4 Then
                    strSql += " AND bitCleared = 0"
                    If Me.cboWorkCentre.SelectedIndex = 1 Then
                        ' LIKE with an empty pattern matches only the empty string, so only jobs
                        ' without a work centre are counted and listed.
                        strWCPass = ""
                    ElseIf Me.cboWorkCentre.SelectedIndex > 1 Then
                        strWCPass = Me.cboWorkCentreSelected.Text
                    End If
                Else
                    If Me.cboWorkCentre.SelectedIndex = 1 Then
                        strWCPass = ""
                    ElseIf Me.cboWorkCentre.SelectedIndex > 1 Then
                        strWCPass = Me.cboWorkCentreSelected.Text
                    End If
                End If
                cmd.Parameters.AddWithValue("@SQWCCode", strWCPass)
            End If

            ' Appended to either query, so the date bound applies to the table in the outer FROM.
            strSql += " AND dteStartDate >= @SQStartDate"
            cmd.CommandText = strSql
            cmd.Parameters.AddWithValue("@SQStartDate", dteStartDate)

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read = True

                    Dim ProdSchedule As DataRow = Me.DsProductionScheduleCalendar1.tblProductionSchedule.NewRow

                    ' Columns are copied by position, so both SELECT lists must keep the order
                    ' number, text, quantity, start, end.
                    ProdSchedule.Item(0) = CStr(dr(0))
                    ProdSchedule.Item(1) = CStr(dr(1))
                    ProdSchedule.Item(2) = CDec(dr(2)).ToString
                    ProdSchedule.Item(3) = CDate(dr(3))
                    ProdSchedule.Item(4) = CDate(dr(4))

                    Me.DsProductionScheduleCalendar1.tblProductionSchedule.Rows.Add(ProdSchedule)

                End While
                dr.Close()
            End Using

            ' Redraws the schedule from the refilled table.
            Me.C1Schedule1.Refresh()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Any load failure shows the error and closes the form, so no partial schedule stays
            ' on screen.
            Me.Close()
        Finally

            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try
        End Try


    End Sub

    Private Sub C1Schedule1_BeforeAppointmentShow(sender As Object, e As C1.C1Schedule.CancelAppointmentEventArgs) Handles C1Schedule1.BeforeAppointmentShow

        ' The Body is passed as the document key to whichever form is opened; the built-in
        ' appointment editor is cancelled.
        Dim WO As Object = e.Appointment.Body
        e.Cancel = True

        ' Uses the same index-3 threshold as RefreshForm to decide whether the appointment is a
        ' production job or a work order.
        If Me.cboJobFilter.SelectedIndex < 3 Then
            Dim frmProductionJob As New frmInvProductionJob(Nothing)
            frmProductionJob.Show(Me)
            frmProductionJob.LoadDocument(CStr(WO))
        Else
            Dim WorkOrderForm As New frmInvWorkOrders
            WorkOrderForm.Show(Me)
            WorkOrderForm.LoadDocument(CStr(WO))
        End If

    End Sub

    Private Sub cboJobFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboJobFilter.SelectedIndexChanged
        If blnFormLoad = False Then
            RefreshForm()
        End If
    End Sub

    Private Sub cboWorkCentre_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboWorkCentre.SelectedIndexChanged
        ' Keeps the hidden code combo at the same index, so its Text is the code of the visible
        ' selection.
        cboWorkCentreSelected.SelectedIndex = cboWorkCentre.SelectedIndex
        If blnFormLoad = False Then
            RefreshForm()
        End If
    End Sub

End Class
End Namespace
