' 001's cash-up report (frmRptCashUp with frmRptCashUpSet) and company log-in history
' (frmRptCoHist with frmRptCoHistSetup): the setup's OK runs each report's SQL against a CreateDB
' company on the SQL Server stand-in; the menu's report item opens the viewer, which asks for its options.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' xUnit runs this collection's tests one at a time, since each replaces the global connection.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class CashUpAndLogReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub CashUpListsTheDaysReceiptsOfTheTickedTendersWithTheirInvoice()
            ' Of the four receipts only R1 should pass: R2 is by card, R3 is dated 14 March and R4
            ' is marked reversed; the tblCustTransDT row ties payment 1 to transaction 7, which
            ' carries INV7.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblTenderTypes (strName, strDescription, intGLNumber, bitInActive, bitAccount, intDisplayOrder) VALUES ('Cash', 'Cash', 1000, 0, 0, 1), ('Card', 'Card', 1010, 0, 0, 2)",
                "INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('ACME', 'Acme Ltd')",
                "INSERT INTO tblCustPay (lngCustPayID, strPaidBy, strSource, dteSystemDate, dteJournalDate, strUserName, lngJourID, strCustName, decAmount, bitReversed, bitReversal) VALUES " &
                "(1, 'Cash', 'R1', '2026-03-15', '2026-03-15', 'Anna', 11, 'ACME', 120, 0, 0), (2, 'Card', 'R2', '2026-03-15', '2026-03-15', 'Anna', 12, 'ACME', 80, 0, 0), " &
                "(3, 'Cash', 'R3', '2026-03-14', '2026-03-14', 'Anna', 13, 'ACME', 50, 0, 0), (4, 'Cash', 'R4', '2026-03-15', '2026-03-15', 'Anna', 14, 'ACME', 30, 1, 0)",
                "INSERT INTO tblCustTrans (lngCustTrID, strCustName, strInvDocID) VALUES (7, 'ACME', 'INV7')",
                "INSERT INTO tblCustTransDT (lngCustTrID, lngCustPayID, decAmount) VALUES (7, 1, -120)"))

            Using frm As New frmRptCashUp
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptCashUpSet)(frm,
                    Sub(setup)
                        setup.dtpStart.Value = #3/15/2026#
                        setup.dtpFinish.Value = #3/15/2026#
                        ' The tenders are ticked when the setup opens, as the test only unticks
                        ' Card, which drops R2.
                        setup.lvwTenderTypes.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Card").Checked = False
                    End Sub))

                Dim rows = ReportSetupRun.Field(Of arCashUp)(frm, "aReport").DsCashUp1.Tables("tblCashUp").Rows.Cast(Of DataRow)().ToList()
                ' The invariant culture keeps the decimal point, so the total reads 120.0000 under
                ' any locale; the name column joins the customer code and description.
                Assert.Equal({"R1|120.0000|INV7|ACME Acme Ltd"}, rows.Select(Function(r) String.Join("|", r("Source"), CDec(r("Total")).ToString("0.0000", Globalization.CultureInfo.InvariantCulture), r("Document Number"), r("CustVend Name"))).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub MenuItemNamingTheSetupOpensTheReportsViewerWhichAsksForIt()
            ' No rows are needed here, only a company to connect to.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany())
            Dim owner As Form = Nothing
            ' OpenModuleForm is given the setup's form name, yet the owner expected below is the
            ' viewer, so the viewer is what opens and then shows the setup.
            Palladium.VB.Tests.Forms.DialogPlay.Play(Sub() OpenModuleForm("frmRptCashUpSet"),
                Function(dlg)
                    If TypeOf dlg IsNot frmRptCashUpSet Then Return False
                    ' The owner is read while the setup is still up, before it is cancelled.
                    owner = dlg.Owner
                    ' Setting DialogResult closes the modal setup, and Cancel leaves the report
                    ' unrun.
                    dlg.DialogResult = DialogResult.Cancel
                    Return True
                End Function)
            Assert.IsType(Of frmRptCashUp)(owner)
            ' The viewer is not under a Using, so it is disposed by hand.
            owner.Dispose()
        End Sub

        <Fact>
        Public Sub LogInHistoryShowsTheChosenUsersLogInsOfTheDateRange()
            ' Anna logs in on 15 March at PC1, Ben on 15 March at PC2, and Anna again on 16 March.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblDBHist (strUserName, dteLocal, dteServer, dteSession, strMachineName) VALUES ('Anna', '2026-03-15T09:00:00', '2026-03-15T09:00:00', '2026-03-15', 'PC1'), ('Ben', '2026-03-15T10:00:00', '2026-03-15T10:00:00', '2026-03-15', 'PC2'), ('Anna', '2026-03-16T08:00:00', '2026-03-16T08:00:00', '2026-03-16', 'PC1')"))

            Using frm As New frmRptCoHist
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptCoHistSetup)(frm,
                    Sub(setup)
                        setup.dtpStart.Value = #3/15/2026#
                        setup.dtpFinish.Value = #3/15/2026#
                        ' With a one-day range and Anna picked, Ben is left out by name and Anna's
                        ' 16 March log-in by date.
                        setup.lvwNames.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Anna").Selected = True
                    End Sub))

                Dim rows = ReportSetupRun.Field(Of arCoHist)(frm, "aReport").DsCoHist1.Tables("tblCoHist").Rows.Cast(Of DataRow)().ToList()
                Assert.Equal({"Anna|PC1"}, rows.Select(Function(r) r("User") & "|" & r("Machine Name")).ToArray())
            End Using
        End Sub

    End Class

End Namespace
