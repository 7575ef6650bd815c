// 012's fixed-asset repositories on their local path (SharedConstants.IsApiAvail false): the
// Palladium.BusinessService services run the CreateDB procedures on the SQL Server stand-in.
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.FixedAssets;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Xunit;

namespace Palladium.Tests.Repository
{
    [Collection("SqlServer")]
    public class FixedAssetRepositoryTests
    {
        /// <summary>
        /// The repair test needs this for its Palladium.DAL.DAL call, which takes the connection
        /// string directly; the repository classes are built with no arguments.
        /// </summary>
        readonly string _connection;

        public FixedAssetRepositoryTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task DepreciationMethodIsSavedWithItsYearsReadAndDeleted()
        {
            var db = new DepreciationMethodDB();
            // Years is 3, but only two year rows go with the first save.
            var method = new DepreciationMethodEntity { Code = "RB3", Description = "Reducing", CalculationMethod = 2, Percentage = 30m, Years = 3, InitialPercentage = 5m, Isactive = true };
            var years = new ObservableCollection<DepreciationMethodYearEntity>
            {
                new DepreciationMethodYearEntity { YearNumber = 1, Percentage = 50m },
                new DepreciationMethodYearEntity { YearNumber = 2, Percentage = 30m },
            };
            Assert.Equal("Success", await db.SaveDepreciationMethod(method, years));
            // Year 2 is dropped and the method is saved again under the same Code. That save must
            // replace the stored year rows and update the description, leaving one method that has
            // year 1 only.
            years.RemoveAt(1);
            method.Description = "Reducing balance";
            await db.SaveDepreciationMethod(method, years);

            var read = (await db.GetDepreciationMethod()).Single();
            Assert.Equal("Reducing balance", read.Description);
            Assert.Equal(5m, read.InitialPercentage);
            Assert.True(read.Isactive);
            // GetDepreciationMethodYears is synchronous, unlike the other calls here.
            Assert.Equal(new[] { 1 }, db.GetDepreciationMethodYears("RB3").Select(y => y.YearNumber));

            // Deleting by code removes the method and its year rows, as the two checks after it
            // show.
            await db.DeleteDepreciationMethod("RB3");
            Assert.Empty(await db.GetDepreciationMethod());
            Assert.Empty(db.GetDepreciationMethodYears("RB3"));
        }

        [Fact]
        public async Task AssetIsSavedSelectedWithItsLocationsAndDeleted()
        {
            var db = new AssetDB();
            // The location is saved apart from the asset, with a transfer date of 2026-02-01.
            await db.AssetSave(new AssetEntity { AssetCode = "A1", AssetDesc = "Forklift", PurchasePrice = 1000m, DepreciateFrom = new DateTime(2026, 1, 1) });
            await db.SaveAssetLocation(new AssetLocationEntity { AssetCode = "A1", TransferDate = new DateTime(2026, 2, 1), Building = "Store", Floors = "1" });

            var asset = await db.AssetSelect("A1");
            Assert.Equal("Forklift", asset.AssetDesc);
            Assert.Equal(1000m, asset.PurchasePrice);
            // GetAssetLocations filters by the AssetCode of the entity passed in. The count call
            // that follows returns its number as a string: "1" for the single row on that date.
            Assert.Equal("1", (await db.GetAssetLocations(new AssetLocationEntity { AssetCode = "A1" })).Single().Floors);
            // A second transfer on the same day is what the asset screen refuses.
            Assert.Equal("1", await db.GetLocationCount("A1", new DateTime(2026, 2, 1), 0));

            await db.DeleteAsset("A1");
            // Once the asset is deleted, AssetSelect returns null rather than throwing.
            Assert.Null(await db.AssetSelect("A1"));
        }

        [Fact]
        public async Task DepreciationRunIsRecordedAndRemovedWithATrackingRow()
        {
            var db = new AssetDB();
            await db.AssetSave(new AssetEntity { AssetCode = "A2", AssetDesc = "Van" });
            // DepreciationDataSave writes a history row, and UpdateAssetList sets the asset's last
            // depreciation date. The next two checks read one each.
            await db.DepreciationDataSave(new DepreciationHistoryEntity { strAssetCode = "A2", dteDepreciationDate = new DateTime(2026, 3, 31), decOtherValue1 = 100m });
            await db.UpdateAssetList(new[] { new AssetUpdateSetCustomEntity { assetCode = "A2", lastDepreciationDate = new DateTime(2026, 3, 31) } });

            // The first depreciation date comes back as a string, so it is parsed before the
            // comparison.
            Assert.Equal(new DateTime(2026, 3, 31), DateTime.Parse(await db.GetFirstDepreciationDate("A2")));
            Assert.Equal(new DateTime(2026, 3, 31), (await db.AssetSelect("A2")).LastDeprecationDate);
            // A filter entity that holds only the asset code finds the single history row, with
            // decOtherValue1 of 100 kept.
            var history = (await db.GetHistorySearchItemsToInsert(new DepreciationHistoryEntity { strAssetCode = "A2" })).Single();
            Assert.Equal(100m, history.decOtherValue1);

            // The tracking row is written from the row just read, with a user name set. Only then
            // is that row removed by its lngID.
            history.UserName = "admin";
            await db.InsertDepreciationHistoryTracking(history);
            await db.DeleteDepreciationHistoy(history.lngID);
            Assert.Equal("", await db.GetFirstDepreciationDate("A2"));
        }

        [Fact]
        public async Task RepairSavedFromTheAssetScreenIsFoundByTheMainProgramsRepairSearch()
        {
            var db = new AssetDB();
            await db.AssetSave(new AssetEntity { AssetCode = "A3", AssetDesc = "Truck" });
            // The asset screen's save sends no cost type, so the row keeps it NULL.
            await db.AssetRepairSave(new AssetRepairEntity { AssetCode = "A3", RepairDate = new DateTime(2026, 4, 1), CostCode = "RM", Cost = 250m, AddInfo = "Brakes", PartNumber = "" });

            // The repair saved through AssetDB is searched through a second data layer built on
            // the raw connection string. Single fails unless exactly the A3 row comes back, and
            // that row must keep its note and cost.
            var repair = new Palladium.DAL.DAL(_connection).AssetRepairs_Search(new Palladium.DAL.AssetRepair { strAssetCode = "A3" }).Single();
            Assert.Equal("Brakes", repair.strAddInfo);
            Assert.Equal(250m, repair.decCost);
        }
    }
}
