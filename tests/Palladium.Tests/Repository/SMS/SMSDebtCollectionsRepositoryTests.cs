// 012's SMSDebtCollectionsDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: customers owing money by age of the debt, and the messages queued to them.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.SMS;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.SMS
{
    /// <summary>
    /// Opened through RepositoryDatabase.Open, so SMSDebtCollectionsDB uses this database.
    /// </summary>
    [Collection("SqlServer")]
    public class SMSDebtCollectionsRepositoryTests
    {
        private readonly string _connection;

        public SMSDebtCollectionsRepositoryTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
            // Journal and due dates are 45 days before today, so the debt's age stays the same
            // whenever the test runs.
            string due = DateTime.Today.AddDays(-45).ToString("yyyy-MM-dd");
            // Aging periods are 30, 60 and 90. C1 owes 150. C2's 100 is reversed by −100, netting
            // to 0.
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblCoOpts (intRecPeriod1, intRecPeriod2, intRecPeriod3) VALUES (30, 60, 90);" +
                "INSERT INTO tblCustomers (strCustName, strCellPhone, bitInactive) VALUES ('C1', '0821234567', 0), ('C2', '0830000000', 0);" +
                "INSERT INTO tblCustTrans (lngCustTrID, strCustName, dteJournalDate, dteDueDate) VALUES (1, 'C1', '" + due + "', '" + due + "'), (2, 'C2', '" + due + "', '" + due + "');" +
                "INSERT INTO tblCustTransDT (lngCustTrID, decAmount, bitReversed) VALUES (1, 150, 0), (2, 100, 0), (2, -100, 0)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task CustomersOwingAreListedByAgeAndMessagesQueued()
        {
            var db = new SMSDebtCollectionsDB();
            // Single shows that C2's zero balance leaves it off the list. C1's 150 is expected in
            // Period3 and nothing in Current.
            var debtor = (await db.GetAllDebtCollections()).Single();
            Assert.Equal("C1", debtor.CustomerName);
            Assert.Equal(150m, Convert.ToDecimal(debtor.Period3));
            Assert.Equal(0m, debtor.Current);
            // The period settings come back as one row whose first period is 30.
            Assert.Equal(30, (await db.GetDebtCollectionPeriods()).Single().RecPeriod1);

            // Queues a message to C1's cell number. It should be stored unprocessed with its text
            // unchanged.
            await db.AddDebtMessages(new List<SMSMessagesEntity> { new SMSMessagesEntity { CellNumber = debtor.CellPhone, Message = "Pay 150", SentBy = "Admin" } });
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand("SELECT strMessage FROM tblSMSMessages WHERE strCellNumber = '0821234567' AND bitProcessed = 0", cn))
            {
                cn.Open();
                Assert.Equal("Pay 150", cmd.ExecuteScalar());
            }
        }
    }
}
