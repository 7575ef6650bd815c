// 012's SalesPersonsDB on its local path, on a CreateDB company database on the SQL Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Helpers;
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
    public class SalesPersonsRepositoryTests
    {
        /// <summary>
        /// Used only for the invoice seeded in the middle of the test.
        /// </summary>
        readonly string _cnnString;

        /// <summary>
        /// Nothing is seeded at construction. The sales person and invoice are created inside the
        /// test.
        /// </summary>
        public SalesPersonsRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task SalesPersonEarnsCommissionByTheScaleAndKeepsDocumentsWhenRenamedButCannotBeDeleted()
        {
            var db = new SalesPersonsDB();
            // Creates a person with a period-one target of 1000 and a two-band scale: 5% from 0 to
            // 500, and 10% from 500 with a ValueTo of 0.
            await db.InsertToSalesPerson(new SalesPersonEntity { SalesName = "ANN", City = "Durban" }, new SalesPersonsTEntity { Period1 = 1000m },
                new CustomSalesPersonFEntity[0], new[] { new SalesPersonsCommissionEntity { ValueFrom = 0m, ValueTo = 500m, DiscPerc = 5m }, new SalesPersonsCommissionEntity { ValueFrom = 500m, ValueTo = 0m, DiscPerc = 10m } });
            // A second insert under the same name is refused.
            await Assert.ThrowsAsync<InvalidUserOperationException>(() => db.InsertToSalesPerson(new SalesPersonEntity { SalesName = "ANN" }, null, null, null));
            // Seeds an invoice for the person with an 800 subtotal and a 500 line cost.
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblInvoiceDoc (strInvDocID, strSalesName, strCustName, dteJournalDate, decSubTotal) VALUES ('INV1', 'ANN', 'C1', '2026-03-10', 800);" +
                "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, decLineTotExc, decCOGS) VALUES ('INV1', 1, 'P1', 800, 500)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }

            // Renames the person by passing OldSalesName, keeping the target and resending the
            // same scale.
            await db.UpdateToSalesPerson(new SalesPersonEntity { SalesName = "ANNE", OldSalesName = "ANN", City = "Durban" }, new SalesPersonsTEntity { Period1 = 1000m }, null,
                new[] { new SalesPersonsCommissionEntity { ValueFrom = 0m, ValueTo = 500m, DiscPerc = 5m }, new SalesPersonsCommissionEntity { ValueFrom = 500m, ValueTo = 0m, DiscPerc = 10m } });
            // Details and target are found under the new name.
            Assert.Equal("Durban", (await db.GetSalesPersonDetails("ANNE")).City);
            Assert.Equal(1000m, (await db.GetSalesPersonTargetDetails("ANNE")).Period1);

            // The report covers the month of the seeded invoice.
            var row = (await db.GetSalesPersonCommissionData(new SPCommissionReport { SQStart = new DateTime(2026, 3, 1), SQEnd = new DateTime(2026, 3, 31) }, false)).Single();
            // The invoice is reported under the new name, so the rename carried it across.
            Assert.Equal("ANNE", row.SalesPersonName);
            // The 800 sale takes the second band's 10% on the whole amount: 800 × 10% = 80.
            // Splitting it across bands (25 + 30) would give 55 instead.
            Assert.Equal(80m, row.Commission);
            // Margin is (800 − 500) / 800 × 100 = 37.5.
            Assert.Equal(37.5m, row.Margin);
            // Deleting the renamed person is refused with InvalidUserOperationException.
            await Assert.ThrowsAsync<InvalidUserOperationException>(() => db.DeleteSalesPerson("ANNE"));
        }
    }
}
