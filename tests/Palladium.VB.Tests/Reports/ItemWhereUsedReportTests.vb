' 001's item where-used report (frmRptItemWhereUsed with frmRptItemWhereUsedSetup): the setup's OK lists
' the bills of materials that use the chosen category's components, against a CreateDB company on
' the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class ItemWhereUsedReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub TheCategorysComponentsAreListedWithTheAssembliesUsingThem()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            ' Only BOLT lies in category HW. SHELF uses 4 of it and RACK uses 12.5, while PAINT,
            ' which is in KIT, is used only by RACK. intBOMQty gives SHELF 1 and RACK 2.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblInvCat (strCategory, strDesc, bitInactive) VALUES ('HW', 'Hardware', 0), ('KIT', 'Kits', 0)",
                "INSERT INTO tblInv (strPartNumber, strDesc, strCategory, intBOMQty, bitInactive) VALUES ('BOLT', 'Bolt', 'HW', 0, 0), ('PAINT', 'Paint', 'KIT', 0, 0), ('SHELF', 'Shelf', 'KIT', 1, 0), ('RACK', 'Rack', 'KIT', 2, 0)",
                "INSERT INTO tblInvBOM (strPartNumber, strPartItemNumber, strLocName, intQtyToUse) VALUES ('SHELF', 'BOLT', 'MAIN', 4), ('RACK', 'BOLT', 'MAIN', 12.5), ('RACK', 'PAINT', 'MAIN', 1)"))

            Using main As New frmMain, frm As New frmRptItemWhereUsed
                mSystemVariables.MainForm = main
                ' ShowWithSetup is expected to return Nothing. The setup picks the category option
                ' and selects HW, so only BOLT's uses are listed.
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptItemWhereUsedSetup)(frm,
                    Sub(setup)
                        setup.optCategory.Checked = True
                        setup.lvwItems.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "HW").Selected = True
                    End Sub))
                mSystemVariables.MainForm = Nothing

                Dim rows = ReportSetupRun.Field(Of arItemWhereUsed)(frm, "aReport").DsItemWhereUsed1.Tables("tblItemWhereUsed").Rows.Cast(Of DataRow)().ToList()
                ' RACK comes before SHELF even though SHELF's BOM line was inserted first.
                ' intQtyToBuild shows each assembly's intBOMQty. The quantity is formatted "0.##"
                ' in the invariant culture, so 12.5 prints with a dot and 4 prints with no
                ' decimals on any machine.
                Assert.Equal({"BOLT|RACK|2|12.5|HW", "BOLT|SHELF|1|4|HW"},
                             rows.Select(Function(r) String.Join("|", r("strPartNumber"), r("strUsedInNumber"), r("intQtyToBuild"), CDec(r("decQtyUsed")).ToString("0.##", Globalization.CultureInfo.InvariantCulture), r("Grouping"))).ToArray())
            End Using
        End Sub

    End Class

End Namespace
