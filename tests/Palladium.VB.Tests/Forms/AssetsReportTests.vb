' 001's asset report (frmRptAssets, the Fixed Assets panel's Summary report) in detail: each asset with
' its repairs and depreciation history (arAssetDetail with arAssetRep and arAssetDepreciationSR), against
' a company database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class AssetsReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub DetailListsEachAssetWithItsRepairsAndDepreciation()
            ' OLD is inactive. Only VAN has a repair and a depreciation row, so the other assets'
            ' sub-reports stay empty.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblAssets (strAssetCode, strAssetDesc, strAssetTypeCode, dtePurchaseDate, decPurchasePrice, decDepreciableValue, bitInactive) VALUES ('VAN', 'Delivery van', 'VEH', '2025-03-01', 100000, 100000, 0)",
                "INSERT INTO tblAssets (strAssetCode, strAssetDesc, strAssetTypeCode, dtePurchaseDate, decPurchasePrice, decDepreciableValue, bitInactive) VALUES ('DESK', 'Desk', 'FUR', '2025-05-01', 3000, 3000, 0)",
                "INSERT INTO tblAssets (strAssetCode, strAssetDesc, strAssetTypeCode, dtePurchaseDate, decPurchasePrice, decDepreciableValue, bitInactive) VALUES ('OLD', 'Scrapped', 'FUR', '2020-01-01', 10, 10, 1)",
                "INSERT INTO tblAssetRepairs (strAssetCode, dteRepairDate, strCostCode, decCost) VALUES ('VAN', '2026-02-10', 'SERVICE', 2500)",
                "INSERT INTO tblDepreciationHistory (strAssetCode, dteDepreciationDate, decOtherValue1) VALUES ('VAN', '2025-12-31', 20000)"))
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}

            Using frm As New frmRptAssets
                DialogPlay.Play(Sub() frm.Show(),
                    Function(dlg)
                        Dim setup As frmRptAssetsSetup = TryCast(dlg, frmRptAssetsSetup)
                        ' optSummary.Enabled marks whether the setup dialog has been used yet. It
                        ' is disabled after the first use, so a later showing is declined.
                        If setup Is Nothing OrElse Not setup.optSummary.Enabled Then Return False
                        setup.optDetail.Checked = True
                        setup.optSummary.Enabled = False ' taken once
                        setup.OK_Button.PerformClick()
                        Return True
                    End Function)

                ' The detail report lives in the form's private aReportDT field.
                Dim report As arAssetDetail = CType(frm.GetType().GetField("aReportDT", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), arAssetDetail)
                ' Only DESK and VAN are listed, in code order. OLD, marked inactive, is absent.
                Assert.Equal({"DESK", "VAN"}, report.DsAssets1.tblAssets.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("strAssetCode"))).ToArray())
                Assert.Equal({"VAN|2500"}, report.DsAssets1.tblAssetRepairs.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("strAssetCode")) & "|" & CDec(r("decCost")).ToString("0")).ToArray())
                ' The repair and history rows belong to VAN only, with its 2500 repair and 20000
                ' of depreciation.
                Assert.Equal({"VAN|20000"}, report.DsAssets1.tblDepreciationHistory.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("strAssetCode")) & "|" & CDec(r("decOtherValue1")).ToString("0")).ToArray())
                ' At least one page in the viewer shows that the detail report was actually
                ' rendered, not just filled with data.
                Assert.True(frm.Viewer1.Document.Pages.Count > 0)
            End Using
        End Sub

    End Class

End Namespace
