' 001's asset register (frmRptAssetRegister, the Fixed Assets panel's Register report) through its
' setup dialog, its own SQL and arAssetRegister, against a company database made by CreateDB on the
' SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class AssetRegisterReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub RegisterCarriesCostAndDepreciationFromOpeningToClosingBookValue()
            ' VAN cost 100000 and has 20000 of depreciation dated before 2026 and 10000 dated
            ' inside 2026. PC was bought during 2026 for 20000.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblAssets (strAssetCode, strAssetTypeCode, dtePurchaseDate, decPurchasePrice, decResidualValue, decOpeningAccumulatedDepreciation1, bitInactive) VALUES ('VAN', 'VEH', '2025-03-01', 100000, 0, 0, 0)",
                "INSERT INTO tblAssets (strAssetCode, strAssetTypeCode, dtePurchaseDate, decPurchasePrice, decResidualValue, decOpeningAccumulatedDepreciation1, bitInactive) VALUES ('PC', 'IT', '2026-02-01', 20000, 0, 0, 0)",
                "INSERT INTO tblDepreciationHistory (strAssetCode, dteDepreciationDate, decOtherValue1) VALUES ('VAN', '2025-12-31', 20000)",
                "INSERT INTO tblDepreciationHistory (strAssetCode, dteDepreciationDate, decOtherValue1) VALUES ('VAN', '2026-06-30', 10000)"))
            mSysVariables.dteSessionDate = #12/31/2026#
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}

            Dim intSetups As Integer = 0
            Using frm As New frmRptAssetRegister
                ' Show opens the setup dialog, and the handler fills it in.
                DialogPlay.Play(Sub() frm.Show(),
                    Function(dlg)
                        Dim setup As frmRptAssetRegisterSetup = TryCast(dlg, frmRptAssetRegisterSetup)
                        If setup Is Nothing Then Return False
                        intSetups += 1
                        If intSetups > 1 Then Return False ' shown again after a failed run
                        ' The report period is the calendar year 2026.
                        setup.dtpStart.Value = #1/1/2026#
                        setup.dtpFinish.Value = #12/31/2026#
                        setup.cboAssetRegister.SelectedIndex = 0
                        setup.OK_Button.PerformClick()
                        Return True
                    End Function)

                ' The built report is kept in the form's private aReport field, so it is read by
                ' reflection.
                Dim report As arAssetRegister = CType(frm.GetType().GetField("aReport", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), arAssetRegister)
                ' The "0.##" format with the invariant culture turns 100000.00 into "100000", so
                ' the values compare as plain strings.
                Dim rows As String() = report.DsAssetRegister1.tblAssetRegister.Rows.Cast(Of DataRow)().Select(
                    Function(r) CStr(r("Asset")) & "|" & String.Join("|", {r("OpeningCost"), r("Additions"), r("OpeningAccumulatedDepreciation"), r("Depreciation"), r("OpeningNBV"), r("ClosingNBV")}.Select(Function(v) CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture)))).ToArray()
                ' VAN was bought before the period, so 100000 is opening cost, and 20000 is
                ' opening depreciation. Its opening book value is 100000 − 20000 = 80000, and
                ' after the 10000 charged in 2026 it closes at 70000. PC appears only under
                ' additions.
                Assert.Equal({"PC|0|20000|0|0|0|20000", "VAN|100000|0|20000|10000|80000|70000"}, rows)
            End Using
        End Sub

    End Class

End Namespace
