' 001's POS variance report: frmRptPOSVar lists the closed drawer sessions of the chosen dates whose
' count came out over or short, with the variance of the close-up, into arPOSVar in the viewer;
' against a CreateDB company on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' Tests in the VBSqlServer collection share one SqlServerFixture, and xUnit runs them one at a
    ''' time, which matters because each test replaces the shared mSystemVariables connection.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class POSVarianceReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ClosedSessionsThatWereOverOrShortAreListed()
            ' The setup is accepted unchanged, so its date range starts from this session date;
            ' the expected result shows the range reaches sessions a few days before it but not
            ' the one over a month before.
            mSysVariables.dteSessionDate = #3/10/2026#
            ' Only the first of the four sessions meets every rule; each of the others fails one:
            ' a zero variance, a status of 1 instead of 3, or a date outside the range.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblPOSDrs (uidSessionID, strAssignedUser, dteSessionDate, strDrawerName, strTerminal, intStatus, decOvSht) VALUES " &
                    "('11111111-1111-1111-1111-111111111111', 'ANN', '2026-03-05', 'D1', 'T1', 3, -12.5), " &
                    "('22222222-2222-2222-2222-222222222222', 'BOB', '2026-03-06', 'D2', 'T1', 3, 0), " &
                    "('33333333-3333-3333-3333-333333333333', 'CID', '2026-03-07', 'D3', 'T2', 1, 5), " &
                    "('44444444-4444-4444-4444-444444444444', 'DEE', '2026-02-01', 'D4', 'T2', 3, 8)",
                "INSERT INTO tblPOSDrsCLSP (uidSessionID, decVariance) VALUES ('11111111-1111-1111-1111-111111111111', -12.5), " &
                    "('22222222-2222-2222-2222-222222222222', 0), ('33333333-3333-3333-3333-333333333333', 5), ('44444444-4444-4444-4444-444444444444', 8)"))

            Using viewer As New frmRptPOSVar
                ReportViewerRun.ShowViewer(Of frmRptPOSVarSetup)(viewer, Sub(setup) setup.OK_Button.PerformClick())

                Dim report As arPOSVar = ReportViewerRun.ReportOf(Of arPOSVar)(viewer, "aReport")
                ' The variance of -12.5 prints as -12.50 under the 0.00 format.
                Assert.Equal({"ANN|D1|T1|-12.50"},
                             report.DsPOSVar1.tblPOSVar.Rows.Cast(Of DataRow)().Select(
                                 Function(r) String.Join("|", r("Cashier"), r("Drawer"), r("Terminal"), CDec(r("TotalVariance")).ToString("0.00"))).ToArray())
                Assert.True(viewer.Viewer1.Document.Pages.Count > 0)
            End Using
        End Sub

    End Class

End Namespace
