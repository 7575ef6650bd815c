' 001's inventory category form (frmInvCat, Inventory menu) loading a category's sub-categories
' through its own SQL, against a company database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class InvCategoryTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub LoadListsTheCategorysSubCategoriesThenTheBlankEntryRow()
            mSysVariables.PL_CurrentConnectionString = server.CreateCompany(
                "INSERT INTO tblInvSubCat (strCategory, strDesc, strParentCategory) VALUES ('TOOLS', 'Hand tools', 'HW')",
                "INSERT INTO tblInvSubCat (strCategory, strDesc, strParentCategory) VALUES ('CABLE', 'Cables', 'HW')",
                "INSERT INTO tblInvSubCat (strCategory, strDesc, strParentCategory) VALUES ('PAINT', 'Paint', 'DIY')")
            mSystemVariables.cn = New SqlConnection(mSysVariables.PL_CurrentConnectionString)

            Using frm As New frmInvCat
                frm.txtItem.Text = "HW"
                frm.Show() ' its Load reads the sub-categories
                Assert.Equal({"CABLE|Cables|0", "TOOLS|Hand tools|0", "||"}, frm.listInvCat.Select(Function(c) c.strCategory & "|" & c.strDesc & "|" & c.strTotalGroup).ToArray())
            End Using
        End Sub

    End Class

End Namespace
