' 001's inventory efficiency report (frmRptInvEfficiency with frmRptInvEfficiencySetup): the setup's OK
' works out each item's daily sales rate over the period and from it the days until reorder and the
' days of stock on hand, against a CreateDB company on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class InvEfficiencyReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub SalesOverThePeriodGiveTheDailyRateAndTheDaysOfStock()
            mSysVariables.dteSessionDate = #3/15/2026#
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblInvCat (strCategory, strDesc, bitInactive) VALUES ('HW', 'Hardware', 0)",
                "INSERT INTO tblInv (strPartNumber, strDesc, strCategory, intType, bitOtherCmp, bitInactive, decSumOpenQty, decSumOnOrder, decSumOnHand, intReorderQty, decSumValue) VALUES ('BOLT', 'Bolt', 'HW', 1, 0, 0, 10, 5, 100, 20, 1000)",
                "INSERT INTO tblInvTracking (lngInvTrackID, dteJournalDate, intModule) VALUES (1, '2026-03-01', 2), (2, '2026-01-10', 2)",
                "INSERT INTO tblInvTrackingDT (lngInvTrackID, intLineNo, strPartNumber, decQty) VALUES (1, 1, 'BOLT', -150), (2, 1, 'BOLT', -40)"))

            Using main As New frmMain, frm As New frmRptInvEfficiency
                mSystemVariables.MainForm = main
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptInvEfficiencySetup)(frm,
                    Sub(setup)
                        setup.dtpStart.Value = #2/14/2026#
                        setup.optCategory.Checked = True
                        setup.lvwItems.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "HW").Selected = True
                    End Sub))
                mSystemVariables.MainForm = Nothing

                Dim row = ReportSetupRun.Field(Of arInvEfficiency)(frm, "aReport").DsInvEfficiency1.Tables("tblInvEfficiency").Rows.Cast(Of DataRow)().Single()
                ' 150 sold over the 30 days from 14 February to 15 March, both counted: 5 a day.
                Assert.Equal({-30D, 5D, 4D, 20D}, {row("decOpenQty"), row("decDailySalesQty"), row("decReorderDays"), row("decDaysSalesInSock")}.Select(Function(v) CDec(v)).ToArray())
            End Using
        End Sub

    End Class

End Namespace
