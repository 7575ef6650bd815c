// The customer browser's age analysis lines (012's BrowserARDB on the stand-in): an invoice's lines
// with its receipt under the receipt's source, a document settled by the cut-off date left out, and
// an open sales order not yet posted, due on its required date.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Tests.Repository;
using Xunit;

namespace Palladium.Tests.ViewModels.AccountsReceivable
{
    [Collection("SqlServer")]
    public class CustomerAgeAnalysisTests
    {
        public CustomerAgeAnalysisTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblCustTrans (lngCustTrID, strCustName, strInvDocID, dteJournalDate, dteDueDate, intTransType, decInvAmount) VALUES " +
                "(1, 'A1', 'IN-1', '2026-03-01', '2026-03-31', 1, 100), (2, 'A1', 'IN-2', '2026-02-01', '2026-03-03', 1, 80);" +
                "INSERT INTO tblCustTransDT (lngCustTrID, lngCustPayID, dteJournalDate, decAmount, intTransType) VALUES " +
                "(1, NULL, '2026-03-01', 100, 0), (1, 7, '2026-03-10', -40, 1), (2, NULL, '2026-02-01', 80, 0), (2, 8, '2026-02-20', -80, 1);" +
                "INSERT INTO tblCustPay (lngCustPayID, strSource, strCustName) VALUES (7, 'RC-7', 'A1'), (8, 'RC-8', 'A1');" +
                "INSERT INTO tblOrderDoc (strOrdDocID, strCustName, dteJournalDate, dteRequired, intDocType, decTotal) VALUES ('SO-5', 'A1', '2026-03-15', '2026-04-15', 1, 60)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task OpenLinesAndUnpostedOrdersAreListedSettledOnesLeftOut()
        {
            var lines = (await new BrowserARDB().GetAgeAnalysisData("A1", 3, new DateTime(2026, 12, 31), new DateTime(2026, 3, 31), true)).ToList();

            Assert.Equal(new[] { "IN-1", "RC-7", "SO-5" }, lines.Select(l => l.SalesOrder));
            Assert.Equal(new[] { 100m, -40m, 60m }, lines.Select(l => l.InvAmount));
            Assert.Equal(new DateTime(2026, 4, 15), lines[2].DueDate);
        }
    }
}
