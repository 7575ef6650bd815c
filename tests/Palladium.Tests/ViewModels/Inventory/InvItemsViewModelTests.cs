// The inventory items screen without its window: choosing an item lists its stock locations with
// the location's value as currency text (012's InvItemDB on the stand-in).
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Entities;
using Palladium.Tests.Repository;
using Palladium.ViewModels.Inventory;
using Xunit;

namespace Palladium.Tests.ViewModels.Inventory
{
    [Collection("SqlServer")]
    public class InvItemsViewModelTests
    {
        /// <summary>
        /// This connection string is used to insert the item, location and stock rows directly in
        /// SQL.
        /// </summary>
        readonly string _cnnString;

        public InvItemsViewModelTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task ChosenItemShowsItsLocationsWithTheirValue()
        {
            // The item P1 is stored at location MAIN with a value of 1234.5, and the row gives it
            // no account set.
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblInv (strPartNumber, strDesc) VALUES ('P1', 'Bolt');" +
                "INSERT INTO tblInvLoc (strLocName, intType, strDesc) VALUES ('MAIN', 1, 'Main store'); INSERT INTO tblInvExt (strPartNumber, strLocName, decValue) VALUES ('P1', 'MAIN', 1234.5)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            var vm = new InvItemsViewModel();
            // Setting the selected item starts the loading of its locations. Only the part number
            // is needed for that.
            vm.SelectedInventoryMasterData = new InventoryEntity { PartNumber = "P1" };
            // DisplayValue may be filled in after the list already has its row, so the test polls
            // until it is set.
            for (int i = 0; i < 100 && (vm.InventoryLocationData == null || vm.InventoryLocationData.Count == 0 || vm.InventoryLocationData[0].DisplayValue == null); i++)
                await Task.Delay(50);

            var location = vm.InventoryLocationData.Single();
            // An item with no account set at the location shows an empty string, not null.
            Assert.Equal(("Main store", string.Empty), (location.Description, location.AcctSet));
            // Contains is used rather than equality, so the value text may carry currency
            // formatting around "1,234.50".
            Assert.Contains("1,234.50", location.DisplayValue);
        }
    }
}
