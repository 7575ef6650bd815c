// 012's SMS marketing repository on its local path, on a CreateDB company database on the SQL
// Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.SMS;
using Xunit;

namespace Palladium.Tests.Repository.SMS
{
    /// <summary>
    /// Joins the xUnit "SqlServer" collection, so this class shares one SqlServerFixture instance
    /// with the other classes in that collection and runs serially with them.
    /// </summary>
    [Collection("SqlServer")]
    public class SMSMarketingRepositoryTests
    {
        /// <summary>
        /// Connection string returned by RepositoryDatabase.Open, used only to seed rows with plain
        /// SQL before the repository is called.
        /// </summary>
        readonly string _cnnString;

        public SMSMarketingRepositoryTests(SqlServerFixture server)
        {
            // xUnit builds a new instance for each test method, so Open runs again before every
            // test.
            _cnnString = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task CampaignReachesCustomersWithACellNumberByTheChosenRule()
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblCustomers (strCustName, strCellPhone, strPricelist, strField2, strCurrency, decYTDPurch, decYTDPurchF) VALUES " +
                "('C1', '0821', 'RETAIL', 'GOLD', 'ZAR', 100, 0), ('C2', '0822', 'TRADE', 'GOLD', 'USD', 50, 5), ('C3', '', 'RETAIL', 'GOLD', 'ZAR', 1, 0);" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate) VALUES ('IN1', 'C1', '2026-03-02')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            // The repository is built without a connection string; the assertions depend on it
            // reading the database that Open prepared.
            var db = new SMSMarketingDB();
            DateTime start = new DateTime(2026, 3, 1), end = new DateTime(2026, 3, 31);

            var all = (await db.GetCustomers(true, false, false, false, false, "ZAR", null, start, end, 0, null)).ToList();
            // C3 is missing because its cell number is empty. C2 reports 5, the value in
            // decYTDPurchF rather than its 50 in decYTDPurch, while C1 reports its decYTDPurch of
            // 100.
            Assert.Equal(new[] { ("C1", 100m), ("C2", 5m) }, all.Select(c => (c.CustomerName, c.YTDPurchases)));
            // C1 and C3 are both on RETAIL, but only C1 has a cell number.
            Assert.Equal(new[] { "C1" }, (await db.GetCustomers(false, true, false, false, false, "ZAR", "RETAIL", start, end, 0, null)).Select(c => c.CustomerName));
            Assert.Equal(new[] { "C2" }, (await db.GetCustomers(false, false, false, true, false, "ZAR", null, start, end, 0, null)).Select(c => c.CustomerName));
            // All three customers carry GOLD in strField2, and the empty cell number again drops
            // C3.
            Assert.Equal(new[] { "C1", "C2" }, (await db.GetCustomers(false, false, false, false, true, "ZAR", null, start, end, 1, "GOLD")).Select(c => c.CustomerName));
            // Three rows holding GOLD come back as one value.
            Assert.Equal(new[] { "GOLD" }, await db.GetFieldData(1));
            Assert.Equal("Field 1", (await db.GetRecOptionFields()).First());
        }
    }
}
