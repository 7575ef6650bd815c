// The procedures the main program (001) calls by name: the pickers through 010's
// GetDataTableFromStoredProcedure as the picker forms do, the others as 001's SqlCommands call them,
// on a company database made by the CreateDB script.
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Settings;
using Palladium.BusinessService;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Dal
{
    /// <summary>
    /// This class is in the same collection, so it shares the fixture and runs apart from the other
    /// database tests.
    /// </summary>
    [Collection("SqlServer")]
    public class MainProgramProcedureTests
    {
        readonly string _cnn;
        readonly Palladium.DAL.DAL _dal;

        public MainProgramProcedureTests(SqlServerFixture server)
        {
            // Runs once per test, since xUnit builds a new instance for each test method.
            _cnn = Schema.CompanyDatabase.Create(server, "CreateDB");
            _dal = new Palladium.DAL.DAL(_cnn);
            // ZAR is marked as the home currency. The symbols R and $ show up in the text balances
            // some pickers return, such as "R 5.00" and "$ 2.00".
            Run("INSERT INTO tblCurrency (strCurrency, strCurrSymbol, bitHome) VALUES ('ZAR', 'R', 1), ('USD', '$', 0)");
        }

        /// <summary>
        /// Each batch gets its own connection and is committed on its own, before the procedure
        /// under test reads it.
        /// </summary>
        void Run(string sql)
        {
            using (var cn = new SqlConnection(_cnn))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// The result is null when no row comes back. Decimal results compare equal to decimal
        /// literals whatever their scale, because decimal equality ignores trailing zeros.
        /// </summary>
        object Scalar(string sql)
        {
            using (var cn = new SqlConnection(_cnn))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        /// <summary>
        /// Runs a stored procedure and returns its first result set. Fill opens and closes the
        /// connection itself. AddWithValue infers each SQL type from the CLR value, so a DateTime
        /// goes as datetime and a bool as bit. Tests that call this only for side effects ignore
        /// the table.
        /// </summary>
        DataTable Procedure(string name, params (string, object)[] args)
        {
            using (var cn = new SqlConnection(_cnn))
            using (var cmd = new SqlCommand(name, cn) { CommandType = CommandType.StoredProcedure })
            {
                foreach (var (n, v) in args) cmd.Parameters.AddWithValue(n, v);
                var dt = new DataTable();
                new SqlDataAdapter(cmd).Fill(dt);
                return dt;
            }
        }

        [Fact]
        public void CustomerPickerGivesOnePageOfTheMatchingCustomersWithTheirCountAndTextBalances()
        {
            // Four of the five names contain "Alpha". C4 is inactive and C2 has a zero balance.
            Run("INSERT INTO tblCustomers (strCustName, strCustDesc, decBalDue, decBalDueF, bitInactive) VALUES ('C1', 'Alpha', 10, 0, 0), ('C2', 'Alpha Two', 0, 0, 0), ('C3', 'Alpha Three', 5, 0, 0), ('C4', 'Alpha Old', 7, 0, 1), ('C5', 'Beta', 3, 0, 0)");
            // Builds a fresh array on each call, because a SqlParameter can belong to only one
            // command's parameter collection. Passing the same instances to a second call would
            // throw.
            SqlParameter[] Args(int option, int page) => new[]
            {
                new SqlParameter("@IsActive", false), new SqlParameter("@IsInvoice", false), new SqlParameter("@HomeCurrencyCode", "ZAR"),
                new SqlParameter("@Option", option), new SqlParameter("@IsForeignCurrencyRevaluation", false),
                new SqlParameter("@dteRevaluationDate", "0001-01-01 23:58:59"), new SqlParameter("@lstGridAccount", ""),
                new SqlParameter("@SQSearchText", "Alpha"), new SqlParameter("@PageSize", 2), new SqlParameter("@PageNum", page)
            };

            // Total is expected to be 3, so inactive C4 does not count among the Alpha matches.
            // The matches are C1, C2 and C3, and page 2 of size 2 holds only C3. decBalDue comes
            // back as text with the home symbol: 5 becomes "R 5.00".
            var page2 = _dal.GetDataTableFromStoredProcedure("SPGetCustomers", Args(1, 2));
            // Single() also asserts that the page holds exactly one row.
            Assert.Equal("C3", page2.Rows.Cast<DataRow>().Single()["strCustName"]);
            Assert.Equal(3, Convert.ToInt32(page2.Rows[0]["Total"]));
            Assert.Equal("R 5.00", page2.Rows[0]["decBalDue"]);

            // Balances only: the inactive and the settled customers stay out.
            var balances = _dal.GetDataTableFromStoredProcedure("SPGetCustomers", Args(3, 1));
            // C2 drops out with a zero balance, C4 as inactive and C5 for not matching "Alpha". C1
            // and C3 remain.
            Assert.Equal(new[] { "C1", "C3" }, balances.Rows.Cast<DataRow>().Select(r => (string)r["strCustName"]));
        }

        [Fact]
        public void ReceiptsNationalAccountCheckLeavesOutOnlyTheBranchesOfAConsolidatedHeadOffice()
        {
            // HEAD1 has print method 1 and its branch BRANCH1. HEAD2 has method 0 and its branch
            // BRANCH2. SHOP has neither a parent nor a method.
            Run("INSERT INTO tblCustomers (strCustName, strParentCust, intNAPrintMethod) VALUES ('HEAD1', NULL, 1), ('BRANCH1', 'HEAD1', 0), ('HEAD2', '', 0), ('BRANCH2', 'HEAD2', 0), ('SHOP', NULL, NULL)");

            var rows = _dal.GetDataTableFromStoredProcedure("SPGetCustomers", new[] { new SqlParameter("@HomeCurrencyCode", "ZAR"), new SqlParameter("@CheckNationalAcc", 2) });

            // Only BRANCH1, the branch under HEAD1, is left out. The remaining four are expected
            // in name order.
            Assert.Equal(new[] { "BRANCH2", "HEAD1", "HEAD2", "SHOP" }, rows.Rows.Cast<DataRow>().Select(r => (string)r["strCustName"]));
        }

        [Fact]
        public void VendorRevaluationListsTheForeignVendorsNotYetChosenWithTheirBalanceOnTheDay()
        {
            // V1 is in the home currency and V3 is already listed in @lstGridAccount. V2 has one
            // posting before the revaluation date and one after it.
            Run("INSERT INTO tblVendors (strVendName, strVendDesc, strCurrency, decBalDue, decBalDueF) VALUES ('V1', 'Home', 'ZAR', 50, 0), ('V2', 'Away', 'USD', 90, 5), ('V3', 'Chosen', 'USD', 10, 1);" +
                "INSERT INTO tblVendTrans (lngVendTrID, strVendName, intTransType) VALUES (1, 'V2', 1);" +
                "INSERT INTO tblVendTransDT (lngVendTrID, decAmount, decAmountF, dteJournalDate) VALUES (1, 36, 2, '2026-01-10'), (1, 54, 3, '2026-02-10')");

            // The revaluation date is 31 January. Only V2's January posting (36 home, 2 foreign)
            // should count; the February 54/3 posting is after the date.
            var rows = _dal.GetDataTableFromStoredProcedure("SPGetVendorsPickerForeignCurrencyRevaluationlist", new[]
            {
                new SqlParameter("@IsActive", false), new SqlParameter("@IsInvoice", false), new SqlParameter("@HomeCurrencyCode", "ZAR"),
                new SqlParameter("@Option", 1), new SqlParameter("@IsForeignCurrencyRevaluation", true), new SqlParameter("@lstGridAccount", "V3"),
                new SqlParameter("@dteRevaluationDate", "2026-01-31 23:58:59"), new SqlParameter("@SQSearchText", ""),
                new SqlParameter("@PageSize", 12), new SqlParameter("@PageNum", 1)
            }).Rows;

            var row = rows.Cast<DataRow>().Single();
            // The vendor name is read by position, as the first column.
            Assert.Equal("V2", row[0]);
            Assert.Equal("R 36.00", row["decBalDue"]);
            // The foreign balance is formatted with the $ symbol seeded for USD, not the home
            // symbol.
            Assert.Equal("$ 2.00", row["decBalDueF"]);
        }

        [Fact]
        public void InvoiceBackOrdersAreTheOpenLinesLeftOnItsSalesOrder()
        {
            Run("INSERT INTO tblOrderDoc (strOrdDocID, strCustName, bitCleared) VALUES ('SO1', 'C1', 0);" +
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, decQty, decQtyRemaining) VALUES ('SO1', 1, 'P1', 5, 2), ('SO1', 2, 'P2', 1, 0);" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strOrdDocID, strCustName) VALUES ('INV1', 'SO1', 'C1')");

            // The procedure takes the invoice number and is expected to follow it to SO1. It
            // should return only the line with a quantity still remaining.
            var line = Procedure("GetSalesInvoiceBackOrders", ("@DocNumber", "INV1")).Rows.Cast<DataRow>().Single();

            Assert.Equal("P1", line["strPartNumber"]);
            Assert.Equal(2m, line["decQtyRemaining"]);
        }

        [Fact]
        public void CustomerTransactionsBringTheBalanceForwardThenEachPostingWithTheRunningBalance()
        {
            // INV1 is posted in December and INV2 in January. Receipt RC1 (payment 7) takes 40 off
            // INV1 in January.
            Run("INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C1', 'Alpha');" +
                "INSERT INTO tblCustTrans (lngCustTrID, strCustName, strInvDocID, intTransType, decInvAmount) VALUES (1, 'C1', 'INV1', 1, 100), (2, 'C1', 'INV2', 1, 50);" +
                "INSERT INTO tblCustPay (lngCustPayID, strSource, decAmount) VALUES (7, 'RC1', 40);" +
                "INSERT INTO tblCustTransDT (lngCustTrID, decAmount, dteJournalDate, intTransType, lngCustPayID) VALUES (1, 100, '2025-12-20', 1, NULL), (2, 50, '2026-01-05', 1, NULL), (1, -40, '2026-01-07', 2, 7)");

            // The report covers January for C1 only, with the other switches off.
            var rows = Procedure("SPRptCustomerTransactions", ("@SQCustomers", "C1"), ("@SQDateFrom", new DateTime(2026, 1, 1)), ("@SQDateTo", new DateTime(2026, 1, 31)),
                ("@SQTransType", 0), ("@SQZeroReceipt", false), ("@SQForeignAmounts", false), ("@SQReceiptToSO", false), ("@SQMultiCurrencyEnabled", false), ("@SQAllCustomers", false)).Rows;

            // The rows are expected in this order. INV1's December 100 becomes the balance
            // forward, INV2 is added, and the receipt follows.
            Assert.Equal(new[] { "Balance Forward", "Invoice", "Receipt" }, rows.Cast<DataRow>().Select(r => (string)r["Transaction"]));
            Assert.Equal(100m, rows[0]["Balance"]);
            Assert.Equal("RC1", rows[2]["Document"]);
            Assert.Equal(40m, rows[2]["Credit"]);
            // The running balance is 100 + 50 − 40 = 110 after the receipt.
            Assert.Equal(110m, rows[2]["Balance"]);
        }

        [Fact]
        public void ImportedStatementLinesLoadThroughTheBankManagerPreview()
        {
            // Import 5 is a fee of −12.5 mapped to GL 6000. Import 6 is a second line there to
            // show that only the requested ID is read.
            Run("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType) VALUES ('6000', 'Bank charges', 5);" +
                "INSERT INTO tblBankManagerImports (lngImportedID, strUserName, dteDate, strStatementDescription, strDocumentType, strAccountType, intGLNumber, decAmount, strTaxCode) " +
                "VALUES (5, 'u', '2026-01-02', 'Fee', 'Payment', 'General Ledger', '6000', -12.5, 'E'), (6, 'u', '2026-01-03', 'Other', 'Receipt', 'General Ledger', '6000', 9, 'E')");

            // The preview is read by import ID through the procedure named in the call.
            var line = _dal.BMSetup_Select(5, "prBMPreview_Select").Single();

            Assert.Equal("Fee", line.StatementDescription);
            Assert.Equal("6000", line.AccountName);
            Assert.Equal("Bank charges", line.AccountDescription);
            // The negative amount on a Payment line is shown as a positive Payment of 12.5 with a
            // Receipt of 0.
            Assert.Equal(12.5m, line.Payment);
            Assert.Equal(0m, line.Receipt);

            // A line not mapped yet takes the saved mapping its description holds, the lowest
            // priority number first, with the statement's text as its comment where the mapping says so.
            Run("INSERT INTO tblBankManagerImports (lngImportedID, strUserName, dteDate, strStatementDescription, strDocumentType, strAccountType, decAmount) VALUES (7, 'u', '2026-01-04', 'Monthly bank charges', 'Payment', '', -3);" +
                "INSERT INTO tblBankManagerMappings (strMappingName, strDocumentType, strAccountType, intGLNumber, strComment, lngPriority, bitImportComment) " +
                "VALUES ('bank', '', 'General Ledger', '4000', 'Bank', 2, 0), ('charges', 'Payment', 'General Ledger', '6000', '', 1, 1), ('charges', 'Receipt', 'General Ledger', '4000', '', 0, 0)");
            var mapped = _dal.BMSetup_Select(7, "prBMPreview_Select").Single();
            Assert.Equal(new[] { "General Ledger", "6000", "Bank charges", "Monthly bank charges", "charges" }, new[] { mapped.AccountType, mapped.AccountName, mapped.AccountDescription, mapped.Comment, mapped.MappingName });
        }

        [Fact]
        public async Task GeneralLedgerStatementLineWithoutATaxCodeTakesTheCashBookPaymentDefault()
        {
            // The taxes screen's repository, on this company as the repository tests open theirs.
            mSysVariables.PL_CurrentConnectionString = _cnn;
            // The company's connection string is assigned first, then SetConnectionString is
            // called, before the TaxesDB below is constructed.
            new ManageConnectionString().SetConnectionString();
            var taxes = new TaxesDB();
            // Tax code S is flagged as the default for payments. The statement line inserted next
            // carries no strTaxCode.
            await taxes.AddTaxCode(new TaxCodeEntity { TaxCode = "S", Description = "Standard", IsDefPayment = true });
            await taxes.AddTaxCodeExt(new TaxCodeExtEntity { TaxCode = "S", TaxName = "VAT", Rate = 15m });
            Run("INSERT INTO tblBankManagerImports (lngImportedID, strUserName, dteDate, strStatementDescription, strDocumentType, strAccountType, intGLNumber, decAmount) " +
                "VALUES (8, 'u', '2026-01-05', 'Fee', 'Payment', 'General Ledger', '6000', -12.5)");

            // The preview is expected to fill in S for the untaxed General Ledger payment line.
            Assert.Equal("S", _dal.BMSetup_Select(8, "prBMPreview_Select").Single().TaxCode);
        }

        [Fact]
        public void SegmentCodeSearchWithTheSegmentLeftUnsetLooksInEverySegment()
        {
            // The code "20" is saved under segment 2 only.
            _dal.GLSegmentSetup_Save(new Palladium.DAL.GLSegmentSetup { intSegmentId = 2, strCode = "20", strDescription = "Sales dept", bitIsPrimary = false });
            // A segment ID of −1 leaves the segment unset, so the search is not limited to one
            // segment.
            var criteria = new Palladium.DAL.GLSegmentSetup { intSegmentId = -1, strCode = "20" };

            Assert.Equal("Sales dept", _dal.GLSegmentSetup_Search(criteria).Single().strDescription);
            // The binding search must find the same row and report the segment it actually came
            // from.
            Assert.Equal(2, _dal.GLSegmentSetup_Search_Binding(criteria).Single().intSegmentId);
        }

        [Fact]
        public void StockAgeingTakesWhatIsOnHandFromTheNewestReceiptsFirst()
        {
            // P1 receives 10 for 100 on 1 January and 4 for 60 on 20 March, then issues 6 on 25
            // March.
            Run("INSERT INTO tblInvTracking (lngInvTrackID, dteJournalDate) VALUES (1, '2026-01-01'), (2, '2026-03-20'), (3, '2026-03-25');" +
                "INSERT INTO tblInvTrackingDT (lngInvTrackID, intLineNo, strPartNumber, strLocName, decQtyIn, decValueIn, decQtyOut, decValueOut) " +
                "VALUES (1, 1, 'P1', 'Main', 10, 100, 0, 0), (2, 1, 'P1', 'Main', 4, 60, 0, 0), (3, 1, 'P1', 'Main', 0, 0, 6, 60)");

            // The stock is aged as at 31 March 2026.
            var row = Procedure("prGetInvAged", ("@SQstrPartNumber", "P1"), ("@SQAsAt", new DateTime(2026, 3, 31)), ("@SQUserName", "Ann")).Rows.Cast<DataRow>().Single();

            // On hand is 10 + 4 − 6 = 8. The newest receipt's 4 (60) is current. The other 4 come
            // from the 1 January receipt at 10 each, giving 40, and 89 days puts them in the
            // 61-to-90 band.
            Assert.Equal(8m, row["Total Qty"]);
            Assert.Equal(4m, row["Current Qty"]);
            Assert.Equal(60m, row["Current Value"]);
            Assert.Equal(4m, row["61 to 90 Qty"]);
            Assert.Equal(40m, row["61 to 90 Value"]);
        }

        [Fact]
        public void OpenSalesOrderLinesCarryTheValueStillOpen()
        {
            // SO2 is cleared and so must not appear. SO1's only line has 1 of 4 still open.
            Run("INSERT INTO tblInv (strPartNumber, strDesc, decSumOnHand) VALUES ('P1', 'Part', 3);" +
                "INSERT INTO tblOrderDoc (strOrdDocID, strCustName, intDocType, bitCleared, decTotal, decSubTotal, dteJournalDate, dteRequired) VALUES ('SO1', 'C1', 1, 0, 115, 100, '2026-01-01', '2026-01-10'), ('SO2', 'C1', 1, 1, 10, 10, '2026-01-02', '2026-01-10');" +
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, decQty, decQtyRemaining, decLineTotExc, decLineTotInc) VALUES ('SO1', 1, 'P1', 4, 1, 100, 115), ('SO2', 1, 'P1', 1, 1, 10, 10)");

            // Option 1 returns the open order lines. Single() proves SO2's line is left out.
            var line = Procedure("SPCustStatOrders", ("@Opt", 1), ("@SQCustomer", "C1"), ("@SQConsolidated", 0)).Rows.Cast<DataRow>().Single();
            Assert.Equal("SO1", line[0]);
            // The open value is the excluding-tax line total scaled by the share still open: 100 ×
            // 1/4 = 25.
            Assert.Equal(25m, line[4]);

            var order = Procedure("SPCustStatOrders", ("@Opt", 4), ("@SQCustomer", "C1"), ("@SQConsolidated", 0)).Rows.Cast<DataRow>().Single();
            // At order level the total is split by the same share. Outstanding is 115 × 1/4 =
            // 28.75, and the remaining 86.25 is treated as invoiced.
            Assert.Equal(28.75m, order["decOutstanding"]);
            Assert.Equal(86.25m, order["decInvoiced"]);
        }

        [Fact]
        public void ConsolidatedStatementOfSalesTakesInTheAccountsUnderTheCustomer()
        {
            // C2 is a branch under C1, and C3 stands alone. I4 belongs to C1 but is dated
            // February.
            Run("INSERT INTO tblCustomers (strCustName, strCustDesc, strParentCust) VALUES ('C1', 'Head office', NULL), ('C2', 'Branch', 'C1'), ('C3', 'Other', NULL);" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate) VALUES ('I1', 'C1', '2026-01-05'), ('I2', 'C2', '2026-01-06'), ('I3', 'C3', '2026-01-06'), ('I4', 'C1', '2026-02-06');" +
                "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, decQty, decLineTotInc) VALUES ('I1', 1, 'P', 1, 10), ('I2', 1, 'P', 2, 20), ('I3', 1, 'P', 1, 5), ('I4', 1, 'P', 3, 30)");

            // January only, consolidated for C1.
            var rows = Procedure("SPCustStatSales", ("@Opt", 5), ("@SQCustName", "C1"), ("@SQStart", new DateTime(2026, 1, 1)), ("@SQEnd", new DateTime(2026, 1, 31)), ("@SQConsolidated", 1)).Rows;

            // I1 (C1) and I2 (its branch C2) are included. I3 belongs to another customer and I4
            // is outside the period.
            Assert.Equal(new[] { "I1", "I2" }, rows.Cast<DataRow>().Select(r => (string)r[1]));
            // The branch's line reports the head office C1 in column 10. Column 8 holds its line
            // total of 20.
            Assert.Equal("C1", rows[1][10]);
            Assert.Equal(20m, rows[1][8]);
        }

        [Fact]
        public void ProjectClaimsLeaveOutOrdersFullyClaimed()
        {
            // SO1 totals 200, with 120 invoiced and half of its line still open. SO2 totals 50 and
            // is invoiced for all 50.
            Run("INSERT INTO tblCustomers (strCustName) VALUES ('C1');" +
                "INSERT INTO tblOrderDoc (strOrdDocID, strCustName, intDocType, bitCleared, decTotal, dteJournalDate) VALUES ('SO1', 'C1', 1, 0, 200, '2026-01-01'), ('SO2', 'C1', 1, 0, 50, '2026-01-02');" +
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, decQty, decQtyRemaining, decLineTotInc) VALUES ('SO1', 1, 'P1', 2, 1, 200);" +
                "INSERT INTO tblOrderDocDTPrj (strOrdDocID, intLineNo, strProjNumber) VALUES ('SO1', 1, 'PRJ1');" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, strOrdDocID, decTotal) VALUES ('I1', 'C1', 'SO1', 120), ('I2', 'C1', 'SO2', 50)");

            // @SQOmit is on with an omit amount of 0, so an order with nothing left to claim is
            // expected to be dropped.
            var claim = Procedure("SPProjClaimStatements", ("@Opt", 2), ("@SQCustName", "C1"), ("@SQConsolidated", 1), ("@SQDisplayLogo", "N"), ("@SQOmit", 1), ("@SQOmitAmt", 0m), ("@SQOrders", true))
                .Rows.Cast<DataRow>().Single();

            Assert.Equal("PRJ1", claim["strProjNumber"]);
            // SO1's balance is 200 − 120 = 80. Its open orders are 200 × 1/2 = 100, from 1 of 2
            // still remaining.
            Assert.Equal(80m, claim["decBalance"]);
            Assert.Equal(100m, claim["decOpenOrders"]);
        }

        /// <summary>
        /// Builds an empty table shaped like the inventory entry rows. A table-valued parameter is
        /// matched by position, so the order of these columns must stay as it is.
        /// </summary>
        static DataTable InvEntries()
        {
            // clInvEntry.GetDataTable's columns, in its order.
            var t = new DataTable();
            t.Columns.Add("PartNumber", typeof(string)); t.Columns.Add("Location", typeof(string)); t.Columns.Add("LineNo", typeof(int));
            foreach (var c in new[] { "Qty", "AmountAsset", "AmountRevenue", "AmountExp" }) t.Columns.Add(c, typeof(decimal));
            t.Columns.Add("AmountVarianceIsCredit", typeof(bool)); t.Columns.Add("AmountVariance", typeof(decimal)); t.Columns.Add("OnHandQty", typeof(decimal));
            foreach (var c in new[] { "RevenueAccountIsOperating", "ExpenseAccountIsOperating", "VarianceAccountIsOperating", "DiscountTax" }) t.Columns.Add(c, typeof(bool));
            t.Columns.Add("StandardCost", typeof(decimal)); t.Columns.Add("LastReceivedCost", typeof(decimal)); t.Columns.Add("IsService", typeof(bool)); t.Columns.Add("IsBuyout", typeof(bool));
            t.Columns.Add("MainLineNo", typeof(int)); t.Columns.Add("AmountCOGS", typeof(decimal));
            return t;
        }

        /// <summary>
        /// The bin entry table has its own column order, which the bin rows added below follow
        /// position by position.
        /// </summary>
        static DataTable InvBinEntries()
        {
            var t = new DataTable();
            t.Columns.Add("lngBinID", typeof(long)); t.Columns.Add("LineNo", typeof(int)); t.Columns.Add("Qty", typeof(decimal)); t.Columns.Add("OnHandQty", typeof(decimal));
            t.Columns.Add("IsService", typeof(bool)); t.Columns.Add("IsBuyout", typeof(bool)); t.Columns.Add("PartNumber", typeof(string)); t.Columns.Add("Location", typeof(string)); t.Columns.Add("MainLineNo", typeof(int));
            return t;
        }

        [Fact]
        public void SaleWritesItsStockMovementAndTakesTheQuantityFromTheBin()
        {
            Run("INSERT INTO tblInv (strPartNumber, strDesc, intType) VALUES ('P1', 'Part', 1);" +
                "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decOnHand, decAvail, bitDefault) VALUES ('P1', 'Main', 2, 6, 6, 1)");
            // The adding tables stay empty, but they are still passed because every structured
            // parameter needs a table with the right columns.
            DataTable adding = InvEntries(), removing = InvEntries(), addingBins = InvBinEntries(), removingBins = InvBinEntries();
            removing.Rows.Add("P1", "Main", 1, 2m, 20m, 50m, 0m, false, 0m, 9m, true, true, true, false, 0m, 10m, false, false, 0, 20m);
            // The quantity is taken from bin 2, which holds 6.
            removingBins.Rows.Add(2L, 1, 2m, 6m, false, false, "P1", "Main", 0);

            using (var cn = new SqlConnection(_cnn))
            using (var cmd = new SqlCommand("uCommitInvTrans", cn) { CommandType = CommandType.StoredProcedure })
            {
                cn.Open();
                cmd.Parameters.AddWithValue("@SQID", 77L); cmd.Parameters.AddWithValue("@SQSysDate", DateTime.Today); cmd.Parameters.AddWithValue("@SQJourDate", new DateTime(2026, 4, 1));
                cmd.Parameters.AddWithValue("@SQUser", "Ann"); cmd.Parameters.AddWithValue("@SQJourID", 5L); cmd.Parameters.AddWithValue("@SQModule", 4);
                cmd.Parameters.AddWithValue("@SQSource", "INV9"); cmd.Parameters.AddWithValue("@SQDesc", "Sale"); cmd.Parameters.AddWithValue("@SQInvEntryType", 1);
                cmd.Parameters.AddWithValue("@SQInvEntryTypeSales", 1); cmd.Parameters.AddWithValue("@SQInvEntryTypeSalesDeliveryAdvice", 3);
                cmd.Parameters.AddWithValue("@SQInvEntryTypePurchases", 0); cmd.Parameters.AddWithValue("@SQInvEntryTypeAdjustments", 2);
                // SqlDbType.Structured makes the DataTable go as a table-valued parameter. Without
                // it, AddWithValue could not map a DataTable.
                cmd.Parameters.AddWithValue("@AddingEntries", adding).SqlDbType = SqlDbType.Structured;
                cmd.Parameters.AddWithValue("@RemovingEntries", removing).SqlDbType = SqlDbType.Structured;
                cmd.Parameters.AddWithValue("@AddingBinEntries", addingBins).SqlDbType = SqlDbType.Structured;
                cmd.Parameters.AddWithValue("@RemovingBinEntries", removingBins).SqlDbType = SqlDbType.Structured;
                // The output parameter needs a size for varchar, and its value can only be read
                // after ExecuteNonQuery returns.
                cmd.Parameters.Add("@MessageOUT", SqlDbType.VarChar, 1000).Direction = ParameterDirection.Output;
                cmd.ExecuteNonQuery();
                // The test expects an empty message back from a sale that succeeds.
                Assert.Equal("", cmd.Parameters["@MessageOUT"].Value);
            }

            // Reads the ledger details for April 2026. Single picks the one row whose column 13 is
            // 1, and throws if there are none or several.
            var line = Procedure("GeRptInvLedgerSetupDetailsReportData", ("@ItemList", ""), ("@Filter", 3), ("@IsActive", false), ("@IsInActive", false), ("@Start", new DateTime(2026, 4, 1)),
                ("@Finish", new DateTime(2026, 4, 30)), ("@SortDescription", false), ("@Omit", true), ("@SortChrono", false)).Rows.Cast<DataRow>().Single(r => Convert.ToInt32(r[13]) == 1);
            Assert.Equal("INV9", line[3]);
            Assert.Equal(-2m, line[5]);
            Assert.Equal(-20m, line[7]);
            // The bin drops from 6 to 6 − 2 = 4.
            Assert.Equal(4m, Scalar("SELECT decOnHand FROM tblInvExtBin WHERE lngBinId = 2"));
        }

        [Fact]
        public void BinsThatNoLongerAddUpAreFoundAndTheDifferenceGoesToTheDefaultBin()
        {
            // The location holds 9 on hand, but bins 1 and 2 add up to only 3 + 4 = 7. Bin 2 is
            // the default.
            Run("INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand) VALUES ('P1', 'Main', 9);" +
                "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decOnHand, decAvail, bitDefault) VALUES ('P1', 'Main', 1, 3, 3, 0), ('P1', 'Main', 2, 4, 4, 1)");

            // The mismatch check is expected to report the bins' total of 7 against the location.
            Assert.Equal(7m, Procedure("CheckBinMismatched").Rows.Cast<DataRow>().Single()["decBinOnHand"]);
            // This runs only for its side effect; the returned table is ignored.
            Procedure("CorrectInventoryStock", ("@UserName", "Ann"));

            // The missing 9 − 7 = 2 goes into default bin 2, which rises from 4 to 6.
            Assert.Equal(6m, Scalar("SELECT decOnHand FROM tblInvExtBin WHERE lngBinId = 2"));
            // The non-default bin 1 keeps its 3.
            Assert.Equal(3m, Scalar("SELECT decOnHand FROM tblInvExtBin WHERE lngBinId = 1"));
            // After the correction, the check finds no mismatched bins.
            Assert.Equal(0, Procedure("CheckBinMismatched").Rows.Count);
        }

        [Fact]
        public void InventoryLedgerSummaryOpensWithTheOpeningBalanceAndEarlierMovements()
        {
            // Only P1 is in category CAT, and P2 in DOG must be left out. P1 opens with 1 (value
            // 10), gains 10 (100) in January, and loses 6 (60) in March.
            Run("INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory) VALUES ('P1', 'Part', 1, 'CAT'), ('P2', 'Other', 1, 'DOG');" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOpenQty, decOpenValue) VALUES ('P1', 'Main', 1, 10);" +
                "INSERT INTO tblInvTracking (lngInvTrackID, dteJournalDate) VALUES (1, '2026-01-01'), (2, '2026-03-20');" +
                "INSERT INTO tblInvTrackingDT (lngInvTrackID, intLineNo, strPartNumber, strLocName, decQty, decValue, decQtyIn, decValueIn, decQtyOut, decValueOut) " +
                "VALUES (1, 1, 'P1', 'Main', 10, 100, 10, 100, 0, 0), (2, 1, 'P1', 'Main', -6, -60, 0, 0, 6, 60)");

            // The range is March. The January movement falls before the start and so must be
            // folded into the opening.
            var row = Procedure("GeRptInvLedgerSetupReportData", ("@ItemList", "CAT"), ("@Filter", 1), ("@IsActive", false), ("@IsInActive", false), ("@Start", new DateTime(2026, 3, 1)),
                ("@Finish", new DateTime(2026, 3, 31)), ("@SortDescription", false)).Rows.Cast<DataRow>().Single();

            // Opening is 1 + 10 = 11 and QtyOut is 6, leaving 5 on hand. The balance is 10 + 100 −
            // 60 = 50.
            Assert.Equal(11m, row["OpenQty"]);
            Assert.Equal(6m, row["QtyOut"]);
            Assert.Equal(5m, row["OnHand"]);
            Assert.Equal(50m, row["Balance"]);
            Assert.Equal("CAT", row["Grouping"]);
        }

        [Fact]
        public void VendorPurchaseLimitCountsOnlyThisMonthsDocuments()
        {
            // GETDATE() keeps PO1 in the current month on any run day. PO2, dated 2020, must not
            // count.
            Run("INSERT INTO tblApproversVendEmpLimits (strVendorName, MonthlyDeptLimitIncl, intApproverType) VALUES ('V1', 1000, 0);" +
                "INSERT INTO tblOrderDocP (strOrdPDocID, strVendName, dteJournalDate, decTotal) VALUES ('PO1', 'V1', GETDATE(), 300), ('PO2', 'V1', '2020-01-01', 50)");

            using (var cn = new SqlConnection(_cnn))
            using (var da = new SqlDataAdapter("Select * from vw_PO_Limit_Calculations where strVendorEmpName = 'V1'", cn))
            {
                var dt = new DataTable();
                da.Fill(dt);
                // The limit set for V1 is read back through the view.
                Assert.Equal(1000m, Convert.ToDecimal(dt.Rows[0]["PO_Vendor_Limit"]));
                // Only PO1's 300 counts toward the month.
                Assert.Equal(300m, Convert.ToDecimal(dt.Rows[0]["Total_For_Month"]));
            }
        }

        [Fact]
        public void StatementRunListsCustomersOwingOnTheDay()
        {
            // C1 owes 75 from 1 January. C2's 30 is posted on 10 February.
            Run("INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C1', 'Alpha'), ('C2', 'Beta');" +
                "INSERT INTO tblCustTrans (lngCustTrID, strCustName, strInvDocID, intTransType) VALUES (1, 'C1', 'I1', 1), (2, 'C2', 'I2', 1);" +
                "INSERT INTO tblCustTransDT (lngCustTrID, decAmount, dteJournalDate) VALUES (1, 75, '2026-01-01'), (2, 30, '2026-02-10')");

            // The statement date is 31 January 2026.
            var rows = Procedure("SPCustStatementsSetup", ("@SQSortType", "0"), ("@SQType", 1), ("@SQDate", new DateTime(2026, 1, 31)), ("@SQBPTools", false), ("@SQUserName", "Ann"),
                ("@SQInactive", false), ("@SQIsHP", false), ("@SQOmit", 1), ("@SQSearch", false), ("@SQSearchBy", "%%"), ("@SQBalIncludeSO", false), ("@SQOpenSalesOrders", false)).Rows;

            var row = rows.Cast<DataRow>().Single();
            Assert.Equal("C1", row[0]);
            // Only C1 owes on that day, so it is the single row, with 75 owing. C2's February
            // posting comes after the date.
            Assert.Equal(75m, row[3]);
        }

        [Fact]
        public void WorkOrderExplosionAddsTheSubAssembliesInsideTheBillOfMaterials()
        {
            // A1 builds 2 per batch. Its BOM holds 3 of the sub-assembly S1 and 5 of C1. C1 has
            // bitUseBOM off.
            Run("INSERT INTO tblInv (strPartNumber, strDesc, intType, bitUseBOM, intBOMQty) VALUES ('A1', 'Assembly', 1, 1, 2), ('S1', 'Sub', 1, 1, 1), ('C1', 'Part', 1, 0, 0);" +
                "INSERT INTO tblInvBOM (strLocName, intQtyToUse, strPartNumber, strPartItemNumber) VALUES (NULL, 3, 'A1', 'S1'), (NULL, 5, 'A1', 'C1')");

            // The request asks for 4 of A1 at location Main.
            var rows = Procedure("SPInvWOExplode", ("@SQPartLocQty", "A1#L#Main#Q#4")).Rows;

            // Only items with a bill of materials are expected back, so C1 does not appear.
            Assert.Equal(new[] { "A1", "S1" }, rows.Cast<DataRow>().Select(r => (string)r[0]));
            Assert.Equal("Main", rows[1][2]);
            // Building 4 of A1 at 2 per batch takes 2 batches, and 2 × 3 gives 6 of S1 at Main.
            Assert.Equal(6m, rows[1][4]);
        }

        [Fact]
        public void BulkRequestsForQuotationKeepTheChosenCategoriesItems()
        {
            // R1 is in CAT and R2 in DOG. Both appear on the open request RFQ1, and only R1's line
            // is approved.
            Run("INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory) VALUES ('R1', 'One', 1, 'CAT'), ('R2', 'Two', 1, 'DOG');" +
                "INSERT INTO tblOrderDocRFQ (strOrdRFQDocID, dteJournalDate, bitCleared) VALUES ('RFQ1', '2026-01-05', 0);" +
                "INSERT INTO tblOrderDocRFQDT (strOrdRFQDocID, intLineNo, strPartNumber, decQty, bitApproved) VALUES ('RFQ1', 1, 'R1', 2, 1), ('RFQ1', 2, 'R2', 1, 0)");

            // The category list is passed as a quoted SQL literal, 'CAT'.
            var line = Procedure("SPBulkRFQ", ("@IS_CATEGORY", "Y"), ("@ITM_COUNT", 2), ("@SLTITEM_COUNT", 1), ("@IS_INACTIVE", "N"), ("@IS_ITEMS", "Y"), ("@IS_SERVICE", "N"),
                ("@IS_ALL", "N"), ("@IS_OUTSTANDING", "Y"), ("@IS_APPROVED", "N"), ("@SQAPPROVED", 0), ("@SQStart", new DateTime(2026, 1, 1)), ("@SQEnd", new DateTime(2026, 1, 31)),
                ("@SQCategory", "'CAT'"), ("@SQPartNumber", "'CAT'")).Rows.Cast<DataRow>().Single();

            Assert.Equal("R1", line[6]);
            // Only R1, the CAT item, comes back, with its requested quantity of 2.
            Assert.Equal(2m, line[8]);
        }
    }
}
