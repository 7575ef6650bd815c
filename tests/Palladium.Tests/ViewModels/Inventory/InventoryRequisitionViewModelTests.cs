// The workshop inventory requisition screen without its window: clearing the form empties its
// lines, opens it for a new requisition and numbers it with the user's requisition prefix and the
// next number of tblWSLastIDs.
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.Entities;
using Palladium.Tests.Repository;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using Xunit;

namespace Palladium.Tests.ViewModels.Inventory
{
    [Collection("SqlServer")]
    public class InventoryRequisitionViewModelTests
    {
        public InventoryRequisitionViewModelTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblWSLastIDs (lngIRNumber) VALUES (41)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task ClearedFormTakesTheNextRequisitionNumber()
        {
            string prefix = CommonProperties.PL_oCurrentUser.WSWIPNumber;
            CommonProperties.PL_oCurrentUser.WSWIPNumber = "IR";
            try
            {
                var vm = new InventoryRequisitionViewModel();
                vm.InventoryRequisitionEntities.Add(new WorkshopWIPCompDTEntity { PartNumber = "OIL" });
                vm.IsPosted = true;

                Assert.True(await vm.ClearForm(true));

                Assert.Equal("IR42", vm.DocNumber);
                Assert.Empty(vm.InventoryRequisitionEntities);
                Assert.False(vm.IsPosted);
                Assert.True(vm.IsJobNumberEnabled);
            }
            finally
            {
                CommonProperties.PL_oCurrentUser.WSWIPNumber = prefix;
            }
        }
    }
}
