' 001's project resources report: frmRptPrjResources opens its setup dialog, the projects picked
' there filter the assets assigned to them (one parameter per project), and arProjResources shows
' them in the viewer; against a CreateDB company on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' This class shares the VBSqlServer fixture, and tests in one collection run one at a time
    ''' because each replaces the shared connection.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class ProjectResourcesReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub OkShowsTheAssetsOfTheSelectedProjectsOnly()
            ' P2's assignment has a left date, but P2 is not picked, so only the open assignments
            ' of P1 and P3 should come back, both for the same car.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblProjects (strProjNumber, strProjName, intStatus) VALUES ('P1', 'Bridge', 0), ('P2', 'Road', 0), ('P3', 'Dam', 0)",
                "INSERT INTO tblAssets (strAssetCode, strAssetDesc) VALUES ('CAR1', 'Car'), ('VAN1', 'Van')",
                "INSERT INTO tblProjectsResources (strProjNumber, strAssetCode, strReference, dteAssignedDate, dteLeftDate) VALUES " &
                    "('P1', 'CAR1', 'R1', '2026-01-05', NULL), ('P2', 'VAN1', 'R2', '2026-02-01', '2026-03-01'), ('P3', 'CAR1', 'R3', '2026-04-01', NULL)"))

            Using viewer As New frmRptPrjResources
                ReportViewerRun.ShowViewer(Of frmRptPrjResourcesSet)(viewer,
                    Sub(setup)
                        ' optSelected limits the report to the highlighted projects; the expected
                        ' rows show that items 0 and 2 are P1 and P3.
                        setup.optSelected.Checked = True
                        setup.lvwNames.Items(0).Selected = True
                        setup.lvwNames.Items(2).Selected = True
                        setup.OK_Button.PerformClick()
                    End Sub)

                Dim report As arProjResources = ReportViewerRun.ReportOf(Of arProjResources)(viewer, "aReport")
                ' Both kept assignments have a null left date, and DBNull's ToString is empty, so
                ' each row ends in a bare separator.
                Assert.Equal({"P1|Car|R1|", "P3|Car|R3|"},
                             report.DsProjResources1.tblProjectResources.Rows.Cast(Of DataRow)().Select(
                                 Function(r) r("strProjNumber") & "|" & r("strAssetDesc") & "|" & r("strReference") & "|" & r("dteLeftDate").ToString()).ToArray())
                ' A page count above zero shows the report rendered after the setup closed.
                Assert.True(viewer.Viewer1.Document.Pages.Count > 0)
            End Using
        End Sub

    End Class

End Namespace
