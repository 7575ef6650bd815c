// 012's CustomersImportExportDB and VendorsImportExportDB on their local paths, on a CreateDB
// company database on the SQL Server stand-in: customers exported and imported back, an unknown
// account reported as the screens read it (not thrown), and a changed control account moving the
// customer's balance by journal.
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ImportExport
{
    [Collection("SqlServer")]
    public class CustomersVendorsImportExportRepositoryTests
    {
        private readonly string _connection;

        public CustomersVendorsImportExportRepositoryTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
            // 1100 is the AR-linked account holding 100, 1150 an unlinked account at 0, and 2300
            // the deposit-linked account.
            Run("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkAR, bitLinkDeposit) VALUES ('1100', 'Debtors', 1, 0, 100, 1, 0), ('1150', 'Debtors export', 1, 0, 0, 0, 0), ('2300', 'Deposits', 2, 0, 0, 0, 1)");
        }

        /// <summary>
        /// ExecuteScalar returns the first column of the first row, or null for a plain insert.
        /// That lets the same helper serve the setup insert and the balance reads.
        /// </summary>
        private object Run(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public async Task CustomersExportedAreImportedBack()
        {
            var db = new CustomersImportExportDB();
            // The entity sets no currency; the export shows the DKK passed as the second argument.
            Assert.Equal("Success: 1", await db.ImportCustomers(new CustomerEntity { CustomerNumber = "C1", CustomerName = "Cora Ltd", City = "Aarhus", ARAccount = "1100" }, "DKK", 1));
            var exported = (await db.GetCustomersData()).Single();
            Assert.Equal("Cora Ltd", exported.CustomerName);
            Assert.Equal("DKK", exported.Currency);

            exported.City = "Odense";
            // The collection overload, given the changed city, updates C1 in place: it reports 1
            // and one row remains.
            Assert.Equal("Success: 1", await db.ImportCustomers(new ObservableCollection<CustomerEntity> { exported }, "DKK"));
            Assert.Equal("Odense", (await db.GetCustomersData()).Single().City);
            // The same unchanged entity, sent through the single-row call, reports 0.
            Assert.Equal("Success: 0", await db.ImportCustomers(exported, "DKK", 1));
        }

        [Fact]
        public async Task UnknownAccountIsReportedAndNothingIsKept()
        {
            var db = new CustomersImportExportDB();
            // C1 is valid, and C2 points at account 9999, which does not exist.
            string result = await db.ImportCustomers(new ObservableCollection<CustomerEntity>
            {
                new CustomerEntity { CustomerNumber = "C1", CustomerName = "Cora Ltd" },
                new CustomerEntity { CustomerNumber = "C2", CustomerName = "Carl", ARAccount = "9999" },
            }, "DKK");
            // 547 is SQL Server's error number for a constraint conflict. The message names the
            // account, and no customer is kept, not even C1, so the batch stands or falls as a
            // whole.
            Assert.StartsWith("Error 547:", result);
            Assert.Contains("9999", result);
            Assert.Empty(await db.GetCustomersData());
            // Vendors report the same error for an unknown prepay account and keep nothing.
            Assert.StartsWith("Error 547:", await new VendorsImportExportDB().ImportVendors(new VendorEntity { VendorName = "V1", PrepayAccount = "9999" }, "DKK", 1));
            Assert.Empty(await new VendorsImportExportDB().GetVendorsData());
        }

        [Fact]
        public async Task ChangedARAccountMovesTheBalanceByJournal()
        {
            var db = new CustomersImportExportDB();
            // C1 is imported with no AR account given.
            await db.ImportCustomers(new CustomerEntity { CustomerNumber = "C1", CustomerName = "Cora Ltd" }, "DKK", 1);
            // The defaults are the accounts flagged bitLinkAR and bitLinkDeposit: 1100 and 2300.
            var defaults = db.GetDefaultAccountsForARDeposit();
            Assert.Equal(Tuple.Create("1100", "2300"), defaults);
            // The old accounts must be read before UpdateCustomersAccounts changes them, because
            // the journal step takes them alongside the new ones.
            var old = db.GetCustomersWithAccountNumbers(new[] { "C1" });
            var moved = new CustomerEntity { CustomerNumber = "C1", ARAccount = "1150", DepositAccount = "2300", ARAccountBalance = 100, ARJournalDate = new DateTime(2026, 5, 4) };

            // Journals run before the account update. The 100 balance moves from 1100 to 1150,
            // which leaves 1100 at 0.
            db.CreateJournalEntriesToBalanceAccounts(new[] { moved }.ToList(), old);
            db.UpdateCustomersAccounts(new[] { moved }.ToList());

            Assert.Equal(0m, Convert.ToDecimal(Run("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1100'")));
            Assert.Equal(100m, Convert.ToDecimal(Run("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1150'")));
            // The customer's AR account now reads 1150.
            Assert.Equal("1150", db.GetCustomersWithAccountNumbers(new[] { "C1" }).Single().ARAccount);
        }
    }
}
