// 012's TradeDiscountMatrixDB on its local path, on a CreateDB company database on the SQL Server
// stand-in.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository
{
    [Collection("SqlServer")]
    public class TradeDiscountMatrixRepositoryTests
    {
        public TradeDiscountMatrixRepositoryTests(SqlServerFixture server)
        {
            // No direct SQL is needed here, so the returned connection string is discarded; the
            // call still prepares the database.
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task MatrixPeriodIsSavedRenamedCopiedAndDeletedWithItsLines()
        {
            var db = new TradeDiscountMatrixDB();
            // One id ties the period to its discount line.
            var period = Guid.NewGuid();
            await db.AddTradeDiscountMatrix(new TradeDiscountMatrixEntity { MatrixType = "GOLD", Description = "Gold customers",
                TradeDiscountMatrixTypes = new TradeDiscountMatrixTypesEntity { MatrixID = period, StartDate = new DateTime(2026, 1, 1), FinishDate = new DateTime(2026, 12, 31) },
                MatrixTypesDT = new List<TradeDiscountMatrixTypeDTEntity> { new TradeDiscountMatrixTypeDTEntity { MatrixID = period, LineNo = 1, ValueFrom = 0m, ValueTo = 1000m, DiscPerc = 5m, Type = 0 } } }, false);
            // With OldMatrixType set to GOLD, this second save renames the matrix to PLATINUM; it
            // passes no period or lines, yet the existing line remains.
            await db.AddTradeDiscountMatrix(new TradeDiscountMatrixEntity { MatrixType = "PLATINUM", OldMatrixType = "GOLD", Description = "Top customers" }, false);

            Assert.Equal("PLATINUM", (await db.GetTradeDiscMatrixTypes()).Single().MatrixType);
            var line = (await db.GetTradeDiscMatrixTypeInv()).Single();
            Assert.Equal(5m, line.DiscPerc);
            Assert.Equal(1000m, line.ValueTo);

            // The copy takes the name with " COPY" appended and duplicates the discount line,
            // giving two lines in all.
            var copy = await db.CopyTradeDiscountMatrix("PLATINUM");
            Assert.Equal("PLATINUM COPY", copy.MatrixType);
            Assert.Equal(2, (await db.GetTradeDiscMatrixTypeInv()).Count());
            // Deleting PLATINUM removes its own line and leaves the copy with its line.
            await db.DeleteTradeDiscountMatrix("PLATINUM");
            Assert.Equal(new[] { "PLATINUM COPY" }, (await db.GetTradeDiscMatrixList()).Select(m => m.MatrixType));
            Assert.Single(await db.GetTradeDiscMatrixTypeInv());
        }
    }
}
