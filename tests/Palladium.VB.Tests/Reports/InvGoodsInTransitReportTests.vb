' 001's goods-in-transit report (frmRptInvGoodsInTransit with frmRptInvGoodsInTransitSetup): the setup's
' OK sums the open transfers due in the period against a CreateDB company on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class InvGoodsInTransitReportTests
        ''' <summary>
        ''' Fixture shared by the collection; the test builds its own company through CreateCompany.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub OpenTransfersDueInThePeriodAreSummedPerDocument()
            mSysVariables.dteSessionDate = #3/15/2026#
            ' TR1 is open with two lines, TR2 is cleared, and TR3 is open but required on 20
            ' April. The bins give each line a from and a to bin.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblInvLoc (strLocName, strDesc) VALUES ('MAIN', 'Main store'), ('SHOP', 'Shop')",
                "INSERT INTO tblInvLocBin (lngId, strLocName, strBinCode) VALUES (1, 'MAIN', 'A1'), (2, 'SHOP', 'S1')",
                "INSERT INTO tblInvTrfDoc (strTrfDocID, strFromLoc, strToLoc, dteJournalDate, dteRequiredDate, intAccount, bitCleared) VALUES " &
                "('TR1', 'MAIN', 'SHOP', '2026-03-10', '2026-03-12', '1400', 0), ('TR2', 'MAIN', 'SHOP', '2026-03-10', '2026-03-12', '1400', 1), ('TR3', 'MAIN', 'SHOP', '2026-03-01', '2026-04-20', '1400', 0)",
                "INSERT INTO tblInvTrfDocDT (strTrfDocID, intLineNo, strPartNumber, decQty, decAmount, lngFromBinId, lngToBinId) VALUES " &
                "('TR1', 1, 'BOLT', 10, 100, 1, 2), ('TR1', 2, 'NUT', 5, 20, 1, 2), ('TR2', 1, 'BOLT', 1, 10, 1, 2), ('TR3', 1, 'BOLT', 3, 30, 1, 2)"))

            ' This report runs with no frmMain and no current user set.
            Using frm As New frmRptInvGoodsInTransit
                ' Only the start date is chosen, 1 March.
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptInvGoodsInTransitSetup)(frm, Sub(setup) setup.dtpStart.Value = #3/1/2026#))

                Dim rows = ReportSetupRun.Field(Of arInvGoodsInTransit)(frm, "aReport").DsInvGoodsInTransit1.Tables("tblInvGoodsInTransit").Rows.Cast(Of DataRow)().ToList()
                ' TR1's lines sum to 10+5 = 15 units and 100+20 = 120 in value. TR2 (bitCleared 1)
                ' and TR3 (required 20 April) are expected to be left out.
                Assert.Equal({"TR1|15|120"}, rows.Select(Function(r) String.Join("|", r("strTrfDocID"), CDec(r("decQty")).ToString("0"), CDec(r("decAmount")).ToString("0"))).ToArray())
            End Using
        End Sub

    End Class

End Namespace
