' 001's inventory corrections report (frmRptInvNeg with frmRptInvNegSet): the setup's OK sums each
' chosen category's cost corrections of the period (modules 2, 7 and 8, services and lines without a
' cost change left out) against a CreateDB company on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class InvNegReportTests
        ''' <summary>
        ''' Fixture shared by the collection; the test builds its own company through CreateCompany.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub SummarySumsTheCategorysCostCorrectionsOfThePeriodPerPart()
            mSysVariables.dteSessionDate = #3/15/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            ' BOLT has four lines: tracking 1 (module 1, 10 March) 2/20/12.5, tracking 3 (module
            ' 3, 12 March) -1/-10/-4, tracking 2 (module 2, 11 March) 5/50/9, and tracking 4 (1
            ' February) 1/1/1. NUT's COGS is 0 and APP is in SW.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblInvCat (strCategory, strDesc, bitInactive) VALUES ('HW', 'Hardware', 0), ('SW', 'Software', 0)",
                "INSERT INTO tblInv (strPartNumber, strDesc, strCategory, bitInactive) VALUES ('BOLT', 'Bolt', 'HW', 0), ('NUT', 'Nut', 'HW', 0), ('APP', 'App', 'SW', 0)",
                "INSERT INTO tblInvTracking (lngInvTrackID, dteJournalDate, intModule, strSource) VALUES (1, '2026-03-10', 1, 'A1'), (2, '2026-03-11', 2, 'S1'), (3, '2026-03-12', 3, 'A2'), (4, '2026-02-01', 1, 'A0')",
                "INSERT INTO tblInvTrackingDT (lngInvTrackID, intLineNo, strPartNumber, strLocName, decQtyIn, decValueIn, decCOGS, bitService) VALUES " &
                "(1, 1, 'BOLT', 'MAIN', 2, 20, 12.5, 0), (3, 1, 'BOLT', 'MAIN', -1, -10, -4, 0), (2, 1, 'BOLT', 'MAIN', 5, 50, 9, 0), (4, 1, 'BOLT', 'MAIN', 1, 1, 1, 0), " &
                "(1, 2, 'NUT', 'MAIN', 3, 3, 0, 0), (1, 3, 'APP', 'MAIN', 1, 1, 7, 0)"))

            ' Created without Using so the Finally can clear MainForm before it disposes both
            ' forms.
            Dim main As New frmMain, frm As New frmRptInvNeg
            Try
                mSystemVariables.MainForm = main
                ' The period is set to 1-31 March and only the HW category is chosen.
                ViewerPlay.ShowViewer(Of frmRptInvNegSet)(frm,
                    Sub(setup)
                        setup.dtpStart.Value = #3/1/2026#
                        setup.dtpFinish.Value = #3/31/2026#
                        setup.optCategory.Checked = True
                        setup.lvwItems.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "HW").Selected = True
                    End Sub)

                Dim rows = ReportSetupRun.Field(Of arInvNeg)(frm, "aReport").DsInvNeg1.Tables("tblInvCorrections").Rows.Cast(Of DataRow)().ToList()
                ' Only trackings 1 and 3 count: 2-1 = 1 in, 20-10 = 10 in value and 12.5-4 = 8.50
                ' COGS. Module 2, the February line and NUT add nothing. InvariantCulture pins the
                ' decimal point in "8.50".
                Assert.Equal({"BOLT|Bolt|1|10|8.50|HW"}, rows.Select(Function(r) String.Join("|", r("Part"), r("Desc"), CDec(r("QtyIn")).ToString("0"), CDec(r("ValueIn")).ToString("0"), CDec(r("COGS")).ToString("0.00", Globalization.CultureInfo.InvariantCulture), r("Grouping"))).ToArray())
            Finally
                mSystemVariables.MainForm = Nothing
                frm.Dispose()
                main.Dispose()
            End Try
        End Sub

    End Class

End Namespace
