' 001's profit centre picker (frmCentersPicker), as the labour and machinery forms open it for an
' account, against a company database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Classes marked with the "VBSqlServer" collection share one SqlServerFixture, which xUnit
    ''' passes to the constructor, and their tests run one at a time instead of in parallel.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class CentersPickerTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub TreeOffersTheActiveCentresLinkedToTheAccount()
            ' mSystemVariables.cn is shared static state that the picker reads. Account 5000 is
            ' linked to North, North\Plant and the inactive North\Old Plant, while South has no
            ' link to 5000, so only North and Plant should be offered.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblCenters (strLvl1, uidCenterID, bitInactive) VALUES ('North', '11111111-1111-1111-1111-111111111111', 0)",
                "INSERT INTO tblCenters (strLvl1, strLvl2, uidCenterID, bitInactive) VALUES ('North', 'Plant', '22222222-2222-2222-2222-222222222222', 0)",
                "INSERT INTO tblCenters (strLvl1, strLvl2, uidCenterID, bitInactive) VALUES ('North', 'Old Plant', '33333333-3333-3333-3333-333333333333', 1)",
                "INSERT INTO tblCenters (strLvl1, uidCenterID, bitInactive) VALUES ('South', '44444444-4444-4444-4444-444444444444', 0)",
                "INSERT INTO tblCenterAccts (intGLNumber, uidCenterID) VALUES ('5000', '11111111-1111-1111-1111-111111111111')",
                "INSERT INTO tblCenterAccts (intGLNumber, uidCenterID) VALUES ('5000', '22222222-2222-2222-2222-222222222222')",
                "INSERT INTO tblCenterAccts (intGLNumber, uidCenterID) VALUES ('5000', '33333333-3333-3333-3333-333333333333')"))

            Using frm As New frmCentersPicker(False, True, "5000")
                frm.LoadTheForm()
                ' "- None -" comes first, then one root per level-1 name. South is missing because
                ' it is not linked to 5000.
                Assert.Equal({"- None -", "North"}, frm.trvCenters.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                ' Single fails if Old Plant, which is inactive, also appeared under North. This
                ' checks that inactive centres are filtered out and not just sorted last.
                Dim plant As TreeNode = frm.trvCenters.Nodes(1).Nodes.Cast(Of TreeNode)().Single()
                Assert.Equal("North\Plant", plant.FullPath)
                ' The node's Tag carries the centre's uidCenterID as text, and FullPath joins the
                ' level names with the tree's path separator.
                Assert.Equal("22222222-2222-2222-2222-222222222222", CStr(plant.Tag))
            End Using
        End Sub

    End Class

End Namespace
