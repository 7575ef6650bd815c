' 001's production schedule (frmManufactureProductionSchedule): the Manufacturing panel's Production
' Schedule item, double-clicked as the panel's own handler reads its code, shows the company's jobs on
' their required dates, filtered by work centre, against the sample company (CreateDB + InstallCompany)
' on the SQL Server stand-in.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Builds a sample company with two work centres and two jobs, opens the Manufacturing panel's
    ''' Production Schedule item the way a user's double-click would, and reads the schedule form's
    ''' calendar rows twice: once unfiltered and once after picking work centre WC2. Each row is
    ''' flattened to job, status label, item summary and required date. The result shows the status
    ''' label following intType (0 gives Open, 3 gives WIP), the required date (not the journal
    ''' date), and a summary of the job's by-products.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class ManufactureWorkOrdersTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ProductionScheduleItemShowsTheJobsOnTheirRequiredDates()
            AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblManWorkCentre (strWCCode, strDesc, bitInactive) VALUES ('WC1', 'Assembly', 0), ('WC2', 'Paint', 0)",
                "INSERT INTO tblManJob (strJBDocID, intType, strReference, dteJournalDate, dteRequired, strWCCode) VALUES ('JB1', 0, '', '2026-06-10', '2026-06-20', 'WC1'), ('JB2', 3, '', '2026-06-11', '2026-06-22', 'WC2')",
                "INSERT INTO tblManJobByProd (strJBDocID, strPartNumber, strDesc, strLocation, decManQty, decQty) VALUES ('JB1', 'TABLE', 'Table', 'MAIN', 3, 1), ('JB2', 'TABLE', 'Table', 'MAIN', 1, 1), ('JB2', 'CHAIR', 'Chair', 'MAIN', 4, 1)")
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN"}
            frmMain.LoadSessionDates()
            Global.Palladium.Common.Shared.SystemVariables.UserSessionID = Guid.Empty

            Dim strAll As String = Nothing, strWC2 As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Manufacture
                                        panel.Show()
                                        ' The item is selected before the double-click because the
                                        ' panel's handler works from the selected item.
                                        panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Production Schedule").Selected = True
                                        ' OnDoubleClick is protected on Control, so it is called
                                        ' through reflection to raise the list's DoubleClick event
                                        ' as a real double-click would.
                                        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel.lvwMenu, {EventArgs.Empty})
                                    End Using
                                    ' Single fails the test unless exactly one schedule form was
                                    ' opened by the double-click.
                                    Using frm As frmManufactureProductionSchedule = Application.OpenForms.OfType(Of frmManufactureProductionSchedule)().Single()
                                        ' This is a function so it can be read again after the
                                        ' filter changes; ordering by job id keeps the joined
                                        ' string stable. JB2 has two by-products, so its item
                                        ' reads <<MULTIPLE>> with the summed quantity 1 + 4 = 5.
                                        Dim show = Function() String.Join(";", frm.DsProductionScheduleCalendar1.tblProductionSchedule.Rows.Cast(Of DataRow)().OrderBy(Function(r) CStr(r(0))).Select(Function(r) String.Format("{0}|{1}|{2}|{3:yyyy-MM-dd}", r(0), r(1), r(2), r(3))))
                                        strAll = show()
                                        ' Changing the selected work centre alone re-filters the
                                        ' rows; the second read shows JB1 (WC1) gone.
                                        frm.cboWorkCentre.SelectedItem = "WC2"
                                        strWC2 = show()
                                    End Using
                                End Sub,
                                Function(dlg) False)
                ' MainForm is shared static state, so it is cleared before the form it points to
                ' is disposed.
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("JB1|Open: JB1|Item: TABLE [3.0000]|2026-06-20;JB2|WIP: JB2|Item: <<MULTIPLE>> [5.0000]|2026-06-22", strAll)
            Assert.Equal("JB2|WIP: JB2|Item: <<MULTIPLE>> [5.0000]|2026-06-22", strWC2)
        End Sub

    End Class

End Namespace
