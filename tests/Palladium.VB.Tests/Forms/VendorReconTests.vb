' 001's vendor reconciliation figures (winVendorReconWorksheet and clFormVendorReconReport are WPF
' and can't be shown here): the worksheet's and the report's rows as they read them through the
' 010 DAL, against the sample company on the SQL Server stand-in.
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class VendorReconTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub WorksheetSetsTheStatementAgainstTheLedgerWithTheReconcilingItems()
            ' Acme: 1000 owed by 30 June (a later 200 and a reversed 50 don't count); its statement
            ' says 850, and the reconciliation recorded for that day explains the 150 as a payment
            ' in transit. City Power has no reconciliation and nothing owed; an inactive vendor is left out.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblVendTrans (lngVendTrID, strVendName, dteJournalDate, intTransType, decInvAmount, strCurrency, bitIsForeign, decExchange, bitSettled) VALUES (1, 'Acme Supplies', '2026-06-01', 1, 1000, 'ZAR', 0, 1, 0), (2, 'Acme Supplies', '2026-07-01', 1, 200, 'ZAR', 0, 1, 0)",
                "INSERT INTO tblVendTransDT (dteJournalDate, lngVendTrID, decAmount, intTransType, bitReversed, decAmountF, bitIsForeign) VALUES ('2026-06-01', 1, 1000, 1, 0, 0, 0), ('2026-06-10', 1, 50, 1, 1, 0, 0), ('2026-07-01', 2, 200, 1, 0, 0, 0)",
                "INSERT INTO tblVendorReconReasons (strName, bitInactive) VALUES ('Payment in transit', 0), ('Unposted invoice', 0)",
                "INSERT INTO tblVendorRecon (strVendorNo, dteReconDate, decLedgerBalance, decStatementBalance, strUserName, strComment) VALUES ('Acme Supplies', '2026-06-30', 1000, 850, 'Administrator', 'June statement')",
                "INSERT INTO tblVendorReconDT (lngVenReconId, intLineNo, lngReconReason, strSource, dteDate, strComment, decDebit, decCredit) VALUES (1, 1, 1, 'EFT 4411', '2026-06-29', '', 150, 0)",
                "UPDATE tblVendors SET bitInactive = 1 WHERE strVendName = 'City Power'")
            Dim dal As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

            Dim dt As DataTable = dal.VenRecon_SelectAll(#6/30/2026#, False)
            Assert.Equal({"Acme Supplies"}, dt.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
            Assert.Equal({"Payment in transit", "Unposted invoice"}, dt.Columns.Cast(Of DataColumn)().Skip(9).Select(Function(c) c.ColumnName))
            Dim acme As DataRow = dt.Rows(0)
            Assert.Equal("1000.00 850.00 150.00 0.00 150.00 0.00", String.Format("{0:0.00} {1:0.00} {2:0.00} {3:0.00} {4:0.00} {5:0.00}",
                acme("decBalDue"), acme("decStatementBal"), acme("decReconcilied"), acme("decVariance"), acme("Payment in transit"), acme("Unposted invoice")))
            ' Show Inactive lists City Power too; a worksheet row's selection flag (column 7) takes True.
            dt = dal.VenRecon_SelectAll(#6/30/2026#, True)
            Assert.Equal({"Acme Supplies", "City Power"}, dt.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
            dt.Rows(1)(7) = True

            ' The report's rows (clFormVendorReconReport.LoadQuery reads them by position): Acme's
            ' reconciliation balances, so it is listed among the reconciled ones too.
            Dim rpt As DataTable = dal.ucRptVendorReconLoadQuery_1(#6/30/2026#, "", True)
            Assert.Equal("Acme Supplies 150.00 1000.00 True", String.Format("{0} {1:0.00} {2:0.00} {3}", rpt.Rows(0)(1), rpt.Rows(0)(3), rpt.Rows(0)(4), rpt.Rows(0)(6)))
        End Sub

    End Class

End Namespace
