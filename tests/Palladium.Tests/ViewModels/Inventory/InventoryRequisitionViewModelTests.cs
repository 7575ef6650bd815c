// The workshop inventory requisition screen without its window: clearing the form empties its
// lines, opens it for a new requisition and numbers it with the user's requisition prefix and the
// next number of tblWSLastIDs; a line an invoice job hands over is filed without a bin when bins
// are off.
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common;
using Palladium.Common.Shared;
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

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task InvoiceJobLineWithoutABinIsFiledWhenBinsAreOff()
        {
            bool binAllow = SystemVariables.PL_BinAllow;
            SystemVariables.PL_BinAllow = false;
            try
            {
                // as the invoice job opens the requisition for its labour line
                var vm = new InventoryRequisitionViewModel("IJB-7", false, true);
                vm.ProcessDocListFromIJB = new ObservableCollection<SalesEntity> { new SalesEntity { Number = "LABOUR", Location = "MAIN", Type = (int)Global.ItemType.Charge, UsedQty = 2 } };
                vm.LoadJobComponents();
                await Until(() => vm.InventoryRequisitionEntities.Count == 1);

                vm.FileRecordClick();

                Assert.Equal(new[] { "LABOUR" }, vm.RequisitionHelperEntityForInvoiceJob.InventoryRequisitionEntities.Select(l => l.PartNumber).ToArray());
            }
            finally
            {
                SystemVariables.PL_BinAllow = binAllow;
            }
        }
    }
}
