// 012's company setup repository on its local path, on a CreateDB company database on the SQL
// Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    [Collection("SqlServer")]
    public class CompanySetupRepositoryTests
    {
        /// <summary>
        /// Held so Read can check the logo options table that the repository does not return.
        /// </summary>
        readonly string _cnnString;

        public CompanySetupRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Returns the first column of the first row, or null when no row matches.
        /// </summary>
        object Read(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public async Task CompanyDetailsLogoOptionsAndLocationsAreSaved()
        {
            var db = new CompanySetupDB();
            await db.SaveCompany(new CompanyEntity { Name = "Acme", VAT = "4123-X", YearStarts = new DateTime(2026, 3, 1), YearEnds = new DateTime(2027, 2, 28) });
            // The second save changes only the name, and the test expects a single company row
            // holding "Acme Ltd", so a save updates the company rather than adding a row.
            await db.SaveCompany(new CompanyEntity { Name = "Acme Ltd", VAT = "4123-X", YearStarts = new DateTime(2026, 3, 1), YearEnds = new DateTime(2027, 2, 28) });
            // Eighteen flags with only index 7 set; the check below expects it to switch on the AR
            // invoice logo and leave the AP one off.
            var options = new bool[18];
            options[7] = true;
            await db.SaveCompanyDisplayLogo(options);
            await db.AddCompanyLoc(new CompanyLocEntity { LocName = "HQ", City = "Town" });
            // The old name "HQ" is passed as the key, so the edit can rename the location as well
            // as change its city.
            await db.EditCompanyLoc(new CompanyLocEntity { LocName = "Head office", City = "City" }, "HQ");

            var company = (await db.GetCompanyList()).Single();
            Assert.Equal(("Acme Ltd", "4123-X", new DateTime(2027, 2, 28)), (company.Name, company.VAT, company.YearEnds));
            Assert.Equal((false, true), ((bool)Read("SELECT bitLogoAPInvoices FROM tblCoLogoOpts"), (bool)Read("SELECT bitLogoARInvoices FROM tblCoLogoOpts")));
            Assert.Equal(new[] { ("Head office", "City") }, (await db.GetCompanyLocList()).Select(l => (l.LocName, l.City)));
            // The delete reports success as the string "1".
            Assert.Equal("1", await db.DeleteCompanyLoc("Head office"));
        }
    }
}
