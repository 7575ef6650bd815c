// A POS drawer defined without the window, as 001's POS drawer setup does: its petty cash account
// (picked from the account list, like the over/short account) is saved with the drawer through 012
// to the stand-in, and opening the drawer for editing brings the account back.
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Threading;
using Palladium.Entities.PointOfSale;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ViewModels.PointOfSale;
using Xunit;

namespace Palladium.Tests.ViewModels.PointOfSale
{
    [Collection("SqlServer")]
    public class POSDrawerViewModelTests
    {
        private readonly string _connection;

        public POSDrawerViewModelTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
            // The company's options row, which every company holds.
            Value("INSERT INTO tblCoOpts (bitARDefDept) VALUES (0)");
        }

        private object Value(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public void DrawerKeepsItsPettyCashAccount()
        {
            var vm = new POSDrawerViewModel();
            // The constructor starts loading the tender types without waiting for them, as the window opens.
            Assert.True(SpinWait.SpinUntil(() => vm.TenderTypesList != null, 10000));
            vm.DrawerName = "TILL 1";
            vm.CustName = "CASH SALES";
            vm.PettyCash = "1050-00";
            vm.OverShort = "8100-00";
            vm.SelectedTenderTypesList = new List<object> { new ListItem { Item = "Cash" } };
            vm.RecordCommand.Execute(null);

            Assert.Equal("1050-00", Value("SELECT intPettyCashAcct FROM tblPOSDr WHERE strDrawerName = 'TILL 1'"));
            Assert.Equal("Cash", Value("SELECT strTenderTypeName FROM tblPOSDrTenderTypes WHERE strDrawerName = 'TILL 1'"));

            var edit = new POSDrawerViewModel(true, "TILL 1");
            edit.LoadEditData();
            Assert.Equal("1050-00", edit.PettyCash);
            Assert.Equal("8100-00", edit.OverShort);
        }
    }
}
