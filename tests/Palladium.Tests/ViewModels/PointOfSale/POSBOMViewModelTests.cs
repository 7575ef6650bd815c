// The POS bill-of-materials window without its window: a component is priced from the price list
// period that holds the session date, its first day included.
using System;
using System.Data.SqlClient;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;
using Palladium.Tests.Repository;
using Palladium.ViewModels;
using Xunit;

namespace Palladium.Tests.ViewModels.PointOfSale
{
    [Collection("SqlServer")]
    public class POSBOMViewModelTests
    {
        /// <summary>
        /// Seeds HAMPER as a bill using two WINE, plus one active REGULAR price list period from 1
        /// April to 30 June 2026 that prices WINE at 12.50.
        /// </summary>
        public POSBOMViewModelTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblInv (strPartNumber, strDesc, strStockUnit) VALUES ('HAMPER', 'Gift hamper', 'EA'), ('WINE', 'Red wine', 'BTL');" +
                "INSERT INTO tblInvBOM (strPartNumber, strPartItemNumber, intQtyToUse, strLocName) VALUES ('HAMPER', 'WINE', 2, '');" +
                "INSERT INTO tblPriceListsByDate (uidPriceBasedID, strPricelist, dteStartDate, dteFinishDate, bitInactive) VALUES ('6F1C2B52-0D1E-4C55-9A0B-2D3E4F506172', 'REGULAR', '2026-04-01', '2026-06-30', 0);" +
                "INSERT INTO tblInvPrice (strPartNumber, strPricelist, uidPriceBasedID, decSelling) VALUES ('WINE', 'REGULAR', '6F1C2B52-0D1E-4C55-9A0B-2D3E4F506172', 12.50)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task ComponentTakesThePriceListsPriceOnItsFirstDay()
        {
            // The session date is a static setting, so it is saved here and restored in finally to
            // keep it from leaking into later tests.
            DateTime sessionDate = mSysVariables.dteSessionDate;
            // 1 April is the period's own start date, which is the boundary case: a lookup that
            // left out the first day would find no price.
            mSysVariables.dteSessionDate = new DateTime(2026, 4, 1);
            try
            {
                // The session date is also passed as the document date, and REGULAR as the price
                // list.
                var vm = new POSBOMViewModel("HAMPER", "SHOP1", 1, ARSalesType.Invoice, 1, null, mSysVariables.dteSessionDate, "REGULAR");

                // The lookup by document date must land in the seeded period and return its
                // selling price exactly.
                Assert.Equal(12.50m, await vm.GetPricebyDocDate("WINE", "REGULAR"));
            }
            finally
            {
                mSysVariables.dteSessionDate = sessionDate;
            }
        }
    }
}
