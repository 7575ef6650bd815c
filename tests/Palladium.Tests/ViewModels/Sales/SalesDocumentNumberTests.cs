// The numbers the sales screen (SalesViewModel.GetNextDocNumber) gives a new document, read
// through 012's SalesDB on the stand-in: the next one after the highest kept in tblLastIDs, per
// document kind, and further on by the increment the screen passes when a number is taken.
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Tests.Repository;
using Xunit;

namespace Palladium.Tests.ViewModels.Sales
{
    [Collection("SqlServer")]
    public class SalesDocumentNumberTests
    {
        private readonly string _connection;

        public SalesDocumentNumberTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
        }

        private void Execute(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task EachKindCountsOnFromItsOwnLastNumber()
        {
            var db = new SalesDB();
            Assert.Equal("IN-00000001", await db.GetInvoiceNumber(0));

            Execute("INSERT INTO tblLastIDs (lngInvNumber, lngSONumber, lngQuoteNumber, lngCRNumber) VALUES (41, 7, 123456789, 0)");

            Assert.Equal("IN-00000042", await db.GetInvoiceNumber(0));
            Assert.Equal("IN-00000044", await db.GetInvoiceNumber(2));
            Assert.Equal("SO-00000008", await db.GetOrderNumber(0));
            Assert.Equal("CR-00000001", await db.GetCRNumber(0));
            Assert.Equal("QU-123456790", await db.GetQuoteNumber(0));
        }
    }
}
