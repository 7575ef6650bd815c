// 012's POSBOMDB and DiscountDB on their local path, on a CreateDB company database on the SQL
// Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Tax;
using Palladium.DataAccess.Repository.PointOfSale;
using Xunit;

namespace Palladium.Tests.Repository.PointOfSale
{
    /// <summary>
    /// The constructor opens the database through RepositoryDatabase.Open, which points POSBOMDB
    /// and DiscountDB at it.
    /// </summary>
    [Collection("SqlServer")]
    public class POSItemsRepositoryTests
    {
        readonly string _cnnString;

        public POSItemsRepositoryTests(SqlServerFixture server)
        {
            // HAMPER is built from WINE×2 and CHOC×1 for a blank location, and from CHOC×3 for
            // SHOP2. Retail prices are 80 and 25. Only WINE has stock at SHOP1: 10 on hand worth
            // 500. DISC earns into 4900, the account flagged bitLinkSalesDisc.
            _cnnString = RepositoryDatabase.Open(server);
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblInv (strPartNumber, strDesc, strStockUnit, intGLRevenue) VALUES ('HAMPER', 'Gift hamper', 'EA', '4000'), ('WINE', 'Red wine', 'BTL', '4000'), ('CHOC', 'Chocolates', 'BOX', '4000'), ('DISC', 'Discount', 'EA', '4900');" +
                "INSERT INTO tblInvBOM (strPartNumber, strPartItemNumber, intQtyToUse, strLocName) VALUES ('HAMPER', 'WINE', 2, ''), ('HAMPER', 'CHOC', 1, ''), ('HAMPER', 'CHOC', 3, 'SHOP2');" +
                "INSERT INTO tblInvPrice (strPartNumber, strPricelist, uidPriceBasedID, decSelling) VALUES ('WINE', 'RETAIL', NEWID(), 80), ('CHOC', 'RETAIL', NEWID(), 25);" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decValue) VALUES ('WINE', 'SHOP1', 10, 500);" +
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, bitLinkSalesDisc) VALUES ('4000', 'Sales', 4, 0), ('4900', 'Discount allowed', 5, 1)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task HamperComponentsArePricedAndCostedAndKeptOnTheDocumentLine()
        {
            var db = new POSBOMDB();
            // SHOP1 has no rows of its own, so the blank-location rows are expected, ordered CHOC
            // before WINE.
            var components = (await db.GetItemBOM(new DateTime(2026, 3, 10), "HAMPER", "SHOP1", "", "", 0, 0, 1, "RETAIL")).ToList();
            Assert.Equal(new[] { "CHOC", "WINE" }, components.Select(c => c.PartItemNumber).ToArray());
            var wine = components.Single(c => c.PartItemNumber == "WINE");
            Assert.Equal(2m, wine.Qty);
            Assert.Equal(80m, wine.Selling);
            // GLCalc 50 is the SHOP1 stock value per unit: 500 / 10.
            Assert.Equal(50m, wine.GLCalc);
            // SHOP2 has its own row, so only CHOC×3 comes back. Location rows replace the blank
            // ones rather than adding to them.
            Assert.Equal(3m, (await db.GetItemBOM(new DateTime(2026, 3, 10), "HAMPER", "SHOP2")).Single().Qty);

            foreach (var c in components) { c.DocId = "INV7"; c.MainLineNo = 1; }
            Assert.True(await db.SaveSalesBOM(components, "1"));
            // Read back by document and line, the wine amount is 2 × 80 = 160.
            Assert.Equal(160m, (await db.GetItemBOM(DateTime.Today, "", "", "INV7", "1", 1)).Single(c => c.PartItemNumber == "WINE").Amount);

            // The AR discount lookup is expected to return the item whose revenue account carries
            // the sales discount flag: DISC through 4900.
            var discount = await new DiscountDB().GetTblAccountsByFormDiscountType(modTxFunctions.PL_TaxType.AR);
            Assert.Equal("DISC", discount.strPartNumber);
        }
    }
}
