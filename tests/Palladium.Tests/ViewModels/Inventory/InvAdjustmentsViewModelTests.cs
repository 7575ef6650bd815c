// The inventory adjustment screen without its window: picking an item for a line fills it with the
// item and its cost at the adjustment's location (value over on hand), as 001's frmInvAdjustments
// does, and opens a new blank line after it.
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.Tests.Repository;
using Palladium.ViewModels.Inventory;
using Xunit;

namespace Palladium.Tests.ViewModels.Inventory
{
    [Collection("SqlServer")]
    public class InvAdjustmentsViewModelTests
    {
        private readonly string _connection;

        public InvAdjustmentsViewModelTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
            Execute("INSERT INTO tblCoOpts (bitARDefDept) VALUES (0)");
            Execute("INSERT INTO tblInvLoc (strLocName, strDesc, intType, bitDefault) VALUES ('MAIN', 'Main store', 1, 1)");
            Execute("INSERT INTO tblInv (strPartNumber, strDesc, intType, bitInactive, decLastPPUnit, decBuyToStock) VALUES ('BOLT10', 'Bolt 10mm', 1, 0, 2.5, 1)");
            Execute("INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decAvail, decValue) VALUES ('BOLT10', 'MAIN', 3, 3, 100)");
        }

        private void Execute(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task PickedItemFillsTheLineAtTheLocationsCost()
        {
            var vm = new InvAdjustmentsViewModel();
            vm.EventOpenInventoryPickerForm += (row, field, picker) => { picker.PickedPartNumber = "BOLT10"; return true; };

            await vm.PickerInvAdjustmentsClick();

            Assert.Equal("MAIN", vm.SelectedLocation);
            var line = vm.InvAdjustmentsDocEntities[0];
            Assert.Equal("BOLT10", line.Number);
            Assert.Equal("Bolt 10mm", line.Description);
            Assert.Equal(33.3333m, line.UnitCost);
            Assert.Equal(2, vm.InvAdjustmentsDocEntities.Count);
        }
    }
}
