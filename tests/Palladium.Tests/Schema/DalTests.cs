// 010 Palladium.DAL jobs (fixed assets, accounts, bins, contracts, search grids, GL merge, trial balance) on a company database made by the CreateDB
// script on the SQL Server stand-in.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using Palladium.DAL;
using Xunit;

namespace Palladium.Tests.Schema
{
    /// <summary>
    /// Each test gets its own database built by CreateDB through CompanyDatabase.Create, since
    /// xUnit constructs the class anew for every test, and a DAL.DAL bound to it; raw SqlCommand
    /// calls on _cnn seed tables the DAL has no save call for.
    /// </summary>
    [Collection("SqlServer")]
    public class DalTests
    {
        readonly string _cnn;
        readonly DAL.DAL _dal;

        public DalTests(SqlServerFixture server)
        {
            _cnn = CompanyDatabase.Create(server, "CreateDB");
            _dal = new DAL.DAL(_cnn);
        }

        /// <summary>
        /// Builds a method where only code, description and inactive flag vary; the calculation
        /// fields hold the same fixed values in every test.
        /// </summary>
        static DepreciationMethod Method(string code, string desc, bool inactive = false) =>
            new DepreciationMethod { strCode = code, strDescription = desc, intCalculationMethod = 4, decPercentage = 20m, intYears = 5, decIniPercentage = 0m, bitInactive = inactive };

        [Fact]
        public void SavedMethodIsSelectedAndSavedAgainAsAnUpdate()
        {
            // The second save uses the same code and is expected to update: the new description is
            // read back and SelectAll still holds one method.
            _dal.DepreciationMethods_Save(Method("SL5", "Straight line"));
            _dal.DepreciationMethods_Save(Method("SL5", "Straight line, 5 years"));

            var read = _dal.DepreciationMethods_Select("SL5");
            Assert.Equal("Straight line, 5 years", read.strDescription);
            Assert.Equal(4, read.intCalculationMethod);
            Assert.Equal(5m, read.intYears);
            Assert.Single(_dal.DepreciationMethods_SelectAll());
        }

        [Fact]
        public void SearchWithCriteriaMatchesTheGivenFields()
        {
            _dal.DepreciationMethods_Save(Method("SL5", "Straight line"));
            _dal.DepreciationMethods_Save(Method("SL3", "Three years", inactive: true));
            _dal.DepreciationMethods_Save(Method("RB", "Reducing balance"));

            // Searching by example with only bitInactive false is expected to give the two active
            // methods in code order, RB before SL5; with only strCode set, SL3 is found although
            // inactive, so the flag is not applied there.
            Assert.Equal(new[] { "RB", "SL5" }, _dal.DepreciationMethods_Search(new DepreciationMethod { bitInactive = false }).Select(m => m.strCode));
            Assert.Equal("SL3", _dal.DepreciationMethods_Search(new DepreciationMethod { strCode = "SL3" }).Single().strCode);
        }

        [Fact]
        public void TextSearchLeavesOutInactiveMethodsUnlessAsked()
        {
            _dal.DepreciationMethods_Save(Method("SL5", "Straight line"));
            _dal.DepreciationMethods_Save(Method("SL3", "Straight three", inactive: true));

            // The boolean is expected to decide whether inactive methods join the text match:
            // false gives SL5 only, true both methods containing "Straight".
            Assert.Equal("SL5", _dal.DepreciationMethods_Search("Straight", false).Single().strCode);
            Assert.Equal(2, _dal.DepreciationMethods_Search("Straight", true).Count);
        }

        [Fact]
        public void DeletedMethodTakesItsYearsWithIt()
        {
            // SL20 starts with SL2, and the year search for SL2 counting 2 rather than 3 shows
            // codes are matched whole; the delete is then expected to remove SL2 and its years and
            // leave SL20.
            _dal.DepreciationMethods_Save(Method("SL2", "Two years"));
            _dal.DepreciationMethods_Save(Method("SL20", "Twenty years"));
            _dal.DepreciationMethodYears_Save(new DepreciationMethodYear { strCode = "SL2", intYearNumber = 1, decPercentage = 50m });
            _dal.DepreciationMethodYears_Save(new DepreciationMethodYear { strCode = "SL2", intYearNumber = 2, decPercentage = 50m });
            _dal.DepreciationMethodYears_Save(new DepreciationMethodYear { strCode = "SL20", intYearNumber = 1, decPercentage = 5m });
            Assert.Equal(2, _dal.DepreciationMethodYears_Search(new DepreciationMethodYear { strCode = "SL2" }).Count);

            _dal.DepreciationMethods_Delete("SL2");

            Assert.Equal("SL20", _dal.DepreciationMethods_SelectAll().Single().strCode);
            Assert.Empty(_dal.DepreciationMethodYears_Search(new DepreciationMethodYear { strCode = "SL2" }));
        }

        [Fact]
        public void SavedAccountIsSelectedByNumber()
        {
            // The account round-trips its bank flag and cheque number, keyed by a GL number held
            // as a string.
            _dal.Account_Save(new Account { intGLNumber = "1000", strDesc = "Bank", intAccType = 1, intGroupCode = 1, intAccClass = 1, bitBank = true, decBalance = 10m, intCheqNumber = 7, strCurrency = "ZAR" });

            var read = _dal.Accounts_Select("1000");
            Assert.Equal("Bank", read.strDesc);
            Assert.Equal(true, read.bitBank);
            Assert.Equal(7, read.intCheqNumber);
            Assert.Equal("1000", _dal.Accounts_SelectAll().Single().intGLNumber);
        }

        [Fact]
        public void DepreciationRunGetsAssetsInUseWithTheirTypeAccounts()
        {
            _dal.Account_Save(new Account { intGLNumber = "1500", strDesc = "Accumulated depreciation" });
            _dal.Account_Save(new Account { intGLNumber = "6500", strDesc = "Depreciation" });
            // VEH points to accounts 1500 and 6500, saved first so their descriptions can come
            // back with the asset; CAR2 has a disposal date.
            _dal.AssetTypes_Save(new AssetType { strCode = "VEH", strDescription = "Vehicles", intDepAccNo = "1500", intExpAccNo = "6500", blnUpdateGLCode1 = true });
            _dal.Assets_Save(new Asset { strAssetCode = "CAR1", strAssetDesc = "Car", strAssetTypeCode = "VEH", decDepreciableValue = 1000m, strDepreciationCode1 = "SL5" });
            _dal.Assets_Save(new Asset { strAssetCode = "CAR2", strAssetDesc = "Sold car", strAssetTypeCode = "VEH", dteDisposalDate = new System.DateTime(2026, 1, 31) });

            // Only CAR1 is expected, the disposed CAR2 left out, with both account descriptions
            // taken from its asset type, plus its depreciable value, depreciation code and update
            // flag.
            var asset = _dal.GetDepreciatableAssets().Single();
            Assert.Equal("CAR1", asset.strAssetCode);
            Assert.Equal("Accumulated depreciation", asset.AccumulatedAccDesc);
            Assert.Equal("Depreciation", asset.DepreciationDesc);
            Assert.Equal(1000m, asset.DepreciableValue);
            Assert.Equal("SL5", asset.strDepreciationCode1);
            Assert.True(asset.blnUpdateGLCode1);
        }

        [Fact]
        public void ItemBinsAreFoundWithTheirBinAndEditRight()
        {
            long binId;
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                // Bin and item rows are saved on this open connection with no transaction; the
                // returned bin id links the item row to bin A-01, and SaveInvBinExtItems is
                // expected to return 1.
                binId = _dal.SaveInvBinLocation(new InvLocationBin { strLocName = "Main", strBinCode = "A-01", strDescription = "Aisle A", bitPickingBin = true }, cn, null);
                Assert.Equal(1, _dal.SaveInvBinExtItems(new InvBinExt { strPartNumber = "WIDGET", strLocName = "Main", lngBinId = binId, decOnHand = 4m, bitAllowed = true }, cn, null));
                // One tblInvLocBinSec row names a single user for bin A-01; the searches expect
                // IsAllowEditing false for a user not on it and true for the named one, whose
                // search leaves out strLocName.
                new SqlCommand("INSERT INTO tblInvLocBinSec (strLocName, strBinCode, strUserName) VALUES ('Main', 'A-01', 'Anna')", cn).ExecuteNonQuery();
            }

            var bin = _dal.BinExt_Search(new InvBinExt { strPartNumber = "WIDGET", strLocName = "Main", strUserName = "Bert" }).Single();
            Assert.Equal("A-01", bin.strBinCode);
            Assert.Equal(4m, bin.decOnHand);
            Assert.False(bin.IsAllowEditing);
            Assert.True(_dal.BinExt_Search(new InvBinExt { strPartNumber = "WIDGET", strUserName = "Anna" }).Single().IsAllowEditing);
        }

        [Fact]
        public void CustomerSearchHidesSecuredCategoriesFromOtherUsers()
        {
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                // Category VIP gets a tblCustomerCatSec row naming one user, RETAIL none; a user
                // not named sees only the RETAIL customer unless the last argument is true, and
                // the named user sees both.
                new SqlCommand("INSERT INTO tblCustomers (strCustName, strCustCategory) VALUES ('Open Ltd', 'RETAIL'), ('Secret Ltd', 'VIP'); INSERT INTO tblCustomerCatSec (strCustCategory, strUserName) VALUES ('VIP', 'Anna')", cn).ExecuteNonQuery();
            }

            Assert.Equal(new[] { "Open Ltd" }, _dal.Customer_Search(new Customer(), "Bert", false).Select(c => c.strCustName));
            Assert.Equal(2, _dal.Customer_Search(new Customer(), "Anna", false).Count);
            Assert.Equal(2, _dal.Customer_Search(new Customer(), "Bert", true).Count);
        }

        [Fact]
        public void MethodWithoutCodeIsRefusedWithSqlException()
        {
            // A save without strCode is expected to fail in SQL Server with SqlException and leave
            // no method behind.
            Assert.Throws<SqlException>(() => _dal.DepreciationMethods_Save(new DepreciationMethod { strDescription = "No code" }));
            Assert.Empty(_dal.DepreciationMethods_SelectAll());
        }
        [Fact]
        public void ContractSavedTwiceKeepsItsIdAndDatedAmounts()
        {
            // The contract starts with one dated amount line of 500; the second save sends its id
            // back with a new description and an empty line list.
            var contract = new Contracts { strDescription = "Cleaning", strContractNumber = "C-1", intGLNumber = "4000", strUserName = "Anna",
                lstContractsDT = new List<ContractsDT> { new ContractsDT { dteFromDate = new DateTime(2026, 1, 1), dteToDate = new DateTime(2026, 6, 30), decAmount = 500m } } };
            long id = _dal.Contracts_Save(contract);
            contract.lngId = id;
            contract.strDescription = "Cleaning, weekly";
            contract.lstContractsDT = new List<ContractsDT>();
            // The same id is expected back, the description updated and the 500 line still there,
            // so an empty list leaves stored lines alone; ListMonthlyContracts finds the contract
            // by "weekly" in its new description.
            Assert.Equal(id, _dal.Contracts_Save(contract));

            var read = _dal.Contracts_Select(id);
            Assert.Equal("Cleaning, weekly", read.strDescription);
            Assert.Equal(500m, read.lstContractsDT.Single().decAmount);
            Assert.Single(_dal.ListMonthlyContracts("weekly"));
        }

        [Fact]
        public void CustomerGridPagesInTheOrderAskedAndCountsAllMatches()
        {
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                // C4 is made inactive after the insert; C2 is the only active customer with a zero
                // balance.
                new SqlCommand("INSERT INTO tblCustomers (strCustName, strCustDesc, decBalDue) VALUES ('C1', 'Zulu', 5), ('C2', 'Alpha', 0), ('C3', 'Mike', 7), ('C4', 'Gone', 1)", cn).ExecuteNonQuery();
                new SqlCommand("UPDATE tblCustomers SET bitInactive = 1 WHERE strCustName = 'C4'", cn).ExecuteNonQuery();
            }

            // Page 1 of size 2 sorted ascending on strCustDesc over the active Alpha, Mike and
            // Zulu gives Alpha and Mike, while the out total counts all 3 matches, not just the
            // page.
            var page = _dal.GetGridCustomer(1, 2, "strCustDesc", true, "", true, false, false, out int total);
            Assert.Equal(new[] { "Alpha", "Mike" }, page.Select(c => c.strCustDesc));
            Assert.Equal(3, total);
            // With the last flag set the expected total falls to 2, C2 with its zero balance left
            // out; page 2 of size 1 over Mike, Zulu is Zulu, customer C1.
            Assert.Equal(new[] { "C1" }, _dal.GetGridCustomer(2, 1, "strCustDesc", true, "", true, false, true, out total).Select(c => c.strCustName));
            Assert.Equal(2, total);
        }

        [Fact]
        public void MergedAccountHandsItsPostingsAndBalanceToTheOther()
        {
            _dal.Account_Save(new Account { intGLNumber = "6100", strDesc = "Phone", intAccType = 5, decBalance = 30m });
            _dal.Account_Save(new Account { intGLNumber = "6200", strDesc = "Internet", intAccType = 5, decBalance = 20m });
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                // The journal entry posts 30 to 6100, the account merged away.
                new SqlCommand("INSERT INTO tblJournal (lngJourID, dteJournalDate) VALUES (1, '2026-03-01'); INSERT INTO tblJournalEnt (lngJourID, intGLNumber, decAmount) VALUES (1, '6100', 30)", cn).ExecuteNonQuery();
                Assert.True(_dal.GLAccountMerge_Validate("6100", "6200"));
                // The merge runs in a transaction on this connection and is committed before the
                // check, since a SqlCommand on a connection with an open local transaction must be
                // enlisted in it.
                var tran = cn.BeginTransaction();
                _dal.GLAccountsMerge("6100", "6200", "Communication", cn, tran);
                tran.Commit();
                // The entry now points to 6200, which is expected to take the new description and
                // the balance 30 + 20 = 50.
                Assert.Equal("6200", new SqlCommand("SELECT intGLNumber FROM tblJournalEnt WHERE lngJourID = 1", cn).ExecuteScalar());
            }

            // Accounts_Select of a number no longer present gives an object with a null
            // intGLNumber, not null itself.
            Assert.Null(_dal.Accounts_Select("6100").intGLNumber);
            var to = _dal.Accounts_Select("6200");
            Assert.Equal("Communication", to.strDesc);
            Assert.Equal(50m, to.decBalance);
        }

        [Fact]
        public void TrialBalanceAsAtTakesBackWhatWasPostedLater()
        {
            // Each balance of 150 is the 100 of journal 1 plus the 50 of journal 2, which is dated
            // after the as-at date passed below.
            _dal.Account_Save(new Account { intGLNumber = "1000", strDesc = "Bank", intAccType = 1, decBalance = 150m });
            _dal.Account_Save(new Account { intGLNumber = "4000", strDesc = "Sales", intAccType = 4, decBalance = 150m });
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                new SqlCommand("INSERT INTO tblJournal (lngJourID, dteJournalDate) VALUES (1, '2026-03-01'), (2, '2026-04-15');" +
                    "INSERT INTO tblJournalEnt (lngJourID, intGLNumber, decAmount) VALUES (1, '1000', 100), (1, '4000', -100), (2, '1000', 50), (2, '4000', -50)", cn).ExecuteNonQuery();
            }

            // Column 0 is the GL number and column 1 its amount; only journal 2, after the as-at
            // date, is expected to count, giving -50 for both accounts, while the query without a
            // date gives one row per account.
            var later = _dal.ucRptTrialBalLoadQuery_2(true, false, false, Guid.Empty, new DateTime(2026, 3, 31)).AsEnumerable()
                .ToDictionary(r => r.Field<string>(0), r => Convert.ToDecimal(r[1]));
            Assert.Equal(-50m, later["1000"]);
            Assert.Equal(-50m, later["4000"]);
            Assert.Equal(2, _dal.ucRptTrialBalLoadQuery_1(true, false, false, Guid.Empty).Rows.Count);
        }

        [Fact]
        public void AREnquiryAgesOpenDocumentsAndThosePaidSinceTheDate()
        {
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                // C1 has INV-1 open for 100, INV-2 settled by a payment before the since date,
                // INV-3 settled by a payment after it, and order SO-9 open at -25; INV-5 belongs
                // to C2.
                new SqlCommand("INSERT INTO tblCustTrans (lngCustTrID, strCustName, strInvDocID, strOrdDocID, intTransType, dteJournalDate, dteDueDate, bitSettled) VALUES " +
                    "(1, 'C1', 'INV-1', NULL, 1, '2026-01-10', '2026-02-10', 0), (2, 'C1', 'INV-2', NULL, 1, '2026-01-05', '2026-02-05', 1), " +
                    "(3, 'C1', 'INV-3', NULL, 1, '2026-01-07', '2026-02-07', 1), (4, 'C1', NULL, 'SO-9', 3, '2026-03-01', '2026-03-01', 0), (5, 'C2', 'INV-5', NULL, 1, '2026-01-10', '2026-02-10', 0);" +
                    "INSERT INTO tblInvoiceDoc (strInvDocID, strSalesName, intDept) VALUES ('INV-1', 'Anna', 2);" +
                    "INSERT INTO tblCustTransDT (lngCustTrID, intTransType, decAmount, dteJournalDate) VALUES (1, 1, 100, '2026-01-10'), (2, 1, 40, '2026-01-05'), (2, 2, -40, '2026-01-20'), " +
                    "(3, 1, 60, '2026-01-07'), (3, 2, -60, '2026-03-20'), (4, 2, -25, '2026-03-01'), (5, 1, 70, '2026-01-10')", cn).ExecuteNonQuery();
            }

            // Expected rows are INV-1, both lines of INV-3 and SO-9, whose order number fills the
            // invoice column; INV-2 is gone. Amounts give 100 + 60 - 60 - 25 = 75, and INV-1
            // carries the sales name from tblInvoiceDoc.
            var rows = _dal.GetAREnquiriesAgeAnalysis("C1", 3, new DateTime(2026, 12, 31), new DateTime(2026, 3, 1)).AsEnumerable().ToList();
            Assert.Equal(new[] { "INV-1", "INV-3", "INV-3", "SO-9" }, rows.Select(r => r.Field<string>("invoice")).OrderBy(x => x));
            Assert.Equal("Anna", rows.Single(r => r.Field<string>("invoice") == "INV-1").Field<string>("strSalesName"));
            Assert.Equal(75m, rows.Sum(r => Convert.ToDecimal(r["decAmount"])));
        }

        [Fact]
        public void DocumentTransactionsFilterByEntryOrDocumentDate()
        {
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                // The invoice's dteSystemDate lies inside the range and its dteJournalDate just
                // before it; the vendor payment has bitReversal set.
                new SqlCommand("INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C1', 'Cafe');" +
                    "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteSystemDate, dteJournalDate, decTotal, bitHistoryTrans) VALUES ('INV-1', 'C1', '2026-04-02', '2026-03-30', 115, 0);" +
                    "INSERT INTO tblVendPay (strSource, strVendName, dteSystemDate, dteJournalDate, decAmount, bitReversed, bitReversal) VALUES ('PAY-1', 'V1', '2026-04-03', '2026-04-03', 50, 0, 1)", cn).ExecuteNonQuery();
            }

            // With true the invoice is found by its system date, and column 6 of the first of four
            // tables joins customer code and description with " - "; the fourth table stays empty;
            // with false the first table is empty, the journal date lying outside.
            var byEntry = _dal.ucRptDocTransLoadQuery_1(true, new DateTime(2026, 4, 1), new DateTime(2026, 4, 30));
            Assert.Equal(4, byEntry.Tables.Count);
            Assert.Equal("C1 - Cafe", byEntry.Tables[0].Rows[0][6]);
            Assert.Equal(0, byEntry.Tables[3].Rows.Count);
            Assert.Equal(0, _dal.ucRptDocTransLoadQuery_1(false, new DateTime(2026, 4, 1), new DateTime(2026, 4, 30)).Tables[0].Rows.Count);
        }

        [Fact]
        public void CustomerIsFoundByPartOfADocumentNumber()
        {
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                new SqlCommand("INSERT INTO tblCustomers (strCustName, strCustDesc, strCity) VALUES ('C1', 'Cafe', 'Oslo'), ('C2', 'Bar', 'Bergen');" +
                    "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName) VALUES ('INV-0042', 'C1'); INSERT INTO tblOrderDoc (strOrdDocID, strCustName) VALUES ('SO-0042', 'C2'), ('SO-0007', 'C1')", cn).ExecuteNonQuery();
            }

            // "0042" is expected to match invoice INV-0042 of C1 and order SO-0042 of C2, in that
            // order, not SO-0007; each hit carries its own customer's fields, such as C2's city on
            // the second.
            var found = _dal.CustomerFromDocumentNo_Search("0042");
            Assert.Equal(new[] { "INV-0042", "SO-0042" }, found.Select(c => c.strDocumentNo));
            Assert.Equal("Bergen", found[1].strCity);
        }

        [Fact]
        public void DepartmentListRunsAsABareProcedureName()
        {
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                new SqlCommand("INSERT INTO tblDepartments (intDept, strDesc, bitInactive) VALUES (2, 'Sales', 0), (1, 'Admin', 1)", cn).ExecuteNonQuery();
            }

            // Both departments are expected, the inactive Admin included, with description in
            // column 1 and Admin before Sales, the reverse of insertion.
            var depts = _dal.ucRptListDeptOnLoadedBusinessLogic_1();
            Assert.Equal(new[] { "Admin", "Sales" }, depts.AsEnumerable().Select(r => r.Field<string>(1)));
        }

        [Fact]
        public void CentersBelowALocationLeaveOutInactiveOnes()
        {
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                // North has Shop with active Till and inactive Bar, and Depot with no third level;
                // South exists only as an inactive row.
                new SqlCommand("INSERT INTO tblCenters (strLvl1, strLvl2, strLvl3, bitInactive) VALUES ('North', 'Shop', 'Till', 0), ('North', 'Shop', 'Bar', 1), ('North', 'Depot', NULL, 0), ('South', 'Shop', NULL, 1)", cn).ExecuteNonQuery();
            }

            // Passes the level count as parts.Length, the backslash-joined path and the first two
            // parts or "", leaves the last two arguments empty, and returns column 0 of each row.
            Func<string, string[], bool, string[]> below = (loc, parts, inactive) => _dal.ucRptCenterBusinessLogicOnLoaded_1(true, inactive, parts.Length, loc,
                parts.ElementAtOrDefault(0) ?? "", parts.ElementAtOrDefault(1) ?? "", "", "").AsEnumerable().Select(r => r.Field<string>(0)).ToArray();
            // At the top only North is expected, South being inactive; under North only Depot, its
            // one row with no third level; under North\Shop with inactive included, Bar and Till
            // in name order.
            Assert.Equal(new[] { "North" }, below("", new[] { "" }, false));
            Assert.Equal(new[] { "Depot" }, below("North", new[] { "North" }, false));
            Assert.Equal(new[] { "Bar", "Till" }, below("North\\Shop", new[] { "North", "Shop" }, true));
        }

        [Fact]
        public void GrossProfitStatementTakesIncomeAccountsAndTheirMovements()
        {
            // Accounts of types 1, 4 and 5 each get a posting in one journal: -100 against 60 and
            // 40.
            _dal.Account_Save(new Account { intGLNumber = "1000", strDesc = "Bank", intAccType = 1 });
            _dal.Account_Save(new Account { intGLNumber = "4000", strDesc = "Sales", intAccType = 4 });
            _dal.Account_Save(new Account { intGLNumber = "5000", strDesc = "Purchases", intAccType = 5 });
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                new SqlCommand("INSERT INTO tblJournal (lngJourID, dteJournalDate) VALUES (1, '2026-03-01');" +
                    "INSERT INTO tblJournalEnt (lngJourID, intGLNumber, decAmount) VALUES (1, '4000', -100), (1, '5000', 60), (1, '1000', 40)", cn).ExecuteNonQuery();
            }

            // Only 4000 and 5000 are expected in the account list, 1000 left out, and the movement
            // of 4000 over the range is its single posting of -100.
            Assert.Equal(new[] { "4000", "5000" }, _dal.ucRptIncomeGPLoadQuery_1(true, false, false, Guid.Empty).AsEnumerable().Select(r => r.Field<string>(0)));
            var moved = _dal.ucRptIncomeGPLoadQuery_2(true, false, false, Guid.Empty, new DateTime(2026, 3, 1), new DateTime(2026, 3, 31)).AsEnumerable()
                .ToDictionary(r => r.Field<string>(0), r => Convert.ToDecimal(r[1]));
            Assert.Equal(-100m, moved["4000"]);
        }
    }
}
