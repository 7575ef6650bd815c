// 012's FreehandQuotesDB on its local path, on a CreateDB company database on the SQL Server stand-in.
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.AccountsReceivable
{
    /// <summary>
    /// Shares the SqlServer collection and its fixture, so it does not run in parallel with the
    /// other repository classes.
    /// </summary>
    [Collection("SqlServer")]
    public class FreehandQuotesRepositoryTests
    {
        /// <summary>
        /// Kept only for the direct approval query at the end of the test.
        /// </summary>
        readonly string _cnnString;

        /// <summary>
        /// Nothing is seeded. The quote is written into the database that Open returns.
        /// </summary>
        public FreehandQuotesRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task QuoteIsNumberedSavedWithItsLinesAndWaitsForApproval()
        {
            var db = new FreehandQuotesDB();
            // Saves a quote under the prefix FQ with one line, marked as needing approval. The
            // total of 115 is the line's 100 price plus 15 tax.
            var quote = await db.ProcessDocument(new SalesHelperEntity { QuSysNumber = "FQ", CustName = "C1", JournalDate = new DateTime(2026, 3, 10), Total = 115m, IsRequiredApproval = true,
                FreehandEntites = new ObservableCollection<FreehandQuotesEntity> { new FreehandQuotesEntity { PartNumber = "GATE", PartDesc = "Steel gate", Qty = 1m, Price = 100m, Amount = 115m, Tax = 15m, TaxCode = "S" } } });

            // The first quote gets the prefix plus 1, and the next system number afterwards is 2.
            Assert.Equal("FQ1", quote.DocumentNumber);
            Assert.Equal(2, await db.GetNextQuoteSystemNumber());
            Assert.Equal("GATE", (await db.GetOrderDocQDT("FQ1")).Single().PartNumber);
            // Approves the quote, passing the approver and true.
            await db.UpdateOrderDocQ("BOSS", "FQ1", true);
            // The WHERE clause also requires bitApproved = 1. If the flag were not set,
            // ExecuteScalar would return null and the assertion would fail.
            using (var cn = new System.Data.SqlClient.SqlConnection(_cnnString))
            using (var cmd = new System.Data.SqlClient.SqlCommand("SELECT strApprovedBy FROM tblOrderDocQ WHERE strOrdDocID = 'FQ1' AND bitApproved = 1", cn))
            {
                cn.Open();
                Assert.Equal("BOSS", cmd.ExecuteScalar());
            }
        }
    }
}
