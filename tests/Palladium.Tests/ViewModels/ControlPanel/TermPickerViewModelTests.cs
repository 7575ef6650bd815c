// The term picker without its window: the terms are listed with where each may be used, and the
// search picks the first term whose name or use starts with the text (012's TermPickerDB on the stand-in).
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ControlPanel;
using Xunit;

namespace Palladium.Tests.ViewModels.ControlPanel
{
    [Collection("SqlServer")]
    public class TermPickerViewModelTests
    {
        readonly string _cnnString;

        public TermPickerViewModelTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task TermsShowWhereTheyAreUsedAndSearchMatchesTheUse()
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblTerms (strTerm, intAllowedIn) VALUES ('NET30', 0), ('COD', 1), ('EOM', 2)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            var vm = new TermPickerViewModel();
            for (int i = 0; i < 100 && vm.TermsPickerDisplayEntities.Count == 0; i++)
                await Task.Delay(50);

            Assert.Equal(new[] { "COD Payables", "EOM Receivables / Payables", "NET30 Receivables" }, vm.TermsPickerDisplayEntities.Select(t => t.Term + " " + t.AllowedIn));
            vm.SearchText = "pay";
            vm.SearchCommand.Execute(null);
            Assert.Equal("COD", vm.SelectedTermEntity.Term);
        }
    }
}
