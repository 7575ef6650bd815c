' Shows manufacture jobs as appointments on a read-only production schedule calendar, filtered by
' work centre and job status. Loading fills the work centre list and selects the first entries,
' then RefreshForm rebuilds the calendar's dataset from a SQL query of jobs and their by-product
' lines. Changing either filter list rebuilds the calendar again. Every database step opens the
' shared connection cn if needed and closes it in a Finally block.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient


Namespace NorreLio.PalladiumEnterprise
Public Class frmManufactureProductionSchedule

    Private Sub frmInvProductionSchedule_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        LoadTheForm()

    End Sub

    Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click

        Call BackToHome(Me)

    End Sub

    Private Sub cboWorkCentre_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboWorkCentre.SelectedIndexChanged

        RefreshForm()

    End Sub

    Private Sub cboJobStatus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboJobStatus.SelectedIndexChanged

        RefreshForm()

    End Sub

    Private Sub schProductionSchedule_BeforeAppointmentShow(sender As Object, e As C1.C1Schedule.CancelAppointmentEventArgs) Handles schProductionSchedule.BeforeAppointmentShow

        ' The appointment Body is passed to LoadJob as the job document ID.
        Dim strsJBDocID As Object = e.Appointment.Body
        ' Cancelling stops the calendar's own appointment editor, so the manufacture job form
        ' opens instead.
        e.Cancel = True

        ' show the manufacture job form
        Dim frmManJob As New frmManufactureJobs
        frmManJob.Show(Me)
        frmManJob.LoadJob(CType(strsJBDocID, String))

    End Sub

    Private Sub schProductionSchedule_BeforeAppointmentCreate(sender As Object, e As ComponentModel.CancelEventArgs) Handles schProductionSchedule.BeforeAppointmentCreate

        ' Calendar users cannot create appointments; entries come only from the job query.
        e.Cancel = True

    End Sub

    Sub LoadTheForm()

        Dim cmd As SqlCommand

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Allows the calendar to show dates up to one year past the current year end.
            schProductionSchedule.CalendarInfo.LastDate = mSysVariables.dteCurrentYearEnds.AddYears(1)

            'Load the work centres
            cboWorkCentre.Items.Add("ALL")
            cmd = New SqlCommand("SELECT strWCCode FROM tblManWorkCentre WHERE bitInactive = 0 ORDER BY strWCCode", cn)
            Using rsList As SqlDataReader = cmd.ExecuteReader
                While rsList.Read
                    cboWorkCentre.Items.Add(CStr(rsList.Item(0)))
                End While
                rsList.Close()
            End Using
            ' Setting SelectedIndex can raise the change handler, so RefreshForm may run here and
            ' again for the status list, before the explicit call below.
            cboWorkCentre.SelectedIndex = 0

            cboJobStatus.SelectedIndex = 0

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Return skips the final RefreshForm call, because the form is closing.
            Me.Close()
            Return
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Rebuilds the calendar rows for the current filters, opening and closing cn itself.
    ''' </summary>
    Sub RefreshForm()

        Try

            'Open the connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Clear
            DsProductionScheduleCalendar1.tblProductionSchedule.Clear()

            'Load the jobs
            Dim cmd As New SqlCommand
            Dim cmdText As String = ""

            cmd.Connection = cn
            ' Each job appears once with its summed quantity. A job with two by-product lines of 5
            ' and 3 gets quantity 8 and part '<<MULTIPLE>>'. The inner join drops jobs that have
            ' no by-product lines.
            cmdText = "SELECT JOB.strJBDocID, " &
            "JOB.strJBDocID, " &
            "BOM.decManQty, " &
            "JOB.dteRequired, " &
            "JOB.intType, " &
            "CASE WHEN BOM.decItemCount > 1 THEN '<<MULTIPLE>>' ELSE ISNULL((SELECT PROD.strPartNumber FROM tblManJobByProd PROD WHERE PROD.strJBDocID = JOB.strJBDocID), '') END strPartNumber " &
            "FROM tblManJob JOB INNER JOIN (SELECT	strJBDocID, SUM(decManQty) AS decManQty, COUNT(strPartNumber) AS decItemCount " &
            "FROM tblManJobByProd GROUP BY strJBDocID) BOM ON JOB.strJBDocID = BOM.strJBDocID"

            ' Index 0 is the "ALL" entry, so a work centre filter is added only for a real code.
            If cboWorkCentre.SelectedIndex > 0 Then
                cmdText &= " WHERE strWCCode = @SQWCCode"
                cmd.Parameters.AddWithValue("@SQWCCode", cboWorkCentre.Text)
            End If

            If cboJobStatus.SelectedIndex > 0 Then
                ' The status filter needs AND if the work centre clause already opened the WHERE,
                ' and WHERE otherwise.
                If cboWorkCentre.SelectedIndex > 0 Then
                    cmdText &= " AND"
                Else
                    cmdText &= " WHERE"
                End If

                cmdText &= " intType = @SQType"
                ' Status list positions 1 to 6 map to job close types, and position 0 means no
                ' status filter.
                Select Case cboJobStatus.SelectedIndex
                    Case 1 : cmd.Parameters.AddWithValue("@SQType", PL_JobCloseType.OPEN)
                    Case 2 : cmd.Parameters.AddWithValue("@SQType", PL_JobCloseType.WIP)
                    Case 3 : cmd.Parameters.AddWithValue("@SQType", PL_JobCloseType.PartClosed)
                    Case 4 : cmd.Parameters.AddWithValue("@SQType", PL_JobCloseType.Closed)
                    Case 5 : cmd.Parameters.AddWithValue("@SQType", PL_JobCloseType.Removed)
                    Case 6 : cmd.Parameters.AddWithValue("@SQType", PL_JobCloseType.Reversed)
                End Select
            End If

            cmd.CommandText = cmdText

            'Add the rows
            Using rsJobs As SqlDataReader = cmd.ExecuteReader
                While rsJobs.Read

                    'Add the row
                    Dim newrw As DataRow = DsProductionScheduleCalendar1.tblProductionSchedule.NewRow

                    newrw(0) = CStr(rsJobs(0))

                    Dim strStatus As String = ""
                    ' A status prefix is added only when all statuses are shown, because a
                    ' filtered view has a single status. intType values outside 0 to 5 get no
                    ' prefix.
                    If cboJobStatus.SelectedIndex = 0 Then
                        Select Case CInt(rsJobs(4))
                            Case 2 : strStatus = "Part Closed: "
                            Case 1 : strStatus = "Closed: "
                            Case 3 : strStatus = "WIP: "
                            Case 0 : strStatus = "Open: "
                            Case 4 : strStatus = "Removed: "
                            Case 5 : strStatus = "Reversed: "
                        End Select
                    End If
                    newrw(1) = strStatus & CStr(rsJobs(1))
                    newrw(2) = "Item: " & CStr(rsJobs(5)) & " [" & CType(rsJobs(2), Decimal).ToString & "]"
                    ' Start and end are both the required date, so each job fills only that date
                    ' on the calendar.
                    newrw(3) = CType(rsJobs(3), Date)
                    newrw(4) = CType(rsJobs(3), Date)
                    DsProductionScheduleCalendar1.tblProductionSchedule.Rows.Add(newrw)

                End While
                rsJobs.Close()
            End Using

            schProductionSchedule.Refresh()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' The form closes after any load error, so a partly filled calendar is never shown.
            Me.Close()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

End Class
End Namespace
