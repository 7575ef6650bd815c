// 012's home page, statistics and summary repositories on their local path, on a CreateDB company
// database on the SQL Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.CommonAccess;
using Palladium.DataAccess.Repository.Home;
using Palladium.DataAccess.Repository.Summary;
using Xunit;

namespace Palladium.Tests.Repository.Home
{
    [Collection("SqlServer")]
    public class HomeRepositoryTests
    {
        readonly string _cnnString;

        public HomeRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        void Run(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task DocumentCountsSplitTheUsersOwnFromTheCompanys()
        {
            // IN3 falls in April, outside the March range. SO1 (type 1) is Ann's and SQ1 (type 2)
            // is Bob's. Task a is assigned to Ann and past due, b was entered by Ann with status 2
            // and a far due date, and c is Bob's alone.
            Run("INSERT INTO tblInvoiceDoc (strInvDocID, dteJournalDate, strUserName, decTotal) VALUES ('IN1', '2026-03-02', 'Ann', 100), ('IN2', '2026-03-05', 'Bob', 50), ('IN3', '2026-04-01', 'Ann', 7);" +
                "INSERT INTO tblOrderDoc (strOrdDocID, intDocType, dteJournalDate, strUserName, decTotal) VALUES ('SO1', 1, '2026-03-03', 'Ann', 30), ('SQ1', 2, '2026-03-03', 'Bob', 20);" +
                "INSERT INTO tblToDo (strTitle, strAssUser, strEntUser, intStatus, dteDateDue) VALUES ('a', 'Ann', 'Bob', 0, '2000-01-01'), ('b', 'Bob', 'Ann', 2, '2999-01-01'), ('c', 'Bob', 'Bob', 0, '2000-01-01')");

            var counts = await new MainHomeDB().GetSalesPurchaseDocumentsCount("Ann", new DateTime(2026, 3, 1), new DateTime(2026, 3, 31));

            // Ann's own figures come from IN1 only: 1 invoice and 100. The company's come from IN1
            // and IN2: 2 and 150. Counts come back as strings and amounts as decimals.
            Assert.Equal(("1", 100m, "2", 150m), (counts.SalesInvoiceCount, counts.SalesInvoiceAmount, counts.SalesInvoiceTotalCount, counts.SalesInvoiceTotalAmount));
            // Type 1 counts as an order and type 2 as a quote. Ann has the order but not the
            // quote, and each counts once company-wide.
            Assert.Equal(("1", "1", "0", "1"), (counts.SalesOrderCount, counts.SalesOrderTotalCount, counts.SalesQuoteCount, counts.SalesQuoteTotalCount));
            Assert.Equal((1, 1, 1), (counts.OpenTask, counts.InProgressTask, counts.OverdueTask));
        }

        [Fact]
        public async Task LostSalesCountReasonsAndTheQuotesThatBecameSales()
        {
            // All quotes fall in March. SQ1 to SQ4 are cleared and SQ5 is not; only SQ1 (PRICE)
            // and SQ4 (STOCK, Bob's) carry a reason.
            Run("INSERT INTO tblOrderDoc (strOrdDocID, intDocType, bitCleared, strSOReasonCode, dteSystemDate, strUserName) VALUES " +
                "('SQ1', 2, 1, 'PRICE', '2026-03-02', 'Ann'), ('SQ2', 2, 1, NULL, '2026-03-03', 'Ann'), ('SQ3', 2, 1, NULL, '2026-03-04', 'Ann'), ('SQ4', 2, 1, 'STOCK', '2026-03-04', 'Bob'), ('SQ5', 2, 0, NULL, '2026-03-04', 'Ann')");

            var mine = (await new MainHomeDB().GetLostSalesData(new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), "Ann")).ToList();
            var all = (await new MainHomeDB().GetLostSalesData(new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), "<<ALL>>")).ToList();

            // Ann's cleared quotes are SQ1 to SQ3, and two of them have no reason: 2 of 3 is
            // 66.7%, reported as 66. For everyone, 2 of the 4 cleared quotes give 50, and each
            // reason appears once. SQ5 counts in neither.
            Assert.Equal(new[] { ("PRICE", 1), ("Efficiency %", 66) }, mine.Select(r => (r.SalesDoc, r.SalesDocCount)));
            Assert.Equal(new[] { ("PRICE", 1), ("STOCK", 1), ("Efficiency %", 50) }, all.Select(r => (r.SalesDoc, r.SalesDocCount)));
        }

        [Fact]
        public async Task TransactionTabListsOneKindFromTheDateNewestFirst()
        {
            Run("INSERT INTO tblOrderDoc (strOrdDocID, intDocType, dteJournalDate, decTotal, decTotalF, strCurrency, bitIsForeign) VALUES " +
                "('SQ1', 2, '2026-03-02', 10, 0, 'ZAR', 0), ('SQ2', 2, '2026-03-09', 20, 2, 'USD', 1), ('SO1', 1, '2026-03-05', 30, 0, 'ZAR', 0), ('SQ0', 2, '2026-01-05', 5, 0, 'ZAR', 0)");
            var db = new MainHomeTransactionsDB();

            // Tab 5 lists quotes from 2026-03-01, newest first: SQ2 then SQ1. It leaves out the
            // order SO1 and SQ0 from January.
            var quotes = (await db.GetMainHomeTransactionData(5, new DateTime(2026, 3, 1))).ToList();

            Assert.Equal(new[] { "SQ2", "SQ1" }, quotes.Select(q => q.DocumentNumber));
            // SQ2 keeps its foreign flag and its foreign total of 2.
            Assert.True(quotes[0].IsForeign);
            Assert.Equal(2m, quotes[0].TotalF);
            // A tab number that the call does not handle throws ArgumentOutOfRangeException rather
            // than returning an empty list.
            await Assert.ThrowsAsync<ArgumentOutOfRangeException>(() => db.GetMainHomeTransactionData(8, new DateTime(2026, 3, 1)));
        }

        [Fact]
        public async Task StatisticsGiveEightRowsInTheOrderThePageReads()
        {
            // In March: IN1 by Ann, IN2 by Bob, and one customer payment by Bob.
            Run("INSERT INTO tblInvoiceDoc (strInvDocID, dteJournalDate, strUserName) VALUES ('IN1', '2026-03-02', 'Ann'), ('IN2', '2026-03-05', 'Bob');" +
                "INSERT INTO tblCustPay (lngCustPayID, dteJournalDate, strUserName) VALUES (1, '2026-03-02', 'Bob')");
            var db = new MyStatisticsDB();

            var mine = (await db.GetMyStatisticsDataForCurrentUser(new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), "Ann")).ToList();
            var all = (await db.GetMyStatisticsDataForAllUser(new DateTime(2026, 3, 1), new DateTime(2026, 3, 31))).ToList();

            // Eight rows come back even when counts are zero. Row 3 counts invoices (Ann 1, all
            // users 2). Row 4 counts the customer payment, which is Bob's, so only the all-users
            // call shows it.
            Assert.Equal(new[] { 0, 0, 0, 1, 0, 0, 0, 0 }, mine.Select(r => r.SalesDocCount));
            Assert.Equal(new[] { 0, 0, 0, 2, 1, 0, 0, 0 }, all.Select(r => r.SalesDocCount));
            Assert.Equal("Sales Invoices", all[3].SalesDoc);
        }

        [Fact]
        public async Task SummaryChartsRevenueAndCostOfSalesByMonth()
        {
            // Account 4000 is type 4, while 5000 and 5100 are type 5 with classes 35 and 40.
            // Journal 1 is in March and journal 2 in April.
            Run("INSERT INTO tblAccounts (intGLNumber, intAccType, intAccClass, decBalance) VALUES ('4000', 4, 30, 300), ('5000', 5, 35, 80), ('5100', 5, 40, 9);" +
                "INSERT INTO tblJournal (lngJourID, dteJournalDate) VALUES (1, '2026-03-02'), (2, '2026-04-02');" +
                "INSERT INTO tblJournalEnt (lngJourID, intGLNumber, decAmount) VALUES (1, '4000', 100), (2, '4000', 200), (1, '5000', 80), (2, '5100', 9)");
            var db = new SummaryDB();

            // Argument 10 gives revenue by month: 4000's 100 in month 3 and 200 in month 4.
            // Argument 12 gives cost of sales: only 5000's 80 in month 3, leaving out 5100's 9 in
            // April.
            var revenue = (await db.GetSummaryDetailDataCY(10)).ToList();
            var costOfSales = (await db.GetSummaryDetailDataCY(12)).ToList();

            // Profit comes back as a string, so it is parsed and formatted without decimals before
            // the comparison.
            Assert.Equal(new[] { (3, "100"), (4, "200") }, revenue.Select(r => (r.Month, decimal.Parse(r.Profit).ToString("0"))));
            Assert.Equal(new[] { (3, 80m) }, costOfSales.Select(r => (r.Month, r.Expense)));
            // The only type 4 account holds a stored balance of 300.
            Assert.Equal(300m, (await db.GetAccountDetailsList()).Where(a => a.AccType == 4).Sum(a => a.Balance));
        }
    }
}
