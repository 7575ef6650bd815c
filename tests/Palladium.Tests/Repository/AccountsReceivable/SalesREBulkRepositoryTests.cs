// 012's SalesREBulkDB as the bulk recurring-invoice run reads it, on a CreateDB company database on
// the SQL Server stand-in: the entries' lines come back as sales lines with the items' stock
// settings and tax exemptions the run prices them with.
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Xunit;

namespace Palladium.Tests.Repository.AccountsReceivable
{
    /// <summary>
    /// The class shares the "SqlServer" xUnit collection, so its tests run one at a time against
    /// the fixture's server and are never parallel with other repository tests in that collection.
    /// </summary>
    [Collection("SqlServer")]
    public class SalesREBulkRepositoryTests
    {
        public SalesREBulkRepositoryTests(SqlServerFixture server)
        {
            // One batch seeds everything the bulk read needs. A single recurring entry totals 200
            // + 30 = 230 and has two lines. Two of the three items appear on those lines. One tax
            // exemption is tied to the second line's item. The third item, with a different type
            // and on no line, gives the read something it must leave out.
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblSalesRE (strREName, strCustName, decSubTotal, decVAT, decTotal, strPaidBy) VALUES ('RENT', 'C1', 200, 30, 230, 'On Account');" +
                "INSERT INTO tblSalesREDT (strREName, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, strUnit, decPriceEaInc, strTaxCode, decLineTotInc, intType, bitAllowPrcChg, decStockQty, strStockUnit) VALUES " +
                "('RENT', 1, 'OFFICE', 'MAIN', 'Office rent', 1, 'EA', 200, 'S', 200, 1, 1, 1, 'EA'), ('RENT', 2, 'PARK', 'MAIN', 'Parking', 2, 'EA', 15, 'S', 30, 1, 0, 2, 'EA');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, bitAllowPriceChg, decSellFromStock) VALUES ('OFFICE', 'Office rent', 4, 1, 1), ('PARK', 'Parking', 4, 0, 1), ('OTHER', 'Not recurring', 1, 0, 1);" +
                "INSERT INTO tblInvEx (strTaxName, strPartNumber) VALUES ('VAT', 'PARK')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task RecurringLinesComeBackAsSalesLinesWithTheirItems()
        {
            // The repository takes no connection argument, so it reads whatever database
            // RepositoryDatabase.Open made current in the constructor.
            var data = await new SalesREBulkDB().GetSalesREBulkProcessData();

            // Exactly one header is expected, and its Total must be the seeded 230, not a sum the
            // read works out from the lines.
            Assert.Equal(230m, Assert.Single(data.SalesREData).Total);
            // Each line keeps its quantity and its per-unit price: the second line is 2 at 15, not
            // its 30 line total. The allow-price-change flag has to come through as true on one
            // line and false on the other.
            Assert.Equal(new[] { ("RENT", "OFFICE", 1m, 200m, true), ("RENT", "PARK", 2m, 15m, false) },
                data.SalesREDTData.Select(l => (l.REName, l.Number, l.Qty, l.Price, l.IsAllowChngPrice)));
            // The part numbers are sorted before comparing because the read gives no promised
            // order. The seeded third item must not appear in the list.
            Assert.Equal(new[] { "OFFICE", "PARK" }, data.InvData.Select(i => i.PartNumber).OrderBy(p => p));
            Assert.True(data.InvData.Single(i => i.PartNumber == "OFFICE").IsAllowPriceChg);
            // The single seeded exemption has to come back carrying its tax name.
            Assert.Equal("VAT", Assert.Single(data.InvExData).TaxName);
            // No dimension rows are seeded, so an empty list is what the read gives on a company
            // with none.
            Assert.Empty(data.DimensionData);
        }
    }
}
