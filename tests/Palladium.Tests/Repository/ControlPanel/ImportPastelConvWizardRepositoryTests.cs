// 012's ImportPastelConvWizardDB on its local path, on a CreateDB company database on the SQL
// Server stand-in: the customer screen's category and sales person lists, and the wizard's
// comparison of the staged customers with the company's.
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    [Collection("SqlServer")]
    public class ImportPastelConvWizardRepositoryTests
    {
        private readonly string _connectionString;

        public ImportPastelConvWizardRepositoryTests(SqlServerFixture server)
        {
            _connectionString = RepositoryDatabase.Open(server);
        }

        private void Run(string sql)
        {
            using (var cn = new SqlConnection(_connectionString))
            {
                cn.Open();
                new SqlCommand(sql, cn).ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task CustomerCategoriesAndSalesPersonsComeFromTheCompany()
        {
            Run("INSERT INTO tblCustomerCat (strCustCategory, strDesc, bitInactive) VALUES ('RETAIL', 'Retail', 0), ('OLD', 'Old', 1); " +
                "INSERT INTO tblSalesPersons (strSalesName, bitInactive) VALUES ('Anna', 0), ('Bo', 1)");
            var db = new ImportPastelConvWizardDB();

            var categories = (await db.GetCustomersCatList()).ToList();
            var persons = (await db.GetSalesPersonsList()).ToList();

            Assert.Equal("Retail", categories.Single(c => c.CustCategory == "RETAIL").Desc);
            Assert.True(categories.Single(c => c.CustCategory == "OLD").Inactive);
            Assert.False(persons.Single(p => p.SalesName == "Anna").Inactive);
            Assert.True(persons.Single(p => p.SalesName == "Bo").Inactive);
        }

        [Fact]
        public async Task StagedCustomersNotInTheCompanyAreMissing()
        {
            Run("INSERT INTO tblCustomers (strCustName) VALUES ('C1')");
            var db = new ImportPastelConvWizardDB();
            await db.SaveUtilityCustomers(new UtilityCustomerEntity { CustName = "C1" });
            await db.SaveUtilityCustomers(new UtilityCustomerEntity { CustName = "C2" });

            Assert.Equal(new[] { "C2" }, (await db.GetMissingCustomers()).ToArray());
        }
    }
}
