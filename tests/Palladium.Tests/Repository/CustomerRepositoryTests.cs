// 012's CustomerDB on its local path (customers screen and picker), on a CreateDB company
// database on the SQL Server stand-in.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Xunit;

namespace Palladium.Tests.Repository
{
    /// <summary>
    /// Runs in the "SqlServer" collection, one test at a time, with the shared fixture passed to
    /// the constructor.
    /// </summary>
    [Collection("SqlServer")]
    public class CustomerRepositoryTests
    {
        readonly string _cnnString;

        public CustomerRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Executes seed SQL on its own short-lived connection.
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
        public async Task CustomerIsSavedWithLocationsRenamedAndFoundByThePicker()
        {
            var db = new CustomerDB();
            // Saves ACME with one location, Depot in York, and one tax entry.
            await db.SaveAddEditCustomerDetails(new CustomerDetailEntity { CustomerName = "ACME", Description = "Acme Ltd", City = "Leeds", CreditLimit = 500m,
                CustomerLocList = new List<CustomerLocEntity> { new CustomerLocEntity { LocationName = "Depot", City = "York" } },
                CustomerExList = new List<CustomerExCustomEntity> { new CustomerExCustomEntity { TaxName = "VAT" } } });
            // OldName renames ACME to ACME2 and changes the city to Hull; no location list is
            // given this time.
            await db.SaveAddEditCustomerDetails(new CustomerDetailEntity { CustomerName = "ACME2", OldName = "ACME", Description = "Acme Ltd", City = "Hull", CreditLimit = 500m });

            var customer = (await db.GetSingleCustomer("ACME2")).Single();
            Assert.Equal("Hull", customer.City);
            Assert.Equal(500m, customer.CreditLimit);
            // After the rename, the old name finds nothing.
            Assert.Empty(await db.GetSingleCustomer("ACME"));
            // The lower-case search text "acme" still finds ACME2 on page 1 of size 10.
            var picked = await db.GetCustomerList(new GetCustomerPickerFormDataSetEntity { IsActive = true, SearchText = "acme", PageSize = 10, PageIndex = 1 });
            Assert.Equal(new[] { "ACME2" }, picked.Select(c => c.CustName));
            Assert.Equal(1, await db.GetCustomersDataCount(new GetCustomerPickerFormDataSetEntity { SearchText = "Acme" }));
            // The location row follows the rename and still says York, although the second save
            // carried no locations.
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("SELECT strCity FROM tblCustomerLoc WHERE strCustName = 'ACME2'", cn))
            {
                cn.Open();
                Assert.Equal("York", cmd.ExecuteScalar());
            }
        }

        [Fact]
        public async Task NationalAccountCheckLeavesOutOnlyTheBranchesOfAConsolidatedHeadOffice()
        {
            // HEAD1 is a head office with print method 1 and branch BRANCH1; HEAD2 has method 0
            // and branch BRANCH2; SHOP has no parent.
            Run("INSERT INTO tblCustomers (strCustName, strParentCust, intNAPrintMethod) VALUES ('HEAD1', NULL, 1), ('BRANCH1', 'HEAD1', 0), ('HEAD2', '', 0), ('BRANCH2', 'HEAD2', 0), ('SHOP', NULL, NULL)");
            var check = new GetCustomerPickerFormDataSetEntity { Consolidated = 1, PageSize = 10, PageIndex = 1 };

            // Only BRANCH1, a branch of the method-1 head office, is left out; the expected names
            // are in alphabetical order.
            Assert.Equal(new[] { "BRANCH2", "HEAD1", "HEAD2", "SHOP" }, (await new CustomerDB().GetCustomerList(check)).Select(c => c.CustName));
            // The count agrees with the list: five customers less BRANCH1 gives 4.
            Assert.Equal(4, await new CustomerDB().GetCustomersDataCount(check));
        }

        [Fact]
        public async Task CustomerWithTransactionsIsNotDeletedAndTheNextNumberCountsOn()
        {
            // CU001 has no transactions; CU007 has one.
            Run("INSERT INTO tblCustomers (strCustName) VALUES ('CU001'); INSERT INTO tblCustomers (strCustName) VALUES ('CU007');" +
                "INSERT INTO tblCustTrans (lngCustTrID, strCustName, decInvAmount) VALUES (1, 'CU007', 10)");
            var db = new CustomerDB();

            // CU007 has a transaction, so deleting it throws.
            await Assert.ThrowsAsync<InvalidOperationException>(() => db.DeleteCustomer("CU007"));
            Assert.Equal(1, await db.GetCustTransationID("CU007"));
            // With prefix CU and pattern "000", the next number is one past the highest, CU007,
            // giving CU008.
            Assert.Equal("CU008", await db.GeneratedCustNumber("CU", "A", "000"));
            await db.DeleteCustomer("CU001");
            // CU001 had no transactions, so it is deleted and its count drops to 0.
            Assert.Equal(0, await db.GetCustomersCount("CU001"));
        }
    }
}
