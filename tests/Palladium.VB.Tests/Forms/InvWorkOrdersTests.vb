' 001's inventory works orders (frmInvWorkOrders, which only the inventory production schedule
' frmInvProductionSchedule opens, and nothing in 001 opens that): an open production job is picked
' through frmInvWorkOrdersPicker and the order recorded under the next WO number, picked again and
' opened; the schedule's works-order view opens it with its job and components, against the sample
' company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Joining the VBSqlServer collection gives each test here the shared SqlServerFixture, and
    ''' xUnit does not run tests in one collection in parallel.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class InvWorkOrdersTests
        ''' <summary>
        ''' Each test passes this fixture to AccountsTests.CreateSampleCompany, which builds that
        ''' test's own company and returns the connection string the final asserts open.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        ''' <summary>
        ''' xUnit creates a new instance for each test and passes in the collection's fixture.
        ''' </summary>
        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub AWorksOrderRecordedWithAPickedJobOpensAgainFromTheProductionSchedule()
            ' Setting lngIWONumber to 4 makes the next works order WO-000000005. The open job
            ' PS-000000007 makes 3 TABLE from MAIN and needs 12 LEG, of which 20 are on hand. The
            ' BOM note is seeded only so the item row is complete.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "UPDATE tblLastIDs SET lngIWONumber = 4, lngPSNumber = 7",
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strStockUnit, bitInactive, strBOMNotes) VALUES ('TABLE', 'Table', 1, 'Each', 0, 'Glue first'), ('LEG', 'Table leg', 1, 'Each', 0, '')",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decValue, decAvail, bitInactive, bitDefault) VALUES ('TABLE', 'MAIN', 0, 0, 0, 0, 1), ('LEG', 'MAIN', 20, 100, 20, 0, 1)",
                "INSERT INTO tblProductionSchedule (strProdNumber, strPartNumber, decReqQty, strLocName, dteStartDate, dteDueDate, blnDisassemble, blnCompleted, decManQty, bitCleared, dteSystemDate, strUserName) VALUES ('PS-000000007', 'TABLE', 3, 'MAIN', '2026-06-10', '2026-06-20', 0, 0, 0, 0, '2026-06-01', 'Administrator')",
                "INSERT INTO tblProductionScheduleDT (strPartNumber, strLocName, decReqQty, strProdNumber) VALUES ('LEG', 'MAIN', 12, 'PS-000000007')")
            ' The connection string is set before the user, the session dates or any form are set
            ' up, the same order the other tests in this file use.
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            ' The user's default location MAIN is the location of the seeded stock and the seeded
            ' job.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN"}
            ' The two assignments below come after LoadSessionDates, so these values are the ones
            ' in force while the forms run. The session date falls inside the seeded job's
            ' start-to-due window.
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSysVariables.dteSessionDate = #6/15/2026#

            ' These values are filled inside the Play callback and asserted only after every form
            ' has been disposed.
            Dim strDoc As String = Nothing, strOpened As String = Nothing, strReloaded As String = Nothing
            ' This list keeps what each picker showed. Its count also ends the handling: after two
            ' picks, later dialogs are left to the default.
            Dim lstPicked As New List(Of String)
            ' MainForm points at this frmMain only while the forms run, and it is cleared again
            ' before main is disposed.
            Using main As New frmMain
                mSystemVariables.MainForm = main
                ' The first delegate drives the forms. The second is given each dialog they show
                ' and returns True only for a dialog it answered.
                DialogPlay.Play(Sub()
                                    Using frm As New frmInvWorkOrders
                                        frm.Show()
                                        ' The reference is typed before the job is picked. It must
                                        ' be saved with the order, because it is read back as
                                        ' "Order 7" and checked in the database.
                                        frm.txtReference.Text = "Order 7"
                                        ' This opens frmInvWorkOrdersPicker on the open jobs. The
                                        ' handler ticks the first job, PS-000000007, which becomes
                                        ' row 1, column 0 of flxWO.
                                        frm.btnJobs.PerformClick()
                                        ' Recording takes the next number: lngIWONumber 4 becomes
                                        ' WO-000000005, and the counter is left at 5, as the SQL
                                        ' check at the end expects.
                                        frm.btnRecord.PerformClick()
                                        strDoc = frm.txtDocNumber.Text
                                        ' This second picker lists works orders rather than jobs.
                                        ' Ticking the first one reloads the order just recorded.
                                        frm.btnOpen.PerformClick() ' the recorded order, picked again
                                        ' The reloaded number and the job in flxWO row 1 show that
                                        ' the job link was saved, not just kept on screen.
                                        strOpened = frm.txtDocNumber.Text & "|" & CStr(frm.flxWO(1, 0))
                                    End Using
                                    Using sched As New frmInvProductionSchedule
                                        sched.Show()
                                        ' Only the one order exists, so under this filter the
                                        ' calendar table should hold exactly one row. Single()
                                        ' fails the test on zero rows or on more than one.
                                        sched.cboJobFilter.SelectedIndex = 3 ' All Works Orders
                                        ' The row's strProdNumber becomes the appointment body
                                        ' passed to the schedule's private handler below.
                                        Dim row As DataRow = sched.DsProductionScheduleCalendar1.tblProductionSchedule.Rows.Cast(Of DataRow)().Single()
                                        ' The user opens the order's appointment, as the schedule shows it.
                                        GetType(frmInvProductionSchedule).GetMethod("C1Schedule1_BeforeAppointmentShow", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(sched,
                                            {sched.C1Schedule1, New C1.C1Schedule.CancelAppointmentEventArgs(New C1.C1Schedule.Appointment With {.Body = row("strProdNumber")})})
                                        ' The handler opens its own frmInvWorkOrders, which the
                                        ' test does not hold. The form is found among the open
                                        ' forms and disposed by this Using.
                                        Using wo As frmInvWorkOrders = Application.OpenForms.OfType(Of frmInvWorkOrders)().Single()
                                            ' Expected: "WO-000000005|Order
                                            ' 7|PS-000000007|TABLE|3|<due>|2|LEG|12". The row
                                            ' count of 2 is the header plus the one job, and LEG
                                            ' with 12 comes from tblProductionScheduleDT.
                                            strReloaded = String.Format("{0}|{1}|{2}|{3}|{4:0.##}|{5:yyyy-MM-dd}|{6}|{7}|{8:0.##}", wo.txtDocNumber.Text, wo.txtReference.Text, wo.flxWO(1, 0), wo.flxWO(1, 5), wo.flxWO(1, 9), wo.flxWO(1, 2), wo.flxWO.Rows.Count, wo.flxComponent(1, 1), wo.flxComponent(1, 4))
                                        End Using
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Only the works-order picker is handled here. A third picker,
                                    ' or any other dialog, gets False.
                                    Dim pick = TryCast(dlg, frmInvWorkOrdersPicker)
                                    If pick Is Nothing OrElse lstPicked.Count = 2 Then Return False
                                    ' First the open jobs to add, then the works orders with their job count.
                                    lstPicked.Add(String.Join(";", pick.lvwDocs.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(6).Text)))
                                    ' The first item is ticked: the open job on the first pick and
                                    ' the recorded order on the second.
                                    pick.lvwDocs.Items(0).Checked = True
                                    pick.OK_Button.PerformClick()
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using

            ' The first pick lists the job with its required quantity, 3.0000, in sub-item 6. The
            ' second lists WO-000000005, where sub-item 6 holds the job count, 1.
            Assert.Equal({"PS-000000007|3.0000", "WO-000000005|1"}, lstPicked.ToArray())
            Assert.Equal("WO-000000005", strDoc)
            Assert.Equal("WO-000000005|PS-000000007", strOpened)
            Assert.Equal("WO-000000005|Order 7|PS-000000007|TABLE|3|2026-06-20|2|LEG|12", strReloaded)
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The inner join matches only if the order's job points back through
                ' strInvWODocID. The appended lngIWONumber shows that the counter moved from 4 to
                ' 5.
                Using cmd As New SqlCommand("SELECT W.strReference + '|' + P.strInvWODocID + '|' + CAST((SELECT lngIWONumber FROM tblLastIDs) AS nvarchar(20)) FROM tblInvWorkOrder W INNER JOIN tblProductionSchedule P ON P.strInvWODocID = W.strInvWODocID", cn)
                    Assert.Equal("Order 7|WO-000000005|5", CStr(cmd.ExecuteScalar()))
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' The whole job is built through dialogs. The picker's New opens frmInvProductionJob, Find
        ''' opens frmInvPickerNew, and the job is recorded and then listed back in the picker to be
        ''' added.
        ''' </summary>
        <Fact>
        Public Sub ANewJobFromTheJobPickersNewIsRecordedForTheItemPickedAndListedToAdd()
            ' The job's item is picked in the item picker (BOM items only); the job starts now.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "UPDATE tblLastIDs SET lngPSNumber = 7",
                "UPDATE tblInv SET bitUseBOM = 1, strBarCode = '', strBarCode2 = '', intReorderQty = 0, intBOMQty = 1, strAddInfo = '', dteDateLastSale = '1999-01-01', dteLastPurchase = '1999-01-01' WHERE strPartNumber = 'WIDGET'")
            ' As in the first test, the connection string is set before the user and the session
            ' values.
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            ' InvShowItemCost, the currency format and the user settings are set in this test
            ' only, and this is the test that opens frmInvPickerNew and frmInvProductionJob.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN", .InvShowItemCost = True}
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            ' The maximum allowed date is a year past today, because the new job takes today as
            ' its start.
            mSysVariables.dteMaximumAllowed = Date.Today.AddYears(1)

            ' strJob stays Nothing until the job form has recorded. The picker branches below use
            ' it to tell the first visit from the return.
            Dim strJob As String = Nothing, strListed As String = Nothing, strAdded As String = Nothing
            ' This list keeps the names of buttons already clicked, so each click is queued only
            ' once.
            Dim lstClicked As New List(Of String)
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using frm As New frmInvWorkOrders
                                        frm.Show()
                                        frm.btnJobs.PerformClick()
                                        strAdded = CStr(frm.flxWO(1, 0)) & "|" & CStr(frm.flxWO(1, 5)) & "|" & CStr(frm.flxWO(1, 7))
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Each dialog is cast to all three forms. Exactly one cast can
                                    ' succeed, and the job form's state then picks the step.
                                    Dim job = TryCast(dlg, frmInvProductionJob), pick = TryCast(dlg, frmInvWorkOrdersPicker), items = TryCast(dlg, frmInvPickerNew)
                                    ' Each button is clicked once, after the step returns, so its dialog runs in the form's own loop.
                                    Dim click = Sub(frm As Form, strButton As String, act As Action)
                                                    ' A later call with the same form and button does
                                                    ' nothing.
                                                    If lstClicked.Contains(strButton) Then Return
                                                    lstClicked.Add(strButton)
                                                    frm.BeginInvoke(act)
                                                End Sub
                                    If items IsNot Nothing Then
                                        ' The picker grid is looked up among pnlInventory's
                                        ' controls. Until it exists and has rows, the handler
                                        ' returns True without picking.
                                        Dim grid = items.pnlInventory.Controls.OfType(Of Global.Palladium.Controls.WinPickerControl)().SingleOrDefault()
                                        If grid Is Nothing OrElse grid.thisView.RowCount = 0 Then Return True
                                        ' The WIDGET row is focused. Single fails if WIDGET is
                                        ' missing or listed twice.
                                        grid.thisView.FocusedRowHandle = Enumerable.Range(0, grid.thisView.RowCount).Single(Function(r) CStr(grid.thisView.GetRowCellValue(r, "strPartNumber")) = "WIDGET")
                                        items.OK_Button.PerformClick()
                                    ElseIf job IsNot Nothing AndAlso job.txtPartNumber.Text = "" Then
                                        ' An empty part number means the job form has just opened,
                                        ' so Find opens the item picker.
                                        click(job, "Find", AddressOf job.cmdFind.PerformClick)
                                    ElseIf job IsNot Nothing AndAlso job.btnRecord.Enabled Then
                                        ' With a part set and Record enabled, the quantity is set
                                        ' to 4 and recorded. That 4 is the decReqQty checked in
                                        ' the database.
                                        job.nudReqQty.Value = 4
                                        click(job, "Record", AddressOf job.btnRecord.PerformClick)
                                    ElseIf job IsNot Nothing Then
                                        ' Record is disabled, so the job has been saved. Its
                                        ' number is kept and the form closed, which moves the
                                        ' picker to its second branch.
                                        strJob = job.lblDocNumber.Text
                                        job.Close()
                                    ElseIf pick IsNot Nothing AndAlso strJob Is Nothing Then
                                        ' No job is recorded yet, so New on the picker opens
                                        ' frmInvProductionJob.
                                        click(pick, "New", AddressOf pick.btnNew.PerformClick)
                                    ElseIf pick IsNot Nothing Then
                                        ' After recording, the picker's items are joined as
                                        ' number|sub-item 4, for example "PS-000000008|WIDGET".
                                        ' The first one is ticked.
                                        strListed = String.Join(";", pick.lvwDocs.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(4).Text))
                                        pick.lvwDocs.Items(0).Checked = True
                                        pick.OK_Button.PerformClick()
                                    Else
                                        ' Other dialogs are not handled.
                                        Return False
                                    End If
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using

            ' lngPSNumber 7 gives the new job the number PS-000000008.
            Assert.Equal("PS-000000008", strJob)
            Assert.Equal("PS-000000008|WIDGET", strListed)
            ' Row 1 of flxWO holds the job in column 0, its part in column 5 and its location in
            ' column 7. MAIN is the user's default location.
            Assert.Equal("PS-000000008|WIDGET|MAIN", strAdded)
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' ExecuteScalar reads the first row only. The appended lngPSNumber, 8, shows that
                ' the counter was advanced once.
                Using cmd As New SqlCommand("SELECT strPartNumber + '|' + strLocName + '|' + CAST(CAST(decReqQty AS int) AS varchar) + '|' + CAST((SELECT lngPSNumber FROM tblLastIDs) AS varchar) FROM tblProductionSchedule", cn)
                    Assert.Equal("WIDGET|MAIN|4|8", CStr(cmd.ExecuteScalar()))
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' WO1 has two jobs: PS1 is open for 3, and PS2 is already completed with 2 made.
        ''' Completing PS1 leaves no open job on WO1.
        ''' </summary>
        <Fact>
        Public Sub CompletingAWorksOrdersLastOpenJobFromTheScheduleClearsTheOrder()
            ' WO1's second job is made; its first job, opened from the schedule's open jobs, is completed.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strStockUnit, bitInactive) VALUES ('TABLE', 'Table', 1, 'Each', 0)",
                "INSERT INTO tblInvWorkOrder (strInvWODocID, dteSystemDate, dteJournalDate, dteStartDate, dteDueDate, strUserName, strReference, strNotes, bitCleared) VALUES ('WO1', '2026-06-01', '2026-06-01', '2026-06-10', '2026-06-20', 'Administrator', '', '', 0)",
                "INSERT INTO tblProductionSchedule (strProdNumber, strInvWODocID, strPartNumber, decReqQty, strLocName, dteStartDate, dteDueDate, blnDisassemble, blnCompleted, decManQty, dteCompletedDate, bitCleared, dteSystemDate, strUserName) VALUES " &
                    "('PS1', 'WO1', 'TABLE', 3, 'MAIN', '2026-06-10', '2026-06-20', 0, 0, 0, NULL, 0, '2026-06-01', 'Administrator'), ('PS2', 'WO1', 'TABLE', 2, 'MAIN', '2026-06-10', '2026-06-20', 0, 1, 2, '2026-06-12', 0, '2026-06-01', 'Administrator')")
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN"}
            frmMain.LoadSessionDates()
            ' The session date is set after LoadSessionDates and falls inside the jobs'
            ' start-to-due window.
            mSysVariables.dteSessionDate = #6/15/2026#

            Dim strOpen As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using sched As New frmInvProductionSchedule
                                        sched.Show()
                                        ' Under the Open Jobs filter only PS1 is listed, because
                                        ' PS2 is already completed. Single() fails if that
                                        ' changes.
                                        sched.cboJobFilter.SelectedIndex = 1 ' Open Jobs
                                        Dim row As DataRow = sched.DsProductionScheduleCalendar1.tblProductionSchedule.Rows.Cast(Of DataRow)().Single()
                                        strOpen = CStr(row("strProdNumber"))
                                        ' The schedule's private handler is invoked with PS1 as
                                        ' the appointment body, as when a user opens the
                                        ' appointment. It opens frmInvProductionJob.
                                        GetType(frmInvProductionSchedule).GetMethod("C1Schedule1_BeforeAppointmentShow", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(sched,
                                            {sched.C1Schedule1, New C1.C1Schedule.CancelAppointmentEventArgs(New C1.C1Schedule.Appointment With {.Body = row("strProdNumber")})})
                                        ' The job form opened by the handler is found among the
                                        ' open forms and disposed here.
                                        Using job As frmInvProductionJob = Application.OpenForms.OfType(Of frmInvProductionJob)().Single()
                                            job.chkManufactureComplete.Checked = True
                                            ' Completing with 3 made, the job's full required
                                            ' quantity, is what leaves WO1 with nothing open.
                                            job.nudManufacturedQty.Value = 3
                                            job.btnRecord.PerformClick()
                                            ' Record turns disabled once the job has been
                                            ' recorded.
                                            Assert.False(job.btnRecord.Enabled)
                                        End Using
                                    End Using
                                End Sub,
                                Function(dlg) False)
                mSystemVariables.MainForm = Nothing
            End Using

            Assert.Equal("PS1", strOpen)
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The three flags are packed into one number: completed ×100, made ×10 and order
                ' cleared ×1. So 131 means completed, 3 made and WO1 cleared.
                Using cmd As New SqlCommand("SELECT CAST(P.blnCompleted AS int) * 100 + CAST(P.decManQty AS int) * 10 + CAST(W.bitCleared AS int) FROM tblProductionSchedule P INNER JOIN tblInvWorkOrder W ON W.strInvWODocID = P.strInvWODocID WHERE P.strProdNumber = 'PS1'", cn)
                    Assert.Equal(131, CInt(cmd.ExecuteScalar()))
                End Using
            End Using
        End Sub

    End Class

End Namespace
