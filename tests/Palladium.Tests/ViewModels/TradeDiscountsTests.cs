// The trade discount a sale gets: the view models load the customer's discount matrix in force on the
// document date (012 on the stand-in) and take the percentage of the first value band holding the subtotal.
using System;
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.Tests.Repository;
using Palladium.ViewModels.HelperClasses;
using Xunit;

namespace Palladium.Tests.ViewModels
{
    [Collection("SqlServer")]
    public class TradeDiscountsTests
    {
        readonly string _connectionString;

        public TradeDiscountsTests(SqlServerFixture server)
        {
            _connectionString = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task SubtotalGetsThePercentageOfTheFirstBandHoldingIt()
        {
            // A fresh matrix id links the GOLD type to its detail lines.
            var matrix = Guid.NewGuid();
            using (var connection = new SqlConnection(_connectionString))
            {
                connection.Open();
                // GOLD applies discounts and is active for all of 2026. Its type 0 lines are value
                // bands, 0 to 100 at 2.5% and 100 to 500 at 5%, and its type 1 line names the part
                // WIDGET.
                new SqlCommand("INSERT INTO tblTradeDiscMatrix (strMatrixType, bitApplyDisc) VALUES ('GOLD', 1);" +
                    "INSERT INTO tblTradeDiscMatrixTypes (strMatrixType, uidMatrixID, bitInactive, dteStartDate, dteFinishDate) VALUES ('GOLD', @id, 0, '2026-01-01', '2026-12-31');" +
                    "INSERT INTO tblTradeDiscMatrixTypesDT (uidMatrixID, intType, decValueFrom, decValueTo, decDiscPerc, intLineNo) VALUES (@id, 0, 0, 100, 2.5, 1);" +
                    "INSERT INTO tblTradeDiscMatrixTypesDT (uidMatrixID, intType, decValueFrom, decValueTo, decDiscPerc, intLineNo) VALUES (@id, 0, 100, 500, 5, 2);" +
                    "INSERT INTO tblTradeDiscMatrixTypesDT (uidMatrixID, intType, strPartNumber, intLineNo) VALUES (@id, 1, 'WIDGET', 3);", connection)
                { Parameters = { new SqlParameter("@id", matrix) } }.ExecuteNonQuery();
            }

            var discounts = new TradeDiscounts();
            // Loading is started without being awaited; 1 June 2026 falls inside the matrix's
            // dates.
            discounts.GetTradeDiscounts("GOLD", new DateTime(2026, 6, 1));
            // Polls the loaded rows for up to about five seconds.
            for (int i = 0; i < 100 && discounts._tradeDiscountEntityData.Count == 0; i++)
                await Task.Delay(50);

            Assert.True(discounts.ApplyDiscount());
            // 100 is both the top of the first band and the bottom of the second; the first band
            // holding it wins, which gives 2.5. 100.01 falls only in the second band, giving 5,
            // and 600 is past every band, giving 0.
            Assert.Equal(2.5m, discounts.TradeDiscountAllowed(100m));
            Assert.Equal(5m, discounts.TradeDiscountAllowed(100.01m));
            Assert.Equal(0m, discounts.TradeDiscountAllowed(600m));
            // Part inclusion checks the type 1 lines: WIDGET is listed and GADGET is not.
            Assert.True(discounts.PartNumberIncluded("WIDGET"));
            Assert.False(discounts.PartNumberIncluded("GADGET"));
        }
    }
}
