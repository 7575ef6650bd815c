// A free-hand quote filled in on the screen without its window and recorded with the screen's own
// save (FreehandQuotesViewModel.ProcessDocument through 012's FreehandQuotesDB) reaches tblOrderDocQ
// and tblOrderDocQDT on the stand-in, numbered from the user's quote prefix and the next system number.
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.Entities;
using Palladium.Tests.Repository;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using Xunit;

namespace Palladium.Tests.ViewModels.AccountsReceivable
{
    [Collection("SqlServer")]
    public class FreehandQuoteSaveTests
    {
        readonly string _cnnString;

        public FreehandQuoteSaveTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
            Value("INSERT INTO tblCoOpts (bitARDefDept) VALUES (0)");
            CommonProperties.PL_oCurrentUser.QuSysNumber = "QS";
        }

        object Value(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task RecordedQuoteReachesTheQuoteTables()
        {
            var vm = new FreehandQuotesViewModel();
            await Until(() => vm.StatusTypeList != null);

            vm.CustName = "FQCUST";
            vm.CustDesc = "Free-hand customer";
            vm.SelectedTermsCombo = new TermEntity { Term = "30 Days" };
            vm.SelectedDepartment = "None";
            vm.SubTotal = vm.Total = 25m;
            vm.FreehandEntites = new ObservableCollection<FreehandQuotesEntity>
            {
                new FreehandQuotesEntity { PartNumber = "GATE", PartDesc = "Garden gate", Qty = 1, Price = 25m, Amount = 25m, Location = "MAIN" }
            };

            vm.ProcessDocument();
            await Until(() => Convert.ToInt32(Value("SELECT COUNT(*) FROM tblOrderDocQ")) == 1);

            Assert.Equal("QS1", Value("SELECT strOrdDocID FROM tblOrderDocQ WHERE strCustName = 'FQCUST'"));
            Assert.Equal("Garden gate", Value("SELECT strPartDesc FROM tblOrderDocQDT WHERE strOrdDocID = 'QS1' AND strPartNumber = 'GATE'"));
            Assert.Equal(1L, Convert.ToInt64(Value("SELECT lngQuSysNumber FROM tblLastIDs")));
        }
    }
}
