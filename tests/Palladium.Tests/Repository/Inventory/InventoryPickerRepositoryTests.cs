// 012's inventory picker and tax code repositories on their local path, on a CreateDB company
// database on the SQL Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Xunit;

namespace Palladium.Tests.Repository.Inventory
{
    /// <summary>
    /// Shares the SqlServer collection's fixture, and its tests run one at a time with the other
    /// classes in that collection.
    /// </summary>
    [Collection("SqlServer")]
    public class InventoryPickerRepositoryTests
    {
        readonly string _cnnString;

        /// <summary>
        /// Each test seeds its own rows; xUnit builds a new instance, and so fetches the connection
        /// string again, for every test.
        /// </summary>
        public InventoryPickerRepositoryTests(SqlServerFixture server)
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
        public async Task CategoriesKeptForSomeUsersAreHiddenFromOthersOutsideToolsMode()
        {
            // FOOD and TOOLS are active and OLD is inactive; only TOOLS has a security row,
            // granting it to one user.
            Run("INSERT INTO tblInvCat (strCategory, bitInactive) VALUES ('FOOD', 0), ('TOOLS', 0), ('OLD', 1); INSERT INTO tblInvCatSec (strCategory, strUserName) VALUES ('TOOLS', 'Ann')");
            var db = new InventoryPickerDB();

            // OLD never appears; the granted user sees TOOLS, while the other user gets it only
            // when the second argument is true.
            Assert.Equal(new[] { "FOOD", "TOOLS" }, await db.GetInventoryCategoryList("Ann", false));
            Assert.Equal(new[] { "FOOD" }, await db.GetInventoryCategoryList("Bob", false));
            Assert.Equal(new[] { "FOOD", "TOOLS" }, await db.GetInventoryCategoryList("Bob", true));
        }

        [Fact]
        public async Task ItemPageCarriesThePriceOfTheListInForceAndTheTotal()
        {
            var id = Guid.NewGuid();
            // A1 and B1 are type-1 items while S1 is type 4; one RETAIL price list spans the year
            // and prices only A1, at 9.5.
            Run("INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, decSumAvail) VALUES ('A1', 'Apple', 1, 'FOOD', 5), ('B1', 'Bread', 1, 'FOOD', 2), ('S1', 'Service', 4, 'FOOD', 0);" +
                "INSERT INTO tblPriceListsByDate (uidPriceBasedID, strPricelist, dteStartDate, dteFinishDate) VALUES ('" + id + "', 'RETAIL', '2026-01-01', '2026-12-31');" +
                "INSERT INTO tblInvPrice (strPartNumber, strPricelist, uidPriceBasedID, decSelling) VALUES ('A1', 'RETAIL', '" + id + "', 9.5)");

            // The date falls inside the price list's range, so its price is the one in force.
            var items = (await new InventoryPickerDB().GetInvByCriteria("1", "RETAIL", "<<All Locations>>", new DateTime(2026, 6, 1), 0, 10, 1, "")).ToList();

            // S1 is left out; A1 carries its selling price and available quantity, and each row
            // carries the total count of matching rows, here 2.
            Assert.Equal(new[] { "A1", "B1" }, items.Select(i => i.PartNumber));
            Assert.Equal(("Apple", 9.5m, 5m, 2), (items[0].Description, items[0].Selling, items[0].SumAvail, items[0].TotalRows));
        }

        [Fact]
        public async Task TaxCodesOfAJournalIncludeThoseForAllJournals()
        {
            // ALL has allowed-journals value 0, SAL 1 and PUR 2; SAL is tied to the VAT definition
            // with status 1.
            Run("INSERT INTO tblTaxCodes (strTaxCode, strDescription, intAllowedJournals) VALUES ('ALL', 'Any', 0), ('SAL', 'Sales', 1), ('PUR', 'Purchases', 2);" +
                "INSERT INTO tblTaxDef (strTaxName, intSalesAcct, intPurchAcct) VALUES ('VAT', '2200', '2210'); INSERT INTO tblTaxCodeExt (strTaxCode, strTaxName, intStatus) VALUES ('SAL', 'VAT', 1)");
            var db = new TaxCodeAccessDB();

            // Asking for journal 1 returns its own code plus the code marked 0, and not PUR.
            Assert.Equal(new[] { "ALL", "SAL" }, (await db.GetTaxCodesByJournals(1)).Select(t => t.TaxCode));
            var definition = (await db.GetTaxCodeDefinitionByCode("SAL")).Single();
            Assert.Equal(("VAT", 1, "2200", "2210"), (definition.TaxName, definition.TaxStatus, definition.SalesAcct, definition.PurchAcct));
            // An unknown name gives null rather than an empty result.
            Assert.Null(await db.GetTaxCodeByName("NONE"));
        }
    }
}
