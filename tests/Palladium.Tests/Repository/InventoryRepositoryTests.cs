// 012's price-check and journal-code repositories on their local path, on a CreateDB company
// database on the SQL Server stand-in.
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository
{
    /// <summary>
    /// Shares the SqlServer collection's fixture; each test seeds its own rows in a fresh instance.
    /// </summary>
    [Collection("SqlServer")]
    public class InventoryRepositoryTests
    {
        readonly string _cnnString;

        public InventoryRepositoryTests(SqlServerFixture server)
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
        public async Task PriceCheckSeesOnlyItemsOfCategoriesTheUserMayUse()
        {
            // OPEN has no security row, SAFE is granted to one user only, and only P2 has stock, 3
            // units at MAIN.
            Run("INSERT INTO tblInvCat (strCategory) VALUES ('OPEN'); INSERT INTO tblInvCat (strCategory) VALUES ('SAFE'); INSERT INTO tblInvCatSec (strCategory, strUserName) VALUES ('SAFE', 'ann');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, strCategory) VALUES ('P1', 'Bolt', 'OPEN'); INSERT INTO tblInv (strPartNumber, strDesc, strCategory) VALUES ('P2', 'Safe', 'SAFE');" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand) VALUES ('P2', 'MAIN', 3)");
            var db = new PriceCheckDB();

            // An item in an unsecured category counts 1 for any user; an item in a secured one
            // counts 1 only for the granted user.
            Assert.Equal(1, await db.GetInvCatSecCount("P1", "bob"));
            Assert.Equal(1, await db.GetInvCatSecCount("P2", "ann"));
            // No count means the price check refuses the item (UserPrivilegeException).
            Assert.Equal(0, await db.GetInvCatSecCount("P2", "bob"));
            // The stock query returns a single row, MAIN's, for the granted user.
            Assert.Equal(3m, (await db.GetInventoryStockData("P2", "ann")).Single().OnHand);
        }

        [Fact]
        public async Task JournalCodeKeepsItsExemptionsWhenRenamedAndGoesWithThem()
        {
            var db = new InvJournalCodesDB();
            // The exemptions go in as one comma-separated string, here two tax names.
            await db.AddInvJournal(new InvEntity { PartNumber = "RENT", Desc = "Rent" }, "6100", "VAT,LEVY");
            // Renames RENT to RENTAL, keeps expense account 6100 and cuts the exemptions to VAT
            // alone.
            await db.EditInvJournal(new InvEntity { PartNumber = "RENTAL", Desc = "Rental" }, "RENT", "6100", "VAT");

            Assert.Equal("6100", (await db.GetJournalCodeData("RENTAL")).ExpAcct);
            // The old name no longer resolves, and no exemption rows are left under it.
            Assert.Null(await db.GetJournalCodeData("RENT"));
            Assert.Equal(new[] { "VAT" }, await db.GetInvExempts("RENTAL"));
            Assert.Empty(await db.GetInvExempts("RENT"));
            // Deletion answers the string "True" and takes the remaining exemption rows with it.
            Assert.Equal("True", await db.DeleteInvJournal("RENTAL"));
            Assert.Empty(await db.GetInvExempts("RENTAL"));
        }
    }
}
