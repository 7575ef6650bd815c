// 008's FormsSets as the form setup screen uses it, on a CreateDB company database on the SQL
// Server stand-in: a machine's set is saved and read back, a value it took over from the global
// set keeps following the global one, and clearing the machine's set falls back to the global one.
using System.Threading.Tasks;
using Palladium.ViewModels.HelperClasses;
using Palladium.Tests.Repository;
using Xunit;

namespace Palladium.Tests.ViewModels.ControlPanel
{
    [Collection("SqlServer")]
    public class FormsSetsTests
    {
        private readonly string _connection;

        public FormsSetsTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task LocalSetIsSavedOverTheGlobalOneAndCleared()
        {
            var global = new FormsSets(true, _connection);
            await global.LoadData();
            global.DN = "DebitNote.rpx";
            global.ManJob = "JobCard.rpx";
            await global.SaveSet();

            var local = new FormsSets(false, _connection);
            await local.LoadData();
            Assert.Equal("JobCard.rpx", local.ManJob);
            local.DN = "LocalDebitNote.rpx";
            local.PrinterSTORD = "Back Printer";
            await local.SaveSet();

            var changedGlobal = new FormsSets(true, _connection);
            await changedGlobal.LoadData();
            changedGlobal.ManJob = "NewJobCard.rpx";
            await changedGlobal.SaveSet();

            var reread = new FormsSets(false, _connection);
            await reread.LoadData();
            Assert.Equal("LocalDebitNote.rpx", reread.DN);
            Assert.Equal("NewJobCard.rpx", reread.ManJob);
            Assert.Equal("Back Printer", reread.PrinterSTORD);

            await reread.DeleteCurrentLocalSet();
            var afterDelete = new FormsSets(false, _connection);
            await afterDelete.LoadData();
            Assert.Equal("DebitNote.rpx", afterDelete.DN);
            Assert.Equal("", afterDelete.PrinterSTORD);
        }
    }
}
