// 007 RennoLia's jobs on a company database made by the CreateDB script on the SQL Server stand-in.
using System.Data.SqlClient;
using System.Linq;
using RennoLia;
using Xunit;

namespace Palladium.Tests.Schema
{
    [Collection("SqlServer")]
    public class RennoLiaTests
    {
        /// <summary>
        /// Builds a company database from the CreateDB script and points the library's static
        /// connection string at it, which every RennoLia call below reads. The Single and Empty
        /// checks rely on each test starting with no accounts or items.
        /// </summary>
        public RennoLiaTests(SqlServerFixture server)
        {
            staticSettings.CnnString = CompanyDatabase.Create(server, "CreateDB");
            // Home currency row that account reads join to; the strCurrName and bitHome asserts
            // come from here, not from the account.
            Exec("INSERT INTO tblCurrency (strCurrency, strCurrName, strCurrSymbol, intDecimals, bitHome) VALUES ('ZAR', 'Rand', 'R', 2, 1)");
        }

        /// <summary>
        /// Opens a fresh connection for each statement on the static connection string, for setup
        /// rows that the library has no insert for.
        /// </summary>
        static void Exec(string sql)
        {
            using (var cn = new SqlConnection(staticSettings.CnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Fixed field values that the read-back tests assert one by one, such as balance 12.5 and
        /// cheque number 1001.
        /// </summary>
        static tblAccounts Account(string number, string desc) =>
            new tblAccounts { intGLNumber = number, strDesc = desc, intAccType = 1, strCurrency = "ZAR", decBalance = 12.5m, bitBank = true, intCheqNumber = 1001 };

        [Fact]
        public void AddedAccountIsReadBackWithItsCurrency()
        {
            var db = new tblAccounts();
            // The insert returns the affected row count, 1.
            Assert.Equal(1, db.InserttblAccounts(Account("1000", "Bank")));

            var read = db.GettblAccounts().Single();
            Assert.Equal("1000", read.intGLNumber);
            Assert.Equal("Bank", read.strDesc);
            Assert.Equal(12.5m, read.decBalance);
            Assert.True(read.bitBank);
            Assert.Equal(1001, read.intCheqNumber);
            // Neither value is set on the account. They come from the tblCurrency row matched by
            // ZAR.
            Assert.Equal("Rand", read.strCurrName);
            Assert.True(read.bitHome);
        }

        [Fact]
        public void UpdateWritesTheAccountFields()
        {
            var db = new tblAccounts();
            db.InserttblAccounts(Account("1000", "Bank"));
            var acc = Account("1000", "Main bank");
            acc.bitInactive = true;
            // Same GL number with a new description and inactive flag; the read shows the existing
            // row was changed in place.
            db.UpdatetblAccounts(acc);

            var read = db.GettblAccounts().Single();
            Assert.Equal("Main bank", read.strDesc);
            Assert.True(read.bitInactive);
        }

        [Fact]
        public void CriteriaSearchMatchesNumberPrefixAndDescription()
        {
            var db = new tblAccounts();
            db.InserttblAccounts(Account("1000", "Bank"));
            db.InserttblAccounts(Account("1100", "Petty cash"));
            db.InserttblAccounts(Account("2000", "Creditors"));

            // The number "1" matches 1000 and 1100 as a prefix but not 2000, returned in number
            // order. "cash" matches inside "Petty cash", so the description match is not a prefix
            // match.
            Assert.Equal(new[] { "1000", "1100" }, db.GettblAccountsByCriteria(new tblAccounts { intGLNumber = "1" }).Select(a => a.intGLNumber));
            Assert.Equal("1100", db.GettblAccountsByCriteria(new tblAccounts { strDesc = "cash" }).Single().intGLNumber);
        }

        [Fact]
        public void UpsertAddsThenUpdates()
        {
            var db = new tblAccounts();
            // The first call adds 3000 and the second finds it and updates it; Single proves no
            // second row was made.
            db.UpserttblAccounts(Account("3000", "Capital"));
            db.UpserttblAccounts(Account("3000", "Share capital"));

            Assert.Equal("Share capital", db.GettblAccounts().Single().strDesc);
        }

        [Fact]
        public void DeleteRemovesTheAccount()
        {
            var db = new tblAccounts();
            db.InserttblAccounts(Account("1000", "Bank"));
            // Delete is given a newly built account with the same values, not the object that was
            // inserted.
            db.DeletetblAccounts(Account("1000", "Bank"));

            Assert.Empty(db.GettblAccounts());
        }

        /// <summary>
        /// Builds an item with its type as text; the same date fills the sale, purchase and update
        /// dates.
        /// </summary>
        static tblInv Item(string number, string type, string category = "GEN")
        {
            var today = System.DateTime.Today;
            return new tblInv { strPartNumber = number, strDesc = "Item " + number, intType = type, strCategory = category, intExpAcct = "5000", dteDateLastSale = today, dteLastPurchase = today, dteLastUpdated = today };
        }

        [Fact]
        public void ItemListPagesAndSearchesTheItemsOfOneType()
        {
            var db = new tblInv();
            foreach (var n in new[] { "A1", "A2", "A3", "B1" })
                db.InserttblInv(Item(n, n == "B1" ? "4" : "1"));

            var query = new tblInv { intType = "1" };
            // Three of the four items have type "1"; B1 has type "4".
            Assert.Equal(3, db.GettblInvByTypeCount("1", "2026-01-01", "<<All Locations>>", 0));
            // With two per page, page 2 holds only A3, while intRecordCount still reports all
            // three matches.
            var page2 = db.GettblInvByType(query, "2026-01-01", "<<All Locations>>", 0, 2, 2);
            Assert.Equal("A3", page2.Single().strPartNumber);
            Assert.Equal(3, page2.Single().intRecordCount);
            // A comma list of types returns items of both types, in part-number order.
            Assert.Equal(new[] { "A1", "A2", "A3", "B1" }, db.GettblInvByType(new tblInv { intType = "1,4" }, "2026-01-01", "", 0).Select(i => i.strPartNumber));
            // The search text narrows the first page of 25 to the single item A2.
            Assert.Equal("A2", db.GettblInvByType(query, "2026-01-01", "", 0, 25, 1, "A2").Single().strPartNumber);
        }

        [Fact]
        public void AllItemsAreReadWithTheirTypeAsText()
        {
            var db = new tblInv();
            db.InserttblInv(Item("A1", "1"));

            var read = db.GettblInv("<<All Locations>>").Single();
            // intType and intExpAcct are strings on tblInv, so they come back as "1" and "5000".
            Assert.Equal("1", read.intType);
            Assert.Equal("5000", read.intExpAcct);
        }

        [Fact]
        public void VendorItemCodesAreAddedSearchedAndDeletedById()
        {
            new tblInv().InserttblInv(Item("A1", "1"));
            var db = new tblInvVend();
            // The returned id must equal the lngID of the row found below, and delete works from
            // that row.
            int id = db.InserttblInvVend(new tblInvVend { strPartNumber = "A1", strVendName = "Acme", strItemCode = "AC-1", decPrice = 3m });
            db.InserttblInvVend(new tblInvVend { strPartNumber = "A1", strVendName = "Other", strItemCode = "OT-1" });

            var found = db.GettblInvVendByCriteria(new tblInvVend { strVendName = "Acme" }).Single();
            Assert.Equal(id, found.lngID);
            Assert.Equal("AC-1", found.strItemCode);
            db.DeletetblInvVend(found);
            Assert.Equal("Other", db.GettblInvVend().Single().strVendName);
        }

        [Fact]
        public void CategoryWithSecurityRowsIsOnlyForItsUsers()
        {
            new tblInvCat().InserttblInvCat(new tblInvCat { strCategory = "SEC", strDesc = "Secured" });
            new tblInv().InserttblInv(Item("A1", "1", "SEC"));
            // With no tblInvCatSec rows for SEC, any user may use the item.
            Assert.True(tblInvCat.IsCatForUSer("A1", "Anna"));

            // Once SEC has a security row, only the users listed for it pass.
            Exec("INSERT INTO tblInvCatSec (strCategory, strUserName) VALUES ('SEC', 'Bert')");
            Assert.False(tblInvCat.IsCatForUSer("A1", "Anna"));
            Assert.True(tblInvCat.IsCatForUSer("A1", "Bert"));
        }

        [Fact]
        public void DimensionLinesAreReadWithTheirProfile()
        {
            new tblDimensionProfiles().InserttblDimensionProfiles(new tblDimensionProfiles { strDimProCode = "P1", strDescription = "Profile", intRoundingDecimals = 2 });
            new tblDimProLines().InserttblDimProLines(new tblDimProLines { strDimProCode = "P1", intLineNo = 1, strLineDesc = "Length", bitVisible = true });

            // The line read back carries its profile's description and rounding, so the read joins
            // profile rows by strDimProCode.
            var line = new tblDimProLines().GettblDimProLines().Single();
            Assert.Equal("Length", line.strLineDesc);
            Assert.Equal("Profile", line.strDescription);
            Assert.Equal(2, line.intRoundingDecimals);
        }
    }
}
