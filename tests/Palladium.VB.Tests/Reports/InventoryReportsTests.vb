' The Inventory panel's ledger report (frmMain_Inventory's Ledger item: frmRptInvLedger with its
' setup) on the sample company with a receipt of 10 widgets (100.00) and a sale of 4 (40.00 at
' cost) posted to the stock movements: the summary's in, out, on hand and value agree with them.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' Runs in the shared SQL Server collection, one test at a time, because the test writes
    ''' mSystemVariables.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class InventoryReportsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub LedgerSummaryAgreesWithThePostedMovements()
            ' The widget is set to 6 on hand with no opening quantity or value. Two tracking
            ' headers then get one detail line each: 10 in at 100, and 4 out at 40 with revenue
            ' 60. The 6 on hand therefore matches 10 − 4.
            ReceivablesPayablesReportsTests.CreateSample(server,
                "UPDATE tblInvExt SET decOnHand = 6, decOpenQty = 0, decOpenValue = 0 WHERE strPartNumber = 'WIDGET' AND strLocName = 'MAIN'",
                "INSERT INTO tblInvTracking (lngInvTrackID, dteJournalDate, intModule, strSource, strComment, lngJourID, strUserName) VALUES (1, '2026-06-01', 2, 'PI-000000001', 'Acme Supplies', 1, 'Administrator'), (2, '2026-06-10', 1, 'INV-000000001', 'Blue Bay Traders', 2, 'Administrator')",
                "INSERT INTO tblInvTrackingDT (lngInvTrackID, intLineNo, strPartNumber, strLocName, decQty, decValue, decQtyIn, decQtyOut, decValueIn, decValueOut, decRevenue) VALUES " &
                "(1, 1, 'WIDGET', 'MAIN', 10, 100, 10, 0, 100, 0, 0), (2, 1, 'WIDGET', 'MAIN', -4, -40, 0, 4, 0, 40, 60)")
            Using main As New frmMain, inv As New frmMain_Inventory
                ' MainForm refers to this form only while the report opens. The Finally clears it
                ' before the Using disposes the form.
                mSystemVariables.MainForm = main
                Try
                    Using frm = ReceivablesPayablesReportsTests.OpenReport(Of frmRptInvLedger, frmRptInvLedgerSetup)(inv, "Ledger",
                        Sub(s)
                            ' Choosing by item, with WIDGET selected and the start at the year's
                            ' beginning, puts both movements inside the range and leaves the
                            ' opening quantity at 0.
                            s.optItem.Checked = True
                            s.dtpStart.Value = #1/1/2026#
                            s.lvwItems.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "WIDGET").Selected = True
                        End Sub)
                        Dim tbl As DataTable = ReportSetupRun.Field(Of arInvLedgerSum)(frm, "aReport").DsInvLedgerSum1.Tables("tblInvLedger")
                        ' The 60.00 balance is the value in less the value out, 100 − 40. The 6.00
                        ' on hand is 10 in less 4 out on an opening of 0.
                        Assert.Equal({"WIDGET 0.00 10.00 4.00 6.00 60.00"}, tbl.Rows.Cast(Of DataRow)().Select(Function(r) String.Format("{0} {1:0.00} {2:0.00} {3:0.00} {4:0.00} {5:0.00}", r("PartNumber"), r("OpenQty"), r("QtyIn"), r("QtyOut"), r("OnHand"), r("Balance"))).ToArray())
                        ' A page count above 0 shows that the viewer rendered the report, not only
                        ' filled its dataset.
                        Assert.True(frm.Viewer1.Document.Pages.Count > 0)
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

    End Class

End Namespace
