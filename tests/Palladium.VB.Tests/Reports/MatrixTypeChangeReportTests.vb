' 001's trade discount matrix change report: frmRptMatrixTypeChange lists the tracked changes, between
' the setup's dates, of the matrix types picked in it (one parameter per type), naming what each
' change was by its type (value from, value to, else the discount), into arMatrixTypeTracking in the
' viewer; against a CreateDB company on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class MatrixTypeChangeReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ChangesOfThePickedMatrixTypesAreNamedByTheirKind()
            Assert.Equal({"M1|Retail|Value From|100|120", "M1|Retail|Discount %|5|7.5"}, Changes(Nothing))
        End Sub

        <Fact>
        Public Sub OnlyChangesWithinTheSetupsDatesAreListed()
            Assert.Equal({"M1|Retail|Discount %|5|7.5"}, Changes(#2/2/2026#))
        End Sub

        ''' <summary>The report's rows for matrix type M1, from the given start date (Nothing: the setup's own).</summary>
        Private Function Changes(ByVal dteStart As Date?) As String()
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblTradeDiscMatrix (strMatrixType, strDesc, bitInactive) VALUES ('M1', 'Retail', 0), ('M2', 'Trade', 0)",
                "INSERT INTO tblTradeDiscMatrixTypes (uidMatrixID, strMatrixType, dteStartDate, dteFinishDate) VALUES " &
                    "('11111111-1111-1111-1111-111111111111', 'M1', '2026-01-01', '2026-12-31'), ('22222222-2222-2222-2222-222222222222', 'M2', '2026-01-01', '2026-12-31')",
                "INSERT INTO tblTradeDiscTracking (lngTrackID, strMatrixType, dteUpdatedDate, strUserName, intType, decDiscValueFrom, decDiscValueTo, decValueFrom, decValueTo, uidMatrixID) VALUES " &
                    "(1, 'M1', '2026-02-01', 'ANN', 1, 0, 0, 100, 120, '11111111-1111-1111-1111-111111111111'), " &
                    "(2, 'M1', '2026-02-02', 'ANN', 0, 5, 7.5, 0, 0, '11111111-1111-1111-1111-111111111111'), " &
                    "(3, 'M2', '2026-02-03', 'BOB', 2, 0, 0, 10, 20, '22222222-2222-2222-2222-222222222222')"))

            Using viewer As New frmRptMatrixTypeChange
                ReportViewerRun.ShowViewer(Of frmRptMatrixTypeChangeSetup)(viewer,
                    Sub(setup)
                        setup.lvwMatrixTypes.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "M1").Selected = True
                        If dteStart.HasValue Then setup.dtpStart.Value = dteStart.Value
                        setup.OK_Button.PerformClick()
                    End Sub)

                Dim report As arMatrixTypeTracking = ReportViewerRun.ReportOf(Of arMatrixTypeTracking)(viewer, "aReport")
                Assert.True(viewer.Viewer1.Document.Pages.Count > 0)
                Return report.DsMatrixTypeTracking1.tblTradeDiscTracking.Rows.Cast(Of DataRow)().Select(
                    Function(r) String.Join("|", r("strMatrixType"), r("strDesc"), r("strSource"),
                                             CDec(If(CInt(r("intType")) = 0, r("decDiscValueFrom"), r("decValueFrom"))).ToString("0.##"),
                                             CDec(If(CInt(r("intType")) = 0, r("decDiscValueTo"), r("decValueTo"))).ToString("0.##"))).ToArray()
            End Using
        End Function

    End Class

End Namespace
