// 008's control-panel view models without their windows, on a CreateDB company database on the SQL
// Server stand-in: the accounts import places the sheet's month columns in the company's financial
// periods, and the data integrity check compares the inventory accounts with the stock they carry.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ControlPanel;
using Xunit;

namespace Palladium.Tests.ViewModels.ControlPanel
{
    [Collection("SqlServer")]
    public class ControlPanelImportViewModelTests
    {
        private readonly string _connection;

        public ControlPanelImportViewModelTests(SqlServerFixture server)
        {
            // The connection string is kept for Run, which seeds rows outside the view models.
            _connection = RepositoryDatabase.Open(server);
        }

        private void Run(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public void SheetMonthsTakeTheCompanysFinancialPeriods()
        {
            // Updates the existing company row or inserts one, so the year start is the first of
            // July whether or not CreateDB made a row.
            Run("IF EXISTS (SELECT 1 FROM tblCompany) UPDATE tblCompany SET dteYearStarts = '2026-07-01' ELSE INSERT INTO tblCompany (dteYearStarts) VALUES ('2026-07-01')");

            // Returns (month name, period number) pairs, one for each month.
            var months = new AccountImportExportViewModel().GetMonthsOfFinancialYear();

            Assert.Equal(12, months.Count);
            // With the year starting in July, July is period 1, which makes January period 7 and
            // December period 6; the list runs January to December in calendar order, so July is
            // at index 6.
            Assert.Equal(Tuple.Create("January", 7), months.First());
            Assert.Equal(Tuple.Create("July", 1), months[6]);
            Assert.Equal(Tuple.Create("December", 6), months.Last());
        }

        [Fact]
        public async Task InventoryAccountAndStockTotalsAreCompared()
        {
            // This is the only account flagged bitInventory, with a balance of 500.
            Run("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitInventory) VALUES ('1400', 'Stock', 1, 0, 500, 1)");
            // Account set STD ties asset account 1400 to the parts below.
            Run("INSERT INTO tblAccountSets (strAcctSet, intGLAsset) VALUES ('STD', '1400')");
            // The stock carried is 300 + 150 = 450.
            Run("INSERT INTO tblInv (strPartNumber, strDesc, strAcctSet, decSumValue) VALUES ('P1', 'Part one', 'STD', 300), ('P2', 'Part two', 'STD', 150)");

            var vm = new DataIntegrityViewModel();

            await Until(() => vm.InventorySummaryEntities != null && vm.InventorySummaryEntities.Any());
            // Both sides are formatted with "#,##0.00" under the same culture, so the comparison
            // does not depend on the separators.
            await Until(() => vm.InvBalOnHand == 450m.ToString("#,##0.00"));
            Assert.Equal(500m.ToString("#,##0.00"), vm.InvBal);
            // The variance is the account balance minus the stock value: 500 − 450 = 50.
            Assert.Equal(50m, vm.InventorySummaryEntities.Single().Variance);
        }
    }
}
