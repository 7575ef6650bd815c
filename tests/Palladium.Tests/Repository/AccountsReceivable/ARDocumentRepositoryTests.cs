// 012's receivables repositories that read customers' open documents (collection letters, the
// document info panel), on a CreateDB company database on the SQL Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Xunit;

namespace Palladium.Tests.Repository.AccountsReceivable
{
    /// <summary>
    /// Puts the class in the xUnit collection named SqlServer, so its tests do not run in parallel
    /// with other classes in that collection, and xUnit injects the collection's SqlServerFixture
    /// into the constructor.
    /// </summary>
    [Collection("SqlServer")]
    public class ARDocumentRepositoryTests
    {
        /// <summary>
        /// xUnit builds a new instance for each fact, so this seeding runs before every test. The
        /// string that RepositoryDatabase.Open returns serves as the connection string.
        /// </summary>
        public ARDocumentRepositoryTests(SqlServerFixture server)
        {
            string cnnString = RepositoryDatabase.Open(server);
            // One batch seeds the aging periods 30, 60 and 90 and two customers. C1 gets two
            // unsettled invoices: INV1 for 100, and INV2 for 250 less a 50 detail line, leaving
            // 200. C2's only invoice is flagged settled, and its detail lines net to zero (80 −
            // 80).
            using (var cn = new SqlConnection(cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblCoOpts (intRecPeriod1, intRecPeriod2, intRecPeriod3) VALUES (30, 60, 90);" +
                "INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C1', 'Customer one'), ('C2', 'Customer two');" +
                "INSERT INTO tblCustTrans (lngCustTrID, strCustName, strInvDocID, dteJournalDate, dteDueDate, intTransType, decInvAmount, bitSettled) VALUES " +
                "(1, 'C1', 'INV1', '2026-03-20', '2026-04-19', 1, 100, 0), (2, 'C1', 'INV2', '2026-01-15', '2026-02-14', 1, 250, 0), (3, 'C2', 'INV3', '2026-03-01', '2026-03-31', 1, 80, 1);" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, strTerm) VALUES ('INV1', 'C1', '30 Days'), ('INV2', 'C1', '30 Days');" +
                "INSERT INTO tblCustTransDT (lngCustTrID, dteJournalDate, decAmount, intTransType, bitReversed) VALUES (1, '2026-03-20', 100, 1, 0), (2, '2026-01-15', 250, 1, 0), (2, '2026-02-01', -50, 2, 0), (3, '2026-03-01', 80, 1, 0), (3, '2026-03-05', -80, 2, 0)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task CollectionLettersAgeWhatEachCustomerOwesByTheCompanyPeriods()
        {
            // C1 is the only letter expected, because C2's document is settled. TotalDue is 100 +
            // 200 = 300. INV1, not yet due at the as-at date, is Current. INV2's remaining 200
            // lands in Period3.
            var letters = (await new CollectionLettersDB().GetCollectionLettersList(new DateTime(2026, 4, 1))).ToList();
            // Assert.Single fails if C2, or a second row for C1, comes back.
            var c1 = Assert.Single(letters);
            Assert.Equal("C1", c1.CustName);
            Assert.Equal(300m, c1.TotalDue);
            Assert.Equal(100, c1.Current);
            Assert.Equal(200m, c1.Period3);
        }

        [Fact]
        public async Task DocumentInfoSplitsWhatIsOwingIntoCurrentAndOverdue()
        {
            // Both of C1's open documents come back in the order INV1, INV2. INV1 is not yet due,
            // so its 100 is all CurrentDue and none of it is Overdue. INV2's Total keeps the
            // original 250. Its AmountDue is 250 − 50 = 200, and all of that is overdue because
            // its due date has passed.
            var open = (await new SalesDocInfoDB().GetOverdueInvoices("C1", new DateTime(2026, 4, 1), false)).ToList();
            Assert.Equal(new[] { "INV1", "INV2" }, open.Select(d => d.Document));
            Assert.Equal(100m, open[0].CurrentDue);
            Assert.Equal(0m, open[0].Overdue);
            Assert.Equal(250m, open[1].Total);
            Assert.Equal(200m, open[1].AmountDue);
            Assert.Equal(200m, open[1].Overdue);
        }

        [Fact]
        public async Task BrowserListsThePeriodsTransactionsAfterTheOpeningBalance()
        {
            var db = new BrowserARDB();
            // The opening balance counts only C1's detail lines dated before the start date:
            // INV2's 250 and −50, giving 200. INV1 is dated later in the month and is left out.
            Assert.Equal(200m, (await db.GetCustomerTransactionsOpenBal("C1", 0, new DateTime(2026, 3, 1))).Single().Total);
            // Only INV1 falls inside the month, with 100. INV2's lines all lie before the start
            // date, so Single holds.
            var period = (await db.GetCustomerTransactions("C1", 0, false, false, new DateTime(2026, 3, 1), new DateTime(2026, 3, 31))).Single();
            Assert.Equal("INV1", period.InvDocID);
            Assert.Equal(100m, period.Total);
        }
    }
}
