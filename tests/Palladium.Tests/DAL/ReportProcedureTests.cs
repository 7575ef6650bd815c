// 010 Palladium.DAL report jobs (the SPRpt* procedures the ledger, comparative, budget, department and
// center reports of 001 read by position) on a company database made by the CreateDB script.
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Dal
{
    [Collection("SqlServer")]
    public class ReportProcedureTests
    {
        /// <summary>
        /// Connection string handed back by Open; the DAL and Run both use it, so the seed rows and
        /// the procedures see one database.
        /// </summary>
        readonly string _cnn;
        readonly Palladium.DAL.DAL _dal;
        /// <summary>
        /// The report year 2026: journal 1 (2025-12-20) falls before Start and journal 2
        /// (2026-01-10) falls inside the range.
        /// </summary>
        static readonly DateTime Start = new DateTime(2026, 1, 1), End = new DateTime(2026, 12, 31);

        /// <summary>
        /// xUnit builds a new instance for every test, so these seed inserts run again before each
        /// test on the database that Open returns.
        /// </summary>
        public ReportProcedureTests(SqlServerFixture server)
        {
            _cnn = Repository.RepositoryDatabase.Open(server);
            _dal = new Palladium.DAL.DAL(_cnn);
            // Seed: account 1000 opens at 100 this year, 40 in tblAccountsLY and 60 in department
            // 1. Journal 1 posts 5 to 1000 before the year starts. Journal 2 posts 25 to 1000 and
            // -25 to 4000, both in department 1. The ledger test below shows that a positive
            // amount reads as a debit.
            Run("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, decOpenBalance) VALUES ('1000', 'Bank', 0, 0, 1, 100);" +
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, decOpenBalance) VALUES ('4000', 'Sales', 4, 0, 30, 0);" +
                "INSERT INTO tblAccountsLY (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, decOpenBalance) VALUES ('1000', 'Bank', 0, 0, 1, 40);" +
                "INSERT INTO tblDepartments (intDept, strDesc) VALUES (1, 'Shop');" +
                "INSERT INTO tblAccountsDept (intGLNumber, intDept, decOpenBalance) VALUES ('1000', 1, 60);" +
                "INSERT INTO tblJournal (lngJourID, dteJournalDate, strSource) VALUES (1, '2025-12-20', 'J1');" +
                "INSERT INTO tblJournal (lngJourID, dteJournalDate, strSource) VALUES (2, '2026-01-10', 'INV1');" +
                "INSERT INTO tblJournalEnt (lngJourID, intLineNum, intGLNumber, decAmount, intDept) VALUES (1, 1, '1000', 5, 1);" +
                "INSERT INTO tblJournalEnt (lngJourID, intLineNum, intGLNumber, decAmount, intDept) VALUES (2, 1, '1000', 25, 1);" +
                "INSERT INTO tblJournalEnt (lngJourID, intLineNum, intGLNumber, decAmount, intDept) VALUES (2, 2, '4000', -25, 1)");
        }

        /// <summary>
        /// Opens a connection of its own for each call and runs the whole batch as one command,
        /// with no transaction and no result read back.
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

        [Fact]
        public void GeneralLedgerBringsTheBalanceForwardThenThePostingsOfTheRange()
        {
            var rows = _dal.ucRptGeneralLoadQuery_Final("1000,0", "Bank,0", Guid.Empty, Start, End, 0, 0, 0, true, false, false, false, false, true, false, 5, 6).Tables["tblReport"].Rows;

            Assert.Equal(2, rows.Count);
            // Row 0 (journal 0) is the balance brought forward: the opening 100 plus the 5 posted
            // before Start, which gives 105.
            Assert.Equal(0L, Convert.ToInt64(rows[0]["Journal"]));
            Assert.Equal(105m, rows[0]["Amount"]);
            // The in-range posting of journal 2: its positive 25 lands in Debits and leaves
            // Credits at 0.
            Assert.Equal(2L, Convert.ToInt64(rows[1]["Journal"]));
            Assert.Equal(25m, rows[1]["Debits"]);
            Assert.Equal(0m, rows[1]["Credits"]);

            // Leaving out the balances leaves the postings only.
            Assert.Equal(1, _dal.ucRptGeneralLoadQuery_Final("1000,0", "", Guid.Empty, Start, End, 0, 0, 0, true, false, false, false, false, true, true, 5, 6).Tables[0].Rows.Count);
        }

        [Fact]
        public void ComparativeBalanceSheetGivesBothYearsOpeningBalancesByPosition()
        {
            // Single() shows that these flags return account 1000 alone. Column 0 is the GL
            // number, column 4 is this year's opening 100, and column 5 is the 40 from
            // tblAccountsLY.
            var row = _dal.ucRptBalSheetCompLoadQuery_1(true, false, false, true, false, false, Guid.Empty, Guid.Empty).Rows.Cast<DataRow>().Single();

            Assert.Equal("1000", row[0]);
            Assert.Equal(100m, row[4]);
            Assert.Equal(40m, row[5]);
            Assert.Equal(1, row[6]);

            // The call takes only an end date, so both journals count: 5 + 25 = 30.
            var posted = _dal.ucRptBalSheetCompLoadQuery_3_1(true, false, false, Guid.Empty, End);
            Assert.Equal(30m, posted.Rows.Cast<DataRow>().Single(r => (string)r[0] == "1000")[1]);
        }

        [Fact]
        public void DepartmentTrialBalanceAddsTheDepartmentsPostingsToItsOpeningBalance()
        {
            // Department 1 up to End gives 60 opening + 5 + 25 = 90 in column 6 and nothing in
            // column 7. Columns 9 and 10 carry the department code and description.
            var row = _dal.ucRptTrialBalDeptLoadQuery_1("1", Guid.Empty, true, false, false, End, 1m).Rows.Cast<DataRow>().Single(r => (string)r[0] == "1000");

            Assert.Equal(90m, row[6]);
            Assert.Equal(0m, row[7]);
            Assert.Equal("1", row[9]);
            Assert.Equal("Shop", row[10]);
        }

        [Fact]
        public void NamedBudgetGivesItsPeriodsForTheChosenAccounts()
        {
            // A budget with figures only for account 4000, in periods 1 and 12.
            Run("INSERT INTO tblMultiBudgets (strBudgetName, strBudgetDesc) VALUES ('B26', 'Budget 2026');" +
                "INSERT INTO tblMultiBudgetsDT (strBudgetName, intGLNumber, decPeriod1, decPeriod12) VALUES ('B26', '4000', 10, 20)");

            // The account list goes in quoted and wrapped in zeros, exactly as written. Both
            // accounts come back in GL order, even though only 4000 has a budget line.
            var rows = _dal.ucRptFilterSubAccountsBusinessLogic_MultiGL("'0,1000,4000,0'", "B26").Rows.Cast<DataRow>().ToList();

            Assert.Equal(new[] { "1000", "4000" }, rows.Select(r => (string)r[0]));
            // Periods sit at columns 3 to 14, so period 1 is column 3 and period 12 is column 14.
            // Account 1000, with no budget line, reads 0 rather than DBNull.
            Assert.Equal(10m, rows[1][3]);
            Assert.Equal(20m, rows[1][14]);
            Assert.Equal(0m, rows[0][3]);
            // Only accounts with lines in the named budget are listed.
            Assert.Equal("4000", _dal.ucRptBudgets_MultiGL("B26", false).Rows.Cast<DataRow>().Single()[0]);
        }

        [Fact]
        public void BudgetScreensFindNoPreviousYearJournals()
        {
            // No row: the screens leave the previous year switched off.
            Assert.Equal(0, _dal.ucRptBusinessLogic_Loaded_2().Rows.Count);
            // The first cell holds 2026-01-10, the date of the seed's later journal.
            Assert.Equal(new DateTime(2026, 1, 10), _dal.ucRptBusinessLogic_Loaded_1().Rows[0][0]);
        }

        [Fact]
        public void CenterReportsTakeTheChosenCentersAllocations()
        {
            Run("INSERT INTO tblCenters (strLvl1, strLvl2, uidCenterID, decPeriod1R) VALUES ('North', 'Shop', '11111111-1111-1111-1111-111111111111', 100);" +
                "INSERT INTO tblCenters (strLvl1, uidCenterID) VALUES ('South', '22222222-2222-2222-2222-222222222222');" +
                "INSERT INTO tblCenterEnt (lngJourID, intLineNum, uidCenterID, decAmount) VALUES (2, 2, '11111111-1111-1111-1111-111111111111', -20)");

            // The center is chosen by "North~". The single summary row holds account 4000 in
            // column 0, the allocated -20 in column 2 and the level-1 name in column 3.
            var summary = _dal.ucRptCenterAllocSetupLoadQuery_1("North~", true, true, 0, 0, Start, End, "", "", "", "").Rows.Cast<DataRow>().Single();
            Assert.Equal("4000", summary[0]);
            Assert.Equal(-20m, summary[2]);
            Assert.Equal("North", summary[3]);
            // Choosing South, which has no center entries, returns no rows.
            Assert.Empty(_dal.ucRptCenterAllocSetupLoadQuery_1("South~", true, true, 0, 0, Start, End, "", "", "", "").Rows.Cast<DataRow>());

            // The sales line allocated 20 of 25 to centers: it shows as not fully allocated.
            var missing = _dal.ucRptCenterMisAllocSetupLoadQuery_1(Start, End, 4000, 4999, 5000, 9999, true, false).Rows.Cast<DataRow>().Single();
            Assert.Equal("4000", missing[0]);
        }

        [Fact]
        public void CurrencyRevaluationValuesTheForeignBalanceAtTheRateOfTheDate()
        {
            // The foreign currency revaluation wizard's figures for a US-dollar bank account holding
            // $100 booked at R1,500: the rate on the date is 16 rand a dollar (a later one is left out).
            Run("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency) VALUES ('1010', 'USD Bank', 0, 0, 1, 'USD');" +
                "INSERT INTO tblJournal (lngJourID, dteJournalDate, strSource) VALUES (3, '2026-02-01', 'FX1');" +
                "INSERT INTO tblJournalEnt (lngJourID, intLineNum, intGLNumber, decAmount, decAmountF) VALUES (3, 1, '1010', 1500, 100);" +
                "INSERT INTO tblCurrencyExc (strCurrency, dteDate, decRate) VALUES ('USD', '2026-06-01', 16);" +
                "INSERT INTO tblCurrencyExc (strCurrency, dteDate, decRate) VALUES ('USD', '2026-07-01', 20)");

            // Expected figures: foreign 100, local 1500, current rate 1500 / 100 = 15, and rate 16
            // from 2026-06-01, the last one not after 2026-06-30. The revaluation is 100 × 16 −
            // 1500 = 100.
            var row = _dal.GetForeignRevaluationDetails("GL", "1010", new DateTime(2026, 6, 30), "ZAR", false).Rows.Cast<DataRow>().Single();

            Assert.Equal(new[] { 100m, 1500m, 15m, 16m, 100m }, new[] { "ForeignAmount", "LocalAmount", "CurrentROE", "REO", "RevaluationAmount" }.Select(c => Convert.ToDecimal(row[c])).ToArray());
        }

        [Fact]
        public async Task TaxCodeMoveChangesTheCustomersOfTheOldCodeAndCountsThem()
        {
            Run("INSERT INTO tblCustomers (strCustName, strTaxCode) VALUES ('C1', 'S'); INSERT INTO tblCustomers (strCustName, strTaxCode) VALUES ('C2', 'S'); INSERT INTO tblCustomers (strCustName, strTaxCode) VALUES ('C3', 'E')");

            // Module 1, option 1 moves the customers on code S to Z. C1 and C2 carry S and C3
            // carries E, so two rows change.
            var moved = await new TaxesDB().TaxCodeUpdateProcess(new TaxCodeUpdateProcessSetEntity { Module = 1, Option = 1, TaxCodeFrom = "S", TaxCodeTo = "Z" });

            Assert.Equal(2, moved);
            // An area without tax codes on its lines changes nothing.
            Assert.Equal(0, await new TaxesDB().TaxCodeUpdateProcess(new TaxCodeUpdateProcessSetEntity { Module = 1, Option = 5, TaxCodeFrom = "Z", TaxCodeTo = "S" }));
        }
    }
}
