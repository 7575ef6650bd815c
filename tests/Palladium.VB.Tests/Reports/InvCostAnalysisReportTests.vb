' 001's inventory cost analysis report (frmRptInvCA with frmRptInvCASetup): the setup's OK values
' the chosen category's stock on hand per location at average, last purchase and standard cost,
' against a CreateDB company on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class InvCostAnalysisReportTests
        ''' <summary>
        ''' Fixture shared by the collection; each test builds its own company through
        ''' CreateCompany.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub StockOnHandIsValuedAtAverageLastAndStandardCost()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            ' BOLT has 10 on hand worth 50, a last purchase cost of 6 and a standard cost of 4.
            ' NUT has nothing on hand and APP is in SW, so both give the report something to drop.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblInvCat (strCategory, strDesc, bitInactive) VALUES ('HW', 'Hardware', 0), ('SW', 'Software', 0)",
                "INSERT INTO tblInv (strPartNumber, strDesc, strCategory, intType, decLastPPUnit, decStandardCost, bitInactive) VALUES ('BOLT', 'Bolt', 'HW', 1, 6, 4, 0), ('NUT', 'Nut', 'HW', 1, 1, 1, 0), ('APP', 'App', 'SW', 1, 1, 1, 0)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decValue) VALUES " &
                "('BOLT', 'MAIN', 'STD', 10, 0, 10, 50), ('NUT', 'MAIN', 'STD', 0, 0, 0, 0), ('APP', 'MAIN', 'STD', 3, 0, 3, 3)"))

            Using main As New frmMain, frm As New frmRptInvCA
                mSystemVariables.MainForm = main
                ' Try/Finally clears MainForm even if showing the viewer throws, so later tests
                ' start without it.
                Try
                    ' ShowViewer runs the setup callback and shows the viewer. Unlike
                    ' ShowWithSetup, no error string is returned for the test to check.
                    ViewerPlay.ShowViewer(Of frmRptInvCASetup)(frm,
                        Sub(setup)
                            setup.optAll.Checked = True
                            setup.optCategory.Checked = True
                            ' Only HW is selected, which is expected to keep APP out.
                            setup.lvwItems.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "HW").Selected = True
                        End Sub)
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try

                Dim rows = ReportSetupRun.Field(Of arInvCostAnalysis)(frm, "aReport").DsInvCostAnalysis1.Tables("tblInvCostAnalysis").Rows.Cast(Of DataRow)().ToList()
                ' Average cost is value over quantity, 50/10 = 5, giving acValue 5×10 = 50. Last
                ' purchase gives 6×10 = 60 and standard gives 4×10 = 40. NUT's zero on hand is
                ' expected to leave it out.
                Assert.Equal({"BOLT|10|5|50|6|60|4|40|MAIN|HW"},
                             rows.Select(Function(r) String.Join("|", r("Number"), CDec(r("OnHand")).ToString("0"), CDec(r("acUnitCost")).ToString("0"), CDec(r("acValue")).ToString("0"), CDec(r("lrcUnitCost")).ToString("0"), CDec(r("lrcValue")).ToString("0"), CDec(r("scUnitCost")).ToString("0"), CDec(r("scValue")).ToString("0"), r("Location"), r("Grouping"))).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub AsAtStockIsValuedAtLastAndStandardCostTimesTheQuantity()
            ' As at a date, BOLT's stock is its opening 10 (50.00) with no movements since.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            ' The opening quantity and value (10 and 50) equal the current ones, and there are no
            ' tracking rows to move them.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblInvCat (strCategory, strDesc, bitInactive) VALUES ('HW', 'Hardware', 0)",
                "INSERT INTO tblInv (strPartNumber, strDesc, strCategory, intType, decLastPPUnit, decStandardCost, bitInactive) VALUES ('BOLT', 'Bolt', 'HW', 1, 6, 4, 0)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decValue, decOpenQty, decOpenValue) VALUES ('BOLT', 'MAIN', 'STD', 10, 0, 10, 50, 10, 50)"))

            Using main As New frmMain, frm As New frmRptInvCA
                mSystemVariables.MainForm = main
                Try
                    ViewerPlay.ShowViewer(Of frmRptInvCASetup)(frm,
                        Sub(setup)
                            ' optAsAt values the stock as at a date rather than from the current
                            ' on-hand figures.
                            setup.optAsAt.Checked = True
                            setup.optAll.Checked = True
                            setup.optCategory.Checked = True
                            setup.lvwItems.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "HW").Selected = True
                        End Sub)
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try

                Dim rows = ReportSetupRun.Field(Of arInvCostAnalysis)(frm, "aReport").DsInvCostAnalysis1.Tables("tblInvCostAnalysis").Rows.Cast(Of DataRow)().ToList()
                ' The as-at figures match the current ones: 50/10 = 5 average, 6×10 = 60 and 4×10
                ' = 40. The "0.##" formats drop trailing zeros, so 60.00 and 60 both compare as
                ' "60".
                Assert.Equal({"BOLT|10|5|50|6|60|4|40"},
                             rows.Select(Function(r) String.Join("|", r("Number"), CDec(r("OnHand")).ToString("0"), CDec(r("acUnitCost")).ToString("0"), CDec(r("acValue")).ToString("0"), CDec(r("lrcUnitCost")).ToString("0.##"), CDec(r("lrcValue")).ToString("0.##"), CDec(r("scUnitCost")).ToString("0.##"), CDec(r("scValue")).ToString("0.##"))).ToArray())
            End Using
        End Sub

    End Class

End Namespace
