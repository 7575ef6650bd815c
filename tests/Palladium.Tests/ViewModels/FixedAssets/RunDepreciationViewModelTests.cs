// The run depreciation screen without its window: a run is calculated for the company's assets
// from their depreciation methods, and a recorded run is shown again with the journal lines it
// posted (012's AssetDB on the stand-in). Also the year split of a depreciation method.
using System;
using System.Linq;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Settings;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.FixedAssets;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Palladium.Tests.Repository;
using Palladium.ViewModels;
using Palladium.ViewModels.FixedAssets;
using Xunit;

namespace Palladium.Tests.ViewModels.FixedAssets
{
    [Collection("SqlServer")]
    public class RunDepreciationViewModelTests
    {
        public RunDepreciationViewModelTests(SqlServerFixture server)
        {
            // Open prepares the database before the session values and the rows every test here
            // needs are written.
            RepositoryDatabase.Open(server);
            // the session 001 opens: a financial year from March to February
            mSysVariables.dteCurrentYearBegan = new DateTime(2026, 3, 1);
            // The financial year, and the range of dates allowed, runs from 1 March 2026 to 28
            // February 2027. The session date of 30 June falls four months into that year.
            mSysVariables.dteCurrentYearEnds = new DateTime(2027, 2, 28);
            mSysVariables.dteEarliestAllowed = new DateTime(2026, 3, 1);
            mSysVariables.dteMaximumAllowed = new DateTime(2027, 2, 28);
            mSysVariables.dteSessionDate = new DateTime(2026, 6, 30);
            // The constructor can't await, so the repository calls are waited on synchronously to
            // make sure the company options and asset type exist before any test runs.
            new CompanyOptionsDB().AddCompanyOptions(new CoOptEntity { DepreciationCalculationMethod = (int)mEnums.PL_DepreciationCalculationMethod.Monthly }).Wait();
            // only the type's second depreciation method posts to the ledger
            new CommonAccessDB().SaveAssetType(new AssetTypeEntity { Code = "VEH", Description = "Vehicles", DepAccNo = "1510", ExpAccNo = "6300", UpdateGLCode1 = false, UpdateGLCode2 = true }).Wait();
        }

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task ReducingBalanceChargesEveryWholeFinancialYearAfterTheFirst()
        {
            // RB20 reduces the balance by 20% a year over 5 years.
            await new DepreciationMethodDB().SaveDepreciationMethod(new DepreciationMethodEntity { Code = "RB20", Description = "Reducing 20%", CalculationMethod = (int)mEntEnums.PL_DepreciationCalcMethod.ReducingBalance, Percentage = 20m, Years = 5, Isactive = true }, null);
            // The asset is of type VEH, whose depreciation account is 1510, and has RB20 as its
            // first method, starting from April 2023.
            await new AssetDB().AssetSave(new AssetEntity { AssetCode = "A1", AssetDesc = "Van", AssetTypeCode = "VEH", PurchasePrice = 1000m, DepreciableValue = 1000m, DepreciateFrom = new DateTime(2023, 4, 1), DepreciationCode1 = "RB20" });
            var vm = new RunDepreciationViewModel();
            // LoadTimeSettings is called before the run, because the constructor alone doesn't do
            // it.
            vm.LoadTimeSettings();

            vm.RunDepreciationCommand.Execute(null);
            // The record button is enabled once the calculation has finished, so the test waits
            // for it before reading the lines.
            await Until(() => vm.IsRecordButtonEnable);

            // 1000 at 20%: April 2023 to February 2024 (11 months), two whole years, then March to June.
            Assert.Equal(512.18m, vm.CalculationMethod1.Single(l => l.AccountNumber == "1510").Credit);
        }

        [Fact]
        public async Task RecordedRunShowsTheJournalOfTheOnlyMethodThatPostsToTheLedger()
        {
            var db = new AssetDB();
            // The asset has two methods, and only the second one, RB20, is set by the asset type
            // to post to the ledger.
            await db.AssetSave(new AssetEntity { AssetCode = "A1", AssetDesc = "Van", AssetTypeCode = "VEH", PurchasePrice = 1000m, DepreciableValue = 1000m, DepreciateFrom = new DateTime(2023, 4, 1), DepreciationCode1 = "SL5", DepreciationCode2 = "RB20" });
            // The recorded run for 31 March holds 999 for the first method and 300 for the second.
            // Only the 300 should reach the journal.
            await db.DepreciationDataSave(new DepreciationHistoryEntity { strAssetCode = "A1", dteDepreciationDate = new DateTime(2026, 3, 31), decOtherValue1 = 999m, decOtherValue2 = 300m });
            var vm = new RunDepreciationViewModel();
            // The handler accepts a date only if it is one of the loaded DepreciationDates.
            vm.EventDepDateValidation += () => vm.DepreciationDate.HasValue && vm.DepreciationDates.Contains(vm.DepreciationDate.Value);
            vm.LoadTimeSettings();

            // Setting the date of a recorded run loads it, and the enabled reverse button marks
            // that the load is done.
            vm.DepreciationDate = new DateTime(2026, 3, 31);
            await Until(() => vm.IsReverseButtonEnable);

            // The 300 of the posting method is credited to depreciation account 1510 and debited
            // to expense account 6300. The formatted lines are sorted so their order doesn't
            // matter.
            Assert.Equal(new[] { "1510 300.00 0.00", "6300 0.00 300.00" }, vm.CalculationMethodGL.Select(l => $"{l.AccountNumber} {l.Credit:0.00} {l.Debit:0.00}").OrderBy(s => s));
        }

        [Fact]
        public async Task ThreeYearDefaultSplitAddsUpToAHundredSoItCanBeConfirmed()
        {
            // A method of 3 years gives three year rows to split.
            var vm = new DepreciationMethodYearViewModel("SYD3", 3);
            vm.GetYearData();
            await Until(() => vm.DepreciationMethodYearData.Count == 3);

            // 100 / 3 is held to four decimal places as 33.3333 twice, with the last year taking
            // the remainder 33.3334, so the three add up to exactly 100.
            Assert.Equal(new[] { 33.3333m, 33.3333m, 33.3334m }, vm.DepreciationMethodYearData.Select(y => y.Percentage));
            // Confirming is enabled only once the split totals 100.
            Assert.True(vm.IsOkEnable);
        }
    }
}
