' 001's profit centre list (frmRptListCenters) through its own SQL and arListCenters into the
' report viewer frmCrystalViewer, against a company database made by CreateDB on the SQL Server
' stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class ListCentersReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub OkOpensTheViewerWithTheCentresReport()
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblCenters (strLvl1, strLvl2, bitBudgetR, bitBudgetE, bitInactive) VALUES ('North', 'Shop', 1, 0, 0)",
                "INSERT INTO tblCenters (strLvl1, bitBudgetR, bitBudgetE, bitInactive) VALUES ('South', 0, 1, 1)"))

            Using frm As New frmRptListCenters
                frm.Show()
                frm.btnOK.PerformClick()
            End Using

            Dim viewer As frmCrystalViewer = Application.OpenForms.OfType(Of frmCrystalViewer)().Single()
            Try
                Assert.True(viewer.Viewer1.Document.Pages.Count > 0)
            Finally
                viewer.Close()
            End Try
        End Sub

    End Class

End Namespace
