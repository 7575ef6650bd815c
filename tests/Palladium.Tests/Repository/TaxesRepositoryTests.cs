// 012's taxes repository on its local path, on a CreateDB company database on the SQL Server
// stand-in.
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository
{
    [Collection("SqlServer")]
    public class TaxesRepositoryTests
    {
        readonly string _cnnString;

        public TaxesRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Opens a fresh connection for each call and runs a statement that returns no rows, for
        /// seeding.
        /// </summary>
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
        public async Task TaxCodeChargesItsAuthoritiesAndTakesTheDefaultFromTheOthers()
        {
            // The GL accounts are seeded so the authority's account numbers resolve to the names
            // checked below.
            Run("INSERT INTO tblAccounts (intGLNumber, strDesc) VALUES ('2100', 'VAT Input'); INSERT INTO tblAccounts (intGLNumber, strDesc) VALUES ('2200', 'VAT Output')");
            var db = new TaxesDB();
            await db.AddTaxDefination(new TaxDefEntity { TaxName = "VAT", PurchaseAccountNo = "2100", SalesAccountNo = "2200" });
            await db.AddTaxCode(new TaxCodeEntity { TaxCode = "S", Description = "Standard", IsDefCustomer = true });
            // This code is also flagged as the customer default; the later assertion finds the
            // first code's flag cleared, so only one code keeps it.
            await db.AddTaxCode(new TaxCodeEntity { TaxCode = "Z", Description = "Zero", AllowedJournalsCode = 1, IsDefCustomer = true });
            // Links Z to the VAT authority at a rate of 15, with tax included in the price.
            await db.AddTaxCodeExt(new TaxCodeExtEntity { TaxCode = "Z", TaxName = "VAT", Rate = 15m, IsIncluded = true, Status = 0 });

            var authority = (await db.GetAllTaxDef()).Single();
            Assert.Equal("VAT Input", authority.PurchaseAccountName);
            Assert.Equal("VAT Output", authority.SalesAccountName);
            var codes = (await db.GetAllTaxCodes()).ToList();
            Assert.Equal(new[] { false, true }, codes.Select(c => c.IsDefCustomer));
            // DisplayName joins the code and the description with " - ".
            Assert.Equal("Z - Zero", codes[1].DisplayName);
            Assert.Equal(1, codes[1].AllowedJournalsCode);
            var ext = (await db.GetTaxCodeExt("Z")).Single();
            Assert.Equal(15m, ext.Rate);
            Assert.True(ext.IsIncluded);
            // The update screen runs with the bare code it gets as Description.
            Assert.Equal(new[] { "S", "Z" }, (await db.GetTaxCodeData()).Select(c => c.Description));

            // An authority a code charges is kept; renamed, the code follows it.
            Assert.Equal(1, await db.GetTaxDefReferences("VAT"));
            // The old name VAT is passed separately because the name itself changes to GST.
            await db.EditTaxDefination(new TaxDefEntity { TaxName = "GST", PurchaseAccountNo = "2100", SalesAccountNo = "2200" }, "VAT");
            Assert.Equal("GST", (await db.GetTaxCodeExt("Z")).Single().TaxName);
            await db.DeleteTaxCodeExtRecord("Z");
            // Once Z's link is deleted, nothing references GST any more, and the authority is
            // deleted next.
            Assert.Equal(0, await db.GetTaxDefReferences("GST"));
            await db.DeleteTaxDefination("GST");
            // With the only authority deleted, the authority list for customers is empty.
            Assert.Empty(await db.GetTaxDefForCustomer());
        }
    }
}
